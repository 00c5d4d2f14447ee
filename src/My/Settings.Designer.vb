Option Strict On
Option Explicit On


Namespace My
    
    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "8.0.0.0"),  _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase
        
        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()),MySettings)
        
#Region "Automatische My.Settings-Speicherfunktion"
#If _MyType = "WindowsForms" Then
    Private Shared addedHandler As Boolean

    Private Shared addedHandlerLockObject As New Object

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Private Shared Sub AutoSaveSettings(ByVal sender As Global.System.Object, ByVal e As Global.System.EventArgs)
        If My.Application.SaveMySettingsOnExit Then
            My.Settings.Save()
        End If
    End Sub
#End If
#End Region
        
        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                
#If _MyType = "WindowsForms" Then
               If Not addedHandler Then
                    SyncLock addedHandlerLockObject
                        If Not addedHandler Then
                            AddHandler My.Application.Shutdown, AddressOf AutoSaveSettings
                            addedHandler = True
                        End If
                    End SyncLock
                End If
#End If
                Return defaultInstance
            End Get
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("51")>  _
        Public Property iSliderViewFactorVert_Position() As Integer
            Get
                Return CType(Me("iSliderViewFactorVert_Position"),Integer)
            End Get
            Set
                Me("iSliderViewFactorVert_Position") = value
            End Set
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1")>  _
        Public ReadOnly Property iSliderGap_RangeMin() As Integer
            Get
                Return CType(Me("iSliderGap_RangeMin"),Integer)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("40")>  _
        Public ReadOnly Property iSliderGap_RangeMaxInPercent_x_2() As Integer
            Get
                Return CType(Me("iSliderGap_RangeMaxInPercent_x_2"),Integer)
            End Get
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("5")>  _
        Public Property iSliderGapVert_Position() As Integer
            Get
                Return CType(Me("iSliderGapVert_Position"),Integer)
            End Get
            Set
                Me("iSliderGapVert_Position") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1")>  _
        Public Property iSliderViewFactor_RangeMin() As Integer
            Get
                Return CType(Me("iSliderViewFactor_RangeMin"),Integer)
            End Get
            Set
                Me("iSliderViewFactor_RangeMin") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("100")>  _
        Public Property iSliderViewFactor_RangeMax() As Integer
            Get
                Return CType(Me("iSliderViewFactor_RangeMax"),Integer)
            End Get
            Set
                Me("iSliderViewFactor_RangeMax") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property shortComboBreakLineStyle_LastSelection() As Short
            Get
                Return CType(Me("shortComboBreakLineStyle_LastSelection"),Short)
            End Get
            Set
                Me("shortComboBreakLineStyle_LastSelection") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("5")>  _
        Public Property iSliderGapHor_Position() As Integer
            Get
                Return CType(Me("iSliderGapHor_Position"),Integer)
            End Get
            Set
                Me("iSliderGapHor_Position") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("50")>  _
        Public Property iSliderViewFactorHor_Position() As Integer
            Get
                Return CType(Me("iSliderViewFactorHor_Position"),Integer)
            End Get
            Set
                Me("iSliderViewFactorHor_Position") = value
            End Set
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("2")>  _
        Public ReadOnly Property dblViewRatio() As Double
            Get
                Return CType(Me("dblViewRatio"),Double)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0.6")>  _
        Public ReadOnly Property dblRatioViewOnSheet() As Double
            Get
                Return CType(Me("dblRatioViewOnSheet"),Double)
            End Get
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property bSaveLastSettings() As Boolean
            Get
                Return CType(Me("bSaveLastSettings"),Boolean)
            End Get
            Set
                Me("bSaveLastSettings") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property bUseDefaultBreakLineStyle() As Boolean
            Get
                Return CType(Me("bUseDefaultBreakLineStyle"),Boolean)
            End Get
            Set
                Me("bUseDefaultBreakLineStyle") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property sLastViewName() As String
            Get
                Return CType(Me("sLastViewName"),String)
            End Get
            Set
                Me("sLastViewName") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0.002")>  _
        Public Property dblMinDistanceToNextElement_in_m() As Double
            Get
                Return CType(Me("dblMinDistanceToNextElement_in_m"),Double)
            End Get
            Set
                Me("dblMinDistanceToNextElement_in_m") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property shortDefaultBreakLineStyle() As Short
            Get
                Return CType(Me("shortDefaultBreakLineStyle"),Short)
            End Get
            Set
                Me("shortDefaultBreakLineStyle") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property bTrialVersionStatus() As Boolean
            Get
                Return CType(Me("bTrialVersionStatus"),Boolean)
            End Get
            Set
                Me("bTrialVersionStatus") = value
            End Set
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public ReadOnly Property bInvestigateModelInsteadOfDrawingView() As Boolean
            Get
                Return CType(Me("bInvestigateModelInsteadOfDrawingView"),Boolean)
            End Get
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property sViewSelectedBeforePMPAlreadyActivated() As String
            Get
                Return CType(Me("sViewSelectedBeforePMPAlreadyActivated"),String)
            End Get
            Set
                Me("sViewSelectedBeforePMPAlreadyActivated") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property bAnalyzeAllGeometryWithHidden() As Boolean
            Get
                Return CType(Me("bAnalyzeAllGeometryWithHidden"),Boolean)
            End Get
            Set
                Me("bAnalyzeAllGeometryWithHidden") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property bChangeViewToResolvedMode() As Boolean
            Get
                Return CType(Me("bChangeViewToResolvedMode"),Boolean)
            End Get
            Set
                Me("bChangeViewToResolvedMode") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property bChangeViewToResolvedModeShowDialog() As Boolean
            Get
                Return CType(Me("bChangeViewToResolvedModeShowDialog"),Boolean)
            End Get
            Set
                Me("bChangeViewToResolvedModeShowDialog") = value
            End Set
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public ReadOnly Property bShowProgressBar() As Boolean
            Get
                Return CType(Me("bShowProgressBar"),Boolean)
            End Get
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property bMoveSheetOnWork() As Boolean
            Get
                Return CType(Me("bMoveSheetOnWork"),Boolean)
            End Get
            Set
                Me("bMoveSheetOnWork") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property LicenseForFirstName() As String
            Get
                Return CType(Me("LicenseForFirstName"),String)
            End Get
            Set
                Me("LicenseForFirstName") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property LicenseForSurname() As String
            Get
                Return CType(Me("LicenseForSurname"),String)
            End Get
            Set
                Me("LicenseForSurname") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property LicenseForCompany() As String
            Get
                Return CType(Me("LicenseForCompany"),String)
            End Get
            Set
                Me("LicenseForCompany") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property SN() As String
            Get
                Return CType(Me("SN"),String)
            End Get
            Set
                Me("SN") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property bCalcCrossHatches() As Boolean
            Get
                Return CType(Me("bCalcCrossHatches"),Boolean)
            End Get
            Set
                Me("bCalcCrossHatches") = value
            End Set
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("BrokenViewAssistant_en.chm")>  _
        Public ReadOnly Property HelpFileName() As String
            Get
                Return CType(Me("HelpFileName"),String)
            End Get
        End Property
    End Class
End Namespace

Namespace My
    
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
    Friend Module MySettingsProperty
        
        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>  _
        Friend ReadOnly Property Settings() As Global.BrokenViewAssistant.My.MySettings
            Get
                Return Global.BrokenViewAssistant.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace

Option Strict On
Option Explicit On
Imports System

Namespace My.Resources
    
    '''<summary>
    '''  Eine stark typisierte Ressourcenklasse zum Suchen von lokalisierten Zeichenfolgen usw.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Class LanguageRes
        
        Private Shared resourceMan As Global.System.Resources.ResourceManager
        
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo
        
        Friend Sub New()
            MyBase.New()
        End Sub
        
        '''<summary>
        '''  Gibt die zwischengespeicherte ResourceManager-Instanz zurück, die von dieser Klasse verwendet wird.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("BrokenViewAssistant.LanguageRes", GetType(LanguageRes).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Überschreibt die CurrentUICulture-Eigenschaft des aktuellen Threads für alle
        '''  Ressourcenzuordnungen, die diese stark typisierte Ressourcenklasse verwenden.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die chkDontShowAgain ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property chkDontShowAgain_Text() As String
            Get
                Return ResourceManager.GetString("chkDontShowAgain_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die This Document will be moved during work to top left corner of screen. ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property chkMoveSheetOnWork_Text() As String
            Get
                Return ResourceManager.GetString("chkMoveSheetOnWork_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property cmd_Cancel() As String
            Get
                Return ResourceManager.GetString("cmd_Cancel", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die No ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property cmd_No() As String
            Get
                Return ResourceManager.GetString("cmd_No", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die OK ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property cmd_OK() As String
            Get
                Return ResourceManager.GetString("cmd_OK", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Yes ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property cmd_Yes() As String
            Get
                Return ResourceManager.GetString("cmd_Yes", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Enter Serial Number ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property cmdEnterSerialNumber_Text() As String
            Get
                Return ResourceManager.GetString("cmdEnterSerialNumber_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die License Code ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property diaLicenseCode_Text() As String
            Get
                Return ResourceManager.GetString("diaLicenseCode_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Unknown error ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property ErrorMsg_UnknownError() As String
            Get
                Return ResourceManager.GetString("ErrorMsg_UnknownError", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die This License is not accepted: ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property Failure_LicenseNotValid() As String
            Get
                Return ResourceManager.GetString("Failure_LicenseNotValid", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die No administrative rights! ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property Failure_NoAdministrativeRights() As String
            Get
                Return ResourceManager.GetString("Failure_NoAdministrativeRights", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge zur früheren Version.
        '''</summary>
        Friend Shared ReadOnly Property FormerVersion() As String
            Get
                Return ResourceManager.GetString("FormerVersion", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Info: BrokenViewAssistant ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property frmAboutBox_Text() As String
            Get
                Return ResourceManager.GetString("frmAboutBox_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Analyze all Geometry(faster but with some glitches) ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property frmOptions_AnalyzeAllGeometryWithHidden() As String
            Get
                Return ResourceManager.GetString("frmOptions_AnalyzeAllGeometryWithHidden", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die &lt;2&gt; Cross Hatches ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property frmOptions_CalcCrossHatches() As String
            Get
                Return ResourceManager.GetString("frmOptions_CalcCrossHatches", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Default Break Line Style: ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property frmOptions_DefaultBreakLineStyle_Text() As String
            Get
                Return ResourceManager.GetString("frmOptions_DefaultBreakLineStyle_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die BrokenViewAssistant Options ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property frmOptions_Title() As String
            Get
                Return ResourceManager.GetString("frmOptions_Title", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die This License is valid for: ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property lblLicenseFor_Text() As String
            Get
                Return ResourceManager.GetString("lblLicenseFor_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Company: ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property lblLicenseForCompany_Text() As String
            Get
                Return ResourceManager.GetString("lblLicenseForCompany_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die First name: ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property lblLicenseForFirstName_Text() As String
            Get
                Return ResourceManager.GetString("lblLicenseForFirstName_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Surname: ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property lblLicenseForSurname_Text() As String
            Get
                Return ResourceManager.GetString("lblLicenseForSurname_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Serial number: ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property lblSN_Text() As String
            Get
                Return ResourceManager.GetString("lblSN_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge für die Web-Adresse.
        '''</summary>
        Friend Shared ReadOnly Property lblURL_Text() As String
            Get
                Return ResourceManager.GetString("lblURL_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die License installed and valid... ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property LicenseValid() As String
            Get
                Return ResourceManager.GetString("LicenseValid", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Tools to work with broken views ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property Menu_Hint() As String
            Get
                Return ResourceManager.GetString("Menu_Hint", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die BrokenViewAssistant ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property Menu_Title() As String
            Get
                Return ResourceManager.GetString("Menu_Title", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Tools for Broken Views ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property Menu_Tooltip() As String
            Get
                Return ResourceManager.GetString("Menu_Tooltip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Information about BrokenViewAssistant ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property MenuEntry_About_Hint() As String
            Get
                Return ResourceManager.GetString("MenuEntry_About_Hint", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die About BrokenViewAssistant ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property MenuEntry_About_Text() As String
            Get
                Return ResourceManager.GetString("MenuEntry_About_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Info ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property MenuEntry_About_Tooltip() As String
            Get
                Return ResourceManager.GetString("MenuEntry_About_Tooltip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Create Break ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property MenuEntry_Break_Hint() As String
            Get
                Return ResourceManager.GetString("MenuEntry_Break_Hint", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Break ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property MenuEntry_Break_Text() As String
            Get
                Return ResourceManager.GetString("MenuEntry_Break_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Break ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property MenuEntry_Break_Tooltip() As String
            Get
                Return ResourceManager.GetString("MenuEntry_Break_Tooltip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Delete all Breaks from selected views ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property MenuEntry_DeleteBreakviews_Hint() As String
            Get
                Return ResourceManager.GetString("MenuEntry_DeleteBreakviews_Hint", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Delete all Breaks ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property MenuEntry_DeleteBreakviews_Text() As String
            Get
                Return ResourceManager.GetString("MenuEntry_DeleteBreakviews_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Delete all breaks in drawing views ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property MenuEntry_DeleteBreakviews_Tooltip() As String
            Get
                Return ResourceManager.GetString("MenuEntry_DeleteBreakviews_Tooltip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Get Help ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property MenuEntry_Help_Text() As String
            Get
                Return ResourceManager.GetString("MenuEntry_Help_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Options for creation of broken view ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property MenuEntry_Options_Hint() As String
            Get
                Return ResourceManager.GetString("MenuEntry_Options_Hint", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Options ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property MenuEntry_Options_Text() As String
            Get
                Return ResourceManager.GetString("MenuEntry_Options_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Options ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property MenuEntry_Options_Tooltip() As String
            Get
                Return ResourceManager.GetString("MenuEntry_Options_Tooltip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Error: No Break made! ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property Msg_Error_Delete_BreakLine() As String
            Get
                Return ResourceManager.GetString("Msg_Error_Delete_BreakLine", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Error: No Break made! ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property Msg_Error_Make_BreakLine() As String
            Get
                Return ResourceManager.GetString("Msg_Error_Make_BreakLine", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die ERROR: ptTransMatrix is Nothing! ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property Msg_Error_Transform_is_Nothing() As String
            Get
                Return ResourceManager.GetString("Msg_Error_Transform_is_Nothing", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Error: Wrong configration in this assembly! ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property Msg_Error_Wrong_Configuration_in_Assy() As String
            Get
                Return ResourceManager.GetString("Msg_Error_Wrong_Configuration_in_Assy", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die No shortening with this settings! ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property Msg_No_shortening_with_this_settings() As String
            Get
                Return ResourceManager.GetString("Msg_No_shortening_with_this_settings", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die No online-help is available. ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property NoHelp() As String
            Get
                Return ResourceManager.GetString("NoHelp", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Make Breaks in Part or Assembly ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property PMPBreak_Break_Page_Title() As String
            Get
                Return ResourceManager.GetString("PMPBreak_Break_Page_Title", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Use first curve style ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property PMPBreak_CheckboxBreakLineStyle_Caption() As String
            Get
                Return ResourceManager.GetString("PMPBreak_CheckboxBreakLineStyle_Caption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Use First Curve Style if avaliable. ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property PMPBreak_CheckboxBreakLineStyle_Hint() As String
            Get
                Return ResourceManager.GetString("PMPBreak_CheckboxBreakLineStyle_Hint", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Re-Calc ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property PMPBreak_cmdRefresh_Caption() As String
            Get
                Return ResourceManager.GetString("PMPBreak_cmdRefresh_Caption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Press button to update view after changes of settings while creation of breaks ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property PMPBreak_cmdRefresh_Hint() As String
            Get
                Return ResourceManager.GetString("PMPBreak_cmdRefresh_Hint", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Horizontal ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property PMPBreak_GroupHorizontal_Caption() As String
            Get
                Return ResourceManager.GetString("PMPBreak_GroupHorizontal_Caption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Options ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property PMPBreak_GroupOptions_Caption() As String
            Get
                Return ResourceManager.GetString("PMPBreak_GroupOptions_Caption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Preview ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property PMPBreak_GroupPreview_Caption() As String
            Get
                Return ResourceManager.GetString("PMPBreak_GroupPreview_Caption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Selection ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property PMPBreak_GroupSelection_Caption() As String
            Get
                Return ResourceManager.GetString("PMPBreak_GroupSelection_Caption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Vertical ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property PMPBreak_GroupVertical_Caption() As String
            Get
                Return ResourceManager.GetString("PMPBreak_GroupVertical_Caption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Please Select a view with scale lower 1:3 ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property PMPBreak_InfoMessage_Text() As String
            Get
                Return ResourceManager.GetString("PMPBreak_InfoMessage_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Please Select a view with scale lower 1:3 ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property PMPBreak_InfoMessage_Title() As String
            Get
                Return ResourceManager.GetString("PMPBreak_InfoMessage_Title", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Please draw Sketch for break line ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property PMPBreak_InfoMessageDuringSelection_Text() As String
            Get
                Return ResourceManager.GetString("PMPBreak_InfoMessageDuringSelection_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Gap ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property PMPBreak_Label_Gap_Hor_Caption() As String
            Get
                Return ResourceManager.GetString("PMPBreak_Label_Gap_Hor_Caption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die set gap. ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property PMPBreak_Label_Gap_Hor_Hint() As String
            Get
                Return ResourceManager.GetString("PMPBreak_Label_Gap_Hor_Hint", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Gap ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property PMPBreak_Label_Gap_Vert_Caption() As String
            Get
                Return ResourceManager.GetString("PMPBreak_Label_Gap_Vert_Caption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die set gap ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property PMPBreak_Label_Gap_Vert_Hint() As String
            Get
                Return ResourceManager.GetString("PMPBreak_Label_Gap_Vert_Hint", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die ViewFactor= ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property PMPBreak_Label_ViewFactorHor_Caption() As String
            Get
                Return ResourceManager.GetString("PMPBreak_Label_ViewFactorHor_Caption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die set viewfactor ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property PMPBreak_Label_ViewFactorHor_Hint() As String
            Get
                Return ResourceManager.GetString("PMPBreak_Label_ViewFactorHor_Hint", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die ViewFactor= ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property PMPBreak_Label_ViewFactorVert_Caption() As String
            Get
                Return ResourceManager.GetString("PMPBreak_Label_ViewFactorVert_Caption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die set viewfactor ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property PMPBreak_Label_ViewFactorVert_Hint() As String
            Get
                Return ResourceManager.GetString("PMPBreak_Label_ViewFactorVert_Hint", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die breakline gap:: ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property PMPBreak_LabelBreakLineGap_Caption() As String
            Get
                Return ResourceManager.GetString("PMPBreak_LabelBreakLineGap_Caption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die gap between model and breakline in model units. ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property PMPBreak_LabelBreakLineGap_Hint() As String
            Get
                Return ResourceManager.GetString("PMPBreak_LabelBreakLineGap_Hint", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Curved ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property PMPBreak_List_Breakline_Curved() As String
            Get
                Return ResourceManager.GetString("PMPBreak_List_Breakline_Curved", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Small ZigZag ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property PMPBreak_List_Breakline_SmallZigZag() As String
            Get
                Return ResourceManager.GetString("PMPBreak_List_Breakline_SmallZigZag", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Straight ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property PMPBreak_List_Breakline_Straight() As String
            Get
                Return ResourceManager.GetString("PMPBreak_List_Breakline_Straight", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die ZigZag ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property PMPBreak_List_Breakline_ZigZag() As String
            Get
                Return ResourceManager.GetString("PMPBreak_List_Breakline_ZigZag", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die BreakLineStyle: ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property PMPBreak_List_BreakLineStyle_Caption() As String
            Get
                Return ResourceManager.GetString("PMPBreak_List_BreakLineStyle_Caption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Select Breakline style ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property PMPBreak_List_BreakLineStyle_Hint() As String
            Get
                Return ResourceManager.GetString("PMPBreak_List_BreakLineStyle_Hint", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Gap ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property PMPBreak_NumberBoxBreakLineGap_Caption() As String
            Get
                Return ResourceManager.GetString("PMPBreak_NumberBoxBreakLineGap_Caption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Gap between model and Breakline (model units) ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property PMPBreak_NumberBoxBreakLineGap_Hint() As String
            Get
                Return ResourceManager.GetString("PMPBreak_NumberBoxBreakLineGap_Hint", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Angle ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property PMPBreak_Selected_DrawingView_Angle() As String
            Get
                Return ResourceManager.GetString("PMPBreak_Selected_DrawingView_Angle", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die SelView ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property PMPBreak_Selected_DrawingView_Lightweight() As String
            Get
                Return ResourceManager.GetString("PMPBreak_Selected_DrawingView_Lightweight", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die select belonging views in model ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property PMPBreak_SelectionBox_Caption() As String
            Get
                Return ResourceManager.GetString("PMPBreak_SelectionBox_Caption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Select belonging views in model ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property PMPBreak_SelectionBox_Hint() As String
            Get
                Return ResourceManager.GetString("PMPBreak_SelectionBox_Hint", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Gap ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property PMPBreak_Slider_Gap_Hor_Caption() As String
            Get
                Return ResourceManager.GetString("PMPBreak_Slider_Gap_Hor_Caption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Set gap, 1 = Must be 1% of drawing sheet dimension ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property PMPBreak_Slider_Gap_Hor_Hint() As String
            Get
                Return ResourceManager.GetString("PMPBreak_Slider_Gap_Hor_Hint", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die ViewFactor ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property PMPBreak_Slider_ViewFactorHor_Caption() As String
            Get
                Return ResourceManager.GetString("PMPBreak_Slider_ViewFactorHor_Caption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Horizontal ViewFactor ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property PMPBreak_Slider_ViewFactorHor_Hint() As String
            Get
                Return ResourceManager.GetString("PMPBreak_Slider_ViewFactorHor_Hint", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die ViewFactor ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property PMPBreak_Slider_ViewFactorVert_Caption() As String
            Get
                Return ResourceManager.GetString("PMPBreak_Slider_ViewFactorVert_Caption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Vertical ViewFactor ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property PMPBreak_Slider_ViewFactorVert_Hint() As String
            Get
                Return ResourceManager.GetString("PMPBreak_Slider_ViewFactorVert_Hint", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Views ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property PMPDeleteBreaks_GroupViews_Caption() As String
            Get
                Return ResourceManager.GetString("PMPDeleteBreaks_GroupViews_Caption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die ÄNDERN! Select views for removal of breaks ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property PMPDeleteBreaks_InfoMessage_Text() As String
            Get
                Return ResourceManager.GetString("PMPDeleteBreaks_InfoMessage_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die ÄNDERN! Select views for removal of breaks ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property PMPDeleteBreaks_InfoMessage_Title() As String
            Get
                Return ResourceManager.GetString("PMPDeleteBreaks_InfoMessage_Title", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Delete Breaks in Part or Assembly ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property PMPDeleteBreaks_Page_Title() As String
            Get
                Return ResourceManager.GetString("PMPDeleteBreaks_Page_Title", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Select views in model ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property PMPDeleteBreaks_SelectionBox_Caption() As String
            Get
                Return ResourceManager.GetString("PMPDeleteBreaks_SelectionBox_Caption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Select views in model ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property PMPDeleteBreaks_SelectionBox_Hint() As String
            Get
                Return ResourceManager.GetString("PMPDeleteBreaks_SelectionBox_Hint", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die The trial period expires in ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property TestPeriod_Text1() As String
            Get
                Return ResourceManager.GetString("TestPeriod_Text1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die days... ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property TestPeriod_Text2() As String
            Get
                Return ResourceManager.GetString("TestPeriod_Text2", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die Trial Version and available for ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property TestVersion() As String
            Get
                Return ResourceManager.GetString("TestVersion", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die The trial period is expired! ähnelt.
        '''</summary>
        Friend Shared ReadOnly Property TrialVersionExpired() As String
            Get
                Return ResourceManager.GetString("TrialVersionExpired", resourceCulture)
            End Get
        End Property
    End Class
    
    '''<summary>
    '''  Eine stark typisierte Ressourcenklasse zum Suchen von lokalisierten Zeichenfolgen usw.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '''<summary>
        '''  Gibt die zwischengespeicherte ResourceManager-Instanz zurück, die von dieser Klasse verwendet wird.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("BrokenViewAssistant.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Überschreibt die CurrentUICulture-Eigenschaft des aktuellen Threads für alle
        '''  Ressourcenzuordnungen, die diese stark typisierte Ressourcenklasse verwenden.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property BroVAstLogo() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("BroVAstLogo", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace

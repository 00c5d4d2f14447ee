Imports System.Windows.Forms
Imports System.Reflection

''' <summary>
''' The stand-in host with the add-in loaded behind the licence checks: the add-in's private fields
''' are set as ConnectToSW sets them, then ConnectToSW's calls follow in the same order.
''' </summary>
Friend Class LoadedAddin
    Public Const Cookie As Integer = 7
    Public ReadOnly Host As New SldWorks()
    Public ReadOnly Addin As New SwAddin()

    Public Sub New(Optional ByVal language As String = "english")
        ResetSettings()
        Host.Language = language
        SetPrivate(Addin, "iSwApp", Host)
        SetPrivate(Addin, "AddinID", Cookie)
        Host.SetAddinCallbackInfo(0, Addin, Cookie)
        Addin.setLanguage()
        SetPrivate(Addin, "iCmdMgr", Host.GetCommandManager(Cookie))
        Addin.AddCommandMgr()
        SetPrivate(Addin, "SwEventPtr", Host)
        SetPrivate(Addin, "openDocs", New Hashtable())
        Addin.AttachEventHandlers()
        Addin.AddPMP()
    End Sub

    Public ReadOnly Property OpenDocs As Hashtable
        Get
            Return DirectCast(GetPrivate(Addin, "openDocs"), Hashtable)
        End Get
    End Property

    ''' <summary>Opens a drawing file of the tests' folder.</summary>
    Public Function Open(ByVal fileName As String) As DrawingDoc
        Return Host.OpenDoc(IO.Path.Combine(IO.Path.GetDirectoryName(GetType(LoadedAddin).Assembly.Location), fileName))
    End Function

    ''' <summary>The add-in's My.Settings.</summary>
    Public Shared ReadOnly Property Settings As Global.BrokenViewAssistant.My.MySettings
        Get
            Return Global.BrokenViewAssistant.My.MySettings.Default
        End Get
    End Property

    Public Shared Sub ResetSettings()
        Settings.Reset()
        Settings.Reload()
    End Sub

    Public Shared Function GetPrivate(ByVal target As Object, ByVal name As String) As Object
        Dim flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance
        Dim prop As PropertyInfo = target.GetType().GetProperty(name, flags)
        If prop IsNot Nothing Then Return prop.GetValue(target)
        Return target.GetType().GetField(name, flags).GetValue(target)
    End Function

    Public Shared Sub SetPrivate(ByVal target As Object, ByVal name As String, ByVal value As Object)
        Dim flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance
        Dim prop As PropertyInfo = target.GetType().GetProperty(name, flags)
        If prop IsNot Nothing Then
            prop.SetValue(target, value)
        Else
            target.GetType().GetField(name, flags).SetValue(target, value)
        End If
    End Sub
End Class

''' <summary>
''' Runs an action; each form that it opens modally, message boxes too, is recorded by its texts,
''' then handed to the answer and closed if still open, after the timer's tick, so that a dialog
''' that the answer opens is answered too. Nobody has to click.
''' </summary>
Friend Module Dialogs
    Public Function Answering(ByVal action As Action, Optional ByVal answer As Action(Of Form) = Nothing) As List(Of String)
        Dim seen As New List(Of String)
        Dim handled As New HashSet(Of Form)
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick,
            Sub()
                For Each shown As Form In Application.OpenForms.Cast(Of Form)().ToList()
                    If shown.Visible AndAlso handled.Add(shown) Then
                        seen.Add(TextOf(shown))
                        shown.BeginInvoke(
                            Sub()
                                If answer IsNot Nothing Then answer(shown)
                                If shown.Visible Then shown.Close()
                            End Sub)
                    End If
                Next
            End Sub
        timer.Start()
        Try
            action()
        Finally
            timer.Stop()
            timer.Dispose()
        End Try
        Return seen
    End Function

    ''' <summary>The form's title and the texts of its controls; a message box's text too.</summary>
    Private Function TextOf(ByVal shown As Form) As String
        Dim texts As New List(Of String) From {shown.Text}
        Dim message As FieldInfo = shown.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
        If message IsNot Nothing Then texts.Add(CStr(message.GetValue(shown)))
        AddTexts(shown, texts)
        Return String.Join("|", texts)
    End Function

    Private Sub AddTexts(ByVal parent As Control, ByVal texts As List(Of String))
        For Each child As Control In parent.Controls
            texts.Add(child.Text)
            AddTexts(child, texts)
        Next
    End Sub
End Module

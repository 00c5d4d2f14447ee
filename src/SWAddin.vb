' Registers the add-in with SolidWorks and, on connection, checks the license, builds the menu and
' toolbar, tracks open documents and creates the PropertyManager pages. RegisterFunction and
' UnregisterFunction write and delete the registry keys named after the class GUID. ConnectToSW
' runs licensing, callback setup, language selection, command group creation, event attachment and
' page creation in that order, and DisconnectFromSW removes them. Menu items call ShowPMPBreak,
' ShowPMPDeleteBreaks, ShowOptions and ShowAbout by name, with the MenuEntry enable functions
' deciding whether each item is available. openDocs maps each tracked ModelDoc2 to its
' DocumentEventHandler.
Imports System.Runtime.InteropServices
Imports Microsoft.Win32
Imports SolidWorks.Interop.sldworks
Imports SolidWorks.Interop.swconst
Imports SolidWorks.Interop.swpublished

''' <summary>
''' Summary description for SwAddin.
''' </summary>
<System.Runtime.InteropServices.ComVisibleAttribute(True), System.Runtime.InteropServices.Guid("abc7ed1a-e49e-44f3-9d60-424da7208195"), SwAddinAttribute(
    Description:="Automates the placement of (multiple) breaks in drawing views.",
    Title:="Broken View Assistent",
    LoadAtStartup:=True)>
Partial Public Class SwAddin
    Implements SolidWorks.Interop.swpublished.SwAddin

    ' Public Part of the SwAddin Class

#Region " SolidWorks Registration "


    ''' <summary>
    ''' Run by COM registration of the assembly. It reads the SwAddinAttribute on SwAddin, writes an
    ''' all-users key holding the description and title, and writes a current-user startup key. The
    ''' class must carry that attribute, since Description and Title are read from it without a
    ''' check.
    ''' </summary>
    <ComRegisterFunctionAttribute()>
    Public Shared Sub RegisterFunction(ByVal t As Type)

        Dim addinKey As RegistryKey
        Dim sAttr As Object() = System.Attribute.GetCustomAttributes(GetType(SwAddin), GetType(SwAddinAttribute))
        Dim ThisSWAddin As SwAddinAttribute = Nothing
        If sAttr.Length > 0 Then
            ThisSWAddin = CType(sAttr(0), SwAddinAttribute)
        End If

#Region " Register in the HKLM (All Users) Hive "
        Dim hklm As RegistryKey = Registry.LocalMachine
        Dim hkcu As RegistryKey = Registry.CurrentUser
        ' Both keys are named after the class GUID in braces, taken from its Guid attribute, so
        ' changing that attribute registers the add-in under a new key.
        Dim keyname As String = "SOFTWARE\SolidWorks\Addins\{" & t.GUID.ToString() & "}"
        addinKey = hklm.CreateSubKey(keyname)
        addinKey.SetValue(Nothing, 0)
        addinKey.SetValue("Description", ThisSWAddin.Description)
        addinKey.SetValue("Title", ThisSWAddin.Title)

        ' Tell SolidWorks to load the addin at startup
        keyname = "Software\SolidWorks\AddInsStartup\{" & t.GUID.ToString() & "}"
        addinKey = hkcu.CreateSubKey(keyname)
        ' LoadAtStartup is True on this class, so the startup key's default value becomes 1.
        If ThisSWAddin.LoadAtStartup Then
            addinKey.SetValue(Nothing, 1)
        Else
            addinKey.SetValue(Nothing, 0)
        End If
#End Region
    End Sub

    ''' <summary>
    ''' Deletes both keys. DeleteSubKey with one argument throws if the key is absent, so
    ''' unregistering a second time, or without a prior registration, fails.
    ''' </summary>
    <ComUnregisterFunctionAttribute()>
    Public Shared Sub UnregisterFunction(ByVal t As Type)
        Dim hklm As RegistryKey = Registry.LocalMachine
        Dim hkcu As RegistryKey = Registry.CurrentUser

        Dim keyname As String = "SOFTWARE\SolidWorks\Addins\{" & t.GUID.ToString() & "}"
        hklm.DeleteSubKey(keyname)

        keyname = "Software\SolidWorks\AddInsStartup\{" & t.GUID.ToString() & "}"
        hkcu.DeleteSubKey(keyname)
    End Sub

#End Region

#Region " SolidWorks Addin Implementation "

    Public ReadOnly Property SwApp() As SldWorks
        Get
            Return Me.iSwApp
        End Get
    End Property

    ''' <summary>
    ''' Declared WithEvents, but the event handlers are wired with AddHandler through SwEventPtr,
    ''' which ConnectToSW sets to this same object.
    ''' </summary>
    Private WithEvents iSwApp As SldWorks
    Private iCmdMgr As ICommandManager
    Private AddinID As Integer
    ''' <summary>
    ''' Keys are ModelDoc2 objects and values are their DocumentEventHandler instances. The Contains
    ''' checks against this table keep a document from getting a second handler.
    ''' </summary>
    Dim openDocs As Hashtable
    Dim SwEventPtr As SldWorks
    Dim PMPages As UserPMPages


    Public ReadOnly Property CmdMgr As SolidWorks.Interop.sldworks.ICommandManager
        Get
            Return iCmdMgr
        End Get
    End Property


    ''' <summary>
    ''' Licensing gates the whole connection. A valid license skips the trial check and leaves
    ''' bInitialUsageOK False; otherwise the trial period decides. If both fail, the user sees the
    ''' expiry message and the license dialog, and loading goes on only if the license is valid
    ''' afterwards. The trial period is not checked again.
    ''' </summary>
    Public Function ConnectToSW(ByVal ThisSW As Object, ByVal Cookie As Integer) As Boolean Implements SolidWorks.Interop.swpublished.SwAddin.ConnectToSW
        Dim bInitialUsageOK As Boolean
        Try

            Dim bLicensedOK As Boolean = CommonFunctions.LicenseControl()
            If Not bLicensedOK Then
                bInitialUsageOK = CommonFunctions.TestPeriodControl
            End If
            If Not (bInitialUsageOK Or bLicensedOK) Then
                MsgBox(My.Resources.LanguageRes.TrialVersionExpired)
                Dim oLicenseDialog As diaLicenseCode
                oLicenseDialog = New diaLicenseCode
                oLicenseDialog.ShowDialog()
                bLicensedOK = CommonFunctions.LicenseControl()
                If Not bLicensedOK Then
                    Return False
                End If
            End If

            ' Stored only after licensing passes, so a refused license leaves iSwApp Nothing.
            iSwApp = DirectCast(ThisSW, SldWorks)
            AddinID = Cookie

            'Setup callbacks
            iSwApp.SetAddinCallbackInfo(0, Me, AddinID)

            ' The culture is set before AddCommandMgr so the menu and toolbar strings are read in
            ' the host's language.
            setLanguage()

            'Setup the Command Manager
            iCmdMgr = iSwApp.GetCommandManager(Cookie)
            AddCommandMgr()

            'Setup the Event Handlers
            SwEventPtr = iSwApp
            ' Created before AttachEventHandlers, which calls Contains on it.
            openDocs = New Hashtable()
            AttachEventHandlers()

            'Setup the PropertyManagerPages
            AddPMP()

            Return True
        Catch e As Exception
            ' Any failure during setup shows its message and returns False to the host instead of
            ' propagating.
            MsgBox(e.Message)
            Return False
        End Try
    End Function

    Public Function DisconnectFromSW() As Boolean Implements SolidWorks.Interop.swpublished.SwAddin.DisconnectFromSW
        ' RemoveCommandMgr reads iSwApp, so it must run before iSwApp is cleared below.
        RemoveCommandMgr()
        RemovePMP()
        DetachEventHandlers()

        iSwApp = Nothing
        'The addin _must_ call GC.Collect() here in order to retrieve all managed code pointers 
        GC.Collect()

        Return True
    End Function

    Public Sub AddCommandMgr()

        Dim iCmdGroup As ICommandGroup
        Dim iBmp As New BitmapHandler()

        ' Group ID 1 here must match the ID that RemoveCommandMgr removes.
        iCmdGroup = iCmdMgr.CreateCommandGroup(1, My.Resources.LanguageRes.Menu_Title, My.Resources.LanguageRes.Menu_Title, My.Resources.LanguageRes.Menu_Hint, 5)
        iCmdGroup.MenuPosition(1) = 3
        iCmdGroup.MenuPosition(2) = 5
        iCmdGroup.MenuPosition(4) = 5
        iCmdGroup.MenuPosition(8) = 5
        iCmdGroup.MenuPosition(16) = 5


        ' The icon files come from bitmaps embedded in the assembly, and iBmp is disposed only
        ' after Activate.
        iCmdGroup.LargeIconList = iBmp.CreateFileFromResourceBitmap("BrokenViewAssistant.ToolbarLarge.bmp")
        iCmdGroup.SmallIconList = iBmp.CreateFileFromResourceBitmap("BrokenViewAssistant.ToolbarSmall.bmp")
        iCmdGroup.LargeMainIcon = iBmp.CreateFileFromResourceBitmap("BrokenViewAssistant.MainIconLarge.bmp")
        iCmdGroup.SmallMainIcon = iBmp.CreateFileFromResourceBitmap("BrokenViewAssistant.MainIconSmall.bmp")

        ' The host calls the public methods named here by name: ShowPMPBreak for the command and
        ' MenuEntryEnable for its enabled state. Renaming either method breaks the item. The fifth
        ' argument picks image 0 to 3 from the icon lists. The last argument is 3 for menu and
        ' toolbar, and 1 for the About item, which appears in the menu only.
        iCmdGroup.AddCommandItem2(My.Resources.LanguageRes.MenuEntry_Break_Text, -1, My.Resources.LanguageRes.MenuEntry_Break_Hint, My.Resources.LanguageRes.MenuEntry_Break_Tooltip, 0, "ShowPMPBreak", "MenuEntryEnable", 0, 3)
        iCmdGroup.AddCommandItem2(My.Resources.LanguageRes.MenuEntry_DeleteBreakviews_Text, -1, My.Resources.LanguageRes.MenuEntry_DeleteBreakviews_Hint, My.Resources.LanguageRes.MenuEntry_DeleteBreakviews_Tooltip, 1, "ShowPMPDeleteBreaks", "MenuEntryEnable", 0, 3)
        iCmdGroup.AddCommandItem2(My.Resources.LanguageRes.MenuEntry_Options_Text, -1, My.Resources.LanguageRes.MenuEntry_Options_Hint, My.Resources.LanguageRes.MenuEntry_Options_Tooltip, 2, "ShowOptions", "MenuEntryOptionsEnable", 0, 3)
        iCmdGroup.AddCommandItem2(My.Resources.LanguageRes.MenuEntry_About_Text, -1, My.Resources.LanguageRes.MenuEntry_About_Hint, My.Resources.LanguageRes.MenuEntry_About_Tooltip, 3, "ShowAbout", "MenuEntryAlwaysEnable", 0, 1)


        iCmdGroup.HasToolbar = True
        iCmdGroup.HasMenu = True
        iCmdGroup.Activate()

        iBmp.Dispose()

    End Sub


    ''' <summary>
    ''' Removes command group 1, then tries to remove a Help entry built from the menu title and
    ''' help text. It tries once for each document type value 0 to 3, and menuRemoved keeps only the
    ''' last attempt's result.
    ''' </summary>
    Public Sub RemoveCommandMgr()
        iCmdMgr.RemoveCommandGroup(1)

        Dim menuRemoved As Boolean

        Dim Helpstring = My.Resources.LanguageRes.Menu_Title & " " & My.Resources.LanguageRes.MenuEntry_Help_Text

        For i As Integer = 0 To 3
            Dim elmenu As String = iSwApp.GetLocalizedMenuName(6)
            menuRemoved = iSwApp.RemoveMenu(i, Helpstring & "@" & elmenu, "Help")
        Next

    End Sub
    ''' <summary>
    ''' Creates the page container and hands it the application, this add-in and the cookie.
    ''' ShowPMPBreak and ShowPMPDeleteBreaks call into it, so it must exist before they run.
    ''' </summary>
    Public Function AddPMP() As Boolean
        PMPages = New UserPMPages

        PMPages.Init(Me.iSwApp, Me, AddinID)

    End Function

    Public Function RemovePMP() As Boolean
        PMPages = Nothing
    End Function

    ''' <summary>
    ''' Only the host language string german selects German resources. Any other language sets the
    ''' invariant culture, so resource lookups fall back to the default resources.
    ''' </summary>
    Public Sub setLanguage()

        Dim language As String = iSwApp.GetCurrentLanguage()

        Select Case language
            Case "german"
                My.Resources.LanguageRes.Culture = New System.Globalization.CultureInfo("de")
            Case Else
                My.Resources.LanguageRes.Culture = New System.Globalization.CultureInfo("")
        End Select

    End Sub

#End Region

#Region "UserMenuItemClickHandler"
    Public Sub ShowAbout()
        Dim dlgAbout As frmAboutBox

        dlgAbout = New frmAboutBox

        dlgAbout.ShowDialog()

        dlgAbout = Nothing
    End Sub
    Public Sub help()
        CommonFunctions.ShowHelp(iSwApp)
    End Sub
    ''' <summary>
    ''' Opens the break page and shows any exception as a message. It then selects the view whose
    ''' name was stored in sViewSelectedBeforePMPAlreadyActivated.
    ''' </summary>
    Public Sub ShowPMPBreak()

        Try
            PMPages.ShowPMPBreaks()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        'Pre-selection of the view before the PMP was activated has to be deselected after the PMP has been closed
        Dim sSelectionLastTime = My.Settings.sViewSelectedBeforePMPAlreadyActivated

        ' An empty setting means no view name was stored, so nothing is selected.
        If sSelectionLastTime <> "" Then
            Dim bResult As Boolean
            Dim oModel = DirectCast(iSwApp.ActiveDoc, ModelDoc2)

            ' With Append set to False, the named drawing view replaces the current selection and
            ' is given mark 8.
            bResult = oModel.Extension.SelectByID2(sSelectionLastTime, "DRAWINGVIEW", 0, 0, 0, False, 8, Nothing, 0)

        End If

        ' The name is cleared and saved in every case, so it is not applied again on the next run.
        My.Settings.sViewSelectedBeforePMPAlreadyActivated = ""
        My.Settings.Save()

    End Sub
    Public Sub ShowPMPDeleteBreaks()
        PMPages.ShowPMPDeleteBreaks()
    End Sub
    Public Sub ShowOptions()

        Dim dlgOptions As frmOptions

        dlgOptions = New frmOptions

        dlgOptions.ShowDialog()

        dlgOptions = Nothing

    End Sub

#End Region

#Region "UserMenuItemEnableMethod"
    ''' <summary>
    ''' Returns 1 (enabled) only when the active document is a drawing. No document, a part, an
    ''' assembly or any other type gives 0. Both the Break item and the Delete Breaks item use it.
    ''' </summary>
    Function MenuEntryEnable() As Integer


        Dim iSelect As Integer

        Dim ret As Integer = 0

        If iSwApp.ActiveDoc Is Nothing Then
            ret = 0
        Else
            Dim model As ModelDoc2 = DirectCast(iSwApp.ActiveDoc, ModelDoc2)
            ' This GetType is the ModelDoc2 document type call, which returns an swDocumentTypes_e
            ' value; it is not .NET's Object.GetType.
            iSelect = model.GetType
            Select Case iSelect
                Case swDocumentTypes_e.swDocPART
                    ret = 0
                Case swDocumentTypes_e.swDocASSEMBLY
                    ret = 0
                Case swDocumentTypes_e.swDocDRAWING
                    ret = 1
            End Select
        End If

        Return ret

    End Function

    ''' <summary>
    ''' Every branch returns 1, so the Options item is enabled with or without an open document.
    ''' </summary>
    Function MenuEntryOptionsEnable() As Integer


        Dim iSelect As Integer

        Dim ret As Integer = 1

        If iSwApp.ActiveDoc Is Nothing Then
            ret = 1
        Else
            Dim model As ModelDoc2 = DirectCast(iSwApp.ActiveDoc, ModelDoc2)
            iSelect = model.GetType

            Select Case iSelect
                Case swDocumentTypes_e.swDocPART
                    ret = 1
                Case swDocumentTypes_e.swDocASSEMBLY
                    ret = 1
                Case swDocumentTypes_e.swDocDRAWING
                    ret = 1
            End Select
        End If

        Return ret

    End Function

    ''' <summary>
    ''' Gives the same result as MenuEntryOptionsEnable, 1 in every case, and is used for the About
    ''' item.
    ''' </summary>
    Function MenuEntryAlwaysEnable() As Integer

        Dim iSelect As Integer

        Dim ret As Integer = 1

        If iSwApp.ActiveDoc Is Nothing Then
            ret = 1
        Else
            Dim model As ModelDoc2 = DirectCast(iSwApp.ActiveDoc, ModelDoc2)
            iSelect = model.GetType

            Select Case iSelect
                Case swDocumentTypes_e.swDocPART
                    ret = 1
                Case swDocumentTypes_e.swDocASSEMBLY
                    ret = 1
                Case swDocumentTypes_e.swDocDRAWING
                    ret = 1
            End Select
        End If

        Return ret
    End Function


#End Region


#Region "Event Methods"
    ''' <summary>
    ''' Attaches the application events, then walks the host's document list from GetFirstDocument
    ''' through GetNext. Each document not yet in openDocs gets its handler.
    ''' </summary>
    Public Sub AttachEventHandlers()

        AttachSWEvents()

        'Listen for events on all currently open docs
        Dim swModel As ModelDoc2 = DirectCast(iSwApp.GetFirstDocument, ModelDoc2)
        While Not swModel Is Nothing
            If Not openDocs.Contains(swModel) Then
                AttachModelDocEventHandler(swModel)
            End If

            swModel = DirectCast(swModel.GetNext, ModelDoc2)
        End While
    End Sub

    ''' <summary>
    ''' The SldWorks_* functions answer the host's application events.
    ''' </summary>
    Sub AttachSWEvents()
        AddHandler SwEventPtr.ActiveDocChangeNotify, AddressOf Me.SldWorks_ActiveDocChangeNotify
        AddHandler SwEventPtr.DocumentLoadNotify, AddressOf Me.SldWorks_DocumentLoadNotify
        AddHandler SwEventPtr.FileNewNotify2, AddressOf Me.SldWorks_FileNewNotify2
        AddHandler SwEventPtr.ActiveModelDocChangeNotify, AddressOf Me.SldWorks_ActiveModelDocChangeNotify
    End Sub

    Sub DetachSWEvents()
        RemoveHandler SwEventPtr.ActiveDocChangeNotify, AddressOf Me.SldWorks_ActiveDocChangeNotify
        RemoveHandler SwEventPtr.DocumentLoadNotify, AddressOf Me.SldWorks_DocumentLoadNotify
        RemoveHandler SwEventPtr.FileNewNotify2, AddressOf Me.SldWorks_FileNewNotify2
        RemoveHandler SwEventPtr.ActiveModelDocChangeNotify, AddressOf Me.SldWorks_ActiveModelDocChangeNotify
    End Sub

    ''' <summary>
    ''' Keys are copied to an array first, so the loop does not run over the Hashtable's live key
    ''' collection. Any exception is swallowed so disconnecting continues. Setting key and
    ''' docHandler to Nothing affects only the loop variables, and openDocs keeps its entries.
    ''' </summary>
    Sub DetachEventHandlers()
        DetachSWEvents()

        Try
            'Clean up open docs
            Dim docHandler As DocumentEventHandler
            Dim numKeys As Integer = openDocs.Count
            If numKeys > 0 Then
                Dim keys() As Object = New Object(numKeys - 1) {}
                openDocs.Keys.CopyTo(keys, 0)
                For Each key As ModelDoc2 In keys
                    docHandler = DirectCast(openDocs.Item(key), DocumentEventHandler)
                    docHandler.DetachEventHandlers()
                    docHandler = Nothing
                    key = Nothing
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Chooses the handler class from the document type, initialises it with the application, this
    ''' add-in and the document, attaches its events, and records it in openDocs. A document already
    ''' present is left alone, so a repeated call changes nothing.
    ''' </summary>
    Function AttachModelDocEventHandler(ByVal modDoc As ModelDoc2) As Boolean
        If (modDoc Is Nothing) Then
            Return False
        End If

        Dim handler As DocumentEventHandler = Nothing

        If openDocs.Contains(modDoc) = False Then

            Select Case modDoc.GetType
                Case swDocumentTypes_e.swDocPART
                    handler = New PartEventHandler()
                Case swDocumentTypes_e.swDocASSEMBLY
                    handler = New AssemblyEventHandler()
                Case swDocumentTypes_e.swDocDRAWING
                    handler = New DrawingEventHandler()
            End Select

            handler.Init(iSwApp, Me, modDoc)
            handler.AttachEventHandlers()

            ' Added after attaching. The Contains check above keeps Hashtable.Add from throwing on
            ' a duplicate key.
            openDocs.Add(modDoc, handler)
        End If
    End Function

    ''' <summary>
    ''' Removes the document's entry from openDocs without calling the handler's
    ''' DetachEventHandlers. The assignments to Nothing only clear the local variables.
    ''' </summary>
    Sub DetachModelEventHandler(ByVal modDoc As ModelDoc2)
        Dim handler As DocumentEventHandler = DirectCast(openDocs.Item(modDoc), DocumentEventHandler)
        openDocs.Remove(modDoc)

        modDoc = Nothing
        handler = Nothing
    End Sub

#End Region

#Region "SolidWorks Event Handlers"
    ''' <summary>
    ''' This callback and SldWorks_ActiveModelDocChangeNotify have empty bodies and return 0, the
    ''' Integer default.
    ''' </summary>
    Function SldWorks_ActiveDocChangeNotify() As Integer

    End Function

    ''' <summary>
    ''' Every open document whose title equals docTitle gets a handler if it lacks one. Matching is
    ''' by title, so all documents sharing that title are checked.
    ''' </summary>
    Function SldWorks_DocumentLoadNotify(ByVal docTitle As String, ByVal docPath As String) As Integer

        '*** We've seen on the forum cases where the model is NOT listening to the events.
        '*** This code appears to correct the problem.
        Dim swModel As ModelDoc2 = DirectCast(iSwApp.GetFirstDocument, ModelDoc2)
        While Not swModel Is Nothing
            If swModel.GetTitle = docTitle Then
                If Not openDocs.Contains(swModel) Then
                    AttachModelDocEventHandler(swModel)
                End If
            End If

            swModel = DirectCast(swModel.GetNext, ModelDoc2)
        End While


        Return 0
    End Function

    ''' <summary>
    ''' Returns 0 without attaching a handler, so new documents are not added to openDocs here.
    ''' </summary>
    Function SldWorks_FileNewNotify2(ByVal newDoc As Object, ByVal doctype As Integer, ByVal templateName As String) As Integer

        Return 0
    End Function

    Function SldWorks_ActiveModelDocChangeNotify() As Integer

    End Function
#End Region

End Class

''' <summary>
''' Holds the values set in the attribute on SwAddin. RegisterFunction writes Description and Title
''' to the registry and uses LoadAtStartup for the startup key. The defaults apply to any field the
''' attribute usage leaves out.
''' </summary>
<AttributeUsage(AttributeTargets.Class)> Friend Class SwAddinAttribute
    Inherits System.Attribute
    ' Public Part of the attribute
    Public Description As String = ""
    Public Title As String = ""
    Public LoadAtStartup As Boolean = False

End Class

Imports System.Windows.Forms
Imports Microsoft.Win32

Public Class LoadTests

    <Fact>
    Public Sub LoadRegistersCommandsMenusPagesAndTracksDocuments()
        Dim loaded As New LoadedAddin()
        ' Loading creates exactly one command group, with user ID 1, and activates it.
        Dim group As ICommandGroup = loaded.Host.CommandManager.Groups.Single()
        Assert.Equal(1, group.UserID)
        Assert.True(group.Activated)
        ' Each item pairs a callback with an enable method. Break and Delete share
        ' MenuEntryEnable, so both depend on the same drawing check.
        Assert.Equal({"ShowPMPBreak|MenuEntryEnable", "ShowPMPDeleteBreaks|MenuEntryEnable", "ShowOptions|MenuEntryOptionsEnable", "ShowAbout|MenuEntryAlwaysEnable"},
                     group.Items.Select(Function(i) i.Callback & "|" & i.EnableMethod))
        Assert.Equal({"Break", "Delete all Breaks", "Options", "About BrokenViewAssistant"}, group.Items.Select(Function(i) i.Name))
        ' One Help menu is added per document type 0 to 3, and each entry has the same text and
        ' callback.
        Assert.Equal({0, 1, 2, 3}, loaded.Host.Menus.Select(Function(m) m.DocumentType))
        Assert.All(loaded.Host.Menus, Sub(m) Assert.Equal("BrokenViewAssistant Get Help@&Help|Help", m.Text & "|" & m.Callback))
        ' PMPages is private and is read by reflection. Both property manager pages already exist
        ' right after loading.
        Dim pages As Object = LoadedAddin.GetPrivate(loaded.Addin, "PMPages")
        Assert.Equal({"Make Breaks in Part or Assembly", "Delete Breaks in Part or Assembly"}, {"oPMPageBreaks", "oPMPageDeleteBreaks"}.Select(Function(name) DirectCast(LoadedAddin.GetPrivate(pages, name), PropertyManagerPage2).Title))

        Dim drawing As DrawingDoc = loaded.Open("shaft.drawing")
        ' openDocs maps each document to its event handler. Opening shaft.drawing also opens a
        ' part on this host, Documents(1), which gets a PartEventHandler.
        Assert.IsType(Of DrawingEventHandler)(loaded.OpenDocs(drawing))
        Assert.IsType(Of PartEventHandler)(loaded.OpenDocs(loaded.Host.Documents(1)))

        ' Closing the drawing removes its entry and detaches its destroy handler, while the part
        ' stays tracked.
        loaded.Host.CloseDoc(drawing)
        Assert.False(loaded.OpenDocs.Contains(drawing))
        Assert.Equal(0, drawing.DestroyHandlers.Count)
        Assert.Equal(1, loaded.OpenDocs.Count)
    End Sub

    <Fact>
    Public Sub UnloadRemovesCommandsMenusPagesAndHandlers()
        Dim loaded As New LoadedAddin()
        Dim drawing As DrawingDoc = loaded.Open("shaft.drawing")
        ' DisconnectFromSW undoes every step of loading and leaves no document handler.
        Assert.True(loaded.Addin.DisconnectFromSW())
        Assert.Empty(loaded.Host.CommandManager.Groups)
        Assert.Empty(loaded.Host.Menus)
        Assert.Null(LoadedAddin.GetPrivate(loaded.Addin, "PMPages"))
        Assert.Equal(0, loaded.OpenDocs.Count)
        Assert.Equal(0, drawing.DestroyHandlers.Count)
        Assert.Equal(0, loaded.Host.DocumentLoadHandlers.Count)
        ' The load handler is gone after unloading, so a document opened now is not tracked.
        loaded.Open("shaft.drawing")
        Assert.Equal(0, loaded.OpenDocs.Count)
    End Sub

    <Fact>
    Public Sub RegisterWritesAndUnregisterRemovesTheKeys()
        Dim t As Type = GetType(SwAddin)
        ' The add-in class's GUID, in braces, names both registry keys.
        Dim guid As String = "{" & t.GUID.ToString() & "}"
        ' This writes under HKEY_LOCAL_MACHINE, which on Windows usually needs an elevated
        ' process.
        SwAddin.RegisterFunction(t)
        Using key As RegistryKey = Registry.LocalMachine.OpenSubKey("SOFTWARE\SolidWorks\Addins\" & guid)
            ' The default value is 0 under Addins and 1 under AddInsStartup.
            Assert.Equal(0, key.GetValue(Nothing))
            Assert.Equal("Broken View Assistent", key.GetValue("Title"))
            Assert.Equal("Automates the placement of (multiple) breaks in drawing views.", key.GetValue("Description"))
        End Using
        Using key As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\SolidWorks\AddInsStartup\" & guid)
            Assert.Equal(1, key.GetValue(Nothing))
        End Using
        SwAddin.UnregisterFunction(t)
        Assert.Null(Registry.LocalMachine.OpenSubKey("SOFTWARE\SolidWorks\Addins\" & guid))
        Assert.Null(Registry.CurrentUser.OpenSubKey("Software\SolidWorks\AddInsStartup\" & guid))
    End Sub

    <Fact>
    Public Sub ARefusedLoadShowsTheTrialMessageAndTheLicenceDialog()
        LoadedAddin.ResetSettings()
        Dim host As New SldWorks()
        Dim loaded As Boolean = True
        ' The real ConnectToSW runs here with default, unlicensed settings. It returns False after
        ' the trial message and the licence dialog, and it never obtains a command manager.
        Dim seen As List(Of String) = Dialogs.Answering(Sub() loaded = New SwAddin().ConnectToSW(host, 1))
        Assert.False(loaded)
        Assert.Contains("The trial period is expired!", seen(0))
        Assert.StartsWith("License Code|", seen(1))
        Assert.Null(host.CommandManager)
    End Sub

    <Fact>
    Public Sub LicenseControlRefusesAnEmptyAndAWrongSerial()
        LoadedAddin.ResetSettings()
        ' Empty defaults are refused. With names and this serial set, the licence is still
        ' refused.
        Assert.False(CommonFunctions.LicenseControl())
        LoadedAddin.Settings.LicenseForFirstName = "Ada"
        LoadedAddin.Settings.LicenseForSurname = "Lovelace"
        LoadedAddin.Settings.SN = "0123456789"
        Assert.False(CommonFunctions.LicenseControl())
        LoadedAddin.ResetSettings()
    End Sub

    <Fact>
    Public Sub TheLicenceDialogRefusesAWrongSerialWithoutKeepingIt()
        LoadedAddin.ResetSettings()
        Dim dialog As New diaLicenseCode()
        ' The dialog is shown modally inside Answering, and the answer fills the fields and
        ' presses the accept button.
        Dim seen As List(Of String) = Dialogs.Answering(
            Sub() dialog.ShowDialog(),
            Sub(form)
                If form Is dialog Then
                    form.Controls("txtFirstName").Text = "Ada"
                    form.Controls("txtSurname").Text = "Lovelace"
                    form.Controls("txtCompany").Text = "Engines"
                    form.Controls("txtSN").Text = "0123456789"
                    DirectCast(form.AcceptButton, Button).PerformClick()
                End If
            End Sub)
        ' seen(1) is the refusal raised from the dialog. The serial is not stored, but the entered
        ' surname is.
        Assert.Contains("This License is not accepted: 0123456789", seen(1))
        Assert.Equal("", LoadedAddin.Settings.SN)
        Assert.Equal("Lovelace", LoadedAddin.Settings.LicenseForSurname)
        LoadedAddin.ResetSettings()
    End Sub

End Class

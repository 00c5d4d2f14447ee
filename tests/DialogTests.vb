Imports System.Windows.Forms

Public Class DialogTests

    ''' <summary>
    ''' Find searches nested controls, and Single throws unless exactly one control matches.
    ''' PerformClick runs the button's own handler, so the dialog itself decides whether to store or
    ''' discard.
    ''' </summary>
    Private Shared Sub Answer(ByVal form As Form, ByVal buttonName As String)
        DirectCast(form.Controls.Find(buttonName, True).Single(), Button).PerformClick()
    End Sub

    ''' <summary>Picks the zigzag style, unticks analyse-hidden, ticks cross hatches, presses the button.</summary>
    Private Shared Function ChangeOptionsAndPress(ByVal buttonName As String) As Action(Of Form)
        ' Combo index 2 is the style that the reopened dialog later shows as "ZigZag".
        Return Sub(form)
                   Assert.NotNull(form.Icon)
                   DirectCast(form.Controls.Find("ComboBoxDefaultBreakLineStyle", True).Single(), ComboBox).SelectedIndex = 2
                   DirectCast(form.Controls.Find("chkAnalyzeAllGeometryWithHidden", True).Single(), CheckBox).Checked = False
                   DirectCast(form.Controls.Find("chkCalcCrossHatches", True).Single(), CheckBox).Checked = True
                   Answer(form, buttonName)
               End Sub
    End Function

    ''' <summary>
    ''' The three stored options are joined in a fixed order so that one string comparison checks
    ''' them all.
    ''' </summary>
    Private Shared Function StoredOptions() As String
        With LoadedAddin.Settings
            Return .shortDefaultBreakLineStyle & " " & .bAnalyzeAllGeometryWithHidden & " " & .bCalcCrossHatches
        End With
    End Function

    <Fact>
    Public Sub OptionsOkStoresTheChoicesAndCancelStoresNothing()
        Dim loaded As New LoadedAddin()
        ' Cancel leaves the defaults "0 True False" stored.
        Dim seen As List(Of String) = Dialogs.Answering(Sub() loaded.Host.ClickMenu("Options"), ChangeOptionsAndPress("Cancel_Button"))
        Assert.StartsWith("BrokenViewAssistant Options|", seen.Single())
        Assert.Equal("0 True False", StoredOptions())

        Dialogs.Answering(Sub() loaded.Host.ClickMenu("Options"), ChangeOptionsAndPress("OK_Button"))
        ' Reload reads the persisted values back, so the assertion proves that OK saved them and
        ' did not only change them in memory.
        LoadedAddin.Settings.Reload()
        Assert.Equal("2 False True", StoredOptions())
        Dim shown As String = Nothing
        Dialogs.Answering(Sub() loaded.Host.ClickMenu("Options"), Sub(form) shown = form.Controls.Find("ComboBoxDefaultBreakLineStyle", True).Single().Text)
        Assert.Equal("ZigZag", shown)
        ' Settings are shared across tests, so they are reset here to give later tests the
        ' defaults.
        LoadedAddin.ResetSettings()
    End Sub

    <Fact>
    Public Sub TheAboutBoxShowsTheTrialTextOrTheLicenseeAndOpensTheLicenceDialog()
        Dim loaded As New LoadedAddin()
        Dim logo As System.Drawing.Image = Nothing
        ' Only the about box is answered. The licence dialog it opens is recorded and then closed
        ' by Answering without an answer.
        Dim seen As List(Of String) = Dialogs.Answering(Sub() loaded.Host.ClickMenu("About BrokenViewAssistant"),
            Sub(form)
                If TypeOf form Is frmAboutBox Then
                    logo = form.Controls.Find("pbAboutLogo", True).Single().BackgroundImage
                    Answer(form, "cmdEnterLicense")
                End If
            End Sub)
        Assert.NotNull(logo)
        ' Entries are recorded in opening order: seen(0) is the about box and seen(1) the licence
        ' dialog it opened.
        Assert.StartsWith("Info: BrokenViewAssistant|", seen(0))
        Assert.Contains("|Trial Version and available for|", seen(0))
        Assert.Contains("|https://vendor.example|Copyright © BrokenViewAssistant|BrokenViewAssistant|Version 1.0.0.0|", seen(0))
        Assert.StartsWith("License Code|", seen(1))

        ' With licensee names set, the about box shows them in place of the trial text, even
        ' though LoadTests shows this serial refused by LicenseControl.
        LoadedAddin.Settings.LicenseForFirstName = "Ada"
        LoadedAddin.Settings.LicenseForSurname = "Lovelace"
        LoadedAddin.Settings.LicenseForCompany = "Engines"
        LoadedAddin.Settings.SN = "0123456789"
        seen = Dialogs.Answering(Sub() loaded.Host.ClickMenu("About BrokenViewAssistant"))
        Assert.EndsWith("|This License is valid for:|Ada Lovelace|Engines", seen.Single())
        LoadedAddin.ResetSettings()
    End Sub

    <Fact>
    Public Sub HelpWithoutAHelpFileSendsNoHelpToTheUser()
        Dim loaded As New LoadedAddin()
        ' The same message is recorded for the menu entry and for Help on each of the two pages,
        ' three in all.
        Assert.True(loaded.Host.ClickMenu("BrokenViewAssistant Get Help"))
        Assert.Equal({"No online-help is available."}, loaded.Host.Messages)
        loaded.Open("shaft.drawing")
        loaded.Host.ClickMenu("Break")
        loaded.Host.OpenPage.PressHelp()
        loaded.Host.ClickMenu("Delete all Breaks")
        loaded.Host.OpenPage.PressHelp()
        Assert.Equal(Enumerable.Repeat("No online-help is available.", 3), loaded.Host.Messages)
    End Sub

End Class

''' <summary>
''' Takes the licensee's names, company and serial number. OK stores them in My.Settings and checks
''' them with LicenseControl; a refused serial number is not kept and the dialog stays open.
''' </summary>
Public Class diaLicenseCode

    ''' <summary>
    ''' Captions come from LanguageRes, then the fields are filled from My.Settings, so a second try
    ''' shows the names entered before.
    ''' </summary>
    Private Sub diaLicenseCode_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        Me.Text = My.Resources.LanguageRes.diaLicenseCode_Text
        lblLicenseForFirstName.Text = My.Resources.LanguageRes.lblLicenseForFirstName_Text
        lblLicenseForSurname.Text = My.Resources.LanguageRes.lblLicenseForSurname_Text
        lblLicenseForCompany.Text = My.Resources.LanguageRes.lblLicenseForCompany_Text
        lblSN.Text = My.Resources.LanguageRes.lblSN_Text
        OK_Button.Text = My.Resources.LanguageRes.cmd_OK
        Cancel_Button.Text = My.Resources.LanguageRes.cmd_Cancel

        txtFirstName.Text = My.Settings.LicenseForFirstName
        txtSurname.Text = My.Settings.LicenseForSurname
        txtCompany.Text = My.Settings.LicenseForCompany
        txtSN.Text = My.Settings.SN

    End Sub

    ''' <summary>
    ''' LicenseControl gets no arguments, so the typed values are put into My.Settings before it
    ''' runs.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        My.Settings.LicenseForFirstName = txtFirstName.Text
        My.Settings.LicenseForSurname = txtSurname.Text
        My.Settings.LicenseForCompany = txtCompany.Text
        My.Settings.SN = txtSN.Text

        If CommonFunctions.LicenseControl() Then
            My.Settings.Save()
            MsgBox(My.Resources.LanguageRes.LicenseValid)
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Else
            ' On refusal only the serial number is cleared and saved, while the names and company
            ' stay stored. DialogResult is not set, so the dialog stays open, and the message
            ' quotes the serial still in the text box.
            My.Settings.SN = ""
            My.Settings.Save()
            MsgBox(My.Resources.LanguageRes.Failure_LicenseNotValid & " " & txtSN.Text)
        End If

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click

        ' Cancel keeps whatever My.Settings already held, because only OK writes to it.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

End Class

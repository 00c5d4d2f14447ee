''' <summary>
''' Modal confirmation dialog: Yes closes it with an OK result and No with a Cancel result, all
''' visible texts come from the language resources when it loads, and the don't-show-again choice is
''' stored while it closes.
''' </summary>
Public Class frmChangeViewToResolved

    Private Sub Yes_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdYes.Click

		'Wenn diese Dialogbox geschlossen wird, soll geprüft werden,
		'ob der Wert in den sett übernommen werden muss
		Me.DialogResult = Windows.Forms.DialogResult.OK
		Me.Close()

	End Sub

	Private Sub No_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNo.Click

		Me.DialogResult = Windows.Forms.DialogResult.Cancel
		Me.Close()

	End Sub

	''' <summary>
	''' Runs on every close, including Cancel and the window's close box, so a checked box turns the
	''' dialog setting off and saves it whatever the answer; an unchecked box leaves the stored
	''' setting unchanged.
	''' </summary>
	Private Sub frmChangeViewToResolved_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        If chkDontShowAgain.Checked = True Then
            My.Settings.bChangeViewToResolvedModeShowDialog = False
            My.Settings.Save()
        End If

	End Sub

    Private Sub frmChangeViewToResolved_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        lblMsg.Text = My.Resources.LanguageRes.PMPBreak_Selected_DrawingView_Lightweight
        cmdYes.Text = My.Resources.LanguageRes.cmd_OK
        cmdNo.Text = My.Resources.LanguageRes.cmd_Cancel
        chkDontShowAgain.Text = My.Resources.LanguageRes.chkDontShowAgain_Text

        Me.Text = My.Resources.LanguageRes.Menu_Title

    End Sub

End Class

''' <summary>
''' Options dialog for four user settings: a default break line style picked from a combo box and
''' three checkboxes. The constructor fills the combo box and the localized captions, Load copies
''' the stored settings into the controls, and OK writes the controls back and saves them. Cancel
''' closes without touching any setting.
''' </summary>
Public Class frmOptions

	Public msLanguage As String

	Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

		Me.DialogResult = Windows.Forms.DialogResult.OK
		' The combo index is stored as the style value, so 2 means the third entry added in the
		' constructor; with nothing selected the index is -1 and -1 is stored.
		My.Settings.shortDefaultBreakLineStyle = CShort(ComboBoxDefaultBreakLineStyle.SelectedIndex)


		If chkAnalyzeAllGeometryWithHidden.Checked = True Then
			My.Settings.bAnalyzeAllGeometryWithHidden = True
		Else
			My.Settings.bAnalyzeAllGeometryWithHidden = False
		End If

        If chkMoveSheetOnWork.Checked = True Then
            My.Settings.bMoveSheetOnWork = True
        Else
            My.Settings.bMoveSheetOnWork = False
        End If

        If chkCalcCrossHatches.Checked = True Then
            My.Settings.bCalcCrossHatches = True
        Else
            My.Settings.bCalcCrossHatches = False
        End If

        ' Writes all the values assigned above to the user settings store in one call.
        My.Settings.Save()

		Me.Close()

	End Sub

	Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click

		Me.DialogResult = Windows.Forms.DialogResult.Cancel
		Me.Close()

	End Sub

	Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()


        Me.Text = My.Resources.LanguageRes.frmOptions_Title
		lblDefaultBreakLineStyle.Text = My.Resources.LanguageRes.frmOptions_DefaultBreakLineStyle_Text

        ' Each style's position in this list is the number stored in the settings, so reordering
        ' these lines changes what saved values mean.
        ComboBoxDefaultBreakLineStyle.Items.Add(My.Resources.LanguageRes.PMPBreak_List_Breakline_Straight)
        ComboBoxDefaultBreakLineStyle.Items.Add(My.Resources.LanguageRes.PMPBreak_List_Breakline_Curved)
        ComboBoxDefaultBreakLineStyle.Items.Add(My.Resources.LanguageRes.PMPBreak_List_Breakline_ZigZag)
        ComboBoxDefaultBreakLineStyle.Items.Add(My.Resources.LanguageRes.PMPBreak_List_Breakline_SmallZigZag)

		OK_Button.Text = My.Resources.LanguageRes.cmd_OK
		Cancel_Button.Text = My.Resources.LanguageRes.cmd_Cancel

		chkAnalyzeAllGeometryWithHidden.Text = My.Resources.LanguageRes.frmOptions_AnalyzeAllGeometryWithHidden
		chkMoveSheetOnWork.Text = My.Resources.LanguageRes.chkMoveSheetOnWork_Text
        chkCalcCrossHatches.Text = My.Resources.LanguageRes.frmOptions_CalcCrossHatches

	End Sub
	Private Sub frmOptions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

		' Depends on the four items added in the constructor: a stored -1 leaves nothing selected,
		' and any value outside -1 to 3 throws.
		ComboBoxDefaultBreakLineStyle.SelectedIndex = My.Settings.shortDefaultBreakLineStyle

		If My.Settings.bAnalyzeAllGeometryWithHidden = True Then
			chkAnalyzeAllGeometryWithHidden.Checked = True
		Else
			chkAnalyzeAllGeometryWithHidden.Checked = False
		End If

        If My.Settings.bMoveSheetOnWork = True Then
            chkMoveSheetOnWork.Checked = True
        Else
            chkMoveSheetOnWork.Checked = False
        End If

        If My.Settings.bCalcCrossHatches = True Then
            chkCalcCrossHatches.Checked = True
        Else
            chkCalcCrossHatches.Checked = False
        End If

	End Sub
End Class

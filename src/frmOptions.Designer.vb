<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOptions
	Inherits System.Windows.Forms.Form

	'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		Try
			If disposing AndAlso components IsNot Nothing Then
				components.Dispose()
			End If
		Finally
			MyBase.Dispose(disposing)
		End Try
	End Sub

	'Wird vom Windows Form-Designer benötigt.
	Private components As System.ComponentModel.IContainer

	'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
	'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
	'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOptions))
		Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
		Me.OK_Button = New System.Windows.Forms.Button()
		Me.Cancel_Button = New System.Windows.Forms.Button()
		Me.lblDefaultBreakLineStyle = New System.Windows.Forms.Label()
		Me.ComboBoxDefaultBreakLineStyle = New System.Windows.Forms.ComboBox()
		Me.chkAnalyzeAllGeometryWithHidden = New System.Windows.Forms.CheckBox()
		Me.chkMoveSheetOnWork = New System.Windows.Forms.CheckBox()
		Me.chkCalcCrossHatches = New System.Windows.Forms.CheckBox()
		Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
		Me.TableLayoutPanel1.SuspendLayout()
		Me.TableLayoutPanel2.SuspendLayout()
		Me.SuspendLayout()
		'
		'TableLayoutPanel1
		'
		Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.TableLayoutPanel1.ColumnCount = 2
		Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
		Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
		Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
		Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
		Me.TableLayoutPanel1.Location = New System.Drawing.Point(203, 132)
		Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(4)
		Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
		Me.TableLayoutPanel1.RowCount = 1
		Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
		Me.TableLayoutPanel1.Size = New System.Drawing.Size(195, 36)
		Me.TableLayoutPanel1.TabIndex = 0
		'
		'OK_Button
		'
		Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.OK_Button.Location = New System.Drawing.Point(4, 4)
		Me.OK_Button.Margin = New System.Windows.Forms.Padding(4)
		Me.OK_Button.Name = "OK_Button"
		Me.OK_Button.Size = New System.Drawing.Size(89, 28)
		Me.OK_Button.TabIndex = 0
		Me.OK_Button.Text = "OK"
		'
		'Cancel_Button
		'
		Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.Cancel_Button.Location = New System.Drawing.Point(101, 4)
		Me.Cancel_Button.Margin = New System.Windows.Forms.Padding(4)
		Me.Cancel_Button.Name = "Cancel_Button"
		Me.Cancel_Button.Size = New System.Drawing.Size(89, 28)
		Me.Cancel_Button.TabIndex = 1
		Me.Cancel_Button.Text = "Abbrechen"
		'
		'lblDefaultBreakLineStyle
		'
		Me.lblDefaultBreakLineStyle.Anchor = System.Windows.Forms.AnchorStyles.Left
		Me.lblDefaultBreakLineStyle.AutoSize = True
		Me.lblDefaultBreakLineStyle.Location = New System.Drawing.Point(5, 8)
		Me.lblDefaultBreakLineStyle.Name = "lblDefaultBreakLineStyle"
		Me.lblDefaultBreakLineStyle.Size = New System.Drawing.Size(152, 17)
		Me.lblDefaultBreakLineStyle.TabIndex = 1
		Me.lblDefaultBreakLineStyle.Text = "Default break line style"
		'
		'ComboBoxDefaultBreakLineStyle
		'
		Me.ComboBoxDefaultBreakLineStyle.Anchor = System.Windows.Forms.AnchorStyles.Left
		Me.ComboBoxDefaultBreakLineStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ComboBoxDefaultBreakLineStyle.FormattingEnabled = True
		Me.ComboBoxDefaultBreakLineStyle.Location = New System.Drawing.Point(163, 5)
		Me.ComboBoxDefaultBreakLineStyle.Name = "ComboBoxDefaultBreakLineStyle"
		Me.ComboBoxDefaultBreakLineStyle.Size = New System.Drawing.Size(198, 24)
		Me.ComboBoxDefaultBreakLineStyle.TabIndex = 2
		'
		'chkAnalyzeAllGeometryWithHidden
		'
		Me.chkAnalyzeAllGeometryWithHidden.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.chkAnalyzeAllGeometryWithHidden.AutoSize = True
		Me.chkAnalyzeAllGeometryWithHidden.Location = New System.Drawing.Point(12, 46)
		Me.chkAnalyzeAllGeometryWithHidden.Name = "chkAnalyzeAllGeometryWithHidden"
		Me.chkAnalyzeAllGeometryWithHidden.Size = New System.Drawing.Size(319, 21)
		Me.chkAnalyzeAllGeometryWithHidden.TabIndex = 3
		Me.chkAnalyzeAllGeometryWithHidden.Text = "AnalyzeAll,,,,,,,,,,,,,,,,,,,,,,,GeometryWithHidden"
		Me.chkAnalyzeAllGeometryWithHidden.UseVisualStyleBackColor = True
		'
		'chkMoveSheetOnWork
		'
		Me.chkMoveSheetOnWork.AutoSize = True
		Me.chkMoveSheetOnWork.Location = New System.Drawing.Point(12, 73)
		Me.chkMoveSheetOnWork.Name = "chkMoveSheetOnWork"
		Me.chkMoveSheetOnWork.Size = New System.Drawing.Size(153, 21)
		Me.chkMoveSheetOnWork.TabIndex = 4
		Me.chkMoveSheetOnWork.Text = "Move sheet on work"
		Me.chkMoveSheetOnWork.UseVisualStyleBackColor = True
		'
		'chkCalcCrossHatches
		'
		Me.chkCalcCrossHatches.AutoSize = True
		Me.chkCalcCrossHatches.Location = New System.Drawing.Point(12, 100)
		Me.chkCalcCrossHatches.Name = "chkCalcCrossHatches"
		Me.chkCalcCrossHatches.Size = New System.Drawing.Size(177, 21)
		Me.chkCalcCrossHatches.TabIndex = 5
		Me.chkCalcCrossHatches.Text = "Calculate cross hatches"
		Me.chkCalcCrossHatches.UseVisualStyleBackColor = True
		Me.chkCalcCrossHatches.Visible = False
		'
		'TableLayoutPanel2
		'
		Me.TableLayoutPanel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.TableLayoutPanel2.AutoSize = True
		Me.TableLayoutPanel2.ColumnCount = 2
		Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
		Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
		Me.TableLayoutPanel2.Controls.Add(Me.ComboBoxDefaultBreakLineStyle, 1, 0)
		Me.TableLayoutPanel2.Controls.Add(Me.lblDefaultBreakLineStyle, 0, 0)
		Me.TableLayoutPanel2.Location = New System.Drawing.Point(12, 5)
		Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
		Me.TableLayoutPanel2.Padding = New System.Windows.Forms.Padding(2)
		Me.TableLayoutPanel2.RowCount = 1
		Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.TableLayoutPanel2.Size = New System.Drawing.Size(390, 34)
		Me.TableLayoutPanel2.TabIndex = 6
		'
		'frmOptions
		'
		Me.AcceptButton = Me.OK_Button
		Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.AutoSize = True
		Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
		Me.CancelButton = Me.Cancel_Button
		Me.ClientSize = New System.Drawing.Size(414, 183)
		Me.Controls.Add(Me.TableLayoutPanel2)
		Me.Controls.Add(Me.chkCalcCrossHatches)
		Me.Controls.Add(Me.chkMoveSheetOnWork)
		Me.Controls.Add(Me.chkAnalyzeAllGeometryWithHidden)
		Me.Controls.Add(Me.TableLayoutPanel1)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Margin = New System.Windows.Forms.Padding(4)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmOptions"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Options"
		Me.TableLayoutPanel1.ResumeLayout(False)
		Me.TableLayoutPanel2.ResumeLayout(False)
		Me.TableLayoutPanel2.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
	Friend WithEvents OK_Button As System.Windows.Forms.Button
	Friend WithEvents Cancel_Button As System.Windows.Forms.Button
	Friend WithEvents lblDefaultBreakLineStyle As System.Windows.Forms.Label
	Friend WithEvents ComboBoxDefaultBreakLineStyle As System.Windows.Forms.ComboBox
	Friend WithEvents chkAnalyzeAllGeometryWithHidden As System.Windows.Forms.CheckBox
    Friend WithEvents chkMoveSheetOnWork As System.Windows.Forms.CheckBox
    Friend WithEvents chkCalcCrossHatches As System.Windows.Forms.CheckBox
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class diaLicenseCode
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.lblLicenseForFirstName = New System.Windows.Forms.Label()
        Me.lblLicenseForSurname = New System.Windows.Forms.Label()
        Me.lblLicenseForCompany = New System.Windows.Forms.Label()
        Me.lblSN = New System.Windows.Forms.Label()
        Me.txtFirstName = New System.Windows.Forms.TextBox()
        Me.txtSurname = New System.Windows.Forms.TextBox()
        Me.txtCompany = New System.Windows.Forms.TextBox()
        Me.txtSN = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(227, 160)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(195, 36)
        Me.TableLayoutPanel1.TabIndex = 8
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(4, 4)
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
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(89, 28)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        '
        'lblLicenseForFirstName
        '
        Me.lblLicenseForFirstName.Location = New System.Drawing.Point(12, 15)
        Me.lblLicenseForFirstName.Name = "lblLicenseForFirstName"
        Me.lblLicenseForFirstName.Size = New System.Drawing.Size(130, 21)
        Me.lblLicenseForFirstName.TabIndex = 0
        Me.lblLicenseForFirstName.Text = "First name:"
        '
        'txtFirstName
        '
        Me.txtFirstName.Location = New System.Drawing.Point(150, 12)
        Me.txtFirstName.Name = "txtFirstName"
        Me.txtFirstName.Size = New System.Drawing.Size(272, 22)
        Me.txtFirstName.TabIndex = 1
        '
        'lblLicenseForSurname
        '
        Me.lblLicenseForSurname.Location = New System.Drawing.Point(12, 51)
        Me.lblLicenseForSurname.Name = "lblLicenseForSurname"
        Me.lblLicenseForSurname.Size = New System.Drawing.Size(130, 21)
        Me.lblLicenseForSurname.TabIndex = 2
        Me.lblLicenseForSurname.Text = "Surname:"
        '
        'txtSurname
        '
        Me.txtSurname.Location = New System.Drawing.Point(150, 48)
        Me.txtSurname.Name = "txtSurname"
        Me.txtSurname.Size = New System.Drawing.Size(272, 22)
        Me.txtSurname.TabIndex = 3
        '
        'lblLicenseForCompany
        '
        Me.lblLicenseForCompany.Location = New System.Drawing.Point(12, 87)
        Me.lblLicenseForCompany.Name = "lblLicenseForCompany"
        Me.lblLicenseForCompany.Size = New System.Drawing.Size(130, 21)
        Me.lblLicenseForCompany.TabIndex = 4
        Me.lblLicenseForCompany.Text = "Company:"
        '
        'txtCompany
        '
        Me.txtCompany.Location = New System.Drawing.Point(150, 84)
        Me.txtCompany.Name = "txtCompany"
        Me.txtCompany.Size = New System.Drawing.Size(272, 22)
        Me.txtCompany.TabIndex = 5
        '
        'lblSN
        '
        Me.lblSN.Location = New System.Drawing.Point(12, 123)
        Me.lblSN.Name = "lblSN"
        Me.lblSN.Size = New System.Drawing.Size(130, 21)
        Me.lblSN.TabIndex = 6
        Me.lblSN.Text = "Serial number:"
        '
        'txtSN
        '
        Me.txtSN.Location = New System.Drawing.Point(150, 120)
        Me.txtSN.Name = "txtSN"
        Me.txtSN.Size = New System.Drawing.Size(272, 22)
        Me.txtSN.TabIndex = 7
        '
        'diaLicenseCode
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(438, 208)
        Me.Controls.Add(Me.lblLicenseForFirstName)
        Me.Controls.Add(Me.txtFirstName)
        Me.Controls.Add(Me.lblLicenseForSurname)
        Me.Controls.Add(Me.txtSurname)
        Me.Controls.Add(Me.lblLicenseForCompany)
        Me.Controls.Add(Me.txtCompany)
        Me.Controls.Add(Me.lblSN)
        Me.Controls.Add(Me.txtSN)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "diaLicenseCode"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "License Code"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents lblLicenseForFirstName As System.Windows.Forms.Label
    Friend WithEvents lblLicenseForSurname As System.Windows.Forms.Label
    Friend WithEvents lblLicenseForCompany As System.Windows.Forms.Label
    Friend WithEvents lblSN As System.Windows.Forms.Label
    Friend WithEvents txtFirstName As System.Windows.Forms.TextBox
    Friend WithEvents txtSurname As System.Windows.Forms.TextBox
    Friend WithEvents txtCompany As System.Windows.Forms.TextBox
    Friend WithEvents txtSN As System.Windows.Forms.TextBox
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAboutBox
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
        Me.LabelProductName = New System.Windows.Forms.Label
        Me.LabelVersion = New System.Windows.Forms.Label
        Me.LabelCopyright = New System.Windows.Forms.Label
        Me.LabelCompanyName = New System.Windows.Forms.Label
        Me.OKButton = New System.Windows.Forms.Button
        Me.cmdEnterLicense = New System.Windows.Forms.Button
        Me.lblURL = New System.Windows.Forms.LinkLabel
        Me.lblLicensedForCompany = New System.Windows.Forms.Label
        Me.lblLicensedForName = New System.Windows.Forms.Label
        Me.pbAboutLogo = New System.Windows.Forms.PictureBox
        Me.PanelAboutBox = New System.Windows.Forms.Panel
        Me.lblLicensedFor = New System.Windows.Forms.Label
        CType(Me.pbAboutLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelAboutBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'LabelProductName
        '
        Me.LabelProductName.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.LabelProductName.AutoEllipsis = True
        Me.LabelProductName.AutoSize = True
        Me.LabelProductName.BackColor = System.Drawing.Color.White
        Me.LabelProductName.Font = New System.Drawing.Font("Arial", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelProductName.Location = New System.Drawing.Point(28, 198)
        Me.LabelProductName.Margin = New System.Windows.Forms.Padding(2)
        Me.LabelProductName.MaximumSize = New System.Drawing.Size(450, 21)
        Me.LabelProductName.MinimumSize = New System.Drawing.Size(150, 21)
        Me.LabelProductName.Name = "LabelProductName"
        Me.LabelProductName.Size = New System.Drawing.Size(150, 21)
        Me.LabelProductName.TabIndex = 0
        Me.LabelProductName.Text = "Produktname"
        Me.LabelProductName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelVersion
        '
        Me.LabelVersion.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.LabelVersion.AutoEllipsis = True
        Me.LabelVersion.AutoSize = True
        Me.LabelVersion.BackColor = System.Drawing.Color.White
        Me.LabelVersion.Font = New System.Drawing.Font("Arial", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelVersion.Location = New System.Drawing.Point(28, 223)
        Me.LabelVersion.Margin = New System.Windows.Forms.Padding(2)
        Me.LabelVersion.MaximumSize = New System.Drawing.Size(250, 21)
        Me.LabelVersion.MinimumSize = New System.Drawing.Size(150, 21)
        Me.LabelVersion.Name = "LabelVersion"
        Me.LabelVersion.Size = New System.Drawing.Size(150, 21)
        Me.LabelVersion.TabIndex = 1
        Me.LabelVersion.Text = "Version"
        Me.LabelVersion.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelCopyright
        '
        Me.LabelCopyright.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.LabelCopyright.AutoEllipsis = True
        Me.LabelCopyright.AutoSize = True
        Me.LabelCopyright.BackColor = System.Drawing.Color.White
        Me.LabelCopyright.Font = New System.Drawing.Font("Arial", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelCopyright.Location = New System.Drawing.Point(28, 273)
        Me.LabelCopyright.Margin = New System.Windows.Forms.Padding(2)
        Me.LabelCopyright.MaximumSize = New System.Drawing.Size(450, 21)
        Me.LabelCopyright.MinimumSize = New System.Drawing.Size(150, 21)
        Me.LabelCopyright.Name = "LabelCopyright"
        Me.LabelCopyright.Size = New System.Drawing.Size(150, 21)
        Me.LabelCopyright.TabIndex = 3
        Me.LabelCopyright.Text = "Copyright"
        Me.LabelCopyright.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelCompanyName
        '
        Me.LabelCompanyName.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.LabelCompanyName.AutoEllipsis = True
        Me.LabelCompanyName.AutoSize = True
        Me.LabelCompanyName.BackColor = System.Drawing.Color.White
        Me.LabelCompanyName.Font = New System.Drawing.Font("Arial", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelCompanyName.Location = New System.Drawing.Point(28, 248)
        Me.LabelCompanyName.Margin = New System.Windows.Forms.Padding(2)
        Me.LabelCompanyName.MaximumSize = New System.Drawing.Size(450, 21)
        Me.LabelCompanyName.MinimumSize = New System.Drawing.Size(150, 21)
        Me.LabelCompanyName.Name = "LabelCompanyName"
        Me.LabelCompanyName.Size = New System.Drawing.Size(150, 21)
        Me.LabelCompanyName.TabIndex = 2
        Me.LabelCompanyName.Text = "Firmenname"
        Me.LabelCompanyName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'OKButton
        '
        Me.OKButton.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.OKButton.BackColor = System.Drawing.Color.LightGray
        Me.OKButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.OKButton.Location = New System.Drawing.Point(422, 355)
        Me.OKButton.Margin = New System.Windows.Forms.Padding(4)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.Size = New System.Drawing.Size(187, 27)
        Me.OKButton.TabIndex = 10
        Me.OKButton.Text = "&OK"
        Me.OKButton.UseVisualStyleBackColor = False
        '
        'cmdEnterLicense
        '
        Me.cmdEnterLicense.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdEnterLicense.BackColor = System.Drawing.Color.LightGray
        Me.cmdEnterLicense.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdEnterLicense.Location = New System.Drawing.Point(227, 355)
        Me.cmdEnterLicense.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdEnterLicense.Name = "cmdEnterLicense"
        Me.cmdEnterLicense.Size = New System.Drawing.Size(187, 27)
        Me.cmdEnterLicense.TabIndex = 9
        Me.cmdEnterLicense.Text = "Seriennummer eingeben..."
        Me.cmdEnterLicense.UseVisualStyleBackColor = False
        '
        'lblURL
        '
        Me.lblURL.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblURL.AutoEllipsis = True
        Me.lblURL.AutoSize = True
        Me.lblURL.BackColor = System.Drawing.Color.White
        Me.lblURL.Font = New System.Drawing.Font("Arial", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblURL.Location = New System.Drawing.Point(28, 298)
        Me.lblURL.Margin = New System.Windows.Forms.Padding(2)
        Me.lblURL.Name = "lblURL"
        Me.lblURL.Padding = New System.Windows.Forms.Padding(2)
        Me.lblURL.Size = New System.Drawing.Size(44, 23)
        Me.lblURL.TabIndex = 4
        Me.lblURL.TabStop = True
        Me.lblURL.Text = "URL"
        '
        'lblLicensedForCompany
        '
        Me.lblLicensedForCompany.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblLicensedForCompany.AutoEllipsis = True
        Me.lblLicensedForCompany.AutoSize = True
        Me.lblLicensedForCompany.BackColor = System.Drawing.Color.White
        Me.lblLicensedForCompany.Font = New System.Drawing.Font("Arial", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLicensedForCompany.Location = New System.Drawing.Point(371, 245)
        Me.lblLicensedForCompany.Margin = New System.Windows.Forms.Padding(2)
        Me.lblLicensedForCompany.MaximumSize = New System.Drawing.Size(250, 21)
        Me.lblLicensedForCompany.Name = "lblLicensedForCompany"
        Me.lblLicensedForCompany.Size = New System.Drawing.Size(51, 19)
        Me.lblLicensedForCompany.TabIndex = 6
        Me.lblLicensedForCompany.Text = "Firma"
        Me.lblLicensedForCompany.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblLicensedForName
        '
        Me.lblLicensedForName.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblLicensedForName.AutoEllipsis = True
        Me.lblLicensedForName.AutoSize = True
        Me.lblLicensedForName.BackColor = System.Drawing.Color.White
        Me.lblLicensedForName.Font = New System.Drawing.Font("Arial", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLicensedForName.Location = New System.Drawing.Point(371, 222)
        Me.lblLicensedForName.Margin = New System.Windows.Forms.Padding(2)
        Me.lblLicensedForName.MaximumSize = New System.Drawing.Size(250, 21)
        Me.lblLicensedForName.Name = "lblLicensedForName"
        Me.lblLicensedForName.Size = New System.Drawing.Size(158, 19)
        Me.lblLicensedForName.TabIndex = 5
        Me.lblLicensedForName.Text = "Vorname Nachname"
        Me.lblLicensedForName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pbAboutLogo
        '
        Me.pbAboutLogo.BackColor = System.Drawing.Color.White
        Me.pbAboutLogo.BackgroundImage = Global.BrokenViewAssistant.My.Resources.Resources.BroVAstLogo
        Me.pbAboutLogo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.pbAboutLogo.ErrorImage = Nothing
        Me.pbAboutLogo.InitialImage = Nothing
        Me.pbAboutLogo.Location = New System.Drawing.Point(12, 12)
        Me.pbAboutLogo.Name = "pbAboutLogo"
        Me.pbAboutLogo.Size = New System.Drawing.Size(616, 165)
        Me.pbAboutLogo.TabIndex = 11
        Me.pbAboutLogo.TabStop = False
        '
        'PanelAboutBox
        '
        Me.PanelAboutBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.PanelAboutBox.BackColor = System.Drawing.Color.White
        Me.PanelAboutBox.Controls.Add(Me.lblLicensedFor)
        Me.PanelAboutBox.Controls.Add(Me.lblLicensedForName)
        Me.PanelAboutBox.Controls.Add(Me.lblLicensedForCompany)
        Me.PanelAboutBox.Location = New System.Drawing.Point(2, 2)
        Me.PanelAboutBox.Margin = New System.Windows.Forms.Padding(1)
        Me.PanelAboutBox.Name = "PanelAboutBox"
        Me.PanelAboutBox.Padding = New System.Windows.Forms.Padding(1)
        Me.PanelAboutBox.Size = New System.Drawing.Size(636, 395)
        Me.PanelAboutBox.TabIndex = 12
        '
        'lblLicensedFor
        '
        Me.lblLicensedFor.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblLicensedFor.AutoEllipsis = True
        Me.lblLicensedFor.AutoSize = True
        Me.lblLicensedFor.BackColor = System.Drawing.Color.White
        Me.lblLicensedFor.Font = New System.Drawing.Font("Arial", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLicensedFor.Location = New System.Drawing.Point(371, 197)
        Me.lblLicensedFor.Margin = New System.Windows.Forms.Padding(2)
        Me.lblLicensedFor.MaximumSize = New System.Drawing.Size(250, 21)
        Me.lblLicensedFor.Name = "lblLicensedFor"
        Me.lblLicensedFor.Size = New System.Drawing.Size(109, 19)
        Me.lblLicensedFor.TabIndex = 7
        Me.lblLicensedFor.Text = "Lizensiert für:"
        Me.lblLicensedFor.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmAboutBox
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.Gray
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(640, 400)
        Me.Controls.Add(Me.pbAboutLogo)
        Me.Controls.Add(Me.lblURL)
        Me.Controls.Add(Me.LabelCopyright)
        Me.Controls.Add(Me.LabelCompanyName)
        Me.Controls.Add(Me.LabelVersion)
        Me.Controls.Add(Me.LabelProductName)
        Me.Controls.Add(Me.cmdEnterLicense)
        Me.Controls.Add(Me.OKButton)
        Me.Controls.Add(Me.PanelAboutBox)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(640, 400)
        Me.Name = "frmAboutBox"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "AboutBox"
        Me.TopMost = True
        CType(Me.pbAboutLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelAboutBox.ResumeLayout(False)
        Me.PanelAboutBox.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LabelProductName As System.Windows.Forms.Label
    Friend WithEvents LabelVersion As System.Windows.Forms.Label
    Friend WithEvents LabelCopyright As System.Windows.Forms.Label
    Friend WithEvents LabelCompanyName As System.Windows.Forms.Label
    Friend WithEvents OKButton As System.Windows.Forms.Button
    Friend WithEvents cmdEnterLicense As System.Windows.Forms.Button
    Friend WithEvents lblURL As System.Windows.Forms.LinkLabel
    Friend WithEvents lblLicensedForCompany As System.Windows.Forms.Label
    Friend WithEvents lblLicensedForName As System.Windows.Forms.Label
    Friend WithEvents pbAboutLogo As System.Windows.Forms.PictureBox
    Friend WithEvents PanelAboutBox As System.Windows.Forms.Panel
    Friend WithEvents lblLicensedFor As System.Windows.Forms.Label

End Class

Option Explicit On
Imports SolidWorks.Interop.sldworks
Imports SolidWorks.Interop.swconst
Imports System.Runtime.InteropServices
Imports System.IO
Partial Public Class frmAboutBox

    Private Sub AboutBox_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.SetStyle(Windows.Forms.ControlStyles.SupportsTransparentBackColor, True)
        'this makes the text transparent

        'Set the title of the form.
        Dim ApplicationTitle As String
        If My.Application.Info.Title <> "" Then
            ApplicationTitle = My.Application.Info.Title
        Else
            ApplicationTitle = System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
        End If

        Me.Text = My.Resources.LanguageRes.frmAboutBox_Text
        'Initialize all of the text displayed on the About Box.
        Me.LabelProductName.Text = My.Application.Info.ProductName
        Me.LabelVersion.Text = String.Format( _
       "Version {0}", My.Application.Info.Version.ToString)
        Me.LabelCopyright.Text = My.Application.Info.Copyright
        Me.LabelCompanyName.Text = My.Application.Info.CompanyName

        lblURL.Text = My.Resources.LanguageRes.lblURL_Text
        cmdEnterLicense.Text = My.Resources.LanguageRes.cmdEnterSerialNumber_Text

        lblLicensedFor.Text = My.Resources.LanguageRes.lblLicenseFor_Text

        Dim strSN As String
        strSN = My.Settings.SN


        ' An empty serial number shows the trial text. The company label is blanked so the
        ' designer placeholder does not show.
        If strSN = "" Then
            lblLicensedForName.Text = My.Resources.LanguageRes.TestVersion
            lblLicensedForCompany.Text = ""


        Else
            ' If both names are empty, the label shows a single space.
            lblLicensedForName.Text = My.Settings.LicenseForFirstName + " " + My.Settings.LicenseForSurname
            lblLicensedForCompany.Text = My.Settings.LicenseForCompany

        End If


    End Sub

    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub cmdEnterLicense_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEnterLicense.Click

        ' Because this button's DialogResult is Cancel, a modally shown about box closes once this
        ' dialog returns. The licence labels are filled only in Load, so they are not refreshed
        ' here.
        Dim dialog As New diaLicenseCode
        dialog.ShowDialog()

    End Sub

    Private Sub lblURL_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblURL.LinkClicked

        Try

            VisitLink()

        Catch t As Exception

            ' Displays the common language runtime's error message
            ' that might not be appropriate for a user.

            MsgBox(t.Message)

        End Try
    End Sub



    Sub VisitLink()

        ' Change the color of the link text by setting LinkVisited 
        ' to true.
        lblURL.LinkVisited = True
        'Call the Process.Start method to open the default browser 
        'with a URL:
        System.Diagnostics.Process.Start(lblURL.Text)
    End Sub

    Private Sub cmdLicenseAgreement_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim obj As New System.Diagnostics.Process
        Dim strDirectoryPath As String
        Dim strFileName As String
        Dim strPath As String

        'Set Path to Application
        strDirectoryPath = My.Application.Info.DirectoryPath

        'Set File name
        strFileName = "\" + "eula_de_en.rtf"

        'Set path
        strPath = strDirectoryPath + strFileName

        Try
            'Set ProcessStartInfo and Start
            obj.StartInfo.FileName = strPath
            ' This fails if the file is missing or no program is registered for .rtf files.
            obj.Start()

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

End Class

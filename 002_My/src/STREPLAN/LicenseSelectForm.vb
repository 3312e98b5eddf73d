' Lets the user choose between a local and a floating license. The constructor defaults to local,
' with an empty server address and a preset port. Checking the floating option enables the server
' settings box. Two link labels open external pages through the shell, and one button only closes
' the form.
Imports System.Windows.Forms

Namespace My.STREPLAN
Public Class LicenseSelectForm
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        'given nature of the application, a stand alone or local license is presumed

        floatingLicenseButton.Checked = False

        localLicenseButton.Checked = True

        serverAddressText.Text = ""

        'presume that most users are using the default stringer/HASP port

        serverPortUpDown.Value = "19398"


    End Sub

    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)

    End Sub

    Protected Overrides Sub OnClosed(ByVal e As System.EventArgs)
        MyBase.OnClosed(e)
    End Sub

    Private Sub floatingLicenseButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles floatingLicenseButton.CheckedChanged
        ' Ties the server box to the floating option, so the address and port can be edited only
        ' while that option is checked.
        licenseServerBox.Enabled = floatingLicenseButton.Checked
    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked

        Dim myTargetWebpage As String

        myTargetWebpage = "http://www.vendor.example/downloads/licensing/InstallationGuide-final.pdf"

        ' Passing a web address to Process.Start hands it to the shell, which opens it in the
        ' default browser.
        System.Diagnostics.Process.Start(myTargetWebpage)

    End Sub

    Private Sub LinkLabel2_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked

        Dim myTargetWebpage As String

        myTargetWebpage = "http://support.vendor.example/index.php?/default_import/Tickets/Submit/RenderForm/4"

        System.Diagnostics.Process.Start(myTargetWebpage)

    End Sub

    Private Sub okButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles okButton.Click

        Try



        Catch ex As Exception

        End Try

    End Sub

    Private Sub LicenseSelectForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Closing runs through OnClosed, which passes the event on to the base form.
        Me.Close()
    End Sub

    Private Sub serverAddressText_TextChanged(sender As Object, e As EventArgs) Handles serverAddressText.TextChanged

    End Sub
End Class
End Namespace

' Backs a dialog for choosing between a local license and a floating license served over the
' network. The constructor sets the defaults, and the floating option alone decides whether the
' server address and port group can be edited. The two link labels pass web addresses to the
' system shell to open.
Imports System.ComponentModel

Namespace My.STRTopo
Public Class LicenseSelectForm
    Sub New()
        MyBase.New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Floating is cleared before local is set, leaving local selected with an empty server
        ' address.
        floatingLicenseButton.Checked = False
        localLicenseButton.Checked = True
        serverAddressText.Text = ""
        ' The string is converted to the up-down control's Decimal value, which must lie within
        ' its Minimum and Maximum or the assignment throws.
        serverPortUpDown.Value = "19398"
    End Sub

    Protected Overrides Sub OnClosing(ByVal e As CancelEventArgs)

    End Sub


    Protected Overrides Sub OnClosed(ByVal e As EventArgs)
        MyBase.OnClosed(e)
    End Sub


    Private Sub floatingLicenseButton_CheckedChanged( _
    ByVal sender As System.Object, _
    ByVal e As System.EventArgs) _
    Handles floatingLicenseButton.CheckedChanged

        ' CheckedChanged fires on both check and uncheck, so the server group follows the floating
        ' option either way.
        licenseServerBox.Enabled = floatingLicenseButton.Checked
    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Dim stSite As String = "http://www.vendor.example/downloads/licensing/InstallationGuide-final.pdf"

        ' Process.Start with an address depends on the shell's default handler.
        System.Diagnostics.Process.Start(stSite)
    End Sub


    Private Sub LinkLabel2_LinkClicked(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        Dim stSite As String = "http://support.vendor.example/index.php?/default_import/Tickets/Submit/RenderForm/4"

        System.Diagnostics.Process.Start(stSite)
    End Sub


    Private Sub okButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles okButton.Click

        Try

        Catch ex As Exception

        End Try


    End Sub

    Private Sub LicenseSelectForm_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

    End Sub


    Private Sub Button1_Click(sender As Object, e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub serverAddressText_TextChanged(sender As Object, e As System.EventArgs) Handles serverAddressText.TextChanged

    End Sub
End Class
End Namespace

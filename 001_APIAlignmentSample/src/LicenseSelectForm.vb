' Lets the user choose between a local license and a floating license obtained from a network
' license server, and installs the floating license when OK is pressed. The constructor picks
' local as the default choice. The floating button's CheckedChanged handler enables the server
' address and port box only while floating is chosen. The OK handler then reads those same
' controls and passes them to Lic.MyApplication.InstallFloatingLicense.
Imports System.Windows.Forms

Public Class LicenseSelectForm

    Public Sub New()

        InitializeComponent()
        ' Setting these after InitializeComponent overrides whatever the designer chose, so the
        ' form always opens on the local choice.
        Me.floatingLicenseButton.Checked = False
        Me.localLicenseButton.Checked = True
        Me.serverAddressText.Text = ""
        ' The string is converted implicitly to the up-down's Decimal Value, which must lie within
        ' the control's Minimum and Maximum or the assignment throws.
        Me.serverPortUpDown.Value = "19396"


    End Sub

    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)

    End Sub

    Protected Overrides Sub OnClosed(ByVal e As System.EventArgs)
        MyBase.OnClosed(e)

    End Sub

    ''' <summary>
    ''' Enables or disables the server information controls based on the currently selected license type.
    ''' </summary>
    Private Sub floatingLicenseButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles floatingLicenseButton.CheckedChanged
        ' Runs both when floating becomes checked and when it is unchecked, so the server box
        ' follows the choice either way.
        Me.licenseServerBox.Enabled = Me.floatingLicenseButton.Checked

    End Sub

    ''' <summary>
    ''' Opens the licensing documentation PDF.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Dim path = "http://www.vendor.example/downloads/licensing/Installation_Guide.pdf"
        System.Diagnostics.Process.Start(path)
    End Sub

    ''' <summary>
    ''' Lodge a Technical Support Request.
    ''' </summary>
    Private Sub LinkLabel2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        Dim path = "http://support.vendor.example/"
        System.Diagnostics.Process.Start(path)
    End Sub


    ''' <summary>
    ''' Installs a floating license if the user has selected it and specified a network license server.
    ''' </summary>
    Private Sub okButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles okButton.Click

        Try

            If Me.floatingLicenseButton.Checked Then

                ' Trim makes an address made only of spaces count as empty, and the early exit
                ' happens before the wait cursor is set.
                If Me.serverAddressText.Text.Trim.Length = 0 Then
                    MessageBox.Show("You must specify the name or IP Address of the computer running the license server", "Licensing Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If

                ' The install call below runs synchronously on the UI thread, so the wait cursor
                ' covers it.
                Me.Cursor = Windows.Forms.Cursors.WaitCursor

                'Attempt to install license
                Lic.MyApplication.InstallFloatingLicense(Me.serverAddressText.Text, Me.serverPortUpDown.Value)

                Me.Cursor = Windows.Forms.Cursors.Default

            Else

            End If

        Catch ex As Exception

        End Try

    End Sub

    Private Sub LicenseSelectForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Closes the form without installing anything.
        Me.Close()
    End Sub

    Private Sub serverAddressText_TextChanged(sender As Object, e As EventArgs) Handles serverAddressText.TextChanged

    End Sub
End Class

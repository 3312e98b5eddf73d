Imports System.Windows.Forms
Imports System.Diagnostics

Namespace My.STRASPEC
Public Class LicenseSelectForm


  Public Sub New()
    ' This call is required by the Windows Form Designer.
    InitializeComponent()
    floatingLicenseButton.Checked = False
    localLicenseButton.Checked = True
    serverAddressText.Text = ""
    serverPortUpDown.Value = "19398"
  End Sub


  Protected Overrides Sub OnClosing(e As System.ComponentModel.CancelEventArgs)
  End Sub
  Protected Overrides Sub OnClosed(e As System.EventArgs)
    MyBase.OnClosed(e)
  End Sub

  ''' <summary>
  ''' Enable the network details if the Network License is selected
  ''' </summary>
  ''' <param name="sender"></param>
  ''' <param name="e"></param>
  ''' <remarks></remarks>
  Private Sub floatingLicenseButton_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles floatingLicenseButton.CheckedChanged
    licenseServerBox.Enabled = floatingLicenseButton.Checked
  End Sub
  ''' <summary>
  ''' open the "read our licensing guide" link
  ''' </summary>
  ''' <param name="sender"></param>
  ''' <param name="e"></param>
  ''' <remarks></remarks>
  Private Sub LinkLabel1_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
    Dim _targetURL As String = "http://www.vendor.example/downloads/licensing/InstallationGuide-final.pdf"
    Process.Start(_targetURL)
  End Sub
  ''' <summary>
  ''' open the technical support request link
  ''' </summary>
  ''' <param name="sender"></param>
  ''' <param name="e"></param>
  ''' <remarks></remarks>
  Private Sub LinkLabel2_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
    Dim _targetURL As String = "http://support.vendor.example/index.php?/default_import/Tickets/Submit/RenderForm/4"
    Process.Start(_targetURL)
  End Sub
  ''' <summary>
  ''' we dont use this button for now, just a reminder of how to access this feature in the future
  ''' </summary>
  ''' <param name="sender"></param>
  ''' <param name="e"></param>
  ''' <remarks></remarks>
  Private Sub okButton_Click(sender As Object, e As System.EventArgs) Handles okButton.Click
    Try

    Catch ex As Exception

    End Try
  End Sub


  Private Sub LicenseSelectForm_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
  End Sub


  Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
    Me.Close()
  End Sub


  Private Sub serverAddressText_TextChanged(sender As System.Object, e As System.EventArgs) Handles serverAddressText.TextChanged

  End Sub
End Class
End Namespace

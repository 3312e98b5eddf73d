' Offers a dialog for choosing between a local and a floating license, plus a license provider for
' standalone license files. The form defaults to the local option, enables the license server box
' only while the floating option is checked, and opens help pages through the shell. The provider
' is built from fixed XML license parameters and a license file path under the common application
' data folder. Keys whose product info begins with a positive number are refused as floating; all
' other keys go on to the base class's authentication.
Imports System.Windows.Forms
Imports Infralution.Licensing
Imports Infralution.Licensing.Forms
Imports Infralution.Licensing.CryptoUtil
Imports CSDLicenseService

Namespace My.CSD
Public Class LicenseSelectForm

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        'Set default License type
        floatingLicenseButton.Checked = False
        localLicenseButton.Checked = True

        ' Add any initialization after the InitializeComponent() call.
        Me.serverAddressText.Text = ""
        ' NumericUpDown.Value is a Decimal, hence CDec; the value must lie between the control's
        ' Minimum and Maximum or the assignment throws ArgumentOutOfRangeException.
        Me.serverPortUpDown.Value = CDec("19396")

    End Sub


    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)


    End Sub

    Protected Overrides Sub OnClosed(ByVal e As System.EventArgs)
        ' The base call raises the Closed event, so handlers attached elsewhere still run.
        MyBase.OnClosed(e)


    End Sub

    Private Sub floatingLicenseButton_CheckedChanged(sender As Object, e As EventArgs) Handles floatingLicenseButton.CheckedChanged
        ' This also fires when floating is unchecked by selecting the local option, which disables
        ' the server fields again.
        licenseServerBox.Enabled = floatingLicenseButton.Checked
    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Dim InstallGuideURL As String = "http://www.vendor.example/downloads/licensing/DORMELIA2016InstallationGuide-final.pdf"
        ' Process.Start with a URL hands it to the shell, so the default browser or viewer opens
        ' it.
        System.Diagnostics.Process.Start(InstallGuideURL)
    End Sub

    Private Sub LinkLabel2_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        Dim InstallGuideURL As String = "http://support.vendor.example/index.php?/default_import/Tickets/Submit/RenderForm/4"
        System.Diagnostics.Process.Start(InstallGuideURL)
    End Sub


    Private Sub okButton_Click(sender As Object, e As EventArgs) Handles okButton.Click

        Try


        Catch ex As Exception

        End Try
    End Sub

    Private Sub LicenseSelectForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load


    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Closing runs OnClosing and OnClosed above.
        Me.Close()
    End Sub

    Private Sub serverAddressText_TextChanged(sender As Object, e As EventArgs) Handles serverAddressText.TextChanged
    End Sub
End Class



''' <summary>
''' Handles standalone license keys and keeps the installed license in _licenseFile.
''' </summary>
Class LocalLicenseProvider
    Inherits AuthenticatedLicenseProvider

    Public Shared _programName As String = "csd"
    Public Shared _evalPassword As String = "CSD2018"
    Public Shared _programsYearVersion As Integer = 2018
    ''' <summary>
    ''' Shared fields initialize in declaration order, so this line must stay after _programName and
    ''' _programsYearVersion; with the current values the path ends in "\csd 2018\license".
    ''' </summary>
    Public Shared _appDataPath As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\DORMELIA\" & _programName & " " & _programsYearVersion.ToString & "\license"
    ''' <summary>
    ''' Depends on _appDataPath already being set, so it must stay below it.
    ''' </summary>
    Public Shared _licenseFile As String = _appDataPath & "\DORMELIAStandalone.lic"


    Public Sub New()
        ' The base provider receives the XML parameters and the license file path, which tells it
        ' where to store the license.
        MyBase.New("<AuthenticatedLicenseParameters>" & vbCrLf & vbTab &
                   "  <EncryptedLicenseParameters>" & vbCrLf & vbTab &
                   "    <ProductName>Civil Site Design</ProductName>" & vbCrLf & vbTab &
                   "    <RSAKeyValue>" & vbCrLf & vbTab &
                   "      <Modulus>u220fZGal0yz5ZrMaOzVDTsurnmwjbU7oBS4IQ36qnVKbV4bI8JVmW9MyHY0sYBVW3vZgmlStS6O6l4wQQ7X4rJrLE3LdmOn3PWVoYwY9rLLu2ShCnEsgJZYKkFVXWoaxXJT9V5Vnj8YoKBY6+v8s7BJ/mhHEPZaXSFXmBlxMtk=</Modulus>" & vbCrLf & vbTab &
                   "      <Exponent>AQAB</Exponent>" & vbCrLf & vbTab &
                   "    </RSAKeyValue>" & vbCrLf & vbTab &
                   "    <DesignSignature>oK1vpSxWwXN6j/1ssM1KQPW6uZ0eCUiKq5C0K5T/M2gKVhfY8fWaPKG6AYKQM0SeA71aRSfTNcq5eDJnlNWV85OlUsTLgp12E6l4Q9y/hZXsheMorycSQjhFIKoqwyR+POHzDWTlN3itNq+zlk20bV1lYpZ8O8/39i6JAk9EJaA=</DesignSignature>" & vbCrLf & vbTab &
                   "    <RuntimeSignature>CeMMBmW6C77NV9hpHdlfiBCbniJcIliLhlIzuUsTz1elgR92PXfR1+F98XngA643XrsKhmC4YxnU2W7cBS9UuMKhC2KEWMT8ncgaBGYnnkESlQbndUkGlJWVQI4eWgi5CzxwXFF0se1tZ8XVyInGjWh8Mv/yXYLMyTzdeOSB37o=</RuntimeSignature>" & vbCrLf & vbTab &
                   "    <KeyStrength>7</KeyStrength>" & vbCrLf & vbTab &
                   "  </EncryptedLicenseParameters>" & vbCrLf & vbTab &
                   "  <BlockTerminalServices>False</BlockTerminalServices>" & vbCrLf & vbTab &
                   "  <DisableExpiredLicenses>False</DisableExpiredLicenses>" & vbCrLf & vbTab &
                   "  <AuthenticationServerURL>http://localhost:2142/AuthenticationService.asmx</AuthenticationServerURL>        " & vbCrLf & vbTab &
                   "  <ServerRSAKeyValue>" & vbCrLf & vbTab &
                   "    <Modulus>pJyorwWgLmnPV4PNUk+kQW0R5F6xhtL7I6x1Fp9gFiQzIuxohjc5JfV7qLZqAxdSt4yyY2jeygKMmdQR+kyUSqjS0tWERDgsfMIgKGtpzUWcn4fDPsy4pbcG0erdyNl1AvM5+yhYqDCqxt2zm/9Jnu6LG4qSTEJOzAF3I+zePo0=</Modulus>" & vbCrLf & vbTab &
                   "    <Exponent>AQAB</Exponent>" & vbCrLf & vbTab &
                   "  </ServerRSAKeyValue>" & vbCrLf & vbTab &
                   "</AuthenticatedLicenseParameters>", _licenseFile)
    End Sub


    Public Overrides Function AuthenticateKey(authenticationKey As String) As AuthenticatedLicense

        'Check Floating License
        Dim key As String
        key = GetProductInfo(authenticationKey)
        Try
            Dim sArr() As String
            ' Example: "5|x" splits into {"5","x"}, so n is 5 and the key is refused; "0|x", "abc"
            ' or an empty string all pass through to base authentication. If key is Nothing, Split
            ' throws and the Catch below reports it.
            sArr = key.Split("|"c)
            If sArr.Length > 0 Then
                If IsNumeric(sArr(0)) Then
                    ' IsNumeric accepts values such as "1.5" or very large numbers that
                    ' Convert.ToInt32 rejects with FormatException or OverflowException; both land
                    ' in the Catch.
                    Dim n As Integer = Convert.ToInt32(sArr(0))
                    If n > 0 Then
                        MessageBox.Show("This license key is a floating license and must be installed using the License Service", "Licensing Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        ' Returning Nothing tells the caller that no license was produced.
                        Return Nothing
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Error: " & ex.Message, "Licensing Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try

        ' Only keys not flagged as floating reach the base class's authentication.
        Return MyBase.AuthenticateKey(authenticationKey)
    End Function


End Class
End Namespace

' Stores a standalone license in a per-version folder under the machine-wide common application
' data directory, with the base provider configured from embedded XML parameters. Before a key
' reaches the base class's authentication, its product info is read and keys whose first
' pipe-separated field is a positive number are rejected with an error dialog. The shared fields
' initialize in declaration order, so each path builds on the values above it.
Imports System.Windows.Forms
Imports Infralution.Licensing.Forms

Class LocalLicenseProvider
    Inherits AuthenticatedLicenseProvider

    'Must be set to match the unlocker name:
    Public Shared _programName As String = "csd"
    Public Shared _evalPassword As String = "EVAL_PASSWORD_PLACEHOLDER"
    Public Shared _programsYearVersion As Integer = 2024
    ''' <summary>
    ''' With the name "csd" and year 2024, the path ends in "csd 2024\license".
    ''' </summary>
    Public Shared _appDataPath As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.CommonApplicationData) & "\DORMELIA\" & _programName & " " & _programsYearVersion.ToString & "\license"
    Public Shared _licenseFile As String = _appDataPath & "\DORMELIAStandalone.lic"

    Public Sub New()
        ' The license file path is passed as the second argument, so the base provider works
        ' against the file built above.
        MyBase.New("<AuthenticatedLicenseParameters>
	  <EncryptedLicenseParameters>
	    <ProductName>Civil Site Design</ProductName>
	    <RSAKeyValue>
	      <Modulus>u220fZGal0yz5ZrMaOzVDTsurnmwjbU7oBS4IQ36qnVKbV4bI8JVmW9MyHY0sYBVW3vZgmlStS6O6l4wQQ7X4rJrLE3LdmOn3PWVoYwY9rLLu2ShCnEsgJZYKkFVXWoaxXJT9V5Vnj8YoKBY6+v8s7BJ/mhHEPZaXSFXmBlxMtk=</Modulus>
	      <Exponent>AQAB</Exponent>
	    </RSAKeyValue>
	    <DesignSignature>oK1vpSxWwXN6j/1ssM1KQPW6uZ0eCUiKq5C0K5T/M2gKVhfY8fWaPKG6AYKQM0SeA71aRSfTNcq5eDJnlNWV85OlUsTLgp12E6l4Q9y/hZXsheMorycSQjhFIKoqwyR+POHzDWTlN3itNq+zlk20bV1lYpZ8O8/39i6JAk9EJaA=</DesignSignature>
	    <RuntimeSignature>CeMMBmW6C77NV9hpHdlfiBCbniJcIliLhlIzuUsTz1elgR92PXfR1+F98XngA643XrsKhmC4YxnU2W7cBS9UuMKhC2KEWMT8ncgaBGYnnkESlQbndUkGlJWVQI4eWgi5CzxwXFF0se1tZ8XVyInGjWh8Mv/yXYLMyTzdeOSB37o=</RuntimeSignature>
	    <KeyStrength>7</KeyStrength>
	  </EncryptedLicenseParameters>
	  <BlockTerminalServices>False</BlockTerminalServices>
	  <DisableExpiredLicenses>False</DisableExpiredLicenses>
	  <AuthenticationServerURL>http://localhost:2142/AuthenticationService.asmx</AuthenticationServerURL>                           
	  <ServerRSAKeyValue>
	    <Modulus>4PDeMwPQ4XuQWGcapmLco9wHU82kK7SL2d01TfKnvNx4iT2jIN5hHZ1byAD2HEEuShuzLY4IWYRmV/GrIeZOOv4DsMtcvdw61DjD01g/z46obUeuzFi74UZDxyRCmBKY8sz4JSDGUGpG67uLSx67LwKjPO35126/lImjHRPSdh0=</Modulus>
	    <Exponent>AQAB</Exponent>
	  </ServerRSAKeyValue>
	</AuthenticatedLicenseParameters>", _licenseFile)
    End Sub

    Public Overrides Function AuthenticateKey(authenticationKey As String) As AuthenticatedLicense
        'check if floating, if so do not load the license here
        Dim result As AuthenticatedLicense
        ' This call sits outside the Try, so an exception here goes to the caller without a
        ' dialog.
        Dim sProjectData As String = GetProductInfo(authenticationKey)
        Try
            ' For example, "5|..." gives a count of 5 and is refused, while "0|..." or a
            ' non-numeric first field falls through to the base class.
            Dim licenseInfo() As String = sProjectData.Split(New Char() {"|"c})
            If licenseInfo.Length > 0 Then
                If IsNumeric(licenseInfo(0)) Then
                    ' A value such as "1.5" passes IsNumeric but makes Convert.ToInt32 throw,
                    ' which the Catch turns into an error dialog and a Nothing result.
                    Dim concurrentUserCount As Integer = Convert.ToInt32(licenseInfo(0))
                    If concurrentUserCount > 0 Then
                        MessageBox.Show("This license key is a floating license and must be installed using the License Service", "Licensing Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        result = Nothing
                        Return result
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Error: " & ex.Message, "Licensing Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try

        ' Only keys that were not refused as floating reach the base authentication.
        result = MyBase.AuthenticateKey(authenticationKey)

        Return result
    End Function

End Class

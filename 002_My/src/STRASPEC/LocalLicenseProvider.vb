Imports Infralution.Licensing.Forms
Imports System.Windows.Forms
Imports System.Reflection
Imports System.IO

Namespace My.STRASPEC
''' <summary>
''' THIS MUST BE UNIQUE TO EACH SOFTWARE ASSEMBLY. SO 1 for CSD, 1 for MC, 1 for PRS
''' </summary>
''' <remarks></remarks>
Friend Class LocalLicenseProvider
  Inherits AuthenticatedLicenseProvider

    Public Shared _programName As String =  "Stringer ASPEC"
    Public Shared _evalPassword As String = "EVAL_PASSWORD_PLACEHOLDER"
  Public Shared _programsYearVersion As Integer = 2018
  ''' <summary>
  ''' The license folder sits under the machine-wide common application data folder and is named
  ''' from the program name and year version, so those two fields must be initialized first, which
  ''' their earlier declaration guarantees.
  ''' </summary>
  Public Shared _appDataPath As String = (Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) + "\DORMELIA\" + _programName + " " + _programsYearVersion.ToString + "\license")
  Public Shared _licenseFile As String = _appDataPath + "\DORMELIAStandalone.lic" ' standalone license file contains a reference to a key string

  Public Sub New()
    ' The base class receives the license parameters XML along with the path of the standalone
    ' license file built above.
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
	    <Modulus>pJyorwWgLmnPV4PNUk+kQW0R5F6xhtL7I6x1Fp9gFiQzIuxohjc5JfV7qLZqAxdSt4yyY2jeygKMmdQR+kyUSqjS0tWERDgsfMIgKGtpzUWcn4fDPsy4pbcG0erdyNl1AvM5+yhYqDCqxt2zm/9Jnu6LG4qSTEJOzAF3I+zePo0=</Modulus>
	    <Exponent>AQAB</Exponent>
	  </ServerRSAKeyValue>
	</AuthenticatedLicenseParameters>", _licenseFile)



  End Sub

  ' Override AuthenticateKey
  Public Overrides Function AuthenticateKey(authenticationKey As String) As AuthenticatedLicense

    ' fetch the product info
    Dim productInfo As String = GetProductInfo(authenticationKey)

    ' Any exception while inspecting the product info, such as Split on a null productInfo, is
    ' shown to the user and rejects the key by returning Nothing.
    Try
      ' The product info is split on pipes, and its first field, when numeric, is read as the
      ' number of licenses requested.
      Dim infoarray() = productInfo.Split("|")

      If (infoarray.Length > 0) Then
        If IsNumeric(infoarray(0)) Then
          ' A first field that passes IsNumeric but is not a whole number, such as 2.5, makes the
          ' conversion throw and ends in the Catch below.
          Dim NumLicReq As Int32 = Convert.ToInt32(infoarray(0))
          ' For example, info starting "5|" gives 5, which marks a floating key and is refused,
          ' while "0|" or a non-numeric first field falls through to the base check.
          If NumLicReq > 0 Then
            MessageBox.Show("This license key is a floating license and must be installed using the License Service", "Licensing Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
          End If
        End If
      End If
    Catch ex As Exception
      MessageBox.Show("Error: " + ex.Message(), "Licensing Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
      Return Nothing
    End Try

    ' Only keys that are not marked as floating reach the base class authentication.
    Return MyBase.AuthenticateKey(authenticationKey)
  End Function

End Class
End Namespace

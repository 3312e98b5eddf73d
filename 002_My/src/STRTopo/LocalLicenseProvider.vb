Imports Infralution.Licensing.Forms
Imports System.Windows.Forms

Namespace My.STRTopo
''' <summary>
''' Subclass of the <see cref="AuthenticatedLicenseProvider"/> to authenticate locally stored keys
''' </summary>
''' <remarks></remarks>


Friend Class LocalLicenseProvider
    Inherits AuthenticatedLicenseProvider
    'application specific public values to allow compatibility of license file names and error message instructions

    Public Shared _programName As String = "Stringer Topo"
    Public Shared _evalPassword As String = "<EVAL_PASSWORD>"
    Public Shared _programsYearVersion As Integer = 2018

    ''' <summary>
    ''' The folder is shared by all users under CommonApplicationData, e.g. "...\DORMELIA\Stringer
    ''' Topo 2018\license". Changing _programName or _programsYearVersion moves the file the base
    ''' class is given.
    ''' </summary>
    Public Shared _appDataPath As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\DORMELIA\" & _programName & " " & _programsYearVersion.ToString & "\license"
    ''' <summary>
    ''' Shared fields initialise in the order written, so _appDataPath must stay above this line or
    ''' the path loses its folder.
    ''' </summary>
    Public Shared _licenseFile As String = _appDataPath & "\DORMELIAStandalone.lic"

    Public Sub New()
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

    ''' <summary>
    ''' Keys whose product info begins with a positive whole number are refused with a message and
    ''' Nothing. All others go to the base check, e.g. "2|..." is refused while "0|..." or "abc|..."
    ''' continue.
    ''' </summary>
    Public Overrides Function AuthenticateKey(ByVal authenticationKey As String) As AuthenticatedLicense
        Dim splitIt As String()
        Dim _productDetails As String
        'get the product information if any from the signature
        _productDetails = GetProductInfo(authenticationKey)
        'check if this is a network or stand alone license - we don't allow network licenses in the stand alone
        Try
            ' An empty product string gives one empty entry, which is not numeric, so the key goes
            ' on to the base class.
            splitIt = _productDetails.Split("|"c)
            If splitIt.Length > 0 Then
                'this is the zero entry
                If IsNumeric(splitIt(0)) Then
                    Dim dum As Integer
                    ' Values IsNumeric accepts but Int32 parsing cannot take, such as "2.5" or
                    ' "99999999999", throw here and are refused through the Catch below.
                    dum = Convert.ToInt32(splitIt(0))
                    'if the dum is greater than zero restrict the installation of a network license
                    If dum > 0 Then
                        'note - we need to find out if there is an alternative connection method
                        'when network is installed but there is a duff connection this error occurs
                        MessageBox.Show("This license key is a floating license and must be installed using the License Service", "Licensing Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Return Nothing
                        'if dim = 0 then we just let it run through to base authenticate for now
                    Else
                    End If
                Else
                End If
            Else

            End If

        Catch ex As Exception
            ' Failures here refuse the key instead of passing it on. GetProductInfo is called
            ' outside the Try, so its exceptions are not caught here.
            MessageBox.Show("Error: " & ex.Message, "Licensing Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try

        'process license key and display message on completion or erro if authentication fails
        Return MyBase.AuthenticateKey(authenticationKey)

    End Function

End Class
End Namespace

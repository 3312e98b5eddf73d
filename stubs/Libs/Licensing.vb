' Stand-in for the maker's licensing libraries (CSALicensing, clsCommonRoutines.CSALicensingManager):
' no licence is ever found here, and the command line says so.
Imports Bricscad.ApplicationServices

Namespace CSALicensing
    Public Class CSALicensingEnums
        Public Enum CSAProductName
            CSD
            ARDUA
            ARDDRAINS
        End Enum
    End Class
End Namespace

Namespace CSALicensing.Models
    Public Class CSALicensingSession
        Public ReadOnly Product As CSALicensingEnums.CSAProductName
        Public Sub New(product As CSALicensingEnums.CSAProductName, majorVersion As Integer, minorVersion As Integer)
            Me.Product = product
        End Sub
        ''' <summary>Always refuses.</summary>
        Public Function IsValidLicense(keyPass As String, options As Object) As Boolean
            HostIO.WriteLine("No valid licence was found for " & Product.ToString() & " (" & keyPass & ").")
            Return False
        End Function
        Public Sub ShowLicenseManager(modal As Boolean)
            HostIO.WriteLine("Licence manager: no licence is installed for " & Product.ToString() & ".")
        End Sub
        Public Sub ReturnAllLicenses(reason As String)
            HostIO.WriteLine("No licences to return (" & reason & ").")
        End Sub
        Public Sub ApplicationClosing(reason As String)
        End Sub
        Public Shared Sub PassExternalLogMessage(message As String, ex As Exception)
            Debug.WriteLine(message & ex.Message)
        End Sub
    End Class
End Namespace

Namespace clsCommonRoutines
    Public Class CSALicensingManager
        Public Shared CSALicenseSession As CSALicensing.Models.CSALicensingSession
        Public Shared CheckingLic As Boolean
        Public Shared MajorVersion As String = "24"
        Public Shared MinorVersion As String = "0"
    End Class
End Namespace

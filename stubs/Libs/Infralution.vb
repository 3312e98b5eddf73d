' Stand-in for Infralution.Licensing (a commercial licence library that no registry serves): the
' provider never validates a key, the install form and the evaluation dialog give no licence.
Namespace Infralution.Licensing
    Public Class CryptoUtil
    End Class
End Namespace

Namespace Infralution.Licensing.Forms
    Public Enum AuthenticatedLicenseStatus
        Evaluation
        Rental
        Commercial
    End Enum

    Public Class AuthenticatedLicense
        Private Sub New()
        End Sub
        Public ReadOnly Property AuthenticationData As String = ""
        Public ReadOnly Property Status As AuthenticatedLicenseStatus
        Public ReadOnly Property ExpiryDate As Date?
        Public ReadOnly Property ProductInfo As String = ""
        Public ReadOnly Property ProductName As String = ""
    End Class

    Public Class AuthenticatedLicenseProvider
        Public Sub New(parameters As String, licenseFile As String)
        End Sub
        Public Overridable Function AuthenticateKey(authenticationKey As String) As AuthenticatedLicense
            Return Nothing
        End Function
        Public Function GetProductInfo(authenticationKey As String) As String
            Return ""
        End Function
        Public Function GetLicense(validateOnly As Boolean, showErrors As Boolean) As AuthenticatedLicense
            Return Nothing
        End Function
        Public Function IsValid(license As AuthenticatedLicense) As Boolean
            Return False
        End Function
    End Class

    Public Class AuthenticatedLicenseInstallForm
        Public Sub New(manageMode As Boolean)
        End Sub
        ''' <summary>No key is accepted here: the license stays as it was not given.</summary>
        Public Function ShowDialog(provider As AuthenticatedLicenseProvider, license As AuthenticatedLicense) As AuthenticatedLicense
            ' Writes one line to the command line and returns Nothing without showing a window,
            ' where the real install form is a dialog the user types a licence key into.
            Bricscad.ApplicationServices.HostIO.WriteLine("Licence key entry: no key can be validated here.")
            Return Nothing
        End Function
    End Class

    Public MustInherit Class EvaluationMonitor
        ''' <summary>
        ''' Fixed values in this stub: Invalid is always True and DaysInUse always 31, whatever is
        ''' stored, where the real monitor works both out from the evaluation data it keeps.
        ''' </summary>
        Public ReadOnly Property Invalid As Boolean = True
        Public ReadOnly Property DaysInUse As Integer = 31
    End Class

    Public Class RegistryEvaluationMonitor
        Inherits EvaluationMonitor
        Public Sub New(password As String)
        End Sub
    End Class

    Public Enum EvaluationDialogResult
        Evaluation
        [Exit]
        License
    End Enum

    Public Class EvaluationDialog
        Public Property ProductName As String
        ''' <summary>The trial has ended: the dialog always exits.</summary>
        Public Function ShowDialog(monitor As EvaluationMonitor) As EvaluationDialogResult
            Return EvaluationDialogResult.Exit
        End Function
    End Class
End Namespace

Namespace CSDLicenseService
    ''' <summary>Stand-in for the floating-licence server's objects: it always refuses.</summary>
    Public Class LicenseServer
        Inherits MarshalByRefObject
        Public ReadOnly Property ProductName As String
            Get
                Throw New LicenseLimitException(0)
            End Get
        End Property
        Public Function GetLicense(machineName As String) As FloatingLicense
            Throw New LicenseLimitException(0)
        End Function
        Public Function GetProductVersion(machineName As String) As String
            Throw New LicenseLimitException(0)
        End Function
        Public Function HasExpired() As Boolean
            Throw New LicenseExpiredException()
        End Function
    End Class

    Public Class FloatingLicense
        Inherits MarshalByRefObject
        Private Sub New()
        End Sub
        Public ReadOnly Property ExipryDate As Date?
        Public Sub Release()
        End Sub
        Public Sub Renew()
        End Sub
    End Class

    Public Class LicenseLimitException
        Inherits Exception
        Public ReadOnly Property Limit As Integer
        Public Sub New(limit As Integer)
            MyBase.New("No floating licence is free.")
            Me.Limit = limit
        End Sub
    End Class

    Public Class LicenseExpiredException
        Inherits Exception
        Public Sub New()
            MyBase.New("The floating licence has expired.")
        End Sub
    End Class
End Namespace

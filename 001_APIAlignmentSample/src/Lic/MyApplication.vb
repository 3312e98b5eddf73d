' Decides at startup whether the application holds a license, either a locally installed
' authenticated license or a floating license leased from a license server over a .NET Remoting
' TCP URL. MyApplication_Startup keeps calling LoadLicense, which reads the UseFloatingLicense
' flag from ConfigSettings.xml in the app data folder and passes control to LoadFloatingLicense or
' LoadLocalLicense. When neither succeeds, the user can choose evaluation, exit, or the license
' selection form. The install routines write server and mode settings back to the same XML file,
' so the next start takes the same path. Results live in shared fields, and a held floating
' license is renewed by a timer and released at shutdown.
Option Compare Text
Imports System.AppDomain
Imports System.Reflection
Imports Infralution.Licensing.Forms
Imports System.Resources
Imports System.IO
Imports CSDLicenseService
Imports Message = System.Runtime.Remoting.Messaging
Imports System.Threading
Imports System.Windows.Forms
Imports RoadsDrainsCommunicator

Namespace Lic
Class MyApplication


    Public ssss As String = "test"

    ''' <summary>
    ''' Set by LoadLocalLicense or InstallLocalLicense and cleared whenever a version, floating or
    ''' date check rejects the key; LicenseInstalled tests it together with _floatingLicense.
    ''' </summary>
    Friend Shared _localLicense As AuthenticatedLicense


    ' local license provider for evaluation / authentication
    Private Shared _localLicenseProvider As New LocalLicenseProvider()

    ' The license information used when adding a local license
    Public Shared LicData As String = ""

    ''' <summary>
    ''' While non-empty, GetFloatingLicense skips the GetLicense call, so no floating license can be
    ''' obtained.
    ''' </summary>
    Public Shared SoftwareParam As String = ""
    Public Shared ClientSoftwareParam As String = ""

    ' The floating license in use (if any)
    Friend Shared _floatingLicense As CSDLicenseService.FloatingLicense

    ''' <summary>
    ''' When True, LoadFloatingLicense returns False at once without reading settings or contacting
    ''' a server.
    ''' </summary>
    Public Shared SuppressNetworkLicCheck As Boolean = False
    ''' <summary>
    ''' When True, GetFloatingLicense returns on its first error without showing the Retry/Cancel
    ''' box; a Cancel leaves it True, so later failures stay silent.
    ''' </summary>
    Public Shared SuppressNetworkLicCheckChangedServer As Boolean = False

    ''' <summary>
    ''' Overwritten by GetFloatingLicense with the year reported by the server; LoadFloatingLicense
    ''' converts it to an integer and compares it with the program's year.
    ''' </summary>
    Private Shared _productVersion As String = "2024"  'The year number of this product

    ''' <summary>
    ''' Filled from the server's ProductName each time GetFloatingLicense reaches the server.
    ''' </summary>
    Friend Shared floatingName As String = ""
    Friend Shared floatingYear As String = "2024"

    ' used to request renewal of the floating licenses (and check that we are still connected)
    Private Shared _floatingLicenseTimer As System.Windows.Forms.Timer

    ''' <summary>
    ''' Returns True only when a lease was obtained; if GetFloatingLicense throws, the message, any
    ''' inner exception and the stack trace are shown, and the result reflects whatever
    ''' _floatingLicense already held.
    ''' </summary>
    Public Shared Function InstallFloatingLicense(ByVal serverAddress As String, ByVal serverPort As Integer) As Boolean
        Try

            ' see if we can get a floating license
            _floatingLicense = MyApplication.GetFloatingLicense(serverAddress, serverPort)
            If Not _floatingLicense Is Nothing Then

                ' success - record location of license server in user settings so we will use it next time
                StartFloatingLicenseTimer()
                ' Persisting mode, address and port lets LoadLicense pick the floating path on the
                ' next start and reconnect to the same server.
                XMLHelper.Write_XML_Value(LocalLicenseProvider._appDataPath & "\ConfigSettings.xml", "/userSettings/FloatingLicenseApp/UseFloatingLicense", "value", True)
                XMLHelper.Write_XML_Value(LocalLicenseProvider._appDataPath & "\ConfigSettings.xml", "/userSettings/FloatingLicenseApp/LicenseServerAddress", "value", serverAddress)
                XMLHelper.Write_XML_Value(LocalLicenseProvider._appDataPath & "\ConfigSettings.xml", "/userSettings/FloatingLicenseApp/LicenseServerPort", "value", serverPort)
                _floatingLicenseTimer.Stop()
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
            If ex.InnerException IsNot Nothing Then
                MessageBox.Show(ex.InnerException.ToString)
            End If
            MessageBox.Show(ex.StackTrace)
        End Try
        Return Not _floatingLicense Is Nothing
    End Function

    ''' <summary>
    '''  Prompt user with the local license install dialog
    ''' </summary>
    Public Shared Function InstallLocalLicense(ByVal manageMode As Boolean) As Boolean

        ' display the standard local license installation form
        Dim installForm As New AuthenticatedLicenseInstallForm(manageMode)
        ' The dialog receives the current license and returns the new one, or Nothing when none
        ' was installed.
        _localLicense = installForm.ShowDialog(_localLicenseProvider, _localLicense)
        If Not _localLicense Is Nothing Then
            LicData = _localLicense.AuthenticationData
            ' Switching the stored mode to local makes the next LoadLicense call go to
            ' LoadLocalLicense.
            XMLHelper.Write_XML_Value(LocalLicenseProvider._appDataPath & "\ConfigSettings.xml", "/userSettings/FloatingLicenseApp/UseFloatingLicense", "value", False)
        End If

        Return (Not _localLicense Is Nothing)
    End Function


    ''' <summary>
    ''' After the form closes, the startup loop calls LoadLicense again to pick up whatever was
    ''' installed.
    ''' </summary>
    Public Sub InstallLicense()
        Dim form As New LicenseSelectForm()
        form.ShowDialog()
        form.Close()
    End Sub

    Public Shared ReadOnly Property LicenseInstalled() As Boolean
        Get
            ' True if either kind of license is currently held in memory.
            Return (Not _localLicense Is Nothing OrElse Not _floatingLicense Is Nothing)
        End Get
    End Property

    ''' <summary>
    ''' Repeats until LoadLicense succeeds or the user picks evaluation or exit; picking License
    ''' shows the selection form and then the loop tries again.
    ''' </summary>
    Public Sub MyApplication_Startup(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs)

        ' check if we have a valid license 

        Do While (Not LoadLicense())

            ' try 30 day evaluation
            Dim evalMonitor As EvaluationMonitor = New RegistryEvaluationMonitor(LocalLicenseProvider._evalPassword)
            Dim evalDialog As New EvaluationDialog()

            ' set the product name to display in the dialog
            evalDialog.ProductName = LocalLicenseProvider._programName

            ' Reset on each pass so the flag is True only when the user leaves the loop through
            ' the evaluation choice.
            _evalMode = False
            Select Case evalDialog.ShowDialog(evalMonitor)
                Case EvaluationDialogResult.Evaluation
                    _evalMode = True
                    Exit Do


                Case EvaluationDialogResult.Exit
                    ' Leaves without a license and with _evalMode False, so callers must check
                    ' LicenseInstalled or _evalMode themselves.
                    Exit Do

                Case EvaluationDialogResult.License
                    InstallLicense()
            End Select
        Loop
    End Sub

    Public Shared Sub MyApplication_StartupCheckStatus()
        LoadLicense()
    End Sub

    Public Sub MyApplication_Shutdown(ByVal sender As Object, ByVal e As EventArgs)
        ' Returns the lease to the server so its seat can be used on another computer.
        ReleaseFloatingLicense()
    End Sub


    ''' <summary>
    ''' Asks the domain to create "FloatingLicense" in the calling assembly, printing any failure
    ''' message to the console instead of throwing.
    ''' </summary>
    Private Shared Sub InstantiateMyTypeSucceed(ByVal domain As AppDomain)
        Try
            Dim assemblyName As String
            assemblyName = System.Reflection.Assembly.GetCallingAssembly().FullName
            domain.CreateInstance(assemblyName, "FloatingLicense")
        Catch e As Exception
            ' Catching exceptions can be slow, so this option is 
            ' not recommended if this operation will be repeated  
            ' many times.
            Console.WriteLine()
            Console.WriteLine(e.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Any exception from CreateInstance is swallowed here and only its message is written to the
    ''' console.
    ''' </summary>
    Private Shared Sub InstantiateMyTypeFail(ByVal domain As AppDomain)
        Try
            ' MyType is not fully qualified with the assembly, so it is 
            ' resolved using AssemblyResolve.
            domain.CreateInstance("Assembly text name, Version, Culture, PublicKeyToken", "MyType")
            ' Watch out for typographical errors. 
            ' Assembly text name MUST be EXACTLY what appears in AssemblyFullName
        Catch e As Exception
            ' Catching exceptions can be slow, so this option is 
            ' not recommended if this operation will be repeated  
            ' many times.
            Console.WriteLine()
            Console.WriteLine(e.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Answers every failed assembly bind in the domain with the assembly that defines
    ''' FloatingLicense, whatever name was requested.
    ''' </summary>
    Private Shared Function MyResolveEventHandler(ByVal sender As Object, ByVal args As ResolveEventArgs) As [Assembly]

        Return GetType(FloatingLicense).Assembly

        ' This handler is called only when the common language runtime 
        ' tries to bind to the assembly and fails. 
    End Function

    ''' <summary>
    '''  Try to get a floating license from the server.
    ''' </summary>
    Public Shared Function GetFloatingLicense(ByVal serverAddress As String, ByVal serverPort As Integer) As CSDLicenseService.FloatingLicense

        ' Stays Nothing unless the server grants a lease; the loop below repeats until it is set,
        ' the user cancels, or errors are suppressed.
        Dim floatingLicense As CSDLicenseService.FloatingLicense = Nothing

        Dim url As String
        Do While (floatingLicense Is Nothing)

            ' Reset each pass; a non-Nothing value after the Try blocks means this attempt failed
            ' and the user must be asked.
            Dim err As String = Nothing
            Try

                'App deployment assembly messes around with the path for the floating license assembly.
                Dim domain As AppDomain = AppDomain.CurrentDomain
                InstantiateMyTypeFail(domain)
                ' The resolver is attached before the remoting calls so type loads for the license
                ' assembly can be answered by MyResolveEventHandler; only the success path removes
                ' it again.
                AddHandler domain.AssemblyResolve, AddressOf MyResolveEventHandler

                InstantiateMyTypeFail(domain)
                InstantiateMyTypeSucceed(domain)



                Try
                    ' get a reference to the floating license service
                    url = "tcp://" & serverAddress & ":" & serverPort & "/" & "LicenseServer"

                    ' Activator.GetObject builds a proxy without contacting the server, so
                    ' connection failures surface on the first call through licenseServer, e.g.
                    ' GetProductVersion.
                    Dim licenseServer As CSDLicenseService.LicenseServer = TryCast(Activator.GetObject(GetType(CSDLicenseService.LicenseServer), url), CSDLicenseService.LicenseServer)


                    ' try to get a license
                    If SoftwareParam = "" Then

                        ' Throws LicenseLimitException when every seat is taken, which the first
                        ' Catch turns into a message carrying the limit.
                        floatingLicense = licenseServer.GetLicense(Environment.MachineName) 'this is the new regular one

                    End If

                    _productVersion = licenseServer.GetProductVersion(Environment.MachineName) 'The year version of the client making the call.
                    floatingName = licenseServer.ProductName
                    floatingYear = "2024"
                    ' An expired server license discards any lease just granted and throws, so the
                    ' Catch blocks set err and the user is prompted like any other failure.
                    If licenseServer.HasExpired() Then
                        floatingLicense = Nothing
                        Throw New LicenseExpiredException()
                    End If

                    RemoveHandler domain.AssemblyResolve, AddressOf MyResolveEventHandler

                Catch ex As LicenseLimitException
                    err = String.Format("The maximum allowed number ({0}) of floating licenses are currently already in use on other computers.  Close the application on another computer and click Retry to try to obtain a license again.", ex.Limit)
                Catch ex As Exception
                    ' url is declared outside the loop and may still be Nothing if the failure
                    ' came before its assignment, in which case it adds nothing to the text.
                    err = "An error occurred while verifying your license - Error " & ex.Message & " License Server - " & serverAddress & " Check that the License Server is running and click Retry to reconnect to the License Server. " & url
                End Try

            Catch ex As LicenseLimitException
                err = String.Format("The maximum allowed number ({0}) of floating licenses are currently already in use on other computers.  Close the application on another computer and click Retry to try to obtain a license again.", ex.Limit)
            Catch ex As Exception
                err = "An error occurred while verifying your license - Error " & ex.Message & " License Server - " & serverAddress & " Check that the License Server is running and click Retry to reconnect to the License Server. " & url
            End Try

            If Not err Is Nothing Then

                ' With suppression on, the current value, still Nothing after an error, is
                ' returned without any prompt.
                If SuppressNetworkLicCheckChangedServer = True Then Return floatingLicense
                Dim res As DialogResult = MessageBox.Show(err, "Licensing Error", MessageBoxButtons.RetryCancel, MessageBoxIcon.Error)
                ' Set before the answer is checked, so only a Retry clears it again; a Cancel
                ' exits the loop and keeps later checks quiet.
                SuppressNetworkLicCheckChangedServer = True
                If res = DialogResult.Cancel Then
                    Exit Do
                Else
                    SuppressNetworkLicCheckChangedServer = False

                End If
            End If
        Loop

        Return floatingLicense
    End Function


    ''' <summary>
    ''' Loads the local license only when none is held, then checks the pipe-separated ProductInfo
    ''' fields: field 0 is a floating seat count that must be zero, field 1 a year that must equal
    ''' _programsYearVersion, and field 2 a dd-MM-yyyy date checked only when the year is below
    ''' 2018.
    ''' </summary>
    Public Shared Function LoadLocalLicense() As Boolean
        'Local License Check:
        Try

            If _localLicense Is Nothing Then
                ' Express will allow 30 day evaluation

                Dim myLicenseProvider As New LocalLicenseProvider()
                _localLicense = myLicenseProvider.GetLicense(True, True)
                If _localLicense Is Nothing Then
                    _localLicense = Nothing
                    Return False
                End If
                ' Kept so the authentication data of the current local license is available to the
                ' rest of the program.
                LicData = _localLicense.AuthenticationData

                'If evaluation license has expired display reminder message and exit
                If _localLicense.Status = AuthenticatedLicenseStatus.Evaluation Then
                    ' Evaluation licenses skip the ProductInfo checks entirely; validity is left
                    ' to the provider.
                    Return _localLicenseProvider.IsValid(_localLicense)
                Else

                    Dim hasExpiresDate As Boolean = _localLicense.ExpiryDate.HasValue
                    ' For example "0|2024|" gives three fields: 0 seats means local, and 2024 must
                    ' match the program year; because 2024 is not below 2018, the date field is
                    ' ignored.
                    Dim prodInfo As String() = _localLicense.ProductInfo.Split(CType("|", Char))
                    If prodInfo.Length > 0 Then

                        If (IsNumeric(prodInfo(0))) Then
                            Dim floatingFromLocal As Integer = Convert.ToInt32(prodInfo(0))

                            ' Any positive seat count marks a key meant for the license server, so
                            ' it is dropped here.
                            If floatingFromLocal > 0 Then
                                MessageBox.Show("This license key is a floating license and must be installed using the License Service", "Licensing Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                _localLicense = Nothing
                            Else

                                ' Keys with an expiry date skip the year and start-date checks
                                ' below.
                                If hasExpiresDate = False Then


                                    ' Year Version Check:
                                    If prodInfo(1) <> "" Then
                                        Dim yearOk As Integer = 0

                                        Try
                                            yearOk = Convert.ToInt32(prodInfo(1))

                                            If LocalLicenseProvider._programsYearVersion <> yearOk Then
                                                MessageBox.Show("You licence file appears to be for a different version of the product. You need: " & LocalLicenseProvider._programName & _
                                            " " & CStr(LocalLicenseProvider._programsYearVersion) & ". You have " & LocalLicenseProvider._programName & " " & yearOk.ToString & " installed.")
                                                _localLicense = Nothing
                                                Return False
                                            End If
                                        Catch ex As Exception
                                            ' After a conversion failure, execution continues with
                                            ' yearOk still 0, so the start-date branch below is
                                            ' entered.
                                            MessageBox.Show("You licence file appears to be for a different version of the product.")
                                            _localLicense = Nothing
                                        End Try

                                        ' Trial start Date Check:

                                        If yearOk < 2018 Then

                                            ' Example: "0|2017|15-03-2017" with program year 2017
                                            ' passes the year check; once that date is earlier
                                            ' than now, the key is rejected as expired.
                                            If prodInfo(2) <> "" Then
                                                Dim evalMonitor As EvaluationMonitor = New RegistryEvaluationMonitor(LocalLicenseProvider._evalPassword)
                                                ' The registry monitor reports Invalid, for example
                                                ' when the clock appears to have been set back, and
                                                ' the key is then refused.
                                                If evalMonitor.Invalid Then
                                                    MessageBox.Show("There appears to be an error starting your trial. Please make sure the computer clock is not set back and try again.")
                                                    _localLicense = Nothing
                                                    Return False
                                                End If

                                                Dim provider As System.Globalization.CultureInfo = System.Globalization.CultureInfo.InvariantCulture
                                                Dim pattern As String = "dd-MM-yyyy"

                                                Dim startDate As Date = Date.ParseExact(prodInfo(2), pattern, provider)

                                                If (DateTime.Now > startDate) Then

                                                    MessageBox.Show("This license key has expired", "Licensing Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                                    _localLicense = Nothing
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        Else
                            ' A non-numeric first field rejects the key outright.
                            _localLicense = Nothing
                            Return False
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        ' The final answer comes from the shared provider, even after a check above cleared
        ' _localLicense.
        Return _localLicenseProvider.IsValid(_localLicense)
    End Function

    ''' <summary>
    ''' Reconnects only when no lease is held and a server address has been stored; the stored port
    ''' is converted with CInt, so a missing or non-numeric port throws to the caller.
    ''' </summary>
    Public Shared Function LoadFloatingLicense() As Boolean
        If SuppressNetworkLicCheck = True Then Return False
        ' attempt to obtain floating license if previously selected
        If _floatingLicense Is Nothing AndAlso Not String.IsNullOrEmpty(XMLHelper.Read_XML_Value(LocalLicenseProvider._appDataPath & "\ConfigSettings.xml", "/userSettings/FloatingLicenseApp/LicenseServerAddress", "value")) Then
            _floatingLicense = GetFloatingLicense(XMLHelper.Read_XML_Value(LocalLicenseProvider._appDataPath & "\ConfigSettings.xml", "/userSettings/FloatingLicenseApp/LicenseServerAddress", "value"), CInt(XMLHelper.Read_XML_Value(LocalLicenseProvider._appDataPath & "\ConfigSettings.xml", "/userSettings/FloatingLicenseApp/LicenseServerPort", "value")))
            If Not _floatingLicense Is Nothing Then
                'Make sure the license key is fit for this version.
                Dim c As Integer = 0
                Try
                    If _productVersion <> "" Then
                        c = Convert.ToInt32(_productVersion)

                        ' Delta = server year minus program year; for example 2026 - 2024 = 2 is
                        ' accepted, 2023 gives -1 (license too old), and 2028 gives 4 (program too
                        ' old).
                        Dim klmDelta As Integer = c - LocalLicenseProvider._programsYearVersion

                        ' Only the accepted range 0 to 3 starts renewals; an empty _productVersion
                        ' skips the check and returns True without starting the timer.
                        If klmDelta > -1 And klmDelta < 4 Then
                            StartFloatingLicenseTimer()
                        Else
                            If klmDelta < 0 Then
                                MessageBox.Show("Your licence file is out of date to use with this product version. Please update your licence file on your server.")
                                _floatingLicense = Nothing
                                Return False
                            Else
                                MessageBox.Show("Your program is too old for the licence installed on your server. Please update to a newer version.")
                                _floatingLicense = Nothing
                                Return False
                            End If
                        End If
                    End If
                Catch ex As Exception
                    ' A year that cannot be converted discards the lease and reports failure.
                    c = 0
                    _floatingLicense = Nothing
                    Return False
                End Try
            End If
        End If
        Return Not _floatingLicense Is Nothing
    End Function

    ''' <summary>
    '''  Attempts to Load a license (this is stored in memory) and returns true if either
    '''  a local or floating license is found
    ''' </summary>
    Private Shared Function LoadLicense() As Boolean
        Try
            ' If the file or value is missing or not a Boolean, CBool throws; the empty Catch then
            ' lets the function end and return False, the default for Boolean.
            Dim useFloatingLicense As Boolean = CBool(XMLHelper.Read_XML_Value(LocalLicenseProvider._appDataPath & "\ConfigSettings.xml", "/userSettings/FloatingLicenseApp/UseFloatingLicense", "value"))

            ' check for the appropriate type of license
            If useFloatingLicense Then
                Return LoadFloatingLicense()
            Else
                Return LoadLocalLicense()

            End If
        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' If Release throws, the message is shown and both the lease and the timer are left as they
    ''' were.
    ''' </summary>
    Public Shared Sub ReleaseFloatingLicense()

        If Not _floatingLicense Is Nothing Then
            Try
                _floatingLicense.Release()
                _floatingLicenseTimer.Stop()
                _floatingLicenseTimer = Nothing
                _floatingLicense = Nothing
            Catch e As Exception
                MessageBox.Show(e.Message)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Creates the timer only once; later calls while it exists do nothing, and any exception is
    ''' ignored.
    ''' </summary>
    Public Shared Sub StartFloatingLicenseTimer()
        Try


            If _floatingLicenseTimer Is Nothing Then
                _floatingLicenseTimer = New System.Windows.Forms.Timer()

                ' 30000 ms means the lease is renewed every 30 seconds.
                _floatingLicenseTimer.Interval = 30000
                AddHandler _floatingLicenseTimer.Tick, AddressOf _floatingLicenseTimer_Tick

                _floatingLicenseTimer.Start()
            End If
        Catch e As Exception

        End Try
    End Sub

    ''' <summary>
    ''' A failed renewal drops the lease and tries LoadFloatingLicense again with the stored server
    ''' settings; if that fails, including when SuppressNetworkLicCheck is set, the application
    ''' exits.
    ''' </summary>
    Public Shared Sub _floatingLicenseTimer_Tick(ByVal sender As Object, ByVal e As EventArgs)

        If Not MyApplication._floatingLicense Is Nothing Then

            Try
                ' renew the floating license
                MyApplication._floatingLicense.Renew()
            Catch ex As Exception
                MessageBox.Show(ex.Message)

                ' need to fallback in case we were using a floating license
                MyApplication._floatingLicense = Nothing
                If Not LoadFloatingLicense() Then
                    Application.Exit()
                    Return
                End If

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Set to True only when the user chooses evaluation in the startup dialog.
    ''' </summary>
    Public _evalMode As Boolean = False

    ''' <summary>
    ''' Returns the folder that holds the executing assembly, without the file name.
    ''' </summary>
    Public Function GetLocation() As String
        Dim executingAssemblyPathName As String
        Dim executingAssemblyFolder As String

        executingAssemblyPathName = Assembly.GetExecutingAssembly().Location

        'Remove the file name portion of the path.
        executingAssemblyFolder = Path.GetDirectoryName(executingAssemblyPathName)
        Return executingAssemblyFolder
    End Function

End Class
End Namespace

' Shows the current licence state in a form (product, licence version, expiry, product version and
' type) and lets the user switch between a standalone licence, a floating network licence and a
' 30-day evaluation. Init pushes the shared suppress flag into Lic.MyApplication and reruns its
' startup check, and the Load handler then reads the XML config to choose the floating or local
' branch. Button handlers change the licence and then call CheckLicStatus and the Load handler
' again to refresh the labels. Shared fields keep eval mode, the suppress flags and the one-time
' image scaling across form instances. Option Compare Text makes the "=" text comparisons below
' ignore case.
Option Compare Text

Public Class DORMELIA_Licence_Manager

    Public Shared licAppData As String = ""
    Public Shared FirstRun As Boolean = True
    ''' <summary>
    ''' Set by ButtonEval_Click and cleared when the Load handler finds a local licence;
    ''' CheckLicStatus and ADATA read it.
    ''' </summary>
    Public Shared evalmode As Boolean = False
    Public Shared RentalMode As Boolean = False
    ''' <summary>
    ''' Copied into Lic.MyApplication by Init before each status check, so it must be set before
    ''' Init runs.
    ''' </summary>
    Public Shared SuppressNetworkLicCheck As Boolean = False
    Public Shared SuppressNetworkLicCheckChangedServer As Boolean = False

    Public Shared NetworkParam As String = ""
    Public Shared ClientNetworkParam As String = ""

    ''' <summary>
    ''' Shared so the button images are rescaled only once per process, even though the Load handler
    ''' is called again after every licence change.
    ''' </summary>
    Public Shared buttonImageScaled As Boolean = False

    Dim isNetwork As Boolean = False
    ''' <summary>
    ''' Filled by SetProductNameLabel and used to build the registry key that holds the product
    ''' version.
    ''' </summary>
    Dim lisShortName As String = ""

    ''' <summary>
    ''' The button's caption decides the action: with a local licence shown it returns that licence,
    ''' otherwise it installs one. The status check and Load call then refresh the labels to the new
    ''' state.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonStandalone.Click
        If ButtonStandalone.Text = "Return Standalone License" Then
            Lic.MyApplication.InstallLocalLicense(True)
            Call CheckLicStatus()
            Call DORMELIA_Licence_Manager_Load(Nothing, Nothing)
            Close()
        Else
            Lic.MyApplication.InstallLocalLicense(False)
        End If
        Call CheckLicStatus()
        Call DORMELIA_Licence_Manager_Load(Nothing, Nothing)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonModify.Click


    End Sub

    ''' <summary>
    ''' Returns True in three cases only: an installed local licence with Commercial status, an
    ''' installed floating licence whose expiry date parses and lies in the future, or no installed
    ''' licence while eval mode is on. Rental and other local statuses, a floating licence with no
    ''' expiry, and any exception all give False.
    ''' </summary>
    Function CheckLicStatus() As Boolean
        Init()
        Dim enUS As System.Globalization.CultureInfo = System.Globalization.CultureInfo.InvariantCulture
        Dim [format] As String = "dd-MM-yyyy"
        If Lic.MyApplication.LicenseInstalled = True Then
            If Lic.MyApplication._localLicense IsNot Nothing Then
                If Lic.MyApplication._localLicense.Status = Infralution.Licensing.Forms.AuthenticatedLicenseStatus.Rental Then
                    Return False
                ElseIf Lic.MyApplication._localLicense.Status = Infralution.Licensing.Forms.AuthenticatedLicenseStatus.Commercial Then
                    Return True
                Else
                    Return False
                End If
            ElseIf Lic.MyApplication._floatingLicense IsNot Nothing Then
                Try
                    If Lic.MyApplication._floatingLicense.ExipryDate.HasValue Then
                        ClientNetworkParam = Lic.MyApplication.ClientSoftwareParam
                        Dim expiryText As String = CStr(Lic.MyApplication._floatingLicense.ExipryDate.Value)
                        Dim expiryDate As Date
                        ' Tries the exact day-month-year form first, so "05-03-2025" reads as 5
                        ' March. Only if that fails does it fall back to the current culture's
                        ' parsing. Text neither form accepts counts as not licensed.
                        If Not DateTime.TryParseExact(expiryText, format, enUS, System.Globalization.DateTimeStyles.None, expiryDate) AndAlso
                           Not DateTime.TryParse(expiryText, expiryDate) Then
                            Return False
                        End If
                        If Date.Now > expiryDate Then
                            Return False ' Expired
                        Else
                            Return True ' Not Expired
                        End If
                    End If
                Catch ex As Exception
                    Return False
                End Try
                Return False
            Else
                Return False
            End If

        ElseIf evalmode Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' The steps run in a set order. Init refreshes the licence objects, SetProductNameLabel sets
    ''' lisShortName, and only then is the registry key built from it. Any exception, including
    ''' CBool failing on a config value that is not boolean text, is swallowed, and the form keeps
    ''' whatever labels were already set.
    ''' </summary>
    Private Sub DORMELIA_Licence_Manager_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load



        Try
            If buttonImageScaled = False Then
                ardLibraries.AJEBDPIScaling.RescaleButtonImages(Me)
            End If
            buttonImageScaled = True

            Init()

            SetProductNameLabel()

            Label4.Visible = True
            Label1ExpDate.Visible = True

            ' A missing registry value falls back to the fixed caption "V24".
            If My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\Software\DORMELIA\" & lisShortName & " " & LocalLicenseProvider._programsYearVersion & "\", "SoftwareVersion", Nothing) Is Nothing Then
                LabelProductVer.Text = "V24"
            Else
                LabelProductVer.Text = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\Software\DORMELIA\" & lisShortName & " " & LocalLicenseProvider._programsYearVersion & "\", "SoftwareVersion", Nothing)
            End If


            Dim IsRentalLic As Boolean = False

            ' The config flag, not whether a floating licence object exists, decides which branch
            ' sets up the form.
            Dim UseFloatingLicense As Boolean = CBool(XMLHelper.Read_XML_Value(LocalLicenseProvider._appDataPath & "\ConfigSettings.xml", "/userSettings/FloatingLicenseApp/UseFloatingLicense", "value"))

            ' In floating mode the expiry controls are hidden, even though their text is still
            ' filled in when a floating licence is present.
            If UseFloatingLicense = True Then
                isNetwork = True

                If Lic.MyApplication._floatingLicense IsNot Nothing Then
                    Try
                        Label1LicVersion.Text = Lic.MyApplication.floatingYear
                        If Lic.MyApplication._floatingLicense.ExipryDate.HasValue Then
                            Label1ExpDate.Text = Lic.MyApplication._floatingLicense.ExipryDate.Value.ToString()
                        Else
                            Label1ExpDate.Text = "-"
                        End If
                    Catch ex As Exception

                    End Try

                End If
                ButtonStandalone.Visible = True
                Label1ExpDate.Visible = False
                Label4.Visible = False
                ButtonEval.Visible = False
                grpEval.Visible = False
                lblEval.Visible = False
                LabelLicType.Text = "Floating Network"
                ButtonNetwork.Visible = True
                ButtonNetwork.Text = "Change Network Server"
                LabelSK.Visible = False
                LabelSeriakKey.Visible = False
            Else
                isNetwork = False


                ' Refresh makes Exists reflect the file as it is now, not a cached state from an
                ' earlier call.
                Dim fi As IO.FileInfo = New IO.FileInfo(LocalLicenseProvider._licenseFile)
                fi.Refresh()
                If fi.Exists = True Then
                    If Lic.MyApplication._localLicense IsNot Nothing Then
                        ButtonStandalone.Text = "Return Standalone License"
                        evalmode = False
                        ButtonEval.Visible = False
                        grpEval.Visible = False
                        lblEval.Visible = False
                        ButtonNetwork.Visible = False

                        If Lic.MyApplication._localLicense IsNot Nothing Then
                            ' Any expiry date on a local licence marks it as a rental. A permanent
                            ' licence has no expiry date.
                            If Lic.MyApplication._localLicense.ExpiryDate.HasValue Then
                                IsRentalLic = True
                            End If

                            If IsRentalLic = True Then
                                ' A rental past its expiry shows "Expired" and turns the
                                ' standalone button into a serial-key prompt, but the expiry date
                                ' is still displayed.
                                If Lic.MyApplication._localLicense.ExpiryDate.Value < Date.Now Then
                                    LabelLicType.Text = "Expired"
                                    ButtonStandalone.Text = "Enter a Serial Key"
                                End If
                                Label1ExpDate.Text = Lic.MyApplication._localLicense.ExpiryDate.Value.ToString()
                            Else
                                LabelLicType.Text = "Standalone"
                                Label1ExpDate.Text = "Permanent"
                            End If
                        End If

                        Dim SENDIT As String = Lic.MyApplication._localLicense.ProductInfo
                        Dim Parts() As String = SENDIT.Split("|"c)
                        If Parts.Length = 3 Then

                        End If
                    Else
                        Call NotLicensed()
                    End If
                Else
                    Call NotLicensed()
                End If
                LabelSeriakKey.Visible = False
                LabelSK.Visible = False
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Puts the form into trial layout. CheckEvalStatus runs after the trial controls are made
    ''' visible, so an expired or invalid trial can hide them again and change the type to "None".
    ''' </summary>
    Private Sub NotLicensed()

        ButtonEval.Visible = True
        grpEval.Visible = True
        lblEval.Visible = True
        Label1LicVersion.Text = "2024"
        LabelLicType.Text = "Trial"
        Label1ExpDate.Text = ""
        Call CheckEvalStatus()
        ButtonModify.Visible = False
        ButtonStandalone.Text = "Enter a Serial Key"
        ButtonNetwork.Visible = True
        ButtonNetwork.Text = "Use a Network License"

    End Sub

    ''' <summary>
    ''' Both copies of the changed-server flag are cleared before the modal dialog opens, so that
    ''' only the dialog can set it. If it stays False after the dialog closes, the licence is
    ''' checked again and the form reloaded. If it is True, the form is left as it was.
    ''' </summary>
    Private Sub ButtonNetwork_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonNetwork.Click
        SuppressNetworkLicCheckChangedServer = False
        Lic.MyApplication.SuppressNetworkLicCheckChangedServer = False
        Dim programLicensing As New LicenseSelectForm
        programLicensing.floatingLicenseButton.Checked = True
        programLicensing.ShowDialog()
        programLicensing.Close()
        SuppressNetworkLicCheckChangedServer = Lic.MyApplication.SuppressNetworkLicCheckChangedServer

        If SuppressNetworkLicCheckChangedServer = False Then
            SuppressNetworkLicCheck = False
            CheckLicStatus()
            Call DORMELIA_Licence_Manager_Load(Nothing, Nothing)
            SuppressNetworkLicCheck = False
        End If
    End Sub

    ''' <summary>
    ''' The suppress flag has to reach Lic.MyApplication before its startup check runs, because that
    ''' check reads it.
    ''' </summary>
    Private Sub Init()
        Lic.MyApplication.SuppressNetworkLicCheck = SuppressNetworkLicCheck
        Call Lic.MyApplication.MyApplication_StartupCheckStatus()
    End Sub

    ''' <summary>
    ''' Matching is case-insensitive substring matching, so branch order matters. In the
    ''' local-licence branch "civil site" is tested before "site"; in the other branch it is tested
    ''' before both "dormelia" and "site". The first match wins. The "aspec" case and the fallback
    ''' when no local licence exists leave lisShortName at its previous value, which starts as an
    ''' empty string.
    ''' </summary>
    Private Sub SetProductNameLabel()
        If Lic.MyApplication._localLicense Is Nothing = True Then
            If LocalLicenseProvider._programName.ToLower().Contains("stringer") Then
                Label1ProductName.Text = "Stringer Topo"
                lisShortName = "Stringer"
            ElseIf LocalLicenseProvider._programName.ToLower().Contains("ard") Then
                Label1ProductName.Text = "Civil Site Design"
                lisShortName = "CSD"
            ElseIf LocalLicenseProvider._programName.ToLower().Contains("csd") Then
                Label1ProductName.Text = "Civil Site Design"
                lisShortName = "CSD"
            ElseIf LocalLicenseProvider._programName.ToLower().Contains("civil site") Then
                Label1ProductName.Text = "Civil Site Design"
                lisShortName = "CSD"
            ElseIf LocalLicenseProvider._programName.ToLower().Contains("eplan") Then
                Label1ProductName.Text = "Stringer ePlan"
                lisShortName = "Stringer ePlan"
            ElseIf LocalLicenseProvider._programName.ToLower().Contains("dormelia") Then
                Label1ProductName.Text = "Stringer Survey"
                lisShortName = "Stringer Survey"
            ElseIf LocalLicenseProvider._programName.ToLower().Contains("site") Then
                Label1ProductName.Text = "Site Leveller"
                lisShortName = "Site Leveller"
            ElseIf LocalLicenseProvider._programName.ToLower().Contains("aspec") Then
                Label1ProductName.Text = "ASPEC"
            Else
                Label1ProductName.Text = "Civil Site Design"
                Label1ProductName.Text = "Civil Site Design"
            End If

        Else
            If Lic.MyApplication._localLicense.ProductName.ToLower().Contains("topo") Then
                Label1ProductName.Text = "Stringer Topo"
                lisShortName = "Stringer"
            ElseIf Lic.MyApplication._localLicense.ProductName.ToLower().Contains("csd") Then
                Label1ProductName.Text = "Civil Site Design"
                lisShortName = "CSD"
            ElseIf Lic.MyApplication._localLicense.ProductName.ToLower().Contains("civil site") Then
                Label1ProductName.Text = "Civil Site Design"
                lisShortName = "CSD"
            ElseIf Lic.MyApplication._localLicense.ProductName.ToLower().Contains("ard") Then
                Label1ProductName.Text = "Civil Site Design"
                lisShortName = "CSD"
            ElseIf Lic.MyApplication._localLicense.ProductName.ToLower().Contains("eplan") Then
                Label1ProductName.Text = "Stringer ePlan"
                lisShortName = "Stringer ePlan"
            ElseIf Lic.MyApplication._localLicense.ProductName.ToLower().Contains("dormelia") Then
                Label1ProductName.Text = "Stringer Survey"
                lisShortName = "Stringer Survey"
            ElseIf Lic.MyApplication._localLicense.ProductName.ToLower().Contains("site") Then
                Label1ProductName.Text = "Site Leveller"
                lisShortName = "Site Leveller"
            ElseIf Lic.MyApplication._localLicense.ProductName.ToLower().Contains("aspec") Then
                Label1ProductName.Text = "Stringer ASPEC"
                lisShortName = "ASPEC"
            Else
                Label1ProductName.Text = "Stringer"
                lisShortName = "Stringer"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Turning eval mode on and closing the form lets CheckLicStatus return True while no licence
    ''' is installed.
    ''' </summary>
    Private Sub ButtonEval_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonEval.Click
        evalmode = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' The trial lasts 30 days. After 12 days in use the label reads "18 days remaining", and on
    ''' day 30 it reads "0 days remaining". From day 31, or if the monitor reports Invalid, the
    ''' trial is shown as expired and the trial controls are hidden.
    ''' </summary>
    Private Sub CheckEvalStatus()
        Dim em As Infralution.Licensing.Forms.EvaluationMonitor = New Infralution.Licensing.Forms.RegistryEvaluationMonitor(LocalLicenseProvider._evalPassword)
        If em.DaysInUse > 30 Or em.Invalid Then
            Label1ExpDate.Visible = True
            Label1ExpDate.Text = "Trial has expired"
            ButtonEval.Visible = False
            grpEval.Visible = False
            lblEval.Visible = False
            LabelLicType.Text = "None"
        Else
            Label1ExpDate.Text = CStr(30 - em.DaysInUse) & " days remaining"
            Label1ExpDate.Visible = True
            ButtonEval.Visible = True
            grpEval.Visible = True
            lblEval.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Process.Start opens the address with the system's default handler for that link.
    ''' </summary>
    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picDORMELIAWebsite.Click
        Dim WebsiteAddress As String

        WebsiteAddress = "http://www.vendor.example"
        Process.Start(WebsiteAddress)

    End Sub

    Private Sub LinkLabel2_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        Dim WebsiteAddress As String
        WebsiteAddress = "https://helpdesk.vendor.example/en"
        Process.Start(WebsiteAddress)
    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Dim WebsiteAddress As String

        WebsiteAddress = "http://www.vendor.example/downloads/licensing/Installation_Guide.pdf"
        Process.Start(WebsiteAddress)
    End Sub

    ''' <summary>
    ''' Builds five "Name: value" lines from the labels as they are currently displayed, so it
    ''' copies whatever the last Load left there.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim clipboardtext As String = "Product: " & Label1ProductName.Text & vbNewLine

        clipboardtext = clipboardtext & "License Version: " & Label1LicVersion.Text & vbNewLine

        clipboardtext = clipboardtext & "Expiration: " & Label1ExpDate.Text & vbNewLine

        clipboardtext = clipboardtext & "Product Version: " & LabelProductVer.Text & vbNewLine

        clipboardtext = clipboardtext & "License Type: " & LabelLicType.Text & vbNewLine

        Clipboard.SetText(clipboardtext)
    End Sub

    Private Sub okButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles okButton.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Eval mode without rental mode always gives "RPS". Otherwise it returns all text after the
    ''' first "|C". For "abc|Cxyz" the index is 3 and the length is 8, so Substring(5, 8 - 3 - 2)
    ''' gives "xyz". Input with no marker returns "". An exception in the parsing shows a message
    ''' box and then also returns "".
    ''' </summary>
    Function ADATA(ByVal AJEBlicData As String) As String
        Try
            If Not RentalMode And evalmode Then
                Return "RPS"
            Else
                Try
                    If AJEBlicData.Contains("|C") Then

                        Dim first As String = "|C"
                        Dim nStartIdx As Integer = AJEBlicData.IndexOf(first, StringComparison.Ordinal)
                        Dim nLen As Integer = AJEBlicData.Length
                        Dim parseout = AJEBlicData.Substring(nStartIdx + 2, nLen - nStartIdx - first.Length)
                        Return parseout
                    End If
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
                Return ""
            End If
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Uses the same default-handler launch as the other link handlers, here with an address that
    ''' has no scheme.
    ''' </summary>
    Private Sub PictureBox1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        System.Diagnostics.Process.Start("www.products.example")
    End Sub

    ''' <summary>
    ''' The label only answers a click with a hint to use the buttons and changes no licence state.
    ''' </summary>
    Private Sub Label8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label8.Click
        MsgBox("I'm not a licensing option...try one of the buttons below")
    End Sub
End Class

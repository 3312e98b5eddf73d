Imports System.Windows.Forms
Imports APIAlignmentSample

''' <summary>The licence screens: they open, and every licensing path refuses.</summary>
<Collection("Screens")>
Public Class LicenceTests
    ''' <summary>
    ''' The path is fixed, so every test in this class reads and writes the same settings file.
    ''' </summary>
    Private Shared ReadOnly Config As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "DORMELIA", "csd 2024", "license", "ConfigSettings.xml")

    ''' <summary>
    ''' xUnit runs the constructor before every test, so each test starts from a standalone set-up.
    ''' </summary>
    Public Sub New()
        ' As the installer leaves it: a standalone (not floating) set-up.
        XMLHelper.Write_XML_Value(Config, "/userSettings/FloatingLicenseApp/UseFloatingLicense", "value", False)
    End Sub

    <Fact>
    Public Sub LicenceManagerShowsNoLicenceAndRefusesKeyAndServer()
        Dim manager As New DORMELIA_Licence_Manager
        ' The script tries OK with no server address, then with localhost, and ends by copying the
        ' licence details to the clipboard.
        Dim output = Show(manager, "@ButtonStandalone" & vbLf & "@ButtonNetwork" & vbLf & "@okButton" & vbLf & "@OK" & vbLf & "@ButtonNetwork" & vbLf &
                          "@serverAddressText=localhost" & vbLf & "@okButton" & vbLf & "@Cancel" & vbLf & "@Copy to Clipboard" & vbLf & "@okButton")
        Assert.Equal("None", Find(Of Label)(manager, "LabelLicType").Text)
        Assert.Equal("Trial has expired", Find(Of Label)(manager, "Label1ExpDate").Text)
        Assert.False(Find(Of Button)(manager, "ButtonEval").Visible)
        Assert.Contains("Licence key entry: no key can be validated here.", output)
        Assert.Contains("You must specify the name or IP Address of the computer running the license server", output)
        Assert.Contains("An error occurred while verifying your license", output)
        Assert.Contains("License Server - localhost", output)
        Assert.Contains("License Type: None", Clipboard.GetText())
        ' The failed network attempt must not switch the settings file to a floating licence.
        Assert.Equal("False", XMLHelper.Read_XML_Value(Config, "/userSettings/FloatingLicenseApp/UseFloatingLicense", "value"))
    End Sub

    <Fact>
    Public Sub LicenceTypeFormReturnsTheChoice()
        Dim choice As New frmLicenseType
        Show(choice, "@cmdOK")
        Assert.Equal(DialogResult.OK, choice.DialogResult)
        choice = New frmLicenseType
        Show(choice, "@cmdCancel")
        Assert.Equal(DialogResult.Cancel, choice.DialogResult)
    End Sub

    <Fact>
    Public Sub SecondPartScreensToggleTheServerBoxAndClose()
        ' The four selection forms share one layout, so a single script covers them all.
        For Each screen As Form In {New Global.My.CSD.LicenseSelectForm, New Global.My.STREPLAN.LicenseSelectForm, New Global.My.STRASPEC.LicenseSelectForm, New Global.My.STRTopo.LicenseSelectForm}
            ' The floating button enables the server box, and Button1 closes the form.
            Show(screen, "@floatingLicenseButton" & vbLf & "@LinkLabel1" & vbLf & "@LinkLabel2" & vbLf & "@Button1")
            Assert.True(Find(Of GroupBox)(screen, "licenseServerBox").Enabled)
            Assert.False(screen.Visible)
            ' Choosing the local licence must disable the server box again.
            Show(screen, "@localLicenseButton" & vbLf & "@okButton" & vbLf & "@Button1")
            Assert.False(Find(Of GroupBox)(screen, "licenseServerBox").Enabled)
        Next
    End Sub

    <Fact>
    Public Sub AlignmentEditUpdateReachesTheEngine()
        ' A fresh engine object is set before the form runs.
        Module1.roads = New VbMgdAcad2.arduCommands
        ' roadsToUpdate is a shared list, which the update must empty after handling each road.
        clsAlignmentEditForms.roadsToUpdate.AddRange({"Road1", "Road2"})
        Dim output = Show(New frmc3dalignedit, "@cmdUpdate")
        Assert.Contains("roads.doalignmentmovedaupedate(""Road1"", Nothing)", output)
        Assert.Contains("roads.doalignmentmovedaupedate(""Road2"", Nothing)", output)
        Assert.Contains("roads.UpdateCSDToolspaces()", output)
        Assert.Empty(clsAlignmentEditForms.roadsToUpdate)
    End Sub

    <Fact>
    Public Sub XmlSettingsAreReadBackAndMissingOnesAreEmpty()
        ' The folder does not exist yet, so reading must cope with a missing file and writing must
        ' create it.
        Dim file = Path.Combine(Path.GetTempPath(), "csdtest-" & Guid.NewGuid().ToString("N"), "ConfigSettings.xml")
        Assert.Equal("", XMLHelper.Read_XML_Value(file, "/userSettings/FloatingLicenseApp/LicenseServerPort", "value"))
        XMLHelper.Write_XML_Value(file, "/userSettings/FloatingLicenseApp/LicenseServerAddress", "value", "server1")
        XMLHelper.Write_XML_Value(file, "/userSettings/FloatingLicenseApp/LicenseServerPort", "value", 19396)
        ' A second write to the same path replaces the first value, as the next check asserts.
        XMLHelper.Write_XML_Value(file, "/userSettings/FloatingLicenseApp/LicenseServerAddress", "value", "server2")
        Assert.Equal("server2", XMLHelper.Read_XML_Value(file, "/userSettings/FloatingLicenseApp/LicenseServerAddress", "value"))
        ' The integer port is stored as text.
        Assert.Equal("19396", XMLHelper.Read_XML_Value(file, "/userSettings/FloatingLicenseApp/LicenseServerPort", "value"))
        ' An attribute that is absent reads back as empty, not as an error.
        Assert.Equal("", XMLHelper.Read_XML_Value(file, "/userSettings/FloatingLicenseApp/LicenseServerPort", "other"))
    End Sub
End Class

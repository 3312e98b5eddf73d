''' <summary>The start: loading, the XML import offer, documents, registration and the command gate.</summary>
Public Class StartTests
    ''' <summary>
    ''' xUnit builds a new class instance for each test, so each test gets its own Host and nothing
    ''' carries over between tests.
    ''' </summary>
    Private ReadOnly host As New Host

    <Fact>
    Public Sub LoadsAndUnloadsOnNewAndProjectDrawings()
        Dim fresh = host.Run("SAVE", "New.dwg")
        Assert.DoesNotContain("ALERT", fresh)
        Assert.Contains("roads.AJEBLaunchCorridorEZWorkspaceFromStartUp()", fresh)
        Assert.Contains("Plug-in unloaded.", fresh)
        ' The saved drawing is read back as plain text, and each of the four application names
        ' must appear as its own line in the form R, tab, name, line feed.
        Dim dwg = File.ReadAllText(host.PathOf("New.dwg"))
        For Each app In {"_A_O_R_", "_A_A", "_D_D", "_X_X"}
            Assert.Contains("R" & vbTab & app & vbLf, dwg)
        Next
        host.MakeProject("Road.dwg")
        ' An empty command script only opens and then closes the drawing, so this output shows
        ' just the load and unload of a project drawing.
        Dim project = host.Run("", "Road.dwg")
        Assert.DoesNotContain("ALERT", project)
        Assert.DoesNotContain("** Exception", project)
        Assert.Contains("roads.AJEBInitOverrules(True, True, True, True, True)", project)
        Assert.Contains("Plug-in unloaded.", project)
    End Sub

    <Fact>
    Public Sub OffersTheXmlImportOnceAtLoad()
        host.MakeProject("Road.dwg")
        Dim marker = Path.Combine(host.DataFolder("Road.dwg"), "VersionControl.txt")
        ' The marker starts as CIVIL3D, and the test later expects its first line to be AUTOCAD.
        File.WriteAllText(marker, "CIVIL3D" & vbLf)
        ' The script picks the alignment file, gives its path, picks the surface file, gives its
        ' path, then presses OK.
        Dim output = host.Run("@cmdXMLAlign" & vbLf & host.PathOf("a.xml") & vbLf & "@cmdXMLSurfaceFile" & vbLf & host.PathOf("s.xml") & vbLf & "@cmdOK", "Road.dwg")
        Assert.Contains("[dialog frmXMLInAtStartUp", output)
        Assert.Contains("alignments.readHDFile(""" & host.PathOf("a.xml") & """, 1, False, False)", output)
        Assert.Contains("surfaces.readInXml(""" & host.PathOf("s.xml") & """)", output)
        Assert.Equal("AUTOCAD", File.ReadAllLines(marker)(0))
        ' A second run must not show the dialog again, which is what makes the offer happen only
        ' once.
        Assert.DoesNotContain("frmXMLInAtStartUp", host.Run("", "Road.dwg"))
    End Sub

    <Fact>
    Public Sub GivesEachOpenDrawingAController()
        host.MakeProject("Road.dwg")
        host.MakeProject("Other.dwg")
        Dim output = host.Run("OPEN " & host.PathOf("Other.dwg") & vbLf & "CLOSE", "Road.dwg")
        ' Splitting the output at the echoed commands checks that initCSD runs while the OPEN is
        ' handled and ClearToolspaces runs after the CLOSE.
        Dim opened = output.Substring(output.IndexOf("Command: OPEN"))
        Assert.Contains("roads.initCSD(Nothing)", opened.Substring(0, opened.IndexOf("Command: CLOSE")))
        Assert.Contains("roads.ClearToolspaces()", opened.Substring(opened.IndexOf("Command: CLOSE")))
        ' A drawing that is not a project, closed before any project drawing was active.
        File.WriteAllText(host.PathOf("Plain.dwg"), "CADSTUB-DWG 1" & vbLf)
        output = host.Run("CLOSE", "Plain.dwg")
        Assert.Contains("roads.ClearToolspaces()", output.Substring(output.IndexOf("Command: CLOSE")))
    End Sub

    <Fact>
    Public Sub RegistersAndUnregistersThePlugIn()
        host.MakeProject("Road.dwg")
        Dim key = "Software\CadHost\Product\Applications\APIAlignmentSample"
        host.Run("RegisterMe", "Road.dwg")
        Using registered = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(key)
            Assert.EndsWith("APIAlignmentSample.dll", CStr(registered.GetValue("LOADER")))
        End Using
        host.Run("UnregisterMe", "Road.dwg")
        ' OpenSubKey returns Nothing for a missing key, so this checks that UnregisterMe removed
        ' the whole key.
        Assert.Null(Microsoft.Win32.Registry.CurrentUser.OpenSubKey(key))
    End Sub
End Class

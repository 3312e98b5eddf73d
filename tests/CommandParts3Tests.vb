''' <summary>The eleven command parts from DrainagePlanLabelsAndRiverProfiles to EpanetTanksAndDrawingTags.</summary>
Public Class CommandParts3Tests
    Private ReadOnly host As New Host
    ''' <summary>
    ''' Run with the others but left out of CheckEach at 540; their work is checked through the
    ''' entity records at 547 and, for the two layout copies, in
    ''' LayoutCopiesCarryTheLayoutsEntities.
    ''' </summary>
    Private Shared ReadOnly Silent As String() = {"arduv7AddAppName", "arduV7Viewport", "CreatePolyfaceMesh", "CreateLoft", "CreateSurface", "CreateSolid", "ARDUV7copyLayout", "ARDUV7newCopy"}

    <Fact>
    Public Sub EveryCommandOfTheLastElevenPartsIsGatedOrReachesItsWork()
        Dim names = InParts("DrainagePlanLabelsAndRiverProfiles", "CheckingObjectsAndDriveways", "ViewportsAndMultiPlots", "DrivewaysDataSharingAndTests", "SubgradeShapesProfilesAndLicenceForms", "LotAndChainageLabels", "CodeLookupAndLayoutCopies", "SolidsMeshesAndTextNotes", "WaterSupplyNetworks", "WaterSupplyEditingAndExports", "EpanetTanksAndDrawingTags")
        host.MakeProject("Road.dwg")
        ' The files the sample commands read, where the program names them.
        Directory.CreateDirectory(host.PathOf("D:/ARD Data"))
        ' The four corners of a 10 by 10 square, the same outline
        ' OffsetPolyOffsetsInsideAndOutside offsets.
        File.WriteAllLines(host.PathOf("D:/ARD Data/OffsetPoly.txt"), {"0,0", "10,0", "10,10", "0,10"})
        Directory.CreateDirectory(host.PathOf("C:/ardNetDataC3d 2013/1-5-2014"))
        ' Copied before the append at 538, so crossingpipes.dwg has no Side-XS-5 layout.
        File.Copy(host.PathOf("Road.dwg"), host.PathOf("C:/ardNetDataC3d 2013/1-5-2014/crossingpipes.dwg"))
        Directory.CreateDirectory(host.PathOf("c:"))
        ' The real local application-data folder, not a host path, and the same DORMELIA/ARD root
        ' the ini stub uses, so this file outlives the test.
        Dim common = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "DORMELIA", "ARD", "Common", "common-10")
        Directory.CreateDirectory(common)
        ' A minimal drawing with one block, KERB, holding a single line from 0,0,0 to 1,0,0; the
        ' "Copied 1 block definitions" assertion at 544 counts that block.
        File.WriteAllText(Path.Combine(common, "HOUSING KERB ONLY-LHS forclone.dwg"), "CADSTUB-DWG 1" & vbLf & "B" & vbTab & "KERB" & vbLf & "E" & vbTab & "KERB" & vbTab & "Teigha.DatabaseServices.Line" & vbTab & "0" & vbTab & vbTab & "0,0,0;1,0,0" & vbLf)
        File.AppendAllText(host.PathOf("Road.dwg"), "B" & vbTab & "*Paper_Space5" & vbLf & "L" & vbTab & "Side-XS-5" & vbTab & "*Paper_Space5" & vbLf)
        ' SAVE is added last, so the drawing read at 546 reflects what the commands drew; SAVE is
        ' not in names, so CheckEach never sees it.
        Dim outputs = RunAll(host, "Road.dwg", names.Concat({"SAVE"}))
        Dim refused = CheckEach(outputs, names.Except(Silent))
        Assert.Equal(214, refused.Count)
        Assert.Contains("Licence manager: no licence is installed", outputs("arduAJEBShowLicenseManager"))
        Assert.Contains("Compare results is turned on.", outputs("arduv7DataChecking"))
        Assert.Contains("Copied 1 block definitions", outputs("arduv7IB"))
        ' The layout copies write c:/newLayout.dwg, which is why the "c:" folder is made at 534.
        Assert.StartsWith("CADSTUB-DWG", File.ReadAllText(host.PathOf("c:/newLayout.dwg")))
        Dim dwg = File.ReadAllText(host.PathOf("Road.dwg"))
        ' Each type name is followed by a tab, so "Polyline" does not match a Polyline3d record
        ' and needs a 2D polyline of its own.
        For Each drawn In {"Viewport", "PolyFaceMesh", "Solid3d", "SubDMesh", "Polyline3d", "Polyline"}
            Assert.Contains("Teigha.DatabaseServices." & drawn & vbTab, dwg)
        Next
    End Sub

    <Fact>
    Public Sub LayoutCopiesCarryTheLayoutsEntities()
        host.MakeProject("Road.dwg")
        ' A Side-XS-5 layout whose block holds one line from 1,2,0 to 3,4,0.
        File.AppendAllText(host.PathOf("Road.dwg"), "L" & vbTab & "Side-XS-5" & vbTab & "*Paper_Space5" & vbLf & "E" & vbTab & "*Paper_Space5" & vbTab & "Teigha.DatabaseServices.Line" & vbTab & "0" & vbTab & vbTab & "1,2,0;3,4,0" & vbLf)
        Directory.CreateDirectory(host.PathOf("C:/ardNetDataC3d 2013/1-5-2014"))
        ' Copied after the append, unlike the other test, so crossingpipes.dwg carries the layout
        ' and its line too.
        File.Copy(host.PathOf("Road.dwg"), host.PathOf("C:/ardNetDataC3d 2013/1-5-2014/crossingpipes.dwg"))
        Directory.CreateDirectory(host.PathOf("c:"))
        ' Type, layer 0, an empty field, then the vertices; it matches the line whatever block
        ' owns it.
        Dim line = vbTab & "Teigha.DatabaseServices.Line" & vbTab & "0" & vbTab & vbTab & "1,2,0;3,4,0" & vbTab
        host.Run("ARDUV7copyLayout", "Road.dwg")
        ' ARDUV7copyLayout should put the line in the block of a layout named newLayout.
        Assert.Contains("E" & vbTab & "*Paper_SpacenewLayout" & line, File.ReadAllText(host.PathOf("c:/newLayout.dwg")))
        host.Run("ARDUV7newCopy", "Road.dwg")
        ' The file is read again after ARDUV7newCopy, which should put the same line in model
        ' space.
        Assert.Contains("E" & vbTab & "*Model_Space" & line, File.ReadAllText(host.PathOf("c:/newLayout.dwg")))
    End Sub

    <Fact>
    Public Sub OffsetPolyOffsetsInsideAndOutside()
        host.MakeProject("Road.dwg")
        Directory.CreateDirectory(host.PathOf("D:/ARD Data"))
        File.WriteAllLines(host.PathOf("D:/ARD Data/OffsetPoly.txt"), {"0,0", "10,0", "10,10", "0,10"})
        ' The command prints "Polyline <handle> drawn"; the handle is captured next and typed as
        ' the answer to the offset command.
        Dim drawn = host.Run("arduv7addpoly" & vbLf & "SAVE", "Road.dwg")
        Dim handle = Text.RegularExpressions.Regex.Match(drawn, "Polyline (\w+) drawn").Groups(1).Value
        ' Offset distance 1, both sides, then SAVE so the new polylines reach the file read next.
        host.Run("arduv7offsetpoly" & vbLf & handle & vbLf & "@txtDOffset=1" & vbLf & "@optBoth" & vbLf & "@cmdOK" & vbLf & "SAVE", "Road.dwg")
        ' Field 5 of a tab-split entity record is its vertex list: in "E, owner, type, 0, empty,
        ' vertices", counting from 0 puts the vertices at index 5.
        Dim polylines = File.ReadAllLines(host.PathOf("Road.dwg")).Where(Function(l) l.Contains("Teigha.DatabaseServices.Polyline" & vbTab)).Select(Function(l) l.Split(vbTab)(5)).ToList()
        Assert.Contains("0,0,0;10,0,0;10,10,0;0,10,0", polylines)
        ' Offsetting the square by 1 inwards moves each corner 1 towards the centre: 0,0 becomes
        ' 1,1 and 10,10 becomes 9,9; outwards gives -1,-1 to 11,11.
        Assert.Contains("1,1,0;9,1,0;9,9,0;1,9,0", polylines)
        Assert.Contains("-1,-1,0;11,-1,0;11,11,0;-1,11,0", polylines)
        ' Exactly the original and the two offsets, no more.
        Assert.Equal(3, polylines.Count)
    End Sub

    <Fact>
    Public Sub FileReadWriteRepeatsOnThePickedFile()
        host.MakeProject("Road.dwg")
        File.WriteAllLines(host.PathOf("data.txt"), {"a", "b"})
        ' The path answers the file prompt and 3 the next prompt.
        Assert.Contains("[message APIAlignmentSample: OK]", host.Run("arduV7filereadwrite" & vbLf & host.PathOf("data.txt") & vbLf & "3", "Road.dwg"))
        ' The file must come back unchanged after the repeated read and write.
        Assert.Equal({"a", "b"}, File.ReadAllLines(host.PathOf("data.txt")))
        ' A file that does not exist fails on the first read.
        Assert.Contains("Read error after 1", host.Run("arduV7filereadwrite" & vbLf & host.PathOf("missing.txt") & vbLf & "3", "Road.dwg"))
    End Sub

    <Fact>
    Public Sub TestingFormShowsTheDrawingAndOpensTheGraphicsTest()
        host.MakeProject("Road.dwg")
        Dim output = host.Run("arduV7Testing" & vbLf & "@chkCOM" & vbLf & "@chkc3dsurf" & vbLf & "@cmdTest" & vbLf & "@OK" & vbLf & "@OK" & vbLf & "@cmdDraw", "Road.dwg")
        ' Two spaces after "name" are part of the expected text.
        Assert.Contains("COM Drawing name  " & host.PathOf("Road.dwg"), output)
        Assert.Contains("List of surfaces EXIST", output)
        ' The last @cmdDraw must open the frmTestGR dialog.
        Assert.Contains("[dialog frmTestGR", output)
    End Sub
End Class

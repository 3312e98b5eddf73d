''' <summary>The ten command parts from StringerAndCogo to DefaultsTemplatesAndVolumes.</summary>
Public Class CommandPartsTests
    Private ReadOnly host As New Host

    <Fact>
    Public Sub EveryCommandOfTheFirstTenPartsIsGatedOrReachesItsWork()
        ' OrderBy on a Boolean key puts False before True and keeps the order of equal keys, so
        ' only arduv7RemoveARDRunFlag moves to the end: {a, arduv7RemoveARDRunFlag, b} becomes {a,
        ' b, arduv7RemoveARDRunFlag}.
        Dim names = InParts("StringerAndCogo", "CogoPointsAndCorridors", "StringerSurfacesAndHelp", "HecRasBatchAndSurfaceTools", "QuadMenuExcelAndSubgrade", "AlignmentToolsAndDTM", "AlignmentsAndGrading", "RoadSettingsAndLayerLists", "PlottingAndReports", "DefaultsTemplatesAndVolumes").OrderBy(Function(n) n = "arduv7RemoveARDRunFlag").ToList()
        host.MakeProject("Road.dwg")
        ' SAVE runs after every command, so the file read at 612 holds what they wrote.
        Dim outputs = RunAll(host, "Road.dwg", names.Concat({"SAVE"}))
        ' Take(names.Count - 1) leaves out the last name, which the ordering above made
        ' arduv7RemoveARDRunFlag; if that name were absent from the parts, some other command
        ' would be left unchecked instead.
        Dim refused = CheckEach(outputs, names.Take(names.Count - 1))
        ' Exact count of commands refused in these ten parts.
        Assert.Equal(250, refused.Count)
        Assert.Contains("roads.AJEBQuadMenu(AJEBQC_WATERDROP)", outputs("arduv7AJEBSELECTWaterDrop"))
        ' An ARD_DATA/ARDRUN entry with the value 1 is expected in the saved drawing, even though
        ' arduv7RemoveARDRunFlag ran before SAVE.
        Assert.Contains("X" & vbTab & "ARD_DATA/ARDRUN" & vbLf & "V" & vbTab & "1" & vbTab & "S" & vbTab & vbLf, File.ReadAllText(host.PathOf("Road.dwg")))
    End Sub
End Class

''' <summary>Own work of the ten parts above that runs past its licence check (forms of the program).</summary>
<Collection("Screens")>
Public Class IfcExportTests
    Private ReadOnly host As New Host

    <Fact>
    Public Sub IfcExportWritesTheTickedSurfacesAndRoadPartStyles()
        host.MakeProject("Road.dwg")
        ' Only the EXIST row is ticked at 637, and 651 checks that no DESIGN surface gets into the
        ' file.
        Directory.CreateDirectory(Path.Combine(host.DataFolder("Road.dwg"), "dtm", "DESIGN"))
        Dim ifc = host.PathOf("t.ifc")
        ' The same file under the real local application-data folder as
        ' RoadPartStylesKeepANameWithCommas uses; it is deleted first so 642 sees only what this
        ' run writes.
        Dim styles = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "DORMELIA", "ARD", "Common", "common-10", "IFCRoadPartsStyles.txt")
        Directory.CreateDirectory(Path.GetDirectoryName(styles))
        File.Delete(styles)
        ' Declared outside the lambda so the Shown handler can reach the form.
        Dim form As APIAlignmentSample.AJEBfrmIFCExport = Nothing
        ' The first btnCreateIFC is answered with Cancel; the second gets the file name and Save,
        ' so t.ifc comes from that second press.
        Behind(host.PathOf("Road.dwg"), "@btnRoadPartsStyle" & vbLf & "@btnOK" & vbLf & "@txtProjectName=Bypass" & vbLf & "@txtSiteName=Site A" & vbLf & "@btnCreateIFC" & vbLf & "@Cancel" & vbLf & "@btnCreateIFC" & vbLf & "@File name:=" & ifc & vbLf & "@Save",
               Sub()
                   APIAlignmentSample.Module1.setPipeReference()
                   form = New APIAlignmentSample.AJEBfrmIFCExport
                   ' Runs once the form is shown and its grid is filled: ticks column 0 of the
                   ' EXIST row and colours its column 2 red.
                   AddHandler form.Shown, Sub()
                                              Dim grid = Find(Of Windows.Forms.DataGridView)(form, "dgvSurfaces")
                                              ' Single throws unless exactly one row is named
                                              ' EXIST.
                                              Dim row = grid.Rows.Cast(Of Windows.Forms.DataGridViewRow)().Single(Function(r) CStr(r.Cells(1).Value) = "EXIST")
                                              row.Cells(0).Value = True
                                              row.Cells(2).Style.BackColor = Drawing.Color.Red
                                          End Sub
                   ' ShowModalDialog returns only when the form closes, so the files are complete
                   ' before the assertions.
                   Bricscad.ApplicationServices.Application.ShowModalDialog(form)
               End Sub)
        ' One line, ending in ", " after SIDEWALK.
        Assert.Equal("FPI-FPO, Footpath, SIDEWALK, ", File.ReadAllLines(styles).Single())
        Dim text = File.ReadAllText(ifc)
        Assert.Contains("IFCPROJECT(", text)
        Assert.Contains("'Bypass'", text)
        Assert.Contains("IFCSITE(", text)
        Assert.Contains("'Site A'", text)
        Assert.Contains("IFCROAD(", text)
        Assert.Contains("'TotalModel'", text)
        ' Color.Red is 255,0,0, which the file gives as fractions of 255: 1,0,0.
        Assert.Contains("IFCCOLOURRGB('EXIST',1,0,0)", text)
        Assert.DoesNotContain("'DESIGN'", text)
    End Sub

    <Fact>
    Public Sub RoadPartStylesKeepANameWithCommas()
        host.MakeProject("Road.dwg")
        Dim styles = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "DORMELIA", "ARD", "Common", "common-10", "IFCRoadPartsStyles.txt")
        Directory.CreateDirectory(Path.GetDirectoryName(styles))
        ' Five comma-separated fields, "left" and "L" among them; pressing OK with nothing changed
        ' must write the line back exactly.
        File.WriteAllLines(styles, {"FPI-FPO, Footpath, left, SIDEWALK, L"})
        Behind(host.PathOf("Road.dwg"), "@btnOK", Sub() Bricscad.ApplicationServices.Application.ShowModalDialog(New APIAlignmentSample.AJEBfrmIFCRoadPartsStyles))
        Assert.Equal("FPI-FPO, Footpath, left, SIDEWALK, L", File.ReadAllLines(styles).Single())
    End Sub
End Class

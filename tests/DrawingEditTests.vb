''' <summary>The CAD program's own edits (ERASE, MOVE, PLINE, SETVAR) handed on by the drawing's controller.</summary>
Public Class DrawingEditTests
    ''' <summary>
    ''' Each test gets its own Host, and so its own folder of drawings.
    ''' </summary>
    Private ReadOnly host As New Host

    ''' <summary>Model-space entities as the drawing file holds them, fields apart by ~: type, layer, properties, points, handle, xdata.</summary>
    Private ReadOnly Entities As String() = {
        "Line~0~~0,0,0;10,0,0~1A0",
        "Line~0~~0,5,0;10,5,0~1A1~1001=CSD~1000=DELTRI|3",
        "Line~0~~0,7,0;10,7,0~1A2~1001=CSD~1000=CONTXLINE|2",
        "Polyline~0~Closed=False~0,0,0;10,0,0;10,10,0~1A3",
        "Polyline~0~Closed=False~0,20,0;50,20,0~1A4~1001=CSD~1000=XTAL|Road1",
        "Line~0~~5,5,0;9,9,0~1A5"}

    ''' <summary>
    ''' The edits are applied in order. Index 0 erases a plain line and indexes 1 and 2 erase lines
    ''' with CSD xdata. Index 8 repeats the scale change from index 7, index 9 saves, and index 10
    ''' moves two entities at once.
    ''' </summary>
    Private ReadOnly Edits As String() = {"ERASE 1A0", "ERASE 1A1", "ERASE 1A2", "MOVE 1A3 5,5", "MOVE 1A5 1,1", "MOVE 1A4 2,0", "PLINE 0,0 5,0 5,5", "SETVAR CANNOSCALE 1:500", "SETVAR CANNOSCALE 1:500", "SAVE", "MOVE 1A4 1A5 1,1"}

    ''' <summary>Runs the edits on the drawing, with the entities added to it; returns what each edit printed.</summary>
    Private Function Edit(drawing As String) As String()
        ' Each entity is appended as a model-space line after the text already saved, with ~
        ' replaced by tabs.
        File.AppendAllLines(host.PathOf(drawing), Entities.Select(Function(e) "E" & vbTab & "*Model_Space" & vbTab & "Teigha.DatabaseServices." & e.Replace("~", vbTab)))
        ' Splitting on the prompt gives one segment per edit, in order. Skip(1) drops the text
        ' printed before the first prompt.
        Return host.Run(String.Join(vbLf, Edits), drawing).Split({"Command: "}, StringSplitOptions.None).Skip(1).ToArray()
    End Function

    <Fact>
    Public Sub EditsOfTheProgramsObjectsReachTheEngineOnlyInAProject()
        host.MakeProject("Road.dwg")
        Dim outputs = Edit("Road.dwg")
        Assert.Contains("roads.deletepipeing([1A0])", outputs(0))
        Assert.Contains("roads.updatetriangles(1A1, True)", outputs(1))
        Assert.Contains("roads.updateContourLineSpec(1A2, True, ""CONTXLINE|2"")", outputs(2))
        Assert.Contains("roads.checkDriveway(1A3)" & vbLf & "roads.checkGrading(1A3, Nothing)", outputs(3))
        Assert.Contains("roads.checkPiping([1A5])", outputs(4))
        Assert.Contains("roads.gripeditalignment(1A4, ""XTAL|Road1"")", outputs(5))
        Assert.Matches("Polyline (\w+)\nroads.checkNewDriveway\(\1, Nothing\)", outputs(6))
        Assert.Contains("roads.setBELVETECDrawingScale(500)" & vbLf & "roads.BELVETECUpdateLabelsScale()" & vbLf & "roads.BELVETECUpdateCOGOPointsScale()" & vbLf & "roads.updateCSDLabels()", outputs(7))
        ' Setting the same scale a second time must not call the engine again.
        Assert.DoesNotContain("roads.", outputs(8))
        Assert.Contains("roads.gripeditalignment(1A4, ""XTAL|Road1"")", outputs(10))
        Assert.Contains("roads.checkPiping([1A5])", outputs(10))
        Dim dwg = File.ReadAllText(host.PathOf("Road.dwg"))
        ' Moving 1A4 by 2,0 shifts both points by 2 in X, and the saved line keeps its xdata.
        Assert.Contains("2,20,0;52,20,0" & vbTab & "1A4" & vbTab & "1001=CSD" & vbTab & "1000=XTAL|Road1" & vbLf, dwg)
        Assert.DoesNotContain(vbTab & "1A0" & vbLf, dwg)

        ' A drawing with no project set-up must pass every edit without any engine call.
        File.WriteAllText(host.PathOf("Plain.dwg"), "CADSTUB-DWG 1" & vbLf)
        Assert.DoesNotMatch("(?m)^(roads|drains)\.", String.Concat(Edit("Plain.dwg")))
    End Sub
End Class

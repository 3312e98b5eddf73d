''' <summary>The eleven command parts from LabelsSectionsAndRoundabouts to DrainageNetworks.</summary>
Public Class CommandParts2Tests
    ''' <summary>
    ''' xUnit builds a new instance of the class for each Fact, so every test gets its own Host.
    ''' </summary>
    Private ReadOnly host As New Host

    <Fact>
    Public Sub EveryCommandOfTheNextElevenPartsIsGatedOrReachesItsWork()
        ' The asserted count of 274 below depends on exactly this set of parts, so adding or
        ' dropping a part here changes it.
        Dim names = InParts("LabelsSectionsAndRoundabouts", "DrivewaysXDataAndPolylineHooks", "SubgradeFilesAndReports", "MaterialsVolumesAndSections", "SubgradeLoadsAndStandardsChecks", "RoadModelsAndCutFill", "PlotSetupAndDataPaths", "RandomLabelsAndComplexVolumes", "GenioSetOutAndModelBuild", "CrossSectionViewerAndTests", "DrainageNetworks")
        host.MakeProject("Road.dwg")
        ' A layout with two viewports and a layer "red", for the viewport layer test.
        File.AppendAllText(host.PathOf("Road.dwg"), "Y" & vbTab & "red" & vbLf & "B" & vbTab & "*Paper_Space0" & vbLf & "L" & vbTab & "CSDLayout" & vbTab & "*Paper_Space0" & vbLf &
                           String.Concat(Enumerable.Repeat("E" & vbTab & "*Paper_Space0" & vbTab & "Teigha.DatabaseServices.Viewport" & vbTab & "0" & vbTab & "Width=10" & vbTab & vbLf, 2)))
        ' The result is indexed by command name further down, each entry holding that command's
        ' text output, which the assertions search.
        Dim outputs = RunAll(host, "Road.dwg", names)
        Dim refused = CheckEach(outputs, names)
        ' Exact on purpose: gating one more or one fewer command in these parts makes this fail.
        Assert.Equal(274, refused.Count)
        ' These commands are expected to get past their gate; each assertion looks for one trace
        ' of their own work.
        Assert.Contains("Commandended ARDUV7TOGGLECOMMANDENDED", outputs("arduv7ToggleCommandEnded"))
        Assert.Contains("roads.arduALLON()", outputs("arduALLON"))
        Assert.Contains("roads.ZoomExtends()", outputs("zextends"))
        ' Needs the layout and its two viewports appended to Road.dwg above.
        Assert.Contains("Regenerating model.", outputs("testLayoutLayerFreeze"))
        ' The text is the Licensing stub's ReturnAllLicenses message, with UNDEFINED as the reason
        ' the command passes.
        Assert.Contains("No licences to return (UNDEFINED).", outputs("arduv7CheckInOnPremiseAndCloud"))
        Assert.Contains("Licence manager: no licence is installed", outputs("arduv7Restore"))
    End Sub
End Class

''' <summary>
''' Tests in the same xUnit collection never run in parallel with each other.
''' </summary>
<Collection("Screens")>
Public Class AdjustDatumTests
    <Fact>
    Public Sub AdjustsRoadsAndDrainageByTheAmountTyped()
        ' Both shared fields get fresh objects before the form is created.
        APIAlignmentSample.Module1.roads = New VbMgdAcad2.arduCommands
        APIAlignmentSample.Module1.drains = New ardDrainage.arduDrainageCommands
        Dim form As New APIAlignmentSample.frmAdjustDatum
        ' The script first presses cmdRoads with no adjustment typed and answers the warning with
        ' OK, then types 0.5 and presses roads, drainage and close.
        Dim output = Show(form, "@chkBackup" & vbLf & "@chkCheck" & vbLf & "@chkAdjustSUrfaces" & vbLf & "@cmdRoads" & vbLf & "@OK" & vbLf &
                          "@txtdAdjustment=0.5" & vbLf & "@cmdRoads" & vbLf & "@cmdDrainage" & vbLf & "@cmdCloseForm")
        Assert.Contains("Please set a non zero adjustment amount", output)
        ' Splitting on the call text and subtracting one counts its occurrences, e.g. "a
        ' roads.adjustlevels(0.5) b" splits in two, giving 1; so the first cmdRoads press, made
        ' with no adjustment, must adjust nothing.
        Assert.Equal(1, output.Split({"roads.adjustlevels(0.5)"}, StringSplitOptions.None).Length - 1)
        Assert.Contains("drains.adjustlevels(0.5)", output)
        Assert.False(Find(Of Windows.Forms.Button)(form, "cmdRoads").Enabled)
    End Sub
End Class

''' <summary>startUpChecks, the gate in front of every licensed command.</summary>
Public Class GateTests
    Private ReadOnly host As New Host
    ''' <summary>
    ''' This command goes through the licence gate, so each test shows where the gate stops it.
    ''' </summary>
    Private Const Licensed As String = "arduv7BELVETEC_Volumes"

    <Fact>
    Public Sub RefusedLicenceNeverReachesTheEngine()
        host.MakeProject("Road.dwg")
        Dim output = host.Run(Licensed, "Road.dwg")
        Assert.Contains("No valid licence was found for CSD (|CRPZS).", output)
        Assert.DoesNotContain("roads.arduv7BELVETEC_Volumes", output)
    End Sub

    <Fact>
    Public Sub UnsavedDrawingGetsTheSaveRecommendation()
        ' New.dwg has never been saved in the folder, so the gate asks for a save before it checks
        ' the licence.
        Dim output = host.Run(Licensed, "New.dwg")
        Assert.Contains("We recommend that you save your drawing before running this command.", output)
        Assert.DoesNotContain("No valid licence", output)
    End Sub

    <Fact>
    Public Sub ReadOnlyDrawingGetsTheNoticeOnce()
        host.MakeProject("Road.dwg")
        File.SetAttributes(host.PathOf("Road.dwg"), FileAttributes.ReadOnly)
        ' The box is ticked and the notice dismissed, then the command runs twice. Splitting on
        ' the dialog marker and subtracting one counts how many times the notice was shown.
        Dim output = host.Run("@CheckBox1" & vbLf & "@OK" & vbLf & Licensed & vbLf & Licensed, "Road.dwg")
        Assert.Equal(1, output.Split({"[dialog frmReadOnly"}, StringSplitOptions.None).Length - 1)
        ' Neither run got as far as the licence refusal.
        Assert.DoesNotContain("No valid licence", output)
    End Sub

    <Fact>
    Public Sub MissingSurfaceStopsSurfaceCommands()
        host.MakeProject("Road.dwg")
        Dim surface = Path.Combine(host.DataFolder("Road.dwg"), "dtm", "EXIST")
        Directory.Delete(surface)
        ' With the surface folder gone, the model viewer stops before the licence check.
        Assert.DoesNotContain("No valid licence", host.Run("arduv7BELVETEC_ModelViewer", "Road.dwg"))
        Dim told = host.Run("arduv7AutoPlot", "Road.dwg")
        Assert.Contains("This command requires a Surface to first be created in the drawing.", told)
        Assert.DoesNotContain("No valid licence", told)
        ' Once the surface folder is recreated, the same command goes on to the licence refusal.
        Directory.CreateDirectory(surface)
        Assert.Contains("No valid licence", host.Run("arduv7BELVETEC_ModelViewer", "Road.dwg"))
    End Sub

    <Fact>
    Public Sub NewProjectFormCancelledStops()
        ' The new-project form is cancelled for both commands, so neither reaches the engine and
        ' SAVE writes no ARDRUN tag.
        Dim output = host.Run("SAVE" & vbLf & Licensed & vbLf & "@Cancel" & vbLf & "arduv7BELVETECUpdateCOGOPointGroups" & vbLf & "@Cancel" & vbLf & "SAVE", "Road.dwg")
        Assert.Contains("[dialog AJEBfrmNewCSAProject", output)
        Assert.DoesNotContain("No valid licence", output)
        Assert.DoesNotContain("roads.AJEBupdateCOGOPointGroups", output)
        Assert.DoesNotContain("ARDRUN", File.ReadAllText(host.PathOf("Road.dwg")))
    End Sub

    <Fact>
    Public Sub UnlicensedCommandsRunThrough()
        host.MakeProject("Road.dwg")
        ' These commands have no licence check and call the engine directly.
        Dim output = host.Run("ZENRATORMoveFormsToMain" & vbLf & "arduv7InitCSDToolspace" & vbLf & "belvetecSetApplicationTitle", "Road.dwg")
        Assert.Contains("roads.ZENRATORMoveFormsToMain()", output)
        Assert.Contains("roads.initCSDToolspace(Nothing)", output)
        Assert.Contains("roads.belvetecSetApplicationTitle(", output)
    End Sub
End Class

''' <summary>The gate and the start-up set-up as a command meets them in the drawing.</summary>
<Collection("Screens")>
Public Class GateInProcessTests
    Private ReadOnly host As New Host

    <Fact>
    Public Sub ChecksThatThrowStopTheCommand()
        host.MakeProject("Road.dwg")
        Dim passed = True
        Behind(host.PathOf("Road.dwg"), "", Sub()
                                                ' With no active document the checks cannot run, and
                                                ' startUpChecks has to return False instead of
                                                ' letting the exception escape.
                                                Bricscad.ApplicationServices.Application.DocumentManager.MdiActiveDocument = Nothing
                                                passed = APIAlignmentSample.Module1.startUpChecks(False, False, True, True)
                                            End Sub)
        Assert.False(passed)
    End Sub

    <Fact>
    Public Sub PipeEventsStayOnTheCollectionHandedToTheEngines()
        host.MakeProject("Road.dwg")
        ' The engines have to hold the same collection object that the module raises pipe events
        ' on.
        Behind(host.PathOf("Road.dwg"), "", Sub() APIAlignmentSample.Module1.setPipeReference())
        Assert.Same(ardLibraries.modPublics.pipeBridge, APIAlignmentSample.Module1.pipeCollectionGlobal)
    End Sub
End Class

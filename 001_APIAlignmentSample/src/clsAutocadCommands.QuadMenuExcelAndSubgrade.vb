' Registers host commands that each hand one action to the shared `roads` object; most of the
' wrappers are thin. A typical wrapper runs `startUpChecks` and leaves if it returns False. It may
' then stop if `checkCommand` returns True, calls `setRoadReference` or `setPipeReference`, and
' only then invokes the matching `roads` method. Exceptions are usually caught and passed to
' `debugPrintException`, and several commands end with `clsACW.ontop()`. The drawing-log command
' also keeps state across calls in `drawingLog` and `createLogForDrawing`.
Imports System.IO
Imports ardLibraries
Imports ardLibraries.modStandardRoutines
Imports Teigha.Runtime
Imports Teigha.DatabaseServices

Partial Public Class clsAutocadCommands

    ''' <summary>
    ''' Each quad-menu command differs only in the `AJEBQuadCommand` value it passes to the single
    ''' `roads.AJEBQuadMenu` entry point. Adding a menu action means adding an enum value there and
    ''' a wrapper shaped like this one.
    ''' </summary>
    <CommandMethod("arduv7AJEBSELECTEditCDS")>
    Public Sub arduv7AJEBSELECTEditCDS()
        If Not startUpChecks() Then Exit Sub
        Try
            roads.AJEBQuadMenu(VbMgdAcad2.AJEBQuadCommand.AJEBQC_EDITCROSSSECTIONDATA)
        Catch ex As System.Exception
            debugPrintException(ex)
        End Try
    End Sub
    <CommandMethod("arduv7AJEBSELECTEditKerbReturn")>
    Public Sub arduv7AJEBSELECTEditKerbReturn()
        If Not startUpChecks() Then Exit Sub
        Try
            roads.AJEBQuadMenu(VbMgdAcad2.AJEBQuadCommand.AJEBQC_EDITKERBRETURN)
        Catch ex As System.Exception
            debugPrintException(ex)
        End Try
    End Sub
    <CommandMethod("arduv7AJEBSELECTToggleContours")>
    Public Sub arduv7AJEBSELECTToggleContours()
        If Not startUpChecks() Then Exit Sub
        Try
            roads.AJEBQuadMenu(VbMgdAcad2.AJEBQuadCommand.AJEBQC_TOGGLECONTOURS)
        Catch ex As System.Exception
            debugPrintException(ex)
        End Try
    End Sub
    <CommandMethod("arduv7AJEBSELECTToggleTriangles")>
    Public Sub arduv7AJEBSELECTToggleTriangles()
        If Not startUpChecks() Then Exit Sub
        Try
            roads.AJEBQuadMenu(VbMgdAcad2.AJEBQuadCommand.AJEBQC_TOGGLETRIANGLES)
        Catch ex As System.Exception
            debugPrintException(ex)
        End Try
    End Sub

    <CommandMethod("arduv7AJEBSELECTSurfaceManager")>
    Public Sub arduv7AJEBSELECTSurfaceManager()
        If Not startUpChecks() Then Exit Sub
        Try
            roads.AJEBQuadMenu(VbMgdAcad2.AJEBQuadCommand.AJEBQC_EDITSURFACE)
        Catch ex As System.Exception
            debugPrintException(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Here the value returned by `startUpChecks` is not tested, so the water-drop action runs
    ''' whatever the checks report. The same pattern appears in the insert-sections, enquire-level,
    ''' paste-surface and rebuild commands.
    ''' </summary>
    <CommandMethod("arduv7AJEBSELECTWaterDrop")>
    Public Sub arduv7AJEBSELECTWaterDrop()
        Dim err As startUpResult = Nothing
        startUpChecks(, , True)
        Try
            roads.AJEBQuadMenu(VbMgdAcad2.AJEBQuadCommand.AJEBQC_WATERDROP)
        Catch ex As System.Exception
            debugPrintException(ex)
        End Try
    End Sub
    <CommandMethod("arduv7AJEBSELECTViewCrossSection")>
    Public Sub arduv7AJEBSELECTViewCrossSection()
        If Not startUpChecks() Then Exit Sub
        Try
            roads.AJEBQuadMenu(VbMgdAcad2.AJEBQuadCommand.AJEBQC_VIEWCS)
        Catch ex As System.Exception
            debugPrintException(ex)
        End Try
    End Sub
    <CommandMethod("arduv7AJEBSELECTSectionDesignData")>
    Public Sub arduv7AJEBSELECTSectionDesignData()
        If Not startUpChecks() Then Exit Sub
        Try
            roads.AJEBQuadMenu(VbMgdAcad2.AJEBQuadCommand.AJEBQC_SECTIONDESIGNDATA)
        Catch ex As System.Exception
            debugPrintException(ex)
        End Try
    End Sub

    <CommandMethod("arduv7AJEBSELECTOpenVGE")>
    Public Sub arduv7AJEBSELECTOpenVGE()
        If Not startUpChecks() Then Exit Sub
        Try
            roads.AJEBQuadMenu(VbMgdAcad2.AJEBQuadCommand.AJEBQC_OPENVGE)
        Catch ex As System.Exception
            debugPrintException(ex)
        End Try
    End Sub
    <CommandMethod("arduv7AJEBSELECTDDF")>
    Public Sub arduv7AJEBSELECTDDF()
        If Not startUpChecks() Then Exit Sub
        Try
            roads.AJEBQuadMenu(VbMgdAcad2.AJEBQuadCommand.AJEBQC_DDF)
        Catch ex As System.Exception
            debugPrintException(ex)
        End Try
    End Sub
    <CommandMethod("arduv7AJEBSELECTInsertSections")>
    Public Sub arduv7AJEBSELECTInsertSections()
        Dim err As startUpResult = Nothing
        startUpChecks(, , True)
        Try
            roads.AJEBQuadMenu(VbMgdAcad2.AJEBQuadCommand.AJEBQC_INSERTSECURVES)
        Catch ex As System.Exception
            debugPrintException(ex)
        End Try
    End Sub
    <CommandMethod("arduv7AJEBSELECTResampleString")>
    Public Sub arduv7AJEBSELECTResampleString()
        If Not startUpChecks() Then Exit Sub
        Try
            roads.AJEBQuadMenu(VbMgdAcad2.AJEBQuadCommand.AJEBQC_RESAMPLESTRING)
        Catch ex As System.Exception
            debugPrintException(ex)
        End Try
    End Sub
    <CommandMethod("arduv7AJEBSELECTEnquireLevel")>
    Public Sub arduv7AJEBSELECTEnquireLevel()
        Dim err As startUpResult = Nothing
        startUpChecks(, , True)
        Try
            roads.AJEBQuadMenu(VbMgdAcad2.AJEBQuadCommand.AJEBQC_ENQUIRELEVEL)
        Catch ex As System.Exception
            debugPrintException(ex)
        End Try
    End Sub
    <CommandMethod("arduv7AJEBSELECTUpdatePasteSurface")>
    Public Sub arduv7AJEBSELECTUpdatePasteSurface()
        Dim err As startUpResult = Nothing
        startUpChecks(, , True)
        Try
            roads.AJEBQuadMenu(VbMgdAcad2.AJEBQuadCommand.AJEBQC_UPDATEPST)
        Catch ex As System.Exception
            debugPrintException(ex)
        End Try
    End Sub
    <CommandMethod("arduv7AJEBSELECTOpenModelBuilder")>
    Public Sub arduv7AJEBSELECTOpenModelBuilder()
        If Not startUpChecks() Then Exit Sub
        Try
            roads.AJEBQuadMenu(VbMgdAcad2.AJEBQuadCommand.AJEBQC_OPENMODELBUILDER)
        Catch ex As System.Exception
            debugPrintException(ex)
        End Try
    End Sub
    <CommandMethod("arduv7AJEBSELECTRebuildModel")>
    Public Sub arduv7AJEBSELECTRebuildModel()
        Dim err As startUpResult = Nothing
        startUpChecks(, , True)
        Try
            roads.AJEBQuadMenu(VbMgdAcad2.AJEBQuadCommand.AJEBQC_REBUILDMODEL)
        Catch ex As System.Exception
            debugPrintException(ex)
        End Try
    End Sub
    <CommandMethod("arduv7AJEBSELECTRebuildSurface")>
    Public Sub arduv7AJEBSELECTRebuildSurface()
        Dim err As startUpResult = Nothing
        startUpChecks(, , True)
        Try
            roads.AJEBQuadMenu(VbMgdAcad2.AJEBQuadCommand.AJEBQC_REBUILDSURFACE)
        Catch ex As System.Exception
            debugPrintException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' The commands from here to the subgrade and export group pass `err` and a flag string to
    ''' `startUpChecks`. They call `setRoadReference` before the `roads` method and have no Try
    ''' block, so any exception leaves the command uncaught.
    ''' </summary>
    <CommandMethod("arduv7AJEBSetupConditionalTemplates")>
    Public Sub arduv7AJEBSetupConditionalTemplates()
        Dim err As startUpResult
        ' The flag string varies between commands ("|CRP", "|CRPS", "|CRPZ", "|CRPZS", "|CRPSZ").
        ' Copy the exact string when adding a sibling command, because it is the only thing that
        ' distinguishes their start-up checks.
        If Not startUpChecks(False, False, False, True, err, "|CRP") Then Exit Sub
        setRoadReference()
        roads.AJEBSetupConditionalTemplates()
    End Sub
    <CommandMethod("arduv7AJEBExcelConnectExport")>
    Public Sub arduv7AJEBExcelConnect()
        Dim err As startUpResult
        If Not startUpChecks(False, False, False, True, err, "|CRPS") Then Exit Sub
        setRoadReference()
        roads.AJEBExcelConnectExport()
    End Sub
    <CommandMethod("arduv7AJEBExcelUpdateLinks")>
    Public Sub arduv7AJEBExcelUpdateLinks()
        Dim err As startUpResult
        If Not startUpChecks(False, False, False, True, err, "|CRPS") Then Exit Sub
        setRoadReference()
        roads.AJEBExcelUpdateLinks()
    End Sub
    <CommandMethod("arduv7AJEBExcelConnectImport")>
    Public Sub arduv7AJEBExcelConnectLink()
        Dim err As startUpResult
        If Not startUpChecks(False, False, False, True, err, "|CRPS") Then Exit Sub
        setRoadReference()
        roads.AJEBExcelConnectImport()
    End Sub

    ''' <summary>
    ''' The volumes command adds "Z" to the Excel commands' "|CRPS" set, and the subgrade commands
    ''' below use "|CRPZ".
    ''' </summary>
    <CommandMethod("arduv7AJEBSectionalSurfaceVolumes")>
    Public Sub arduv7AJEBSectionalSurfaceVolumes()
        Dim err As startUpResult
        If Not startUpChecks(False, False, False, True, err, "|CRPZS") Then Exit Sub
        setRoadReference()
        roads.AJEBSectionalSurfaceVolumes()
    End Sub

    <CommandMethod("arduv7AJEBSubgradeEditor")>
    Public Sub arduv7AJEBSubgradeEditor()
        Dim err As startUpResult
        If Not startUpChecks(False, False, False, True, err, "|CRPZ") Then Exit Sub
        setRoadReference()
        roads.AJEBSubGradeEditor()
    End Sub
    <CommandMethod("arduv7AJEBCreateSubGradeModel")>
    Public Sub arduv7AJEBCreateSubGradeModel()
        Dim err As startUpResult
        If Not startUpChecks(False, False, False, True, err, "|CRPZ") Then Exit Sub
        setRoadReference()
        roads.AJEBCreateSubGradeModel()
    End Sub
    <CommandMethod("arduv7AJEBOutputSubModelPoly")>
    Public Sub arduv7AJEBOutputSubModelPoly()
        Dim err As startUpResult
        If Not startUpChecks(False, False, False, True, err, "|CRPZ") Then Exit Sub
        setRoadReference()
        roads.AJEBOutputSubModelPoly()
    End Sub
    ''' <summary>
    ''' These two brep commands call `roads` directly, with no start-up checks, no reference setup
    ''' and no exception handling.
    ''' </summary>
    <CommandMethod("AJEBCreateBrep")>
    Public Sub AJEBCreateBrep()
        roads.AJEBMVCreateBrep()
    End Sub
    <CommandMethod("AJEBCreateBrepMesh")>
    Public Sub AJEBCreateBrepMesh()
        roads.AJEBMVCreateBrepMesh()
    End Sub

    <CommandMethod("arduv7AJEBExportSurface")>
    Public Sub arduv7AJEBExportSurface()
        Dim err As startUpResult
        If Not startUpChecks(False, False, False, True, err, "|CRPSZ") Then Exit Sub
        setRoadReference()
        roads.AJEBExportSurface()
    End Sub
    <CommandMethod("arduv7AJEBExportModel")>
    Public Sub arduv7AJEBExportModel()
        Dim err As startUpResult
        If Not startUpChecks(False, False, False, True, err, "|CRPZ") Then Exit Sub
        setRoadReference()
        roads.AJEBExportModel()
    End Sub
    <CommandMethod("arduv7JLProfileOptimiser")>
    Public Sub arduv7JLProfileOptimiser()
        If Not startUpChecks() Then Exit Sub
        setRoadReference()
        Try
            roads.arduv7JLProfileOptimiser()
        Catch ex As System.Exception
            debugPrintException(ex)
        End Try
    End Sub

    <CommandMethod("arduPipes")> Public Sub arduPipes()
    End Sub

    ''' <summary>
    ''' Not a command: it returns whatever integer `roads.drainFindRoad` yields for the given name,
    ''' so callers must interpret its sentinel values themselves.
    ''' </summary>
    Public Function find(ByVal roadName As String) As Integer

        find = roads.drainFindRoad(roadName)

    End Function

    ''' <summary>
    ''' These test-style commands pass Nothing as their argument and skip all start-up checks.
    ''' </summary>
    <CommandMethod("arduB")> Public Sub ardub()

        roads.ardub(Nothing)

    End Sub
    <CommandMethod("arduC")> Public Sub arduC()

        roads.arduC(Nothing)

    End Sub
    <CommandMethod("arduT")> Public Sub arduT()

        roads.arduT(Nothing)

    End Sub
    <CommandMethod("arduTestCatch")> Public Sub arduTestCatch()

        roads.arduTestCatch()

    End Sub

    <CommandMethod("arduV7AlignmentXML")> Public Sub arduV7AlignmentXML()

        ' The check result is ignored here too; only the later `checkCommand` test can stop this
        ' command.
        Dim err As startUpResult = Nothing
        startUpChecks(, , True)

        If checkCommand("arduV7AlignmentXML") Then Exit Sub
        Try
            ' The reference is set inside the Try, so a failure while setting it is handled by the
            ' same catches as the `roads` call.
            setPipeReference()
            roads.arduV7alignmentXML()

        Catch ex As ArgumentOutOfRangeException
            ' The ArgumentOutOfRangeException clause must stay above the general one. VB tests
            ' Catch clauses in order, so a general clause placed first would swallow it and the
            ' "Initialisation Error" box would never appear.
            MsgBox("Initialisation Error", vbOKOnly + vbExclamation, "Civil Site Design")
            debugPrintException(ex)
        Catch ex As System.Exception
            debugPrintException(ex)
        End Try
        ' Placed after End Try, so `ontop` runs after both success and a caught exception, but not
        ' when the command left early through a check.
        clsACW.ontop()
    End Sub

    <CommandMethod("arduv7DrawingLog")> Public Sub arduv7DrawingLog()

        If Not startUpChecks(True, True) Then Exit Sub

        If checkCommand("arduv7DrawingLog") Then Exit Sub
        Try
            ' Both guards are needed: `drawingLog` is Nothing on the first use, and an empty list
            ' produces no file.
            If drawingLog IsNot Nothing Then
                If drawingLog.Count > 0 Then
                    ' The file goes into the configured temp directory, with that path passed
                    ' through `pbFixed` before the file name is appended, and it is overwritten on
                    ' each call.
                    Dim LogPath As String = pbFixed(zdat.filePaths.tempDirectory) & "Drawinglog.txt"
                    File.WriteAllLines(LogPath, drawingLog)
                    displayFile(LogPath)
                End If
            End If
            ' The list is replaced only after it has been written out, so the lines gathered
            ' during the previous "on" period are shown exactly once and then discarded.
            drawingLog = New List(Of String)
            ' Each call flips the flag. For example, the first call finds no log, starts a new
            ' list and turns logging on. The second call writes and shows the collected lines,
            ' then turns logging off.
            createLogForDrawing = Not createLogForDrawing
            If createLogForDrawing Then
                okMessage("Drawing log is ON")
            Else
                okMessage("Drawing log turned off")
            End If

        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", vbOKOnly + vbExclamation, "Civil Site Design")
            debugPrintException(ex)
        Catch ex As System.Exception
            debugPrintException(ex)
        End Try
        clsACW.ontop()
    End Sub
    <CommandMethod("arduv7SaveVerticals")> Public Sub arduv7SaveVerticals()

        If Not startUpChecks(True, True) Then Exit Sub

        If checkCommand("arduv7SaveVerticals") Then Exit Sub
        Try
            setPipeReference()
            roads.arduv7SaveVerticals()

        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", vbOKOnly + vbExclamation, "Civil Site Design")
            debugPrintException(ex)
        Catch ex As System.Exception
            debugPrintException(ex)
        End Try
        clsACW.ontop()
    End Sub
    <CommandMethod("arduv7FindLines")> Public Sub arduv7FindLines()

        If Not startUpChecks() Then Exit Sub

        If checkCommand("arduv7FindLines") Then Exit Sub
        Try
            setPipeReference()
            roads.arduv7FindLines()

        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", vbOKOnly + vbExclamation, "Civil Site Design")
            debugPrintException(ex)
        Catch ex As System.Exception
            debugPrintException(ex)
        End Try
    End Sub
    <CommandMethod("arduV7AlignmentGlobalColourManagement")> Public Sub arduV7AlignmentGlobalColourManagement()
        Dim err As startUpResult = Nothing
        startUpChecks(, , True)

        If checkCommand("arduV7AlignmentGlobalColourManagement") Then Exit Sub
        Try
            setPipeReference()
            roads.arduV7AlignmentGlobalColourManagement()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", vbOKOnly + vbExclamation, "Civil Site Design")
            debugPrintException(ex)
        Catch ex As System.Exception
            debugPrintException(ex)
        End Try
        clsACW.ontop()
    End Sub
    <CommandMethod("arduV7TriFile")> Public Sub arduV7TriFile()

        ' Fails out when `startUpChecks` is False or `checkCommand` is True. Beyond that, it uses
        ' no `roads` state and writes a synthetic point file.
        If Not startUpChecks(, True, , ) Then Exit Sub

        If checkCommand("arduV7TriFile") Then Exit Sub
        Dim words As New List(Of String)
        Dim x, y, z As Double

        ' Generates 100000 points with x and y each in [10000, 10200), from `Rnd()` values in [0,
        ' 1) scaled by 200.
        For i = 1 To 100000
            x = 10000 + Rnd() * 200
            y = 10000 + Rnd() * 200
            ' Points lie on a tilted plane. For x = 10100 and y = 10100, z = 202 + 303 - 100 =
            ' 405. Across the x and y range, z stays between 400 and just under 410.
            z = 0.02 * x + 0.03 * y - 100
            ' Each line is "x,y,z" using the default `ToString` of each Double.
            words.Add(x.ToString & "," & y.ToString & "," & z.ToString)
        Next
        ' The fixed output path means the folder must already exist, or `WriteAllLines` throws.
        ' There is no Try block here to catch that.
        File.WriteAllLines("c:\temp\tri50000.txt", words.ToArray)
    End Sub

    ''' <summary>
    ''' Passes only the first `startUpChecks` argument, then follows the usual order:
    ''' `checkCommand`, `setPipeReference`, the `roads` call, then `ontop`.
    ''' </summary>
    <CommandMethod("arduV7matchRoadTypeToAlignDesc")> Public Sub arduV7matchRoadTypeToAlignDesc()
        If Not startUpChecks(True) Then Exit Sub
        If checkCommand("arduV7matchRoadTypeToAlignDesc") Then Exit Sub
        Try
            setPipeReference()
            roads.arduV7matchRoadTypeToAlignDesc()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", vbOKOnly + vbExclamation, "Civil Site Design")
            debugPrintException(ex)
        Catch ex As System.Exception
            debugPrintException(ex)
        End Try
        clsACW.ontop()
    End Sub
    ''' <summary>
    ''' Same wrapper shape as the colour-management command, but it calls `startUpChecks` with no
    ''' arguments and exits if it fails.
    ''' </summary>
    <CommandMethod("arduV7StringerOnOff")> Public Sub arduV7StringerOnOff()
        If Not startUpChecks() Then Exit Sub
        If checkCommand("arduV7StringerOnOff") Then Exit Sub
        Try
            setPipeReference()
            roads.arduv7stringerOnOff()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", vbOKOnly + vbExclamation, "Civil Site Design")
            debugPrintException(ex)
        Catch ex As System.Exception
            debugPrintException(ex)
        End Try
        ' As in the other wrappers, `ontop` is reached after a caught exception but not after an
        ' early exit from either check.
        clsACW.ontop()

    End Sub

End Class

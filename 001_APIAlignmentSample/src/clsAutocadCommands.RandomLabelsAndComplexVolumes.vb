' Registers CAD command entry points on the shared command class, each a thin wrapper that hands
' the real work to the roads or drains objects. Every command first runs startUpChecks and then
' checkCommand, and leaves before doing any work if the first fails or the second returns True.
' Inside a Try it calls setPipeReference before a roads worker, or setRoadReference before a
' drains worker, and then makes the worker call. Argument-out-of-range failures show an
' "Initialisation Error" box and are logged, while other exceptions are only logged. Most commands
' then finish by calling clsACW.ontop.
Imports ardLibraries.ardLibraries
Imports GlobalsForAutocad.Globals
Imports HydraulicAndHydrology
Imports System.Xml.Serialization
Imports HydraulicAndHydrology.clsFlowPipe
Imports clsCatchments
Imports ardLibraries
Imports clsCsdData
Imports ardLibraries.clsCallSubRoutines
Imports GlobalsForAutocad
Imports GlobalsForAutocad.clsGlobals
Imports System.Windows.Forms
Imports ardLibraries.modStandardRoutines
Imports Bricscad.EditorInput
Imports Bricscad.Colors
Imports Bricscad.ApplicationServices
Imports Teigha.Runtime
Imports Teigha.Geometry
Imports Teigha.Colors
Imports Teigha.DatabaseServices
Imports Teigha.ApplicationServices
Imports Asset

Partial Public Class clsAutocadCommands

    ''' <summary>
    ''' The CommandMethod attribute exposes this Sub on the command line under the quoted name. The
    ''' methods below use either this spelling or the full CommandMethodAttribute spelling, which VB
    ''' treats as the same attribute.
    ''' </summary>
    <CommandMethod("arduv7RedrawRandomLabelling")>
    Public Sub arduv7RedrawRandomLabelling()
        ' A False result ends the command at once, so neither checkCommand nor clsACW.ontop runs
        ' on this path.
        If Not startUpChecks(True, True, False, False, startUpResult.success, "|CPR") Then
            Exit Sub
        End If
        ' checkCommand is given this command's own name. A True result also exits before the Try,
        ' again skipping the final ontop call.
        If checkCommand("arduv7RedrawRandomLabelling") Then
            Exit Sub
        End If
        Try

            ' The redraw steps run in a fixed sequence. setRoadReference comes before the two
            ' drains redraws and setPipeReference before the three roads redraws, the same pairing
            ' each single-purpose command below uses before its own worker.
            Call setRoadReference()
            drains.redrawRandomHouseConLabels()

            drains.redrawRandomPipeLabels()

            Call setPipeReference()
            roads.arduv7RedrawRandomRoadPlot()

            roads.arduv7RedrawOneRoadLabelling()
            roads.arduv7RedrawByInterface()

            ' The update flag is set before updateDrawing is called, so the refresh comes only
            ' after all five redraws have finished. An exception in any earlier step jumps to a
            ' Catch and skips both calls.
            Call clsACW.SetUpdateFlag
            Call clsACW.updateDrawing
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            Call debugPrintException(ex)

        Catch ex As System.Exception
            Call debugPrintException(ex)


        End Try

        ' Reached after success or after either Catch, but not after the two early exits at the
        ' top.
        clsACW.ontop()
    End Sub

    <CommandMethodAttribute("arduv7CodeGroups")>
    Public Sub arduv7CodeGroups()
        If Not startUpChecks(True, True, False, False, startUpResult.success, "|CPR") Then
            Exit Sub
        End If
        If checkCommand("arduv7CodeGroups") Then
            Exit Sub
        End If
        Try
            Call setPipeReference()

            ' Passes Nothing as the only argument, as most roads workers in this file are called.
            ' The pipe reference was set just before.
            roads.arduv7CodeGroups(Nothing)

        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            Call debugPrintException(ex)

        Catch ex As System.Exception
            Call debugPrintException(ex)


        End Try

        clsACW.ontop()
    End Sub

    <CommandMethodAttribute("arduv7TestDictionaryLabels")>
    Public Sub arduv7TestDictionaryLabels()
        If Not startUpChecks(True, True, False, False, startUpResult.success, "|CPR") Then
            Exit Sub
        End If
        If checkCommand("arduv7TestDictionaryLabels") Then
            Exit Sub
        End If
        Try
            Call setPipeReference()

            ' Follows the same check, reference and catch sequence as arduv7CodeGroups, differing
            ' only in the roads worker called.
            roads.arduv7TestDictionaryLabels(Nothing)

        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            Call debugPrintException(ex)

        Catch ex As System.Exception
            Call debugPrintException(ex)


        End Try

        clsACW.ontop()
    End Sub

    <CommandMethodAttribute("arduv7RandomLabels")>
    Public Sub arduv7RandomLabels()
        If Not startUpChecks(True, True, False, False, startUpResult.success, "|CPR") Then
            Exit Sub
        End If
        If checkCommand("arduv7RandomLabels") Then
            Exit Sub
        End If
        Try
            Call setPipeReference()

            ' Same wrapper shape, delegating to the roads labelling worker with a Nothing
            ' argument.
            roads.arduv7RandomLabels(Nothing)

        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            Call debugPrintException(ex)

        Catch ex As System.Exception
            Call debugPrintException(ex)


        End Try

        clsACW.ontop()
    End Sub

    <CommandMethod("arduV7AddLabelsToViewport")>
    Sub arduV7AddLabelsToViewport()

        ' Unlike most commands here, the first two startUpChecks flags are False.
        ' arduV7MXGenioEnhanced uses the same combination.
        If Not startUpChecks(False, False, False, False, startUpResult.success, "|CPR") Then
            Exit Sub
        End If
        If checkCommand("arduV7AddLabelsToViewport") Then
            Exit Sub
        End If

        Try


            Call setPipeReference()

            ' The roads worker here takes no argument. With only the general catch present, an
            ' ArgumentOutOfRangeException is logged without the "Initialisation Error" box, and
            ' this command never calls clsACW.ontop.
            roads.arduv7AddLabelsToViewport()

        Catch ex As System.Exception
            debugPrintException(ex)
        End Try

    End Sub

    <CommandMethodAttribute("arduv7RandomSlopes")>
    Public Sub arduv7RandomSlopes()
        If Not startUpChecks(True, True, False, False, startUpResult.success, "|CPR") Then
            Exit Sub
        End If
        If checkCommand("arduv7RandomSlopes") Then
            Exit Sub
        End If
        Try
            Call setPipeReference()

            ' Same wrapper as the neighbouring roads commands, handing off to the slopes worker
            ' with Nothing.
            roads.arduv7RandomSlopes(Nothing)


        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            Call debugPrintException(ex)

        Catch ex As System.Exception
            Call debugPrintException(ex)


        End Try

        clsACW.ontop()
    End Sub

    <CommandMethodAttribute("arduv7RandomOffsets")>
    Public Sub arduv7RandomOffsets()
        If Not startUpChecks(True, True, False, False, startUpResult.success, "|CPR") Then
            Exit Sub
        End If
        If checkCommand("arduv7RandomOffsets") Then
            Exit Sub
        End If
        Try
            Call setPipeReference()

            ' Same wrapper as arduv7RandomSlopes, calling the offsets worker instead.
            roads.arduv7RandomOffsets(Nothing)


        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            Call debugPrintException(ex)

        Catch ex As System.Exception
            Call debugPrintException(ex)


        End Try

        clsACW.ontop()
    End Sub

    <CommandMethodAttribute("arduv7RandomHouseConLabel")>
    Public Sub arduv7RandomHouseConLabel()
        If Not startUpChecks(True, True, False, False, startUpResult.success, "|CPR") Then
            Exit Sub
        End If
        If checkCommand("arduv7RandomHouseConLabel") Then
            Exit Sub
        End If
        Try
            ' setRoadReference, not setPipeReference, is called before this drains worker, which
            ' takes no argument. arduv7DrainsCatchments and arduv7RandomPipeLabels keep the same
            ' pairing.
            Call setRoadReference()

            drains.arduv7RandomHouseConLabel()

        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            Call debugPrintException(ex)

        Catch ex As System.Exception
            Call debugPrintException(ex)


        End Try

        clsACW.ontop()
    End Sub


    <CommandMethod("arduv7DrainsCatchments")>
    Sub arduv7DrainsCatchments()
        If Not startUpChecks(True, True, False, False, startUpResult.success, "|CPR") Then
            Exit Sub
        End If
        If checkCommand("arduv7DrainsCatchments") Then
            Exit Sub
        End If
        Try
            Call setRoadReference()

            ' The drains catchments worker is called with no argument once the road reference is
            ' set.
            drains.arduv7DrainsCatchments()

        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            Call debugPrintException(ex)

        Catch ex As System.Exception
            Call debugPrintException(ex)


        End Try

        clsACW.ontop()
    End Sub

    <CommandMethod("arduv7RandomPipeLabels")>
    Sub arduv7RandomPipeLabels()
        If Not startUpChecks(True, True, False, False, startUpResult.success, "|CPR") Then
            Exit Sub
        End If
        If checkCommand("arduv7RandomPipeLabels") Then
            Exit Sub
        End If
        Try
            Call setRoadReference()

            ' The drains pipe-label worker is the same routine family whose redraw counterpart
            ' arduv7RedrawRandomLabelling calls.
            drains.arduv7RandomPipeLabels()

        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            Call debugPrintException(ex)

        Catch ex As System.Exception
            Call debugPrintException(ex)


        End Try

        clsACW.ontop()
    End Sub

    <CommandMethodAttribute("arduv7SetPlotItemsLocal")>
    Public Sub arduv7SetPlotItemsLocal()
        ' Written in single-line If form. Here the first two flags are False, the fourth is True,
        ' Nothing replaces startUpResult.success, and the code string differs from the default
        ' checks.
        If Not startUpChecks(False, False, False, True, Nothing, "|CRPS") Then Exit Sub
        If checkCommand("arduv7SetPlotItemsLocal") Then Exit Sub
        Try
            Call setPipeReference()

            ' Error handling after this call matches the other roads commands, so ontop still runs
            ' whether the worker succeeds or throws.
            roads.arduv7SetPlotItemsLocal(Nothing)


        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            Call debugPrintException(ex)

        Catch ex As System.Exception
            Call debugPrintException(ex)


        End Try

        clsACW.ontop()

    End Sub

    <CommandMethodAttribute("arduv73dview")>
    Public Sub arduv73dview()
        If Not startUpChecks(True, True, False, False, startUpResult.success, "|CPR") Then
            Exit Sub
        End If
        If checkCommand("arduv73dview") Then
            Exit Sub
        End If
        Try
            Call setPipeReference()

            roads.arduv73dview(Nothing)


        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            Call debugPrintException(ex)

        Catch ex As System.Exception
            Call debugPrintException(ex)


        End Try

        clsACW.ontop()
    End Sub

    <CommandMethodAttribute("arduv7ResetCurrentDataPathToDefault")>
    Public Sub arduv7ResetCurrentDataPathToDefault()
        ' Shares its startUpChecks arguments with arduv7DisplayCurrentDataPath, which includes its
        ' own code string and Nothing in place of startUpResult.success.
        If Not startUpChecks(False, False, False, True, Nothing, "|CRPSZ") Then
            Exit Sub
        End If
        If checkCommand("arduv7ResetCurrentDataPathToDefault") Then
            Exit Sub
        End If
        Try

            Call setPipeReference()

            ' The pipe reference is set before the data-path worker runs, as in every roads
            ' command here.
            roads.arduv7ResetCurrentDataPathToDefault(Nothing)

        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            Call debugPrintException(ex)

        Catch ex As System.Exception
            Call debugPrintException(ex)


        End Try

        clsACW.ontop()
    End Sub

    <CommandMethodAttribute("arduv7DisplayCurrentDataPath")>
    Public Sub arduv7DisplayCurrentDataPath()
        If Not startUpChecks(False, False, False, True, Nothing, "|CRPSZ") Then
            Exit Sub
        End If
        If checkCommand("arduv7DisplayCurrentDataPath") Then
            Exit Sub
        End If
        Try

            Call setPipeReference()

            ' Mirrors arduv7ResetCurrentDataPathToDefault exactly apart from the worker called, so
            ' changes to one wrapper's checks or catches should be made to both.
            roads.arduv7DisplayCurrentDataPath(Nothing)

        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            Call debugPrintException(ex)

        Catch ex As System.Exception
            Call debugPrintException(ex)


        End Try

        clsACW.ontop()
    End Sub

    <CommandMethod("arduv7SetOtherAlignmentForProfile")>
    Sub arduv7SetOtherAlignmentForProfile()

        If Not startUpChecks(True, True, False, False, startUpResult.success, "|CPR") Then
            Exit Sub
        End If
        If checkCommand("arduv7SetOtherAlignmentForProfile") Then
            Exit Sub
        End If
        Try
            Call setPipeReference()

            ' Uses the default startup checks and the same Nothing argument pattern as the other
            ' roads workers.
            roads.arduv7SetOtherAlignmentForProfile(Nothing)


        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            Call debugPrintException(ex)

        Catch ex As System.Exception
            Call debugPrintException(ex)


        End Try

        clsACW.ontop()

    End Sub

    <CommandMethodAttribute("arduv7ComputeComplexVolumes")>
    Public Sub arduv7ComputeComplexVolumes()
        If Not startUpChecks(True, True, False, False, startUpResult.success, "|CPR") Then
            Exit Sub
        End If
        If checkCommand("arduv7ComputeComplexVolumes") Then
            Exit Sub
        End If
        Try
            Call setPipeReference()

            ' This wrapper and arduv7ComputeComplexVolumesSteps are identical except for the
            ' worker they call.
            roads.arduv7ComputeComplexVolumes(Nothing)

        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            Call debugPrintException(ex)

        Catch ex As System.Exception
            Call debugPrintException(ex)


        End Try

        clsACW.ontop()
    End Sub

    <CommandMethodAttribute("arduv7ComputeComplexVolumesSteps")>
    Public Sub arduv7ComputeComplexVolumesSteps()
        If Not startUpChecks(True, True, False, False, startUpResult.success, "|CPR") Then
            Exit Sub
        End If
        If checkCommand("arduv7ComputeComplexVolumesSteps") Then
            Exit Sub
        End If
        Try
            Call setPipeReference()

            ' Any exception from the stepped volume worker is handled by the same two catches, so
            ' a failure part way through is logged rather than stopping ontop.
            roads.arduv7ComputeComplexVolumesSteps(Nothing)

        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            Call debugPrintException(ex)

        Catch ex As System.Exception
            Call debugPrintException(ex)


        End Try

        clsACW.ontop()
    End Sub

    <CommandMethodAttribute("arduv7UndeleteRoad")>
    Public Sub arduv7UndeleteRoad()
        ' The first two flags are True as in most commands, but Nothing replaces
        ' startUpResult.success and a different code string is passed.
        If Not startUpChecks(True, True, False, False, Nothing, "|CRPZ") Then
            Exit Sub
        End If
        If checkCommand("arduv7UndeleteRoad") Then
            Exit Sub
        End If
        Try
            Call setPipeReference()

            ' The road undelete worker runs only after both checks have passed and the pipe
            ' reference is set.
            roads.arduv7UndeleteRoad(Nothing)


        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            Call debugPrintException(ex)

        Catch ex As System.Exception
            Call debugPrintException(ex)


        End Try

        clsACW.ontop()
    End Sub

    <CommandMethodAttribute("arduv7SectionPlotSelection")>
    Public Sub arduv7SectionPlotSelection()
        ' Uses the same startUpChecks arguments as arduv7SetPlotItemsLocal.
        If Not startUpChecks(False, False, False, True, Nothing, "|CRPS") Then
            Exit Sub
        End If
        If checkCommand("arduv7SectionPlotSelection") Then
            Exit Sub
        End If
        Try
            Call setPipeReference()

            roads.arduv7SectionPlotSelection(Nothing)

        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            Call debugPrintException(ex)

        Catch ex As System.Exception
            Call debugPrintException(ex)


        End Try

        clsACW.ontop()
    End Sub

    <CommandMethodAttribute("arduv7OldSuperTableEditing")>
    Public Sub arduv7OldSuperTableEditing()
        If Not startUpChecks(True, True, False, False, startUpResult.success, "|CPR") Then
            Exit Sub
        End If
        If checkCommand("arduv7OldSuperTableEditing") Then
            Exit Sub
        End If
        Try
            Call setPipeReference()

            ' Same wrapper shape as the other roads commands, delegating with a Nothing argument.
            roads.arduv7OldSuperTableEditing(Nothing)


        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            Call debugPrintException(ex)

        Catch ex As System.Exception
            Call debugPrintException(ex)


        End Try

        clsACW.ontop()
    End Sub

    <CommandMethodAttribute("arduV7MXGenioEnhanced")>
    Sub arduV7MXGenioEnhanced()
        ' A single-line exit on a failed startup check. Like arduV7AddLabelsToViewport, the first
        ' two flags are False.
        If Not startUpChecks(False, False, False, False, startUpResult.success, "|CPR") Then Exit Sub
        If checkCommand("arduV7MXGenioEnhanced") Then
            Exit Sub
        End If

        Try

            ' Called without the Call keyword, which VB treats the same as the Call form used
            ' elsewhere.
            setPipeReference()
            roads.arduV7MXGenioEnhanced(Nothing)
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            Call debugPrintException(ex)

        Catch ex As System.Exception
            Call debugPrintException(ex)


        End Try

        ' Runs after success or a caught exception, matching every command here except
        ' arduV7AddLabelsToViewport.
        clsACW.ontop()
    End Sub


End Class

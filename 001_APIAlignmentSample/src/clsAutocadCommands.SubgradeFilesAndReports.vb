' Registers a set of host CAD commands under the utility, depth checking, roadway, depth file and
' reporting banners, and each one forwards to the same-named routine on the roads object. Every
' command runs one fixed sequence: startUpChecks must return True, checkCommand must return False,
' setPipeReference runs, and then the roads routine runs inside a Try block. An
' ArgumentOutOfRangeException is shown to the user as an initialisation error and logged, while
' any other exception is only logged. Neither kind propagates back to the host, and clsACW.ontop()
' runs last.
Option Strict Off
Option Explicit On

Imports Teigha.Runtime
Imports ardLibraries
Imports ardDrainage
Imports TerrainModelling
Imports TinCreation


Imports TinExtension


Imports RoadsDrainsCommunicator

Imports RoadsDrains = RoadsDrainsCommunicator.ardRoadUpgrades7

Imports modelviewersuite

Partial Public Class clsAutocadCommands

    '<<<<<<<<<<<<<<<<<<<<<<<<<<<<Utility>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>
    '<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<
    <CommandMethod("arduv7UnhideVGE")> _
    Public Sub arduv7UnhideVGE()
        ' This gate runs first, so a failed check exits without calling setPipeReference, the
        ' roads routine or clsACW.ontop(). Every command in this file passes the same five
        ' arguments, so changing the requirements for one command means editing only its own call.
        If Not startUpChecks(True, True, False, False, startUpResult.success) Then Exit Sub
        ' A True result ends the command. Like the check above, this early Exit Sub also skips the
        ' final ontop call.
        If checkCommand("arduv7UnhideVGE") Then Exit Sub

        ' Both handlers below cover everything inside this Try, so an exception from
        ' setPipeReference is treated exactly like one from the roads routine.
        Try

            ' setPipeReference runs on each invocation immediately before the roads call, and
            ' every command in this file keeps that order; keep it when adding a command.
            setPipeReference()
            ' If roads is typed as Object, this call is late-bound under Option Strict Off. A
            ' misspelled or removed member would then fail only at run time, land in the general
            ' handler below and be logged without a message to the user.
            roads.arduv7UnhideVGE()

        Catch ex As ArgumentOutOfRangeException
            ' The specific handler has to come before the general Exception handler because VB
            ' tests Catch clauses in order; placed after it, this one would never be reached. This
            ' is the only case that shows a message box, titled with strAppName.
            MsgBox("Initialisation Error", , strAppName)
            debugPrintException(ex)
        Catch ex As Exception
            ' Any other exception is logged only and not rethrown, so the host sees the command
            ' end normally.
            debugPrintException(ex)
        End Try

        ' Because this sits after End Try, it runs after both a normal finish and a caught
        ' exception. It does not run after either early Exit Sub at the top.
        clsACW.ontop()
    End Sub
    '<<<<<<<<<<<<<<<<<<<<<<<<<<<<Utility>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>

    '<<<<<<<<<<<<<<<<<<<<<<<<<<<<Depth Checking>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>
    <CommandMethod("arduv7WriteDrainageLevels")>
    Public Sub arduv7WriteDrainageLevels()
        ' The attribute above omits the trailing underscore used elsewhere. Implicit line
        ' continuation after an attribute makes both forms register the command the same way.
        If Not startUpChecks(True, True, False, False, startUpResult.success) Then Exit Sub
        If checkCommand("arduv7WriteDrainageLevels") Then Exit Sub
        Try
            setPipeReference()
            ' Only the roads member differs from the shared template. The startup, logging and
            ' ontop steps are copied into each method, so any change to that sequence must be
            ' repeated in every one of them.
            roads.arduv7WriteDrainageLevels()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , strAppName)
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        clsACW.ontop()
    End Sub
    ''' <summary>
    ''' The command name comes from the attribute string, not from the Sub name. The two match here,
    ''' but registration depends only on the attribute.
    ''' </summary>
    <CommandMethod("arduv7PlotTadpoles")> _
    Public Sub arduv7PlotTadpoles()

        If Not startUpChecks(True, True, False, False, startUpResult.success) Then Exit Sub
        If checkCommand("arduv7PlotTadpoles") Then Exit Sub

        Try
            setPipeReference()
            roads.arduv7PlotTadpoles()

        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , strAppName)
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try

        clsACW.ontop()
    End Sub
    <CommandMethod("arduv7justsavepolylinesformodel")> _
    Public Sub arduv7justsavepolylinesformodel()

        If Not startUpChecks(True, True, False, False, startUpResult.success) Then Exit Sub
        If checkCommand("arduv7justsavepolylinesformodel") Then Exit Sub

        Try
            setPipeReference()
            ' No argument is passed and no result is read. Any prompting, input or output for this
            ' command therefore happens inside the roads routine.
            roads.arduv7justsavepolylinesformodel()

        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , strAppName)
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try

        clsACW.ontop()
    End Sub
    '<<<<<<<<<<<<<<<<<<<<<<<<<<<<Depth Checking>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>
    '<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<
    '<<<<<<<<<<<<<<<<<<<<<<<<<<<<Roadway>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>
    <CommandMethod("arduv7ROMSubgradeMinWidth")>
    Public Sub arduv7ROMSubgradeMinWidth()

        If Not startUpChecks(True, True, False, False, startUpResult.success) Then Exit Sub
        If checkCommand("arduv7ROMSubgradeMinWidth") Then Exit Sub

        Try
            setPipeReference()
            ' An ArgumentOutOfRangeException raised anywhere inside this routine still reaches the
            ' first Catch. It is reported as an initialisation error whatever its real source.
            roads.arduv7ROMSubgradeMinWidth()

        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , strAppName)
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try

        clsACW.ontop()
    End Sub
    <CommandMethod("arduv7ROMSubgradeSuper")>
    Public Sub arduv7ROMSubgradeSuper()

        If Not startUpChecks(True, True, False, False, startUpResult.success) Then Exit Sub
        If checkCommand("arduv7ROMSubgradeSuper") Then Exit Sub

        Try
            setPipeReference()
            roads.arduv7ROMSubgradeSuper()

        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , strAppName)
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try

        clsACW.ontop()
    End Sub
    <CommandMethod("arduv7ROMSubgradeSuperFileSelector")>
    Public Sub arduv7ROMSubgradeSuperFileSelector()

        If Not startUpChecks(True, True, False, False, startUpResult.success) Then Exit Sub
        If checkCommand("arduv7ROMSubgradeSuperFileSelector") Then Exit Sub

        Try
            setPipeReference()
            ' Uses the same wrapper as arduv7ROMSubgradeSuper above; the two commands differ only
            ' in which roads member they call.
            roads.arduv7ROMSubgradeSuperFileSelector()

        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , strAppName)
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try

        clsACW.ontop()
    End Sub

    <CommandMethod("arduv7ROMRetainingWalls")> _
    Public Sub arduv7ROMRetainingWalls()

        If Not startUpChecks(True, True, False, False, startUpResult.success) Then Exit Sub
        If checkCommand("arduv7ROMRetainingWalls") Then Exit Sub

        Try
            setPipeReference()
            ' The roads routine is responsible for cleaning up anything it opened before throwing.
            ' This wrapper only logs the exception and carries on to ontop.
            roads.arduv7ROMRetainingWalls()

        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , strAppName)
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try

        clsACW.ontop()
    End Sub
    '<<<<<<<<<<<<<<<<<<<<<<<<<<<<Roadway>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>
    '<<<<<<<<<<<<<<<<<<<<<<<<<<<Physical Depth File>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>

    <CommandMethod("arduv7ROMDepthFileMaker")> _
    Public Sub arduv7ROMDepthFileMaker()

        If Not startUpChecks(True, True, False, False, startUpResult.success) Then Exit Sub
        If checkCommand("arduv7ROMDepthFileMaker") Then Exit Sub

        Try
            setPipeReference()
            ' This command and arduv7ROMDepthFileSelector below form a pair with an identical
            ' wrapper; only the delegated member differs.
            roads.arduv7ROMDepthFileMaker()

        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , strAppName)
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try

        clsACW.ontop()
    End Sub
    <CommandMethod("arduv7ROMDepthFileSelector")> _
    Public Sub arduv7ROMDepthFileSelector()

        If Not startUpChecks(True, True, False, False, startUpResult.success) Then Exit Sub
        If checkCommand("arduv7ROMDepthFileSelector") Then Exit Sub

        Try
            setPipeReference()
            roads.arduv7ROMDepthFileSelector()

        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , strAppName)
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try

        clsACW.ontop()
    End Sub
    '<<<<<<<<<<<<<<<<<<<<<<<<<<<Physical Depth File>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>
    '<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<
    '<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<Reporting>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>
    <CommandMethod("arduv7CodeLengths")> _
    Public Sub arduv7CodeLengths()

        If Not startUpChecks(True, True, False, False, startUpResult.success) Then Exit Sub
        If checkCommand("arduv7CodeLengths") Then Exit Sub

        Try
            setPipeReference()
            ' The member is spelled arduv7codelengths here, while the command is
            ' arduv7CodeLengths. VB resolves member names without regard to case, so the call
            ' binds to the same member either way.
            roads.arduv7codelengths()

        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , strAppName)
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try

        clsACW.ontop()
    End Sub

    <CommandMethod("arduv7checkDepths")> _
    Public Sub arduv7checkDepths()

        If Not startUpChecks(True, True, False, False, startUpResult.success) Then Exit Sub
        If checkCommand("arduv7checkDepths") Then Exit Sub

        Try
            setPipeReference()
            ' The same lower-case spelling applies here. Matching the command name exactly is not
            ' required for the call to bind.
            roads.arduv7checkdepths()

        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , strAppName)
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try

        clsACW.ontop()
    End Sub

    <CommandMethod("arduv7ReportProjectData")> _
    Public Sub arduv7ReportProjectData()

        If Not startUpChecks(True, True, False, False, startUpResult.success) Then Exit Sub
        If checkCommand("arduv7ReportProjectData") Then Exit Sub

        Try
            setPipeReference()
            ' The arduV7 spellings in this group also bind regardless of case. A search for a
            ' member name should therefore ignore case.
            roads.arduV7ReportProjectData()

        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , strAppName)
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try

        clsACW.ontop()
    End Sub
    <CommandMethod("arduv7ReportTerrainData")> _
    Public Sub arduv7ReportTerrainData()

        If Not startUpChecks(True, True, False, False, startUpResult.success) Then Exit Sub
        If checkCommand("arduv7ReportTerrainData") Then Exit Sub

        Try
            setPipeReference()
            roads.arduV7ReportTerrainData()

        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , strAppName)
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try

        clsACW.ontop()
    End Sub
    <CommandMethod("arduv7ReportTopCodes")> _
    Public Sub arduv7ReportTopCodes()

        If Not startUpChecks(True, True, False, False, startUpResult.success) Then Exit Sub
        If checkCommand("arduv7ReportTopCodes") Then Exit Sub

        Try
            setPipeReference()
            roads.arduV7ReportTopCodes()

        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , strAppName)
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try

        clsACW.ontop()
    End Sub
    <CommandMethod("arduv7ReportDescription")> _
    Public Sub arduv7ReportDescription()

        If Not startUpChecks(True, True, False, False, startUpResult.success) Then Exit Sub
        If checkCommand("arduv7ReportDescription") Then Exit Sub

        Try
            setPipeReference()
            ' This command follows the same template as the other reports, and its result is not
            ' inspected here. A report that fails partway through is only logged.
            roads.arduv7ReportDescription()

        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , strAppName)
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try

        clsACW.ontop()
    End Sub

    <CommandMethod("arduv7CombineReports")> _
    Public Sub arduv7CombineReports()

        If Not startUpChecks(True, True, False, False, startUpResult.success) Then Exit Sub
        If checkCommand("arduv7CombineReports") Then Exit Sub

        Try
            setPipeReference()
            ' Nothing is passed from the earlier report commands, so gathering and combining their
            ' output happens entirely inside the roads routine.
            roads.arduv7CombineReports()

        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , strAppName)
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try

        clsACW.ontop()
    End Sub
    <CommandMethod("arduv7CodeZoning")> _
    Public Sub arduv7CodeZoning()

        If Not startUpChecks(True, True, False, False, startUpResult.success) Then Exit Sub
        If checkCommand("arduv7CodeZoning") Then Exit Sub

        Try
            setPipeReference()
            ' When startUpChecks or checkCommand stops the command first, nothing is logged here;
            ' only exceptions inside the Try produce a debug trace.
            roads.arduv7CodeZoning()

        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , strAppName)
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try

        clsACW.ontop()
    End Sub
    <CommandMethod("arduv7VolumesReport")> _
    Public Sub arduv7VolumesReport()

        If Not startUpChecks(True, True, False, False, startUpResult.success) Then Exit Sub
        If checkCommand("arduv7VolumesReport") Then Exit Sub

        Try
            setPipeReference()
            ' As with the other reports, a failure here leaves no message unless it is an
            ' ArgumentOutOfRangeException; check the debug log to diagnose other errors.
            roads.arduV7VolumesReport()

        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , strAppName)
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try

        clsACW.ontop()
    End Sub
    <CommandMethod("arduv7ReportDatumCodes")> _
    Public Sub arduv7ReportDatumCodes()

        If Not startUpChecks(True, True, False, False, startUpResult.success) Then Exit Sub
        If checkCommand("arduv7ReportDatumCodes") Then Exit Sub

        Try
            setPipeReference()
            roads.arduV7ReportDatumCodes()

        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , strAppName)
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try

        ' ontop is the last step in every command. A new command should keep it after End Try so
        ' that it also runs after a caught error.
        clsACW.ontop()
    End Sub
    '<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<Reporting>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>

End Class

' Registers commands with the CAD host and hands each one to the matching routine on the shared
' roads object. Most commands use one wrapper. startUpChecks must return True and checkCommand
' must return False; then setPipeReference runs and the roads routine is called inside a Try, and
' ontop follows. In that Try, ArgumentOutOfRangeException shows an "Initialisation Error" box and
' is logged, while other exceptions are only logged. The XData, edit, delete, entity-removal and
' polyline-save commands skip the wrapper and call roads directly. Two commands only work on
' shared flags: one flips showcommandEnded and one reports, then clears, the zdat event flags.
Option Compare Text
Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports Teigha.Runtime
Imports ardLibraries.modStandardRoutines
Imports ardLibraries.autocad
Imports ardLibraries.modPublics
Imports ardLibraries.clsACW
Imports ardLibraries.modSettings
Imports RoadsDrainsCommunicator
Partial Public Class clsAutocadCommands


    ''' <summary>
    ''' The wrappers that follow differ only in the registered name, the roads routine, the four
    ''' Boolean arguments and the code string passed to startUpChecks.
    ''' </summary>
    <CommandMethod("arduv7SubgradeDepths")>
    Public Sub arduv7SubgradeDepths()
        ' result starts at startUpResult.empty and is handed to startUpChecks; nothing later in
        ' this method reads it.
        Dim result As Module1.startUpResult = Module1.startUpResult.empty
        ' A False return ends the command before any roads work, and ontop is not called either.
        ' "|CPR" is the code string most commands in this file pass.
        If Not startUpChecks(True, True, False, False, result, "|CPR") Then Exit Sub
        ' checkCommand receives the registered command name, the same string as in the
        ' CommandMethod attribute, and a True result ends the command just as a failed start-up
        ' check does.
        If checkCommand("arduv7SubgradeDepths") Then Exit Sub
        Try
            ' setPipeReference sits inside the Try, so an exception it throws is handled by the
            ' same Catch blocks as the roads call.
            Module1.setPipeReference()
            roads.arduv7SubgradeDepths()
        Catch ex As ArgumentOutOfRangeException
            ' Out-of-range arguments are the only failure the user is told about, worded as an
            ' initialisation problem; the details still go to debugPrintException.
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            ' Any other exception is logged only, so the command ends with no message to the user.
            debugPrintException(ex)
        End Try
        ' Reached after a normal return or after a caught exception, but not after an early Exit
        ' Sub from the two gates.
        ontop()
    End Sub

    ''' <summary>
    ''' No start-up checks or gates: the command only flips a shared flag, so running it twice
    ''' restores the earlier value.
    ''' </summary>
    <CommandMethod("arduv7ToggleCommandEnded")>
    Public Sub arduv7ToggleCommandEnded()
        ' showcommandEnded is shared state; nothing else happens here when it changes.
        showcommandEnded = Not showcommandEnded
    End Sub

    ''' <summary>
    ''' Recovery command that reports which of the two zdat event flags were left set, then forces
    ''' both back to False.
    ''' </summary>
    <CommandMethod("arduv7ResetEventFlags")>
    Public Sub arduv7ResetEventFlags()
        ' t collects one description per flag that is set; it stays empty when neither is set, and
        ' then no message is shown.
        Dim t As String = ""
        If zdat.ignoreAlignmentModifyEvent Then
            t = "ignoreAlignmentModifyEvent  TRUE"
        End If
        ' Appended rather than assigned so both flags can appear in one message; if only this flag
        ' is set, t starts with four spaces and the box reads Event flags, six spaces, then
        ' alignmentWriteInProgress  TRUE.
        If zdat.alignmentWriteInProgress Then
            t = t & "    alignmentWriteInProgress  TRUE"
        End If
        ' Option Compare Text governs this comparison, but it does not matter against an empty
        ' string.
        If t <> "" Then MsgBox("Event flags  " & t, , "Civil Site Design")
        ' Both flags are cleared whether or not the message appeared, so the command can be run at
        ' any time to reset them.
        zdat.ignoreAlignmentModifyEvent = False
        zdat.alignmentWriteInProgress = False
    End Sub

    ''' <summary>
    ''' UsePickSet lets the command read the objects the user selected before starting it; Redraw is
    ''' requested alongside it.
    ''' </summary>
    <CommandMethod("arduv7AddToImplied", CommandFlags.UsePickSet Or CommandFlags.Redraw)>
    Public Sub arduv7AddToImplied()
        Dim result As Module1.startUpResult
        ' Unlike most commands here, the first two Boolean arguments are False and the fourth
        ' True, the code string is "|CRPZ", and result gets no initial value before the call.
        If Not startUpChecks(False, False, False, True, result, "|CRPZ") Then Exit Sub
        If checkCommand("arduv7AddToImplied") Then Exit Sub
        Try
            Module1.setPipeReference()
            roads.arduv7AddToImplied()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        ontop()
    End Sub

    ''' <summary>
    ''' Standard wrapper with the "|CPR" code string and the True, True, False, False argument
    ''' pattern.
    ''' </summary>
    <CommandMethod("arduv7RoadStationsList")>
    Public Sub arduv7RoadStationsList()
        Dim result As Module1.startUpResult = Module1.startUpResult.empty
        If Not startUpChecks(True, True, False, False, result, "|CPR") Then Exit Sub
        If checkCommand("arduv7RoadStationsList") Then Exit Sub
        Try
            Module1.setPipeReference()
            roads.arduv7RoadStationsList()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        ontop()
    End Sub

    <CommandMethod("arduv7StandardStationsLocal")>
    Public Sub arduv7StandardStationsLocal()
        Dim result As Module1.startUpResult = Module1.startUpResult.empty
        If Not startUpChecks(True, True, False, False, result, "|CPR") Then Exit Sub
        If checkCommand("arduv7StandardStationsLocal") Then Exit Sub
        Try
            Module1.setPipeReference()
            roads.arduv7StandardStationsLocal()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        ontop()
    End Sub

    ''' <summary>
    ''' The registered name ends in Shapes while the method is arduv7LocalDriveway and the roads
    ''' routine is arduv7LocalDrivewayShape; checkCommand is given the registered name, not the
    ''' method name.
    ''' </summary>
    <CommandMethod("arduv7LocalDrivewayShapes")>
    Public Sub arduv7LocalDriveway()
        Dim result As Module1.startUpResult = Module1.startUpResult.empty
        If Not startUpChecks(True, True, False, False, result, "|CPR") Then Exit Sub
        If checkCommand("arduv7LocalDrivewayShapes") Then Exit Sub
        Try
            Module1.setPipeReference()
            roads.arduv7LocalDrivewayShape()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        ontop()
    End Sub

    ''' <summary>
    ''' Same naming split as the local version: the command ends in Shapes and the method and roads
    ''' routine do not.
    ''' </summary>
    <CommandMethod("arduv7GlobalDrivewayShapes")>
    Public Sub arduv7GlobalDriveway()
        Dim result As Module1.startUpResult = Module1.startUpResult.empty
        If Not startUpChecks(True, True, False, False, result, "|CPR") Then Exit Sub
        If checkCommand("arduv7GlobalDrivewayShapes") Then Exit Sub
        Try
            Module1.setPipeReference()
            roads.arduv7GlobalDrivewayShape()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        ontop()
    End Sub

    ''' <summary>
    ''' The registered name uses DriveWay while the roads routine uses Driveway.
    ''' </summary>
    <CommandMethod("arduv7LocalDriveWayStyle")>
    Public Sub arduv7LocalDriveWayStyle()
        Dim result As Module1.startUpResult = Module1.startUpResult.empty
        If Not startUpChecks(True, True, False, False, result, "|CPR") Then Exit Sub
        If checkCommand("arduv7LocalDriveWayStyle") Then Exit Sub
        Try
            Module1.setPipeReference()
            roads.arduv7LocalDrivewayStyle()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        ontop()
    End Sub

    <CommandMethod("arduv7GlobalDrivewayStyle")>
    Public Sub arduv7GlobalDrivewayStyle()
        Dim result As Module1.startUpResult = Module1.startUpResult.empty
        If Not startUpChecks(True, True, False, False, result, "|CPR") Then Exit Sub
        If checkCommand("arduv7GlobalDrivewayStyle") Then Exit Sub
        Try
            Module1.setPipeReference()
            roads.arduv7GlobalDrivewayStyle()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        ontop()
    End Sub

    <CommandMethod("arduv7NumberTriangles")>
    Public Sub arduv7NumberTriangles()
        Dim result As Module1.startUpResult = Module1.startUpResult.empty
        If Not startUpChecks(True, True, False, False, result, "|CPR") Then Exit Sub
        If checkCommand("arduv7NumberTriangles") Then Exit Sub
        Try
            Module1.setPipeReference()
            roads.arduv7NumberTriangles()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        ontop()
    End Sub

    ''' <summary>
    ''' The roads routine is spelled arduv7zoompt; Visual Basic resolves identifiers without regard
    ''' to case, so it binds to the same member whatever the casing.
    ''' </summary>
    <CommandMethod("arduv7ZoomPt")>
    Public Sub arduv7ZoomPt()
        Dim result As Module1.startUpResult = Module1.startUpResult.empty
        If Not startUpChecks(True, True, False, False, result, "|CPR") Then Exit Sub
        If checkCommand("arduv7ZoomPt") Then Exit Sub
        Try
            Module1.setPipeReference()
            roads.arduv7zoompt()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        ontop()
    End Sub

    <CommandMethod("arduv7ZoomTriangle")>
    Public Sub arduv7ZoomTriangle()
        Dim result As Module1.startUpResult = Module1.startUpResult.empty
        If Not startUpChecks(True, True, False, False, result, "|CPR") Then Exit Sub
        If checkCommand("arduv7ZoomTriangle") Then Exit Sub
        Try
            Module1.setPipeReference()
            roads.arduv7ZoomTriangle()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        ontop()
    End Sub

    ''' <summary>
    ''' The roads call is spelled arduv7Numberpoints; as with the zoom command, the casing
    ''' difference does not change which member is called.
    ''' </summary>
    <CommandMethod("arduv7NumberPoints")>
    Public Sub arduv7NumberPoints()
        Dim result As Module1.startUpResult = Module1.startUpResult.empty
        If Not startUpChecks(True, True, False, False, result, "|CPR") Then Exit Sub
        If checkCommand("arduv7NumberPoints") Then Exit Sub
        Try
            Module1.setPipeReference()
            roads.arduv7Numberpoints()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        ontop()
    End Sub
    <CommandMethod("arduv7ListInternalGUID")>
    Public Sub arduv7ListInternalGUID()
        Dim result As Module1.startUpResult = Module1.startUpResult.empty
        If Not startUpChecks(True, True, False, False, result, "|CPR") Then Exit Sub
        If checkCommand("arduv7ListInternalGUID") Then Exit Sub
        Try
            Module1.setPipeReference()
            roads.arduv7ListInternalGUID()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        ontop()
    End Sub

    <CommandMethod("arduv7ClearAlignDTMForms")>
    Public Sub arduv7ClearAlignDTMForms()
        Dim result As Module1.startUpResult = Module1.startUpResult.empty
        If Not startUpChecks(True, True, False, False, result, "|CPR") Then Exit Sub
        If checkCommand("arduv7ClearAlignDTMForms") Then Exit Sub
        Try
            Module1.setPipeReference()
            roads.arduv7ClearAlignDTMForms()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        ontop()
    End Sub

    ''' <summary>
    ''' Uses "|CRPZ" with the True, True, False, False pattern, and result is left without an
    ''' initial value before the call.
    ''' </summary>
    <CommandMethod("arduv7RoadAuto")>
    Public Sub arduv7RoadAuto()
        Dim result As Module1.startUpResult
        If Not startUpChecks(True, True, False, False, result, "|CRPZ") Then Exit Sub
        If checkCommand("arduv7RoadAuto") Then Exit Sub
        Try
            Module1.setPipeReference()
            roads.arduv7RoadAuto()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        ontop()
    End Sub

    ''' <summary>
    ''' This command and the six after it call roads directly, with no start-up checks, no
    ''' checkCommand gate, no setPipeReference, no Try and no ontop, so any exception from roads
    ''' passes back to the host.
    ''' </summary>
    <CommandMethod("arduSetXData")>
    Public Sub arduSetXData()
        roads.arduSetXData()
    End Sub

    <CommandMethod("arduGetXData")>
    Public Sub arduGetXData()
        roads.arduGetXData()
    End Sub

    ''' <summary>
    ''' Same direct call with no gates; roads.arduEdit runs even when the start-up checks used
    ''' elsewhere would have refused.
    ''' </summary>
    <CommandMethod("arduEdit")>
    Public Sub arduEdit()
        roads.arduEdit()
    End Sub
    ''' <summary>
    ''' Direct call like the XData commands; any failure inside roads.arduDeleteAlignment is not
    ''' caught here.
    ''' </summary>
    <CommandMethod("arduDeleteAlignment")>
    Public Sub arduDeleteAlignment()
        roads.arduDeleteAlignment()
    End Sub

    <CommandMethod("arduRemoveEntities")>
    Public Sub arduRemoveEntities()
        roads.arduRemoveEntities()
    End Sub

    ''' <summary>
    ''' The 2D and 3D save commands are separate entry points to two different roads routines, both
    ''' without the wrapper.
    ''' </summary>
    <CommandMethod("ardUSavePolyline2D")>
    Public Sub ardUSavePolyline2D()
        roads.ardUSavePolyline2D()
    End Sub

    <CommandMethod("ardUSavePolyline3D")>
    Public Sub ardUSavePolyline3D()
        roads.ardUSavePolyline3D()
    End Sub

    ''' <summary>
    ''' Back to the standard wrapper with "|CPR".
    ''' </summary>
    <CommandMethod("arduv7XSectLabels")>
    Public Sub arduv7XSectLabels()
        Dim result As Module1.startUpResult = Module1.startUpResult.empty
        If Not startUpChecks(True, True, False, False, result, "|CPR") Then Exit Sub
        If checkCommand("arduv7XSectLabels") Then Exit Sub
        Try
            Module1.setPipeReference()
            roads.arduv7XSectLabels()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        ontop()
    End Sub

    <CommandMethod("arduv7StepsOnSections")>
    Public Sub arduv7StepsOnSections()
        Dim result As Module1.startUpResult = Module1.startUpResult.empty
        If Not startUpChecks(True, True, False, False, result, "|CPR") Then Exit Sub
        If checkCommand("arduv7StepsOnSections") Then Exit Sub
        Try
            Module1.setPipeReference()
            roads.arduv7StepsOnSections()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        ontop()
    End Sub

    ''' <summary>
    ''' Shares "|CRPZ" and the uninitialised result with arduv7RoadAuto.
    ''' </summary>
    <CommandMethod("arduv7RoadMatchingModels")>
    Public Sub arduv7RoadMatchingModels()
        Dim result As Module1.startUpResult
        If Not startUpChecks(True, True, False, False, result, "|CRPZ") Then Exit Sub
        If checkCommand("arduv7RoadMatchingModels") Then Exit Sub
        Try
            Module1.setPipeReference()
            roads.arduv7RoadMatchingModels()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        ontop()
    End Sub

    ''' <summary>
    ''' The only command passing "|CRPSZ"; it shares the False, False, False, True argument pattern
    ''' with arduv7AddToImplied.
    ''' </summary>
    <CommandMethod("arduv7RecalcAll")>
    Public Sub arduv7RecalcAll()
        Dim result As Module1.startUpResult
        If Not startUpChecks(False, False, False, True, result, "|CRPSZ") Then Exit Sub
        If checkCommand("arduv7RecalcAll") Then Exit Sub
        Try
            Module1.setPipeReference()
            roads.arduv7RecalcAll()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        ' As in every wrapped command, ontop runs only once both gates have passed.
        ontop()
    End Sub

End Class

' Registers a group of Bricscad commands for alignments, grading, swept paths, polyline
' coordinates, tables and drainage text. Each command is a thin wrapper that hands the real work
' to the shared roads object, or in one case the drains object. Most wrappers run the same steps
' in order: startUpChecks with command-specific flags, checkCommand with the command's own name,
' setPipeReference, the worker call, then clsACW.ontop. The command stops at once when
' startUpChecks returns False or checkCommand returns True. Exceptions from the pipe reset or the
' worker are logged through debugPrintException and never rethrown, and an
' ArgumentOutOfRangeException also shows an initialisation message box.
Imports ardLibraries
Imports ardDrainage
Imports System.Windows.Forms
Imports Teigha.Runtime
Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports Teigha.Colors
Imports modelViewerSuite.My.Forms
Imports Bricscad.ApplicationServices
Imports Bricscad.EditorInput
Imports Bricscad.Runtime
Imports Teigha.BoundaryRepresentation
Imports Teigha.Branding
Imports CivSiteDesign

Partial Public Class clsAutocadCommands

    ''' <summary>
    ''' The attribute string is the name typed at the command line, and the same literal is passed
    ''' to checkCommand below, so a rename must change both strings together.
    ''' </summary>
    <CommandMethodAttribute("arduV7AlignmentInsert")>
    Public Sub arduV7AlignmentInsert()
        '20180515
        Dim startResult As Module1.startUpResult = Module1.startUpResult.success
        ' startResult starts at success here, but after being passed to startUpChecks nothing in
        ' this Sub reads it again. The False, True, False, False flags with "|CPR" are shared with
        ' swept path and both polyline-to-coordinates commands.
        If Not startUpChecks(False, True, False, False, startResult, "|CPR") Then Exit Sub
        ' This runs only after startUpChecks passes. A True result ends the command before any
        ' pipe reference is reset or any drawing work starts.
        If ardLibraries.modStandardRoutines.checkCommand("arduV7AlignmentInsert") Then Exit Sub

        ' setPipeReference sits inside the Try, so a failure there is handled the same way as a
        ' failure in the worker, and clsACW.ontop still runs afterwards.
        Try
            ' re set any pipe reference to zero
            Call setPipeReference()
            ' do the command
            roads.arduV7AlignmentInsert(Nothing)

        Catch ex As ArgumentOutOfRangeException
            ' VB uses the first Catch that matches, so this narrower handler must stay above the
            ' general Exception handler; in the reverse order this message box could never show.
            MsgBox("Initialisation Error", MsgBoxStyle.OkOnly, "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            '20130508()
            debugPrintException(ex)
        End Try

        ' This runs after the Try block, so it runs on success and after either handled exception.
        ' It is skipped only when one of the two gate checks exits the Sub first.
        Call clsACW.ontop()

    End Sub

    ''' <summary>
    ''' Uses the same gate flags and option string as alignment insert, and the worker again
    ''' receives Nothing as its only argument.
    ''' </summary>
    <CommandMethodAttribute("arduV7SweptPath")>
    Public Sub arduV7SweptPath()
        Dim startResult As Module1.startUpResult = Module1.startUpResult.success
        If Not startUpChecks(False, True, False, False, startResult, "|CPR") Then Exit Sub
        '20180515
        If ardLibraries.modStandardRoutines.checkCommand("arduV7SweptPath") Then Exit Sub

        '20220209-view reference

        Try
            ' re set any pipe reference to zero
            Call setPipeReference()
            ' do the command
            roads.arduV7SweptPath(Nothing)

        Catch ex As ArgumentOutOfRangeException
            ' Same handling as every other gated command here: the user sees only the generic
            ' message, and the detail goes to debugPrintException.
            MsgBox("Initialisation Error", MsgBoxStyle.OkOnly, "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            '20130508()
            debugPrintException(ex)
        End Try

        Call clsACW.ontop()

    End Sub

    ''' <summary>
    ''' UsePickSet lets the command read objects selected before it started. Redraw appears only
    ''' here and on alignment create.
    ''' </summary>
    <CommandMethodAttribute("arduV7AlignmentEdit", CommandFlags.UsePickSet Or CommandFlags.Redraw)>
    Public Sub arduV7AlignmentEdit()
        '20180515
        Dim startResult As Module1.startUpResult
        ' startResult has no initialiser here, so it holds the enum's default value when passed
        ' in, unlike the commands that set success explicitly. Nothing below reads it.
        If Not startUpChecks(False, False, False, True, startResult, "|CRPS") Then Exit Sub
        If ardLibraries.modStandardRoutines.checkCommand("arduV7AlignmentEdit") Then Exit Sub

        ' The command name maps to the worker arduV7AlignmentEditP rather than a worker with the
        ' same name, so searches for the worker must include the P suffix.
        Try
            ' re set any pipe reference to zero
            Call setPipeReference()
            ' do the command
            roads.arduV7AlignmentEditP(Nothing)

        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", MsgBoxStyle.OkOnly, "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            '20130508()
            debugPrintException(ex)
        End Try

        Call clsACW.ontop()

    End Sub

    ''' <summary>
    ''' Same flag booleans as alignment edit, but the option string adds Z. The attribute gives no
    ''' CommandFlags, so it does not ask for the pick set.
    ''' </summary>
    <CommandMethodAttribute("arduV7AlignFrom3DPoly")>
    Public Sub arduV7AlignFrom3DPoly()
        '20180515
        Dim startResult As Module1.startUpResult
        If Not startUpChecks(False, False, False, True, startResult, "|CRPSZ") Then Exit Sub
        If ardLibraries.modStandardRoutines.checkCommand("arduV7AlignFrom3DPoly") Then Exit Sub

        Try
            ' re set any pipe reference to zero
            Call setPipeReference()
            ' do the command
            roads.arduV7AlignFrom3DPoly(Nothing)

        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", MsgBoxStyle.OkOnly, "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            '20130508()
            debugPrintException(ex)
        End Try

        Call clsACW.ontop()

    End Sub

    ''' <summary>
    ''' The 3D and 2D polyline commands call workers that take no arguments, unlike most commands
    ''' here, which pass Nothing.
    ''' </summary>
    <CommandMethodAttribute("arduv73dpolyToCoords")>
    Public Sub arduv73dpolyToCoords()
        Dim startResult As Module1.startUpResult = Module1.startUpResult.success
        If Not startUpChecks(False, True, False, False, startResult, "|CPR") Then Exit Sub
        If ardLibraries.modStandardRoutines.checkCommand("arduv73dpolyToCoords") Then Exit Sub
        '20180515

        Try
            ' re set any pipe reference to zero
            Call setPipeReference()
            ' do the command
            roads.arduv73dpolyToCoords()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", MsgBoxStyle.OkOnly, "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            '20130508()
            debugPrintException(ex)
        End Try

        Call clsACW.ontop()

    End Sub

    <CommandMethodAttribute("arduv72dpolyToCoords")>
    Public Sub arduv72dpolyToCoords()
        '20180515
        Dim startResult As Module1.startUpResult = Module1.startUpResult.success
        ' Same gate as arduv73dpolyToCoords. Only the worker differs.
        If Not startUpChecks(False, True, False, False, startResult, "|CPR") Then Exit Sub
        If ardLibraries.modStandardRoutines.checkCommand("arduv72dpolyToCoords") Then Exit Sub

        Try
            ' re set any pipe reference to zero
            Call setPipeReference()
            ' do the command
            roads.arduv72dpolyToCoords()

        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", MsgBoxStyle.OkOnly, "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            '20130508()
            debugPrintException(ex)
        End Try

        Call clsACW.ontop()

    End Sub

    ''' <summary>
    ''' Test table and code plotting use the True, True, False, False flag pattern. The
    ''' text-editing, house connection and triangle-listing commands further down use it too.
    ''' </summary>
    <CommandMethodAttribute("arduV7TestTable")>
    Public Sub arduV7TestTable()
        '20200923()
        Dim startResult As Module1.startUpResult = Module1.startUpResult.success
        If Not startUpChecks(True, True, False, False, startResult, "|CPR") Then Exit Sub
        If ardLibraries.modStandardRoutines.checkCommand("arduV7TestTable") Then Exit Sub

        ' The worker is roads.testTableP, whose name does not follow the command name.
        Try
            ' re set any pipe reference to zero
            Call setPipeReference()
            ' do the command
            roads.testTableP()

        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", MsgBoxStyle.OkOnly, "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            '20130508()
            debugPrintException(ex)
        End Try

        Call clsACW.ontop()

    End Sub

    <CommandMethodAttribute("arduV7CodePlotting")>
    Public Sub arduV7CodePlotting()
        Dim startResult As Module1.startUpResult = Module1.startUpResult.success
        ' Same gate as arduV7TestTable. The worker takes Nothing.
        If Not startUpChecks(True, True, False, False, startResult, "|CPR") Then Exit Sub
        '20180515
        If ardLibraries.modStandardRoutines.checkCommand("arduV7CodePlotting") Then Exit Sub

        Try
            ' re set any pipe reference to zero
            Call setPipeReference()
            ' do the command
            roads.arduV7CodePlotting(Nothing)

        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", MsgBoxStyle.OkOnly, "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            '20130508()
            debugPrintException(ex)
        End Try

        Call clsACW.ontop()

    End Sub

    ''' <summary>
    ''' All three grading commands share False, False, False, True with "|CRPZ" and accept a pick
    ''' set. Each worker name uses a lower-case v7.
    ''' </summary>
    <CommandMethodAttribute("arduV7GradingCreate", CommandFlags.UsePickSet)>
    Public Sub arduV7GradingCreate()
        '20180515
        Dim startResult As Module1.startUpResult
        If Not startUpChecks(False, False, False, True, startResult, "|CRPZ") Then Exit Sub
        If ardLibraries.modStandardRoutines.checkCommand("arduV7GradingCreate") Then Exit Sub

        Try
            ' re set any pipe reference to zero
            Call setPipeReference()
            ' do the command
            roads.arduv7GradingCreate(Nothing)
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", MsgBoxStyle.OkOnly, "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            '20130508()
            debugPrintException(ex)
        End Try

        Call clsACW.ontop()

    End Sub

    <CommandMethodAttribute("arduV7GradingEdit", CommandFlags.UsePickSet)>
    Public Sub arduV7GradingEdit()
        '20180515
        Dim startResult As Module1.startUpResult
        ' Identical gate to grading create, so preconditions for create and edit change together
        ' if either is edited.
        If Not startUpChecks(False, False, False, True, startResult, "|CRPZ") Then Exit Sub
        If ardLibraries.modStandardRoutines.checkCommand("arduV7GradingEdit") Then Exit Sub

        Try
            ' re set any pipe reference to zero
            Call setPipeReference()
            ' do the command
            roads.arduv7GradingEdit(Nothing)

        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", MsgBoxStyle.OkOnly, "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            '20130508()
            debugPrintException(ex)
        End Try

        Call clsACW.ontop()

    End Sub

    ''' <summary>
    ''' Delete is gated exactly like create and edit. Only the worker call differs.
    ''' </summary>
    <CommandMethodAttribute("arduV7GradingDelete", CommandFlags.UsePickSet)>
    Public Sub arduV7GradingDelete()
        Dim startResult As Module1.startUpResult
        If Not startUpChecks(False, False, False, True, startResult, "|CRPZ") Then Exit Sub
        If ardLibraries.modStandardRoutines.checkCommand("arduV7GradingDelete") Then Exit Sub
        '20180515

        Try
            ' re set any pipe reference to zero
            Call setPipeReference()
            ' do the command
            roads.arduv7GradingDelete(Nothing)

        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", MsgBoxStyle.OkOnly, "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            '20130508()
            debugPrintException(ex)
        End Try

        Call clsACW.ontop()

    End Sub

    ''' <summary>
    ''' Alignment create maps to arduV7AlignmentCalcsP, not a worker named for creation.
    ''' </summary>
    <CommandMethodAttribute("arduV7AlignmentCreate", CommandFlags.UsePickSet Or CommandFlags.Redraw)>
    Public Sub arduV7AlignmentCreate()
        '20180515
        Dim startResult As Module1.startUpResult
        ' Shares False, False, False, True with "|CRPS" with alignment edit, create-all and
        ' delete.
        If Not startUpChecks(False, False, False, True, startResult, "|CRPS") Then Exit Sub
        If ardLibraries.modStandardRoutines.checkCommand("arduV7AlignmentCreate") Then Exit Sub

        Try
            ' re set any pipe reference to zero
            Call setPipeReference()
            ' do the command
            roads.arduV7AlignmentCalcsP(Nothing)

        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", MsgBoxStyle.OkOnly, "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            '20130508()
            debugPrintException(ex)
        End Try

        Call clsACW.ontop()

    End Sub

    ''' <summary>
    ''' Create-all accepts the pick set, but unlike single create it is not flagged Redraw.
    ''' </summary>
    <CommandMethodAttribute("arduV7AlignmentCreateAll", CommandFlags.UsePickSet)>
    Public Sub arduV7AlignmentCreateAll()
        '20180515
        Dim startResult As Module1.startUpResult
        If Not startUpChecks(False, False, False, True, startResult, "|CRPS") Then Exit Sub
        If ardLibraries.modStandardRoutines.checkCommand("arduV7AlignmentCreateAll") Then Exit Sub

        Try
            ' re set any pipe reference to zero
            Call setPipeReference()
            ' do the command
            roads.arduV7AlignmentCreateAll(Nothing)

        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", MsgBoxStyle.OkOnly, "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            '20130508()
            debugPrintException(ex)
        End Try

        Call clsACW.ontop()

    End Sub

    ''' <summary>
    ''' Has no startUpChecks or checkCommand gate, so every call runs setPipeReference and the
    ''' worker. Unlike its neighbours, it does not call clsACW.ontop afterwards.
    ''' </summary>
    <CommandMethodAttribute("arduv7listEntityNames")>
    Public Sub arduv7listEntityNames()
        '20180515

        Try
            ' re set any pipe reference to zero
            Call setPipeReference()
            ' do the command
            roads.arduv7listEntityNames()

        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", MsgBoxStyle.OkOnly, "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            '20130508()
            debugPrintException(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Ungated like arduv7listEntityNames, but it still ends with clsACW.ontop.
    ''' </summary>
    <CommandMethodAttribute("trythis")>
    Public Sub trythis()
        '20180515

        Try
            ' re set any pipe reference to zero
            Call setPipeReference()
            ' do the command
            roads.trythis()


        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", MsgBoxStyle.OkOnly, "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            '20130508()
            debugPrintException(ex)
        End Try

        Call clsACW.ontop()

    End Sub

    ''' <summary>
    ''' Unlike the other Nothing-taking workers, arduV7AlignmentDeleteP is given a second string
    ''' argument.
    ''' </summary>
    <CommandMethodAttribute("arduV7AlignmentDelete")>
    Public Sub arduV7AlignmentDelete()
        '20180515
        Dim startResult As Module1.startUpResult
        If Not startUpChecks(False, False, False, True, startResult, "|CRPS") Then Exit Sub
        If ardLibraries.modStandardRoutines.checkCommand("arduV7AlignmentDelete") Then Exit Sub

        Try
            ' re set any pipe reference to zero
            Call setPipeReference()
            ' do the command
            roads.arduV7AlignmentDeleteP(Nothing, "")

        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", MsgBoxStyle.OkOnly, "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            '20130508()
            debugPrintException(ex)
        End Try

        Call clsACW.ontop()

    End Sub

    ''' <summary>
    ''' Has no gate checks, no pipe reset and no Try block. An exception from roads.arduFormViewer
    ''' propagates out of this Sub to whatever invoked the command.
    ''' </summary>
    <CommandMethodAttribute("arduFormViewer")>
    Public Sub arduFormViewer()


        roads.arduFormViewer()

    End Sub

    ''' <summary>
    ''' Same bare pattern as arduFormViewer: nothing is checked, reset or caught here.
    ''' </summary>
    <CommandMethodAttribute("arduTest")>
    Public Sub arduTest()


        roads.arduTest()

    End Sub

    ''' <summary>
    ''' The upper-case name is registered as written. checkCommand receives the identical literal,
    ''' so keep the two strings the same.
    ''' </summary>
    <CommandMethodAttribute("ARDUV7EDITMSHSTANDARD")>
    Public Sub ARDUV7EDITMSHSTANDARD()
        Dim startResult As Module1.startUpResult = Module1.startUpResult.success
        If Not startUpChecks(True, True, False, False, startResult, "|CPR") Then Exit Sub
        If ardLibraries.modStandardRoutines.checkCommand("ARDUV7EDITMSHSTANDARD") Then Exit Sub
        '20180515

        Try
            ' re set any pipe reference to zero
            Call setPipeReference()
            ' do the command
            roads.arduv7EditMshStandardP(Nothing)

        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", MsgBoxStyle.OkOnly, "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            '20130508()
            debugPrintException(ex)
        End Try

        Call clsACW.ontop()

    End Sub

    <CommandMethodAttribute("ARDUV7EDITDRAINSPITSTXT")>
    Public Sub ARDUV7EDITDRAINSPITSTXT()
        Dim startResult As Module1.startUpResult = Module1.startUpResult.success
        ' Same True, True, False, False gate as the other text-editing commands. The worker name
        ' ends in a lower-case p.
        If Not startUpChecks(True, True, False, False, startResult, "|CPR") Then Exit Sub
        If ardLibraries.modStandardRoutines.checkCommand("ARDUV7EDITDRAINSPITSTXT") Then Exit Sub
        '20180515

        Try
            ' re set any pipe reference to zero
            Call setPipeReference()
            ' do the command
            roads.ARDUV7EDITDRAINSPITSTXTp(Nothing)

        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", MsgBoxStyle.OkOnly, "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            '20130508()
            debugPrintException(ex)
        End Try

        Call clsACW.ontop()

    End Sub

    <CommandMethodAttribute("ARDUV7EDITDRAINSPIPESTXT")>
    Public Sub ARDUV7EDITDRAINSPIPESTXT()
        Dim startResult As Module1.startUpResult = Module1.startUpResult.success
        ' Mirrors the pits text command line for line. Only the worker differs.
        If Not startUpChecks(True, True, False, False, startResult, "|CPR") Then Exit Sub
        If ardLibraries.modStandardRoutines.checkCommand("ARDUV7EDITDRAINSPIPESTXT") Then Exit Sub
        '20180515

        Try
            ' re set any pipe reference to zero
            Call setPipeReference()
            ' do the command
            roads.ARDUV7EDITDRAINSPIPESTXTp(Nothing)

        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", MsgBoxStyle.OkOnly, "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            '20130508()
            debugPrintException(ex)
        End Try

        Call clsACW.ontop()

    End Sub

    ''' <summary>
    ''' The only command here whose worker lives on drains rather than roads. It still resets the
    ''' pipe reference first and takes no arguments.
    ''' </summary>
    <CommandMethodAttribute("arduv7EditHouseConInitialLevel")>
    Public Sub arduv7EditHouseConInitialLevel()
        '20180515
        Dim startResult As Module1.startUpResult = Module1.startUpResult.success
        If Not startUpChecks(True, True, False, False, startResult, "|CPR") Then Exit Sub
        If ardLibraries.modStandardRoutines.checkCommand("arduv7EditHouseConInitialLevel") Then Exit Sub

        Try
            ' re set any pipe reference to zero
            Call setPipeReference()
            ' do the command
            drains.arduv7EditHouseConInitialLevel()

        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", MsgBoxStyle.OkOnly, "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            '20130508()
            debugPrintException(ex)
        End Try

        Call clsACW.ontop()

    End Sub

    ''' <summary>
    ''' Gated like the table and text commands. The worker roads.listTri receives Nothing.
    ''' </summary>
    <CommandMethodAttribute("arduv7ListTri")>
    Public Sub arduv7ListTri()
        '20180515
        Dim startResult As Module1.startUpResult = Module1.startUpResult.success
        If Not startUpChecks(True, True, False, False, startResult, "|CPR") Then Exit Sub
        If ardLibraries.modStandardRoutines.checkCommand("arduv7ListTri") Then Exit Sub

        Try
            ' re set any pipe reference to zero
            Call setPipeReference()
            ' do the command
            roads.listTri(Nothing)

        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", MsgBoxStyle.OkOnly, "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            '20130508()
            debugPrintException(ex)
        End Try

        Call clsACW.ontop()

    End Sub

End Class

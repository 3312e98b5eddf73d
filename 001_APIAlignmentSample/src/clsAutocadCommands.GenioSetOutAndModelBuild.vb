Option Compare Text

Imports ardLibraries

Imports Civil3DJigsZModelling.JigFunctions
Imports System.Windows.Forms
Imports Civil3DJigsZModelling
Imports ardLibraries.modStandardRoutines
Imports ardLibraries.roadRoutines
Imports ardLibraries.modProjectionRoutines
Imports ardLibraries.modAlignment
Imports ardLibraries.modPublics.zdat
Imports ardLibraries.modVertexData
Imports ardLibraries.modAlignmentData
Imports ardLibraries.modRoadData
Imports ardLibraries.modDrawing
Imports ardLibraries.modLineRoutines
Imports ardLibraries.modXDataRoutines
Imports Draw = Teigha.DatabaseServices
Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports Teigha.ApplicationServices

Partial Public Class clsAutocadCommands




    ''' <summary>
    ''' Each command in this class follows one shape: startUpChecks must pass, then checkCommand
    ''' must return False, then the roads call runs inside a Try so that no exception leaves the
    ''' command, and finally clsACW.ontop runs. The four flags, the startUpResult and the option
    ''' string are passed through unchanged. When adding a command, copy the arguments of a similar
    ''' one rather than guessing them.
    ''' </summary>
    <Teigha.Runtime.CommandMethod("arduV7MXGenio")>
    Public Sub arduV7MXGenio()
        ' This command and the other plain output commands pass the enum member
        ' startUpResult.success directly, not a local variable. Commands that need "|CRPZ" or
        ' "|CRPS" declare a local startResult at its default instead.
        If startUpChecks(False, False, False, False, startUpResult.success, "|CPR") = False Then Return

        ' A True result from checkCommand ends the command before any reference setup, so neither
        ' the roads call nor clsACW.ontop runs.
        If checkCommand("arduV7MXGenio") Then Exit Sub
        Try
            setPipeReference()
            ' setPipeReference is called first so that roads has its reference in place before the
            ' command body uses it. Most commands here pass Nothing as their only argument.
            roads.arduV7MXGenio(Nothing)
        Catch ex As ArgumentOutOfRangeException

            ' Only an ArgumentOutOfRangeException is shown to the user, as an initialisation
            ' failure. Every other exception is only logged by debugPrintException.
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)


        Catch ex As Exception

            debugPrintException(ex)

        End Try

        ' This sits after End Try, so it runs after success and after any caught exception, but
        ' not after an early return from the start-up or command checks.
        clsACW.ontop()
        Exit Sub


    End Sub

    <Teigha.Runtime.CommandMethodAttribute("arduV7WriteV39Files")>
    Public Sub arduV7WriteV39Files()
        ' Like arduV7MXGenio, this uses all four flags False with "|CPR".
        If startUpChecks(False, False, False, False, startUpResult.success, "|CPR") = False Then Return
        If checkCommand("arduV7WriteV39Files") = True Then Exit Sub
        Try
            setPipeReference()
            roads.arduV7WriteV39Files(Nothing)
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try

        clsACW.ontop()
        Exit Sub


    End Sub


    <Teigha.Runtime.CommandMethodAttribute("arduv7HighWayPointNumbering")>
    Public Sub arduv7HighWayPointNumbering()
        ' The first two flags are True here, unlike the Genio and V39 commands above, which pass
        ' all four as False.
        If startUpChecks(True, True, False, False, startUpResult.success, "|CPR") = False Then Return

        If checkCommand("arduv7HighWayPointNumbering") = True Then Exit Sub
        Try
            setPipeReference()
            roads.arduv7HighWayPointNumbering(Nothing)

        Catch ex As ArgumentOutOfRangeException

            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)


        Catch ex As Exception

            debugPrintException(ex)

        End Try

        clsACW.ontop()
        Exit Sub


    End Sub

    <Teigha.Runtime.CommandMethodAttribute("arduv7SetOut")>
    Public Sub arduv7SetOut()
        If startUpChecks(True, True, False, False, startUpResult.success, "|CPR") = False Then Return
        If checkCommand("arduv7SetOut") = True Then Exit Sub
        Try
            setPipeReference()
            ' This command has no clsACW.ontop call after its Try, unlike its neighbours.
            roads.arduv7SetOut(Nothing)

        Catch ex As ArgumentOutOfRangeException

            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)


        Catch ex As Exception

            debugPrintException(ex)

        End Try

    End Sub

    <Teigha.Runtime.CommandMethodAttribute("arduv7ReadRomanianAlignment")>
    Public Sub arduv7ReadRomanianAlignment()
        ' This uses the same checks as arduV7MXGenio: four False flags, success and "|CPR".
        If startUpChecks(False, False, False, False, startUpResult.success, "|CPR") = False Then Return

        If checkCommand("arduv7ReadRomanianAlignment") = True Then Exit Sub
        Try
            setPipeReference()
            roads.arduv7ReadRomanianAlignment(Nothing)

        Catch ex As ArgumentOutOfRangeException

            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)


        Catch ex As Exception

            debugPrintException(ex)

        End Try

        clsACW.ontop()
        Exit Sub


    End Sub

    <Teigha.Runtime.CommandMethodAttribute("arduv7Save2DPlan")>
    Public Sub arduv7Save2DPlan()

        ' Save2DPlan and SaveSegmentedPlan share (True, True, False, False, success, "|CPR").
        If startUpChecks(True, True, False, False, startUpResult.success, "|CPR") = False Then Return

        If checkCommand("arduv7Save2DPlan") = True Then Exit Sub
        Try
            setPipeReference()
            roads.arduv7Save2DPlan(Nothing)

        Catch ex As ArgumentOutOfRangeException

            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)


        Catch ex As Exception

            debugPrintException(ex)

        End Try

        clsACW.ontop()
        Exit Sub


    End Sub

    <Teigha.Runtime.CommandMethodAttribute("arduv7SaveSegmentedPlan")>
    Public Sub arduv7SaveSegmentedPlan()

        If startUpChecks(True, True, False, False, startUpResult.success, "|CPR") = False Then Return
        If checkCommand("arduv7SaveSegmentedPlan") = True Then Exit Sub
        Try
            setPipeReference()
            ' This roads method takes no argument, unlike arduv7Save2DPlan, which passes Nothing.
            roads.arduv7SaveSegmentedPlan()

        Catch ex As ArgumentOutOfRangeException

            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)


        Catch ex As Exception

            debugPrintException(ex)

        End Try

        clsACW.ontop()
        Exit Sub


    End Sub

    <Teigha.Runtime.CommandMethodAttribute("arduv7SuperAlign")>
    Public Sub arduv7SuperAlign()

        Dim startResult As startUpResult
        ' Only the fourth flag is set here, together with "|CRPZ", a combination used by no other
        ' command in this file.
        If startUpChecks(False, False, False, True, startResult, "|CRPZ") = False Then Return
        If checkCommand("arduv7SuperAlign") = True Then Exit Sub
        Try
            setPipeReference()
            roads.arduv7SuperAlign(Nothing)

        Catch ex As ArgumentOutOfRangeException

            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)


        Catch ex As Exception

            debugPrintException(ex)

        End Try

        clsACW.ontop()
        Exit Sub


    End Sub

    <Teigha.Runtime.CommandMethodAttribute("arduv7PBNewCuldesacs")>
    Public Sub arduv7PBNewCuldesacs()

        Dim startResult As startUpResult
        If startUpChecks(True, True, False, False, startResult, "|CRPZ") = False Then Return
        If checkCommand("arduv7PBNewCuldesacs") = True Then Exit Sub
        Try
            setPipeReference()
            ' The second argument is an empty string; arduv7PBKnuckles makes the same call
            ' pattern.
            roads.arduv7PBNewCuldesacs(Nothing, "")
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try

        clsACW.ontop()
        Exit Sub


    End Sub

    <Teigha.Runtime.CommandMethodAttribute("arduv7ModelBuildV9")>
    Public Sub arduv7ModelBuildV9()

        Dim startResult As startUpResult
        If startUpChecks(True, True, False, False, startResult, "|CRPZ") = False Then Return
        If checkCommand("arduv7ModelBuildV9") = True Then Exit Sub
        Try
            setPipeReference()
            ' "DESIGN" selects the variant of the shared model build. arduv7ModelBuildV9DATUM
            ' calls the same method with "DATUM".
            roads.arduv7ModelBuildV9("DESIGN", Nothing)
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try

        clsACW.ontop()
        Exit Sub


    End Sub


    <Teigha.Runtime.CommandMethodAttribute("arduv7SuperTableMaker")>
    Public Sub arduv7SuperTableMaker()

        ' This uses the plain "|CPR" checks with the first two flags set, as do CheckShift,
        ' KerbReport, Colors and the DATUM model build.
        If startUpChecks(True, True, False, False, startUpResult.success, "|CPR") = False Then Return
        If checkCommand("arduv7SuperTableMaker") = True Then Exit Sub
        Try
            setPipeReference()
            roads.arduv7SuperTableMaker(Nothing)
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try

        clsACW.ontop()
        Exit Sub


    End Sub


    <Teigha.Runtime.CommandMethodAttribute("arduv7ModelBuildV9DATUM")>
    Public Sub arduv7ModelBuildV9DATUM()

        If startUpChecks(True, True, False, False, startUpResult.success, "|CPR") = False Then Return
        If checkCommand("arduv7ModelBuildV9DATUM") = True Then Exit Sub
        Try
            setPipeReference()
            ' This reaches the same roads method as arduv7ModelBuildV9 but with "DATUM". It also
            ' differs in its start-up checks: it passes success and "|CPR" instead of a default
            ' local and "|CRPZ".
            roads.arduv7ModelBuildV9("DATUM", Nothing)
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try

        clsACW.ontop()
        Exit Sub


    End Sub


    <Teigha.Runtime.CommandMethodAttribute("arduv7CheckShift")>
    Public Sub arduv7CheckShift()

        ' CheckShift and KerbReport share identical checks and differ only in the roads method
        ' they reach.
        If startUpChecks(True, True, False, False, startUpResult.success, "|CPR") = False Then Return
        If checkCommand("arduv7CheckShift") = True Then Exit Sub
        Try
            setPipeReference()
            roads.arduv7CheckShift(Nothing)
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try

        clsACW.ontop()
        Exit Sub


    End Sub
    <Teigha.Runtime.CommandMethodAttribute("arduv7KerbReport")>
    Public Sub arduv7KerbReport()

        If startUpChecks(True, True, False, False, startUpResult.success, "|CPR") = False Then Return
        If checkCommand("arduv7KerbReport") = True Then Exit Sub
        Try
            setPipeReference()
            roads.arduv7KerbReport(Nothing)
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try

        clsACW.ontop()
        Exit Sub


    End Sub
    <Teigha.Runtime.CommandMethodAttribute("arduv7KBCreateEdit")>
    Public Sub arduv7KBCreateEdit()

        Dim startResult As startUpResult
        ' KBCreateEdit, PBKnuckles and easeProperties use the same (True, True, False, False,
        ' local default, "|CRPZ") checks as PBNewCuldesacs.
        If startUpChecks(True, True, False, False, startResult, "|CRPZ") = False Then Return
        If checkCommand("arduv7KBCreateEdit") = True Then Exit Sub
        Try
            setPipeReference()
            roads.arduv7KBCreateEdit(Nothing)
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try

        clsACW.ontop()
        Exit Sub


    End Sub
    <Teigha.Runtime.CommandMethodAttribute("arduv7PBKnuckles")>
    Public Sub arduv7PBKnuckles()

        Dim startResult As startUpResult
        If startUpChecks(True, True, False, False, startResult, "|CRPZ") = False Then Return
        If checkCommand("arduv7PBKnuckles") = True Then Exit Sub
        Try
            setPipeReference()
            ' The empty string in the second argument matches the call in arduv7PBNewCuldesacs.
            roads.arduv7PBKnuckles(Nothing, "")
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try

        clsACW.ontop()
        Exit Sub


    End Sub

    <Teigha.Runtime.CommandMethodAttribute("arduv7EditApplicationFiles")>
    Public Sub arduv7EditApplicationFiles()

        If startUpChecks(True, True, False, False, startUpResult.success, "|CPR") = False Then Return

        If checkCommand("arduv7EditApplicationFiles") = True Then Exit Sub
        Try
            ' This is the only guarded command in the file that skips setPipeReference before its
            ' roads call.
            roads.arduv7EditApplicationFiles(Nothing)

        Catch ex As ArgumentOutOfRangeException

            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)


        Catch ex As Exception

            debugPrintException(ex)

        End Try

        clsACW.ontop()
        Exit Sub


    End Sub
    <Teigha.Runtime.CommandMethodAttribute("arduv7PlotProfiles")>
    Public Sub arduv7PlotProfiles()
        Dim startResult As startUpResult
        ' Only the fourth flag is set here, with "|CRPS", the option string used by most surface
        ' tools elsewhere in the class.
        If startUpChecks(False, False, False, True, startResult, "|CRPS") = False Then Return

        If checkCommand("arduv7PlotProfiles") = True Then Exit Sub

        ' check for imperial alignment
        If Trim(alignmentname1) <> "" Then
            ' alignmentname1 holds entries separated by "|". For example "Road1|A12I" splits into
            ' "Road1" and "A12I".
            Dim ss() = Split(alignmentname1, "|")
            For Each s In ss
                ' Only entries whose trimmed first character is "A" are scanned. Under Option
                ' Compare Text this test is case-insensitive, so a leading "a" also qualifies.
                If Mid(Trim(s), 1, 1) = "A" Then
                    ' get alignment
                    Dim ss1 = s
                    ' The untrimmed entry is scanned from its first character. Tracing "A12I":
                    ' positions 1 to 3 hold "A", "1" and "2", and position 4 matches "I". Because
                    ' the comparison is text-based, a lowercase "i" anywhere in the entry matches
                    ' as well.
                    For lll = 1 To Len(ss1)
                        If Mid(ss1, lll, 1) = "I" Then
                            ' This only ever sets Imperial and never resets the units. Exit For
                            ' leaves only the character loop, so the outer loop goes on to the
                            ' remaining entries.
                            zdat.myDefaults.mUnits = "Imperial"
                            Exit For
                        End If
                    Next lll
                End If

            Next

        End If

        Try
            setPipeReference()
            ' The pipe list is built after the reference is set and before plotting starts. That
            ' order keeps the profile plot working from the current pipes.
            pipeCollectionGlobal.listPipes()

            roads.arduv7PlotProfiles(Nothing)

        Catch ex As ArgumentOutOfRangeException

            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)


        Catch ex As Exception

            debugPrintException(ex)

        End Try

        clsACW.ontop()
        Exit Sub


    End Sub
    <Teigha.Runtime.CommandMethodAttribute("arduv7Colors")>
    Public Sub arduv7Colors()
        If startUpChecks(True, True, False, False, startUpResult.success, "|CPR") = False Then Return

        If checkCommand("arduv7Colors") = True Then Exit Sub
        Try
            setPipeReference()
            ' Like arduv7SaveSegmentedPlan, this roads call takes no argument.
            roads.arduv7Colors()

        Catch ex As ArgumentOutOfRangeException

            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)


        Catch ex As Exception

            debugPrintException(ex)

        End Try

        clsACW.ontop()
        Exit Sub


    End Sub
    <Teigha.Runtime.CommandMethodAttribute("arduv7easeProperties")>
    Public Sub arduv7easeProperties()

        Dim startResult As startUpResult
        ' The checks are the same as for arduv7KBCreateEdit.
        If startUpChecks(True, True, False, False, startResult, "|CRPZ") = False Then Return
        If checkCommand("arduv7easeProperties") = True Then Exit Sub
        Try
            setPipeReference()
            roads.arduv7easeProperties(Nothing)

        Catch ex As ArgumentOutOfRangeException

            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)


        Catch ex As Exception

            debugPrintException(ex)

        End Try

        clsACW.ontop()
        Exit Sub


    End Sub

    <Teigha.Runtime.CommandMethodAttribute("arduALLOFF")>
    Public Sub arduALLOFF()
        ' This has no start-up checks, no checkCommand and no Try, so any exception from
        ' roads.arduALLOFF passes straight to the host.
        roads.arduALLOFF()
        Exit Sub


    End Sub

    <Teigha.Runtime.CommandMethodAttribute("arduALLON")>
    Public Sub arduALLON()

        ' This is unguarded in the same way as arduALLOFF. It runs without start-up checks, and
        ' exceptions are not caught here.
        roads.arduALLON()
        Exit Sub


    End Sub

End Class

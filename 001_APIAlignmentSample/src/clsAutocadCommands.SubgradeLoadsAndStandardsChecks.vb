' Registers AutoCAD commands that each run the same guard sequence and then hand the work to a
' matching method on the shared roads object. Each command first calls startUpChecks and returns
' early if it fails. All but one then call checkCommand with the command's own name and stop if it
' returns True. Next comes setPipeReference, and only then the roads call. Errors from setup or
' dispatch are caught inside the command, and ontop runs afterwards. Option Compare Text makes
' string comparisons written in this file case-insensitive.
Option Compare Text

Imports Teigha.DatabaseServices
Imports Teigha.Runtime

Imports Autodesk
Imports Autodesk.AutoCAD
Imports Autodesk.Aec.PropertyData.DatabaseServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Runtime

Imports ardLibraries.modStandardRoutines
Imports ardLibraries
Imports ardLibraries.clsACW
Imports ardLibraries.clsMessageOptions
Imports Autodesk.AutoCAD.EditorInput
Imports ardLibraries.modDataExtraction
Imports Autodesk.AutoCAD.Colors

Partial Public Class clsAutocadCommands

    ''' <summary>
    ''' The CommandMethod attribute registers this Sub under the quoted name, so AutoCAD calls it
    ''' when that command is issued. The same literal is repeated in the checkCommand call below, so
    ''' a rename must change both strings.
    ''' </summary>
    <CommandMethod("arduv7LoadSubgradeSlopes")>
    Public Sub arduv7LoadSubgradeSlopes()

        ' startResult is seeded with success and then handed to startUpChecks. Nothing later in
        ' this Sub reads it.
        Dim startResult As startUpResult = startUpResult.success
        ' A False result ends the command before setPipeReference or roads are touched. This path
        ' also skips ontop, because the Exit Sub comes before it.
        If startUpChecks(True, True, False, False, startResult, "|CPR") = False Then Exit Sub

        ' A True result from checkCommand stops the command at this point, before anything inside
        ' the Try block runs, so ontop is skipped here too.
        If ardLibraries.modStandardRoutines.checkCommand("arduv7LoadSubgradeSlopes") Then Exit Sub

        Try
            ' setPipeReference sits inside the Try, so a failure while it runs is caught and
            ' logged the same way as a failure in the roads call. It always runs before the
            ' dispatch.
            setPipeReference()

            ' The roads method receives Nothing as its one argument. The depths and vary commands
            ' below call their roads methods with no argument at all.
            roads.arduv7LoadSubgradeSlopes(Nothing)

        Catch ex As ArgumentOutOfRangeException
            ' This Catch must stay ahead of the System.Exception one. Visual Basic takes the first
            ' Catch whose type matches, and ArgumentOutOfRangeException derives from
            ' System.Exception, so swapping the two would stop this message box from ever showing.
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)

        Catch ex As System.Exception

            ' Any other exception is only passed to debugPrintException, with nothing shown to the
            ' user. Control then falls through to ontop.
            debugPrintException(ex)

        End Try

        ' This line is reached after normal completion and after either Catch, but not after an
        ' early Exit Sub from the two guards.
        ontop()

    End Sub

    <CommandMethod("arduv7LoadSubgradeDepths")>
    Public Sub arduv7LoadSubgradeDepths()

        Dim startResult As startUpResult = startUpResult.success
        If startUpChecks(True, True, False, False, startResult, "|CPR") = False Then Exit Sub

        If ardLibraries.modStandardRoutines.checkCommand("arduv7LoadSubgradeDepths") Then Exit Sub

        Try
            setPipeReference()

            ' This roads call passes no argument, unlike the slopes command above.
            roads.arduv7LoadSubgradeDepths()

        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)

        Catch ex As System.Exception

            debugPrintException(ex)

        End Try

        ontop()

    End Sub


    <CommandMethod("arduv7LoadSubgradeVary")>
    Public Sub arduv7LoadSubgradeVary()

        Dim startResult As startUpResult = startUpResult.success
        If startUpChecks(True, True, False, False, startResult, "|CPR") = False Then Exit Sub

        If ardLibraries.modStandardRoutines.checkCommand("arduv7LoadSubgradeVary") Then Exit Sub

        Try
            setPipeReference()

            ' As with the depths command, roads is called without an argument. The guard and catch
            ' sequence around it is the same.
            roads.arduv7LoadSubgradeVary()

        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)

        Catch ex As System.Exception

            debugPrintException(ex)

        End Try

        ontop()

    End Sub

    <CommandMethod("arduv7PBSectionR")>
    Public Sub arduv7PBSectionR()

        Dim startResult As startUpResult = startUpResult.success
        If startUpChecks(True, True, False, False, startResult, "|CPR") = False Then Exit Sub

        If ardLibraries.modStandardRoutines.checkCommand("arduv7PBSectionR") Then Exit Sub

        Try
            setPipeReference()

            ' Only the command name and the roads method differ from the subgrade commands. The
            ' guard flags, the option string and the error handling are the same.
            roads.arduv7PBSectionR(Nothing)

        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)

        Catch ex As System.Exception

            debugPrintException(ex)

        End Try

        ontop()

    End Sub

    <CommandMethod("arduv7PBStringR")>
    Public Sub arduv7PBStringR()

        Dim startResult As startUpResult = startUpResult.success
        If startUpChecks(True, True, False, False, startResult, "|CPR") = False Then Exit Sub

        If ardLibraries.modStandardRoutines.checkCommand("arduv7PBStringR") Then Exit Sub

        Try
            setPipeReference()

            roads.arduv7PBStringR(Nothing)

        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)

        Catch ex As System.Exception

            debugPrintException(ex)

        End Try

        ontop()

    End Sub

    ''' <summary>
    ''' Apart from its name and its roads call, this body matches the other commands that use the
    ''' |CPR option string. A change to the shared pattern has to be repeated in each copy.
    ''' </summary>
    <CommandMethod("arduv7ToggleTotalModelLineDrawing")>
    Public Sub arduv7ToggleTotalModelLineDrawing()

        Dim startResult As startUpResult = startUpResult.success
        If startUpChecks(True, True, False, False, startResult, "|CPR") = False Then Exit Sub

        If ardLibraries.modStandardRoutines.checkCommand("arduv7ToggleTotalModelLineDrawing") Then Exit Sub

        Try
            setPipeReference()

            roads.arduv7ToggleTotalModelLineDrawing(Nothing)

        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)

        Catch ex As System.Exception

            debugPrintException(ex)

        End Try

        ontop()

    End Sub

    ''' <summary>
    ''' This command and arduv7AutoModelAutoUpdateON below are separate commands. Each calls its own
    ''' roads method instead of passing a flag to a shared one.
    ''' </summary>
    <CommandMethod("arduv7AutoModelAutoUpdateOFF")>
    Public Sub arduv7AutoModelAutoUpdateOFF()

        Dim startResult As startUpResult = startUpResult.success
        If startUpChecks(True, True, False, False, startResult, "|CPR") = False Then Exit Sub

        If ardLibraries.modStandardRoutines.checkCommand("arduv7AutoModelAutoUpdateOFF") Then Exit Sub

        Try
            setPipeReference()

            roads.arduv7AutoModelAutoUpdateOFF(Nothing)

        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)

        Catch ex As System.Exception

            debugPrintException(ex)

        End Try

        ontop()

    End Sub

    ''' <summary>
    ''' This is the counterpart of the OFF command above, with an identical guard sequence and a
    ''' different roads method.
    ''' </summary>
    <CommandMethod("arduv7AutoModelAutoUpdateON")>
    Public Sub arduv7AutoModelAutoUpdateON()

        Dim startResult As startUpResult = startUpResult.success
        If startUpChecks(True, True, False, False, startResult, "|CPR") = False Then Exit Sub

        If ardLibraries.modStandardRoutines.checkCommand("arduv7AutoModelAutoUpdateON") Then Exit Sub

        Try
            setPipeReference()

            roads.arduv7AutoModelAutoUpdateON(Nothing)

        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)

        Catch ex As System.Exception

            debugPrintException(ex)

        End Try

        ontop()

    End Sub

    <CommandMethod("arduv7FindInter")>
    Public Sub arduv7FindInter()

        ' startResult is declared without an initializer, so it holds the enum's default value
        ' rather than an explicit success when it reaches startUpChecks.
        Dim startResult As startUpResult
        ' The option string here is |CRPZ rather than |CPR. The four Boolean arguments are the
        ' same as in the |CPR commands.
        If startUpChecks(True, True, False, False, startResult, "|CRPZ") = False Then Exit Sub

        If ardLibraries.modStandardRoutines.checkCommand("arduv7FindInter") Then Exit Sub

        Try
            setPipeReference()

            roads.arduv7FindInter(Nothing)

        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)

        Catch ex As System.Exception

            debugPrintException(ex)

        End Try

        ontop()

    End Sub

    <CommandMethod("arduv7PBVertR")>
    Public Sub arduv7PBVertR()

        Dim startResult As startUpResult = startUpResult.success
        If startUpChecks(True, True, False, False, startResult, "|CPR") = False Then Exit Sub

        If ardLibraries.modStandardRoutines.checkCommand("arduv7PBVertR") Then Exit Sub

        Try
            setPipeReference()

            roads.arduv7PBVertR(Nothing)

        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)

        Catch ex As System.Exception

            debugPrintException(ex)

        End Try

        ontop()

    End Sub

    <CommandMethod("arduv7PBEnvR")>
    Public Sub arduv7PBEnvR()

        Dim startResult As startUpResult = startUpResult.success
        If startUpChecks(True, True, False, False, startResult, "|CPR") = False Then Exit Sub

        If ardLibraries.modStandardRoutines.checkCommand("arduv7PBEnvR") Then Exit Sub

        Try
            setPipeReference()

            roads.arduv7PBEnvR(Nothing)

        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)

        Catch ex As System.Exception

            debugPrintException(ex)

        End Try

        ontop()

    End Sub

    <CommandMethod("arduv7ShowErrorForm")>
    Public Sub arduv7ShowErrorForm()

        Dim startResult As startUpResult = startUpResult.success
        ' No checkCommand call follows. Once startUpChecks passes, this command goes straight to
        ' setPipeReference and the roads call.
        If startUpChecks(True, True, False, False, startResult, "|CPR") = False Then Exit Sub


        Try
            setPipeReference()

            roads.arduv7ShowErrorForm(Nothing)

        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)

        Catch ex As System.Exception

            debugPrintException(ex)

        End Try

        ontop()

    End Sub

    <CommandMethod("arduv7shiftListing")>
    Public Sub arduv7shiftListing()

        Dim startResult As startUpResult = startUpResult.success
        If startUpChecks(True, True, False, False, startResult, "|CPR") = False Then Exit Sub

        If ardLibraries.modStandardRoutines.checkCommand("arduv7shiftListing") Then Exit Sub

        Try
            setPipeReference()

            ' The dispatch passes Nothing, as in most commands here. The surrounding checks are
            ' unchanged.
            roads.arduv7shiftListing(Nothing)

        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)

        Catch ex As System.Exception

            debugPrintException(ex)

        End Try

        ontop()

    End Sub

    ''' <summary>
    ''' The command name is written with an upper-case V. The checkCommand call and the roads method
    ''' use that spelling too.
    ''' </summary>
    <CommandMethod("arduV7writeOutTransferStrings")>
    Public Sub arduV7writeOutTransferStrings()

        Dim startResult As startUpResult = startUpResult.success
        If startUpChecks(True, True, False, False, startResult, "|CPR") = False Then Exit Sub

        If ardLibraries.modStandardRoutines.checkCommand("arduV7writeOutTransferStrings") Then Exit Sub

        Try
            setPipeReference()

            roads.arduV7writeOutTransferStrings(Nothing)

        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)

        Catch ex As System.Exception

            debugPrintException(ex)

        End Try

        ontop()

    End Sub

    <CommandMethod("arduv7DrainMatchingModels")>
    Public Sub arduv7DrainMatchingModels()

        Dim startResult As startUpResult = startUpResult.success
        If startUpChecks(True, True, False, False, startResult, "|CPR") = False Then Exit Sub

        If ardLibraries.modStandardRoutines.checkCommand("arduv7DrainMatchingModels") Then Exit Sub

        Try
            setPipeReference()

            ' Same guard and dispatch sequence. Only the name passed to checkCommand and the roads
            ' method called are specific to this command.
            roads.arduv7DrainMatchingModels(Nothing)

        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)

        Catch ex As System.Exception

            debugPrintException(ex)

        End Try

        ontop()

    End Sub

    <CommandMethod("arduv7DrainBatters")>
    Public Sub arduv7DrainBatters()

        Dim startResult As startUpResult = startUpResult.success
        If startUpChecks(True, True, False, False, startResult, "|CPR") = False Then Exit Sub

        If ardLibraries.modStandardRoutines.checkCommand("arduv7DrainBatters") Then Exit Sub

        Try
            setPipeReference()

            ' Follows the |CPR pattern. An ArgumentOutOfRangeException raised by this roads call
            ' still produces the initialisation message box.
            roads.arduv7DrainBatters(Nothing)

        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)

        Catch ex As System.Exception

            debugPrintException(ex)

        End Try

        ontop()

    End Sub

    <CommandMethod("arduv7EditTemplate")>
    Public Sub arduv7EditTemplate()

        ' startResult is again left at its default value instead of being set to success.
        Dim startResult As startUpResult
        ' The Boolean arguments run False, False, False, True, which differs from the True, True,
        ' False, False used by most commands. The option string is |CRPSZ.
        If startUpChecks(False, False, False, True, startResult, "|CRPSZ") = False Then Exit Sub

        If ardLibraries.modStandardRoutines.checkCommand("arduv7EditTemplate") Then Exit Sub

        Try
            setPipeReference()

            roads.arduv7EditTemplate(Nothing)

        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)

        Catch ex As System.Exception

            debugPrintException(ex)

        End Try

        ontop()

    End Sub


    <CommandMethod("arduv7ResetVGESettings")>
    Public Sub arduv7ResetVGESettings()

        Dim startResult As startUpResult
        ' Uses the same Boolean arguments as the template command above, but the |CRPZ option
        ' string without the S.
        If startUpChecks(False, False, False, True, startResult, "|CRPZ") = False Then Exit Sub

        If ardLibraries.modStandardRoutines.checkCommand("arduv7ResetVGESettings") Then Exit Sub

        Try
            setPipeReference()

            roads.arduv7ResetVGESettings(Nothing)

        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)

        Catch ex As System.Exception

            debugPrintException(ex)

        End Try

        ontop()

    End Sub


    ''' <summary>
    ''' arduv7PBVertR above and arduv7PBVertRCHcHECK below are separate registered commands, each
    ''' calling its own roads method.
    ''' </summary>
    <CommandMethod("arduv7PBVertRCH")>
    Public Sub arduv7PBVertRCH()

        Dim startResult As startUpResult = startUpResult.success
        If startUpChecks(True, True, False, False, startResult, "|CPR") = False Then Exit Sub

        If ardLibraries.modStandardRoutines.checkCommand("arduv7PBVertRCH") Then Exit Sub

        Try
            setPipeReference()

            roads.arduv7PBVertRCH(Nothing)

        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)

        Catch ex As System.Exception

            debugPrintException(ex)

        End Try

        ontop()

    End Sub

    ''' <summary>
    ''' The mixed-case name appears as written in the attribute, in checkCommand and in the roads
    ''' call. All three have to stay identical.
    ''' </summary>
    <CommandMethod("arduv7PBVertRCHcHECK")>
    Public Sub arduv7PBVertRCHcHECK()

        Dim startResult As startUpResult = startUpResult.success
        If startUpChecks(True, True, False, False, startResult, "|CPR") = False Then Exit Sub

        If ardLibraries.modStandardRoutines.checkCommand("arduv7PBVertRCHcHECK") Then Exit Sub

        Try
            setPipeReference()

            roads.arduv7PBVertRCHcHECK(Nothing)

        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)

        Catch ex As System.Exception

            debugPrintException(ex)

        End Try

        ontop()

    End Sub

    <CommandMethod("arduv7StandardsChecker")>
    Public Sub arduv7StandardsChecker()

        Dim startResult As startUpResult = startUpResult.success
        ' Uses the common |CPR guard. A False result skips the remaining steps, including ontop.
        If startUpChecks(True, True, False, False, startResult, "|CPR") = False Then Exit Sub

        If ardLibraries.modStandardRoutines.checkCommand("arduv7StandardsChecker") Then Exit Sub

        Try
            setPipeReference()

            ' Any exception from this roads call is caught here, so it never reaches AutoCAD's
            ' command loop. The only traces are the debugPrintException call and, for
            ' ArgumentOutOfRangeException, the message box.
            roads.arduv7StandardsChecker(Nothing)

        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)

        Catch ex As System.Exception

            debugPrintException(ex)

        End Try

        ' This is the last command in the file, and like the others it calls ontop only when the
        ' guards let it reach the Try block.
        ontop()

    End Sub


End Class

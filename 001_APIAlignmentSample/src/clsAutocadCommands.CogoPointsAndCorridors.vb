' Registers command-line commands that each forward to one routine on roads, keeping almost no
' logic of their own. Most handlers follow the same path: startUpChecks runs first and can end the
' command, then setRoadReference or setPipeReference runs inside a Try, then a single roads
' routine runs. Any exception in that Try goes to debugPrintException, and the command then
' returns normally. The reference setter must run before the roads call, so a new handler should
' keep that order. Two handlers read GUID text at the prompt and pass it to the routines that the
' other point-edit commands call with "-9999".
Option Explicit On

Imports Teigha.DatabaseServices
Imports Teigha.Runtime

Imports Bricscad.EditorInput
Imports Bricscad.ApplicationServices

Imports ardLibraries.modStandardRoutines

Imports acWinApplication = Bricscad.ApplicationServices.Application
Imports acRxDatabase = Teigha.DatabaseServices.Database

Partial Public Class clsAutocadCommands

    ''' <summary>
    ''' STTF, STTA, STTC, STTR and STTL share one shape: all startup checks off, the "|CRPS" string,
    ''' setRoadReference, then a roads routine given the literal "-9999". The short command name
    ''' does not match the routine it runs, so trace these handlers by routine name rather than by
    ''' command name.
    ''' </summary>
    <CommandMethod("STTF")> Public Sub AJEBCOGOPointAdd3ptArc()

        ' startUp goes to startUpChecks without being assigned first, and this handler never reads
        ' it after the call.
        Dim startUp As startUpResult

        ' The four Boolean arguments of startUpChecks are, in order, commandInProgress,
        ' toolspaceCheck, drawingCheck and objectCheck, as the named constants in
        ' arduv7BELVETECEditCOGOPointPosition show. All four are off here. A False result ends the
        ' command before the reference setup or the routine runs. This call sits outside the Try,
        ' so anything it throws is not logged by this handler.
        If Not startUpChecks(False, False, False, False, startUp, "|CRPS") Then Exit Sub

        ' Only the reference setup and the routine sit inside the Try. A failure in either is
        ' printed and swallowed, and nothing is rethrown to the host.
        Try

            ' The reference is set on every run of the command, not once per session, so each run
            ' starts from whatever setRoadReference establishes at that moment.
            setRoadReference()

            ' The same string literal "-9999" goes to all five STT routines. It is passed as text,
            ' not as a number.
            roads.AJEBCOGOPointAdd3ptArc("-9999")

        Catch ex As System.Exception

            ' Autodesk Development Desk.
            debugPrintException(ex)

        End Try

    End Sub

    ''' <summary>
    ''' Command STTA runs AJEBCOGOPointAdd2ptArc and has the same gate and order of calls as STTF.
    ''' </summary>
    <CommandMethod("STTA")> Public Sub AJEBCOGOPointAdd2ptArc()

        Dim startUp As startUpResult

        ' The gate is identical across the five STT handlers. If one is changed, the others will
        ' no longer match unless they are changed with it.
        If Not startUpChecks(False, False, False, False, startUp, "|CRPS") Then Exit Sub

        Try

            setRoadReference()

            ' An exception thrown here reaches the Catch below. The Catch prints it and lets the
            ' command end as if it had finished.
            roads.AJEBCOGOPointAdd2ptArc("-9999")

        Catch ex As System.Exception

            ' Autodesk Development Desk.
            debugPrintException(ex)

        End Try

    End Sub

    ''' <summary>
    ''' Command STTC runs AJEBCOGOPointAddClose. Apart from an extra blank line, it is built exactly
    ''' like STTF.
    ''' </summary>
    <CommandMethod("STTC")> Public Sub AJEBCOGOPointAddClose()


        Dim startUp As startUpResult

        If Not startUpChecks(False, False, False, False, startUp, "|CRPS") Then Exit Sub

        Try

            setRoadReference()

            roads.AJEBCOGOPointAddClose("-9999")

        Catch ex As System.Exception

            ' Autodesk Development Desk.
            debugPrintException(ex)

        End Try

    End Sub

    ''' <summary>
    ''' Command STTR runs AJEBCOGOPointAddRectangle with the same gate and literal as the other STT
    ''' handlers.
    ''' </summary>
    <CommandMethod("STTR")> Public Sub AJEBCOGOPointAddRectangle()

        Dim startUp As startUpResult

        If Not startUpChecks(False, False, False, False, startUp, "|CRPS") Then Exit Sub

        Try

            setRoadReference()

            roads.AJEBCOGOPointAddRectangle("-9999")

        Catch ex As System.Exception

            ' Autodesk Development Desk.
            debugPrintException(ex)

        End Try

    End Sub

    ''' <summary>
    ''' Command STTL runs AJEBCOGOPointAddLine and is the last of the five STT handlers sharing one
    ''' gate.
    ''' </summary>
    <CommandMethod("STTL")> Public Sub AJEBCOGOPointAddLine()

        Dim startUp As startUpResult

        If Not startUpChecks(False, False, False, False, startUp, "|CRPS") Then Exit Sub

        Try

            setRoadReference()

            roads.AJEBCOGOPointAddLine("-9999")

        Catch ex As System.Exception

            ' Autodesk Development Desk.
            debugPrintException(ex)

        End Try

    End Sub

    ''' <summary>
    ''' Turns on commandInProgress and toolspaceCheck and passes "|CRPZS". The select variant sends
    ''' the same string but turns on only objectCheck, so the two ways into BELVETECEditCOGOPoint
    ''' are gated differently.
    ''' </summary>
    <CommandMethod("arduv7BELVETECEditCOGOPoint")> Public Sub arduv7BELVETECEditCOGOPoint()

        Dim startUp As startUpResult

        If Not startUpChecks(True, True, False, False, startUp, "|CRPZS") Then Exit Sub

        Try

            setRoadReference()

            ' arduv7BELVETECEditCOGOPointSelect calls this same routine with the GUID typed at the
            ' prompt instead of "-9999".
            roads.BELVETECEditCOGOPoint("-9999")

        Catch ex As System.Exception

            ' Autodesk Development Desk.
            debugPrintException(ex)

        End Try

    End Sub

    ''' <summary>
    ''' This handler and those down to arduv7BELVETECPointPropertyDisplay turn on only objectCheck
    ''' among the four flags and pass "|CRPS".
    ''' </summary>
    <CommandMethod("arduv7BELVETECGlobalCodeEditor")> Public Sub arduv7BELVETECGlobalCodeEditor()

        Dim startUp As startUpResult

        If Not startUpChecks(False, False, False, True, startUp, "|CRPS") Then Exit Sub

        Try

            setRoadReference()

            ' Takes no argument, unlike the point-edit routines, so nothing from the prompt or the
            ' command line reaches it.
            roads.arduv7BELVETECGlobalCodeEditor()

        Catch ex As System.Exception

            ' Autodesk Development Desk.
            debugPrintException(ex)

        End Try

    End Sub

    <CommandMethod("arduv7BELVETECReplaceCodes")> Public Sub arduv7BELVETECReplaceCodes()

        Dim startUp As startUpResult

        ' Same gate as arduv7BELVETECGlobalCodeEditor, so any change to the checks for one should
        ' be weighed for the other.
        If Not startUpChecks(False, False, False, True, startUp, "|CRPS") Then Exit Sub

        Try

            setRoadReference()

            roads.arduv7BELVETECReplaceCodes()

        Catch ex As System.Exception

            ' Autodesk Development Desk.
            debugPrintException(ex)

        End Try

    End Sub

    <CommandMethod("arduv7BELVETECPointsList")> Public Sub arduv7BELVETECPointsList()

        Dim startUp As startUpResult

        If Not startUpChecks(False, False, False, True, startUp, "|CRPS") Then Exit Sub

        Try

            setRoadReference()

            roads.arduv7BELVETECPointsList()

        Catch ex As System.Exception

            ' Autodesk Development Desk.
            debugPrintException(ex)

        End Try


    End Sub

    ''' <summary>
    ''' The command name and the routine name differ: arduv7BELVETECPointGroupTable runs
    ''' roads.BELVETECPointGroupTable, without the arduv7 prefix.
    ''' </summary>
    <CommandMethod("arduv7BELVETECPointGroupTable")> Public Sub arduv7BELVETECPointGroupTable()

        Dim startUp As startUpResult

        If Not startUpChecks(False, False, False, True, startUp, "|CRPS") Then Exit Sub

        Try

            setRoadReference()

            roads.BELVETECPointGroupTable()

        Catch ex As System.Exception

            ' Autodesk Development Desk.
            debugPrintException(ex)

        End Try

    End Sub


    ''' <summary>
    ''' Likewise, arduv7BELVETECPointGroupTableStyles runs roads.BELVETECPointGroupTableStyles.
    ''' </summary>
    <CommandMethod("arduv7BELVETECPointGroupTableStyles")> Public Sub arduv7BELVETECPointGroupTableStyles()

        Dim startUp As startUpResult

        If Not startUpChecks(False, False, False, True, startUp, "|CRPS") Then Exit Sub

        Try

            setRoadReference()

            roads.BELVETECPointGroupTableStyles()

        Catch ex As System.Exception

            ' Autodesk Development Desk.
            debugPrintException(ex)

        End Try

    End Sub

    ''' <summary>
    ''' arduv7BELVETECCodeReport runs roads.AJEBECodeReport, a name with no part in common with the
    ''' command's name.
    ''' </summary>
    <CommandMethod("arduv7BELVETECCodeReport")> Public Sub arduv7BELVETECCodeReport()

        Dim startUp As startUpResult

        If Not startUpChecks(False, False, False, True, startUp, "|CRPS") Then Exit Sub

        Try

            setRoadReference()

            roads.AJEBECodeReport()

        Catch ex As System.Exception

            ' Autodesk Development Desk.
            debugPrintException(ex)

        End Try

    End Sub

    ''' <summary>
    ''' arduv7BELVETECPointPropertyDisplay runs roads.AJEBEPointPropertyDisplay, so searching by
    ''' command name will not find the routine.
    ''' </summary>
    <CommandMethod("arduv7BELVETECPointPropertyDisplay")> Public Sub arduv7BELVETECPointPropertyDisplay()

        Dim startUp As startUpResult

        If Not startUpChecks(False, False, False, True, startUp, "|CRPS") Then Exit Sub

        Try

            setRoadReference()

            roads.AJEBEPointPropertyDisplay()

        Catch ex As System.Exception

            ' Autodesk Development Desk.
            debugPrintException(ex)

        End Try


    End Sub

    ''' <summary>
    ''' The four flags are named constants here. Only drawingCheck and objectCheck are on, with
    ''' "|CPR". arduv7BELVETECUpdateCOGOPointGroups, arduv7BELVETECQuadEditor,
    ''' arduv7BELVETECRedrawSurveyStringsC3DDynamic and arduv7AJEBCSDUniversalUpdate repeat this
    ''' exact gate.
    ''' </summary>
    <CommandMethod("arduv7BELVETECEditCOGOPointPosition")> Public Sub arduv7BELVETECEditCOGOPointPosition()

        Dim startUp As startUpResult

        Const commandInProgress As Boolean = False
        Const toolspaceCheck As Boolean = False
        Const drawingCheck As Boolean = True
        Const objectCheck As Boolean = True

        ' startUp is given the value success before the call. The other commands pass it without
        ' a starting value.
        startUp = startUpResult.success

        If Not startUpChecks(commandInProgress, toolspaceCheck, drawingCheck, objectCheck, startUp, "|CPR") Then Exit Sub

        Dim doc As Bricscad.ApplicationServices.Document = acWinApplication.DocumentManager.MdiActiveDocument
        Dim db As acRxDatabase = doc.Database
        Dim ed As Editor = doc.Editor

        Try

            ' The reference is set inside the Try, after the active document has been read outside
            ' it.
            setRoadReference()

            ' arduv7BELVETECEditCOGOPointPositionSelect calls this same routine with a typed GUID
            ' instead of "-9999".
            roads.BELVETECEditCOGOPointPosition("-9999")

        Catch ex As System.Exception

            ' Autodesk Development Desk.
            debugPrintException(ex)

        End Try

    End Sub

    ''' <summary>
    ''' Same gate as arduv7BELVETECEditCOGOPointSelect: only objectCheck on, with "|CRPZS". This
    ''' differs from the named-constant gate of the non-select command that reaches the same
    ''' routine.
    ''' </summary>
    <CommandMethod("arduv7BELVETECEditCOGOPointPositionSelect")> Public Sub arduv7BELVETECEditCOGOPointPositionSelect()

        Dim startUp As startUpResult

        If Not startUpChecks(False, False, False, True, startUp, "|CRPZS") Then Exit Sub

        Dim lDoc As Bricscad.ApplicationServices.Document = acWinApplication.DocumentManager.MdiActiveDocument
        Dim lDb As Teigha.DatabaseServices.Database = lDoc.Database
        Dim lEditor As Bricscad.EditorInput.Editor = lDoc.Editor

        Dim promptResult As Bricscad.EditorInput.PromptResult

        ' The leading vbLf puts the prompt on a fresh command-line row. GetString runs before the
        ' Try, so an exception while prompting does not reach debugPrintException.
        promptResult = lEditor.GetString(vbLf & "GUID: ")

        Try

            ' setRoadReference runs only after the user has answered the prompt, so the reference
            ' is set after the GUID text is already in hand.
            setRoadReference()

            ' This is the same routine arduv7BELVETECEditCOGOPointPosition calls, which passes
            ' "-9999" in place of the typed text.
            roads.BELVETECEditCOGOPointPosition(promptResult.StringResult)

        Catch ex As System.Exception

            ' Autodesk Development Desk.
            debugPrintException(ex)

        End Try


    End Sub

    ''' <summary>
    ''' Reads GUID text exactly as arduv7BELVETECEditCOGOPointPositionSelect does, but sends it to
    ''' BELVETECEditCOGOPoint instead of BELVETECEditCOGOPointPosition.
    ''' </summary>
    <CommandMethod("arduv7BELVETECEditCOGOPointSelect")> Public Sub arduv7BELVETECEditCOGOPointSelect()

        Dim startUp As startUpResult

        If Not startUpChecks(False, False, False, True, startUp, "|CRPZS") Then Exit Sub

        Dim lDoc As Bricscad.ApplicationServices.Document = acWinApplication.DocumentManager.MdiActiveDocument
        Dim lDb As Teigha.DatabaseServices.Database = lDoc.Database
        Dim lEditor As Bricscad.EditorInput.Editor = lDoc.Editor

        Dim promptResult As Bricscad.EditorInput.PromptResult

        ' StringResult holds the text as typed. This handler does no parsing or GUID format check,
        ' so any conversion takes place in the routine.
        promptResult = lEditor.GetString(vbLf & "GUID: ")

        Try

            setRoadReference()

            ' This is the same routine arduv7BELVETECEditCOGOPoint calls, which passes "-9999" in
            ' place of the typed text.
            roads.BELVETECEditCOGOPoint(promptResult.StringResult)

        Catch ex As System.Exception

            ' Autodesk Development Desk.
            debugPrintException(ex)

        End Try


    End Sub

    ''' <summary>
    ''' Command arduv7BELVETECExportProfiles runs arduv7BELVETECAlignmentProfileFromCode. Its gate
    ''' turns on objectCheck and passes "|CRPZ", a string without S.
    ''' </summary>
    <CommandMethod("arduv7BELVETECExportProfiles")> Public Sub arduv7BELVETECExportProfiles()

        Dim startUp As startUpResult

        If Not startUpChecks(False, False, False, True, startUp, "|CRPZ") Then Exit Sub

        Try

            setRoadReference()

            roads.arduv7BELVETECAlignmentProfileFromCode()

        Catch ex As System.Exception

            ' Autodesk Development Desk.
            debugPrintException(ex)

        End Try


    End Sub

    ''' <summary>
    ''' Same gate as the handlers from arduv7BELVETECGlobalCodeEditor onward: objectCheck only, with
    ''' "|CRPS".
    ''' </summary>
    <CommandMethod("arduv7BELVETECSurfaceIntersect")> Public Sub arduv7BELVETECSurfaceIntersect()

        Dim startUp As startUpResult

        If Not startUpChecks(False, False, False, True, startUp, "|CRPS") Then Exit Sub

        Try

            setRoadReference()

            roads.arduv7BELVETECSurfaceIntersect()

        Catch ex As System.Exception

            ' Autodesk Development Desk.
            debugPrintException(ex)

        End Try

    End Sub

    ''' <summary>
    ''' From here through arduv7BELVETECCorridorSettings, and again in arduv7BELVETECCorridorSync,
    ''' only toolspaceCheck is on, and every one of these handlers passes "|CRPZ".
    ''' </summary>
    <CommandMethod("arduv7BELVETECProjectedProfiles")> Public Sub arduv7BELVETECProjectedProfiles()

        Dim startUp As startUpResult

        If Not startUpChecks(False, True, False, False, startUp, "|CRPZ") Then Exit Sub

        Try

            setRoadReference()

            roads.arduv7BELVETECProjectedProfiles()

        Catch ex As System.Exception

            ' Autodesk Development Desk.
            debugPrintException(ex)

        End Try


    End Sub

    ''' <summary>
    ''' Same toolspace-only gate as the handler above, followed by the usual road reference.
    ''' </summary>
    <CommandMethod("arduv7BELVETECIntersectionManager")> Public Sub arduv7BELVETECIntersectionManager()

        Dim startUp As startUpResult

        If Not startUpChecks(False, True, False, False, startUp, "|CRPZ") Then Exit Sub

        Try

            setRoadReference()

            roads.arduv7BELVETECIntersectionManager()

        Catch ex As System.Exception

            ' Autodesk Development Desk.
            debugPrintException(ex)

        End Try

    End Sub

    <CommandMethod("arduv7BELVETECUpdateProjectedProfiles")> Public Sub arduv7BELVETECUpdateProjectedProfiles()

        Dim startUp As startUpResult

        If Not startUpChecks(False, True, False, False, startUp, "|CRPZ") Then Exit Sub

        Try

            setRoadReference()

            roads.arduv7BELVETECUpdateProjectedProfiles()

        Catch ex As System.Exception

            ' Autodesk Development Desk.
            debugPrintException(ex)

        End Try

    End Sub

    <CommandMethod("arduv7BELVETECCorridorManage")> Public Sub arduv7BELVETECCorridorManage()

        Dim startUp As startUpResult

        If Not startUpChecks(False, True, False, False, startUp, "|CRPZ") Then Exit Sub

        Try

            setRoadReference()

            roads.arduv7BELVETECCorridorManage()

        Catch ex As System.Exception

            ' Autodesk Development Desk.
            debugPrintException(ex)

        End Try

    End Sub

    ''' <summary>
    ''' Calls setPipeReference, not setRoadReference, before a roads routine.
    ''' arduv7BELVETECToolspaceEZ, arduv7BELVETECToolspaceCSD, arduv7BELVETECToolspaceStringerTopo
    ''' and arduv7BELVETECCorridorSync do the same, so a change to either setter reaches a different
    ''' set of commands.
    ''' </summary>
    <CommandMethod("arduv7BELVETECExportCorridor")> Public Sub arduv7BELVETECExportCorridor()

        Dim startUp As startUpResult

        If Not startUpChecks(False, True, False, False, startUp, "|CRPZ") Then Exit Sub

        Try

            setPipeReference()

            roads.arduv7BELVETECExportCorridor()

        Catch ex As System.Exception

            ' Autodesk Development Desk.
            debugPrintException(ex)

        End Try

    End Sub

    <CommandMethod("arduv7BELVETECCorridorExportSettings")> Public Sub arduv7BELVETECCorridorExportSettings()

        Dim startUp As startUpResult

        If Not startUpChecks(False, True, False, False, startUp, "|CRPZ") Then Exit Sub

        Try

            setRoadReference()

            roads.arduv7BELVETECCorridorExportSettings()

        Catch ex As System.Exception

            ' Autodesk Development Desk.
            debugPrintException(ex)

        End Try

    End Sub


    ''' <summary>
    ''' Unlike the mixed-case names around it, this command is registered in capitals, and the roads
    ''' routine carries exactly the same name.
    ''' </summary>
    <CommandMethod("ARDUV7AJEBEXPORTFEATURELINES")> Public Sub ARDUV7AJEBEXPORTFEATURELINES()

        Dim startUp As startUpResult

        If Not startUpChecks(False, True, False, False, startUp, "|CRPZ") Then Exit Sub

        Try

            setRoadReference()

            roads.ARDUV7AJEBEXPORTFEATURELINES()

        Catch ex As System.Exception

            ' Autodesk Development Desk.
            debugPrintException(ex)

        End Try

    End Sub



    <CommandMethod("arduv7BELVETECCorridorSettings")> Public Sub arduv7BELVETECCorridorSettings()

        Dim startUp As startUpResult

        If Not startUpChecks(False, True, False, False, startUp, "|CRPZ") Then Exit Sub

        Try

            setRoadReference()

            roads.arduv7BELVETECCorridorSettings()

        Catch ex As System.Exception

            ' Autodesk Development Desk.
            debugPrintException(ex)

        End Try

    End Sub

    ''' <summary>
    ''' Turns on commandInProgress and toolspaceCheck. Its string "|RPZ" has no C, which sets it
    ''' apart from every other string in this class.
    ''' </summary>
    <CommandMethod("arduv7BELVETECToolspaceEZ")> Public Sub arduv7BELVETECToolspaceEZ()

        Dim startUp As startUpResult

        If Not startUpChecks(True, True, False, False, startUp, "|RPZ") Then Exit Sub

        Try

            setPipeReference()

            ' The two arguments are the Boolean pair False, True. arduv7BELVETECToolspaceCSD and
            ' arduv7BELVETECToolspaceStringerTopo pass the same pair to their launcher routines.
            roads.BELVETECLaunchCorridorEZWorkspace(False, True)

        Catch ex As System.Exception

            ' Autodesk Development Desk.
            debugPrintException(ex)

        End Try

    End Sub

    ''' <summary>
    ''' All four checks are off and the string is "|CRP", so only that string can stop this command
    ''' before the pipe reference is set.
    ''' </summary>
    <CommandMethod("arduv7BELVETECToolspaceCSD")> Public Sub arduv7BELVETECToolspaceCSD()

        Dim startUp As startUpResult

        If Not startUpChecks(False, False, False, False, startUp, "|CRP") Then Exit Sub

        Try

            setPipeReference()

            roads.BELVETECLaunchCSDToolspace(False, True)

        Catch ex As System.Exception

            ' Autodesk Development Desk.
            debugPrintException(ex)

        End Try

    End Sub

    ''' <summary>
    ''' All checks are off, and "|S" is the shortest string passed by any handler here.
    ''' </summary>
    <CommandMethod("arduv7BELVETECToolspaceStringerTopo")> Public Sub arduv7BELVETECToolspaceStringerTopo()

        Dim startUp As startUpResult

        If Not startUpChecks(False, False, False, False, startUp, "|S") Then Exit Sub

        Try

            setPipeReference()

            roads.BELVETECLaunchStringerTopoToolspace(False, True)

        Catch ex As System.Exception

            ' Autodesk Development Desk.
            debugPrintException(ex)

        End Try

    End Sub

    ''' <summary>
    ''' This handler and the two after it reuse the STT handlers' gate, with no checks and "|CRPS",
    ''' and then set the road reference.
    ''' </summary>
    <CommandMethod("arduv7BELVETECCogoPointRecovery")> Public Sub arduv7BELVETECCogoPointRecovery()

        Dim startUp As startUpResult

        If Not startUpChecks(False, False, False, False, startUp, "|CRPS") Then Exit Sub

        Try

            setRoadReference()

            roads.BELVETECRecoverCogoPoints()

        Catch ex As System.Exception

            ' Autodesk Development Desk.
            debugPrintException(ex)

        End Try


    End Sub

    <CommandMethod("arduv7BELVETECReferenceStrings")> Public Sub arduv7BELVETECReferenceStrings()

        Dim startUp As startUpResult

        If Not startUpChecks(False, False, False, False, startUp, "|CRPS") Then Exit Sub

        Try

            setRoadReference()

            roads.BELVETECReferenceStrings()

        Catch ex As System.Exception

            ' Autodesk Development Desk.
            debugPrintException(ex)

        End Try

    End Sub

    <CommandMethod("arduv7BELVETECDeleteSurveyLines")> Public Sub arduv7BELVETECDeleteSurveyLines()

        Dim startUp As startUpResult

        If Not startUpChecks(False, False, False, False, startUp, "|CRPS") Then Exit Sub

        Try

            setRoadReference()

            roads.BELVETECDeleteSurveyLines()

        Catch ex As System.Exception

            ' Autodesk Development Desk.
            debugPrintException(ex)

        End Try


    End Sub

    ''' <summary>
    ''' Built like arduv7BELVETECEditCOGOPointPosition, with the same constants and a startUp preset
    ''' to success, but it reads nothing from the active document before the Try.
    ''' </summary>
    <CommandMethod("arduv7BELVETECUpdateCOGOPointGroups")> Public Sub arduv7BELVETECUpdateCOGOPointGroups()

        Dim startUp As startUpResult

        Const commandInProgress As Boolean = False
        Const toolspaceCheck As Boolean = False
        Const drawingCheck As Boolean = True
        Const objectCheck As Boolean = True

        ' Universal Startup Checks
        startUp = startUpResult.success

        If Not startUpChecks(commandInProgress, toolspaceCheck, drawingCheck, objectCheck, startUp, "|CPR") Then Exit Sub

        Try

            setRoadReference()

            roads.AJEBupdateCOGOPointGroups()

        Catch ex As System.Exception

            ' Autodesk Development Desk.
            debugPrintException(ex)

        End Try


    End Sub

    ''' <summary>
    ''' No startUpChecks and no reference call come first, so nothing can stop this command early.
    ''' The routine runs against roads in whatever state earlier commands left it.
    ''' </summary>
    <CommandMethod("arduv7AJEBCADTest")> Public Sub arduv7AJEBCADTest()

        Try

            ' The routine's only argument is Nothing. Any exception it raises still lands in the
            ' Catch below.
            roads.arduv7AJEBBCADTest(Nothing)

        Catch ex As System.Exception

            ' Autodesk Development Desk.
            debugPrintException(ex)

        End Try

    End Sub


    ''' <summary>
    ''' Toolspace-only gate with "|CRPZ", followed by setPipeReference, matching
    ''' arduv7BELVETECExportCorridor.
    ''' </summary>
    <CommandMethod("arduv7BELVETECCorridorSync")> Public Sub arduv7BELVETECCorridorSync()

        Dim startUp As startUpResult

        If Not startUpChecks(False, True, False, False, startUp, "|CRPZ") Then Exit Sub

        Try

            setPipeReference()

            roads.BELVETECCorridorSync()

        Catch ex As System.Exception
            ' This Catch has no comment line but behaves like the rest: the exception is printed
            ' and not rethrown.
            debugPrintException(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Only objectCheck is on. "|CRPSZ" orders S and Z the other way round from the "|CRPZS" in the
    ''' point-edit handlers, so the two strings are not equal.
    ''' </summary>
    <CommandMethod("arduv7BELVETECGripSettings")> Public Sub arduv7BELVETECGripSettings()

        Dim startUp As startUpResult

        If Not startUpChecks(False, False, False, True, startUp, "|CRPSZ") Then Exit Sub

        Try

            setRoadReference()

            roads.arduv7BELVETECGripSettings()

        Catch ex As System.Exception

            ' Autodesk Development Desk.
            debugPrintException(ex)

        End Try

    End Sub

    ''' <summary>
    ''' Named-constant gate again, with startUp preset to success and "|CPR", identical to
    ''' arduv7BELVETECUpdateCOGOPointGroups.
    ''' </summary>
    <CommandMethod("arduv7BELVETECQuadEditor")> Public Sub arduv7BELVETECQuadEditor()

        Dim startUp As startUpResult

        Const commandInProgress As Boolean = False
        Const toolspaceCheck As Boolean = False
        Const drawingCheck As Boolean = True
        Const objectCheck As Boolean = True

        ' Universal Startup Checks
        startUp = startUpResult.success

        If Not startUpChecks(commandInProgress, toolspaceCheck, drawingCheck, objectCheck, startUp, "|CPR") Then Exit Sub

        Try

            setRoadReference()

            roads.arduv7BELVETECQuadEditor()

        Catch ex As System.Exception

            ' Autodesk Development Desk.
            debugPrintException(ex)

        End Try


    End Sub

    ''' <summary>
    ''' Command SORLABEL runs arduv7BELVETECCreateTestLabel with Nothing. It passes through
    ''' startUpChecks but calls neither reference setter before the routine.
    ''' </summary>
    <CommandMethod("SORLABEL")> Public Sub arduv7BELVETECCreateTestLabel()

        Dim startUp As startUpResult

        If Not startUpChecks(False, False, False, True, startUp, "|CRPS") Then Exit Sub

        Try

            roads.arduv7BELVETECCreateTestLabel(Nothing)

        Catch ex As System.Exception

            ' Autodesk Development Desk.
            debugPrintException(ex)

        End Try

    End Sub

    ''' <summary>
    ''' ObjectCheck-only gate with "|CRPS", followed by the road reference and a routine that takes
    ''' no argument.
    ''' </summary>
    <CommandMethod("arduv7BELVETECConformanceReport")> Public Sub arduv7BELVETECConformanceReport()

        Dim startUp As startUpResult

        If Not startUpChecks(False, False, False, True, startUp, "|CRPS") Then Exit Sub

        Try

            setRoadReference()

            roads.arduv7BELVETECConformanceReport()

        Catch ex As System.Exception

            ' Autodesk Development Desk.
            debugPrintException(ex)

        End Try

    End Sub

    ''' <summary>
    ''' Turns on commandInProgress and toolspaceCheck, as arduv7BELVETECEditCOGOPoint and
    ''' arduv7BELVETECToolspaceEZ do, but passes "|CRPZ".
    ''' </summary>
    <CommandMethod("arduv7BELVETECExportModelKML")> Public Sub arduv7BELVETECExportModelKML()

        Dim startUp As startUpResult

        If Not startUpChecks(True, True, False, False, startUp, "|CRPZ") Then Exit Sub

        Try

            setRoadReference()

            roads.arduv7BELVETECExportModelKML()

        Catch ex As System.Exception

            ' Autodesk Development Desk.
            debugPrintException(ex)

        End Try

    End Sub

    ''' <summary>
    ''' arduv7BELVETECTreeSymbols and arduv7BELVETECEditPointGroupC3DDetails both use the
    ''' objectCheck-only gate with "|CRPS".
    ''' </summary>
    <CommandMethod("arduv7BELVETECTreeSymbols")> Public Sub arduv7BELVETECTreeSymbols()

        Dim startUp As startUpResult

        If Not startUpChecks(False, False, False, True, startUp, "|CRPS") Then Exit Sub

        Try

            setRoadReference()

            roads.arduv7BELVETECTreeSymbols()

        Catch ex As System.Exception

            ' Autodesk Development Desk.
            debugPrintException(ex)

        End Try

    End Sub

    <CommandMethod("arduv7BELVETECEditPointGroupC3DDetails")> Public Sub arduv7BELVETECEditPointGroupC3DDetails()

        Dim startUp As startUpResult

        If Not startUpChecks(False, False, False, True, startUp, "|CRPS") Then Exit Sub

        Try

            setRoadReference()

            roads.arduv7BELVETECEditPointGroupC3DDetails()

        Catch ex As System.Exception

            ' Autodesk Development Desk.
            debugPrintException(ex)

        End Try

    End Sub

    ''' <summary>
    ''' The last two handlers repeat the named-constant gate, with drawingCheck and objectCheck on
    ''' and startUp set to success before the call.
    ''' </summary>
    <CommandMethod("arduv7BELVETECRedrawSurveyStringsC3DDynamic")> Public Sub arduv7BELVETECRedrawSurveyStringsC3DDynamic()

        Dim startUp As startUpResult

        Const commandInProgress As Boolean = False
        Const toolspaceCheck As Boolean = False
        Const drawingCheck As Boolean = True
        Const objectCheck As Boolean = True

        ' Universal Startup Checks
        startUp = startUpResult.success

        If Not startUpChecks(commandInProgress, toolspaceCheck, drawingCheck, objectCheck, startUp, "|CPR") Then Exit Sub

        Try

            setRoadReference()

            roads.arduv7BELVETECRedrawSurveyStringsC3DDynamic()

        Catch ex As System.Exception

            ' Autodesk Development Desk.
            debugPrintException(ex)

        End Try


    End Sub

    <CommandMethod("arduv7AJEBCSDUniversalUpdate")> Public Sub arduv7AJEBCSDUniversalUpdate()

        Dim startUp As startUpResult

        Const commandInProgress As Boolean = False
        Const toolspaceCheck As Boolean = False
        Const drawingCheck As Boolean = True
        Const objectCheck As Boolean = True

        ' Universal Startup Checks
        startUp = startUpResult.success

        If Not startUpChecks(commandInProgress, toolspaceCheck, drawingCheck, objectCheck, startUp, "|CPR") Then Exit Sub

        Try

            setRoadReference()

            ' As in every Try in this class, setRoadReference has already run by the time this
            ' routine is called.
            roads.arduv7AJEBCSDUniversalUpdate()

        Catch ex As System.Exception

            ' Autodesk Development Desk.
            debugPrintException(ex)

        End Try


    End Sub

End Class

' Registers a set of host commands that each run one operation on the shared `roads` or `drains`
' objects behind the same gate. The gate has two steps: `startUpChecks` decides whether the
' command may run, then `checkCommand` gets the command's registered name and can stop it. For
' commands that call `roads`, `setPipeReference` is called first. The four drains-only commands
' call `setRoadReference` first. Most commands wrap that work in a Try that shows a message box
' for `ArgumentOutOfRangeException` and only logs any other exception. `Option Strict Off` allows
' late binding and implicit narrowing conversions throughout this file.
Option Strict Off
Imports Teigha.Runtime
Imports ardLibraries

Partial Public Class clsAutocadCommands

    ''' <summary>
    ''' The `CommandMethod` attribute from `Teigha.Runtime` registers this sub under the quoted
    ''' name. Typing that name in the host runs it. The steps here set the template the commands
    ''' below repeat: run the start-up checks, run the command check, set the reference, then make
    ''' one call.
    ''' </summary>
    <CommandMethod("arduv7ListModels")>
    Public Sub arduv7ListModels()

        ' All three restriction flags are False and `allowed` starts True, as in nearly every
        ' command here. `arduv7TestDrawPaper` is the one command with different starting values.
        ' The result of `startUpChecks` overwrites `allowed`, so only the returned value decides
        ' whether the command goes on.
        Dim libOnly As Boolean = False
        Dim crpOnly As Boolean = False
        Dim haspandidOnly As Boolean = False
        Dim allowed As Boolean = True
        ' `e` is declared with no initial value and passed straight into `startUpChecks`. Only
        ' `arduv7TestDrawPaper` gives it `startUpResult.success` up front.
        Dim e As startUpResult
        ' Most commands pass `"|CRP"` as the last argument. The two data-folder commands pass
        ' `"|CRPS"`, and `arduv7TestDrawPaper` passes `"|CPR"`.
        allowed = startUpChecks(libOnly, haspandidOnly, crpOnly, allowed, e, "|CRP")
        If Not allowed Then Exit Sub

        ' The string matches the name in the `CommandMethod` attribute. If `checkCommand` returns
        ' True, the sub exits before `setPipeReference` runs, so `roads` is never called.
        If checkCommand("arduv7ListModels") Then Exit Sub

        Try

            ' In this file, `setPipeReference` is always called before any `roads` method, in the
            ' same Try block. If it throws, the `roads` call is skipped.
            setPipeReference()
            roads.arduv7ListModels(Nothing)


        Catch exArgument As ArgumentOutOfRangeException
            ' Visual Basic tests Catch clauses in order and runs only the first match. This
            ' handler must come before the general `Exception` clause, or an
            ' `ArgumentOutOfRangeException` would be logged without the message box. `MsgBox` with
            ' the middle argument omitted shows only an OK button under the given caption.
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(exArgument)
        Catch ex As Exception
            ' Any other exception is passed to `debugPrintException` and swallowed, so the command
            ' ends normally with no prompt to the user.
            debugPrintException(ex)
        End Try

    End Sub
    ''' <summary>
    ''' Uses the same gate and handlers as `arduv7ListModels`. The only difference is the `roads`
    ''' method called.
    ''' </summary>
    <CommandMethod("arduv7BackupCopyData")>
    Public Sub arduv7BackupCopyData()

        Dim libOnly As Boolean = False
        Dim crpOnly As Boolean = False
        Dim haspandidOnly As Boolean = False
        Dim allowed As Boolean = True
        Dim e As startUpResult
        allowed = startUpChecks(libOnly, haspandidOnly, crpOnly, allowed, e, "|CRP")
        If Not allowed Then Exit Sub

        If checkCommand("arduv7BackupCopyData") Then Exit Sub

        Try

            setPipeReference()
            roads.arduv7BackupCopyData(Nothing)


        Catch exArgument As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(exArgument)
        Catch ex As Exception
            debugPrintException(ex)
        End Try

    End Sub
    ''' <summary>
    ''' Same gate and handlers. `checkCommand` gets `"arduv7DrivePlotProfiles"`, matching the
    ''' attribute.
    ''' </summary>
    <CommandMethod("arduv7DrivePlotProfiles")>
    Public Sub arduv7DrivePlotProfiles()

        Dim libOnly As Boolean = False
        Dim crpOnly As Boolean = False
        Dim haspandidOnly As Boolean = False
        Dim allowed As Boolean = True
        Dim e As startUpResult
        allowed = startUpChecks(libOnly, haspandidOnly, crpOnly, allowed, e, "|CRP")
        If Not allowed Then Exit Sub

        If checkCommand("arduv7DrivePlotProfiles") Then Exit Sub

        Try

            setPipeReference()
            roads.arduv7DrivePlotProfiles(Nothing)


        Catch exArgument As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(exArgument)
        Catch ex As Exception
            debugPrintException(ex)
        End Try

    End Sub
    ''' <summary>
    ''' Same gate as the commands above. The `roads` call differs in its arguments.
    ''' </summary>
    <CommandMethod("arduv7DriveCreateAllForARoad")>
    Public Sub arduv7DriveCreateAllForARoad()

        Dim libOnly As Boolean = False
        Dim crpOnly As Boolean = False
        Dim haspandidOnly As Boolean = False
        Dim allowed As Boolean = True
        Dim e As startUpResult
        allowed = startUpChecks(libOnly, haspandidOnly, crpOnly, allowed, e, "|CRP")
        If Not allowed Then Exit Sub

        If checkCommand("arduv7DriveCreateAllForARoad") Then Exit Sub

        Try

            setPipeReference()
            ' This is the one `roads` call in the file that takes three arguments: an empty
            ' string, False, and `Nothing`.
            roads.arduv7DriveCreateAllForARoad("", False, Nothing)


        Catch exArgument As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(exArgument)
        Catch ex As Exception
            debugPrintException(ex)
        End Try

    End Sub
    ''' <summary>
    ''' Same gate and handlers. The command name passed to `checkCommand` matches the attribute.
    ''' </summary>
    <CommandMethod("arduv7DriveCreateAll")>
    Public Sub arduv7DriveCreateAll()

        Dim libOnly As Boolean = False
        Dim crpOnly As Boolean = False
        Dim haspandidOnly As Boolean = False
        Dim allowed As Boolean = True
        Dim e As startUpResult
        allowed = startUpChecks(libOnly, haspandidOnly, crpOnly, allowed, e, "|CRP")
        If Not allowed Then Exit Sub

        If checkCommand("arduv7DriveCreateAll") Then Exit Sub

        Try

            setPipeReference()
            roads.arduv7DriveCreateAll(Nothing)


        Catch exArgument As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(exArgument)
        Catch ex As Exception
            debugPrintException(ex)
        End Try

    End Sub
    ''' <summary>
    ''' Same gate and handlers, with a single call to `roads`.
    ''' </summary>
    <CommandMethod("arduv7DriveCheckAllDriveways")>
    Public Sub arduv7DriveCheckAllDriveways()

        Dim libOnly As Boolean = False
        Dim crpOnly As Boolean = False
        Dim haspandidOnly As Boolean = False
        Dim allowed As Boolean = True
        Dim e As startUpResult
        allowed = startUpChecks(libOnly, haspandidOnly, crpOnly, allowed, e, "|CRP")
        If Not allowed Then Exit Sub

        If checkCommand("arduv7DriveCheckAllDriveways") Then Exit Sub

        Try

            setPipeReference()
            roads.arduv7DriveCheckAllDriveways(Nothing)


        Catch exArgument As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(exArgument)
        Catch ex As Exception
            debugPrintException(ex)
        End Try

    End Sub
    ''' <summary>
    ''' Same gate and handlers, but the `roads` call takes no argument.
    ''' </summary>
    <CommandMethod("arduv7DriveGrading")>
    Public Sub arduv7DriveGrading()

        Dim libOnly As Boolean = False
        Dim crpOnly As Boolean = False
        Dim haspandidOnly As Boolean = False
        Dim allowed As Boolean = True
        Dim e As startUpResult
        allowed = startUpChecks(libOnly, haspandidOnly, crpOnly, allowed, e, "|CRP")
        If Not allowed Then Exit Sub

        If checkCommand("arduv7DriveGrading") Then Exit Sub

        Try

            setPipeReference()
            ' This call and the one in `arduv7TestDrawPaper` are the only `roads` calls in the
            ' file with an empty argument list.
            roads.arduv7DriveGrading()


        Catch exArgument As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(exArgument)
        Catch ex As Exception
            debugPrintException(ex)
        End Try

    End Sub
    ''' <summary>
    ''' Same gate and handlers, with one `roads` call given `Nothing`.
    ''' </summary>
    <CommandMethod("arduv7DriveEditOneDriveway")>
    Public Sub arduv7DriveEditOneDriveway()

        Dim libOnly As Boolean = False
        Dim crpOnly As Boolean = False
        Dim haspandidOnly As Boolean = False
        Dim allowed As Boolean = True
        Dim e As startUpResult
        allowed = startUpChecks(libOnly, haspandidOnly, crpOnly, allowed, e, "|CRP")
        If Not allowed Then Exit Sub

        If checkCommand("arduv7DriveEditOneDriveway") Then Exit Sub

        Try

            setPipeReference()
            roads.arduv7DriveEditOneDriveway(Nothing)


        Catch exArgument As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(exArgument)
        Catch ex As Exception
            debugPrintException(ex)
        End Try

    End Sub


    ''' <summary>
    ''' Same gate and handlers, with one `roads` call given `Nothing`.
    ''' </summary>
    <CommandMethod("arduv7DriveVehicleEdit")>
    Public Sub arduv7DriveVehicleEdit()

        Dim libOnly As Boolean = False
        Dim crpOnly As Boolean = False
        Dim haspandidOnly As Boolean = False
        Dim allowed As Boolean = True
        Dim e As startUpResult
        allowed = startUpChecks(libOnly, haspandidOnly, crpOnly, allowed, e, "|CRP")
        If Not allowed Then Exit Sub

        If checkCommand("arduv7DriveVehicleEdit") Then Exit Sub

        Try

            setPipeReference()
            roads.arduv7DriveVehicleEdit(Nothing)


        Catch exArgument As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(exArgument)
        Catch ex As Exception
            debugPrintException(ex)
        End Try

    End Sub


    ''' <summary>
    ''' Same gate and handlers. The attribute name and the called method name differ only in letter
    ''' case.
    ''' </summary>
    <CommandMethod("arduv7AddLinesToCache")>
    Public Sub arduv7AddLinesToCache()

        Dim libOnly As Boolean = False
        Dim crpOnly As Boolean = False
        Dim haspandidOnly As Boolean = False
        Dim allowed As Boolean = True
        Dim e As startUpResult
        allowed = startUpChecks(libOnly, haspandidOnly, crpOnly, allowed, e, "|CRP")
        If Not allowed Then Exit Sub

        If checkCommand("arduv7AddLinesToCache") Then Exit Sub

        Try

            setPipeReference()
            ' Visual Basic matches names without regard to case, so `arduV7AddlinesToCache`
            ' resolves even though its capitals differ from the command name.
            roads.arduV7AddlinesToCache(Nothing)


        Catch exArgument As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(exArgument)
        Catch ex As Exception
            debugPrintException(ex)
        End Try

    End Sub
    ''' <summary>
    ''' Same gate and handlers, with one `roads` call given `Nothing`.
    ''' </summary>
    <CommandMethod("arduv7WriteOutDtm")>
    Public Sub arduv7WriteOutDtm()

        Dim libOnly As Boolean = False
        Dim crpOnly As Boolean = False
        Dim haspandidOnly As Boolean = False
        Dim allowed As Boolean = True
        Dim e As startUpResult
        allowed = startUpChecks(libOnly, haspandidOnly, crpOnly, allowed, e, "|CRP")
        If Not allowed Then Exit Sub

        If checkCommand("arduv7WriteOutDtm") Then Exit Sub

        Try

            setPipeReference()
            roads.arduv7WriteOutDtm(Nothing)


        Catch exArgument As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(exArgument)
        Catch ex As Exception
            debugPrintException(ex)
        End Try

    End Sub
    ''' <summary>
    ''' This command's start-up values differ from every other command in the file. `libOnly` and
    ''' `crpOnly` are True, `allowed` starts False, and `e` starts as `startUpResult.success`.
    ''' </summary>
    <CommandMethod("arduv7TestDrawPaper")>
    Public Sub arduv7TestDrawPaper()

        Dim libOnly As Boolean = True
        Dim crpOnly As Boolean = True
        Dim haspandidOnly As Boolean = False
        Dim allowed As Boolean = False
        Dim e As startUpResult = startUpResult.success
        ' The locals go in the order `libOnly`, `crpOnly`, `haspandidOnly`, with `"|CPR"` as the
        ' last argument. Every other command passes `haspandidOnly` second and `crpOnly` third. As
        ' elsewhere, only the value `startUpChecks` returns decides whether the command continues.
        allowed = startUpChecks(libOnly, crpOnly, haspandidOnly, allowed, e, "|CPR")
        If Not allowed Then Exit Sub

        If checkCommand("arduv7TestDrawPaper") Then Exit Sub

        Try

            setPipeReference()
            roads.arduv7TestDrawPaper()


        Catch exArgument As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(exArgument)
        Catch ex As Exception
            debugPrintException(ex)
        End Try

    End Sub


    ''' <summary>
    ''' Uses `"|CRPS"` in place of `"|CRP"` and makes three calls that touch both `roads` and
    ''' `drains`.
    ''' </summary>
    <CommandMethod("arduv7AddDataFolders")>
    Public Sub arduv7AddDataFolders()

        Dim libOnly As Boolean = False
        Dim crpOnly As Boolean = False
        Dim haspandidOnly As Boolean = False
        Dim allowed As Boolean = True
        Dim e As startUpResult
        allowed = startUpChecks(libOnly, haspandidOnly, crpOnly, allowed, e, "|CRPS")
        If Not allowed Then Exit Sub

        If checkCommand("arduv7AddDataFolders") Then Exit Sub

        Try

            setPipeReference()
            ' All three calls share one Try. If an earlier call throws, the later ones are
            ' skipped, and the exception is handled as in the other commands. The `roads` read is
            ' given False here. The read command below gives it True.
            roads.arduv7adddatafolders(Nothing)
            roads.arduv7AddDataFoldersREAD(False, Nothing)
            ' `drains` is reached here after `setPipeReference` only. `setRoadReference` is not
            ' called, unlike the drains-only commands further down.
            drains.arduv7AddDataFoldersREAD(True)

        Catch exArgument As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(exArgument)
        Catch ex As Exception
            debugPrintException(ex)
        End Try

    End Sub
    ''' <summary>
    ''' Shares the `"|CRPS"` start-up argument with `arduv7AddDataFolders`. It makes four calls in a
    ''' fixed order inside one Try, so a failure in any call skips everything after it.
    ''' </summary>
    <CommandMethod("arduv7AddDataFoldersREAD")>
    Public Sub arduv7AddDataFoldersREAD()

        Dim libOnly As Boolean = False
        Dim crpOnly As Boolean = False
        Dim haspandidOnly As Boolean = False
        Dim allowed As Boolean = True
        Dim e As startUpResult
        allowed = startUpChecks(libOnly, haspandidOnly, crpOnly, allowed, e, "|CRPS")
        If Not allowed Then Exit Sub

        If checkCommand("arduv7AddDataFoldersREAD") Then Exit Sub

        Try

            setPipeReference()
            ' `gradingguids` and `ARDUV7CheckOUT` run before the folder reads. That ordering
            ' applies only to this command, not to `arduv7AddDataFolders`.
            roads.gradingguids()
            roads.ARDUV7CheckOUT(True, Nothing)
            roads.arduv7AddDataFoldersREAD(True, Nothing)
            drains.arduv7AddDataFoldersREAD(True)

        Catch exArgument As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(exArgument)
        Catch ex As Exception
            debugPrintException(ex)
        End Try

    End Sub
    ''' <summary>
    ''' Same gate and handlers, with one `roads` call given `Nothing`.
    ''' </summary>
    <CommandMethod("arduv7TestHD")>
    Public Sub arduv7TestHD()

        Dim libOnly As Boolean = False
        Dim crpOnly As Boolean = False
        Dim haspandidOnly As Boolean = False
        Dim allowed As Boolean = True
        Dim e As startUpResult
        allowed = startUpChecks(libOnly, haspandidOnly, crpOnly, allowed, e, "|CRP")
        If Not allowed Then Exit Sub

        If checkCommand("arduv7TestHD") Then Exit Sub

        Try

            setPipeReference()
            roads.arduv7TestHD(Nothing)
        Catch exArgument As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(exArgument)
        Catch ex As Exception
            debugPrintException(ex)
        End Try

    End Sub
    ''' <summary>
    ''' Same gate and handlers. Case-insensitive binding lets `arduv7SHareData` resolve.
    ''' </summary>
    <CommandMethod("arduv7ShareData")>
    Public Sub arduv7ShareData()

        Dim libOnly As Boolean = False
        Dim crpOnly As Boolean = False
        Dim haspandidOnly As Boolean = False
        Dim allowed As Boolean = True
        Dim e As startUpResult
        allowed = startUpChecks(libOnly, haspandidOnly, crpOnly, allowed, e, "|CRP")
        If Not allowed Then Exit Sub

        If checkCommand("arduv7ShareData") Then Exit Sub

        Try

            setPipeReference()
            roads.arduv7SHareData(Nothing)


        Catch exArgument As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(exArgument)
        Catch ex As Exception
            debugPrintException(ex)
        End Try

    End Sub
    ''' <summary>
    ''' The attribute sits on the same line as the declaration. This registers the command in the
    ''' same way as the separate-line form above.
    ''' </summary>
    <CommandMethod("arduv7ReadShare")> Public Sub arduv7ReadShare()
        Dim libOnly As Boolean = False
        Dim crpOnly As Boolean = False
        Dim haspandidOnly As Boolean = False
        Dim allowed As Boolean = True
        Dim e As startUpResult
        allowed = startUpChecks(libOnly, haspandidOnly, crpOnly, allowed, e, "|CRP")
        If Not allowed Then Exit Sub

        If checkCommand("arduv7ReadShare") Then Exit Sub

        Try

            setPipeReference()
            ' The command name is `arduv7ReadShare`, but the method it calls is
            ' `arduv7ReadSharedData`. `checkCommand` is given the command name.
            roads.arduv7ReadSharedData(Nothing)


        Catch exArgument As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(exArgument)
        Catch ex As Exception
            debugPrintException(ex)
        End Try

    End Sub
    ''' <summary>
    ''' Same gate and handlers, with one `roads` call given `Nothing`.
    ''' </summary>
    <CommandMethod("arduv7SubgradeCopyTest")> Public Sub arduv7SubgradeCopyTest()
        Dim libOnly As Boolean = False
        Dim crpOnly As Boolean = False
        Dim haspandidOnly As Boolean = False
        Dim allowed As Boolean = True
        Dim e As startUpResult
        allowed = startUpChecks(libOnly, haspandidOnly, crpOnly, allowed, e, "|CRP")
        If Not allowed Then Exit Sub

        If checkCommand("arduv7SubgradeCopyTest") Then Exit Sub

        Try

            setPipeReference()
            roads.arduv7SubgradeCopyTest(Nothing)


        Catch exArgument As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(exArgument)
        Catch ex As Exception
            debugPrintException(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Same gate and handlers, with one `roads` call given `Nothing`.
    ''' </summary>
    <CommandMethod("arduv7GeneralTest")> Public Sub arduv7GeneralTest()
        Dim libOnly As Boolean = False
        Dim crpOnly As Boolean = False
        Dim haspandidOnly As Boolean = False
        Dim allowed As Boolean = True
        Dim e As startUpResult
        allowed = startUpChecks(libOnly, haspandidOnly, crpOnly, allowed, e, "|CRP")
        If Not allowed Then Exit Sub

        If checkCommand("arduv7GeneralTest") Then Exit Sub

        Try

            setPipeReference()
            roads.arduv7GeneralTest(Nothing)


        Catch exArgument As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(exArgument)
        Catch ex As Exception
            debugPrintException(ex)
        End Try

    End Sub

    ''' <summary>
    ''' The command name has no `arduv7` prefix. The string given to `checkCommand` still matches
    ''' the registered name exactly.
    ''' </summary>
    <CommandMethod("screenDumper")> Public Sub screenDumper()
        Dim libOnly As Boolean = False
        Dim crpOnly As Boolean = False
        Dim haspandidOnly As Boolean = False
        Dim allowed As Boolean = True
        Dim e As startUpResult
        allowed = startUpChecks(libOnly, haspandidOnly, crpOnly, allowed, e, "|CRP")
        If Not allowed Then Exit Sub

        If checkCommand("screenDumper") Then Exit Sub

        Try

            setPipeReference()
            roads.screenDumper(Nothing)


        Catch exArgument As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(exArgument)
        Catch ex As Exception
            debugPrintException(ex)
        End Try

    End Sub

    ''' <summary>
    ''' The drains-only commands from here on have no Try block. An exception from
    ''' `setRoadReference` or the `drains` call is not logged by `debugPrintException` and passes
    ''' out of the command to the host.
    ''' </summary>
    <CommandMethod("arduV7ReadNewRFFiles")> Public Sub arduV7ReadNewRFFiles()
        Dim libOnly As Boolean = False
        Dim crpOnly As Boolean = False
        Dim haspandidOnly As Boolean = False
        Dim allowed As Boolean = True
        Dim e As startUpResult
        allowed = startUpChecks(libOnly, haspandidOnly, crpOnly, allowed, e, "|CRP")
        If Not allowed Then Exit Sub

        If checkCommand("arduV7ReadNewRFFiles") Then Exit Sub

        ' Each drains-only command calls `setRoadReference` and then its `drains` method, with no
        ' arguments in either call.
        setRoadReference()
        drains.arduV7ReadNewRFFiles()

    End Sub

    ''' <summary>
    ''' Same unguarded pattern as `arduV7ReadNewRFFiles`.
    ''' </summary>
    <CommandMethod("arduV7PasteRFData")> Public Sub arduV7PasteRFData()
        Dim libOnly As Boolean = False
        Dim crpOnly As Boolean = False
        Dim haspandidOnly As Boolean = False
        Dim allowed As Boolean = True
        Dim e As startUpResult
        allowed = startUpChecks(libOnly, haspandidOnly, crpOnly, allowed, e, "|CRP")
        If Not allowed Then Exit Sub

        If checkCommand("arduV7PasteRFData") Then Exit Sub

        setRoadReference()
        drains.arduV7PasteRFData()

    End Sub

    ''' <summary>
    ''' Same unguarded pattern, calling a different `drains` method.
    ''' </summary>
    <CommandMethod("arduV7DRAINPipesAsObjects")> Public Sub arduV7DRAINPipesAsObjects()
        Dim libOnly As Boolean = False
        Dim crpOnly As Boolean = False
        Dim haspandidOnly As Boolean = False
        Dim allowed As Boolean = True
        Dim e As startUpResult
        allowed = startUpChecks(libOnly, haspandidOnly, crpOnly, allowed, e, "|CRP")
        If Not allowed Then Exit Sub

        If checkCommand("arduV7DRAINPipesAsObjects") Then Exit Sub

        setRoadReference()

        drains.arduV7DRAINPipesAsObjects()

    End Sub
    ''' <summary>
    ''' Same unguarded pattern. The `drains` method name is the registered command name.
    ''' </summary>
    <CommandMethod("arduV7DRAINC3DXMLTable")> Public Sub arduV7DRAINC3DXMLTable()
        Dim libOnly As Boolean = False
        Dim crpOnly As Boolean = False
        Dim haspandidOnly As Boolean = False
        Dim allowed As Boolean = True
        Dim e As startUpResult
        allowed = startUpChecks(libOnly, haspandidOnly, crpOnly, allowed, e, "|CRP")
        If Not allowed Then Exit Sub

        If checkCommand("arduV7DRAINC3DXMLTable") Then Exit Sub

        setRoadReference()

        drains.arduV7DRAINC3DXMLTable()

    End Sub


    ''' <summary>
    ''' Calls `roads`, not `drains`, so it uses `setPipeReference`. Like the drains-only commands,
    ''' it has no Try, so exceptions are neither logged nor caught here.
    ''' </summary>
    <CommandMethod("arduV7CreateTestFiles")>
    Public Sub arduV7CreateTestFiles()

        Dim libOnly As Boolean = False
        Dim crpOnly As Boolean = False
        Dim haspandidOnly As Boolean = False
        Dim allowed As Boolean = True
        Dim e As startUpResult
        allowed = startUpChecks(libOnly, haspandidOnly, crpOnly, allowed, e, "|CRP")
        If Not allowed Then Exit Sub

        If checkCommand("arduV7CreateTestFiles") Then Exit Sub

        setPipeReference()

        ' The arguments are False and `Nothing`, the same pair of types that
        ' `arduv7AddDataFoldersREAD` takes on `roads`.
        roads.arduV7CreateTestFiles(False, Nothing)


    End Sub

    ''' <summary>
    ''' This is the only command in the file that skips `checkCommand`. Once `startUpChecks` returns
    ''' True, it goes straight to `setPipeReference`.
    ''' </summary>
    <CommandMethod("arduv7ListText")>
    Public Sub arduv7ListText()

        Dim libOnly As Boolean = False
        Dim crpOnly As Boolean = False
        Dim haspandidOnly As Boolean = False
        Dim allowed As Boolean = True
        Dim e As startUpResult
        allowed = startUpChecks(libOnly, haspandidOnly, crpOnly, allowed, e, "|CRP")
        If Not allowed Then Exit Sub

        ' There is no Try, so a failure here or in `arduv7ListText` reaches the host unhandled.
        setPipeReference()

        roads.arduv7ListText()


    End Sub
    ''' <summary>
    ''' Goes through both checks, then makes an unguarded `roads` call. The method name differs from
    ''' the command name only in letter case.
    ''' </summary>
    <CommandMethod("arduV7CheckTestFiles")>
    Public Sub arduV7CheckTestFiles()

        Dim libOnly As Boolean = False
        Dim crpOnly As Boolean = False
        Dim haspandidOnly As Boolean = False
        Dim allowed As Boolean = True
        Dim e As startUpResult
        allowed = startUpChecks(libOnly, haspandidOnly, crpOnly, allowed, e, "|CRP")
        If Not allowed Then Exit Sub

        If checkCommand("arduV7CheckTestFiles") Then Exit Sub

        setPipeReference()
        roads.arduV7checktestFiles(Nothing)


    End Sub
End Class

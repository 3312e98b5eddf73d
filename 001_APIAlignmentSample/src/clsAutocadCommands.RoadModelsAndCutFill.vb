' Registers command-line entry points in the CAD host for road models, volumes, cut/fill,
' profiles, drafting cleanup and related tools. Each command is a thin wrapper around a method of
' the shared roads object, except the surface-level command, which opens a dialog instead. Almost
' every command runs in the same order: startUpChecks with its flags and a code string, then
' checkCommand, then setPipeReference, then the real work. Exceptions from the work are caught
' here, and clsACW.ontop is called afterwards whether the work succeeded or failed. One command
' skips all of this and only sets a shared flag.
Imports Bricscad.ApplicationServices
Imports ardLibraries

Partial Public Class clsAutocadCommands
    ''' <summary>
    ''' The attribute registers the method under the quoted name, so users type that exact text to
    ''' run it; renaming the Sub would not change the command name.
    ''' </summary>
    <Teigha.Runtime.CommandMethod("arduv7PBJoinOneRoad")>
    Public Sub arduv7PBJoinOneRoad()
        ' These four flags go to startUpChecks in order. This command turns on the culture and
        ' work-directory checks and passes False for writing errors and for failure messages.
        Const checkCulture As Boolean = True
        Const checkWorkDirectory As Boolean = True
        Const writeError As Boolean = False
        Const failMessage As Boolean = False
        ' Explicitly starts as success before it is handed to startUpChecks together with the code
        ' string; that string is not the same for every command below.
        Dim startUpResult As Module1.startUpResult = Module1.startUpResult.success
        'startup checks
        If Not startUpChecks(checkCulture, checkWorkDirectory, writeError, failMessage, startUpResult, "|CPR") Then Exit Sub
        'check if command has been run early when not required
        If checkCommand("arduv7PBJoinOneRoad") Then Exit Sub
        ' Everything from here runs only after both guards above have passed. An exception raised
        ' inside is handled by this method and does not reach the host.
        Try
            ' Every guarded command in this class calls setPipeReference before doing its work, so
            ' the roads method can rely on that call having already run.
            setPipeReference()
            'run command code
            roads.arduv7PBJoinOneRoad()
        Catch ex As ArgumentOutOfRangeException
            ' ArgumentOutOfRangeException is caught before the general Exception clause. If the
            ' two clauses were swapped, this branch could never run and the user would see no
            ' message box.
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            ' Other exceptions are only passed to debugPrintException, so the user sees no dialog
            ' for them.
            debugPrintException(ex)
        End Try
        ' Reached after the Try block on both success and caught failure, but not when
        ' startUpChecks or checkCommand made the method exit early.
        clsACW.ontop()
        Exit Sub
    End Sub
    ''' <summary>
    ''' Uses the same guard sequence as the join command and ends in
    ''' roads.arduv7SetFlagToSaveVolumes.
    ''' </summary>
    <Teigha.Runtime.CommandMethod("arduv7SetFlagToSaveVolumes")>
    Public Sub arduv7SetFlagToSaveVolumes()
        Const checkCulture As Boolean = True
        Const checkWorkDirectory As Boolean = True
        Const writeError As Boolean = False
        Const failMessage As Boolean = False
        Dim startUpResult As Module1.startUpResult = Module1.startUpResult.success
        'startup checks
        If Not startUpChecks(checkCulture, checkWorkDirectory, writeError, failMessage, startUpResult, "|CPR") Then Exit Sub
        'check if command has been run early when not required
        If checkCommand("arduv7SetFlagToSaveVolumes") Then Exit Sub
        Try
            ' setPipeReference runs inside the Try block, so an exception it raises goes through
            ' the same two handlers as one from the roads call.
            setPipeReference()
            'run command code
            roads.arduv7SetFlagToSaveVolumes()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        clsACW.ontop()
        Exit Sub
    End Sub

    ''' <summary>
    ''' Sets the shared showUpdateButtonForOnOffOnForm field directly. There are no startup checks,
    ''' no checkCommand guard, no setPipeReference call and no exception handling, so this runs even
    ''' when the guarded commands would exit early.
    ''' </summary>
    <Teigha.Runtime.CommandMethod("arduv7showUpdateButtonForOnOffOnForm")>
    Public Sub arduv7showUpdateButtonForOnOffOnForm()
        'force show menu button for a year off date checks
        showUpdateButtonForOnOffOnForm = True
        Exit Sub
    End Sub

    ''' <summary>
    ''' Calls roads.arduv7SetFlagsforNotify. That name differs from the command name only in letter
    ''' case, which Visual Basic ignores when it resolves the call.
    ''' </summary>
    <Teigha.Runtime.CommandMethod("arduv7SetFlagsForNotify")>
    Public Sub arduv7SetFlagsForNotify()
        Const checkCulture As Boolean = True
        Const checkWorkDirectory As Boolean = True
        Const writeError As Boolean = False
        Const failMessage As Boolean = False
        Dim startUpResult As Module1.startUpResult = Module1.startUpResult.success
        'startup checks
        If Not startUpChecks(checkCulture, checkWorkDirectory, writeError, failMessage, startUpResult, "|CPR") Then Exit Sub
        'check if command has been run early when not required
        If checkCommand("arduv7SetFlagsForNotify") Then Exit Sub
        Try
            setPipeReference()
            'run command code
            roads.arduv7SetFlagsforNotify()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        clsACW.ontop()
        Exit Sub
    End Sub
    ''' <summary>
    ''' Volume computation passes through the same guards. Here, as in most commands, startUpResult
    ''' is explicitly set to success before the checks.
    ''' </summary>
    <Teigha.Runtime.CommandMethod("arduv7ComputeVolumes")>
    Public Sub arduv7ComputeVolumes()
        Const checkCulture As Boolean = True
        Const checkWorkDirectory As Boolean = True
        Const writeError As Boolean = False
        Const failMessage As Boolean = False
        Dim startUpResult As Module1.startUpResult = Module1.startUpResult.success
        'startup checks
        If Not startUpChecks(checkCulture, checkWorkDirectory, writeError, failMessage, startUpResult, "|CPR") Then Exit Sub
        'check if command has been run early when not required
        If checkCommand("arduv7ComputeVolumes") Then Exit Sub
        Try
            setPipeReference()
            'run command code
            roads.arduv7ComputeVolumes()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        clsACW.ontop()
        Exit Sub
    End Sub

    ''' <summary>
    ''' The name passed to checkCommand matches the registered command name exactly, as it does in
    ''' every guarded command of this class. Keep the two in step when renaming.
    ''' </summary>
    <Teigha.Runtime.CommandMethod("arduv7dataCheckerv7")>
    Public Sub arduv7dataCheckerv7()
        Const checkCulture As Boolean = True
        Const checkWorkDirectory As Boolean = True
        Const writeError As Boolean = False
        Const failMessage As Boolean = False
        Dim startUpResult As Module1.startUpResult = Module1.startUpResult.success
        'startup checks
        If Not startUpChecks(checkCulture, checkWorkDirectory, writeError, failMessage, startUpResult, "|CPR") Then Exit Sub
        'check if command has been run early when not required
        If checkCommand("arduv7dataCheckerv7") Then Exit Sub
        Try
            setPipeReference()
            'run command code
            roads.arduv7dataCheckerv7()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        clsACW.ontop()
        Exit Sub
    End Sub

    ''' <summary>
    ''' Unlike most commands here, profile creation passes the code string |CRPZ instead of |CPR, so
    ''' startUpChecks receives a different code for this command.
    ''' </summary>
    <Teigha.Runtime.CommandMethod("arduv7CreateProfile")>
    Public Sub arduv7CreateProfile()
        Const checkCulture As Boolean = True
        Const checkWorkDirectory As Boolean = True
        Const writeError As Boolean = False
        Const failMessage As Boolean = False
        ' Declared without an initializer, so it starts at the enumeration's default value instead
        ' of being set to success explicitly.
        Dim startUpResult As Module1.startUpResult
        'startup checks
        If Not startUpChecks(checkCulture, checkWorkDirectory, writeError, failMessage, startUpResult, "|CRPZ") Then Exit Sub
        'check if command has been run early when not required
        If checkCommand("arduv7CreateProfile") Then Exit Sub
        Try
            setPipeReference()
            'run command code
            roads.arduv7CreateProfile()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        clsACW.ontop()
        Exit Sub
    End Sub


    ''' <summary>
    ''' Writing XML follows the standard |CPR pattern. Exceptions raised by roads.arduv7writeXML are
    ''' reported through debugPrintException.
    ''' </summary>
    <Teigha.Runtime.CommandMethod("arduv7writeXML")>
    Public Sub arduv7writeXML()
        Const checkCulture As Boolean = True
        Const checkWorkDirectory As Boolean = True
        Const writeError As Boolean = False
        Const failMessage As Boolean = False
        Dim startUpResult As Module1.startUpResult = Module1.startUpResult.success
        'startup checks
        If Not startUpChecks(checkCulture, checkWorkDirectory, writeError, failMessage, startUpResult, "|CPR") Then Exit Sub
        'check if command has been run early when not required
        If checkCommand("arduv7writeXML") Then Exit Sub
        Try
            setPipeReference()
            'run command code
            roads.arduv7writeXML()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        clsACW.ontop()
        Exit Sub
    End Sub
    ''' <summary>
    ''' The registered name is arduv7RecoverRoads, but the method reached on roads is recoverRoads,
    ''' without the prefix. A search for the command name alone will not find the implementation.
    ''' </summary>
    <Teigha.Runtime.CommandMethod("arduv7RecoverRoads")>
    Public Sub arduv7RecoverRoads()
        Const checkCulture As Boolean = True
        Const checkWorkDirectory As Boolean = True
        Const writeError As Boolean = False
        Const failMessage As Boolean = False
        Dim startUpResult As Module1.startUpResult = Module1.startUpResult.success
        'startup checks
        If Not startUpChecks(checkCulture, checkWorkDirectory, writeError, failMessage, startUpResult, "|CPR") Then Exit Sub
        'check if command has been run early when not required
        If checkCommand("arduv7RecoverRoads") Then Exit Sub
        Try
            setPipeReference()
            'run command code
            roads.recoverRoads()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        clsACW.ontop()
        Exit Sub
    End Sub
    ''' <summary>
    ''' This command has no named constants. It passes False for the culture, work-directory and
    ''' error-writing arguments and True for failure messages, together with the |CRPZ code string.
    ''' </summary>
    <Teigha.Runtime.CommandMethod("arduv7AdSettings")>
    Public Sub arduv7AdSettings()
        ' Has no initializer, like the profile command, so it begins at the enumeration default.
        Dim startUpResult As Module1.startUpResult
        'startup checks
        If Not startUpChecks(False, False, False, True, startUpResult, "|CRPZ") Then Exit Sub
        'check if command has been run early when not required
        If checkCommand("arduv7AdSettings") Then Exit Sub
        ' Even with the lighter startup checks, setPipeReference still runs before
        ' roads.arduv7AdSettings.
        Try
            setPipeReference()

            roads.arduv7AdSettings()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        clsACW.ontop()
        Exit Sub
    End Sub

    ''' <summary>
    ''' The command arduv7ListKerbFile reaches roads.ListKerbFile, whose name has no prefix, so
    ''' searches must use both names.
    ''' </summary>
    <Teigha.Runtime.CommandMethod("arduv7ListKerbFile")>
    Public Sub arduv7ListKerbFile()
        Const checkCulture As Boolean = True
        Const checkWorkDirectory As Boolean = True
        Const writeError As Boolean = False
        Const failMessage As Boolean = False
        Dim startUpResult As Module1.startUpResult = Module1.startUpResult.success
        'startup checks
        If Not startUpChecks(checkCulture, checkWorkDirectory, writeError, failMessage, startUpResult, "|CPR") Then Exit Sub
        'check if command has been run early when not required
        If checkCommand("arduv7ListKerbFile") Then Exit Sub
        Try
            setPipeReference()
            'run command code

            roads.ListKerbFile()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        clsACW.ontop()
        Exit Sub
    End Sub
    ''' <summary>
    ''' Model utilities use the standard checks and handlers. Only the called roads method differs
    ''' from the commands around it.
    ''' </summary>
    <Teigha.Runtime.CommandMethod("arduv7ModelUtilities")>
    Public Sub arduv7ModelUtilities()
        Const checkCulture As Boolean = True
        Const checkWorkDirectory As Boolean = True
        Const writeError As Boolean = False
        Const failMessage As Boolean = False
        Dim startUpResult As Module1.startUpResult = Module1.startUpResult.success
        'startup checks
        If Not startUpChecks(checkCulture, checkWorkDirectory, writeError, failMessage, startUpResult, "|CPR") Then Exit Sub
        'check if command has been run early when not required
        If checkCommand("arduv7ModelUtilities") Then Exit Sub
        Try
            setPipeReference()
            'run command code
            roads.arduv7ModelUtilities()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        clsACW.ontop()
        Exit Sub
    End Sub
    ''' <summary>
    ''' The only guarded command here that does not call into roads. After setPipeReference it works
    ''' through the frmAdjustDatum dialog.
    ''' </summary>
    <Teigha.Runtime.CommandMethod("arduv7AdjustSurfaceLevels")>
    Public Sub arduv7AdjustSurfaceLevels()
        Const checkCulture As Boolean = True
        Const checkWorkDirectory As Boolean = True
        Const writeError As Boolean = False
        Const failMessage As Boolean = False
        Dim startUpResult As Module1.startUpResult = Module1.startUpResult.success
        'startup checks
        If Not startUpChecks(checkCulture, checkWorkDirectory, writeError, failMessage, startUpResult, "|CPR") Then Exit Sub
        'check if command has been run early when not required
        If checkCommand("arduv7AdjustSurfaceLevels") Then Exit Sub
        Try
            setPipeReference()
            'launch a modal dialogue to adjust the surface levels
            Dim frm As New frmAdjustDatum
            ' ShowModalDialog blocks until the form closes, so Dispose runs only once the user has
            ' finished. A form shown modally is not disposed when it closes, which is why Dispose
            ' is called explicitly.
            Application.ShowModalDialog(frm)
            frm.Dispose()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        clsACW.ontop()
        Exit Sub
    End Sub
    ''' <summary>
    ''' MegaTin runs the same sequence ending in roads.arduv7MegaTin. Any exception it raises is
    ''' reported, and clsACW.ontop still runs afterwards.
    ''' </summary>
    <Teigha.Runtime.CommandMethod("arduv7MegaTin")>
    Public Sub arduv7MegaTin()
        Const checkCulture As Boolean = True
        Const checkWorkDirectory As Boolean = True
        Const writeError As Boolean = False
        Const failMessage As Boolean = False
        Dim startUpResult As Module1.startUpResult = Module1.startUpResult.success
        'startup checks
        If Not startUpChecks(checkCulture, checkWorkDirectory, writeError, failMessage, startUpResult, "|CPR") Then Exit Sub
        'check if command has been run early when not required
        If checkCommand("arduv7MegaTin") Then Exit Sub
        Try
            setPipeReference()
            'run command code
            roads.arduv7MegaTin()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        clsACW.ontop()
        Exit Sub
    End Sub
    ''' <summary>
    ''' Checking cut/fill is a separate command from editing it. The two wrappers use identical
    ''' guards and handlers and differ only in the roads method they call.
    ''' </summary>
    <Teigha.Runtime.CommandMethod("arduv7CheckCutFill")>
    Public Sub arduv7CheckCutFill()
        Const checkCulture As Boolean = True
        Const checkWorkDirectory As Boolean = True
        Const writeError As Boolean = False
        Const failMessage As Boolean = False
        Dim startUpResult As Module1.startUpResult = Module1.startUpResult.success
        'startup checks
        If Not startUpChecks(checkCulture, checkWorkDirectory, writeError, failMessage, startUpResult, "|CPR") Then Exit Sub
        'check if command has been run early when not required
        If checkCommand("arduv7CheckCutFill") Then Exit Sub
        Try
            setPipeReference()
            'run command code
            roads.arduv7CheckCutFill()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        clsACW.ontop()
        Exit Sub
    End Sub
    ''' <summary>
    ''' Edit counterpart of the check command above, with the same |CPR startup code.
    ''' </summary>
    <Teigha.Runtime.CommandMethod("arduv7EditCutFill")>
    Public Sub arduv7EditCutFill()
        Const checkCulture As Boolean = True
        Const checkWorkDirectory As Boolean = True
        Const writeError As Boolean = False
        Const failMessage As Boolean = False
        Dim startUpResult As Module1.startUpResult = Module1.startUpResult.success
        'startup checks
        If Not startUpChecks(checkCulture, checkWorkDirectory, writeError, failMessage, startUpResult, "|CPR") Then Exit Sub
        'check if command has been run early when not required
        If checkCommand("arduv7EditCutFill") Then Exit Sub
        Try
            setPipeReference()
            'run command code
            roads.arduv7EditCutFill()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        clsACW.ontop()
        Exit Sub
    End Sub
    ''' <summary>
    ''' Complex batter follows the same flow. An ArgumentOutOfRangeException from
    ''' roads.arduv7ComplexBatter produces the initialisation message as well as the debug output.
    ''' </summary>
    <Teigha.Runtime.CommandMethod("arduv7ComplexBatter")>
    Public Sub arduv7ComplexBatter()
        Const checkCulture As Boolean = True
        Const checkWorkDirectory As Boolean = True
        Const writeError As Boolean = False
        Const failMessage As Boolean = False
        Dim startUpResult As Module1.startUpResult = Module1.startUpResult.success
        'startup checks
        If Not startUpChecks(checkCulture, checkWorkDirectory, writeError, failMessage, startUpResult, "|CPR") Then Exit Sub
        'check if command has been run early when not required
        If checkCommand("arduv7ComplexBatter") Then Exit Sub
        Try
            setPipeReference()
            'run command code
            roads.arduv7ComplexBatter()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        clsACW.ontop()
        Exit Sub
    End Sub


    ''' <summary>
    ''' Changing road passes through the same two guards before roads.arduv7ChangeRoad is reached.
    ''' </summary>
    <Teigha.Runtime.CommandMethod("arduv7ChangeRoad")>
    Public Sub arduv7ChangeRoad()
        Const checkCulture As Boolean = True
        Const checkWorkDirectory As Boolean = True
        Const writeError As Boolean = False
        Const failMessage As Boolean = False
        Dim startUpResult As Module1.startUpResult = Module1.startUpResult.success
        'startup checks
        If Not startUpChecks(checkCulture, checkWorkDirectory, writeError, failMessage, startUpResult, "|CPR") Then Exit Sub
        'check if command has been run early when not required
        If checkCommand("arduv7ChangeRoad") Then Exit Sub
        Try
            setPipeReference()
            'run command code
            roads.arduv7ChangeRoad()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        clsACW.ontop()
        Exit Sub
    End Sub
    ''' <summary>
    ''' Like the settings command, this one passes literal flags: False for the first three and True
    ''' for failure messages. Its code string, |CRPSZ, appears nowhere else in this class.
    ''' </summary>
    <Teigha.Runtime.CommandMethod("arduv7CleanUpDrafting")>
    Public Sub arduv7CleanUpDrafting()
        ' Left uninitialized, so startUpChecks receives the enumeration default here.
        Dim startUpResult As Module1.startUpResult
        'startup checks
        If Not startUpChecks(False, False, False, True, startUpResult, "|CRPSZ") Then Exit Sub
        'check if command has been run early when not required
        If checkCommand("arduv7CleanUpDrafting") Then Exit Sub
        Try
            setPipeReference()
            'run command code


            roads.arduv7CleanUpDrafting()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        clsACW.ontop()
        Exit Sub
    End Sub
    ''' <summary>
    ''' Subgrade modelling uses the standard |CPR checks and the shared exception handling.
    ''' </summary>
    <Teigha.Runtime.CommandMethod("arduv7SubgradeModel")>
    Public Sub arduv7SubgradeModel()
        Const checkCulture As Boolean = True
        Const checkWorkDirectory As Boolean = True
        Const writeError As Boolean = False
        Const failMessage As Boolean = False
        Dim startUpResult As Module1.startUpResult = Module1.startUpResult.success
        'startup checks
        If Not startUpChecks(checkCulture, checkWorkDirectory, writeError, failMessage, startUpResult, "|CPR") Then Exit Sub
        'check if command has been run early when not required
        If checkCommand("arduv7SubgradeModel") Then Exit Sub
        Try
            setPipeReference()
            'run command code
            roads.arduv7SubgradeModel()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        clsACW.ontop()
        Exit Sub
    End Sub
    ''' <summary>
    ''' The roads method is spelled arduv7audit. Visual Basic matches it case-insensitively to the
    ''' call, so the spelling difference from the command name does not matter.
    ''' </summary>
    <Teigha.Runtime.CommandMethod("arduv7Audit")>
    Public Sub arduv7Audit()
        Const checkCulture As Boolean = True
        Const checkWorkDirectory As Boolean = True
        Const writeError As Boolean = False
        Const failMessage As Boolean = False
        Dim startUpResult As Module1.startUpResult = Module1.startUpResult.success
        'startup checks
        If Not startUpChecks(checkCulture, checkWorkDirectory, writeError, failMessage, startUpResult, "|CPR") Then Exit Sub
        'check if command has been run early when not required
        If checkCommand("arduv7Audit") Then Exit Sub
        Try
            setPipeReference()
            'run command code
            roads.arduv7audit()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        clsACW.ontop()
        Exit Sub
    End Sub
    ''' <summary>
    ''' Deleting the current road uses the standard checks and handlers. This wrapper asks for no
    ''' confirmation before calling roads.arduv7DeleteCurrentRoad.
    ''' </summary>
    <Teigha.Runtime.CommandMethod("arduv7DeleteCurrentRoad")>
    Public Sub arduv7DeleteCurrentRoad()
        Const checkCulture As Boolean = True
        Const checkWorkDirectory As Boolean = True
        Const writeError As Boolean = False
        Const failMessage As Boolean = False
        Dim startUpResult As Module1.startUpResult = Module1.startUpResult.success
        'startup checks
        If Not startUpChecks(checkCulture, checkWorkDirectory, writeError, failMessage, startUpResult, "|CPR") Then Exit Sub
        'check if command has been run early when not required
        If checkCommand("arduv7DeleteCurrentRoad") Then Exit Sub
        Try
            setPipeReference()
            'run command code
            roads.arduv7DeleteCurrentRoad()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        ' As in every guarded command, clsACW.ontop is the last step, whether the delete completed
        ' or its exception was caught.
        clsACW.ontop()
        Exit Sub
    End Sub
End Class

Imports ardLibraries

Imports Teigha.Colors
Imports Teigha.DatabaseServices
Imports Teigha.Geometry

Imports Teigha.Runtime
Imports System.Runtime.InteropServices.ComTypes

Partial Public Class clsAutocadCommands

    ''' <summary>
    ''' Every command here follows one pattern: startUpChecks, then checkCommand with a key, then a
    ''' context setter and a handler inside one Try. CommandFlags.Session runs this command in the
    ''' application context rather than in a single document's.
    ''' </summary>
    <CommandMethod("arduv7NPPrintPipeClashes", CommandFlags.Session)>
    Public Sub arduv7NPPrintPipeClashes()

        ' Startup checks come first, so a False result ends the command before checkCommand is
        ' ever called.
        If startUpChecks() = False Then
            ' Returning here skips checkCommand, the context setter and the handler. This method
            ' shows nothing to the user on this path, so any notice about a failed startup check
            ' is left to startUpChecks.
            Exit Sub
        End If

        ' A True result from checkCommand ends the command without running the handler. The key
        ' passed is normally the command's own name.
        If checkCommand("arduv7NPPrintPipeClashes") = True Then
            ' This exit works like the one above, but the stopping value is reversed:
            ' startUpChecks stops the command on False, while checkCommand stops it on True.
            ' Swapping either comparison would run the handler in exactly the cases that are meant
            ' to be blocked.
            Exit Sub
        End If

        ' Both guard calls sit above this Try. An exception thrown by startUpChecks or
        ' checkCommand is therefore not caught by either Catch below and passes up to the caller.
        Try

            ' The context setter sits inside the Try, so an exception it raises goes to the same
            ' catches as one from the handler.
            setPipeReference()
            ' The handler is reached only when setPipeReference returns normally. If the setter
            ' throws, control jumps straight to a Catch and the roads handler never starts.
            roads.arduv7NPPrintPipeClashes()
        Catch ex As ArgumentOutOfRangeException
            ' Catch clauses are tested in order, and ArgumentOutOfRangeException derives from
            ' System.Exception. This specific clause must stay above the general one, or it would
            ' never be reached. The empty second argument to MsgBox leaves the default button set,
            ' which is a single OK button.
            MsgBox("Initialisation Error", , "Civil Site Design")
            ' MsgBox is modal, so the exception is logged only after the user dismisses the box.
            debugPrintException(ex)
        Catch ex As System.Exception
            ' Any other exception is only logged. The user sees no message, and the command ends
            ' without rethrowing to the CAD program.
            debugPrintException(ex)
        End Try

    End Sub
    ''' <summary>
    ''' Like the command above, this one runs in session context. The same holds for the next three
    ''' commands, up to and including arduv7NPAddLayer.
    ''' </summary>
    <CommandMethod("arduv7NPWaterSupply", CommandFlags.Session)>
    Public Sub arduv7NPWaterSupply()

        If startUpChecks() = False Then
            Exit Sub
        End If

        ' The key here is "ZG", not the command name. arduv7WaterClashes passes the same key.
        If checkCommand("ZG") = True Then
            ' Because the key is shared, whatever checkCommand decides for "ZG" applies equally to
            ' arduv7WaterClashes. Giving this command its own key would separate the two outcomes.
            Exit Sub
        End If

        Try

            setPipeReference()
            ' The handler name differs from the command name only in letter case, so it binds to
            ' the same member whichever casing is written here.
            roads.arduv7NPwatersupply()
        Catch ex As ArgumentOutOfRangeException
            ' Only ArgumentOutOfRangeException produces a visible message. The same initialisation
            ' text appears whether that exception came from setPipeReference or from the handler
            ' itself.
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As System.Exception
            debugPrintException(ex)
        End Try

    End Sub
    <CommandMethod("arduv7NPCreateWaterSupply", CommandFlags.Session)>
    Public Sub arduv7NPCreateWaterSupply()

        If startUpChecks() = False Then
            Exit Sub
        End If

        ' ARDUV7NPCreatePipes passes this same key. A True result for it therefore stops both
        ' pipe-creation commands at once.
        If checkCommand("arduv7NPCreateWaterSupply") = True Then
            Exit Sub
        End If

        Try

            setPipeReference()
            ' arduv7NPCreateWaterSupply and ARDUV7NPCreatePipes call the same handler. They differ
            ' only in the pipesEnumNew value, which is pipeWater here.
            roads.arduv7NPCreateWaterSupply(modEnums.pipesEnumNew.pipeWater)
        Catch ex As ArgumentOutOfRangeException
            ' Since this handler also serves ARDUV7NPCreatePipes, the same message appears for a
            ' range failure with either pipe type.
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As System.Exception
            debugPrintException(ex)
        End Try

    End Sub
    'Reports loader
    <CommandMethod("arduv7NPReports", CommandFlags.Session)>
    Public Sub arduv7NPReports()

        If startUpChecks() = False Then
            Exit Sub
        End If

        If checkCommand("arduv7NPReports") = True Then
            Exit Sub
        End If

        Try

            setPipeReference()
            ' Unlike the pipe-creation handler, this one takes no argument, so nothing chosen in
            ' this method changes what it does.
            roads.arduv7NPReports()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As System.Exception
            debugPrintException(ex)
        End Try

    End Sub
    <CommandMethod("arduv7NPAddLayer", CommandFlags.Session)>
    Public Sub arduv7NPAddLayer()

        If startUpChecks() = False Then
            Exit Sub
        End If

        If checkCommand("arduv7NPAddLayer") = True Then
            Exit Sub
        End If

        Try

            setPipeReference()
            ' An exception other than ArgumentOutOfRangeException from adding the layer is only
            ' logged. The command then ends as if it had finished.
            roads.arduv7NPAddLayer()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As System.Exception
            debugPrintException(ex)
        End Try
    End Sub
    ''' <summary>
    ''' This command and all those below carry no CommandFlags, so they run in document context
    ''' rather than session context.
    ''' </summary>
    <CommandMethod("arduv7WaterClashes")>
    Public Sub arduv7WaterClashes()

        If startUpChecks() = False Then
            Exit Sub
        End If

        ' This is the same "ZG" key that arduv7NPWaterSupply passes.
        If checkCommand("ZG") = True Then
            ' When "ZG" is blocked, both this command and arduv7NPWaterSupply end at this point,
            ' and neither shows a message from its own method.
            Exit Sub
        End If

        Try

            ' This is the only command that calls setRoadReference and hands off to drains,
            ' instead of setPipeReference and roads.
            setRoadReference()
            ' drains is entered only after setRoadReference returns normally. setPipeReference is
            ' never called on this path.
            drains.arduv7WaterClashes()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As System.Exception
            debugPrintException(ex)
        End Try
    End Sub
    ''' <summary>
    ''' From here to the end, every command calls setPipeReference and then a roads handler.
    ''' ARDUV7NPSelectPipesForPlotting is the one exception, as it adds a copy step between them.
    ''' </summary>
    <CommandMethod("arduv7NPDeleteNetwork")>
    Public Sub arduv7NPDeleteNetwork()

        If startUpChecks() = False Then
            Exit Sub
        End If

        If checkCommand("arduv7NPDeleteNetwork") = True Then
            Exit Sub
        End If

        Try

            setPipeReference()
            ' If the delete handler fails with any exception other than
            ' ArgumentOutOfRangeException, the user gets no message from this method, only a log
            ' entry.
            roads.arduv7NPDeleteNetwork()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As System.Exception
            debugPrintException(ex)
        End Try
    End Sub
    <CommandMethod("arduv7NPMergeDrafting")>
    Public Sub arduv7NPMergeDrafting()

        If startUpChecks() = False Then
            Exit Sub
        End If

        If checkCommand("arduv7NPMergeDrafting") = True Then
            Exit Sub
        End If

        ' Only the setter and the handler are guarded. Any step added before this Try would sit
        ' outside both catches, and its exceptions would reach the caller.
        Try

            setPipeReference()
            roads.arduv7NPMergeDrafting()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As System.Exception
            debugPrintException(ex)
        End Try
    End Sub
    <CommandMethod("arduv7NPCreateService")>
    Public Sub arduv7NPCreateService()

        If startUpChecks() = False Then
            Exit Sub
        End If

        If checkCommand("arduv7NPCreateService") = True Then
            Exit Sub
        End If

        Try

            setPipeReference()
            ' Each command passes its own name as the checkCommand key here. Blocking one key
            ' leaves the neighbouring commands unaffected, apart from the two shared-key pairs
            ' above.
            roads.arduv7NPCreateService()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As System.Exception
            debugPrintException(ex)
        End Try
    End Sub
    <CommandMethod("ARDUV7NPCreatePipes")>
    Public Sub ARDUV7NPCreatePipes()

        If startUpChecks() = False Then
            Exit Sub
        End If

        ' This passes the arduv7NPCreateWaterSupply key rather than its own name, so checkCommand
        ' sees both commands under one key.
        If checkCommand("arduv7NPCreateWaterSupply") = True Then
            Exit Sub
        End If

        Try

            setPipeReference()
            ' This is the same handler as arduv7NPCreateWaterSupply, with pipeWastewater selecting
            ' the pipe type.
            roads.arduv7NPCreateWaterSupply(modEnums.pipesEnumNew.pipeWastewater)
        Catch ex As ArgumentOutOfRangeException
            ' Because both creation commands share one handler, an ArgumentOutOfRangeException
            ' raised inside it shows the same initialisation message for either pipe type.
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As System.Exception
            debugPrintException(ex)
        End Try

    End Sub
    <CommandMethod("ARDUV7NPDrawPits")>
    Public Sub ARDUV7NPDrawPits()

        If startUpChecks() = False Then
            Exit Sub
        End If

        If checkCommand("ARDUV7NPDrawPits") = True Then
            Exit Sub
        End If

        Try

            setPipeReference()
            ' This handler is called with no arguments, so every input it uses comes from the
            ' state left by setPipeReference or from inside roads.
            roads.ARDUV7NPDrawPits()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As System.Exception
            debugPrintException(ex)
        End Try

    End Sub
    <CommandMethod("ARDUV7NPDumpData")>
    Public Sub ARDUV7NPDumpData()

        If startUpChecks() = False Then
            Exit Sub
        End If

        If checkCommand("ARDUV7NPDumpData") = True Then
            Exit Sub
        End If

        Try

            setPipeReference()
            ' The dump handler's failures, other than range errors, are only logged. A command
            ' that ends early looks the same to the user as one that succeeds.
            roads.ARDUV7NPDumpData()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As System.Exception
            debugPrintException(ex)
        End Try
    End Sub
    <CommandMethod("ARDUV7NPredrawNetworks")>
    Public Sub ARDUV7NPredrawNetworks()

        If startUpChecks() = False Then
            Exit Sub
        End If

        If checkCommand("ARDUV7NPredrawNetworks") = True Then
            Exit Sub
        End If

        Try

            setPipeReference()
            ' A failure in the redraw is swallowed by the general Catch, so the command returns
            ' normally to the host even when the handler threw.
            roads.ARDUV7NPredrawNetworks()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As System.Exception
            debugPrintException(ex)
        End Try
    End Sub
    <CommandMethod("ARDUV7NPHighlightBranches")>
    Public Sub ARDUV7NPHighlightBranches()

        If startUpChecks() = False Then
            Exit Sub
        End If

        ' Highlighting and removing the highlight are separate commands with separate keys.
        ' checkCommand can block one while the other still runs.
        If checkCommand("ARDUV7NPHighlightBranches") = True Then
            Exit Sub
        End If

        Try

            setPipeReference()
            roads.ARDUV7NPHighlightBranches()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As System.Exception
            debugPrintException(ex)
        End Try
    End Sub
    <CommandMethod("ARDUV7NPRemoveBranchHighlight")>
    Public Sub ARDUV7NPRemoveBranchHighlight()

        If startUpChecks() = False Then
            Exit Sub
        End If

        ' The removal command keys on its own name, not on ARDUV7NPHighlightBranches. Blocking the
        ' highlight command does not block clearing an existing highlight.
        If checkCommand("ARDUV7NPRemoveBranchHighlight") = True Then
            Exit Sub
        End If

        Try

            setPipeReference()
            ' The handler's name differs in case from the command's. VB resolves names without
            ' regard to case.
            roads.ARDUV7NPremoveBranchHighlight()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As System.Exception
            debugPrintException(ex)
        End Try

    End Sub
    <CommandMethod("ARDUV7NPHighlightPipes")>
    Public Sub ARDUV7NPHighlightPipes()

        If startUpChecks() = False Then
            Exit Sub
        End If

        If checkCommand("ARDUV7NPHighlightPipes") = True Then
            Exit Sub
        End If

        Try

            setPipeReference()
            ' As with branches, the pipe highlight and its removal have separate keys and separate
            ' handlers in roads.
            roads.ARDUV7NPHighlightPipes()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As System.Exception
            debugPrintException(ex)
        End Try
    End Sub
    <CommandMethod("ARDUV7NPREMOVEHighlightPipes")>
    Public Sub ARDUV7NPREMOVEHighlightPipes()

        If startUpChecks() = False Then
            Exit Sub
        End If

        If checkCommand("ARDUV7NPREMOVEHighlightPipes") = True Then
            Exit Sub
        End If

        Try

            setPipeReference()
            ' Here the handler name matches the command name exactly, unlike the branch-highlight
            ' removal above.
            roads.ARDUV7NPREMOVEHighlightPipes()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As System.Exception
            debugPrintException(ex)
        End Try
    End Sub
    <CommandMethod("ARDUV7NPDrawNetwork")>
    Public Sub ARDUV7NPDrawNetwork()

        If startUpChecks() = False Then
            Exit Sub
        End If

        If checkCommand("ARDUV7NPDrawNetwork") = True Then
            Exit Sub
        End If

        Try

            setPipeReference()
            ' A range failure here, as in every command in this class, shows the same
            ' "Initialisation Error" text. The message does not tell the user whether the setter
            ' or the drawing handler raised it.
            roads.ARDUV7NPDrawNetwork()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As System.Exception
            debugPrintException(ex)
        End Try

    End Sub
    <CommandMethod("ARDUV7NPExportNetwork")>
    Public Sub ARDUV7NPExportNetwork()

        If startUpChecks() = False Then
            Exit Sub
        End If

        If checkCommand("ARDUV7NPExportNetwork") = True Then
            Exit Sub
        End If

        Try

            setPipeReference()
            ' An export failure other than ArgumentOutOfRangeException is only logged, so the user
            ' receives no message from this method.
            roads.ARDUV7NPExportNetwork()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As System.Exception
            debugPrintException(ex)
        End Try

    End Sub
    <CommandMethod("ARDUV7NPSelectPipesForPlotting")>
    Public Sub ARDUV7NPSelectPipesForPlotting()

        If startUpChecks() = False Then
            Exit Sub
        End If

        If checkCommand("ARDUV7NPSelectPipesForPlotting") = True Then
            Exit Sub
        End If

        Try

            setPipeReference()
            ' This is the only pipe command that also calls drains.copyDrData. It runs after
            ' setPipeReference and before the roads handler, so the handler starts only once the
            ' copy has returned without throwing.
            drains.copyDrData()
            roads.ARDUV7NPSelectPipesForPlotting()
        Catch ex As ArgumentOutOfRangeException
            ' An ArgumentOutOfRangeException from copyDrData lands here too. It shows the same
            ' initialisation message as a failure in the setter or in the plotting handler.
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As System.Exception
            debugPrintException(ex)
        End Try
    End Sub
    <CommandMethod("ARDUV7NPRoadViewer")>
    Public Sub ARDUV7NPRoadViewer()

        If startUpChecks() = False Then
            Exit Sub
        End If

        If checkCommand("ARDUV7NPRoadViewer") = True Then
            Exit Sub
        End If

        Try

            ' Despite the road in its name, this command prepares context with setPipeReference,
            ' as the network commands above do. Only arduv7WaterClashes uses setRoadReference.
            setPipeReference()
            roads.ARDUV7NPRoadViewer()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As System.Exception
            debugPrintException(ex)
        End Try
    End Sub
    <CommandMethod("ARDUV7NPRoadVGE")>
    Public Sub ARDUV7NPRoadVGE()

        If startUpChecks() = False Then
            Exit Sub
        End If

        If checkCommand("ARDUV7NPRoadVGE") = True Then
            Exit Sub
        End If

        Try

            setPipeReference()
            ' The same guard, setter and handler sequence applies. Each step runs only if the one
            ' before it neither stopped nor threw.
            roads.ARDUV7NPRoadVGE()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As System.Exception
            debugPrintException(ex)
        End Try

    End Sub
    <CommandMethod("ARDUV7NPRoadTemplates")>
    Public Sub ARDUV7NPRoadTemplates()

        If startUpChecks() = False Then
            Exit Sub
        End If

        If checkCommand("ARDUV7NPRoadTemplates") = True Then
            Exit Sub
        End If

        Try

            setPipeReference()
            ' This is the last command in the class. A new command added below needs its own
            ' CommandMethod name and checkCommand key. It must also keep both guards ahead of its
            ' Try, so that a blocked or failed start never reaches the setter.
            roads.ARDUV7NPRoadTemplates()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As System.Exception
            debugPrintException(ex)
        End Try
    End Sub

End Class

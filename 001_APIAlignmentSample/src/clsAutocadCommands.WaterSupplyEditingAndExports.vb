' Registers host drawing commands through the Teigha CommandMethod attribute. Each one is a thin
' wrapper: it runs startUpChecks, asks checkCommand whether to go on, calls setPipeReference and
' then hands the real work to a method of the same name on roads. Every command keeps that order,
' and no command passes arguments to roads except the two defaults commands, which pass a Boolean.
' Exceptions from the delegated work never leave a command. An ArgumentOutOfRangeException shows
' an "Initialisation Error" box and is then printed with debugPrintException, while any other
' exception is only printed.
Imports ardLibraries.modStandardRoutines
Imports ardLibraries.Roads
Imports ardLibraries.ardEpnetSupport
Imports Teigha.Runtime

Partial Public Class clsAutocadCommands
    ''' <summary>
    ''' Create and edit the road network by selecting the ROW boundary, intersections and outlets.
    ''' </summary>
    <CommandMethod("ARDUV7NPcREATEeDITrOAD")>
    Public Sub ARDUV7NPcREATEeDITrOAD()

        ' Declared without a value and passed straight to startUpChecks as its fifth argument.
        Dim s As startUpResult

        ' Every command in this file passes the same four flags and the same "|CRP" string, so
        ' they all face the same start-up gate. A False result ends the command before
        ' setPipeReference or roads is reached.
        If startUpChecks(False, False, False, True, s, "|CRP") = False Then


            Exit Sub

        End If

        ' In Visual Basic, = binds tighter than Not, so Not negates the whole comparison and the
        ' body runs only when checkCommand does not return True. The literal passed is the same
        ' name the CommandMethod attribute registers.
        If Not checkCommand("ARDUV7NPcREATEeDITrOAD") = True Then

            ' Exceptions thrown by either call below are caught in this block and never reach the
            ' host, so the command always returns normally.
            Try

                ' setPipeReference runs before the roads call in every command here, so whatever
                ' it sets up is in place when the delegated command starts.
                setPipeReference()

                ' All selection, editing and drawing for this command happens inside roads. The
                ' wrapper only gates and guards the call.
                roads.ARDUV7NPCreateEditRoad()

            Catch ex As ArgumentOutOfRangeException


                ' Only ArgumentOutOfRangeException gets a message box. Its Catch must stay above
                ' the general Exception clause, because Visual Basic takes the first Catch that
                ' matches, and the general clause would otherwise handle it.
                MsgBox("Initialisation Error", vbOKOnly, "Civil Site Design")


                ' After the box is closed, the exception also goes to debugPrintException, the
                ' same call used for every other failure.
                debugPrintException(ex)

            Catch ex As Exception

                ' Any other exception goes only to debugPrintException, with no dialog, so the
                ' user is not told that the command failed.
                debugPrintException(ex)

            End Try
        End If

    End Sub

    ''' <summary>
    ''' Imports a network so that it does not have to be created manually.
    ''' </summary>
    <CommandMethod("ARDUV7NPImportNetwork")>
    Public Sub ARDUV7NPImportNetwork()

        Dim s As startUpResult

        If startUpChecks(False, False, False, True, s, "|CRP") = False Then


            Exit Sub

        End If

        ' The gate and guard are the same as in the road command above. Only the name given to
        ' checkCommand and the roads method differ.
        If Not checkCommand("ARDUV7NPImportNetwork") = True Then

            Try

                setPipeReference()

                ' The import itself happens in roads.ARDUV7NPImportNetwork, and no file or option
                ' is passed from here.
                roads.ARDUV7NPImportNetwork()

            Catch ex As ArgumentOutOfRangeException


                MsgBox("Initialisation Error", vbOKOnly, "Civil Site Design")


                debugPrintException(ex)

            Catch ex As Exception

                debugPrintException(ex)

            End Try
        End If

    End Sub

    ''' <summary>
    ''' Deletes a pipe and/or the flow from its upstream node.
    ''' </summary>
    <CommandMethod("arduv7NPDeletePipe")>
    Public Sub arduv7NPDeletePipe()

        Dim s As startUpResult

        If startUpChecks(False, False, False, True, s, "|CRP") = False Then


            Exit Sub

        End If

        If Not checkCommand("arduv7NPDeletePipe") = True Then

            Try

                setPipeReference()

                ' The wrapper passes nothing, so the choice between deleting the pipe, its
                ' upstream flow or both is made inside roads.arduv7NPDeletePipe.
                roads.arduv7NPDeletePipe()

            Catch ex As ArgumentOutOfRangeException


                MsgBox("Initialisation Error", vbOKOnly, "Civil Site Design")


                debugPrintException(ex)

            Catch ex As Exception

                debugPrintException(ex)

            End Try
        End If

    End Sub

    ''' <summary>
    ''' Breaks a pipe to insert another node.
    ''' </summary>
    <CommandMethod("arduv7NPSplitPipe")>
    Public Sub arduv7NPSplitPipe()

        Dim s As startUpResult

        If startUpChecks(False, False, False, True, s, "|CRP") = False Then


            Exit Sub

        End If

        If Not checkCommand("arduv7NPSplitPipe") = True Then

            Try

                setPipeReference()

                ' Any picking of the pipe and of the new node's position is left to
                ' roads.arduv7NPSplitPipe.
                roads.arduv7NPSplitPipe()

            Catch ex As ArgumentOutOfRangeException


                MsgBox("Initialisation Error", vbOKOnly, "Civil Site Design")


                debugPrintException(ex)

            Catch ex As Exception

                debugPrintException(ex)

            End Try
        End If

    End Sub

    ''' <summary>
    ''' Merges two separate networks into a continuous one.
    ''' </summary>
    <CommandMethod("arduv7NPMergeNetworks")>
    Public Sub arduv7NPMergeNetworks()

        Dim s As startUpResult

        If startUpChecks(False, False, False, True, s, "|CRP") = False Then


            Exit Sub

        End If

        If Not checkCommand("arduv7NPMergeNetworks") = True Then

            Try

                setPipeReference()

                ' Both networks are chosen inside roads.arduv7NPMergeNetworks. This wrapper holds
                ' no reference to either one.
                roads.arduv7NPMergeNetworks()

            Catch ex As ArgumentOutOfRangeException


                MsgBox("Initialisation Error", vbOKOnly, "Civil Site Design")


                debugPrintException(ex)

            Catch ex As Exception

                debugPrintException(ex)

            End Try
        End If

    End Sub

    ''' <summary>
    ''' Deletes a node from the network.
    ''' </summary>
    <CommandMethod("arduv7NPDeleteNode")>
    Public Sub arduv7NPDeleteNode()

        Dim s As startUpResult

        If startUpChecks(False, False, False, True, s, "|CRP") = False Then


            Exit Sub

        End If

        If Not checkCommand("arduv7NPDeleteNode") = True Then

            Try

                setPipeReference()

                ' The node to delete is not passed in, so selecting it is left to
                ' roads.arduv7NPDeleteNode.
                roads.arduv7NPDeleteNode()

            Catch ex As ArgumentOutOfRangeException


                MsgBox("Initialisation Error", vbOKOnly, "Civil Site Design")


                debugPrintException(ex)

            Catch ex As Exception

                debugPrintException(ex)

            End Try
        End If

    End Sub

    ''' <summary>
    ''' Creates a new outlet.
    ''' </summary>
    <CommandMethod("arduv7NPNewOutlet")>
    Public Sub arduv7NPNewOutlet()

        Dim s As startUpResult

        If startUpChecks(False, False, False, True, s, "|CRP") = False Then


            Exit Sub

        End If

        If Not checkCommand("arduv7NPNewOutlet") = True Then

            Try

                setPipeReference()

                ' setPipeReference has already run by this point, as it has for the pipe-editing
                ' commands above.
                roads.arduv7NPNewOutlet()

            Catch ex As ArgumentOutOfRangeException


                MsgBox("Initialisation Error", vbOKOnly, "Civil Site Design")


                debugPrintException(ex)

            Catch ex As Exception

                debugPrintException(ex)

            End Try
        End If

    End Sub

    ''' <summary>
    ''' Applies specified flows to a network.
    ''' </summary>
    <CommandMethod("ARDUV7NPSpecifiedFlows")>
    Public Sub ARDUV7NPSpecifiedFlows()

        Dim s As startUpResult

        If startUpChecks(False, False, False, True, s, "|CRP") = False Then


            Exit Sub

        End If

        If Not checkCommand("ARDUV7NPSpecifiedFlows") = True Then

            Try

                setPipeReference()

                ' The flows are applied entirely inside roads.ARDUV7NPSpecifiedFlows, and no
                ' values are passed from here.
                roads.ARDUV7NPSpecifiedFlows()

            Catch ex As ArgumentOutOfRangeException


                MsgBox("Initialisation Error", vbOKOnly, "Civil Site Design")


                debugPrintException(ex)

            Catch ex As Exception

                debugPrintException(ex)

            End Try
        End If

    End Sub

    ''' <summary>
    ''' Pipe data for SWMM.
    ''' </summary>
    <CommandMethod("ARDUV7NPPipeDataSWMM")>
    Public Sub ARDUV7NPPipeDataSWMM()
        Dim s As startUpResult

        If startUpChecks(False, False, False, True, s, "|CRP") = False Then


            Exit Sub

        End If

        If Not checkCommand("ARDUV7NPPipeDataSWMM") = True Then

            Try

                setPipeReference()

                ' This command and the two catchment commands after it differ from the others only
                ' in the roads method they call.
                roads.ARDUV7NPPipeDataSWMM()

            Catch ex As ArgumentOutOfRangeException


                MsgBox("Initialisation Error", vbOKOnly, "Civil Site Design")


                debugPrintException(ex)

            Catch ex As Exception

                debugPrintException(ex)

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Sub-catchment data for SWMM hydrology.
    ''' </summary>
    <CommandMethod("ARDUV7NPCatchmentDataSWMM")>
    Public Sub ARDUV7NPCatchmentDataSWMM()
        Dim s As startUpResult

        If startUpChecks(False, False, False, True, s, "|CRP") = False Then

            Exit Sub

        End If

        ' The layout is more compact here, but the logic matches the other commands: the same two
        ' gates, then the same guarded calls.
        If Not checkCommand("ARDUV7NPCatchmentDataSWMM") = True Then
            Try
                setPipeReference()
                roads.ARDUV7NPCatchmentDataSWMM()
            Catch ex As ArgumentOutOfRangeException
                MsgBox("Initialisation Error", vbOKOnly, "Civil Site Design")
                debugPrintException(ex)
            Catch ex As Exception

                debugPrintException(ex)

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Sub-catchment data for the rational method.
    ''' </summary>
    <CommandMethod("ARDUV7NPCatchmentDataRATIONAL")>
    Public Sub ARDUV7NPCatchmentDataRATIONAL()
        Dim s As startUpResult

        If startUpChecks(False, False, False, True, s, "|CRP") = False Then

            Exit Sub

        End If

        If Not checkCommand("ARDUV7NPCatchmentDataRATIONAL") = True Then

            Try


                setPipeReference()
                ' The same gating and exception handling wrap the rational-method entry point as
                ' wrap the SWMM one above.
                roads.ARDUV7NPCatchmentDataRATIONAL()


            Catch ex As ArgumentOutOfRangeException
                MsgBox("Initialisation Error", vbOKOnly, "Civil Site Design")
                debugPrintException(ex)
            Catch ex As Exception

                debugPrintException(ex)

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Local network defaults.
    ''' </summary>
    <CommandMethod("ARDUV7NPDefaultsLOCAL")>
    Public Sub ARDUV7NPDefaultsLOCAL()
        Dim s As startUpResult

        If startUpChecks(False, False, False, True, s, "|CRP") = False Then

            Exit Sub

        End If

        If Not checkCommand("ARDUV7NPDefaultsLOCAL") = True Then

            Try
                setPipeReference()


                ' This passes False to the shared roads.ARDUV7NPDefaults method. The global
                ' command below passes True, and that flag is the only difference between the two
                ' commands.
                roads.ARDUV7NPDefaults(False)


            Catch ex As ArgumentOutOfRangeException
                MsgBox("Initialisation Error", vbOKOnly, "Civil Site Design")
                debugPrintException(ex)
            Catch ex As Exception

                debugPrintException(ex)

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Global network defaults.
    ''' </summary>
    <CommandMethod("ARDUV7NPDefaultsGLOBAL")>
    Public Sub ARDUV7NPDefaultsGLOBAL()
        Dim s As startUpResult

        If startUpChecks(False, False, False, True, s, "|CRP") = False Then

            Exit Sub

        End If

        If Not checkCommand("ARDUV7NPDefaultsGLOBAL") = True Then

            Try
                setPipeReference()


                ' True selects the other branch of the same method that the local command calls
                ' with False.
                roads.ARDUV7NPDefaults(True)


            Catch ex As ArgumentOutOfRangeException
                MsgBox("Initialisation Error", vbOKOnly, "Civil Site Design")
                debugPrintException(ex)
            Catch ex As Exception

                debugPrintException(ex)

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Sets and edits the network's behaviour.
    ''' </summary>
    <CommandMethod("arduv7NPEditNetworkSettings")>
    Public Sub arduv7NPEditNetworkSettings()

        Dim s As startUpResult

        If startUpChecks(False, False, False, True, s, "|CRP") = False Then


            Exit Sub

        End If

        If Not checkCommand("arduv7NPEditNetworkSettings") = True Then

            Try

                setPipeReference()

                ' The network settings are edited entirely inside roads. A failure there is
                ' printed but shows no dialog unless it is an ArgumentOutOfRangeException.
                roads.arduv7NPEditNetworkSettings()

            Catch ex As ArgumentOutOfRangeException


                MsgBox("Initialisation Error", vbOKOnly, "Civil Site Design")


                debugPrintException(ex)

            Catch ex As Exception

                debugPrintException(ex)

            End Try
        End If


    End Sub

    ''' <summary>
    ''' Computes the flows of the network.
    ''' </summary>
    <CommandMethod("arduv7NPComputeFlows")>
    Public Sub arduv7NPComputeFlows()

        Dim s As startUpResult

        If startUpChecks(False, False, False, True, s, "|CRP") = False Then


            Exit Sub

        End If

        If Not checkCommand("arduv7NPComputeFlows") = True Then

            Try

                setPipeReference()

                ' The flow computation is delegated as a whole. Any exception it throws ends the
                ' command through the Catch clauses below, not through the host.
                roads.arduv7NPComputeFlows()

            Catch ex As ArgumentOutOfRangeException


                MsgBox("Initialisation Error", vbOKOnly, "Civil Site Design")


                debugPrintException(ex)

            Catch ex As Exception

                debugPrintException(ex)

            End Try
        End If

    End Sub

    ''' <summary>
    ''' Creates a vehicle.
    ''' </summary>
    <CommandMethod("ARDUV7VehicleCreate")>
    Public Sub ARDUV7VehicleCreate()
        Dim s As startUpResult

        If startUpChecks(False, False, False, True, s, "|CRP") = False Then

            Exit Sub

        End If

        If Not checkCommand("ARDUV7VehicleCreate") = True Then

            Try


                setPipeReference()
                ' This command works on vehicles, yet it still calls setPipeReference first, like
                ' every other command in this file.
                roads.ARDUV7VehicleCreate()


            Catch ex As ArgumentOutOfRangeException
                MsgBox("Initialisation Error", vbOKOnly, "Civil Site Design")
                debugPrintException(ex)
            Catch ex As Exception

                debugPrintException(ex)

            End Try
        End If

    End Sub

    ''' <summary>
    ''' Registers the vehicle drawing command. It uses the same gate, pipe reference and guarded
    ''' call as the create command above and delegates to roads.ARDUV7VehicleDraw.
    ''' </summary>
    <CommandMethod("ARDUV7VehicleDraw")>
    Public Sub ARDUV7VehicleDraw()
        Dim s As startUpResult

        If startUpChecks(False, False, False, True, s, "|CRP") = False Then

            Exit Sub

        End If

        If Not checkCommand("ARDUV7VehicleDraw") = True Then

            Try

                setPipeReference()
                roads.ARDUV7VehicleDraw()


            Catch ex As ArgumentOutOfRangeException
                MsgBox("Initialisation Error", vbOKOnly, "Civil Site Design")
                debugPrintException(ex)
            Catch ex As Exception

                debugPrintException(ex)

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Here the attribute and the Sub header share one line, which has no effect: the attribute
    ''' still registers the command on this method.
    ''' </summary>
    <CommandMethod("ARDUV7NPViewProfile")> Public Sub ARDUV7NPViewProfile()
        Dim s As startUpResult

        If startUpChecks(False, False, False, True, s, "|CRP") = False Then

            Exit Sub

        End If

        If Not checkCommand("ARDUV7NPViewProfile") = True Then

            Try


                setPipeReference()
                ' The profile view is produced inside roads.ARDUV7NPViewProfile, and this wrapper
                ' only supplies the usual checks around it.
                roads.ARDUV7NPViewProfile()


            Catch ex As ArgumentOutOfRangeException
                MsgBox("Initialisation Error", vbOKOnly, "Civil Site Design")
                debugPrintException(ex)
            Catch ex As Exception

                debugPrintException(ex)

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Exports the network nodes to EPANET.
    ''' </summary>
    <CommandMethod("ARDUV7NPEpaNetNodes")>
    Public Sub ARDUV7NPEpaNetNodes()
        Dim s As startUpResult

        If startUpChecks(False, False, False, True, s, "|CRP") = False Then


            Exit Sub

        End If

        If Not checkCommand("ARDUV7NPEpaNetNodes") = True Then


            Try

                setPipeReference()


                ' The node export is delegated with no arguments, so any output location or format
                ' choice is made inside roads.
                roads.ARDUV7NPEpaNetNodes()


            Catch ex As ArgumentOutOfRangeException
                MsgBox("Initialisation Error", vbOKOnly, "Civil Site Design")
                debugPrintException(ex)
            Catch ex As Exception

                debugPrintException(ex)

            End Try

        End If

    End Sub



    ''' <summary>
    ''' Registers the pipe export command that goes with the node export above. It runs the same
    ''' gates before calling roads.ARDUV7NPEpaNetPipes.
    ''' </summary>
    <CommandMethod("ARDUV7NPEpaNetPipes")>
    Public Sub ARDUV7NPEpaNetPipes()

        Dim s As startUpResult

        If startUpChecks(False, False, False, True, s, "|CRP") = False Then


            Exit Sub

        End If

        If Not checkCommand("ARDUV7NPEpaNetPipes") = True Then


            Try

                setPipeReference()


                ' Only the roads method differs from the node export. A failure in either export
                ' is printed the same way.
                roads.ARDUV7NPEpaNetPipes()


            Catch ex As ArgumentOutOfRangeException
                MsgBox("Initialisation Error", vbOKOnly, "Civil Site Design")
                debugPrintException(ex)
            Catch ex As Exception

                debugPrintException(ex)

            End Try

        End If


    End Sub



    ''' <summary>
    ''' Registers a single command for the EPANET quick export. It uses the same start-up flags and
    ''' checks as the separate node and pipe exports.
    ''' </summary>
    <CommandMethod("ARDUV7NPQuickExportToEpaNet")>
    Public Sub ARDUV7NPQuickExportToEpaNet()


        Dim s As startUpResult

        If startUpChecks(False, False, False, True, s, "|CRP") = False Then


            Exit Sub

        End If

        If Not checkCommand("ARDUV7NPQuickExportToEpaNet") = True Then


            Try

                setPipeReference()


                ' The export work happens in roads.ARDUV7NPQuickExportToEpaNet. This wrapper shows
                ' a dialog only for ArgumentOutOfRangeException.
                roads.ARDUV7NPQuickExportToEpaNet()


            Catch ex As ArgumentOutOfRangeException
                MsgBox("Initialisation Error", vbOKOnly, "Civil Site Design")
                debugPrintException(ex)
            Catch ex As Exception

                debugPrintException(ex)

            End Try

        End If
    End Sub


    ''' <summary>
    ''' Registers the SWMM quick export with the same structure as the EPANET quick export above.
    ''' </summary>
    <CommandMethod("ARDUV7NPQuickExportToSWMM")>
    Public Sub ARDUV7NPQuickExportToSWMM()


        Dim s As startUpResult

        If startUpChecks(False, False, False, True, s, "|CRP") = False Then


            Exit Sub

        End If

        If Not checkCommand("ARDUV7NPQuickExportToSWMM") = True Then


            Try

                setPipeReference()


                ' The quick export is delegated without arguments, like every other command that
                ' is not a defaults command.
                roads.ARDUV7NPQuickExportToSWMM()


            Catch ex As ArgumentOutOfRangeException
                MsgBox("Initialisation Error", vbOKOnly, "Civil Site Design")
                debugPrintException(ex)
            Catch ex As Exception

                debugPrintException(ex)

            End Try

        End If

    End Sub

    ''' <summary>
    ''' Registers the reservoir export command, the last of the EPANET-related wrappers in this
    ''' class section.
    ''' </summary>
    <CommandMethod("ARDUV7NPEpaReservoirs")>
    Public Sub ARDUV7NPEpaReservoirs()


        Dim s As startUpResult

        If startUpChecks(False, False, False, True, s, "|CRP") = False Then

            Exit Sub

        End If

        If Not checkCommand("ARDUV7NPEpaReservoirs") = True Then

            Try

                setPipeReference()
                ' As everywhere else in this file, setPipeReference is called just before the
                ' roads method runs.
                roads.ARDUV7NPEpaReservoirs()

            Catch ex As ArgumentOutOfRangeException

                MsgBox("Initialisation Error", vbOKOnly, "Civil Site Design")

                debugPrintException(ex)

            Catch ex As Exception

                ' Exceptions other than ArgumentOutOfRangeException end here with only a
                ' debugPrintException call, so the command finishes silently.
                debugPrintException(ex)

            End Try

        End If

    End Sub
End Class

' Registers drawing-editor commands that each pass two guards, startUpChecks and checkCommand,
' then call setPipeReference and hand the real work to the matching method on roads. Several
' commands also call drains.copyDrData before the roads call. The section and profile plotting
' commands also set profilePlotHeadingClearance and scan the pipe-separated alignmentname1 list,
' which can switch zdat.myDefaults.mUnits to "Imperial" before plotting. Every Try block shows an
' "Initialisation Error" box for ArgumentOutOfRangeException and only logs any other exception.
' Option Compare Text makes each string equality below case-insensitive, so the "A" and "I" tests
' also match "a" and "i".
Option Compare Text

Imports Bricscad.ApplicationServices
Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports BrxDbMgd = Teigha.DatabaseServices
Imports ARDExtendedData
Imports ardLibraries
Imports ardDrainage.modRoads
Imports Teigha.GraphicsInterface
Imports Teigha.Runtime
Imports Bricscad.EditorInput
Imports System.Security.AccessControl
Imports Bricscad.Runtime

Partial Public Class clsAutocadCommands

    ''' <summary>
    ''' Each command here follows the same guard pattern. It goes on only when startUpChecks returns
    ''' True and stops when checkCommand returns True. Both guards run before the Try, so an
    ''' exception thrown inside them is not caught by this command.
    ''' </summary>
    <Teigha.Runtime.CommandMethod("arduv7GLOBALAnnotationLabelSet", Teigha.Runtime.CommandFlags.Redraw)>
    Public Sub arduv7GLOBALAnnotationLabelSet()
        If Not startUpChecks(False, False, False, True, Nothing, "|CRPS") Then Exit Sub
        If checkCommand("arduv7GLOBALAnnotationLabelSet") Then Exit Sub

        Try
            ' setPipeReference always runs before drains.copyDrData and the roads call, so the
            ' roads method starts after both have completed.
            setPipeReference()
            drains.copyDrData()


            ' Any exception from setPipeReference, copyDrData or this call ends up in one of the
            ' two handlers below, so none of them escapes the command.
            roads.arduv7GLOBALAnnotationLabelSet()

        Catch p_ex As ArgumentOutOfRangeException
            ' The ArgumentOutOfRangeException handler is listed before the general Exception
            ' handler because VB uses the first Catch that matches. If the order were swapped,
            ' this case would reach only the log with no message to the user.
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(p_ex)
        Catch p_ex As Exception
            debugPrintException(p_ex)
        End Try

    End Sub




    ''' <summary>
    ''' Same guards, setup, copyDrData call and error handling as the annotation command; only the
    ''' roads method that receives control differs.
    ''' </summary>
    <Teigha.Runtime.CommandMethod("arduv7createViewPortsFromPoly", Teigha.Runtime.CommandFlags.Redraw)>
    Public Sub arduv7createViewPortsFromPoly()
        If Not startUpChecks(False, False, False, True, Nothing, "|CRPS") Then Exit Sub
        If checkCommand("arduv7createViewPortsFromPoly") Then Exit Sub

        Try
            setPipeReference()
            drains.copyDrData()

            roads.arduv7createViewPortsFromPoly()

        Catch p_ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(p_ex)
        Catch p_ex As Exception
            debugPrintException(p_ex)
        End Try

    End Sub

    ''' <summary>
    ''' Identical sequence to the viewport creation command, delegating to the roads viewport check.
    ''' </summary>
    <Teigha.Runtime.CommandMethod("arduV7CheckViewports", Teigha.Runtime.CommandFlags.Redraw)>
    Public Sub arduV7CheckViewports()
        If Not startUpChecks(False, False, False, True, Nothing, "|CRPS") Then Exit Sub
        If checkCommand("arduV7CheckViewports") Then Exit Sub

        Try
            setPipeReference()
            drains.copyDrData()


            roads.arduV7CheckViewports()

        Catch p_ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(p_ex)
        Catch p_ex As Exception
            debugPrintException(p_ex)
        End Try

    End Sub

    ''' <summary>
    ''' Identical sequence again, with roads.arduv7DrawViewports doing the work.
    ''' </summary>
    <Teigha.Runtime.CommandMethod("arduv7DrawViewports", Teigha.Runtime.CommandFlags.Redraw)>
    Public Sub arduv7DrawViewports()
        If Not startUpChecks(False, False, False, True, Nothing, "|CRPS") Then Exit Sub
        If checkCommand("arduv7DrawViewports") Then Exit Sub

        Try
            setPipeReference()
            drains.copyDrData()


            roads.arduv7DrawViewports()

        Catch p_ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(p_ex)
        Catch p_ex As Exception
            debugPrintException(p_ex)
        End Try

    End Sub

    <Teigha.Runtime.CommandMethod("arduv7SetChainageRangeNewxsect", Teigha.Runtime.CommandFlags.Redraw)>
    Public Sub arduv7SetChainageRangeNewxsect()
        ' This command passes "|CRP" to startUpChecks, where the viewport commands above pass
        ' "|CRPS".
        If Not startUpChecks(False, False, False, True, Nothing, "|CRP") Then Exit Sub
        If checkCommand("arduv7SetChainageRangeNewxsect") Then Exit Sub

        Try
            setPipeReference()
            drains.copyDrData()

            roads.arduv7SetChainageRangeNewxsect()

        Catch p_ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(p_ex)
        Catch p_ex As Exception
            debugPrintException(p_ex)
        End Try

    End Sub


    ''' <summary>
    ''' Calls roads.arduv7MultiPlotSections with False and the "plotDestCurrentLayout1" destination.
    ''' The US variant changes only the Boolean, and the check-sections command changes the
    ''' destination string and the startUpChecks option.
    ''' </summary>
    <Teigha.Runtime.CommandMethod("arduv7MultiPlotSections", Teigha.Runtime.CommandFlags.Redraw)>
    Public Sub arduv7MultiPlotSections()
        If Not startUpChecks(False, False, False, True, Nothing, "|CRPS") Then Exit Sub
        If checkCommand("arduv7MultiPlotSections") Then Exit Sub
        ' The clearance is assigned before the units scan below, so a change that the scan makes
        ' to mUnits happens only after this value has been set.
        profilePlotHeadingClearance = zdat.myU.Value(2.5, 0.1)

        'mUnits check
        Try

            If Trim(alignmentname1) <> "" Then
                Dim alType() As String = Split(alignmentname1, "|")
                For Each typ As String In alType
                    ' Trim applies only to the leading test, so " A2I" still counts. An empty
                    ' entry from "||" gives an empty first character and is skipped.
                    If Mid(Trim(typ), 1, 1) = "A" Then
                        For b = 1 To Len(typ)
                            ' Exit For leaves only the character loop, and the outer loop goes on
                            ' with the next entry. Nothing here ever sets mUnits to any other
                            ' value, so when no entry matches it keeps its previous setting.
                            If Mid(typ, b, 1) = "I" Then
                                zdat.myDefaults.mUnits = "Imperial"
                                Exit For
                            End If
                        Next
                    End If
                Next
            End If
        Catch
        End Try


        ' The scan above sits inside its own empty Try/Catch, so an error there is discarded and
        ' plotting still runs. In the other plotting commands the scan is outside any Try.
        Try
            setPipeReference()
            ' The section plotting commands skip drains.copyDrData and go straight from
            ' setPipeReference to the roads call.
            roads.arduv7MultiPlotSections(False, "plotDestCurrentLayout1", Nothing)

        Catch p_ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(p_ex)
        Catch p_ex As Exception
            debugPrintException(p_ex)
        End Try

    End Sub

    ''' <summary>
    ''' Same flow as arduv7MultiPlotSections, but startUpChecks receives "|CRP" and the roads call
    ''' receives the "plotDest2ndDWGOverRule3" destination.
    ''' </summary>
    <Teigha.Runtime.CommandMethod("arduv7CheckSections", Teigha.Runtime.CommandFlags.Redraw)>
    Public Sub arduv7CheckSections()

        If Not startUpChecks(False, False, False, True, Nothing, "|CRP") Then Exit Sub
        If checkCommand("arduv7CheckSections") Then Exit Sub
        profilePlotHeadingClearance = zdat.myU.Value(2.5, 0.1)


        ' This scan is not inside a Try, so an exception thrown here leaves the command before
        ' setPipeReference runs.
        If Trim(alignmentname1) <> "" Then
            Dim alType() As String = Split(alignmentname1, "|")


            For Each typ As String In alType

                If Mid(Trim(typ), 1, 1) = "A" Then

                    For b = 1 To Len(typ)
                        If Mid(typ, b, 1) = "I" Then
                            zdat.myDefaults.mUnits = "Imperial"
                            Exit For
                        End If
                    Next
                End If

            Next

        End If


        Try
            setPipeReference()
            roads.arduv7MultiPlotSections(False, "plotDest2ndDWGOverRule3", Nothing)

        Catch p_ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(p_ex)
        Catch p_ex As Exception
            debugPrintException(p_ex)
        End Try

    End Sub

    ''' <summary>
    ''' US counterpart of arduv7MultiPlotSections; the only change in the roads call is True in
    ''' place of False.
    ''' </summary>
    <Teigha.Runtime.CommandMethod("arduv7MultiPlotSectionsUS", Teigha.Runtime.CommandFlags.Redraw)>
    Public Sub arduv7MultiPlotSectionsUS()
        If Not startUpChecks(False, False, False, True, Nothing, "|CRPS") Then Exit Sub
        If checkCommand("arduv7MultiPlotSectionsUS") Then Exit Sub
        profilePlotHeadingClearance = zdat.myU.Value(2.5, 0.1)

        'mUnits check
        If Trim(alignmentname1) <> "" Then
            Dim alType() As String = Split(alignmentname1, "|")

            For Each typ As String In alType
                If Mid(Trim(typ), 1, 1) = "A" Then
                    For b = 1 To Len(typ)
                        ' Without Exit For, the loop keeps scanning after the first "I" and
                        ' assigns the same value again, so the result matches the versions that
                        ' exit early.
                        If Mid(typ, b, 1) = "I" Then zdat.myDefaults.mUnits = "Imperial"
                    Next
                End If
            Next
        End If


        Try
            setPipeReference()
            roads.arduv7MultiPlotSections(True, "plotDestCurrentLayout1", Nothing)

        Catch p_ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(p_ex)
        Catch p_ex As Exception
            debugPrintException(p_ex)
        End Try

    End Sub

    ''' <summary>
    ''' US counterpart of arduv7CheckSections: True flag, "plotDest2ndDWGOverRule3" destination and
    ''' the "|CRP" startUpChecks option.
    ''' </summary>
    <Teigha.Runtime.CommandMethod("arduv7CheckSectionsUS", Teigha.Runtime.CommandFlags.Redraw)>
    Public Sub arduv7CheckSectionsUS()

        If Not startUpChecks(False, False, False, True, Nothing, "|CRP") Then Exit Sub
        If checkCommand("arduv7CheckSectionsUS") Then Exit Sub
        profilePlotHeadingClearance = zdat.myU.Value(2.5, 0.1)


        If Trim(alignmentname1) <> "" Then
            Dim alType() As String = Split(alignmentname1, "|")

            For Each typ As String In alType
                If Mid(Trim(typ), 1, 1) = "A" Then
                    For b = 1 To Len(typ)
                        If Mid(typ, b, 1) = "I" Then zdat.myDefaults.mUnits = "Imperial"
                    Next
                End If
            Next

        End If

        Try
            setPipeReference()
            roads.arduv7MultiPlotSections(True, "plotDest2ndDWGOverRule3", Nothing)

        Catch p_ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(p_ex)
        Catch p_ex As Exception
            debugPrintException(p_ex)
        End Try

    End Sub


    ''' <summary>
    ''' Profile plotting uses the same clearance and units scan as the section commands, but adds
    ''' drains.copyDrData before handing off to roads.arduv7MultiPlotProfiles.
    ''' </summary>
    <Teigha.Runtime.CommandMethod("arduv7MultiPlotProfiles", Teigha.Runtime.CommandFlags.Redraw)>
    Public Sub arduv7MultiPlotProfiles()
        If Not startUpChecks(False, False, False, True, Nothing, "|CRPS") Then Exit Sub
        If checkCommand("arduv7MultiPlotProfiles") Then Exit Sub
        profilePlotHeadingClearance = zdat.myU.Value(2.5, 0.1)

        'mUnits check
        If Trim(alignmentname1) <> "" Then
            Dim alType() As String = Split(alignmentname1, "|")

            For Each typ As String In alType


                If Mid(Trim(typ), 1, 1) = "A" Then

                    For b = 1 To Len(typ)
                        If Mid(typ, b, 1) = "I" Then
                            zdat.myDefaults.mUnits = "Imperial"
                            Exit For
                        End If
                    Next
                End If

            Next
        End If


        Try
            setPipeReference()
            drains.copyDrData()

            ' False here and True in the US command below is the only difference between the two
            ' profile commands.
            roads.arduv7MultiPlotProfiles(False, Nothing)

        Catch p_ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(p_ex)
        Catch p_ex As Exception
            debugPrintException(p_ex)
        End Try

    End Sub


    ''' <summary>
    ''' US counterpart of arduv7MultiPlotProfiles, sharing its copyDrData step and units scan.
    ''' </summary>
    <Teigha.Runtime.CommandMethod("arduv7MultiPlotProfilesUS", Teigha.Runtime.CommandFlags.Redraw)>
    Public Sub arduv7MultiPlotProfilesUS()
        If Not startUpChecks(False, False, False, True, Nothing, "|CRPS") Then Exit Sub
        If checkCommand("arduv7MultiPlotProfilesUS") Then Exit Sub
        profilePlotHeadingClearance = zdat.myU.Value(2.5, 0.1)

        'mUnits check
        If Trim(alignmentname1) <> "" Then
            Dim alType() As String = Split(alignmentname1, "|")
            For Each typ As String In alType
                If Mid(Trim(typ), 1, 1) = "A" Then
                    For b = 1 To Len(typ)
                        If Mid(typ, b, 1) = "I" Then zdat.myDefaults.mUnits = "Imperial"
                    Next
                End If
            Next
        End If


        Try
            setPipeReference()
            drains.copyDrData()

            roads.arduv7MultiPlotProfiles(True, Nothing)

        Catch p_ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(p_ex)
        Catch p_ex As Exception
            debugPrintException(p_ex)
        End Try

    End Sub

    ''' <summary>
    ''' The registered command name differs from the Sub name, and checkCommand is given the
    ''' registered name. This command calls roads.arduv7OLDMultiPlotProfiles without
    ''' drains.copyDrData and passes "|CRP" to startUpChecks.
    ''' </summary>
    <Teigha.Runtime.CommandMethod("arduvOLD7MultiPlotProfilesUS", Teigha.Runtime.CommandFlags.Redraw)>
    Public Sub arduv7OLDMultiPlotProfilesUS()
        If Not startUpChecks(False, False, False, True, Nothing, "|CRP") Then Exit Sub
        If checkCommand("arduvOLD7MultiPlotProfilesUS") Then Exit Sub
        profilePlotHeadingClearance = zdat.myU.Value(2.5, 0.1)

        'mUnits check
        If Trim(alignmentname1) <> "" Then
            Dim alType() As String = Split(alignmentname1, "|")

            For Each typ As String In alType

                If Mid(Trim(typ), 1, 1) = "A" Then

                    For b = 1 To Len(typ)
                        If Mid(typ, b, 1) = "I" Then
                            zdat.myDefaults.mUnits = "Imperial"
                        End If
                    Next
                End If

            Next
        End If


        Try
            setPipeReference()
            roads.arduv7OLDMultiPlotProfiles(True, Nothing)

        Catch p_ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(p_ex)
        Catch p_ex As Exception
            debugPrintException(p_ex)
        End Try

    End Sub

    ''' <summary>
    ''' The chainage-list and template commands are registered without the Redraw flag. They do not
    ''' set the plot clearance and do not scan alignmentname1 for units.
    ''' </summary>
    <Teigha.Runtime.CommandMethod("arduv7CreateChainageLists")>
    Public Sub arduv7CreateChainageLists()
        If Not startUpChecks(False, False, False, True, Nothing, "|CRPS") Then Exit Sub
        If checkCommand("arduv7CreateChainageLists") Then Exit Sub

        Try
            setPipeReference()
            ' Passes Nothing as the single argument, as does each of the remaining delegated
            ' calls.
            roads.arduv7CreateChainageLists(Nothing)

        Catch p_ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(p_ex)
        Catch p_ex As Exception
            debugPrintException(p_ex)
        End Try

    End Sub

    ''' <summary>
    ''' Same guards and handlers as arduv7CreateChainageLists, delegating to the global
    ''' chainage-list routine on roads.
    ''' </summary>
    <Teigha.Runtime.CommandMethod("arduv7CreateChainageListsGlobal")>
    Public Sub arduv7CreateChainageListsGlobal()
        If Not startUpChecks(False, False, False, True, Nothing, "|CRPS") Then Exit Sub
        If checkCommand("arduv7CreateChainageListsGlobal") Then Exit Sub

        Try
            setPipeReference()
            roads.arduv7CreateChainageListsGlobal(Nothing)

        Catch p_ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(p_ex)
        Catch p_ex As Exception
            debugPrintException(p_ex)
        End Try

    End Sub


    ''' <summary>
    ''' Uses the "|CRP" startUpChecks option and goes straight from setPipeReference to the roads
    ''' template assignment, with no drains step.
    ''' </summary>
    <Teigha.Runtime.CommandMethod("arduv7AssignAllTemplatesToRoad")>
    Public Sub arduv7AssignAllTemplatesToRoad()
        If Not startUpChecks(False, False, False, True, Nothing, "|CRP") Then Exit Sub
        If checkCommand("arduv7AssignAllTemplatesToRoad") Then Exit Sub
        Try
            setPipeReference()
            roads.arduv7AssignAllTemplatesToRoad(Nothing)
        Catch p_ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(p_ex)
        Catch p_ex As Exception
            debugPrintException(p_ex)
        End Try

    End Sub

End Class

' Registers AutoCAD command entry points that each hand their work to a matching routine on roads,
' wrapping it in the same guard sequence. For most commands the order is: Module1.startUpChecks
' must pass, modStandardRoutines.checkCommand must return False for the command's own name,
' setPipeReference runs, and then the roads routine is called, usually with Nothing. Exceptions
' raised inside the Try block are caught, and an ArgumentOutOfRangeException also shows an
' initialisation message box. After the Try block, clsACW.ontop is called, so it runs whether or
' not the routine threw, but not when a guard exits early.
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Colors
Imports Teigha.Colors
Imports Teigha.Runtime
Imports TD_Mgd
Imports ardLibraries

Imports BrxMgd


Imports Autodesk.AutoCAD.PlottingServices
Imports Autodesk.AutoCAD.Runtime
Imports Autodesk.AutoCAD.GraphicsInterface

Imports Autodesk.AutoCAD.Geometry
Imports System.Xml.Serialization
Imports Autodesk.Map.Runtime

Partial Public Class clsAutocadCommands


    ''' <summary>
    ''' The string in CommandMethod is the name typed at the AutoCAD prompt, and the same string is
    ''' passed to checkCommand below. Renaming one without the other changes which name the guard
    ''' sees.
    ''' </summary>
    <CommandMethod("arduv7DrawLabels")>
    Public Sub arduv7DrawLabels()
        ' This is the startup gate: when startUpChecks returns False, the command ends at once,
        ' with no pipe reference set and no call to clsACW.ontop. These flags and the "|CPR"
        ' string are shared by most commands here, and the calls that differ are noted where they
        ' occur.
        If Not Module1.startUpChecks(True, True, False, False, startUpResult.success, "|CPR") Then Exit Sub

        ' A True result from checkCommand for this command's name also ends the command before any
        ' work is done.
        If modStandardRoutines.checkCommand("arduv7DrawLabels") Then Exit Sub

        Try
            ' setPipeReference sits inside the Try and runs before the roads call. If it fails,
            ' the failure goes through the same handlers and the roads routine is skipped.
            setPipeReference()
            Call roads.arduv7DrawLabels(Nothing)
        Catch axis As System.ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(axis)
        Catch ex As System.Exception
            ' Any other exception is only passed to debugPrintException, so the user gets no
            ' message box, and execution continues to ontop.
            debugPrintException(ex)
        End Try

        ' This is reached after either a normal return or a caught exception.
        clsACW.ontop()
    End Sub

    <CommandMethod("arduv7SaveRetainingPlan")>
    Public Sub arduv7SaveRetainingPlan()
        If Not Module1.startUpChecks(True, True, False, False, startUpResult.success, "|CPR") Then Exit Sub

        If modStandardRoutines.checkCommand("arduv7SaveRetainingPlan") Then Exit Sub

        Try
            setPipeReference()
            Call roads.arduv7SaveRetainingPlan(Nothing)
        Catch axis As System.ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(axis)
        Catch ex As System.Exception
            debugPrintException(ex)
        End Try

        clsACW.ontop()
    End Sub

    <CommandMethod("arduv7AlignmentTester")>
    Public Sub arduv7AlignmentTester()
        If Not Module1.startUpChecks(True, True, False, False, startUpResult.success, "|CPR") Then Exit Sub

        If modStandardRoutines.checkCommand("arduv7AlignmentTester") Then Exit Sub

        Try
            setPipeReference()
            Call roads.arduv7AlignmentTester(Nothing)
        Catch axis As System.ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(axis)
        Catch ex As System.Exception
            debugPrintException(ex)
        End Try

        clsACW.ontop()
    End Sub

    <CommandMethod("arduv7TestSections")>
    Public Sub arduv7TestSections()
        If Not Module1.startUpChecks(True, True, False, False, startUpResult.success, "|CPR") Then Exit Sub

        If modStandardRoutines.checkCommand("arduv7TestSections") Then Exit Sub

        Try
            setPipeReference()
            Call roads.arduv7TestSections(Nothing)
        Catch axis As System.ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(axis)
        Catch ex As System.Exception
            debugPrintException(ex)
        End Try

        clsACW.ontop()
    End Sub

    <CommandMethod("arduv7TestVolumes")>
    Public Sub arduv7TestVolumes()
        If Not Module1.startUpChecks(True, True, False, False, startUpResult.success, "|CPR") Then Exit Sub

        If modStandardRoutines.checkCommand("arduv7TestVolumes") Then Exit Sub

        Try
            setPipeReference()
            ' The command is registered as arduv7TestVolumes, but the work is done by
            ' roads.arduv7Volumes, while checkCommand still receives the command name.
            Call roads.arduv7Volumes(Nothing)
        Catch axis As System.ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(axis)
        Catch ex As System.Exception
            debugPrintException(ex)
        End Try

        clsACW.ontop()
    End Sub

    <CommandMethod("arduv7KBAuto")>
    Public Sub arduv7KBAuto()
        Dim result As startUpResult

        ' Unlike the commands above, this passes a local startUpResult rather than
        ' startUpResult.success, together with the "|CRPZ" string.
        If Not Module1.startUpChecks(True, True, False, False, result, "|CRPZ") Then Exit Sub

        If modStandardRoutines.checkCommand("arduv7KBAuto") Then Exit Sub

        Try
            setPipeReference()
            Call roads.arduv7KBAuto(Nothing)
        Catch axis As System.ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(axis)
        Catch ex As System.Exception
            debugPrintException(ex)
        End Try

        clsACW.ontop()
    End Sub

    <CommandMethod("arduv7BuildAllActiveModels")>
    Public Sub arduv7BuildAllActiveModels()
        Dim result As startUpResult

        ' Here the first two flags are False and the fourth is True. This flag pattern is shared
        ' only with arduv7DeleteRBWithMissingAlignments, and the string "|CRPSZ" appears only
        ' here.
        If Not Module1.startUpChecks(False, False, False, True, result, "|CRPSZ") Then Exit Sub

        If modStandardRoutines.checkCommand("arduv7BuildAllActiveModels") Then Exit Sub

        Try
            setPipeReference()
            Call roads.arduv7BuildAllActiveModels(Nothing)
        Catch axis As System.ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(axis)
        Catch ex As System.Exception
            debugPrintException(ex)
        End Try

        clsACW.ontop()
    End Sub

    <CommandMethod("arduV7AddAlignment")>
    Public Sub arduV7AddAlignment()
        If Not Module1.startUpChecks(True, True, False, False, startUpResult.success, "|CPR") Then Exit Sub

        If modStandardRoutines.checkCommand("arduV7AddAlignment") Then Exit Sub
        ' addAppNames runs after both guards but outside the Try. An exception thrown from it is
        ' not caught by the handlers below, and setPipeReference, the roads call and ontop are
        ' then all skipped.
        addAppNames()
        Try
            setPipeReference()
            Call roads.arduV7AddAlignment(Nothing)
        Catch axis As System.ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(axis)
        Catch ex As System.Exception
            debugPrintException(ex)
        End Try

        clsACW.ontop()
    End Sub

    <CommandMethod("arduv7printLengths")>
    Public Sub arduv7printLengths()
        If Not Module1.startUpChecks(True, True, False, False, startUpResult.success, "|CPR") Then Exit Sub

        If modStandardRoutines.checkCommand("arduv7printLengths") Then Exit Sub

        Try
            setPipeReference()
            Call roads.arduv7printLengths(Nothing)
        Catch axis As System.ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(axis)
        Catch ex As System.Exception
            debugPrintException(ex)
        End Try

        clsACW.ontop()
    End Sub

    <CommandMethod("arduv7PrintErrors")>
    Public Sub arduv7PrintErrors()
        If Not Module1.startUpChecks(True, True, False, False, startUpResult.success, "|CPR") Then Exit Sub

        If modStandardRoutines.checkCommand("arduv7PrintErrors") Then Exit Sub

        Try
            setPipeReference()
            ' roads.arduv7PrintErrors takes no argument, unlike most of the routines here, which
            ' receive Nothing.
            Call roads.arduv7PrintErrors()
        Catch axis As System.ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(axis)
        Catch ex As System.Exception
            debugPrintException(ex)
        End Try

        clsACW.ontop()
    End Sub


    <CommandMethod("arduv7DumpProfile")>
    Public Sub arduv7DumpProfile()
        If Not Module1.startUpChecks(True, True, False, False, startUpResult.success, "|CPR") Then Exit Sub

        If modStandardRoutines.checkCommand("arduv7DumpProfile") Then Exit Sub


        Try
            setPipeReference()
            Call roads.arduV7DumpProfile(Nothing)
        Catch axis As System.ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(axis)
        Catch ex As System.Exception
            debugPrintException(ex)
        End Try

        clsACW.ontop()
    End Sub

    ''' <summary>
    ''' The registered command name is arduv7IntelligentSections, although the method is named
    ''' arduv7DecisionTables. AutoCAD uses the attribute string, and that string is also the one
    ''' passed to checkCommand.
    ''' </summary>
    <CommandMethod("arduv7IntelligentSections")>
    Public Sub arduv7DecisionTables()
        Dim result As startUpResult

        If Not Module1.startUpChecks(True, True, False, False, result, "|CRPZ") Then Exit Sub

        If modStandardRoutines.checkCommand("arduv7IntelligentSections") Then Exit Sub

        Try
            setPipeReference()
            Call roads.arduv7IntelligentSections(Nothing)
        Catch axis As System.ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(axis)
        Catch ex As System.Exception
            debugPrintException(ex)
        End Try

        clsACW.ontop()
    End Sub

    <CommandMethod("arduv7IntelligentSectionsGlobal")>
    Public Sub arduv7IntelligentSectionsGlobal()
        Dim result As startUpResult

        If Not Module1.startUpChecks(True, True, False, False, result, "|CRPZ") Then Exit Sub

        If modStandardRoutines.checkCommand("arduv7IntelligentSectionsGlobal") Then Exit Sub

        Try
            setPipeReference()
            ' This calls the GLOBAL variant of the routine, with the same flags and "|CRPZ" string
            ' as the arduv7IntelligentSections command.
            Call roads.arduv7IntelligentSectionsGLOBAL(Nothing)
        Catch axis As System.ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(axis)
        Catch ex As System.Exception
            debugPrintException(ex)
        End Try

        clsACW.ontop()
    End Sub


    <CommandMethod("arduv7KBPrint")>
    Public Sub arduv7KBPrint()
        If Not Module1.startUpChecks(True, True, False, False, startUpResult.success, "|CPR") Then Exit Sub

        If modStandardRoutines.checkCommand("arduv7KBPrint") Then Exit Sub

        Try
            setPipeReference()
            Call roads.arduv7KBPrint(Nothing)
        Catch axis As System.ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(axis)
        Catch ex As System.Exception
            debugPrintException(ex)
        End Try

        clsACW.ontop()
    End Sub
    ''' <summary>
    ''' This command has no startUpChecks or checkCommand gate and makes no call to clsACW.ontop.
    ''' The roads routine therefore runs whenever the command is issued, still inside the same
    ''' exception handlers.
    ''' </summary>
    <CommandMethod("arduv7ChainageListCheck")>
    Public Sub arduv7ChainageListCheck()


        Try
            setPipeReference()
            Call roads.arduv7ChainageListCheck()
        Catch axis As System.ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(axis)
        Catch ex As System.Exception
            debugPrintException(ex)
        End Try


    End Sub


    <CommandMethod("arduv7PlatesManager")>
    Public Sub arduv7PlatesManager()
        If Not Module1.startUpChecks(True, True, False, False, startUpResult.success, "|CPR") Then Exit Sub

        If modStandardRoutines.checkCommand("arduv7PlatesManager") Then Exit Sub

        Try
            setPipeReference()
            Call roads.arduv7PlatesManager(Nothing)
        Catch axis As System.ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(axis)
        Catch ex As System.Exception
            debugPrintException(ex)
        End Try

        clsACW.ontop()
    End Sub

    <CommandMethod("arduv7PolyLot")>
    Public Sub arduv7PolyLot()
        If Not Module1.startUpChecks(True, True, False, False, startUpResult.success, "|CPR") Then Exit Sub

        If modStandardRoutines.checkCommand("arduv7PolyLot") Then Exit Sub

        Try
            setPipeReference()
            Call roads.arduv7PolyLot(Nothing)
        Catch axis As System.ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(axis)
        Catch ex As System.Exception
            debugPrintException(ex)
        End Try

        clsACW.ontop()
    End Sub


    <CommandMethod("arduv7SideBdy")>
    Public Sub arduv7SideBdy()
        If Not Module1.startUpChecks(True, True, False, False, startUpResult.success, "|CPR") Then Exit Sub

        If modStandardRoutines.checkCommand("arduv7SideBdy") Then Exit Sub

        Try
            setPipeReference()
            Call roads.arduv7SideBdy(Nothing)
        Catch axis As System.ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(axis)
        Catch ex As System.Exception
            debugPrintException(ex)
        End Try

        clsACW.ontop()
    End Sub

    <CommandMethod("arduv7DeleteRBWithMissingAlignments")>
    Public Sub arduv7DeleteRBWithMissingAlignments()
        Dim result As startUpResult
        ' This uses the same flag pattern as arduv7BuildAllActiveModels, but with the "|CRPZ"
        ' string instead of "|CRPSZ".
        If Not Module1.startUpChecks(False, False, False, True, result, "|CRPZ") Then Exit Sub

        If modStandardRoutines.checkCommand("arduv7DeleteRBWithMissingAlignments") Then Exit Sub

        Try
            setPipeReference()
            Call roads.arduv7DeleteRBWithMissingAlignments(Nothing)
        Catch axis As System.ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(axis)
        Catch ex As System.Exception
            debugPrintException(ex)
        End Try

        clsACW.ontop()
    End Sub

    <CommandMethod("arduv7Roundabout")>
    Public Sub arduv7Roundabout()
        Dim result As startUpResult

        If Not Module1.startUpChecks(True, True, False, False, result, "|CRPZ") Then Exit Sub

        If modStandardRoutines.checkCommand("arduv7Roundabout") Then Exit Sub

        Try
            setPipeReference()
            ' The roundabout routine is the only call in this file given a second argument after
            ' Nothing.
            Call roads.arduv7Roundabout(Nothing, "")
        Catch axis As System.ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(axis)
        Catch ex As System.Exception
            debugPrintException(ex)
        End Try

        clsACW.ontop()
    End Sub

    <CommandMethod("arduv7SpecifyDriveways")>
    Public Sub arduv7SpecifyDriveways()

        If Not Module1.startUpChecks(True, True, False, False, startUpResult.success, "|CPR") Then Exit Sub

        If modStandardRoutines.checkCommand("arduv7SpecifyDriveways") Then Exit Sub

        Try
            setPipeReference()
            Call roads.arduv7SpecifyDriveways(Nothing)
        Catch axis As System.ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(axis)
        Catch ex As System.Exception
            debugPrintException(ex)
        End Try


        ' As in the other commands, ontop runs after the handlers whatever the outcome of
        ' arduv7SpecifyDriveways.
        clsACW.ontop()
    End Sub
End Class

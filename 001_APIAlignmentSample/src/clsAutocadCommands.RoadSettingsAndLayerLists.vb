' Registers Teigha command entry points on clsAutocadCommands, and most of them share one shape.
' Module1.startUpChecks runs with four flags and a letter string, then checkCommand runs, then
' Module1.setPipeReference and one roads method run inside a Try, and clsACW.ontop runs last. An
' ArgumentOutOfRangeException shows an "Initialisation Error" box and is logged, while any other
' exception is only logged. arduv7RAM, arduv7RemoveARDRunFlag and arduv7HardwareAccel do their own
' work instead of calling roads. Option Compare Text makes string comparisons in this file, such
' as the state = "1" test, case-insensitive.
Option Compare Text
Option Explicit

Imports ardLibraries
Imports Teigha.Runtime
Imports Teigha.DatabaseServices

Partial Public Class clsAutocadCommands
    ''' <summary>
    ''' Template for the wrapper commands. A False from startUpChecks or a True from checkCommand
    ''' ends the command early, so neither roads nor clsACW.ontop is reached on those paths.
    ''' </summary>
    <Teigha.Runtime.CommandMethod("arduv7TrimFlag")>
    Public Sub arduv7TrimFlag()
        ' The result is seeded with success before it is handed to startUpChecks, and nothing
        ' later in this command reads it.
        Dim result As Module1.startUpResult = Module1.startUpResult.success

        If Not Module1.startUpChecks(True, True, False, False, result, "|CPR") Then Exit Sub
        If checkCommand("arduv7TrimFlag") Then Exit Sub
        Try
            ' setPipeReference runs inside the Try, so an exception it raises gets the same
            ' handling as one from the roads call that follows it.
            Module1.setPipeReference()
            roads.arduv7TrimFlag()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        ' Runs after both a normal finish and a caught exception, but not after an early exit from
        ' the checks.
        clsACW.ontop()
    End Sub

    <Teigha.Runtime.CommandMethodAttribute("arduv7RoadSightDistanceSettings")>
    Public Sub arduv7RoadSightDistanceSettings()
        Dim result As Module1.startUpResult = Module1.startUpResult.success

        If Not Module1.startUpChecks(True, True, False, False, result, "|CPR") Then Exit Sub
        If checkCommand("arduv7RoadSightDistanceSettings") Then Exit Sub
        Try
            Module1.setPipeReference()
            roads.arduv7RoadSightDistanceSettings()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        clsACW.ontop()
    End Sub

    ''' <summary>
    ''' The method name differs from the registered command string. checkCommand receives the
    ''' command string, so a rename must keep the attribute and that argument matching.
    ''' </summary>
    <Teigha.Runtime.CommandMethodAttribute("arduv7SightDistanceTable")>
    Public Sub arduv7SightDistances()
        Dim result As Module1.startUpResult = Module1.startUpResult.success

        If Not Module1.startUpChecks(True, True, False, False, result, "|CPR") Then Exit Sub
        If checkCommand("arduv7SightDistanceTable") Then Exit Sub
        Try
            Module1.setPipeReference()
            roads.arduv7SightDistanceTable()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        clsACW.ontop()
    End Sub

    <Teigha.Runtime.CommandMethodAttribute("arduv7DrainPitShapes")>
    Public Sub arduv7DrainPitShapes()
        Dim result As Module1.startUpResult = Module1.startUpResult.success

        If Not Module1.startUpChecks(True, True, False, False, result, "|CPR") Then Exit Sub
        If checkCommand("arduv7DrainPitShapes") Then Exit Sub
        Try
            Module1.setPipeReference()
            roads.arduv7DrainPitShapes()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        clsACW.ontop()
    End Sub

    ''' <summary>
    ''' Asks for an array size, fills an array of that size and reports the size. There is no Try,
    ''' no setPipeReference call and no clsACW.ontop call here.
    ''' </summary>
    <Teigha.Runtime.CommandMethodAttribute("arduv7RAM")>
    Public Sub arduv7RAM()
        Dim P() As Double
        Dim number As Integer

        Dim result As Module1.startUpResult = Module1.startUpResult.success

        If Not Module1.startUpChecks(True, True, False, False, result, "|CPR") Then Exit Sub
        If checkCommand("arduv7RAM") Then Exit Sub

        Dim A As String = InputBox("number")
        ' Val reads only the leading numeric part of the text, so empty or non-numeric input gives
        ' 0. The Double is rounded to the nearest Integer on assignment.
        number = Val(A)
        ' Sizes are clamped to at least 1000. For example, an input of "250" becomes 1000, while
        ' "5000" stays 5000.
        If number < 1000 Then number = 1000
        ' ReDim P(number) creates indices 0 to number. With 5000 that is 5001 elements, and the
        ' loop below fills 1 to 5000 with 25, leaving P(0) at 0.
        ReDim P(number)
        Dim I As Integer
        For I = 1 To number
            P(I) = 25
        Next
        ' Reports the size after the minimum is applied, so an input of "250" shows "array size
        ' 1000".
        MsgBox("array size " & number)
    End Sub


    <Teigha.Runtime.CommandMethodAttribute("arduv7VGEColours")>
    Public Sub arduv7VGEColours()
        Dim result As Module1.startUpResult = Module1.startUpResult.success

        If Not Module1.startUpChecks(True, True, False, False, result, "|CPR") Then Exit Sub
        If checkCommand("arduv7VGEColours") Then Exit Sub
        Try
            Module1.setPipeReference()
            roads.arduv7VGEColoursP()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        clsACW.ontop()
    End Sub


    ''' <summary>
    ''' Differs from arduV7EditCommonAlignAnnotate only in the letter string ("|CRPSZ" against
    ''' "|CRPS") and in the roads method called. The flag pattern (False, False, False, True)
    ''' differs from the file's usual one.
    ''' </summary>
    <CommandMethod("arduV7EditLocalAlignAnnotate")>
    Public Sub arduV7EditLocalAlignAnnotate()
        ' Unlike most commands here, result is not seeded with success, so it holds its default
        ' value when passed to startUpChecks.
        Dim result As Module1.startUpResult
        If Not Module1.startUpChecks(False, False, False, True, result, "|CRPSZ") Then Exit Sub
        If checkCommand("arduV7EditLocalAlignAnnotate") Then Exit Sub
        Try
            Module1.setPipeReference()
            roads.arduV7EditLocalAlignAnnotateP()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        clsACW.ontop()
    End Sub


    <CommandMethod("arduV7EditCommonAlignAnnotate")>
    Public Sub arduV7EditCommonAlignAnnotate()
        Dim result As Module1.startUpResult
        If Not Module1.startUpChecks(False, False, False, True, result, "|CRPS") Then Exit Sub
        If checkCommand("arduV7EditCommonAlignAnnotate") Then Exit Sub
        Try
            Module1.setPipeReference()
            roads.arduV7EditCommonAlignAnnotateP()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        clsACW.ontop()
    End Sub

    ''' <summary>
    ''' CommandFlags.Session registers the command to run in application context rather than
    ''' document context. It is the only command in this file with that flag.
    ''' </summary>
    <CommandMethodAttribute("arduv7SelectDisplay", CommandFlags.Session)>
    Public Sub arduv7SelectDisplay()
        Dim result As Module1.startUpResult
        If Not Module1.startUpChecks(True, True, False, True, result, "|CRPZ") Then Exit Sub
        If checkCommand("arduv7SelectDisplay") Then Exit Sub
        Try
            Module1.setPipeReference()
            ' arduv7SelectDisplay is a shared entry point, and the mode string chooses its
            ' behaviour. arduv7CreateRoad calls it with "CREATEROAD" instead of "OPENVGE".
            roads.arduv7SelectDisplay("OPENVGE")
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        clsACW.ontop()
    End Sub


    ''' <summary>
    ''' Differs from arduv7SelectDisplay in the mode string it passes and in its startup flags,
    ''' which are (False, False, False, True) rather than (True, True, False, True). It also lacks
    ''' the Session flag.
    ''' </summary>
    <CommandMethodAttribute("arduv7CreateRoad")>
    Public Sub arduv7CreateRoad()
        Dim result As Module1.startUpResult
        If Not Module1.startUpChecks(False, False, False, True, result, "|CRPZ") Then Exit Sub
        If checkCommand("arduv7CreateRoad") Then Exit Sub
        Try
            Module1.setPipeReference()
            roads.arduv7SelectDisplay("CREATEROAD")
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        clsACW.ontop()
    End Sub

    <CommandMethodAttribute("arduv7ListAlignments")>
    Public Sub arduv7ListAlignments()
        Dim result As Module1.startUpResult = Module1.startUpResult.success

        If Not Module1.startUpChecks(True, True, False, False, result, "|CPR") Then Exit Sub
        If checkCommand("arduv7ListAlignments") Then Exit Sub
        Try
            Module1.setPipeReference()
            roads.arduv7ListAlignments()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        clsACW.ontop()
    End Sub

    <CommandMethodAttribute("arduv7OrphanKerbs")>
    Public Sub arduv7OrphanKerbs()
        Dim result As Module1.startUpResult = Module1.startUpResult.success

        If Not Module1.startUpChecks(True, True, False, False, result, "|CPR") Then Exit Sub
        If checkCommand("arduv7OrphanKerbs") Then Exit Sub
        Try
            Module1.setPipeReference()
            ' VB identifiers are case-insensitive, so the lower-case arduv7orphankerbs resolves to
            ' the same roads member whatever its declared casing.
            roads.arduv7orphankerbs()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        clsACW.ontop()
    End Sub

    <CommandMethodAttribute("arduv7MoveRoadsAndSUrfaces")>
    Public Sub arduv7MoveRoadsAndSUrfaces()
        Dim result As Module1.startUpResult = Module1.startUpResult.success

        If Not Module1.startUpChecks(True, True, False, False, result, "|CPR") Then Exit Sub
        If checkCommand("arduv7MoveRoadsAndSUrfaces") Then Exit Sub
        Try
            Module1.setPipeReference()
            roads.arduv7MoveRoadsAndSUrfaces()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        clsACW.ontop()
    End Sub

    <CommandMethodAttribute("arduv7NationalChainages")>
    Public Sub arduv7NationalChainages()
        Dim result As Module1.startUpResult = Module1.startUpResult.success

        If Not Module1.startUpChecks(True, True, False, False, result, "|CPR") Then Exit Sub
        If checkCommand("arduv7NationalChainages") Then Exit Sub
        Try
            Module1.setPipeReference()
            roads.arduv7NationalChainages()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        clsACW.ontop()
    End Sub


    <CommandMethodAttribute("arduv7SwitchRoadProfile")>
    Public Sub arduv7SwitchRoadProfile()
        ' Uses the usual flag pattern but with the "|CRPZ" letter string, not "|CPR".
        Dim result As Module1.startUpResult
        If Not Module1.startUpChecks(True, True, False, False, result, "|CRPZ") Then Exit Sub
        If checkCommand("arduv7SwitchRoadProfile") Then Exit Sub
        Try
            Module1.setPipeReference()
            roads.arduv7SwitchRoadProfile()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        clsACW.ontop()
    End Sub

    ''' <summary>
    ''' Performs no startup checks and no checkCommand call, so it runs even when those would stop
    ''' other commands.
    ''' </summary>
    <CommandMethodAttribute("arduv7RemoveARDRunFlag")>
    Public Sub arduv7RemoveARDRunFlag()
        Dim dbDic As New clsARDDictionary

        ' The flag is cleared by storing an empty string under "ARDRUN" through addData, not by
        ' calling any removal method.
        dbDic.addData("ARDRUN", "")
    End Sub

    ''' <summary>
    ''' Edits the "Accel" setting in the ini store through a dialog. It has no Try, so an exception
    ''' from the dialog or the ini calls propagates.
    ''' </summary>
    <CommandMethodAttribute("arduv7HardwareAccel")>
    Public Sub arduv7HardwareAccel()
        Dim result As Module1.startUpResult = Module1.startUpResult.success

        ' All four flags are False here, unlike every other command in this file.
        If Not Module1.startUpChecks(False, False, False, False, result, "|CPR") Then Exit Sub
        If checkCommand("arduv7HardwareAccel") Then Exit Sub

        Dim state As String
        ' When findItem finds no "Accel" entry, the state defaults to "0", so the box starts
        ' unchecked.
        If Not iniHandler.findItem("Accel", state) Then
            state = "0"
        End If
        Dim dlg As New frmHardwareAccel
        ' Only a stored "1" checks the box. Any other stored value shows unchecked and is
        ' rewritten as "0" if the user confirms.
        If state = "1" Then
            dlg.chkAccel.Checked = True
        Else
            dlg.chkAccel.Checked = False
        End If
        ' The setting is written only on OK, so Cancel leaves the ini value as it was. The saved
        ' value is always "1" or "0".
        If Bricscad.ApplicationServices.Application.ShowModalDialog(dlg) = System.Windows.Forms.DialogResult.OK Then
            If dlg.chkAccel.Checked Then
                state = "1"
            Else
                state = "0"
            End If
            iniHandler.addAmendItem("Accel", state)
        End If
        ' Dispose runs whether or not the dialog was confirmed, releasing the form on both paths.
        dlg.Dispose()
    End Sub

    <CommandMethod("arduv7InsertText")>
    Public Sub arduv7InsertText()
        Dim result As Module1.startUpResult = Module1.startUpResult.success

        If Not Module1.startUpChecks(True, True, False, False, result, "|CPR") Then Exit Sub
        If checkCommand("arduv7InsertText") Then Exit Sub
        Try
            Module1.setPipeReference()
            roads.arduv7inserttext()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        clsACW.ontop()
    End Sub


    <CommandMethod("arduv7Qmenu")>
    Public Sub arduv7qmenu()
        Dim result As Module1.startUpResult = Module1.startUpResult.success

        If Not Module1.startUpChecks(True, True, False, False, result, "|CPR") Then Exit Sub
        If checkCommand("arduv7Qmenu") Then Exit Sub
        Try
            Module1.setPipeReference()
            roads.arduv7qmenu()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        clsACW.ontop()
    End Sub

    ''' <summary>
    ''' Uses the same flags and "|CRPSZ" letter string as arduV7EditLocalAlignAnnotate. Its Global
    ''' twin below uses "|CRPS", matching the Common annotate command.
    ''' </summary>
    <Teigha.Runtime.CommandMethodAttribute("arduv7acLayerListRoadsLocalNEW")>
    Public Sub arduv7acLayerListRoadsLocalNEW()
        ' Declared through the unqualified startUpResult type and not seeded, so it is passed in
        ' at its default value.
        Dim startupCheck As startUpResult
        If Not Module1.startUpChecks(False, False, False, True, startupCheck, "|CRPSZ") Then Exit Sub
        If checkCommand("arduv7acLayerListRoadsLocalNEW") Then Exit Sub
        Try
            Module1.setPipeReference()
            roads.arduv7acLayerListRoadsLocalNEW()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        clsACW.ontop()
    End Sub

    <Teigha.Runtime.CommandMethodAttribute("arduv7acLayerListRoadsGlobalNEW")>
    Public Sub arduv7acLayerListRoadsGlobalNEW()
        Dim startupCheck As startUpResult
        If Not Module1.startUpChecks(False, False, False, True, startupCheck, "|CRPS") Then Exit Sub
        If checkCommand("arduv7acLayerListRoadsGlobalNEW") Then Exit Sub
        Try
            Module1.setPipeReference()
            roads.arduv7acLayerListRoadsGlobalNEW()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        clsACW.ontop()
    End Sub
    ''' <summary>
    ''' This Local variant keeps the usual (True, True, False, False) flags with "|CPR", unlike the
    ''' NEW variant above, which uses (False, False, False, True) with "|CRPSZ".
    ''' </summary>
    <Teigha.Runtime.CommandMethodAttribute("arduv7acLayerListRoadsLocal")>
    Public Sub arduv7acLayerListRoadsLocal()
        Dim result As Module1.startUpResult = Module1.startUpResult.success
        If Not Module1.startUpChecks(True, True, False, False, result, "|CPR") Then Exit Sub
        If checkCommand("arduv7acLayerListRoadsLocal") Then Exit Sub
        Try
            Module1.setPipeReference()
            roads.arduv7acLayerListRoadsLocal()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        clsACW.ontop()
    End Sub

End Class

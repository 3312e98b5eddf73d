' Registers the Civil Site Design commands that cover HEC-RAS export and import, batch editing and
' runs, MVCAD and boundary output, surface tools, plotting and quad-menu actions, each as a thin
' wrapper over a method on the shared `roads` object. Most commands follow the same sequence:
' `startUpChecks` acts as a gate, then `setRoadReference` or `setPipeReference` runs, then the
' `roads` method is called, inside a Try that logs failures through `debugPrintException`. Many
' commands then call `clsACW.ontop()`. The quad-menu commands skip the reference setup and route a
' `VbMgdAcad2.AJEBQuadCommand` value into `roads.AJEBQuadMenu`.
Imports Teigha.Runtime
Imports ardLibraries
Imports VbMgdAcad2

Partial Public Class clsAutocadCommands

    ''' <summary>
    ''' HEC-RAS export command, and the template most other commands here copy: gate on
    ''' `startUpChecks`, set the road reference, call the matching `roads` method with `Nothing`,
    ''' catch errors, then call `ontop`.
    ''' </summary>
    <CommandMethod("arduv7AJEBHECRASExport")>
    Public Sub arduv7AJEBHECRASExport()
        ' `result` is handed to `startUpChecks` along with four flags and a code string. When the
        ' check returns False, the command exits before any reference is set or any `roads` method
        ' runs.
        Dim result As startUpResult
        If Not startUpChecks(False, False, False, True, result, "|CRPS") Then Return
        ' `setRoadReference` runs inside the Try. An exception from it is therefore handled the
        ' same way as one from the `roads` call.
        Try
            setRoadReference()
            roads.arduv7AJEBHECRASExport(Nothing)
        Catch ex As ArgumentOutOfRangeException
            ' This Catch must stay above the general `Exception` Catch. VB takes the first
            ' matching Catch, so if the order were swapped this message would never show.
            ' Out-of-range failures are the only ones that reach the user as a message box.
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            ' Any other exception is passed to `debugPrintException` only. The command then
            ' finishes silently as far as the user sees.
            debugPrintException(ex)
        End Try
        ' This runs after success and after either Catch. It is skipped only when `startUpChecks`
        ' returns early.
        clsACW.ontop()
    End Sub
    ''' <summary>
    ''' HEC-RAS import command, using the same gate flags and code string as the export above.
    ''' </summary>
    <CommandMethod("arduv7AJEBHECRASImport")>
    Public Sub arduv7AJEBHECRASImport()
        Dim result As startUpResult
        If Not startUpChecks(False, False, False, True, result, "|CRPS") Then Return
        Try
            setRoadReference()
            roads.arduv7AJEBHECRASImport(Nothing)
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        clsACW.ontop()
    End Sub
    ''' <summary>
    ''' Batch editor command. It uses the flag pattern True, True, False, False with "|CRPZ", which
    ''' is shared with `arduv7AJEBBatchRun` and `arduv7AJEBGlobalStringEdit`.
    ''' </summary>
    <CommandMethod("arduv7AJEBBatchEditor")>
    Public Sub arduv7AJEBBatchEditor()
        Dim result As startUpResult
        If Not startUpChecks(True, True, False, False, result, "|CRPZ") Then Return
        Try
            setRoadReference()
            roads.arduv7AJEBBatchEditor(Nothing)
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        clsACW.ontop()
    End Sub

    <CommandMethod("arduv7AJEBBatchRun")>
    Public Sub arduv7AJEBBatchRun()
        Dim result As startUpResult
        If Not startUpChecks(True, True, False, False, result, "|CRPZ") Then Return
        Try
            setRoadReference()
            roads.arduv7AJEBBatchRun(Nothing)
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        clsACW.ontop()
    End Sub
    <LispFunction("RunCSDThread")>
    Public Sub runCSDThread(Args As Teigha.DatabaseServices.ResultBuffer) ' Lisp function
    End Sub
    ''' <summary>
    ''' MVCAD output command. It passes False as the first argument to
    ''' `roads.arduv7AJEBMVCADOutput`, while the SW and STR commands call the same method with True.
    ''' </summary>
    <CommandMethod("arduv7AJEBMVCADOutput")>
    Public Sub arduv7AJEBMVCADOutput()
        Dim result As startUpResult
        If Not startUpChecks(False, False, False, True, result, "|CRPSZ") Then Return
        Try
            setRoadReference()
            roads.arduv7AJEBMVCADOutput(False, Nothing)

        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        clsACW.ontop()
    End Sub
    <CommandMethod("arduv7AJEBMVCADOutputSW")>
    Public Sub arduv7AJEBMVCADOutputSW()
        ' Unlike most commands here, `result` starts as `startUpResult.success` before the check.
        ' The check here uses True, False, False, False and the code string "|CPR".
        Dim result As startUpResult = startUpResult.success
        If Not startUpChecks(True, False, False, False, result, "|CPR") Then Return
        Try
            setRoadReference()
            roads.arduv7AJEBMVCADOutput(True, Nothing)

        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        clsACW.ontop()
    End Sub
    ''' <summary>
    ''' Combined surface settings command, the only one in this class that calls `setPipeReference`
    ''' instead of `setRoadReference` before its `roads` call.
    ''' </summary>
    <CommandMethod("arduv7AJEBCombinedSurfaceSettings")>
    Public Sub arduv7AJEBCombinedSurfaceSettings()
        Dim result As startUpResult
        If Not startUpChecks(False, False, False, True, result, "|CRPS") Then Return
        Try
            setPipeReference()
            roads.arduv7AJEBCombinedSurfacesSettings(Nothing)

        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        clsACW.ontop()
    End Sub

    <CommandMethod("arduv7AJEBMVCADOutputSTR")>
    Public Sub arduv7AJEBMVCADOutputSTR()
        ' STR output is gated only by `checkStringerLicense`, with no `startUpChecks` call. When
        ' that returns False, the command does nothing, including skipping `ontop`.
        If checkStringerLicense() Then
            Try
                setRoadReference()
                roads.arduv7AJEBMVCADOutput(True, Nothing)

            Catch ex As ArgumentOutOfRangeException
                MsgBox("Initialisation Error", , "Civil Site Design")
                debugPrintException(ex)
            Catch ex As Exception
                debugPrintException(ex)
            End Try
            clsACW.ontop()
        End If
    End Sub

    ''' <summary>
    ''' Returns True on every call, so each command guarded by it always goes on to its Try block.
    ''' </summary>
    Public Function checkStringerLicense() As Boolean
        Return True
    End Function

    <CommandMethod("arduv7AJEBBoundaryOutputSTR")>
    Public Sub arduv7AJEBBoundaryOutputSTR()
        Dim result As startUpResult
        If Not startUpChecks(False, False, False, True, result, "|CRPS") Then Return
        ' Boundary STR output has to pass both gates in order: `startUpChecks` first, then
        ' `checkStringerLicense`.
        If checkStringerLicense() Then
            Try
                setRoadReference()
                roads.arduv7AJEBBoundaryOutput(Nothing)

            Catch ex As ArgumentOutOfRangeException
                MsgBox("Initialisation Error", , "Civil Site Design")
                debugPrintException(ex)
            Catch ex As Exception
                debugPrintException(ex)
            End Try
            clsACW.ontop()
        End If
    End Sub

    <CommandMethod("arduv7AJEBBoundaryOutput")>
    Public Sub arduv7AJEBBoundaryOutput()
        Dim result As startUpResult
        ' The plain boundary output calls the same `roads.arduv7AJEBBoundaryOutput` as the STR
        ' variant, but its check uses "|CRPSZ" rather than "|CRPS".
        If Not startUpChecks(False, False, False, True, result, "|CRPSZ") Then Return
        Try
            setRoadReference()
            roads.arduv7AJEBBoundaryOutput(Nothing)

        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        clsACW.ontop()
    End Sub

    <CommandMethod("arduv7AJEBConvertCivil3DSurfaces")>
    Public Sub arduv7AJEBConvertCivil3DSurfaces()
        Dim result As startUpResult
        If Not startUpChecks(False, False, False, True, result, "|CRPS") Then Return
        Try
            setRoadReference()
            ' The `roads` method name differs from the command name: the command says
            ' Civil3DSurfaces, while the call is `arduv7AJEBConvertC3DSurface`.
            roads.arduv7AJEBConvertC3DSurface(Nothing)

        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        clsACW.ontop()
    End Sub
    <CommandMethod("arduv7AJEBSimplifySurface")>
    Public Sub arduv7AJEBSimplifySurface()
        Dim result As startUpResult
        If Not startUpChecks(False, False, False, True, result, "|CRPS") Then Return
        Try
            setRoadReference()
            roads.arduv7AJEBSimplifySurface(Nothing)

        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        clsACW.ontop()
    End Sub

    <CommandMethod("arduv7AJEBUpdateSurfaceLabels")>
    Public Sub arduv7AJEBUpdateSurfaceLabels()
        Dim result As startUpResult
        If Not startUpChecks(False, False, False, True, result, "|CRPS") Then Return
        Try
            setRoadReference()
            ' Called with no argument, unlike the other `roads` calls that pass `Nothing`. This
            ' command also ends without calling `clsACW.ontop()`.
            roads.updateCSDLabels()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
    End Sub
    <CommandMethod("arduv7AJEBPlotSettings")>
    Public Sub arduv7AJEBPlotSettings()
        Dim result As startUpResult
        If Not startUpChecks(False, False, False, True, result, "|CRPS") Then Return
        Try
            setRoadReference()
            ' Like the label update above, plot settings ends without `ontop`.
            roads.arduv7AJEBPlotSettings(Nothing)
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Command name lacks the arduv7 prefix used by the others. It otherwise follows the standard
    ''' gate, reference and Catch pattern.
    ''' </summary>
    <CommandMethod("AJEBSetupProjectC3DStyles")>
    Public Sub AJEBSetupProjectC3DStyles()
        Dim result As startUpResult
        If Not startUpChecks(False, False, False, True, result, "|CRPSZ") Then Return
        Try
            setRoadReference()
            roads.AJEBSetupProjectC3DStyles(Nothing)
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern, with "|CRPSZ", forwarding to `roads.AJEBPolyPointsVerticalReference`.
    ''' </summary>
    <CommandMethod("AJEBPolyPointsVerticalReference")>
    Public Sub AJEBPolyPointsVerticalReference()
        Dim result As startUpResult
        If Not startUpChecks(False, False, False, True, result, "|CRPSZ") Then Return
        Try
            setRoadReference()
            roads.AJEBPolyPointsVerticalReference(Nothing)
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
    End Sub

    <CommandMethod("arduv7AJEBGlobalStringEdit")>
    Public Sub arduv7AJEBGlobalStringEdit()
        Dim result As startUpResult
        If Not startUpChecks(True, True, False, False, result, "|CRPZ") Then Return
        Try
            setRoadReference()
            roads.arduv7AJEBGlobalStringEdit(Nothing)
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
    End Sub

    <CommandMethod("arduv7AJEBBricsCADSurfaceManager")>
    Public Sub arduv7AJEBBricsCADSurfaceManager()
        Dim result As startUpResult
        If Not startUpChecks(False, False, False, True, result, "|CRPS") Then Return
        ' Here `setRoadReference` sits outside the Try, so an exception it throws is not caught by
        ' this command. The same applies to the other BricsCAD commands below.
        setRoadReference()
        Try
            ' This Try has only the general Catch, so an `ArgumentOutOfRangeException` is logged
            ' without the "Initialisation Error" message.
            roads.bricsCADSurfaceManager()
        Catch ex As Exception
            debugPrintException(ex)
        End Try
    End Sub

    <CommandMethod("arduv7AJEBBricsCADSurfaceStyles")>
    Public Sub arduv7AJEBBricsCADSurfaceStyles()
        Dim result As startUpResult
        If Not startUpChecks(False, False, False, True, result, "|CRPS") Then Return
        setRoadReference()
        Try
            roads.bricsCADSurfaceStyles()
        Catch ex As Exception
            debugPrintException(ex)
        End Try
    End Sub

    <CommandMethod("arduv7AJEBBricsCADC3DObjectConvert")>
    Public Sub arduv7AJEBBricsCADC3DObjectConvert()
        Dim result As startUpResult
        If Not startUpChecks(False, False, False, True, result, "|CRPS") Then Return
        setRoadReference()
        Try
            roads.bricsCADC3DObjectConvert()
        Catch ex As Exception
            debugPrintException(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Batch plot puts `setRoadReference` back inside the Try but still has only the general Catch.
    ''' `roads.AJEBBatchPlot` takes no argument.
    ''' </summary>
    <CommandMethod("arduv7AJEBBatchPlot")>
    Public Sub arduv7AJEBBatchPlot()
        Dim result As startUpResult
        If Not startUpChecks(False, False, False, True, result, "|CRPS") Then Return
        Try
            setRoadReference()
            roads.AJEBBatchPlot()
        Catch ex As Exception
            debugPrintException(ex)
        End Try
    End Sub
    <CommandMethod("arduv7AJEBBricsCADC3DObjectConvertFromFile")>
    Public Sub arduv7AJEBBricsCADC3DObjectConvertFromFile()
        Dim result As startUpResult
        If Not startUpChecks(False, False, False, True, result, "|CRPS") Then Return
        setRoadReference()
        Try
            roads.bricsCADC3DObjectConvertFromFile()
        Catch ex As Exception
            debugPrintException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Quad-menu commands skip `setRoadReference` and call `roads.AJEBQuadMenu` with a single enum
    ''' value that selects the action, here `DeleteAlignment`.
    ''' </summary>
    <CommandMethod("arduv7AJEBSELECTAlignmentDelete")>
    Public Sub arduv7AJEBSELECTAlignmentDelete()
        Dim result As startUpResult
        If Not startUpChecks(False, False, False, True, result, "|CRPS") Then Return
        Try
            roads.AJEBQuadMenu(VbMgdAcad2.AJEBQuadCommand.DeleteAlignment)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
    End Sub

    <CommandMethod("arduv7AJEBSELECTVolumeReport")>
    Public Sub arduv7AJEBSELECTVolumeReport()
        ' Volume report starts `result` as success and checks with "|CPR". The edit-roundabout and
        ' edit-knuckle commands do the same, unlike the other quad-menu commands, which use
        ' "|CRPS".
        Dim result As startUpResult = startUpResult.success
        If Not startUpChecks(False, False, False, True, result, "|CPR") Then Return
        Try
            roads.AJEBQuadMenu(VbMgdAcad2.AJEBQuadCommand.VolumeReport)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
    End Sub

    <CommandMethod("arduv7AJEBSELECTPlotCrossSection")>
    Public Sub arduv7AJEBSELECTPlotCrossSection()
        Dim result As startUpResult
        If Not startUpChecks(False, False, False, True, result, "|CRPS") Then Return
        Try
            ' Same quad-menu route, with `plotCrossSection` as the selected action. The
            ' long-section command below differs only in passing `plotLongSection`.
            roads.AJEBQuadMenu(VbMgdAcad2.AJEBQuadCommand.plotCrossSection)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
    End Sub

    <CommandMethod("arduv7AJEBSELECTPlotLongSection")>
    Public Sub arduv7AJEBSELECTPlotLongSection()
        Dim result As startUpResult
        If Not startUpChecks(False, False, False, True, result, "|CRPS") Then Return
        Try
            roads.AJEBQuadMenu(VbMgdAcad2.AJEBQuadCommand.plotLongSection)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
    End Sub

    <CommandMethod("arduv7AJEBSELECTEditRoundabout")>
    Public Sub arduv7AJEBSELECTEditRoundabout()
        Dim result As startUpResult = startUpResult.success
        If Not startUpChecks(False, False, False, True, result, "|CPR") Then Return
        Try
            ' Routes `editRoundabout` through `AJEBQuadMenu`. Any exception is only logged, and no
            ' `ontop` call follows.
            roads.AJEBQuadMenu(VbMgdAcad2.AJEBQuadCommand.editRoundabout)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
    End Sub

    <CommandMethod("arduv7AJEBSELECTEditKnuckle")>
    Public Sub arduv7AJEBSELECTEditKnuckle()
        Dim result As startUpResult = startUpResult.success
        If Not startUpChecks(False, False, False, True, result, "|CPR") Then Return
        Try
            ' Routes `editKnuckle` through `AJEBQuadMenu`, with the same lighter "|CPR" gate as
            ' the roundabout command.
            roads.AJEBQuadMenu(VbMgdAcad2.AJEBQuadCommand.editKnuckle)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
    End Sub
End Class

' Registers host commands that each run startUpChecks and then hand the work to one method on the
' shared roads object. Most commands follow the same path: the checks, then setRoadReference or
' setPipeReference, then the roads call inside a Try whose Catch logs through debugPrintException,
' so a failure ends only that command. The surface, point cloud and satellite commands also show
' an "Initialisation Error" box on ArgumentOutOfRangeException and call clsACW.ontop once the Try
' ends. Their STR variants run the roads call only when checkStringerLicense returns True. The
' roads object is state shared by every command here, so the order of setup calls before it
' matters.
Imports ardLibraries.modStandardRoutines
Imports System.Math
Imports Teigha.Runtime
Imports APIAlignmentSample.Module1
Imports ardLibraries.clsACW
Imports Bricscad.Runtime
Imports Microsoft.VisualBasic.FileIO
Imports System.Data.SqlTypes
Imports Bricscad.ApplicationServices
Imports ardLibraries

Partial Public Class clsAutocadCommands

    ''' <summary>
    ''' The string in CommandMethod is the command name the user types in the host, not the Sub
    ''' name, so editing that string renames the command even when the Sub keeps its name.
    ''' </summary>
    <CommandMethod("arduv7AJEBStringerUniversalUpdate")> _
    Public Sub arduv7AJEBStringerUniversalUpdate()
        Dim _result As startUpResult
        ' The checks run before anything touches roads; when they return False the Sub leaves at
        ' once, so neither setRoadReference nor the roads call runs. The last argument is a flag
        ' string passed as is, and it varies between commands ("|CRPS" here, "|CPR" or "|CRPZ"
        ' elsewhere).
        If startUpChecks(False, False, False, False, _result, "|CRPS") = False Then Return

        Try
            ' setRoadReference is called immediately before the roads method, the order every road
            ' command below keeps; moving the roads call above it would run it before that setup.
            setRoadReference()
            roads.arduv7AJEBStringerUniversalUpdate()
        Catch ex As Exception
            ' Any exception from the setup or the roads call is logged and swallowed here, so the
            ' command ends quietly instead of passing the error up to the host.
            ardLibraries.modStandardRoutines.debugPrintException(ex)

        Finally

        End Try
    End Sub
    <CommandMethod("arduv7AJEBQuickPointEdit")> _
   Public Sub arduv7AJEBQuickPointEdit()

        Dim result As startUpResult
        If startUpChecks(False, False, False, False, _
                          result, "|CRPS") = False Then Return


        Try

            setRoadReference()

            roads.arduv7AJEBQuickPointEdit()


        Catch ex As Exception
            ardLibraries.modStandardRoutines.debugPrintException(ex)

        Finally


        End Try


    End Sub

    <CommandMethod("arduv7AJEBRedrawSurveyStrings")> _
    Public Sub arduv7AJEBRedrawSurveyStrings()

        Dim result As startUpResult = startUpResult.success
        ' Here the Boolean returned by startUpChecks is not tested, so setRoadReference and the
        ' roads call run whatever the checks report. result starts as success before it is passed
        ' in, and the third and fourth flags are True, unlike the gated commands above.
        startUpChecks(False, False, True, True, result, "|CPR")

        Try

            setRoadReference()
            roads.arduv7AJEBRedrawSurveyStrings()


        Catch ex As Exception
            ardLibraries.modStandardRoutines.debugPrintException(ex)

        Finally


        End Try


    End Sub
    <CommandMethod("arduv7AJEBSyncC3DUDPs")> _
  Public Sub arduv7AJEBSyncC3DUDPs()

        Dim result As startUpResult = startUpResult.success
        ' As in the redraw command, the outcome of the checks does not stop the roads call below.
        startUpChecks(False, False, True, True, result, "|CPR")

        Try

            setRoadReference()
            roads.arduv7AJEBSyncC3DUDPs()
        Catch ex As Exception
            ardLibraries.modStandardRoutines.debugPrintException(ex)
        Finally
        End Try

    End Sub
    <CommandMethod("arduv7AJEBMigrateStringerSettings")> _
  Public Sub arduv7AJEBMigrateStringerSettings()

        Dim result As startUpResult = startUpResult.success
        ' The checks' return value is ignored here too; the command continues to setRoadReference
        ' regardless.
        startUpChecks(False, False, True, True, result, "|CPR")

        Try

            setRoadReference()
            ' The roads method lacks the arduv7 prefix used by the command name, so trace it by
            ' the method name rather than by the command string.
            roads.AJEBMigrateStringerSettings()


        Catch ex As Exception
            ardLibraries.modStandardRoutines.debugPrintException(ex)

        Finally


        End Try


    End Sub
    <CommandMethod("arduv7AJEBUpdateCOGOPoints")> _
Public Sub arduv7AJEBUpdateCOGOPoints()

        Dim result As startUpResult = startUpResult.success
        ' Same ungated pattern as the three commands above: the checks run, but their result does
        ' not decide whether the update runs.
        startUpChecks(False, False, True, True, result, "|CPR")

        Try

            setRoadReference()
            roads.AJEBUpdateCOGOPoints()


        Catch ex As Exception
            ardLibraries.modStandardRoutines.debugPrintException(ex)

        Finally


        End Try


    End Sub
    <CommandMethod("arduv7AJEBStringerTopoDefaults")> _
Public Sub arduv7AJEBStringerTopoDefaults()

        Dim _result As startUpResult
        If startUpChecks(False, False, False, False, _
                          _result, "|CRPS") = False Then Return


        Try

            setRoadReference()
            roads.arduv7AJEBStringerTopoDefaults()


        Catch ex As Exception
            ardLibraries.modStandardRoutines.debugPrintException(ex)

        Finally


        End Try


    End Sub
    <CommandMethod("arduv7AJEBCogoPointsLinearly")> _
    Public Sub arduv7AJEBCogoPointsLinearly()

        Dim result As startUpResult
        ' Only the fourth flag is True here, the pattern the surface, point cloud and satellite
        ' commands also use.
        If startUpChecks(False, False, False, True, result, "|CRPS") = False Then Return

        Try

            setRoadReference()
            roads.AJEBECOGOPointsLinearly()


        Catch ex As Exception
            ardLibraries.modStandardRoutines.debugPrintException(ex)

        Finally


        End Try


    End Sub

    <CommandMethod("arduv7AJEBCogoPointsOnGrid")> _
   Public Sub arduv7AJEBCogoPointsOnGrid()

        Dim result As startUpResult
        If startUpChecks(False, False, False, True, result, "|CRPS") = False Then Return

        Try

            ' This command and the single-point command below call setPipeReference, not
            ' setRoadReference, before using roads.
            setPipeReference()
            roads.AJEBECOGOPointsOnGrid()


        Catch ex As Exception
            ardLibraries.modStandardRoutines.debugPrintException(ex)

        Finally


        End Try


    End Sub
    <CommandMethod("ARDUV7AJEBCOGOCREATEPOINT")> _
   Public Sub ARDUV7AJEBCOGOCREATEPOINT()

        Dim result As startUpResult
        If startUpChecks(False, False, False, True, result, "|CRPS") = False Then Return

        Try

            setPipeReference()
            roads.AJEBCreateSingleCOGOPoint()


        Catch ex As Exception
            ardLibraries.modStandardRoutines.debugPrintException(ex)

        Finally


        End Try


    End Sub
    <CommandMethod("AJEBCreateUpdateProfileViews")> _
  Public Sub AJEBCreateUpdateProfileViews()

        Dim result As startUpResult
        ' The second flag is True and the flag string ends in Z, unlike the stringer and COGO
        ' commands above.
        If startUpChecks(False, True, False, False, result, "|CRPZ") = False Then Return

        Try

            setRoadReference()
            roads.AJEBCreateUpdateProfileViews()


        Catch ex As Exception
            ardLibraries.modStandardRoutines.debugPrintException(ex)

        Finally


        End Try


    End Sub
    <CommandMethod("AJEBCommandTest")> _
    Public Sub AJEBCommandTest()

        Dim _result As startUpResult = startUpResult.success
        ' The check result is ignored, and neither setRoadReference nor setPipeReference runs
        ' before roads.commandTest, so the call uses roads as it stands.
        startUpChecks(False, True, True, True, _result, "|CPR")

        Try
            roads.commandTest()
        Catch ex As Exception
            ardLibraries.modStandardRoutines.debugPrintException(ex)
        Finally
        End Try

    End Sub

    <CommandMethod("AJEBML")> _
    Public Sub AJEBML()

        Dim _result As startUpResult = startUpResult.success
        startUpChecks(False, True, True, True, _result, "|CPR")

        Try
            ' mlDataCollection is given Nothing as its only argument, after the same ungated
            ' checks as the test command.
            roads.mlDataCollection(Nothing)
        Catch ex As Exception
            ardLibraries.modStandardRoutines.debugPrintException(ex)
        Finally
        End Try

    End Sub


    <CommandMethod("arduv7AJEBSurfaceFromLAS")> _
 Public Sub arduv7AJEBSurfaceFromLAS()

        Dim result As startUpResult
        ' A False check ends the command, but this one has no Try, so an exception from
        ' setRoadReference or the LAS call is not logged here and goes up to the host.
        If startUpChecks(False, False, False, True, result, "|CRPSZ") = False Then Return


        setRoadReference()
        roads.arduv7AJEBSurfaceFromLAS()

    End Sub

    <CommandMethod("arduv7AJEBIFCExport")> _
   Public Sub arduv7AJEBIFCExport()

        Dim result As startUpResult
        If startUpChecks(False, False, False, True, result, "|CRPSZ") = False Then Return
        setRoadReference()
        Dim form As New AJEBfrmIFCExport
        ' ShowModalDialog blocks until the user closes the dialog, and a new form is built on
        ' every run; with no Try around it, errors from the form reach the host.
        Bricscad.ApplicationServices.Application.ShowModalDialog(form)

    End Sub


    <CommandMethod("arduv7AJEB_ModelViewerSTR")> _
    Public Sub arduv7AJEBModelViewerSTR()

        Dim result As startUpResult
        If startUpChecks(False, False, False, True, result, "|CRPSZ") = False Then Return
        ' The model viewer is gated twice: startUpChecks must pass and checkStringerLicense must
        ' return True. If the licence check fails, the Sub ends with no message from this code and
        ' ontop is not called.
        If checkStringerLicense() = True Then
            Try
                roads.arduv7AJEBModelViewer()
            Catch oorex As ArgumentOutOfRangeException
                MsgBox("Initialisation Error", , "Civil Site Design")
                ardLibraries.modStandardRoutines.debugPrintException(oorex)
            Catch ex As Exception
                ardLibraries.modStandardRoutines.debugPrintException(ex)
            End Try

            ' ontop sits after the Try, so it runs after success and after either handled
            ' exception, but only inside the licence branch.
            clsACW.ontop()
        End If

    End Sub


    <CommandMethod("arduv7AJEB_LaunchWelcomeScreen")> _
    Public Sub arduv7AJEBLaunchWelcomeScreen()

    End Sub

    <CommandMethod("arduv7AJEB_GettingStarted")> _
    Public Sub arduv7AJEB_GettingStarted()

    End Sub

    <CommandMethod("arduv7AJEB_TechnicalSupport")> _
    Public Sub arduv7AJEB_TechnicalSupport()

    End Sub
    <CommandMethod("arduv7AJEB_ReleaseNotes")> _
   Public Sub arduv7AJEB_ReleaseNotes()

    End Sub
    <CommandMethod("arduv7AJEBRunHelp")> _
    Public Sub arduv7AJEBRunHelp()

    End Sub


    <CommandMethod("arduv7AJEBUpdateAllSubgradeModels")> _
Public Sub arduv7AJEBUpdateAllSubgradeModels()


        Dim result As startUpResult


        Try
            ' The first two startUpChecks flags are True only in this command, and the checks sit
            ' inside the Try.
            If startUpChecks(True, True, False, False, result, "|CRPZ") = False Then Return
            setRoadReference()
            ' A failure in the checks or the update is logged and ends the command.
            roads.arduv7AJEBUpdateAllSubgradeModels()
        Catch ex As Exception
            ardLibraries.modStandardRoutines.debugPrintException(ex)
        End Try


    End Sub

    <CommandMethod("arduv7AJEBTest")> _
    Public Sub arduv7AJEBTest()

        ' No checks and no Try: roads.AJEBTest runs directly, and any exception goes to the host.
        roads.AJEBTest()

    End Sub


    <CommandMethod("arduv7AJEB_CheckUpdates")> _
    Public Sub arduv7AJEB_CheckUpdates()


    End Sub


    <CommandMethod("arduv7AJEBUpdateCombinedSurfaces")> _
   Public Sub arduv7AJEBUpdateCombinedSurfaces()

        Dim result As startUpResult
        ' Here the second flag is True and the fourth False, the reverse of the combined-surface
        ' command below.
        If startUpChecks(False, True, False, False, result, "|CRPS") = False Then Return

        Try

            setRoadReference()
            roads.arduv7AJEBUpdateCombinedSurfaces()


        Catch oorex As ArgumentOutOfRangeException
            ' Message first, then log, the same handling every ArgumentOutOfRangeException gets in
            ' the remaining commands.
            MsgBox("Initialisation Error", , "Civil Site Design")
            ardLibraries.modStandardRoutines.debugPrintException(oorex)

        Catch ex As Exception
            ardLibraries.modStandardRoutines.debugPrintException(ex)

        Finally


        End Try
        ' ontop is outside the Try, so it runs after success or a caught exception; only a failed
        ' startUpChecks, which returns earlier, skips it.
        clsACW.ontop()
    End Sub

    <CommandMethod("arduv7AJEBCombinedSurface")> _
 Public Sub arduv7AJEBCombinedSurface()

        Dim result As startUpResult
        If startUpChecks(False, False, False, True, result, "|CRPS") = False Then Return

        Try


            setRoadReference()
            roads.arduv7AJEBCombinedSurface()

        Catch oorex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            ardLibraries.modStandardRoutines.debugPrintException(oorex)

        Catch ex As Exception
            ardLibraries.modStandardRoutines.debugPrintException(ex)

        Finally


        End Try

        clsACW.ontop()
    End Sub

    <CommandMethod("arduv7AJEBCombinedSurfaceSW")> _
Public Sub arduv7AJEBCombinedSurfaceSW()

        Dim result As startUpResult
        If startUpChecks(False, False, False, True, result, "|CRPS") = False Then Return

        Try

            ' True is passed to arduv7AJEBCombinedSurface where the plain command passes nothing,
            ' and this variant does not call setRoadReference first.
            roads.arduv7AJEBCombinedSurface(True)

        Catch oorex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            ardLibraries.modStandardRoutines.debugPrintException(oorex)

        Catch ex As Exception
            ardLibraries.modStandardRoutines.debugPrintException(ex)

        Finally


        End Try

        clsACW.ontop()
    End Sub

    <CommandMethod("arduv7AJEBCombinedSurfaceSTR")> _
Public Sub arduv7AJEBCombinedSurfaceSTR()

        Dim result As startUpResult
        If startUpChecks(False, False, False, True, result, "|CRPS") = False Then Return
        ' Same call as the previous variant, made only when checkStringerLicense returns True.
        ' ontop is inside that branch, so a failed licence check returns with no further work.
        If checkStringerLicense() = True Then

            Try

                roads.arduv7AJEBCombinedSurface(True)

            Catch oorex As ArgumentOutOfRangeException
                MsgBox("Initialisation Error", , "Civil Site Design")
                ardLibraries.modStandardRoutines.debugPrintException(oorex)

            Catch ex As Exception
                ardLibraries.modStandardRoutines.debugPrintException(ex)

            Finally


            End Try
            clsACW.ontop()
        End If
    End Sub
    <CommandMethod("arduv7AJEBPointCloud")> _
    Public Sub arduv7AJEBPointCloud()

        ' writeSampleImage is never changed, so this command passes False to arduv7AJEBPointCloud,
        ' while the SW and STR variants below pass True.
        Dim writeSampleImage As Boolean = False
        Dim _result As startUpResult
        ' The flag string ends in Z here, while the SW and STR variants pass "|CRPS"; the
        ' satellite surface and satellite image commands split the same way.
        If startUpChecks(False, False, False, True, _result, "|CRPSZ") = False Then Return

        Try


            setRoadReference()
            roads.arduv7AJEBPointCloud(writeSampleImage)


        Catch oorex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            ardLibraries.modStandardRoutines.debugPrintException(oorex)

        Catch ex As Exception
            ardLibraries.modStandardRoutines.debugPrintException(ex)

        Finally


        End Try
        clsACW.ontop()
    End Sub


    <CommandMethod("arduv7AJEBPointCloudSW")> _
  Public Sub arduv7AJEBPointCloudSW()

        Dim _result As startUpResult
        If startUpChecks(False, False, False, True, _result, "|CRPS") = False Then Return

        Try

            setRoadReference()

            ' Passing True here is the only difference in the call from the plain point cloud
            ' command, which passes False.
            roads.arduv7AJEBPointCloud(True)

        Catch oorex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            ardLibraries.modStandardRoutines.debugPrintException(oorex)

        Catch ex As Exception
            ardLibraries.modStandardRoutines.debugPrintException(ex)

        Finally


        End Try
        clsACW.ontop()
    End Sub

    <CommandMethod("arduv7AJEBPointCloudSTR")> _
Public Sub arduv7AJEBPointCloudSTR()

        Dim _result As startUpResult
        If startUpChecks(False, False, False, True, _result, "|CRPS") = False Then Return
        If checkStringerLicense() = True Then

            Try

                ' No setRoadReference precedes this call, unlike the plain and SW point cloud
                ' commands.
                roads.arduv7AJEBPointCloud(True)

            Catch oorex As ArgumentOutOfRangeException
                MsgBox("Initialisation Error", , "Civil Site Design")
                ardLibraries.modStandardRoutines.debugPrintException(oorex)

            Catch ex As Exception
                ardLibraries.modStandardRoutines.debugPrintException(ex)

            Finally


            End Try
            clsACW.ontop()
        End If
    End Sub
    <CommandMethod("AJEBActivateOveruleCogoPoints")> _
   Public Sub AJEBActivateOveruleCogoPoints()

        ' roads.activateOverrule runs with no startup checks and no Try, so errors go straight to
        ' the host.
        roads.activateOverrule()

    End Sub
    <CommandMethod("AJEBAlignmentDraw")> _
 Public Sub AJEBAlignmentDraw()

        ' Like the overrule command, this call has no checks and no exception handling around it.
        roads.alignmentDrawTest()

    End Sub
    <CommandMethod("arduv7AJEBSatelliteSurface")> _
    Public Sub arduv7AJEBSatelliteSurface()

        Dim _result As startUpResult
        If startUpChecks(False, False, False, True, _result, "|CRPSZ") = False Then Return
        Try


            setRoadReference()
            ' The plain satellite surface call passes no argument; the SW and STR variants below
            ' pass True.
            roads.arduv7AJEBSatelliteSurface()


        Catch oorex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            ardLibraries.modStandardRoutines.debugPrintException(oorex)

        Catch ex As Exception
            ardLibraries.modStandardRoutines.debugPrintException(ex)

        Finally


        End Try
        clsACW.ontop()
    End Sub

    <CommandMethod("arduv7AJEBSatelliteSurfaceSW")> _
Public Sub arduv7AJEBSatelliteSurfaceSW()

        Dim _result As startUpResult
        If startUpChecks(False, False, False, True, _result, "|CRPS") = False Then Return
        Try


            setRoadReference()
            ' True is passed where the plain satellite surface command passes nothing;
            ' setRoadReference still runs first.
            roads.arduv7AJEBSatelliteSurface(True)


        Catch oorex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            ardLibraries.modStandardRoutines.debugPrintException(oorex)

        Catch ex As Exception
            ardLibraries.modStandardRoutines.debugPrintException(ex)

        Finally


        End Try
        clsACW.ontop()
    End Sub

    <CommandMethod("arduv7AJEBSatelliteSurfaceSTR")> _
Public Sub arduv7AJEBSatelliteSurfaceSTR()

        Dim _result As startUpResult
        If startUpChecks(False, False, False, True, _result, "|CRPS") = False Then Return
        If checkStringerLicense() = True Then
            Try


                ' Unlike the satellite image STR variant, this one calls setRoadReference inside
                ' the licence branch before the roads call.
                setRoadReference()
                roads.arduv7AJEBSatelliteSurface(True)


            Catch oorex As ArgumentOutOfRangeException
                MsgBox("Initialisation Error", , "Civil Site Design")
                ardLibraries.modStandardRoutines.debugPrintException(oorex)

            Catch ex As Exception
                ardLibraries.modStandardRoutines.debugPrintException(ex)

            Finally


            End Try
            clsACW.ontop()
        End If
    End Sub
    <CommandMethod("arduv7AJEBSatelliteImage")> _
    Public Sub arduv7AJEBSatelliteImage()

        Dim _result As startUpResult
        If startUpChecks(False, False, False, True, _result, "|CRPSZ") = False Then Return
        Try

            setRoadReference()
            ' setRoadReference runs before the image call here, which the SW and STR image
            ' variants below do not do.
            roads.arduv7AJEBSatelliteImage()


        Catch oorex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            ardLibraries.modStandardRoutines.debugPrintException(oorex)

        Catch ex As Exception
            ardLibraries.modStandardRoutines.debugPrintException(ex)

        Finally


        End Try
        clsACW.ontop()
    End Sub


    <CommandMethod("arduv7AJEBSatelliteImageSW")> _
Public Sub arduv7AJEBSatelliteImageSW()

        Dim _result As startUpResult
        If startUpChecks(False, False, False, True, _result, "|CRPS") = False Then Return
        Try


            ' No setRoadReference precedes this call, and True is passed where the plain satellite
            ' image command passes nothing.
            roads.arduv7AJEBSatelliteImage(True)


        Catch oorex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            ardLibraries.modStandardRoutines.debugPrintException(oorex)

        Catch ex As Exception
            ardLibraries.modStandardRoutines.debugPrintException(ex)

        Finally


        End Try
        clsACW.ontop()
    End Sub

    <CommandMethod("arduv7AJEBSatelliteImageSTR")> _
Public Sub arduv7AJEBSatelliteImageSTR()

        Dim _result As startUpResult
        If startUpChecks(False, False, False, True, _result, "|CRPS") = False Then Return
        ' The image call runs only when the licence check returns True; otherwise the Sub ends
        ' without calling ontop.
        If checkStringerLicense() = True Then
            Try


                ' As in the SW variant, roads is used without a setRoadReference call first.
                roads.arduv7AJEBSatelliteImage(True)


            Catch oorex As ArgumentOutOfRangeException
                MsgBox("Initialisation Error", , "Civil Site Design")
                ardLibraries.modStandardRoutines.debugPrintException(oorex)

            Catch ex As Exception
                ardLibraries.modStandardRoutines.debugPrintException(ex)

            Finally


            End Try
            ' ontop runs only within the licence branch, after the Try has either finished or
            ' handled an exception.
            clsACW.ontop()
        End If
    End Sub

End Class

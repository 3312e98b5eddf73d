' Registers CAD command-line commands that do no work of their own and only hand off to matching
' methods on Module1.roads, for materials, fonts, defaults, set-out, templates, DTM tools and
' volume reports. Each wrapped command runs the same sequence: startUpChecks must return True,
' checkCommand must return False, then setPipeReference and the roads call run inside a Try.
' Exceptions from either call are logged with debugPrintException, and an
' ArgumentOutOfRangeException also shows an "Initialisation Error" box. clsACW.ontop is then
' called. Only arduCrash leaves out this sequence.
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry
Imports ardLibraries
Imports ardLibraries.clsMessageOptions
Imports ardLibraries.modStandardRoutines
Imports Teigha.Runtime

Partial Public Class clsAutocadCommands


    ''' <summary>
    ''' Entry point for the materials list. It guards the call and delegates to
    ''' Module1.roads.arduv7MaterialsList. Most commands below copy this shape and change only the
    ''' command name and the target method.
    ''' </summary>
    <CommandMethod("arduv7MaterialsList")>
    Public Sub arduv7MaterialsList()

        ' The checks run first, so a failed start-up returns before the drawing or roads is
        ' touched. This flag set and the "|CPR" code string are shared by most commands here, so a
        ' change on this line affects only this command.
        If Not startUpChecks(True, True, False, False, startUpResult.success, "|CPR") Then Exit Sub
        ' The two guards have opposite senses: startUpChecks must return True for the command to
        ' continue, while a True result from checkCommand ends it.
        If checkCommand("arduv7MaterialsList") Then Exit Sub

        Try
            ' setPipeReference is inside the Try, so an exception it throws goes through the same
            ' Catch blocks as the roads call that follows.
            setPipeReference()
            Module1.roads.arduv7MaterialsList()

        Catch ex As ArgumentOutOfRangeException
            ' This Catch must stay ahead of the general Exception one. VB takes the first matching
            ' Catch, so if the order were swapped this type would be logged without the message
            ' box.
            MsgBox("Initialisation Error", vbOKOnly, "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            ' Every other exception is only logged, and the user sees no message for it.
            debugPrintException(ex)
        End Try
        ' Runs after success or after a caught exception, but not after either early Exit Sub.
        ' When a guard stops the command, ontop is not called.
        clsACW.ontop()
    End Sub
    <CommandMethod("arduv7FontsManage")>
    Public Sub arduv7FontsManage()

        If Not startUpChecks(True, True, False, False, startUpResult.success, "|CPR") Then Exit Sub
        If checkCommand("arduv7FontsManage") Then Exit Sub

        Try
            setPipeReference()
            ' Font management follows the same guard, hand-off and error handling as the materials
            ' command.
            Module1.roads.arduv7FontsManage()

        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", vbOKOnly, "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        clsACW.ontop()
    End Sub
    <CommandMethod("arduv7CrossSectionsPlottingOrder")>
    Public Sub arduv7CrossSectionsPlottingOrder()

        If Not startUpChecks(True, True, False, False, startUpResult.success, "|CPR") Then Exit Sub
        If checkCommand("arduv7CrossSectionsPlottingOrder") Then Exit Sub

        Try
            setPipeReference()
            ' Cross-section plotting order is delegated in the same way, so any ordering rules
            ' live in roads and not here.
            Module1.roads.arduv7CrossSectionsPlottingOrder()

        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", vbOKOnly, "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        clsACW.ontop()
    End Sub

    <CommandMethod("arduv7EditDefaults")>
    Public Sub arduv7EditDefaults()

        ' This command passes False as the first flag where its neighbours pass True. Apart from
        ' that it uses the same "|CPR" profile.
        If Not startUpChecks(False, True, False, False, startUpResult.success, "|CPR") Then Exit Sub
        If checkCommand("arduv7EditDefaults") Then Exit Sub

        Try
            setPipeReference()
            Module1.roads.arduv7EditDefaults()

        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", vbOKOnly, "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        clsACW.ontop()
    End Sub
    <CommandMethod("arduv7EditDefaultsNEW")>
    Public Sub arduv7EditDefaultsNEW()

        ' startError is a new local that holds the enum's zero default. It is passed where the
        ' other commands pass startUpResult.success.
        Dim startError As startUpResult
        ' This check profile differs from the common one: the first two flags are False, the
        ' fourth is True, and the code string is "|CRPSZ" instead of "|CPR". arduv7Enquire below
        ' uses the same profile.
        If Not startUpChecks(False, False, False, True, startError, "|CRPSZ") Then Exit Sub

        If checkCommand("arduv7EditDefaultsNEW") Then Exit Sub

        Try
            setPipeReference()
            Module1.roads.arduv7EditDefaultsNEW()

        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", vbOKOnly, "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        clsACW.ontop()
    End Sub
    <CommandMethod("arduCrash")>
    Public Sub arduCrash()
        ' No start-up checks, no checkCommand, no Try and no ontop call. Any exception from
        ' roads.arduCrash therefore reaches the host unhandled.
        roads.arduCrash()
    End Sub
    <CommandMethod("arduv7Enquire")>
    Public Sub arduv7Enquire()

        Dim startError As startUpResult
        ' Uses the same profile as arduv7EditDefaultsNEW, again with a local enum at its default
        ' value.
        If Not startUpChecks(False, False, False, True, startError, "|CRPSZ") Then Exit Sub
        If checkCommand("arduv7Enquire") Then Exit Sub

        Try
            setPipeReference()
            Module1.roads.arduv7Enquire()

        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", vbOKOnly, "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        clsACW.ontop()
    End Sub

    <CommandMethod("arduv7NewSetOut")>
    Public Sub arduv7NewSetOut()

        If Not startUpChecks(True, True, False, False, startUpResult.success, "|CPR") Then Exit Sub
        If checkCommand("arduv7NewSetOut") Then Exit Sub

        Try
            setPipeReference()
            ' Set-out creation uses the common "|CPR" guard and the standard error handling.
            Module1.roads.arduv7NewSetOut()

        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", vbOKOnly, "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        clsACW.ontop()
    End Sub
    <CommandMethod("arduv7VolSpeed")>
    Public Sub arduv7VolSpeed()

        If Not startUpChecks(True, True, False, False, startUpResult.success, "|CPR") Then Exit Sub
        If checkCommand("arduv7VolSpeed") Then Exit Sub

        Try
            setPipeReference()
            ' The command name and the target differ here. The command is registered as
            ' arduv7VolSpeed but calls roads.volspeed, so a search for the command name will not
            ' find the worker method.
            Module1.roads.volspeed()

        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", vbOKOnly, "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        clsACW.ontop()
    End Sub


    <CommandMethod("arduv7TestProfileMerge")>
    Public Sub arduv7TestProfileMerge()

        If Not startUpChecks(True, True, False, False, startUpResult.success, "|CPR") Then Exit Sub
        If checkCommand("arduv7TestProfileMerge") Then Exit Sub

        Try
            setPipeReference()
            ' The profile-merge command has the same guards as the other commands. Exceptions from
            ' the merge are handled by the shared Catch blocks.
            Module1.roads.arduv7TestProfileMerge()

        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", vbOKOnly, "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        clsACW.ontop()
    End Sub
    <CommandMethod("arduv7TestRevisedContours")>
    Public Sub arduv7TestRevisedContours()

        If Not startUpChecks(True, True, False, False, startUpResult.success, "|CPR") Then Exit Sub
        If checkCommand("arduv7TestRevisedContours") Then Exit Sub

        Try
            setPipeReference()
            ' Contour revision is delegated in the same way and gets the same start-up profile.
            Module1.roads.arduv7TestRevisedContours()

        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", vbOKOnly, "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        clsACW.ontop()
    End Sub

    <CommandMethod("arduv7DTMSelect")>
    Public Sub arduv7DTMSelect()

        If Not startUpChecks(True, True, False, False, startUpResult.success, "|CPR") Then Exit Sub
        If checkCommand("arduv7DTMSelect") Then Exit Sub

        Try
            setPipeReference()
            ' DTM selection goes through the same checks, so it cannot run while checkCommand
            ' reports a conflict.
            Module1.roads.arduv7DTMSelect()

        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", vbOKOnly, "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        clsACW.ontop()
    End Sub

    <CommandMethod("arduv7TestFlatTriangles")>
    Public Sub arduv7TestFlatTriangles()

        If Not startUpChecks(True, True, False, False, startUpResult.success, "|CPR") Then Exit Sub
        If checkCommand("arduv7TestFlatTriangles") Then Exit Sub

        Try
            setPipeReference()
            ' The flat-triangle check is a thin hand-off, and any work on the triangles happens
            ' inside roads.
            Module1.roads.arduv7TestFlatTriangles()

        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", vbOKOnly, "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        clsACW.ontop()
    End Sub
    <CommandMethod("arduv7TestTrianglesAtAPoint")>
    Public Sub arduv7TestTrianglesAtAPoint()

        If Not startUpChecks(True, True, False, False, startUpResult.success, "|CPR") Then Exit Sub
        If checkCommand("arduv7TestTrianglesAtAPoint") Then Exit Sub

        Try
            setPipeReference()
            ' The triangles-at-a-point command uses the same wrapper.
            Module1.roads.arduv7TestTrianglesAtAPoint()

        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", vbOKOnly, "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        clsACW.ontop()
    End Sub
    <CommandMethod("arduv7Convert3DPolyToSections")>
    Public Sub arduv7Convert3DPolyToSections()

        If Not startUpChecks(True, True, False, False, startUpResult.success, "|CPR") Then Exit Sub
        If checkCommand("arduv7Convert3DPolyToSections") Then Exit Sub

        Try
            setPipeReference()
            ' The 3D polyline to sections conversion is delegated unchanged. Any picking or
            ' prompting happens inside roads.
            Module1.roads.arduv7Convert3DPolyToSections()

        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", vbOKOnly, "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        clsACW.ontop()
    End Sub

    <CommandMethod("arduv7ConditionalTemplateUpdate")>
    Public Sub arduv7ConditionalTemplateUpdate()

        If Not startUpChecks(True, True, False, False, startUpResult.success, "|CPR") Then Exit Sub
        If checkCommand("arduv7ConditionalTemplateUpdate") Then Exit Sub

        Try
            setPipeReference()
            ' The template update and the template run are separate commands. Nothing in this
            ' wrapper requires one to run before the other.
            Module1.roads.arduv7ConditionalTemplateUpdate()

        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", vbOKOnly, "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        clsACW.ontop()
    End Sub
    <CommandMethod("arduv7ConditionalTemplateRun")>
    Public Sub arduv7ConditionalTemplateRun()

        If Not startUpChecks(True, True, False, False, startUpResult.success, "|CPR") Then Exit Sub
        If checkCommand("arduv7ConditionalTemplateRun") Then Exit Sub

        Try
            setPipeReference()
            ' Runs the conditional templates through the same guarded path as the update command
            ' above.
            Module1.roads.arduv7ConditionalTemplateRun()

        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", vbOKOnly, "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        clsACW.ontop()
    End Sub
    <CommandMethod("arduv7UnstableVolumes")>
    Public Sub arduv7UnstableVolumes()

        If Not startUpChecks(True, True, False, False, startUpResult.success, "|CPR") Then Exit Sub
        If checkCommand("arduv7UnstableVolumes") Then Exit Sub

        Try
            setPipeReference()
            ' VB names are case-insensitive, so the lower-case arduv7unstablevolumes binds to the
            ' roads method of that name whatever its casing.
            Module1.roads.arduv7unstablevolumes()

        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", vbOKOnly, "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        clsACW.ontop()
    End Sub

    <CommandMethod("arduv7UnstableRun")>
    Public Sub arduv7UnstableRun()

        If Not startUpChecks(True, True, False, False, startUpResult.success, "|CPR") Then Exit Sub
        If checkCommand("arduv7UnstableRun") Then Exit Sub

        Try
            setPipeReference()
            ' The unstable run command is separate from the unstable volumes command. Both use the
            ' same "|CPR" profile.
            Module1.roads.arduv7UnstableRun()

        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", vbOKOnly, "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        clsACW.ontop()
    End Sub

    <CommandMethod("arduv7RoadProperties")>
    Public Sub arduv7RoadProperties()

        If Not startUpChecks(True, True, False, False, startUpResult.success, "|CPR") Then Exit Sub
        If checkCommand("arduv7RoadProperties") Then Exit Sub

        Try
            setPipeReference()
            ' Road properties are delegated with the shared guard. An ArgumentOutOfRangeException
            ' raised in roads appears to the user as an initialisation error.
            Module1.roads.arduv7RoadProperties()

        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", vbOKOnly, "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        clsACW.ontop()
    End Sub
    <CommandMethod("arduv7IndexRoad")>
    Public Sub arduv7IndexRoad()

        If Not startUpChecks(True, True, False, False, startUpResult.success, "|CPR") Then Exit Sub
        If checkCommand("arduv7IndexRoad") Then Exit Sub

        Try
            setPipeReference()
            ' arduV7IndexRoad differs from the command name only in casing, which VB ignores when
            ' binding the call.
            Module1.roads.arduV7IndexRoad()

        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", vbOKOnly, "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        clsACW.ontop()
    End Sub
    <CommandMethod("arduv7AdjustDTMCodes")>
    Public Sub arduv7AdjustDTMCodes()

        If Not startUpChecks(True, True, False, False, startUpResult.success, "|CPR") Then Exit Sub
        If checkCommand("arduv7AdjustDTMCodes") Then Exit Sub

        Try
            setPipeReference()
            ' Adjusting DTM codes is the last command here. It follows the common pattern, so
            ' ontop still runs after a caught failure.
            Module1.roads.arduv7AdjustDTMCodes()

        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", vbOKOnly, "Civil Site Design")
            debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
        clsACW.ontop()
    End Sub

End Class

Imports ardLibraries

Partial Public Class clsAutocadCommands

    '****************************************************************
    <Teigha.Runtime.CommandMethod("arduv7HecWrite")>
    Public Sub arduv7HecWrite()
        ' s is only declared here, then handed to startUpChecks as its fifth argument, and no
        ' later line in this method reads it. Every guarded command below declares its own s the
        ' same way.
        Dim s As Module1.startUpResult
        ' A False result from startUpChecks ends the command before checkCommand or any pipe setup
        ' runs.
        If Not startUpChecks(False, False, False, True, s, "|CRP") Then Exit Sub

        ' A True result from checkCommand ends the command here, so no pipe reference is set and
        ' the road routine never starts.
        If checkCommand("arduv7HecWrite") Then
            ' Both startUpChecks and checkCommand sit outside the Try, so an exception from either
            ' is not caught by the handlers below and propagates out of the command.
            Exit Sub
        End If

        ' Because setPipeReference and the road routine share one Try, a throw from
        ' setPipeReference skips HecWriteP and goes straight to the matching Catch.
        Try
            ' An ArgumentOutOfRangeException from setPipeReference lands in the same
            ' Initialisation Error branch as one thrown inside the road routine.
            setPipeReference()
            ' HecWriteP is reached only when setPipeReference has returned without throwing.
            Call roads.HecWriteP()
        Catch ex As ArgumentOutOfRangeException
            ' Only ArgumentOutOfRangeException shows the Initialisation Error box. This Catch must
            ' stay ahead of the general Exception Catch, which would otherwise take it first. The
            ' same pattern repeats in every command below.
            MsgBox("Initialisation Error", vbOKOnly, "Civil Site Design")
            ' MsgBox is modal, so the exception is logged only after the user dismisses the box.
            Call debugPrintException(ex)
        Catch ex As Exception
            ' Every other exception is only logged. The user sees no message and the command
            ' simply ends.
            debugPrintException(ex)
        End Try
    End Sub
    '****************************************************************

    <Teigha.Runtime.CommandMethod("SomeGeom")>
    Public Sub somegeom()
        ' Unlike the other commands here, this one runs without startUpChecks or checkCommand, so
        ' nothing stops it from starting.
        Try
            ' With no guard ahead of it, setPipeReference is the first call this command makes.
            ' Its failures are handled by the same two Catch blocks as those of someGeom.
            setPipeReference()
            ' This command name is never passed to checkCommand, and no copyDrData call runs
            ' before someGeom.
            Call roads.someGeom()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", vbOKOnly, "Civil Site Design")
            Call debugPrintException(ex)
        Catch ex As Exception
            ' Neither Catch rethrows, so after either one control falls through to the ontop call
            ' below.
            debugPrintException(ex)
        End Try
        ' This sits after the Try block, so it runs whether or not setPipeReference or someGeom
        ' threw.
        ardLibraries.clsACW.ontop()
    End Sub
    '****************************************************************
    '****************************************************************

    <Teigha.Runtime.CommandMethod("arduv7DriveSetLayer")>
    Public Sub arduv7DriveSetLayer()
        Dim s As Module1.startUpResult
        ' The first four arguments are the same in every startUpChecks call in this file. Only the
        ' last string varies between commands.
        If Not startUpChecks(False, False, False, True, s, "|CRP") Then Exit Sub

        ' In each guarded command, the string passed to checkCommand is the exact name from that
        ' method's CommandMethod attribute. Renaming one without the other breaks that match.
        If checkCommand("arduv7DriveSetLayer") Then
            Exit Sub
        End If

        Try
            ' There is no copyDrData call here, as in the HecWrite, crossing-shape and sections
            ' commands. Only the pipe reference is set before the routine runs.
            setPipeReference()
            Call roads.arduv7DriveSetLayer()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", vbOKOnly, "Civil Site Design")
            Call debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
    End Sub
    '****************************************************************


    <Teigha.Runtime.CommandMethod("arduv7CreateChecking")>
    Public Sub arduv7CreateChecking()
        ' This runs no start-up checks and no checkCommand guard. It only sets the flag and
        ' confirms with a message.
        saveResultsToCheckingFolder = True
        ' saveResultsToCheckingFolder is not read anywhere in this file, and nothing here sets it
        ' back to False, so running the command again leaves it unchanged.
        MsgBox("Computed results stored for checking.")
    End Sub

    ''' <summary>
    ''' Users type the name in this attribute string, not the Sub name, so the two may differ
    ''' without affecting the command.
    ''' </summary>
    <Teigha.Runtime.CommandMethod("arduv7DataChecking")>
    Public Sub arduv7DataChecing()
        ' Like the command above, this only sets a flag and shows a message, with no start-up
        ' checks.
        compareResults = True
        ' As with the flag above, no command in this file sets compareResults back to False once
        ' it is on.
        MsgBox("Compare results is turned on.")
    End Sub


    '****************************************************************

    <Teigha.Runtime.CommandMethod("arduv7DriveCrossingShape")>
    Public Sub arduv7DriveCrossingShape()
        Dim s As Module1.startUpResult

        ' These are the same startUpChecks arguments as the HecWrite and layer commands above.
        If Not startUpChecks(False, False, False, True, s, "|CRP") Then Exit Sub

        If checkCommand("arduv7DriveCrossingShape") Then
            ' A True result from checkCommand ends the command before setPipeReference, so the
            ' pipe reference is left as it was before the command ran.
            Exit Sub
        End If

        Try
            setPipeReference()
            Call roads.arduv7DriveCrossingShape()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", vbOKOnly, "Civil Site Design")
            Call debugPrintException(ex)
        Catch ex As Exception
            ' Any other exception from the crossing-shape routine ends the command after logging.
            ' Nothing here undoes whatever the routine had done before the throw.
            debugPrintException(ex)
        End Try
    End Sub
    '****************************************************************

    <Teigha.Runtime.CommandMethod("arduv7ObjectSections", Teigha.Runtime.CommandFlags.Session)>
    Public Sub arduv7ObjectSections()
        Dim s As Module1.startUpResult
        If Not startUpChecks(False, False, False, True, s, "|CRP") Then Exit Sub

        If checkCommand("arduv7ObjectSections") Then
            Exit Sub
        End If

        Try
            setPipeReference()
            ' Among the Session-flagged commands that call a road routine, this is the only one
            ' that does not run drains.copyDrData first.
            Call roads.arduv7ObjectSections()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", vbOKOnly, "Civil Site Design")
            Call debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try

    End Sub

    ''' <summary>
    ''' The Session flag runs the command in the application context rather than the document
    ''' context. All commands below carrying this flag share that behaviour.
    ''' </summary>
    <Teigha.Runtime.CommandMethod("arduv7ObjectProfilesALL", Teigha.Runtime.CommandFlags.Session)>
    Public Sub arduv7ObjectProfilesALL()
        Dim s As Module1.startUpResult
        If Not startUpChecks(False, False, False, True, s, "|CRP") Then Exit Sub

        If checkCommand("arduv7ObjectProfilesALL") Then
            Exit Sub
        End If

        Try
            setPipeReference()

            ' copyDrData runs after setPipeReference and before the road routine, so the routine
            ' starts with the drainage data already copied. An ArgumentOutOfRangeException from it
            ' also shows the Initialisation Error box.
            drains.copyDrData()
            Call roads.arduv7ObjectProfilesALL()


        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", vbOKOnly, "Civil Site Design")
            Call debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' ObjectProfiles repeats ObjectProfilesALL step for step. The only differences are the "|CRPS"
    ''' guard string and the road routine it calls.
    ''' </summary>
    <Teigha.Runtime.CommandMethod("arduv7ObjectProfiles", Teigha.Runtime.CommandFlags.Session)>
    Public Sub arduv7ObjectProfiles()
        Dim s As Module1.startUpResult
        ' This passes "|CRPS" to startUpChecks where most commands pass "|CRP". The
        ' duplicate-label, plan and label-set commands do the same, so keep the value when copying
        ' this block.
        If Not startUpChecks(False, False, False, True, s, "|CRPS") Then Exit Sub

        If checkCommand("arduv7ObjectProfiles") Then
            Exit Sub
        End If

        Try
            setPipeReference()
            ' Swapping setPipeReference and copyDrData would change which one has already run when
            ' the other throws, because each failure jumps straight to the Catch.
            drains.copyDrData()
            Call roads.arduv7ObjectProfiles()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", vbOKOnly, "Civil Site Design")
            Call debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
    End Sub

    <Teigha.Runtime.CommandMethod("arduv7ObjectUpdateCURRENT", Teigha.Runtime.CommandFlags.Session)>
    Public Sub arduv7ObjectUpdateCURRENT()
        Dim s As Module1.startUpResult
        ' The last argument to startUpChecks is empty here, unlike every other command in this
        ' file.
        If Not startUpChecks(False, False, False, True, s, "") Then Exit Sub

        If checkCommand("arduv7ObjectUpdateCURRENT") Then
            Exit Sub
        End If

        Try
            setPipeReference()
            drains.copyDrData()
            ' The order of setPipeReference, then copyDrData, then the road routine matches the
            ' profile commands. Apart from the routine it calls, only the startUpChecks string
            ' sets this command apart from ObjectUpdate below.
            Call roads.arduv7ObjectUpdateCURRENT()

        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", vbOKOnly, "Civil Site Design")
            ' The handler is the same as in the other commands. The guard string above does not
            ' change how exceptions are reported.
            Call debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try

    End Sub

    <Teigha.Runtime.CommandMethod("arduv7DeleteDictionary", Teigha.Runtime.CommandFlags.Session)>
    Public Sub arduv7DeleteDictionary()
        Dim s As Module1.startUpResult
        ' This skips checkCommand, setPipeReference and copyDrData. It only builds a
        ' clsEntityDictionary and calls listNODEntries on it.
        If Not startUpChecks(False, False, False, True, s, "|CRP") Then Exit Sub

        Try
            ' t is a new clsEntityDictionary on every run and goes out of scope when the Try block
            ' ends.
            Dim t As New clsEntityDictionary

            t.listNODEntries()
        Catch ex As ArgumentOutOfRangeException
            ' No pipe setup runs here, so an ArgumentOutOfRangeException can come only from the
            ' clsEntityDictionary constructor or listNODEntries. It still shows the same
            ' Initialisation Error box.
            MsgBox("Initialisation Error", vbOKOnly, "Civil Site Design")
            Call debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
    End Sub

    <Teigha.Runtime.CommandMethod("arduv7ObjectDumpPipeData", Teigha.Runtime.CommandFlags.Session)>
    Public Sub arduv7ObjectDumpPipeData()
        Dim s As Module1.startUpResult
        If Not startUpChecks(False, False, False, True, s, "|CRP") Then Exit Sub

        ' A command stopped by checkCommand returns before the Try, so the Initialisation Error
        ' box never shows in that case.
        If checkCommand("arduv7ObjectDumpPipeData") Then
            Exit Sub
        End If

        Try
            setPipeReference()
            ' Call before a method is optional in Visual Basic. Call drains.copyDrData() and the
            ' bare drains.copyDrData() used elsewhere in this file behave identically.
            Call drains.copyDrData()
            Call roads.arduv7ObjectDumpPipeData()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", vbOKOnly, "Civil Site Design")
            Call debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
    End Sub

    <Teigha.Runtime.CommandMethod("arduv7CopyTo2019", Teigha.Runtime.CommandFlags.Session)>
    Public Sub arduv7CopyTo2019()
        Dim s As Module1.startUpResult
        If Not startUpChecks(False, False, False, True, s, "|CRP") Then Exit Sub

        ' checkCommand is reached only after startUpChecks returns True. The two guards run in
        ' this order in every command that has both.
        If checkCommand("arduv7CopyTo2019") Then
            Exit Sub
        End If

        Try
            setPipeReference()
            Call drains.copyDrData()
            ' arduv7CopyTo2019 runs with the pipe reference set and the drainage data copied, the
            ' same preparation as the dump and update commands around it.
            Call roads.arduv7CopyTo2019()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", vbOKOnly, "Civil Site Design")
            Call debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
    End Sub

    <Teigha.Runtime.CommandMethod("arduv7AddRoadsToPipes", Teigha.Runtime.CommandFlags.Session)>
    Public Sub arduv7AddRoadsToPipes()
        Dim s As Module1.startUpResult
        If Not startUpChecks(False, False, False, True, s, "|CRP") Then Exit Sub

        If checkCommand("arduv7AddRoadsToPipes") Then
            Exit Sub
        End If

        Try
            setPipeReference()
            drains.copyDrData()
            ' If copyDrData throws, AddRoadsToPipes is skipped. The pipe reference set just above
            ' stays as setPipeReference left it, since nothing here undoes it.
            Call roads.arduv7AddRoadsToPipes()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", vbOKOnly, "Civil Site Design")
            Call debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
    End Sub

    <Teigha.Runtime.CommandMethod("arduv7ObjectPipeDataChecking", Teigha.Runtime.CommandFlags.Session)>
    Public Sub arduv7ObjectPipeDataChecking()
        Dim s As Module1.startUpResult
        If Not startUpChecks(False, False, False, True, s, "|CRP") Then Exit Sub

        If checkCommand("arduv7ObjectPipeDataChecking") Then
            Exit Sub
        End If

        Try
            setPipeReference()
            Call drains.copyDrData()
            ' A throw from any of the three calls skips the ones after it, so a failure in
            ' copyDrData means the checking routine never starts.
            Call roads.arduv7ObjectPipeDataChecking()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", vbOKOnly, "Civil Site Design")
            Call debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' ObjectUpdate passes "|CRP" where ObjectUpdateCURRENT passes an empty string. Otherwise the
    ''' two commands follow the same steps and call different road routines.
    ''' </summary>
    <Teigha.Runtime.CommandMethod("arduv7ObjectUpdate", Teigha.Runtime.CommandFlags.Session)>
    Public Sub arduv7ObjectUpdate()
        Dim s As Module1.startUpResult
        If Not startUpChecks(False, False, False, True, s, "|CRP") Then Exit Sub

        If checkCommand("arduv7ObjectUpdate") Then
            Exit Sub
        End If

        Try
            setPipeReference()
            Call drains.copyDrData()
            Call roads.arduv7ObjectUpdate()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", vbOKOnly, "Civil Site Design")
            Call debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
    End Sub


    '****************************************************************
    <Teigha.Runtime.CommandMethod("arduv7ProfileManager", Teigha.Runtime.CommandFlags.Session)>
    Public Sub arduv7ProfileManager()
        Dim s As Module1.startUpResult
        If Not startUpChecks(False, False, False, True, s, "|CRP") Then Exit Sub

        ' Only a False result from checkCommand lets the command continue into the Try block.
        If checkCommand("arduv7ProfileManager") Then
            Exit Sub
        End If

        Try
            setPipeReference()
            Call drains.copyDrData()
            Call roads.arduv7ProfileManager()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", vbOKOnly, "Civil Site Design")
            Call debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
    End Sub
    '****************************************************************

    <Teigha.Runtime.CommandMethod("arduv7VGEProfiles", Teigha.Runtime.CommandFlags.Session)>
    Public Sub arduv7VGEProfiles()
        Dim s As Module1.startUpResult
        If Not startUpChecks(False, False, False, True, s, "|CRP") Then Exit Sub

        If checkCommand("arduv7VGEProfiles") Then
            Exit Sub
        End If

        Try
            setPipeReference()
            Call drains.copyDrData()
            Call roads.arduv7VGEProfiles()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", vbOKOnly, "Civil Site Design")
            Call debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
    End Sub
    '****************************************************************

    <Teigha.Runtime.CommandMethod("arduv7FindDuplicateLabels", Teigha.Runtime.CommandFlags.Session)>
    Public Sub arduv7FindDuplicateLabels()
        Dim s As Module1.startUpResult

        If Not startUpChecks(False, False, False, True, s, "|CRPS") Then Exit Sub

        If checkCommand("arduv7FindDuplicateLabels") Then
            Exit Sub
        End If

        Try
            setPipeReference()
            Call drains.copyDrData()
            ' None of the three calls takes an argument, so any data they exchange passes through
            ' state held outside this method.
            Call roads.arduv7FindDuplicateLabels()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", vbOKOnly, "Civil Site Design")
            Call debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
    End Sub
    '****************************************************************

    <Teigha.Runtime.CommandMethod("arduv7ObjectPlan", Teigha.Runtime.CommandFlags.Session)>
    Public Sub arduv7ObjectPlan()
        Dim s As Module1.startUpResult
        If Not startUpChecks(False, False, False, True, s, "|CRPS") Then Exit Sub

        If checkCommand("arduv7ObjectPlan") Then
            Exit Sub
        End If

        Try
            setPipeReference()
            Call drains.copyDrData()
            Call roads.arduv7ObjectPlan()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", vbOKOnly, "Civil Site Design")
            Call debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try
    End Sub

    <Teigha.Runtime.CommandMethod("arduv7DrawFromAFile", Teigha.Runtime.CommandFlags.Session)>
    Public Sub arduv7DrawFromAFile()
        Dim s As Module1.startUpResult
        If Not startUpChecks(False, False, False, True, s, "|CRP") Then Exit Sub

        If checkCommand("arduv7DrawFromAFile") Then
            Exit Sub
        End If

        Try
            setPipeReference()
            drains.copyDrData()
            Call roads.arduv7DrawFromAFile()

        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", vbOKOnly, "Civil Site Design")
            Call debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try

    End Sub

    <Teigha.Runtime.CommandMethod("arduv7TreePlan", Teigha.Runtime.CommandFlags.Session)>
    Public Sub arduv7TreePlan()
        Dim s As Module1.startUpResult
        ' TreePlan and DrawFromAFile above use the same guard string and the same three calls.
        ' They differ only in the road routine.
        If Not startUpChecks(False, False, False, True, s, "|CRP") Then Exit Sub

        If checkCommand("arduv7TreePlan") Then
            Exit Sub
        End If

        Try
            setPipeReference()
            drains.copyDrData()
            Call roads.arduv7TreePlan()

        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", vbOKOnly, "Civil Site Design")
            Call debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try

    End Sub

    <Teigha.Runtime.CommandMethod("arduv7AlignmentAnnotationLabelSet", Teigha.Runtime.CommandFlags.Session)>
    Public Sub arduv7AlignmentAnnotationLabelSet()
        Dim s As Module1.startUpResult
        If Not startUpChecks(False, False, False, True, s, "|CRPS") Then Exit Sub

        If checkCommand("arduv7AlignmentAnnotationLabelSet") Then
            Exit Sub
        End If

        ' The label-set routine starts only after both setPipeReference and copyDrData have
        ' returned normally.
        Try
            setPipeReference()
            drains.copyDrData()

            Call roads.arduv7AlignmentAnnotationLabelSet()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", vbOKOnly, "Civil Site Design")
            Call debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try

    End Sub

    <Teigha.Runtime.CommandMethod("arduv7AltDXML", Teigha.Runtime.CommandFlags.Session)>
    Public Sub arduv7AltDXML()
        Dim s As Module1.startUpResult
        If Not startUpChecks(False, False, False, True, s, "|CRP") Then Exit Sub

        ' checkCommand gets the attribute's spelling "arduv7AltDXML", not the casing of the road
        ' routine's name.
        If checkCommand("arduv7AltDXML") Then
            Exit Sub
        End If

        Try
            setPipeReference()
            Call drains.copyDrData()

            ' The routine is spelled arduv7AltDXml while the command is arduv7AltDXML. Visual
            ' Basic identifiers are case-insensitive, so this call binds to the same member
            ' whichever casing is used.
            Call roads.arduv7AltDXml()
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", vbOKOnly, "Civil Site Design")
            Call debugPrintException(ex)
        Catch ex As Exception
            debugPrintException(ex)
        End Try

    End Sub


End Class

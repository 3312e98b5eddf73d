Option Compare Text

Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry

Imports System.Environment
Imports TD_Mgd
Imports ardLibraries

Imports ardDrainage.modDrainageMessages
Imports ardDrainage.modNodeProperties
Imports ardDrainage.modPipeProperties
Imports ardDrainage.modPipeValidation
Imports ardDrainage.modSurfaceProperties

Partial Public Class clsAutocadCommands

    ''' <summary>
    ''' Every command below keeps one gate order: startUpChecks first, then checkCommand, then the
    ''' road or drainage routine. A False from startUpChecks or a True from checkCommand ends the
    ''' command before anything else runs, and that includes clsACW.ontop. Methods without Shared
    ''' need an instance of this class before the host can run them.
    ''' </summary>
    <Teigha.Runtime.CommandMethodAttribute("arduV7nominateSideRoad")>
    Public Sub arduV7nominateSideRoad()
        ' startUpResult is declared without a value and handed to startUpChecks as its fifth
        ' argument. Nothing later in this method reads it, so whatever the call leaves in it has
        ' no effect here.
        Dim startUpResult As Module1.startUpResult
        ' The positional flags follow the order startUpOK, surveyDataLoad, pipeDictionaryLoad,
        ' sharedDatabaseLoad, which the named locals in other commands spell out.
        If Not Module1.startUpChecks(True, True, False, False, startUpResult, "|CRPZ") Then Exit Sub
        ' Each checkCommand call passes the exact name from its own attribute.
        If modStandardRoutines.checkCommand("arduV7nominateSideRoad") Then Exit Sub
        ' VB tries Catch clauses from top to bottom and uses the first match.
        ' ArgumentOutOfRangeException therefore has to come before the general Exception clause;
        ' if the order were swapped, the general clause would take every exception and the message
        ' box would never appear.
        Try
            ' setPipeReference is inside the Try, so an exception from it is handled the same way
            ' as one from the road routine.
            setPipeReference()
            ' The single argument to the road routine is Nothing. Any default for that parameter
            ' is chosen inside roads, not here.
            Module1.roads.arduV7nominateSideRoad(Nothing)
        Catch ex As ArgumentOutOfRangeException
            ' Of all exceptions, only ArgumentOutOfRangeException shows anything to the user, and
            ' it always shows the same fixed text. The message does not include the exception's
            ' own message.
            MsgBox("Initialisation Error", , "Civil Site Design")
            ' MsgBox is modal, so this log call runs only after the user dismisses the box. A log
            ' that looks delayed may just mean the dialog was left open.
            modStandardRoutines.debugPrintException(ex)
        Catch ex As Exception
            ' Any other exception is only logged and never rethrown, so the command ends normally
            ' for the host.
            modStandardRoutines.debugPrintException(ex)
        End Try
        ' Runs after success and after a caught exception, but not when a gate exits early.
        clsACW.ontop()
    End Sub
    ''' <summary>
    ''' Uses the same gate flags, check string, Try/Catch layout and trailing ontop as
    ''' arduV7nominateSideRoad. Only the routine it hands off to in roads is different.
    ''' </summary>
    <Teigha.Runtime.CommandMethodAttribute("arduV7curbProperties")>
    Public Sub arduV7curbProperties()
        Dim startUpResult As Module1.startUpResult
        If Not Module1.startUpChecks(True, True, False, False, startUpResult, "|CRPZ") Then Exit Sub
        If modStandardRoutines.checkCommand("arduV7curbProperties") Then Exit Sub
        Try
            setPipeReference()
            ' The setPipeReference call comes first for the same reason as in
            ' arduV7nominateSideRoad. If it throws, the curb routine is skipped and the exception
            ' goes to the Catch blocks below.
            Module1.roads.arduV7curbProperties(Nothing)
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            modStandardRoutines.debugPrintException(ex)
        Catch ex As Exception
            modStandardRoutines.debugPrintException(ex)
        End Try
        clsACW.ontop()
    End Sub
    ''' <summary>
    ''' zent and zextends skip startUpChecks and checkCommand and call roads directly. Nothing here
    ''' catches exceptions from the zoom routines.
    ''' </summary>
    <Teigha.Runtime.CommandMethodAttribute("zent")>
    Public Shared Sub SelectEntityToZoom()
        ' No startup gate and no Try come before this call. An exception from the zoom routine
        ' therefore goes straight back to the host.
        Module1.roads.SelectEntityToZoom()
    End Sub


    ''' <summary>
    ''' Shared, like zent, so the host can run it without creating an instance of
    ''' clsAutocadCommands.
    ''' </summary>
    <Teigha.Runtime.CommandMethodAttribute("zextends")>
    Public Shared Sub ZoomExtends()
        Module1.roads.ZoomExtends()
    End Sub
    ''' <summary>
    ''' Unlike the cross-section commands there is no Try and no ontop call. If roads.arduv7MyZoom
    ''' throws, the exception leaves this method and goes to the host.
    ''' </summary>
    <Teigha.Runtime.CommandMethodAttribute("arduv7MyZoom")>
    Public Shared Sub arduv7MyZoom()
        ' The named locals pass the same four flags as the positional form. startUpResult starts
        ' at success before it is handed in.
        Dim startUpOK As Boolean = True
        Dim surveyDataLoad As Boolean = True
        Dim pipeDictionaryLoad As Boolean = False
        Dim sharedDatabaseLoad As Boolean = False
        Dim startUpResult As Module1.startUpResult = Module1.startUpResult.success
        ' The last argument is "|CPR", not the "|CRPZ" used by arduV7nominateSideRoad. With
        ' identical flags, this string is the only input to startUpChecks that separates the two
        ' groups.
        If Not Module1.startUpChecks(startUpOK, surveyDataLoad, pipeDictionaryLoad, sharedDatabaseLoad, startUpResult, "|CPR") Then Exit Sub
        If modStandardRoutines.checkCommand("arduv7MyZoom") Then Exit Sub
        ' The call to roads here is unqualified, while the instance commands write Module1.roads.
        ' Both are reached only after both gates pass.
        roads.arduv7MyZoom()
    End Sub

    ''' <summary>
    ''' Gate values are the same as arduv7MyZoom: startUpOK and surveyDataLoad True, the other two
    ''' False, and "|CPR". The routine receives Nothing as its argument.
    ''' </summary>
    <Teigha.Runtime.CommandMethodAttribute("arduv7TestXsectPlotSurface")>
    Public Shared Sub arduv7TestXsectPlotSurface()
        Dim startUpOK As Boolean = True
        Dim surveyDataLoad As Boolean = True
        Dim pipeDictionaryLoad As Boolean = False
        Dim sharedDatabaseLoad As Boolean = False
        Dim startUpResult As Module1.startUpResult = Module1.startUpResult.success
        If Not Module1.startUpChecks(startUpOK, surveyDataLoad, pipeDictionaryLoad, sharedDatabaseLoad, startUpResult, "|CPR") Then Exit Sub
        If modStandardRoutines.checkCommand("arduv7TestXsectPlotSurface") Then Exit Sub
        ' There is no Try around this call, so an exception from the plotting routine goes to the
        ' host and no message box is shown.
        roads.arduv7TestXsectPlotSurface(Nothing)
    End Sub

    ''' <summary>
    ''' CommandMethod is the short form of CommandMethodAttribute. VB lets the Attribute suffix be
    ''' left out, so this command registers the same way as those that use the long form.
    ''' </summary>
    <Teigha.Runtime.CommandMethod("arduV7TestDeleteEntsInPlotPreview")>
    Public Shared Sub arduV7TestDeleteEntsInPlotPreview()
        Dim startUpOK As Boolean = True
        Dim surveyDataLoad As Boolean = True
        Dim pipeDictionaryLoad As Boolean = False
        Dim sharedDatabaseLoad As Boolean = False
        Dim startUpResult As Module1.startUpResult = Module1.startUpResult.success
        If Not Module1.startUpChecks(startUpOK, surveyDataLoad, pipeDictionaryLoad, sharedDatabaseLoad, startUpResult, "|CPR") Then Exit Sub
        If modStandardRoutines.checkCommand("arduV7TestDeleteEntsInPlotPreview") Then Exit Sub
        ' This routine takes no argument, unlike its neighbours that receive Nothing. The argument
        ' list must match the signature that roads declares.
        roads.arduV7TestDeleteEntsInPlotPreview()
    End Sub

    ''' <summary>
    ''' Same short attribute form and the same survey-data gate as
    ''' arduV7TestDeleteEntsInPlotPreview, but this routine receives Nothing.
    ''' </summary>
    <Teigha.Runtime.CommandMethod("arduV7TestBlocks")>
    Public Shared Sub arduV7TestBlocks()
        Dim startUpOK As Boolean = True
        Dim surveyDataLoad As Boolean = True
        Dim pipeDictionaryLoad As Boolean = False
        Dim sharedDatabaseLoad As Boolean = False
        Dim startUpResult As Module1.startUpResult = Module1.startUpResult.success
        If Not Module1.startUpChecks(startUpOK, surveyDataLoad, pipeDictionaryLoad, sharedDatabaseLoad, startUpResult, "|CPR") Then Exit Sub
        If modStandardRoutines.checkCommand("arduV7TestBlocks") Then Exit Sub
        roads.arduV7TestBlocks(Nothing)
    End Sub

    ''' <summary>
    ''' Timing command with the standard survey-data gate. The roads routine takes no argument, and
    ''' nothing here catches its exceptions.
    ''' </summary>
    <Teigha.Runtime.CommandMethod("ARDUv7SSTiming")>
    Public Shared Sub ARDUv7SSTiming()
        Dim startUpOK As Boolean = True
        Dim surveyDataLoad As Boolean = True
        Dim pipeDictionaryLoad As Boolean = False
        Dim sharedDatabaseLoad As Boolean = False
        Dim startUpResult As Module1.startUpResult = Module1.startUpResult.success
        If Not Module1.startUpChecks(startUpOK, surveyDataLoad, pipeDictionaryLoad, sharedDatabaseLoad, startUpResult, "|CPR") Then Exit Sub
        If modStandardRoutines.checkCommand("ARDUv7SSTiming") Then Exit Sub
        roads.ARDUv7SSTiming()
    End Sub
    ''' <summary>
    ''' The attribute name and the string given to checkCommand are both "ARDUv7TestDict". Because
    ''' the two must agree, renaming the command means editing both strings.
    ''' </summary>
    <Teigha.Runtime.CommandMethodAttribute("ARDUv7TestDict")>
    Public Shared Sub ARDUv7TestDict()
        Dim startUpOK As Boolean = True
        Dim surveyDataLoad As Boolean = True
        Dim pipeDictionaryLoad As Boolean = False
        Dim sharedDatabaseLoad As Boolean = False
        Dim startUpResult As Module1.startUpResult = Module1.startUpResult.success
        If Not Module1.startUpChecks(startUpOK, surveyDataLoad, pipeDictionaryLoad, sharedDatabaseLoad, startUpResult, "|CPR") Then Exit Sub
        If modStandardRoutines.checkCommand("ARDUv7TestDict") Then Exit Sub
        ' Nothing is passed through, and the call is not wrapped in a Try, as with the other test
        ' commands in this group.
        roads.ARDUv7TestDict(Nothing)
    End Sub
    ''' <summary>
    ''' Only sharedDatabaseLoad is True here, the same gate as arduV7OpenData and arduV7OpenCommon.
    ''' </summary>
    <Teigha.Runtime.CommandMethodAttribute("arduV7Reset")>
    Public Shared Sub arduV7Reset()
        ' As in the other positional-form commands, startUpResult has no initial value and is not
        ' read again after startUpChecks.
        Dim startUpResult As Module1.startUpResult
        ' The check string "|CRPSZ" is shared with arduV7OpenData and arduV7OpenCommon. It differs
        ' from the "|CRPZ" used by the cross-section commands that load survey data.
        If Not Module1.startUpChecks(False, False, False, True, startUpResult, "|CRPSZ") Then Exit Sub
        If modStandardRoutines.checkCommand("arduV7Reset") Then Exit Sub
        If modPublics.iniHandler.licenseModel = "Infra" Then
        End If
        ' Stays Nothing when licenseModel is neither value, and Nothing is then what arduV7Reset
        ' receives at the end.
        Dim sLicenseModel As String
        ' Option Compare Text makes these = comparisons case-insensitive, so "reprise" or "INFRA"
        ' in the ini also match.
        If modPublics.iniHandler.licenseModel = "Reprise" Then
            ' Trace: if the ini holds "reprise", this branch sets "Reprise" and the Infra test
            ' below fails. The message box then shows, and roads.arduV7Reset receives "Reprise".
            ' The two tests cannot both match, so at most one assignment happens.
            sLicenseModel = "Reprise"
        End If
        If modPublics.iniHandler.licenseModel = "Infra" Then
            ' With "Infra" the variable is set here, the Reprise block below is skipped, and
            ' roads.arduV7Reset receives "Infra" without any message being shown.
            sLicenseModel = "Infra"
        End If

        ' In VB a Nothing string compares equal to "", so the unset case fails this test without
        ' an exception.
        If sLicenseModel = "Reprise" Then
            Try
                ' This message appears only under Reprise, before roads.arduV7Reset runs. The
                ' Catch covers this MsgBox call alone.
                MsgBox("Licence released", , "Civil Site Design")
            Catch ex As Exception
                ' This message box is not inside a Try. If it also throws, the exception leaves
                ' arduV7Reset before roads.arduV7Reset is reached.
                MsgBox("Unable to release licence", , "Civil Site Design")
            End Try
        End If

        ' Reached for every licence model, including Nothing.
        roads.arduV7Reset(sLicenseModel)


    End Sub
    ''' <summary>
    ''' Survey-data gate with "|CPR". The file routine in roads takes no argument, and any exception
    ''' from it goes to the host.
    ''' </summary>
    <Teigha.Runtime.CommandMethodAttribute("arduV7TestFileIO")>
    Public Shared Sub arduV7TestFileIO()
        Dim startUpOK As Boolean = True
        Dim surveyDataLoad As Boolean = True
        Dim pipeDictionaryLoad As Boolean = False
        Dim sharedDatabaseLoad As Boolean = False
        Dim startUpResult As Module1.startUpResult = Module1.startUpResult.success
        If Not Module1.startUpChecks(startUpOK, surveyDataLoad, pipeDictionaryLoad, sharedDatabaseLoad, startUpResult, "|CPR") Then Exit Sub
        If modStandardRoutines.checkCommand("arduV7TestFileIO") Then Exit Sub
        ' Unlike the cross-section commands, there is no setPipeReference before this call.
        roads.arduV7TestFileIO()
    End Sub
    ''' <summary>
    ''' Same gate as the other survey-data test commands. Nothing here catches what the roads
    ''' routine raises, so any exception it throws ends at the host, not in debugPrintException.
    ''' </summary>
    <Teigha.Runtime.CommandMethodAttribute("arduV7MakeAnError")>
    Public Shared Sub arduV7MakeAnError()
        Dim startUpOK As Boolean = True
        Dim surveyDataLoad As Boolean = True
        Dim pipeDictionaryLoad As Boolean = False
        Dim sharedDatabaseLoad As Boolean = False
        Dim startUpResult As Module1.startUpResult = Module1.startUpResult.success
        If Not Module1.startUpChecks(startUpOK, surveyDataLoad, pipeDictionaryLoad, sharedDatabaseLoad, startUpResult, "|CPR") Then Exit Sub
        If modStandardRoutines.checkCommand("arduV7MakeAnError") Then Exit Sub
        roads.arduV7MakeAnError(Nothing)
    End Sub
    ''' <summary>
    ''' Survey-data gate with "|CPR". It hands off to the roads routine of the same name with no
    ''' argument and no Try.
    ''' </summary>
    <Teigha.Runtime.CommandMethodAttribute("arduV7EyeShot")>
    Public Shared Sub arduV7EyeShot()
        Dim startUpOK As Boolean = True
        Dim surveyDataLoad As Boolean = True
        Dim pipeDictionaryLoad As Boolean = False
        Dim sharedDatabaseLoad As Boolean = False
        Dim startUpResult As Module1.startUpResult = Module1.startUpResult.success
        If Not Module1.startUpChecks(startUpOK, surveyDataLoad, pipeDictionaryLoad, sharedDatabaseLoad, startUpResult, "|CPR") Then Exit Sub
        If modStandardRoutines.checkCommand("arduV7EyeShot") Then Exit Sub
        roads.arduV7EyeShot()
    End Sub
    ''' <summary>
    ''' Instance method, unlike most of the test commands, with the positional flags and "|CRPZ". It
    ''' follows the same sequence as arduV7nominateSideRoad: gates, then setPipeReference and the
    ''' roads routine inside a Try, then ontop.
    ''' </summary>
    <Teigha.Runtime.CommandMethodAttribute("arduV7XsectView")>
    Public Sub arduV7XsectView()
        Dim startUpResult As Module1.startUpResult
        If Not Module1.startUpChecks(True, True, False, False, startUpResult, "|CRPZ") Then Exit Sub
        If modStandardRoutines.checkCommand("arduV7XsectView") Then Exit Sub
        Try
            setPipeReference()
            ' Only reached if setPipeReference returns normally. A failure in that call skips the
            ' cross-section viewer entirely.
            Module1.roads.arduV7XsectView(Nothing)
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            modStandardRoutines.debugPrintException(ex)
        Catch ex As Exception
            modStandardRoutines.debugPrintException(ex)
        End Try
        ' ontop runs whether the viewer call succeeded or its exception was logged. An early Exit
        ' Sub from either gate skips it.
        clsACW.ontop()
    End Sub
    ''' <summary>
    ''' Passes the same flag values as arduV7XsectView but with the "|CPR" check string instead of
    ''' "|CRPZ". Changing one does not change the other.
    ''' </summary>
    <Teigha.Runtime.CommandMethodAttribute("arduV7XsectViewSubgrade")>
    Public Sub arduV7XsectViewSubgrade()
        Dim startUpOK As Boolean = True
        Dim surveyDataLoad As Boolean = True
        Dim pipeDictionaryLoad As Boolean = False
        Dim sharedDatabaseLoad As Boolean = False
        Dim startUpResult As Module1.startUpResult = Module1.startUpResult.success
        If Not Module1.startUpChecks(startUpOK, surveyDataLoad, pipeDictionaryLoad, sharedDatabaseLoad, startUpResult, "|CPR") Then Exit Sub
        If modStandardRoutines.checkCommand("arduV7XsectViewSubgrade") Then Exit Sub
        ' The Try, the two Catch blocks and the trailing ontop call match arduV7nominateSideRoad.
        ' Any change to that handling has to be repeated in every cross-section command.
        Try
            setPipeReference()
            ' Because setPipeReference runs first inside the same Try, an
            ' ArgumentOutOfRangeException from either call produces the same message box.
            Module1.roads.arduV7XsectViewSubgrade(Nothing)
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            modStandardRoutines.debugPrintException(ex)
        Catch ex As Exception
            modStandardRoutines.debugPrintException(ex)
        End Try
        clsACW.ontop()
    End Sub
    ''' <summary>
    ''' Same named-flag gate, "|CPR" string and Try/ontop sequence as arduV7XsectViewSubgrade. Only
    ''' the roads routine differs.
    ''' </summary>
    <Teigha.Runtime.CommandMethodAttribute("arduV7XsectViewArrangeWindows")>
    Public Sub arduV7XsectViewArrangeWindows()
        Dim startUpOK As Boolean = True
        Dim surveyDataLoad As Boolean = True
        Dim pipeDictionaryLoad As Boolean = False
        Dim sharedDatabaseLoad As Boolean = False
        Dim startUpResult As Module1.startUpResult = Module1.startUpResult.success
        If Not Module1.startUpChecks(startUpOK, surveyDataLoad, pipeDictionaryLoad, sharedDatabaseLoad, startUpResult, "|CPR") Then Exit Sub
        If modStandardRoutines.checkCommand("arduV7XsectViewArrangeWindows") Then Exit Sub
        Try
            setPipeReference()
            ' Receives Nothing, as every cross-section routine in this file does.
            Module1.roads.arduV7XsectViewArrangeWindows(Nothing)
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            modStandardRoutines.debugPrintException(ex)
        Catch ex As Exception
            modStandardRoutines.debugPrintException(ex)
        End Try
        clsACW.ontop()
    End Sub
    ''' <summary>
    ''' Same structure as arduV7XsectViewArrangeWindows. This includes setPipeReference before the
    ''' roads call, even though the command only closes windows.
    ''' </summary>
    <Teigha.Runtime.CommandMethodAttribute("arduV7XsectViewCloseWindows")>
    Public Sub arduV7XsectViewCloseWindows()
        Dim startUpOK As Boolean = True
        Dim surveyDataLoad As Boolean = True
        Dim pipeDictionaryLoad As Boolean = False
        Dim sharedDatabaseLoad As Boolean = False
        Dim startUpResult As Module1.startUpResult = Module1.startUpResult.success
        If Not Module1.startUpChecks(startUpOK, surveyDataLoad, pipeDictionaryLoad, sharedDatabaseLoad, startUpResult, "|CPR") Then Exit Sub
        If modStandardRoutines.checkCommand("arduV7XsectViewCloseWindows") Then Exit Sub
        Try
            setPipeReference()
            ' An exception from the window-closing routine is logged, and ontop is still called
            ' afterwards.
            Module1.roads.arduV7XsectViewCloseWindows(Nothing)
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            modStandardRoutines.debugPrintException(ex)
        Catch ex As Exception
            modStandardRoutines.debugPrintException(ex)
        End Try
        clsACW.ontop()
    End Sub
    ''' <summary>
    ''' Shared and without a Try, unlike the instance cross-section commands, so clsACW.ontop is
    ''' never called from here.
    ''' </summary>
    <Teigha.Runtime.CommandMethodAttribute("arduV7SplitSize")>
    Public Shared Sub arduV7SplitSize()
        Dim startUpOK As Boolean = True
        Dim surveyDataLoad As Boolean = True
        Dim pipeDictionaryLoad As Boolean = False
        Dim sharedDatabaseLoad As Boolean = False
        Dim startUpResult As Module1.startUpResult = Module1.startUpResult.success
        If Not Module1.startUpChecks(startUpOK, surveyDataLoad, pipeDictionaryLoad, sharedDatabaseLoad, startUpResult, "|CPR") Then Exit Sub
        If modStandardRoutines.checkCommand("arduV7SplitSize") Then Exit Sub
        ' The routine takes no argument.
        roads.arduV7SplitSize()
    End Sub

    ''' <summary>
    ''' Uses the survey-data gate but has none of the Try/ontop handling the cross-section viewer
    ''' commands use.
    ''' </summary>
    <Teigha.Runtime.CommandMethodAttribute("arduV7ProfileView")>
    Public Shared Sub arduV7ProfileView()
        Dim startUpOK As Boolean = True
        Dim surveyDataLoad As Boolean = True
        Dim pipeDictionaryLoad As Boolean = False
        Dim sharedDatabaseLoad As Boolean = False
        Dim startUpResult As Module1.startUpResult = Module1.startUpResult.success
        If Not Module1.startUpChecks(startUpOK, surveyDataLoad, pipeDictionaryLoad, sharedDatabaseLoad, startUpResult, "|CPR") Then Exit Sub
        If modStandardRoutines.checkCommand("arduV7ProfileView") Then Exit Sub
        ' Passes Nothing, and any exception from the profile routine reaches the host.
        roads.arduV7ProfileView(Nothing)
    End Sub
    ''' <summary>
    ''' startUpChecks still runs with all four flags False, and a False return still stops the
    ''' command.
    ''' </summary>
    <Teigha.Runtime.CommandMethodAttribute("arduV7TestForm")>
    Public Shared Sub arduV7TestForm()
        Dim startUpOK As Boolean = False
        Dim surveyDataLoad As Boolean = False
        Dim pipeDictionaryLoad As Boolean = False
        Dim sharedDatabaseLoad As Boolean = False
        Dim startUpResult As Module1.startUpResult = Module1.startUpResult.success
        If Not Module1.startUpChecks(startUpOK, surveyDataLoad, pipeDictionaryLoad, sharedDatabaseLoad, startUpResult, "|CPR") Then Exit Sub
        If modStandardRoutines.checkCommand("arduV7TestForm") Then Exit Sub
        ' VB identifiers are case-insensitive, so arduv7testForm binds to the roads member
        ' whatever the casing of its declaration.
        roads.arduv7testForm(Nothing)
    End Sub
    ''' <summary>
    ''' Same all-False gate and "|CPR" string as arduV7TestForm.
    ''' </summary>
    <Teigha.Runtime.CommandMethodAttribute("arduV7TestMesh")>
    Public Shared Sub arduV7TestMesh()
        Dim startUpOK As Boolean = False
        Dim surveyDataLoad As Boolean = False
        Dim pipeDictionaryLoad As Boolean = False
        Dim sharedDatabaseLoad As Boolean = False
        Dim startUpResult As Module1.startUpResult = Module1.startUpResult.success
        If Not Module1.startUpChecks(startUpOK, surveyDataLoad, pipeDictionaryLoad, sharedDatabaseLoad, startUpResult, "|CPR") Then Exit Sub
        If modStandardRoutines.checkCommand("arduV7TestMesh") Then Exit Sub
        ' As with arduv7testForm above, the lower-case spelling still binds because VB ignores
        ' identifier case.
        roads.arduv7testMesh(Nothing)
    End Sub
    ''' <summary>
    ''' Gates only on sharedDatabaseLoad. The result is not used after the check.
    ''' </summary>
    <Teigha.Runtime.CommandMethodAttribute("arduV7OpenData")>
    Public Shared Sub arduV7OpenData()
        Dim startUpResult As Module1.startUpResult
        If Not Module1.startUpChecks(False, False, False, True, startUpResult, "|CRPSZ") Then Exit Sub
        If modStandardRoutines.checkCommand("arduV7OpenData") Then Exit Sub
        ' Reached only when startUpChecks returns True and checkCommand returns False, the same
        ' two outcomes every gated command needs.
        roads.arduV7OpenData(Nothing)
    End Sub

    ''' <summary>
    ''' The host registers the command under the attribute string "arduV7OpenTemp", not the Sub name
    ''' arduV7Opentemp. checkCommand therefore gets the attribute spelling.
    ''' </summary>
    <Teigha.Runtime.CommandMethodAttribute("arduV7OpenTemp")>
    Public Shared Sub arduV7Opentemp()
        ' All four flags are False here, whereas arduV7OpenData and arduV7OpenCommon set
        ' sharedDatabaseLoad. This command passes "|CPR" as well.
        Dim startUpOK As Boolean = False
        Dim surveyDataLoad As Boolean = False
        Dim pipeDictionaryLoad As Boolean = False
        Dim sharedDatabaseLoad As Boolean = False
        Dim startUpResult As Module1.startUpResult = Module1.startUpResult.success
        If Not Module1.startUpChecks(startUpOK, surveyDataLoad, pipeDictionaryLoad, sharedDatabaseLoad, startUpResult, "|CPR") Then Exit Sub
        If modStandardRoutines.checkCommand("arduV7OpenTemp") Then Exit Sub
        roads.arduV7OpenTemp(Nothing)
    End Sub
    ''' <summary>
    ''' Same positional gate as arduV7OpenData, with sharedDatabaseLoad True and "|CRPSZ".
    ''' </summary>
    <Teigha.Runtime.CommandMethodAttribute("arduV7OpenCommon")>
    Public Shared Sub arduV7OpenCommon()
        Dim startUpResult As Module1.startUpResult
        If Not Module1.startUpChecks(False, False, False, True, startUpResult, "|CRPSZ") Then Exit Sub
        If modStandardRoutines.checkCommand("arduV7OpenCommon") Then Exit Sub
        roads.arduV7OpenCommon(Nothing)
    End Sub
    ''' <summary>
    ''' All flags are False and the check string is "|CPR". This is a different gate from
    ''' arduV7FLIPNOXDATA below, which sets sharedDatabaseLoad.
    ''' </summary>
    <Teigha.Runtime.CommandMethodAttribute("arduV7FLIP")>
    Public Shared Sub arduV7FLIP()
        Dim startUpOK As Boolean = False
        Dim surveyDataLoad As Boolean = False
        Dim pipeDictionaryLoad As Boolean = False
        Dim sharedDatabaseLoad As Boolean = False
        Dim startUpResult As Module1.startUpResult = Module1.startUpResult.success
        If Not Module1.startUpChecks(startUpOK, surveyDataLoad, pipeDictionaryLoad, sharedDatabaseLoad, startUpResult, "|CPR") Then Exit Sub
        If modStandardRoutines.checkCommand("arduV7FLIP") Then Exit Sub
        ' The call spells the routine arduV7Flip while the command is arduV7FLIP. VB resolves
        ' identifiers without regard to case.
        roads.arduV7Flip(Nothing)
    End Sub
    ''' <summary>
    ''' Same flags as arduV7OpenData, but with "|CRPS" as the check string instead of "|CRPSZ".
    ''' </summary>
    <Teigha.Runtime.CommandMethodAttribute("arduV7FLIPNOXDATA")>
    Public Shared Sub arduV7FLIPnoxdata()
        Dim startUpResult As Module1.startUpResult
        If Not Module1.startUpChecks(False, False, False, True, startUpResult, "|CRPS") Then Exit Sub
        ' The name passed to checkCommand is the upper-case attribute string, not the mixed-case
        ' Sub name arduV7FLIPnoxdata.
        If modStandardRoutines.checkCommand("arduV7FLIPNOXDATA") Then Exit Sub
        roads.arduV7FlipNOXDATA(Nothing)
    End Sub
    ''' <summary>
    ''' There is no checkCommand call here, so startUpChecks is the only gate before
    ''' arduV7TurnOnLog.
    ''' </summary>
    <Teigha.Runtime.CommandMethodAttribute("arduV7TurnOnLog")>
    Public Shared Sub arduV7TurnOnLog()
        Dim startUpOK As Boolean = False
        Dim surveyDataLoad As Boolean = False
        Dim pipeDictionaryLoad As Boolean = False
        Dim sharedDatabaseLoad As Boolean = False
        Dim startUpResult As Module1.startUpResult = Module1.startUpResult.success
        ' The Boolean from startUpChecks is still honoured: a False return skips the log routine
        ' even with all four flags False.
        If Not Module1.startUpChecks(startUpOK, surveyDataLoad, pipeDictionaryLoad, sharedDatabaseLoad, startUpResult, "|CPR") Then Exit Sub
        ' Receives Nothing, as the other command hand-offs with an argument do.
        roads.arduV7TurnOnLog(Nothing)
    End Sub
    ''' <summary>
    ''' Neither licence command runs startUpChecks or checkCommand first. Each acts on the session
    ''' as soon as it is invoked.
    ''' </summary>
    <Teigha.Runtime.CommandMethodAttribute("arduv7CheckInOnPremiseAndCloud")>
    Public Shared Sub arduv7CheckInOnPremiseAndCloud()
        ' The session is created once and then reused by this command and by arduv7Restore. Both
        ' build it with the same arguments, so a change to the constructor call must be made in
        ' both places.
        If clsCommonRoutines.CSALicensingManager.CSALicenseSession Is Nothing Then
            ' CInt rounds halves to the nearest even integer (7.5 becomes 8, 6.5 becomes 6). It
            ' throws if a version value cannot convert to Integer, and nothing in this method
            ' catches that.
            clsCommonRoutines.CSALicensingManager.CSALicenseSession = New CSALicensing.Models.CSALicensingSession(CSALicensing.CSALicensingEnums.CSAProductName.ARDUA, CInt(clsCommonRoutines.CSALicensingManager.MajorVersion), CInt(clsCommonRoutines.CSALicensingManager.MinorVersion))
        End If
        ' Runs on every invocation, whether the session was just created above or already existed.
        ' The string argument is passed through exactly as written.
        clsCommonRoutines.CSALicensingManager.CSALicenseSession.ReturnAllLicenses("UNDEFINED")
    End Sub
    ''' <summary>
    ''' Opens the licence manager through the shared session instead of returning licences. With no
    ''' gate in front of it, it runs even where startUpChecks would have refused.
    ''' </summary>
    <Teigha.Runtime.CommandMethodAttribute("arduv7Restore")>
    Public Shared Sub arduv7Restore()
        ' Same lazy creation as arduv7CheckInOnPremiseAndCloud, so whichever command runs first
        ' builds the shared session.
        If clsCommonRoutines.CSALicensingManager.CSALicenseSession Is Nothing Then
            clsCommonRoutines.CSALicensingManager.CSALicenseSession = New CSALicensing.Models.CSALicensingSession(CSALicensing.CSALicensingEnums.CSAProductName.ARDUA, CInt(clsCommonRoutines.CSALicensingManager.MajorVersion), CInt(clsCommonRoutines.CSALicensingManager.MinorVersion))
        End If
        ' The call is not wrapped in a Try. An exception from the licensing session, or from the
        ' CInt conversions above, goes straight to the host.
        clsCommonRoutines.CSALicensingManager.CSALicenseSession.ShowLicenseManager(True)
    End Sub
    ''' <summary>
    ''' All-False flags with "|CPR", the same gate as arduV7TestForm, and a hand-off of Nothing to
    ''' the layout-label routine.
    ''' </summary>
    <Teigha.Runtime.CommandMethodAttribute("arduv7ResetLayoutLabels")>
    Public Shared Sub arduv7ResetLayoutLabels()
        Dim startUpOK As Boolean = False
        Dim surveyDataLoad As Boolean = False
        Dim pipeDictionaryLoad As Boolean = False
        Dim sharedDatabaseLoad As Boolean = False
        Dim startUpResult As Module1.startUpResult = Module1.startUpResult.success
        If Not Module1.startUpChecks(startUpOK, surveyDataLoad, pipeDictionaryLoad, sharedDatabaseLoad, startUpResult, "|CPR") Then Exit Sub
        If modStandardRoutines.checkCommand("arduv7ResetLayoutLabels") Then Exit Sub
        roads.arduv7ResetLayoutLabels(Nothing)
    End Sub
    ''' <summary>
    ''' Survey-data gate with "|CPR". It is Shared with no Try, so unlike the cross-section viewer
    ''' commands it neither calls setPipeReference nor brings anything on top afterwards.
    ''' </summary>
    <Teigha.Runtime.CommandMethodAttribute("arduV7TestXsectWidths")>
    Public Shared Sub arduV7TestXsectWidths()
        Dim startUpOK As Boolean = True
        Dim surveyDataLoad As Boolean = True
        Dim pipeDictionaryLoad As Boolean = False
        Dim sharedDatabaseLoad As Boolean = False
        Dim startUpResult As Module1.startUpResult = Module1.startUpResult.success
        If Not Module1.startUpChecks(startUpOK, surveyDataLoad, pipeDictionaryLoad, sharedDatabaseLoad, startUpResult, "|CPR") Then Exit Sub
        If modStandardRoutines.checkCommand("arduV7TestXsectWidths") Then Exit Sub
        roads.arduV7TestXsectWidths(Nothing)
    End Sub
    ''' <summary>
    ''' Instance method with the cross-section pattern: gates, setPipeReference and the roads
    ''' routine inside a Try, then clsACW.ontop.
    ''' </summary>
    <Teigha.Runtime.CommandMethodAttribute("arduV7xsectViewSettings")>
    Public Sub arduV7xsectViewSettings()
        Dim startUpOK As Boolean = True
        Dim surveyDataLoad As Boolean = True
        Dim pipeDictionaryLoad As Boolean = False
        Dim sharedDatabaseLoad As Boolean = False
        Dim startUpResult As Module1.startUpResult = Module1.startUpResult.success
        If Not Module1.startUpChecks(startUpOK, surveyDataLoad, pipeDictionaryLoad, sharedDatabaseLoad, startUpResult, "|CPR") Then Exit Sub
        If modStandardRoutines.checkCommand("arduV7xsectViewSettings") Then Exit Sub
        Try
            setPipeReference()
            ' The settings routine receives Nothing. An ArgumentOutOfRangeException from it
            ' produces the same "Initialisation Error" box as one from setPipeReference.
            Module1.roads.arduV7xsectViewSettings(Nothing)
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            modStandardRoutines.debugPrintException(ex)
        Catch ex As Exception
            modStandardRoutines.debugPrintException(ex)
        End Try
        clsACW.ontop()
    End Sub
    ''' <summary>
    ''' Same structure as arduV7xsectViewSettings, handing off to the default-objects routine.
    ''' </summary>
    <Teigha.Runtime.CommandMethodAttribute("arduv7XsectViewDefaultObjects")>
    Public Sub arduv7XsectViewDefaultObjects()
        Dim startUpOK As Boolean = True
        Dim surveyDataLoad As Boolean = True
        Dim pipeDictionaryLoad As Boolean = False
        Dim sharedDatabaseLoad As Boolean = False
        Dim startUpResult As Module1.startUpResult = Module1.startUpResult.success
        If Not Module1.startUpChecks(startUpOK, surveyDataLoad, pipeDictionaryLoad, sharedDatabaseLoad, startUpResult, "|CPR") Then Exit Sub
        If modStandardRoutines.checkCommand("arduv7XsectViewDefaultObjects") Then Exit Sub
        Try
            setPipeReference()
            Module1.roads.arduv7XsectViewDefaultObjects(Nothing)
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            modStandardRoutines.debugPrintException(ex)
        Catch ex As Exception
            modStandardRoutines.debugPrintException(ex)
        End Try
        clsACW.ontop()
    End Sub
    ''' <summary>
    ''' Instance method with the full cross-section handling, even though its name marks it as a
    ''' test command.
    ''' </summary>
    <Teigha.Runtime.CommandMethodAttribute("arduv7TestSubgradeTriangles")>
    Public Sub arduv7TestSubgradeTriangles()
        Dim startUpOK As Boolean = True
        Dim surveyDataLoad As Boolean = True
        Dim pipeDictionaryLoad As Boolean = False
        Dim sharedDatabaseLoad As Boolean = False
        Dim startUpResult As Module1.startUpResult = Module1.startUpResult.success
        If Not Module1.startUpChecks(startUpOK, surveyDataLoad, pipeDictionaryLoad, sharedDatabaseLoad, startUpResult, "|CPR") Then Exit Sub
        If modStandardRoutines.checkCommand("arduv7TestSubgradeTriangles") Then Exit Sub
        Try
            setPipeReference()
            ' As in the other cross-section commands, this routine is skipped if setPipeReference
            ' throws.
            Module1.roads.arduv7TestSubgradeTriangles(Nothing)
        Catch ex As ArgumentOutOfRangeException
            MsgBox("Initialisation Error", , "Civil Site Design")
            modStandardRoutines.debugPrintException(ex)
        Catch ex As Exception
            modStandardRoutines.debugPrintException(ex)
        End Try
        clsACW.ontop()
    End Sub
    ''' <summary>
    ''' Survey-data gate. The roads routine takes no argument, and any exception it throws reaches
    ''' the host.
    ''' </summary>
    <Teigha.Runtime.CommandMethodAttribute("arduv7ScanTime")>
    Public Shared Sub arduv7ScanTime()
        Dim startUpOK As Boolean = True
        Dim surveyDataLoad As Boolean = True
        Dim pipeDictionaryLoad As Boolean = False
        Dim sharedDatabaseLoad As Boolean = False
        Dim startUpResult As Module1.startUpResult = Module1.startUpResult.success
        If Not Module1.startUpChecks(startUpOK, surveyDataLoad, pipeDictionaryLoad, sharedDatabaseLoad, startUpResult, "|CPR") Then Exit Sub
        If modStandardRoutines.checkCommand("arduv7ScanTime") Then Exit Sub
        roads.arduv7ScanTime()
    End Sub
    ''' <summary>
    ''' Same gate as arduv7ScanTime, but this routine receives Nothing.
    ''' </summary>
    <Teigha.Runtime.CommandMethodAttribute("arduv7TestRoadDataRead")>
    Public Shared Sub arduv7TestRoadDataRead()
        Dim startUpOK As Boolean = True
        Dim surveyDataLoad As Boolean = True
        Dim pipeDictionaryLoad As Boolean = False
        Dim sharedDatabaseLoad As Boolean = False
        Dim startUpResult As Module1.startUpResult = Module1.startUpResult.success
        If Not Module1.startUpChecks(startUpOK, surveyDataLoad, pipeDictionaryLoad, sharedDatabaseLoad, startUpResult, "|CPR") Then Exit Sub
        If modStandardRoutines.checkCommand("arduv7TestRoadDataRead") Then Exit Sub
        roads.arduv7TestRoadDataRead(Nothing)
    End Sub
    ''' <summary>
    ''' Survey-data gate with "|CPR". An exception raised while the roads data file is being written
    ''' is not caught here.
    ''' </summary>
    <Teigha.Runtime.CommandMethodAttribute("arduv7WriteRoadsDataFile")>
    Public Shared Sub arduv7WriteRoadsDataFile()
        Dim startUpOK As Boolean = True
        Dim surveyDataLoad As Boolean = True
        Dim pipeDictionaryLoad As Boolean = False
        Dim sharedDatabaseLoad As Boolean = False
        Dim startUpResult As Module1.startUpResult = Module1.startUpResult.success
        If Not Module1.startUpChecks(startUpOK, surveyDataLoad, pipeDictionaryLoad, sharedDatabaseLoad, startUpResult, "|CPR") Then Exit Sub
        If modStandardRoutines.checkCommand("arduv7WriteRoadsDataFile") Then Exit Sub
        roads.arduv7WriteRoadsDataFile(Nothing)
    End Sub


    ''' <summary>
    ''' The drainage commands call setRoadReference before handing off to drains. The road commands
    ''' call setPipeReference instead.
    ''' </summary>
    <Teigha.Runtime.CommandMethodAttribute("arduv7DrainPrintData")>
    Public Sub arduv7DrainPrintData()
        ' Uses the same survey-data flags and "|CPR" string as the road test commands. The
        ' difference is after the gates: it prepares the road reference and hands off to drains
        ' instead of roads.
        Dim startUpOK As Boolean = True
        Dim surveyDataLoad As Boolean = True
        Dim pipeDictionaryLoad As Boolean = False
        Dim sharedDatabaseLoad As Boolean = False
        Dim startUpResult As Module1.startUpResult = Module1.startUpResult.success
        If Not Module1.startUpChecks(startUpOK, surveyDataLoad, pipeDictionaryLoad, sharedDatabaseLoad, startUpResult, "|CPR") Then Exit Sub
        If modStandardRoutines.checkCommand("arduv7DrainPrintData") Then Exit Sub
        ' Unlike setPipeReference in the road commands, this call sits outside any Try. An
        ' exception from it or from the drainage routine leaves this method, and ontop is never
        ' called.
        setRoadReference()


        ' Takes no argument, unlike most road routines in this file that receive Nothing.
        drains.arduv7DrainPrintData()

    End Sub

    ''' <summary>
    ''' Same gate and hand-off as arduv7DrainPrintData, with no exception handling.
    ''' </summary>
    <Teigha.Runtime.CommandMethodAttribute("arduv7NPPlotNewNetwork")>
    Public Sub arduv7NPPlotNewNetwork()
        ' The gate reads the same as arduv7DrainPrintData, so both commands stop or proceed under
        ' the same startUpChecks conditions apart from their command names.
        Dim startUpOK As Boolean = True
        Dim surveyDataLoad As Boolean = True
        Dim pipeDictionaryLoad As Boolean = False
        Dim sharedDatabaseLoad As Boolean = False
        Dim startUpResult As Module1.startUpResult = Module1.startUpResult.success
        If Not Module1.startUpChecks(startUpOK, surveyDataLoad, pipeDictionaryLoad, sharedDatabaseLoad, startUpResult, "|CPR") Then Exit Sub
        If modStandardRoutines.checkCommand("arduv7NPPlotNewNetwork") Then Exit Sub
        setRoadReference()

        ' Reached only after setRoadReference returns normally, so a failure there means no
        ' network is plotted.
        drains.arduv7NPPlotNewNetwork()

    End Sub


    ''' <summary>
    ''' Same gate and hand-off as arduv7DrainPrintData, with no exception handling.
    ''' </summary>
    <Teigha.Runtime.CommandMethodAttribute("arduv7DrainPrintDataMenuOption")>
    Public Sub arduv7DrainPrintDataMenuOption()
        ' Separate command name from arduv7DrainPrintData, so checkCommand can treat the menu
        ' entry apart from the typed command.
        Dim startUpOK As Boolean = True
        Dim surveyDataLoad As Boolean = True
        Dim pipeDictionaryLoad As Boolean = False
        Dim sharedDatabaseLoad As Boolean = False
        Dim startUpResult As Module1.startUpResult = Module1.startUpResult.success
        If Not Module1.startUpChecks(startUpOK, surveyDataLoad, pipeDictionaryLoad, sharedDatabaseLoad, startUpResult, "|CPR") Then Exit Sub
        If modStandardRoutines.checkCommand("arduv7DrainPrintDataMenuOption") Then Exit Sub
        setRoadReference()


        ' Hands off to a drains routine separate from arduv7DrainPrintData. Any exception from it
        ' leaves this method unhandled.
        drains.arduv7DrainPrintDataMenuOption()

    End Sub
End Class

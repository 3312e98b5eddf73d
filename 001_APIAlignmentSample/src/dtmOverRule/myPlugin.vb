' Bricscad extension entry point for the road and drainage tools. Initialize fills the shared
' drawing-data holder zdat, registers the Mline overrule and per-document manager, and creates the
' roads and drains command objects. It then takes a short path when the ARDRUN dictionary value is
' blank, or the full startup otherwise: timing, surfaces, XML import and overrule drawing.
' Terminate closes the licence session and undoes the registrations. readXMLFromCivil3d and
' setUpAlignmentAnnotationStuff both depend on zdat having been created by Initialize. Option
' Compare Text makes every string comparison here case-insensitive, including the "AUTOCAD" and
' "YES" checks.
Option Compare Text

Imports ardLibraries
Imports ardLibraries.dtmOverRuleLIB
Imports Teigha.Runtime
Imports Teigha.DatabaseServices
Imports ardLibraries.OverruleSystem
Imports _BricscadApp = Bricscad.ApplicationServices.Application
Imports _BricscadGrx = Teigha.Runtime.ExtensionApplication
Imports System.IO.File

Namespace dtmOverRule
Public Class MyPlugin

	Implements IExtensionApplication

    ' var for dynamic mline dbobject overrule system
    Private mOverrules As DTMOverruleBag
    ''' <summary>
    ''' Created at most once, in either startup path, and torn down only in Terminate.
    ''' </summary>
    Private docMan As PerDocManager
    ''' <summary>
    ''' Assigned at the start of Initialize and not read again in this class.
    ''' </summary>
    Private appEvents As ApplicationManager.ApplicationEvents

    ''' <summary>
    ''' Environment.TickCount counts milliseconds and can wrap, so only differences between two
    ''' readings are used; starttime is one such reading.
    ''' </summary>
    Private Function GetTickCount() As Integer
        Return Environment.TickCount
    End Function

    ''' <summary>
    ''' Runs once when the extension loads. Each stage has its own Try so that one failing stage
    ''' does not stop the later ones, and most failures are only printed or ignored.
    ''' </summary>
    Public Sub Initialize() Implements IExtensionApplication.Initialize

        appEvents = New ApplicationManager.ApplicationEvents()


        ' skipInit starts False and is handed to getTagDrawing. The saved-drawing stages below run
        ' only when it is False, and a separate redraw block near the end runs only when it is
        ' True.
        Dim skipInit As Boolean = False
        Dim iow As clsIgnoreObjectModify
        ' An exception from getTagDrawing is swallowed, so skipInit keeps its value from before
        ' the call.
        Try
            getTagDrawing(skipInit)
        Catch ex As Exception

        End Try

        ' Logging is switched on only when this marker file exists; otherwise logIsOn keeps
        ' whatever value it already had.
        Dim filename As String = "C:\temp\CSDStartLog.txt"
        If PBFileExists(filename) = True Then
            logIsOn = True
        End If
        logfileName = "c:\temp\log.txt"
        ' starttime is set only when logging is on, and the elapsed time at the end is computed
        ' under the same condition.
        Dim starttime As Integer
        If logIsOn = True Then
            starttime = GetTickCount()


            logmessage("ORPlugin", "Starting")
        End If
        Try
            mylog = New clsLogging
            zdat = New clsDrawingDataHolder
            logNotifications = New clsNotifications
            iow = New clsIgnoreObjectModify
            ' The inch-based group is assigned first and the metric group after it, so the values
            ' left in zdat are 1000, "300", "100", "(mm)", "(m)" and 1000.
            zdat.drDepthCOnvert = 12
            zdat.drDefaultDiameter = "12"
            zdat.drDefaultClearance = "4"

            zdat.drPlanPlotConvert = 12
            zdat.drDefaultMMText = "(in)"
            zdat.drDefaultMetreText = "(f)"
            zdat.drDepthCOnvert = 1000
            zdat.drDefaultDiameter = "300"
            zdat.drDefaultClearance = "100"

            zdat.drDefaultMMText = "(mm)"
            zdat.drDefaultMetreText = "(m)"
            zdat.drPlanPlotConvert = 1000

        Catch ex As Exception

            _BricscadApp.ShowAlertDialog(vbLf & "Error: " & ex.Message & vbLf & "StackTrace: " & ex.StackTrace)
        End Try

        Try


            filename = "c:\temp\timing.txt"
            If PBFileExists(filename) = True Then
                MsgBox("DLL Initialize")
            End If

            ' If this marker exists, the method resets the ignore setting and returns before
            ' registerApps, so no overrules, commands or surfaces are set up.
            filename = "c:\temp\testrun.txt"

            If PBFileExists(filename) = True Then
                MsgBox("Testing")
                iow.resetIgnoreSetting()
                Exit Sub
            End If
            registerApps()
            Dim startResponse As String
            ' The default "A" is not blank, so if reading ARDRUN throws, the short path below is
            ' skipped and the full startup runs.
            startResponse = "A"

            Dim myf As New clsARDDictionary
            Try

                startResponse = myf.returnData("ARDRUN")
            Catch ex As Exception

            End Try
            ' A blank or whitespace-only ARDRUN selects the short path. It registers the overrule,
            ' creates the commands and communicators, draws the startup overrules and launches the
            ' workspace, and skips surfaces, timing and XML import.
            If Trim(startResponse) = "" Then
                Try
                    ' Both paths check for Nothing first, so the Mline overrule is never
                    ' registered twice.
                    If mOverrules Is Nothing Then
                        mOverrules = New DTMOverruleBag()
                        mOverrules.Register(Mline.GetClass(GetType(Mline)))
                    End If

                Catch ex As Exception
                    debugPrintException(ex)
                End Try

                Try
                    If docMan Is Nothing Then
                        docMan = New PerDocManager()
                    End If
                Catch ex As Exception
                    debugPrintException(ex)
                End Try


                roads = New VbMgdAcad2.arduCommands
                drains = New ardDrainage.arduDrainageCommands

                pipeCollectionGlobal = New RoadsDrainsCommunicator.clsCommunicatePipes
                roadBridgeGlobal = New RoadsDrainsCommunicator.clsRoadBridge
                startUpOverRuleDrawing()
                resetStartUp()
                iow.resetIgnoreSetting()
                If logIsOn = True Then
                    starttime = GetTickCount() - starttime
                    logmessage("ORPlugin EXIT", "Time  " & starttime)
                    MsgBox("ORPLUGIN    ALL DONE first exit")

                End If

                ' This Exit Sub skips the logging block at the end of the method; the short path
                ' logs its own timing just above.
                roads.AJEBLaunchCorridorEZWorkspaceFromStartUp()
                Exit Sub
            End If

            ' Each updateTiming call records a labelled step against baseTime into this list,
            ' which is written out only when timing.txt exists.
            zdat.timingOutput = New List(Of String)
            zdat.baseTime = GetTickCount()
            updateTiming("DLL Loaded ", zdat.timingOutput)

            ' This flag is True for the whole full startup and is cleared after
            ' clsACW.updateDrawing.
            zdat.calledFromPluginInitialisation = True
            zdat.drawingHasBeenSaved = clsACW.drawingHasBeenSaved()
            zdat.ardFoldersExist = clsACW.datafoldersmade()
            zdat.cSep = ","


            Try
                filename = "c:\temp\ARDLogStartUp.txt"
                If PBFileExists(filename) = True Then
                    zdat.logStartUpActions = True
                End If

            Catch ex As Exception

            End Try


            ' Whatever the marker-file check set, this line resets the flag to False, so the
            ' logStartUpStuff calls below do not run.
            zdat.logStartUpActions = False
            If zdat.logStartUpActions = True Then logStartUpStuff("Register Overrules")
            Try
                If mOverrules Is Nothing Then
                    mOverrules = New DTMOverruleBag()
                    mOverrules.Register(Mline.GetClass(GetType(Mline)))
                End If

            Catch ex As Exception
                debugPrintException(ex)
            End Try


            If zdat.logStartUpActions = True Then logStartUpStuff("Set up roads and drains")


            updateTiming("Initialise 1 ", zdat.timingOutput)
            Try
                updateTiming("call Roads ", zdat.timingOutput)
                ' Roads and drains are created before the pipe communicator is passed to them, and
                ' both receive the same pipeCollectionGlobal instance, so they share one pipe
                ' collection.
                roads = New VbMgdAcad2.arduCommands
                updateTiming("call drainage ", zdat.timingOutput)
                drains = New ardDrainage.arduDrainageCommands
                updateTiming("call layers ", zdat.timingOutput)
                zdat.myLayers = New clsACADLayers
                updateTiming("call pipecollection ", zdat.timingOutput)
                pipeCollectionGlobal = New RoadsDrainsCommunicator.clsCommunicatePipes
                updateTiming("call roadbridge ", zdat.timingOutput)
                roadBridgeGlobal = New RoadsDrainsCommunicator.clsRoadBridge
                updateTiming("call passinpipes ", zdat.timingOutput)
                roads.passInPipes(pipeCollectionGlobal)
                updateTiming("call all done ", zdat.timingOutput)

                drains.passInPipesStartUp(pipeCollectionGlobal)

            Catch ex As Exception
                updateTiming("call error ", zdat.timingOutput)
                debugPrintException(ex)
            End Try
            updateTiming("Initialise 2 ", zdat.timingOutput)
            If zdat.logStartUpActions = True Then logStartUpStuff("Initialise Application")

            If zdat.logStartUpActions = True Then logStartUpStuff("Check Drawing saved - myplugin")

            ' Surfaces are built only for a saved drawing that was not marked skipInit, and only
            ' when zdat.mysurface is not already set.
            If zdat.drawingHasBeenSaved = True And skipInit = False Then
                If zdat.logStartUpActions = True Then logStartUpStuff("Check mySUrface Is Nothing - myplugin")
                Try

                    If zdat.mysurface Is Nothing Then

                        iniHandler = New clsINI

                        zdat.filePaths = New clsDirectories
                        zdat.advancedsettings = New clsAdvancedSettings

                        ' Advanced settings are read from disk before clsMySurfaces is
                        ' constructed.
                        zdat.advancedsettings.readFromDisk()

                        zdat.mysurface = New clsMySurfaces

                    End If

                Catch ex As Exception
                    debugPrintException(ex)
                End Try
            End If
            If zdat.logStartUpActions = True Then logStartUpStuff("Surfaces Initialised Load Document Event Handling")

            documentChangedARDNotInit = False
            If zdat.logStartUpActions = True Then logStartUpStuff("Call startUpOverRuleDrawing")

            updateTiming("Initialise 3 ", zdat.timingOutput)
            Try

                startUpOverRuleDrawing()

            Catch ex As Exception
                debugPrintException(ex)
            End Try

            updateTiming("Initialise 4 ", zdat.timingOutput)
            Try
                If zdat.logStartUpActions = True Then logStartUpStuff("mysurface.drawOverRules")
                If zdat.drawingHasBeenSaved = True And skipInit = False Then
                    Try

                        ' The draw block is created before the surface overrules are drawn; any
                        ' failure here is ignored.
                        clsACW.createARDDrawBlock()

                        zdat.mysurface.drawOverRules()


                    Catch ex As Exception

                    End Try
                End If
                If zdat.logStartUpActions = True Then logStartUpStuff("setPipeReference")
                If zdat.drawingHasBeenSaved = True And skipInit = False Then
                    ' The XML import prompt runs before setPipeReference, so surfaces or
                    ' alignments imported here exist when pipe references are set.
                    readXMLFromCivil3d()
                    clsACW.createARDDrawBlock()

                    setPipeReference()
                    updateTiming("Initialise 5 ", zdat.timingOutput)

                End If
            Catch ex As Exception
                debugPrintException(ex)

            End Try


            If zdat.logStartUpActions = True Then logStartUpStuff("Initialisation Completed")

            updateTiming("Initialise 6 ", zdat.timingOutput)
            Try
                ' Any exception from updateDrawing is reported to the user as missing interop
                ' files.
                clsACW.updateDrawing()

            Catch ex As Exception

                MsgBox("Install Error. Interop files are missing.", MsgBoxStyle.OkOnly, "Civil Site Design")
                debugPrintException(ex)
            End Try
            zdat.calledFromPluginInitialisation = False
            iow.resetIgnoreSetting()


            Try
                If docMan Is Nothing Then
                    docMan = New PerDocManager()
                End If
            Catch ex As Exception

            End Try
            updateTiming("Exit Sub ", zdat.timingOutput)

            filename = "c:\temp\timing.txt"

            ' When zdat.filePaths was never set (an unsaved drawing or skipInit), the timing dump
            ' goes to c:\temp; otherwise it goes to the project temp directory.
            If PBFileExists(filename) = True Then
                If zdat.filePaths Is Nothing = True Then
                    WriteAllLines("c:\temp\checktiming.txt", zdat.timingOutput.ToArray())

                    displayFile("c:\temp\checktiming.txt")

                Else
                    WriteAllLines(zdat.filePaths.tempDirectory & "checkTiming.txt", zdat.timingOutput.ToArray())

                    displayFile(zdat.filePaths.tempDirectory & "checkTiming.txt")

                End If

            End If

            ' The list is replaced so that later updateTiming calls start from an empty record.
            zdat.timingOutput = New List(Of String)

            ' Advanced settings are still Nothing when the surface block was skipped, so they are
            ' loaded here before onlyLoadOnARDCommand is queried.
            If zdat.advancedsettings Is Nothing Then
                zdat.advancedsettings = New clsAdvancedSettings
                zdat.advancedsettings.readFromDisk()
            End If

            If zdat.advancedsettings.onlyLoadOnARDCommand() = True Then
                resetStartUp()
            End If

            ' For a skipInit drawing this redraw runs instead of the saved-drawing stages above;
            ' every error in it is ignored.
            If skipInit = True Then

                Try

                    clsACW.createARDDrawBlock()

                    setPipeReference()
                    zdat.mysurface.drawOverRules()

                Catch ex As Exception

                End Try
            End If

            If zdat.drawingHasBeenSaved = True Then
                ' ARDRUN compares case-insensitively, so "yes" also initialises all five overrule
                ' groups and the auto text scale.
                If startResponse = "YES" Then



                    roads.AJEBInitOverrules(True, True, True, True, True)

                    roads.setAutoTextScaleSettings()

                End If

                ' The entity cache is created and scanned only once; an existing cache is kept.
                If zdat.myCache Is Nothing Then
                    zdat.myCache = New clsAutocadEntities()
                    zdat.myCache.scanDrawing()
                End If
                If zdat.dictionaryData Is Nothing Then
                    zdat.dictionaryData = New clsEntitiesManager

                End If
                Try

                    zdat.mysurface.redrawImportedLabels()
                Catch ex As Exception

                End Try
            End If
        Catch ex As Exception

            _BricscadApp.ShowAlertDialog(vbLf & "Error: " & ex.Message & vbLf & "StackTrace: " & ex.StackTrace)
        End Try

        ' Covers only the full path; starttime was set only if logIsOn was True at the start.
        If logIsOn = True Then
            starttime = GetTickCount() - starttime
            logmessage("ORPlugin EXIT", "Time  " & starttime)
            MsgBox("ORPLUGIN    ALL DONE")

        End If

    End Sub
    ''' <summary>
    ''' Offers a one-time import of alignment and surface XML, using a VersionControl.txt marker in
    ''' the data folder to remember that the prompt has been handled.
    ''' </summary>
    Public Sub readXMLFromCivil3d()
        Dim tempFPs As clsDirectories
        ' The current filePaths is saved so that it can be restored after each import, which runs
        ' against a fresh clsDirectories.
        tempFPs = zdat.filePaths

        Dim myfp As clsDirectories
        Try
            ' If building the directories object fails, the method returns before writing the
            ' marker, so the prompt can appear again on the next start.
            myfp = New clsDirectories
            myfp.initialised = True
        Catch ex As Exception
            Exit Sub
        End Try

        Dim fn As String
        fn = pbFixed(myfp.datafolder1(True)) & "VersionControl.txt"
        If PBFileExists(fn) = True Then
            Dim myData As String()
            myData = ReadAllLines(fn)

            ' Only the first line is checked, case-insensitively; any value other than AUTOCAD
            ' shows the import dialog.
            If myData(0) <> "AUTOCAD" Then
                Dim myForm As frmXMLInAtStartUp
                myForm = New frmXMLInAtStartUp
                ' Imports run only when the dialog returns OK; an empty label text skips that
                ' import.
                If _BricscadApp.ShowModalDialog(myForm) = DialogResult.OK Then
                    Dim alignXMl As String
                    Dim surfaceXML As String

                    alignXMl = Trim(myForm.lblAlignXML.Text)
                    surfaceXML = Trim(myForm.lblXMLSurface.Text)


                    If alignXMl <> "" Then

                        zdat.filePaths = myfp
                        If myalign Is Nothing Then
                            myalign = New clsMYAlignments
                        End If
                        ' Needs zdat.filePaths to be myfp at this point, because the label setup
                        ' reads datafolder and commonFolder from it.
                        setUpAlignmentAnnotationStuff()

                        Dim [myClass] As clsMYAlignments
                        Dim justalignList As List(Of String)
                        Dim myHD As clsReadHDFile

                        [myClass] = New clsMYAlignments
                        [myClass].createAlignmentList()

                        justalignList = New List(Of String)
                        myHD = New clsReadHDFile


                        ' Alignment names are read into justalignList first, and readHDFile then
                        ' uses that list to load the alignments from the same file.
                        myHD.readAlignmentNames(alignXMl, justalignList)

                        myHD.readHDFile(alignXMl, justalignList, 1, False, False)

                        zdat.filePaths = tempFPs
                    End If

                    If surfaceXML <> "" Then
                        zdat.filePaths = myfp
                        ' Defaults are loaded from ARDV7Defaults.DEF only when none are loaded
                        ' yet; the surface import does not reload them.
                        If zdat.myDefaults Is Nothing = True Then
                            Dim fnd As String
                            fnd = pbFixed(zdat.filePaths.datafolder) & "ARDV7Defaults.DEF"
                            Dim myRD As clsMyFileRead

                            myRD = New clsMyFileRead
                            myRD.open(fnd)
                            zdat.myDefaults = New clsDefaultValues(False)
                            zdat.myDefaults.readFromDisk(myRD)

                        End If

                        Dim mSurface As clsMySurfaces
                        Dim myWarnings As List(Of String)


                        mSurface = New clsMySurfaces
                        myWarnings = New List(Of String)


                        Dim uSFoot As clsUSFootConversion

                        uSFoot = setUpUSFUUT()
                        mSurface.readInXml(surfaceXML, myWarnings, uSFoot)
                        zdat.filePaths = tempFPs
                    End If

                End If
            End If
        End If
        ' The marker is written whether or not the file existed and whatever the dialog returned,
        ' so later starts skip the prompt. A failed write is ignored.
        Dim dataDisplay As List(Of String)


        dataDisplay = New List(Of String)
        dataDisplay.Add("AUTOCAD")
        Try
            WriteAllLines(fn, dataDisplay.ToArray())
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Closes the licence session first and logs any failure, then unregisters the overrule and
    ''' stops the document manager if they were created.
    ''' </summary>
    Public Sub Terminate() Implements IExtensionApplication.Terminate

        Try
            clsCommonRoutines.CSALicensingManager.CSALicenseSession.ApplicationClosing("TERMINATE")
        Catch ex As Exception
            clsCommonRoutines.CSALicensingManager.CSALicenseSession.PassExternalLogMessage("Terminate exception: ", ex)
        End Try


        If Not mOverrules Is Nothing Then mOverrules.Unregister()


        If docMan IsNot Nothing Then docMan.Terminate()
        ' Clears the command objects so that their instances are no longer referenced from here.
        roads = Nothing
        drains = Nothing
    End Sub

    ''' <summary>
    ''' Builds two label containers, one local to the job and one common. If the job folder lacks
    ''' alignAnnotateLabels.xml, it copies that file and both common style files from the common
    ''' folder, then re-reads the job container.
    ''' </summary>
    Public Sub setUpAlignmentAnnotationStuff()

        alignAnnotateStuffJob = New clsAlignAnnotateCompleteContainer
        alignAnnotateStuffCommon = New clsAlignAnnotateCompleteContainer

        alignAnnotateStuffJob.isLocal = True
        alignAnnotateStuffJob.readData()

        alignAnnotateStuffCommon.isLocal = False
        alignAnnotateStuffCommon.readData()

        Dim filein As String
        Dim fileTo As String
        filein = zdat.filePaths.datafolder & "alignAnnotateLabels.xml"
        If PBFileExists(filein) = False Then

            filein = zdat.filePaths.commonFolder & "alignAnnotateLabels.xml"
            fileTo = zdat.filePaths.datafolder & "alignAnnotateLabels.xml"
            Try
                ' CopyFile without the overwrite flag throws when the target already exists; that
                ' error, like a missing source, is ignored.
                My.Computer.FileSystem.CopyFile(filein, fileTo)
            Catch ex As Exception

            End Try
            filein = zdat.filePaths.commonFolder & alignAnnotateStuffCommon.elementStyleName()
            fileTo = zdat.filePaths.datafolder & alignAnnotateStuffCommon.elementStyleName()
            Try
                My.Computer.FileSystem.CopyFile(filein, fileTo)
            Catch ex As Exception

            End Try

            filein = zdat.filePaths.commonFolder & alignAnnotateStuffCommon.annotationStyleName()
            fileTo = zdat.filePaths.datafolder & alignAnnotateStuffCommon.annotationStyleName()
            Try
                My.Computer.FileSystem.CopyFile(filein, fileTo)
            Catch ex As Exception

            End Try

            ' Read again so that the job container picks up the files just copied into the data
            ' folder.
            alignAnnotateStuffJob.readData()

        End If

    End Sub
    ''' <summary>
    ''' Always returns defText unchanged; number is ignored, and neither ByRef argument is modified.
    ''' </summary>
    Public Shared Function GETTEXT(ByRef number As Integer, ByRef defText As String) As String
        Return defText

    End Function
End Class

End Namespace

' Connects the host CAD editor to the road engine (roads) and the drainage engine (drains) through
' module-level globals that the whole program shares. setPipeReference hands both engines the same
' pipe collection and attaches the bridge events to the small wrapper subs here, which forward
' each request to roads or drains. Before a command runs, startUpChecks checks the drawing,
' project, folders, surfaces and licence, reports the outcome through startUpResult, and then
' initialises the road engine. MyPointMonitor runs on every cursor move and shows chainage and
' offset in the tooltip and status line. startUpChecks reads the road group through roadBridge,
' which setPipeReference assigns, so setPipeReference has to run first.
Option Compare Text
Option Explicit On

Imports ardLibraries
Imports Bricscad.EditorInput
Imports Bricscad.ApplicationServices
Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports Bricscad.Windows
Imports System.Threading
Imports Teigha.GraphicsSystem
Imports Teigha.GraphicsInterface
Imports VbMgdAcad2
Imports RoadsDrainsCommunicator
Imports ardDrainage
Imports clsCommonRoutines


''' <summary>
''' Option Compare Text makes every string =, &lt;&gt; and Select Case in this module ignore case,
''' so "roadpipes" matches "ROADPIPES" and "none" matches "None". It does not affect Dictionary keys
''' or Char array Contains, which still compare exactly.
''' </summary>
Public Module Module1


    ''' <summary>
    ''' When True, startUpChecks fails an unsaved drawing with drawingNotSaved without showing its
    ''' message box, and fails with dataFolderIssue when the data folder is missing.
    ''' </summary>
    Public checkForDataFolders As Boolean
    Private clickedXData As String
    ''' <summary>
    ''' Cursor position taken from the point monitor when an entity is under the cursor or a grip is
    ''' being dragged. The right-click edit handlers below pass it on to the road engine.
    ''' </summary>
    Public mouseX As Double
    Public mouseY As Double
    ''' <summary>
    ''' Updated on every point-monitor event that gets past the early exits. It feeds the
    ''' nearest-alignment search used when no entity is under the cursor.
    ''' </summary>
    Public mouseXRunning As Double
    Public mouseYRunning As Double
    Public roadNum1 As Integer
    ''' <summary>
    ''' Set by the point monitor from the overrule data of a picked road line, then read by the
    ''' right-click edit handlers.
    ''' </summary>
    Public stringNum1 As Integer
    Public surfaceName1 As String
    ''' <summary>
    ''' Pipe-separated list that startUpChecks examines after a successful licence check.
    ''' </summary>
    Public alignmentname1 As String
    Public WithEvents roads As arduCommands
    Public WithEvents drains As arduDrainageCommands
    Public WithEvents pipeCollectionGlobal As clsCommunicatePipes
    Public WithEvents roadBridgeGlobal As clsRoadBridge
    ''' <summary>
    ''' Stays True until setPipeReference runs. While it is True, MyPointMonitor exits before doing
    ''' any lookups.
    ''' </summary>
    Public documentChangedARDNotInit As Boolean = True

    ''' <summary>
    ''' Guards the AddHandler block in setPipeReference. A second call would otherwise attach every
    ''' handler again, and each bridge event would then run its wrapper twice.
    ''' </summary>
    Public pipeCollectionHandlerAdded As Boolean = False

    ''' <summary>
    ''' Set when the user ticks "don't show again" on the read-only notice.
    ''' </summary>
    Public doNotDisplayThisMessage As Boolean
    ''' <summary>
    ''' The read-only drawings whose notice was shown this session, by trimmed upper-case name.
    ''' </summary>
    Public readonlyDrawing As New Dictionary(Of String, String)
    ''' <summary>
    ''' When set, commandEnded reports each command that ends.
    ''' </summary>
    Public showcommandEnded As Boolean
    ''' <summary>
    ''' The title of the program's message boxes.
    ''' </summary>
    Public Const strAppName As String = "APIAlignmentSample"
    Public _menuARDEdit As String = "CSD Edit Options"
    Public _menuARDDataDisplay As String = "CSD Data Options"
    Public _menuARDCreate As String = "CSD Create"

    ''' <summary>
    ''' Outcome that startUpChecks returns through its ByRef result. success is only the default
    ''' value. newProjectCreated is set while checks go on, so a True return can carry it. This
    ''' module never sets importCADXML or empty.
    ''' </summary>
    Public Enum startUpResult
        success = 0
        dataFolderIssue = 1
        licensingIssue = 2
        readOnlyDWG = 3
        importCADXML = 4
        noSurfaces = 5
        noARDInitFile = 6
        drawingNotSaved = 7
        unknownIssue = 8
        userDoesNoWantToLoadSoftware = 9
        newProjectCreated = 10
        empty = 11
    End Enum

    Public Sub pipeMessage()

    End Sub
    ''' <summary>
    ''' This sub and the one-line subs after it are the handlers that setPipeReference attaches to
    ''' bridge events. Each forwards its arguments to roads or drains, and ByRef parameters carry
    ''' answers back to the variables the event raiser passed in.
    ''' </summary>
    Public Sub roadTrim(roadNo As Integer, trimRoad As Boolean)
        roads.TrimRoads(roadNo, trimRoad)
    End Sub
    ''' <summary>
    ''' count is overwritten with the engine's return value, whatever the caller passed in.
    ''' </summary>
    Public Sub roadCountPoints(roadNum As Integer, ByRef count As Integer)
        count = roads.countpoints(roadNum)
    End Sub
    Public Sub GUIDForGradingName(startname As String, ByRef GUIDName As String)
        roads.getGradingGUID1(startname, GUIDName)
    End Sub
    Public Sub currentroadgrouping(ByRef groupname As String)
        roads.returnroadnamegroup(groupname)
    End Sub
    Public Sub returnRoadCodeAndOffsetE(ByRef roadpick As clsRoadPick)
        roads.returnRoadCodeAndOffsetE(roadpick)
    End Sub
    Public Sub returnroadlevelsE(ByRef roadOffset As clsRoadLevels)
        roads.returnRoadLevelsE(roadOffset)
    End Sub
    Public Sub createc3dboundaries()

    End Sub
    Public Sub editsectionplotetc(roadname As String)
        roads.editsectionplotetc(roadname)
    End Sub
    Public Sub codeListForARoad(roadname As String, ByRef codes As List(Of String))
        roads.codeListForARoad(roadname, codes)
    End Sub
    Public Sub getmegalist(surfname As String, surflist As List(Of String))
        roads.getmegalist(surfname, surflist)
    End Sub
    Public Sub nameForGradingGUID(startname As String, ByRef returnName As String)
        roads.getGradingName1(startname, returnName)
    End Sub
    Public Sub roadVCLevel(roadNum As Integer, chainage As Double, ByRef level As Double)
        roads.findVCLevel(roadNum, chainage, level)
    End Sub
    Public Sub returnXYZRoade(roadname As String, code As String, x As Double, y As Double, ByRef newx As Double, ByRef newy As Double, ByRef newz As Double)
        roads.returnXYZRoade(roadname, code, x, y, newx, newy, newz)
    End Sub
    Public Sub addStringsToSurface(roadNum As Integer, surfaceNo As Integer, ByRef levelerror As Integer)
        roads.addstringsToSurface(roadNum, surfaceNo, levelerror)
    End Sub
    Public Sub findaroad(name As String, ByRef number As Integer)
        number = roads.drainFindRoad(name)
    End Sub
    Public Sub cleanUpDrawing()
        roads.cleanupFloatingWindows()
    End Sub

    ''' <summary>
    ''' The drawing wrappers pass the WorldDraw context and Mline entity straight through, so the
    ''' engine draws into the graphics pass that raised the event.
    ''' </summary>
    Public Sub drawTramTracks(wd As WorldDraw, myBR As Mline, roadNum As Integer, modelName As String)
        roads.drawTramTracksE(wd, myBR, roadNum, modelName)
    End Sub
    Public Sub ORDrawSections(dataString As String, wd As WorldDraw, myBR As Mline)
        roads.drawSections(dataString, wd, myBR)
    End Sub
    Public Sub ORDrawString(dataString As String, wd As WorldDraw, myBR As Mline)
        roads.drawADataString(dataString, wd, myBR)
    End Sub
    Public Sub drawaModel(wd As WorldDraw, myBR As Mline, roadNum As Integer, modelName As String, redoStrings As Boolean)
        roads.drawAModel(wd, myBR, roadNum, modelName, redoStrings)
    End Sub
    Public Sub drawaroad(wd As WorldDraw, myBR As Mline, roadNum As Integer, stringNum As Integer)
        roads.drawARoad(wd, myBR, roadNum, stringNum)
    End Sub
    Public Sub getalignFormID(ByRef id As Integer)
        id = roads.getalignformID
    End Sub
    ''' <summary>
    ''' Dispatches on a command word. getOldPipeData always runs first. An empty command only copies
    ''' drainage data. Each other word calls one road-engine routine with param, and matching
    ''' ignores case.
    ''' </summary>
    Public Sub getoldpipedata(command As String, param As String)
        roads.getOldPipeData()
        If command = "" Then
            drains.copyDrData()
        Else
            If command = "ROADPIPES" Then
                ' Val reads the leading number of param: "25m" gives 25 and text with no leading
                ' number gives 0.
                roads.computeRoadPipes(Val(param))
            Else
                If command = "ROADPIPESAUTO" Then
                    ' The fixed argument 100000 goes to computeRoadPipes before the automatic pass
                    ' receives param.
                    roads.computeRoadPipes(100000)
                    roads.computeRoadPipesAUTO(param)
                End If
                ' This test is reached after the ROADPIPESAUTO test as well, but one command word
                ' cannot equal both.
                If command = "SEGMENTPROFILE" Then
                    ' param is the road name followed by profile set names, e.g. "Road1|SetA||SetB
                    ' " gives road "Road1" and sets "SetA" and "SetB ". Blank entries are dropped,
                    ' but kept entries are not trimmed.
                    Dim splitList As String() = Split(param, "|")
                    Dim roadname As String = splitList(0)
                    Dim profilesetssplit As New List(Of String)
                    For i As Integer = 1 To UBound(splitList)
                        If Trim(splitList(i)) <> "" Then profilesetssplit.Add(splitList(i))
                    Next
                    roads.setUpProfilesForProfileManager(roadname, profilesetssplit)
                Else
                    If command = "CHAINAGELIST" Then
                        roads.editChainageList(param)
                    Else
                        ' These Ifs are independent rather than chained, but since they compare
                        ' the same command against different words, at most one of them runs.
                        If command = "FILLGRADINGDICT" Then
                            roads.fillgradingdict()

                        End If
                        If command = "PLOTALIGNANNO" Then
                            roads.drawlignmentanno(param)
                        End If
                        If command = "DELETEALIGNANNO" Then
                            roads.deletealignanno(param)
                        End If
                        If command = "DELETENETWORK" Then
                            roads.deletepipeannotation(param)
                        End If
                        If command = "DELROAD" Then
                            roads.deleteRoadAnno(param)
                        End If
                    End If
                End If
            End If
        End If

    End Sub

    Public Sub drawOneRoad(roadnum As Integer)
        roads.drawOneRoad(roadnum)
    End Sub

    Public Sub setTrimAllE(roadNum As Integer, trimming As Boolean)
        roads.setTrimAllE(roadNum, trimming)
    End Sub
    Public Sub setTrimAllE1(roadNum As Integer, startCh As Double, endCh As Double, trimming As Boolean)
        roads.setTrimAllE1(roadNum, startCh, endCh, trimming)
    End Sub
    Public Sub setTrimOneE(roadNum As Integer, code As String, txtStartChainage As Double, txtEndChainage As Double, trimming As Boolean)
        roads.setTrimOneE(roadNum, code, txtStartChainage, txtEndChainage, trimming)
    End Sub
    Public Sub setTrimByCodesE(roadNum As Integer, startCh As Double, endCh As Double, code1 As String, firstInclude As Boolean, code2 As String, secondInclude As Boolean, trimming As Boolean, infillSetting As Boolean)
        roads.setTrimByCodesE(roadNum, startCh, endCh, code1, firstInclude, code2, secondInclude, trimming, infillSetting)
    End Sub
    Public Sub roadTrimmingFromCommandListE(list As List(Of ITrimming))
        roads.roadTrimmingFromCommandList0(list)
    End Sub
    Public Sub reloadPipes()
        drains.drainFillPipeCollection()
    End Sub
    Public Sub readSharedPipes()
        drains.readSharedPipes()
    End Sub
    Public Sub closePipeVGE()
        drains.closePipeVGE()
    End Sub
    Public Sub createVCE(roadnum As Integer, startch As Double, endch As Double, spacing As Double)
        roads.createVCE(roadnum, startch, endch, spacing)
    End Sub
    Public Sub setPartialModele(roadnum As Integer, startch As Double, endch As Double, leftcode As String, rightcode As String, leftextend As Double, rightextend As Double)
        roads.setPartialModele(roadnum, startch, endch, leftcode, rightcode, leftextend, rightextend)
    End Sub
    Public Sub useBuildModele(modelName As String)
        roads.useBuildModel(modelName)
    End Sub
    Public Sub surfaceBuiltE(surfacename As String)
        roads.surfaceBuilt(surfacename)
    End Sub
    Public Sub randomroadplot(roadname As String, plotstyle As String, chainagemanager As String, codegroup As String, listNumber As String, scale As Double, moresettings As clsPlotSettings99)
        roads.RandomRoadPlot(roadname, plotstyle, chainagemanager, codegroup, listNumber, scale, moresettings)
    End Sub

    Public Sub randomRoadPlotOne(roadname As String, plotstyle As String, chainage As Double, code As String, listNumber As String, xdata As clsRandomMoveEntity, scale As Double, moresettings As clsPlotSettings99)
        roads.RandomRoadPlotOne(roadname, plotstyle, chainage, code, listNumber, xdata, scale, moresettings)
    End Sub

    Public Sub randomVCPlot(roadname As String, parameters As List(Of clsPlotting))
        roads.RandomVCPlot(roadname, parameters)
    End Sub

    Public Sub turnOffProfile(roadNum As Integer)
        roads.turnOffProfile(roadNum)
    End Sub

    ''' <summary>
    ''' Wires the bridges and engines together and must run before commands use roads, drains or
    ''' roadBridge. Handlers are attached only on the first call. Pack-mode setup, engine linking
    ''' and the final forceEvent happen on every call.
    ''' </summary>
    Public Sub setPipeReference()
        ' Cleared first, so the point monitor starts working even when this call only re-links the
        ' engines.
        documentChangedARDNotInit = False
        If pipeCollectionHandlerAdded = False Then

            If zdat.logStartUpActions Then logStartUpStuff("SetPipeReference - Add Handlers")

            pipeCollectionHandlerAdded = True
            ' The handlers attach to the object pipeCollectionGlobal holds at this moment.
            ' pipeBridge is set to that same object, so both names refer to one collection.
            pipeBridge = pipeCollectionGlobal
            ' Add the handlers for pipes changed, reloading collection of pipes.
            AddHandler pipeCollectionGlobal.pipesChanged, AddressOf pipeMessage
            AddHandler pipeCollectionGlobal.reloadPipes, AddressOf reloadPipes
            AddHandler pipeCollectionGlobal.closePipeVGE, AddressOf closePipeVGE
            AddHandler pipeCollectionGlobal.readSharedPipes, AddressOf readSharedPipes
            AddHandler pipeCollectionGlobal.drawHouseConnectionse, AddressOf drawHouseConnections

            ' After this assignment roadBridge and roadBridgeGlobal are the same object, so the
            ' few AddHandler lines that use roadBridge subscribe to the same source.
            roadBridge = roadBridgeGlobal
            AddHandler roadBridgeGlobal.createc3dboundariesE, AddressOf createc3dboundaries
            AddHandler roadBridgeGlobal.returnRoadCodeAndOffsetE, AddressOf returnRoadCodeAndOffsetE
            AddHandler roadBridgeGlobal.returnRoadLevelsE, AddressOf returnroadlevelsE
            AddHandler roadBridgeGlobal.returnCurrentRoadGroupingE, AddressOf currentroadgrouping
            AddHandler roadBridgeGlobal.editsectionplotetcE, AddressOf editsectionplotetc
            AddHandler roadBridgeGlobal.codeListForARoadE, AddressOf codeListForARoad
            AddHandler roadBridge.getmegaliste, AddressOf getmegalist
            AddHandler roadBridge.nameForGradingGUIDE, AddressOf nameForGradingGUID
            AddHandler roadBridge.GUIDForGradingNameE, AddressOf GUIDForGradingName
            AddHandler roadBridgeGlobal.drawDataString, AddressOf ORDrawString
            AddHandler roadBridgeGlobal.DrawSections, AddressOf ORDrawSections
            AddHandler roadBridgeGlobal.getOldPipeDataE, AddressOf getoldpipedata
            AddHandler roadBridgeGlobal.drawARoadModel, AddressOf drawaModel
            AddHandler roadBridgeGlobal.drawTramTracks, AddressOf drawTramTracks
            AddHandler roadBridgeGlobal.CleanUpDrawing, AddressOf cleanUpDrawing
            AddHandler roadBridgeGlobal.getAlignFOrmID, AddressOf getalignFormID
            AddHandler roadBridgeGlobal.drawARoadString, AddressOf drawaroad
            AddHandler roadBridgeGlobal.findARoad, AddressOf findaroad
            AddHandler roadBridgeGlobal.addStringsToSurface, AddressOf addStringsToSurface
            AddHandler roadBridgeGlobal.returnVCLevel, AddressOf roadVCLevel
            AddHandler roadBridgeGlobal.returnXYZRoade, AddressOf returnXYZRoade
            AddHandler roadBridgeGlobal.roadCountPoints, AddressOf roadCountPoints
            AddHandler roadBridgeGlobal.roadTrim, AddressOf roadTrim
            AddHandler roadBridgeGlobal.drawARoad, AddressOf drawOneRoad
            AddHandler roadBridgeGlobal.setTrimAllE, AddressOf setTrimAllE
            AddHandler roadBridgeGlobal.setTrimAllE1, AddressOf setTrimAllE1
            AddHandler roadBridgeGlobal.setTrimOneE, AddressOf setTrimOneE
            AddHandler roadBridgeGlobal.setTrimByCodesE, AddressOf setTrimByCodesE
            AddHandler roadBridgeGlobal.roadTrimmingFromCommandListE, AddressOf roadTrimmingFromCommandListE
            AddHandler roadBridgeGlobal.createVCE, AddressOf createVCE
            AddHandler roadBridgeGlobal.setPartialModelE, AddressOf setPartialModele
            AddHandler roadBridgeGlobal.turnOffProfileE, AddressOf turnOffProfile

            AddHandler roadBridgeGlobal.useBuildModelE, AddressOf useBuildModele
            AddHandler roadBridgeGlobal.surfaceBuiltE, AddressOf surfaceBuiltE
            AddHandler roadBridgeGlobal.randomroadplote, AddressOf randomroadplot
            AddHandler roadBridgeGlobal.randomroadplotOne, AddressOf randomRoadPlotOne
            AddHandler roadBridgeGlobal.RandomVCPlotE, AddressOf randomVCPlot
            AddHandler roadBridgeGlobal.getSOmeRoadDataE, AddressOf getRoadData
            Dim ed As Editor
            ed = Application.DocumentManager.MdiActiveDocument.Editor
        End If

        ' Runs on every call but does nothing unless startUpChecks has just flagged a newly
        ' created project for pack mode.
        SetupPackMode()

        If zdat.logStartUpActions Then logStartUpStuff("Drainage Setup 1")

        ' The pipe collection is made only when there is none, so the handlers attached above
        ' and pipeBridge stay on the collection that roads and drains are given.
        drains.passInRoads(roads)
        If zdat.logStartUpActions Then logStartUpStuff("Drainage Setup 2")
        If pipeCollectionGlobal Is Nothing Then pipeCollectionGlobal = New clsCommunicatePipes

        ' Roads and drains receive the same instance, so pipe changes made through one engine are
        ' seen by the other and by the handlers above.
        roads.passInPipes(pipeCollectionGlobal)
        drains.passInPipes(pipeCollectionGlobal)

        If zdat.logStartUpActions Then logStartUpStuff("Drainage Setup 3")


        'Pass in the PipeCollection to Roads.
        roads.passInPipes(pipeCollectionGlobal)


        ' Called last, once both engines hold the collection and the handlers are in place.
        pipeCollectionGlobal.forceEvent()

        If zdat.logStartUpActions Then logStartUpStuff("SetPipeReference - Completed")

    End Sub

    ''' <summary>
    ''' One-shot pack-mode setup for a newly created project. The flag is cleared whether the steps
    ''' finish or throw, so the steps run at most once each time the flag is set.
    ''' </summary>
    Public Sub SetupPackMode()
        If AJEBCSDDataStorage.newCSAProjectCreatedSetPackMode Then
            Try
                ' The temporary data folder goes under the user's local application data. The
                ' options are saved before the data folder is set up and the session is stored.
                Dim tempFolder As String = System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "NorthwindEngineeringSoftware")
                AJEBCSDDataStorage.tempFolderLocation = tempFolder
                AJEBCSDDataStorage.storeDataInAppTemp = True
                AJEBCSDDataStorage.deleteDataOnDocClose = True
                AJEBCSDDataStorage.suppressNotifications = True
                AJEBCSDDataStorage.safeOpenMode = False
                AJEBCSDDataStorage.saveSettings()
                AJEBCSDDataStorage.SetupDataFolder()
                AJEBCSDDataStorage.SaveSession(True)
                AJEBCSDDataStorage.setTagDrawing(True)
                AJEBCSDDataStorage.newCSAProjectCreatedSetPackMode = False
            Catch ex As Exception
                AJEBCSDDataStorage.newCSAProjectCreatedSetPackMode = False
            End Try
        End If
    End Sub

    Public Sub MySelectionAdded(sender As Object, e As SelectionAddedEventArgs)
    End Sub

    ''' <summary>
    ''' rData is passed ByRef, so the engine can fill it or replace it for the caller.
    ''' </summary>
    Public Sub getRoadData(ByRef rData As IGetSomeData)
        roads.getRoadData(rData)
    End Sub

    ''' <summary>
    ''' Point-monitor handler. It always records the raw point in zdat, then exits if monitoring is
    ''' disabled, the module is not initialised, or the setting is off. If an entity is under the
    ''' cursor, it decodes a road line from its xdata. Otherwise it falls back to the nearest
    ''' alignment within fixed tolerances. It writes the tooltip and MODEMACRO and swallows all
    ''' errors.
    ''' </summary>
    Public Sub MyPointMonitor(sender As Object, e As PointMonitorEventArgs)

        Dim doneRight_Click As Boolean = False
        Dim meIDNumber As Integer
        Dim MEchainage, MEoffset, MElevel As Double
        Dim meroadname As String
        Dim displayString As String
        Dim me_HID As Long

        ' Recorded before any exit test, so zdat.mouseX and zdat.mouseY follow the cursor even
        ' while the monitor is disabled.
        Try
            zdat.mouseX = e.Context.RawPoint.X
            zdat.mouseY = e.Context.RawPoint.Y
        Catch ex As Exception

        End Try

        If zdat.disablePointMonitor Then Exit Sub

        ' -1.0E+30 marks "no value". displayOneValue drops a chainage or offset at or below
        ' -1.0E+29, so these fields stay hidden unless a lookup replaces them.
        MEchainage = -1.0E+30
        MEoffset = -1.0E+30

        meroadname = ""


        If documentChangedARDNotInit Then Exit Sub
        If zdat.myDefaults Is Nothing Then Exit Sub
        ' The setting is compared with the text "1", so any other stored value turns the monitor
        ' off.
        If zdat.myDefaults.pointMonitorSettings.chkON <> "1" Then Exit Sub

        Try

            Dim arrfsb() As FullSubentityPath
            ' Only the first picked entity, and the first object id in its path, is examined.
            arrfsb = e.Context.GetPickedEntities
            If arrfsb.Length <> 0 Then
                Dim xvals(0) As String
                Dim pickedRoadNum As Integer = 0
                Dim roadnameForPointMonitor As String = ""
                Dim nRoadNumForPointMonitor As Integer = 0
                clsACW.getXData(arrfsb(0).GetObjectIds()(0), xvals, me_HID, fixforlong)
                Dim strDashLineName As String = ""

                If UBound(xvals) > 0 Then
                    ' The third xdata value identifies an overrule-drawn road line when its first
                    ' four characters equal the road-line id. breakString then yields the road and
                    ' string numbers.
                    If Mid(xvals(2), 1, 4) = clsARDXDataID.roadLinesOR() Then
                        Dim overRulesData As New clsOverRulesDrawStrings
                        overRulesData.breakString(xvals(2))
                        stringNum1 = overRulesData.stringNumber
                        strDashLineName = zdat.templateIDS.returnStringName(stringNum1)
                        ' A blank or whitespace-only string name becomes empty, so displayOneValue
                        ' leaves out the Label item.
                        If Trim(strDashLineName) = "" Then strDashLineName = ""
                        pickedRoadNum = overRulesData.roadNumber
                        roadnameForPointMonitor = roads.findRoadName(pickedRoadNum)
                        ' An unknown road number gives an empty name, so the alignment number
                        ' stays 0 and no station/offset is computed.
                        If roadnameForPointMonitor <> "" Then
                            nRoadNumForPointMonitor = myalign.findAlignment(roadnameForPointMonitor)
                        End If
                    End If
                End If

                mouseX = e.Context.RawPoint.X
                mouseY = e.Context.RawPoint.Y
                meroadname = ""

                If nRoadNumForPointMonitor <> 0 Then
                    ' A failure here leaves the sentinels in place, so the display still shows the
                    ' road name and label without chainage or offset.
                    Try
                        myalign.stationOffset(nRoadNumForPointMonitor, mouseX, mouseY, MEchainage, MEoffset, MElevel)
                    Catch ex As Exception

                    End Try
                End If
                displayString = makeDisplayString(roadnameForPointMonitor, strDashLineName, MEchainage, MEoffset)
                If zdat.myDefaults.pointMonitorSettings.chkToolTip = "1" Then
                    e.AppendToolTipText(displayString)
                Else
                    e.AppendToolTipText("")
                End If

                If zdat.myDefaults.pointMonitorSettings.chkTextDisplay = "1" Then
                    ' Writing MODEMACRO puts the text on the status line. When the option is off
                    ' it is set to empty, so stale text from an earlier move is cleared.
                    Application.SetSystemVariable("MODEMACRO", displayString)
                Else
                    Application.SetSystemVariable("MODEMACRO", "")
                End If

                ' Set whenever any entity was under the cursor, even one that is not a road line,
                ' so the nearest-alignment fallback is skipped.
                doneRight_Click = True

            End If
            mouseXRunning = e.Context.RawPoint.X
            mouseYRunning = e.Context.RawPoint.Y

            ' Bitwise test on the history flags: a nonzero result counts as True, so during a grip
            ' drag mouseX and mouseY follow the cursor even with nothing picked.
            If e.Context.History And PointHistoryBits.Gripped Then
                mouseX = e.Context.RawPoint.X
                mouseY = e.Context.RawPoint.Y
            End If
            ' The tooltip uses the wider limit and the status line the narrower one. With a
            ' returned offset of 40, the tooltip shows the text (40 < 100) but the status line is
            ' cleared (40 is not below 15). With an offset of 10, both show it.
            Dim tolerance3 As Double = 100
            Dim accuraccyCBTolerance3 As Double = 15
            If doneRight_Click = False Then
                If myalign.nearestALignment(mouseXRunning, mouseYRunning, meIDNumber, meroadname, MEchainage, MEoffset, accuraccyCBTolerance3) Then
                    If Math.Abs(MEoffset) < tolerance3 Then
                        displayString = makeDisplayString(meroadname, "", MEchainage, MEoffset)

                    Else
                        displayString = ""
                    End If
                    If zdat.myDefaults.pointMonitorSettings.chkToolTip = "1" Then
                        e.AppendToolTipText(displayString)
                    Else
                        e.AppendToolTipText("")
                    End If


                    If Math.Abs(MEoffset) < accuraccyCBTolerance3 Then
                        displayString = makeDisplayString(meroadname, "", MEchainage, MEoffset)
                    Else
                        displayString = ""
                    End If
                    If zdat.myDefaults.pointMonitorSettings.chkTextDisplay = "1" Then
                        Application.SetSystemVariable("MODEMACRO", displayString)
                    Else
                        Application.SetSystemVariable("MODEMACRO", "")
                    End If


                Else
                    ' No alignment found, so both outputs are cleared rather than left showing the
                    ' previous position.
                    e.AppendToolTipText("")
                    Application.SetSystemVariable("MODEMACRO", "")
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Concatenates up to four configured items in slot order, skipping slots set to "None".
    ''' Chainage, Offset and Label text each end with a space. With slots Chainage, Offset, None,
    ''' None, chainage 123.4567 and offset -2.5, the result is "Ch: 123.457 O: -2.500 ".
    ''' </summary>
    Public Function makeDisplayString(ByVal roadname As String, ByVal label As String, ByVal chainage As Double, ByVal offset As Double) As String
        Dim result As String = ""
        If zdat.myDefaults.pointMonitorSettings.cboPointMonItem1 <> "None" Then
            result = result & displayOneValue(zdat.myDefaults.pointMonitorSettings.cboPointMonItem1, roadname, label, chainage, offset)
        End If
        If zdat.myDefaults.pointMonitorSettings.cboPointMonItem2 <> "None" Then
            result = result & displayOneValue(zdat.myDefaults.pointMonitorSettings.cboPointMonItem2, roadname, label, chainage, offset)
        End If
        If zdat.myDefaults.pointMonitorSettings.cboPointMonItem3 <> "None" Then
            result = result & displayOneValue(zdat.myDefaults.pointMonitorSettings.cboPointMonItem3, roadname, label, chainage, offset)
        End If
        If zdat.myDefaults.pointMonitorSettings.cboPointMonItem4 <> "None" Then
            result = result & displayOneValue(zdat.myDefaults.pointMonitorSettings.cboPointMonItem4, roadname, label, chainage, offset)
        End If

        Return result
    End Function
    ''' <summary>
    ''' Builds one item's text. The chainage and offset formats give at least one integer digit and
    ''' three decimals and end in a space. Values at or below -1.0E+29 produce empty text. Item
    ''' values without a branch that assigns result return Nothing, which &amp; treats as empty
    ''' text.
    ''' </summary>
    Public Function displayOneValue(ByVal itemValue As String, ByVal roadname As String, ByVal label As String, ByVal chainage As Double, ByVal offset As Double) As String
        Dim result As String
        Dim chainstring As String = ""
        Select Case itemValue
            Case "Chainage"
                If chainage > -1.0E+29 Then
                    chainstring = chainstring & "Ch: " & Format(chainage, "######0.000 ")
                End If
                result = chainstring
            Case "Road Name"
                If Trim(roadname) <> "" Then
                    chainstring = chainstring & "R: " & myalign.guidstuffCH(roadname, GUIDSTuff.guidpart1)
                End If
                result = chainstring
            Case "Offset"
                If offset > -1.0E+29 Then
                    chainstring = chainstring & "O: " & Format(offset, "######0.000 ")
                End If
                result = chainstring
            Case "Label"
                If Trim(label) <> "" Then
                    chainstring = chainstring & label & " "
                End If
                result = chainstring
            Case "Level"
        End Select
        Return result
    End Function
    ''' <summary>
    ''' The right-click handlers take the EventHandler signature. They act on whatever road, string
    ''' and cursor position the most recent point-monitor event left in roadNum1, stringNum1, mouseX
    ''' and mouseY.
    ''' </summary>
    Private Sub editAlignment(ByVal sender As Object, ByVal e As System.EventArgs)
        roads.editRoadRightClick_Alignment(roadNum1, stringNum1, mouseX, mouseY)
    End Sub
    Private Sub editVGE(ByVal sender As Object, ByVal e As System.EventArgs)
        roads.editRoadRightClick_VGE(roadNum1, stringNum1, mouseX, mouseY)
    End Sub
    Private Sub editDataViewXsect(ByVal sender As Object, ByVal e As System.EventArgs)

        roads.editRoadRightClick_XsectView(roadNum1, stringNum1, mouseX, mouseY)
    End Sub
    Private Sub editDataAutoKerbs(ByVal sender As Object, ByVal e As System.EventArgs)

        roads.editRoadRightClick_AutoKerbs(roadNum1, stringNum1, mouseX, mouseY)
    End Sub
    Private Sub editDataEntryForm(ByVal sender As Object, ByVal e As System.EventArgs)

        roads.editRoadRightClick_DataEntryForm(roadNum1, stringNum1, mouseX, mouseY)
    End Sub
    Private Sub editInsertChainage(ByVal sender As Object, ByVal e As System.EventArgs)

        roads.editRoadRightClick_InsertChainage(roadNum1, stringNum1, mouseX, mouseY)
    End Sub
    Private Sub dataSetOut(ByVal sender As Object, ByVal e As System.EventArgs)
        roads.editRoadRightClick_dataSetOut(roadNum1, stringNum1, mouseX, mouseY)
    End Sub
    Private Sub dataListSections(ByVal sender As Object, ByVal e As System.EventArgs)

        roads.editRoadRightClick_DataListSections(roadNum1, stringNum1, mouseX, mouseY)
    End Sub
    Private Sub dataPlotSections(ByVal sender As Object, ByVal e As System.EventArgs)
        roads.editRoadRightClick_dataPlotSections(roadNum1, stringNum1, mouseX, mouseY)
    End Sub
    Private Sub createdtm(ByVal sender As Object, ByVal e As System.EventArgs)

        roads.editRoadRightClick_createDTM()
    End Sub
    Private Sub createALignment(ByVal sender As Object, ByVal e As System.EventArgs)

        roads.editRoadRightClick_createAlignment()
    End Sub
    Private Sub editTemplate(ByVal sender As Object, ByVal e As System.EventArgs)

        roads.editRoadRightClick_editTemplate()
    End Sub
    Private Sub magic(ByVal sender As Object, ByVal e As System.EventArgs)

        roads.editRoadRightClick_magic()
    End Sub
    Private Sub createRoadLayers(ByVal sender As Object, ByVal e As System.EventArgs)

        roads.editRoadRightClick_createRoadLayers()
    End Sub
    Private Sub autoRoads(ByVal sender As Object, ByVal e As System.EventArgs)

        roads.editRoadRightClick_autoRoads()
    End Sub
    Private Sub autoKerbs(ByVal sender As Object, ByVal e As System.EventArgs)

        roads.editRoadRightClick_autokerbscreate()
    End Sub
    Private Sub dataPlotProfiles(ByVal sender As Object, ByVal e As System.EventArgs)

        roads.editRoadRightClick_dataPlotProfiles(roadNum1, stringNum1, mouseX, mouseY)
    End Sub
    Private Sub editInsertChainageRange(ByVal sender As Object, ByVal e As System.EventArgs)

        roads.editRoadRightClick_InsertChainageRange(roadNum1, stringNum1, mouseX, mouseY)
    End Sub
    Private Sub editActiveSettings(ByVal sender As Object, ByVal e As System.EventArgs)

        roads.editRoadRightClick_ActiveSettings(roadNum1, stringNum1, mouseX, mouseY)
    End Sub
    Private Sub editTemplates(ByVal sender As Object, ByVal e As System.EventArgs)

        roads.editRoadRightClick_Templates(roadNum1, stringNum1, mouseX, mouseY)
    End Sub
    Private Sub editBatters(ByVal sender As Object, ByVal e As System.EventArgs)

        roads.editRoadRightClick_Batters(roadNum1, stringNum1, mouseX, mouseY)
    End Sub
    ''' <summary>
    ''' Both DTM handlers act on the surface named in surfaceName1.
    ''' </summary>
    Private Sub editQuickDTMSettings(ByVal sender As Object, ByVal e As System.EventArgs)

        roads.editDTMQuickSettings_RightCLick(surfaceName1)
    End Sub
    Private Sub editDTM(ByVal sender As Object, ByVal e As System.EventArgs)

        roads.editDTM_RightClick(surfaceName1)
    End Sub

    ''' <summary>
    ''' Gate run before a command. It returns True only when every check passes, and result then
    ''' says why a False came back. The checks run in order: read-only, road group, saved drawing,
    ''' project creation, app names, ini file, data folders, surfaces and licence. After they pass,
    ''' the road engine's overrules, scale, layers and workspace are set up and shared updates are
    ''' checked.
    ''' </summary>
    Public Function startUpChecks(Optional checkSurf As Boolean = False, Optional checkALign As Boolean = False, Optional skipLicensing As Boolean = False, Optional suppressMessages As Boolean = False, Optional ByRef result As startUpResult = startUpResult.success, Optional ByVal keyPass As String = "|CPR") As Boolean

        ' With corridorName "noway" the drawing checks are bypassed, but the function still
        ' returns False further on, before any engine set-up.
        If gPb.corridorName = "noway" Then

        Else
            ' The second-drawing road name is cleared unless "_Plot_Sections.dwg" is loaded. If it
            ' is still set, a modeless floating form is shown.
            If Not (clsACW.drawingLoaded("_Plot_Sections.dwg")) Then zdat._2ndDrawingRoadName = Nothing

            If Not (zdat._2ndDrawingRoadName Is Nothing) Then
                Dim frm As New frmFloatingDLL()
                Application.ShowModelessDialog(frm)
            End If

        End If

        Try

            If gPb.corridorName = "noway" Then

            Else

                Dim actDoc As Bricscad.ApplicationServices.Document = Application.DocumentManager.MdiActiveDocument
                ' Trimmed and upper-cased because the Dictionary compares keys exactly. This way
                ' one drawing is recorded once whatever the case of its path.
                Dim fileCheck As String = Trim(UCase(actDoc.Name))

                ' A read-only drawing always fails with readOnlyDWG. The notice appears at most
                ' once per drawing per session, and never again after its box is ticked.
                If actDoc.IsReadOnly Then
                    If doNotDisplayThisMessage Then

                    Else
                        If Not (readonlyDrawing.ContainsKey(fileCheck)) Then
                            readonlyDrawing.Add(fileCheck, fileCheck)

                            Dim f2 As New frmReadOnly()
                            f2.Label2.Text = actDoc.Name
                            If Application.ShowModalDialog(f2) Then
                                If f2.CheckBox1.Checked = True Then
                                    doNotDisplayThisMessage = True
                                End If
                            End If

                        End If
                    End If

                    result = startUpResult.readOnlyDWG
                    Return False
                End If

                If zdat.logStartUpActions Then logStartUpStuff("made it to start up checks")

                Dim roadGroup As String
                ' roadGroup is filled ByRef by the bridge event, whose handler here asks roads for
                ' the current group.
                roadBridge.returnCurrentRoadGrouping(roadGroup)
                ' Only the group "Standard" (any case) and the literal "*:*:_^" let the command
                ' continue. Any other group ends the check with unknownIssue.
                If roadGroup <> "*:*:_^" Then
                    If roadGroup <> "Standard" Then
                        If Not (suppressMessages) Then MsgBox("Unable to run any command until Model panel is closed. Current road group is " + roadGroup, , "Civil Site Design")
                        result = startUpResult.unknownIssue
                        Return False
                    End If
                End If

                ' An unsaved drawing always fails with drawingNotSaved. The recommendation box
                ' appears only when checkForDataFolders is False.
                zdat.drawingHasBeenSaved = clsACW.drawingHasBeenSaved
                If zdat.drawingHasBeenSaved = False Then

                    If checkForDataFolders = True Then
                        result = startUpResult.drawingNotSaved
                        Return False
                    Else
                        MsgBox("We recommend that you save your drawing before running this command.", , "Northwind Engineering Software")
                        If Not (suppressMessages) Then
                        End If
                        result = startUpResult.drawingNotSaved
                        Return False
                    End If


                End If

                ' Defaults to True, so when zdat.drawingName is absent the surface list is rebuilt
                ' instead of taken from cache.
                Dim drawingHasBeenChanged As Boolean = True

                ' A drawing not marked as a project, and not opened by the publish command, gets
                ' the new-project dialog. Cancelling fails the check. Otherwise the pack-mode
                ' choice is stored for SetupPackMode and the checks continue.
                If Not (IsCSDProject(False)) And Not PerDocManager.IsDWGFromPublishCommand(actDoc.Name) Then


                    Dim frmCreateProj As New AJEBfrmNewCSAProject

                    Application.ShowModalDialog(frmCreateProj)
                    If frmCreateProj.Cancelled Then
                        result = startUpResult.userDoesNoWantToLoadSoftware
                        Return False
                    End If

                    AJEBCSDDataStorage.newCSAProjectCreatedSetPackMode = frmCreateProj.PackMode
                    result = startUpResult.newProjectCreated

                    ' Updates the cached marker so IsCSDProject(True) answers True straight away.
                    clsARDDictionary.LastARDRUN = "YES"

                End If

                addAppNames()

                clsACW.createARDDrawBlock()

                If Not (zdat.drawingName Is Nothing) Then
                    drawingHasBeenChanged = zdat.drawingName.checkIfDrawingHasChanged
                    ' A changed drawing drops updateShare, so checkSharedUpdates at the end
                    ' rebuilds it and rereads the shared files.
                    If drawingHasBeenChanged = True Then
                        zdat.updateShare = Nothing
                    End If
                End If
                If zdat.logStartUpActions Then logStartUpStuff("start up checkset up clsini")
                ' The ini handler is built once and reused. A constructor failure fails the check
                ' with noARDInitFile.
                If iniHandler Is Nothing Then

                    Try
                        iniHandler = New clsINI
                    Catch ex As Exception
                        If Not (suppressMessages) Then MsgBox("Unable to initialise ardNETInitialise.ini", , "Civil Site Design")
                        result = startUpResult.noARDInitFile
                        Return False
                    End Try

                End If
                Dim kvList As New clsARDDictionary
                kvList.addData("ARDRUN", "YES") 'Marks the drawing as a project.

                Dim directories As clsDirectories
                If zdat.logStartUpActions Then logStartUpStuff("start up check set up directories")
                ' Directories are rebuilt on each call. A constructor failure fails the check with
                ' dataFolderIssue.
                Try
                    directories = New clsDirectories
                    directories.initialised = True
                Catch ex As Exception
                    If Not (suppressMessages) Then MsgBox("Error in creating data directory.", , "Civil Site Design")
                    result = startUpResult.dataFolderIssue
                    Return False
                End Try

                If zdat.logStartUpActions Then logStartUpStuff("start up check check data folders")
                If checkForDataFolders = True Then
                    If directories.dataFolderExists = False Then
                        result = startUpResult.dataFolderIssue
                        Return False
                    End If

                End If
                If zdat.logStartUpActions Then _
                                           logStartUpStuff("start up check check for surfaces")
                If checkSurf = True Then

                    ' makeSurfaceList returns the number of surface folders. Zero fails with
                    ' noSurfaces after an optional message.
                    If makeSurfaceList(directories, drawingHasBeenChanged) = 0 Then

                        If Not (suppressMessages) Then
                            Dim warnMessage As String = "This command requires a Surface to first be created in the drawing. Please create a Surface and restart this command."
                            okMessage(warnMessage)

                        End If

                        result = startUpResult.noSurfaces
                        Return False

                    End If
                End If

                If checkALign = True Then


                End If

                If zdat.logStartUpActions Then logStartUpStuff("start up check call to licensing")
            End If

            ' CheckingLic is True while the licence is checked and False afterwards, including on
            ' an exception, which fails with licensingIssue. An invalid licence returns False
            ' without changing result.
            If Not (skipLicensing) Then
                Try

                    CSALicensingManager.CheckingLic = True
                    If Not (findMySurface(keyPass)) Then
                        Return False
                    End If

                Catch ex As Exception
                    CSALicensingManager.CheckingLic = False
                    debugPrintException(ex)
                    result = startUpResult.licensingIssue
                    Return False
                End Try
                CSALicensingManager.CheckingLic = False

                ' Each "|" entry whose trimmed first character is "A" is scanned for "I", and both
                ' tests ignore case. "Axis" fails the check with unknownIssue, while "Alpha" and
                ' "Main" pass.
                If Trim(alignmentname1) <> "" Then
                    Dim alignments As String() = Split(alignmentname1, "|")
                    For Each al In alignments
                        If Mid(Trim(al), 1, 1) = "A" Then
                            For i As Integer = 1 To Len(al)
                                If Mid(al, i, 1) = "I" Then
                                    result = startUpResult.unknownIssue
                                    Return False
                                End If
                            Next
                        End If
                    Next
                End If
            End If


            If gPb.corridorName = "noway" Then
                Return False
            End If

            If zdat.logStartUpActions Then logStartUpStuff("start up check licensing OK")

        Catch ex As Exception
            ' A check that throws has not passed, so the command does not run.
            debugPrintException(ex)
            result = startUpResult.unknownIssue
            Return False
        End Try
        ' Each set-up step has its own Try, so a failure in one does not stop the next.
        If Not (roads Is Nothing) Then
            Try
                roads.BELVETECInitOverrules(True, True, True, True, False)
            Catch ex As System.Exception
            End Try

            Try
                roads.setBELVETECDrawingScale(0)
            Catch ex As System.Exception
            End Try
            Try
                roads.initBELVETECExtraToggleDisplay()
            Catch ex As System.Exception
            End Try
            setPlatform()

            Try
                roads.setupCSDLayers("C:\ProgramData\DORMELIA\ARD\Common\common-10\CSDLayerList.txt")
            Catch ex As Exception

            End Try

            roads.BELVETECLaunchCorridorEZWorkspace(True, False)

        End If
        ' Runs on every passing call. It is passed no message options.
        checkSharedUpdates(Nothing)

        'Finished OK no issues.
        Return True
    End Function
    ''' <summary>
    ''' With fastCheck, answers from the cached LastARDRUN without reading the drawing. Otherwise it
    ''' reads ARDRUN from the drawing dictionary and refreshes the cache. A read that throws returns
    ''' False and leaves the cache unchanged, and "yes" in any case counts as a project.
    ''' </summary>
    Public Function IsCSDProject(Optional fastCheck As Boolean = False) As Boolean
        Dim data As String = ""
        If fastCheck Then
            If clsARDDictionary.LastARDRUN = "YES" Then
                Return True
            Else
                Return False
            End If
        End If

        Dim kvList As New clsARDDictionary
        Try
            data = kvList.returnData("ARDRUN")
            clsARDDictionary.LastARDRUN = data
        Catch ex As Exception
            Return False 'This is for old projects 
        End Try
        If data.ToUpper = "YES" Then
            clsARDDictionary.LastARDRUN = "YES"
            Return True
        Else
            clsARDDictionary.LastARDRUN = ""
            Return False
        End If

    End Function

    ''' <summary>
    ''' Sets the ISC3DPROJECT drawing tag to False and ignores any error.
    ''' </summary>
    Public Sub setPlatform()
        Try
            BELVETECDrawingTags.setTag("ISC3DPROJECT", False)
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' When the ISC3DPROJECT tag is set, asks whether to convert the entities. Yes runs the
    ''' engine's conversion and returns True. setPlatform then sets the tag to False whatever the
    ''' answer was.
    ''' </summary>
    Public Function checkC3DObjectConvert() As Boolean
        Dim result As Boolean = False
        Try
            If BELVETECDrawingTags.getTag("ISC3DPROJECT") Then
                If System.Windows.Forms.MessageBox.Show("This Civil Site Design project was last opened in AutoCAD Civil 3D." + vbCrLf + vbCrLf + "Would you like to convert the AutoCAD Civil 3D civil entites to Civil Site Design entities?", "Civil Object Conversion", System.Windows.Forms.MessageBoxButtons.YesNo) = System.Windows.Forms.DialogResult.Yes Then
                    roads.bricsCADC3DObjectConvert()
                    result = True
                End If
            End If
        Catch ex As Exception

        End Try
        setPlatform()
        Return result
    End Function


    ''' <summary>
    ''' The first call creates the tracker, reads the shared files and calls timehaschanged once,
    ''' discarding the result, so no reload happens then. Later calls reload the data folders in
    ''' both engines when timehaschanged reports True. options reach only the road engine.
    ''' </summary>
    Public Sub checkSharedUpdates(options As clsMessageOptions)
        If zdat Is Nothing Then
            Exit Sub
        End If
        If zdat.updateShare Is Nothing Then
            zdat.updateShare = New clsAddDataFolder1
            zdat.updateShare.readSharedFiles()
            zdat.updateShare.timehaschanged()
        Else
            Try
                Dim update As Boolean = zdat.updateShare.timehaschanged
                If update Then
                    roads.arduv7AddDataFoldersREAD(True, options)
                    drains.arduv7AddDataFoldersREAD(True)
                End If
            Catch ex As Exception

            End Try
        End If
    End Sub
    ''' <summary>
    ''' Counts surface folders in the data folder's dtm subfolder. If the drawing is unchanged and
    ''' zdat.mysurface exists, its count is returned instead. A missing data folder returns the
    ''' default 0.
    ''' </summary>
    Public Function makeSurfaceList(paths As clsDirectories, drawinghaschanged As Boolean) As Integer
        If drawinghaschanged = False Then
            If Not (zdat.mysurface Is Nothing) Then
                makeSurfaceList = zdat.mysurface.count
                Exit Function
            End If
        End If

        Dim surfaces() As String
        ReDim surfaces(0)

        Dim folder1 As String = paths.datafolder1(True)
        If My.Computer.FileSystem.DirectoryExists(folder1) = False Then
            Exit Function
        End If
        On Error Resume Next
        MkDir(folder1)
        On Error GoTo 0

        ' The dtm subfolder is created if it is missing. MkDir errors, such as the folder already
        ' existing, are ignored.
        Dim folder2 As String = folder1 & "dtm\"
        On Error Resume Next
        MkDir(folder2)
        On Error GoTo 0


        Dim s As String = folder2 & "*.*"
        Dim t As String
        ' With FileAttribute.Directory, Dir lists folders as well as normal files. Any name
        ' containing a dot is skipped, so folders A and B plus file c.txt give a count of 2.
        t = Dir(s, FileAttribute.Directory)
        If t = "" Then Exit Function
        Dim count As Integer = 0
        If InStr(t, ".") = 0 Then
            count = count + 1
            ReDim Preserve surfaces(count)
            surfaces(count) = t
        End If
        Do While t <> ""
            t = Dir()
            If t = "" Then
                Exit Do
            End If
            If InStr(t, ".") = 0 Then
                count = count + 1
                ReDim Preserve surfaces(count)
                surfaces(count) = t
            End If

        Loop

        ' Slot 0 is never filled, so UBound equals the number of names collected.
        makeSurfaceList = UBound(surfaces)
    End Function


    ''' <summary>
    ''' Creates the licensing session once, for the CSD product and the version numbers held by
    ''' CSALicensingManager. It then returns whether keyPass validates against it.
    ''' </summary>
    Private Function findMySurface(Optional keyPass As String = "") As Boolean

        If CSALicensingManager.CSALicenseSession Is Nothing Then
            CSALicensingManager.CSALicenseSession = New CSALicensing.Models.CSALicensingSession(CSALicensing.CSALicensingEnums.CSAProductName.CSD, CInt(CSALicensingManager.MajorVersion), CInt(CSALicensingManager.MinorVersion))
        End If
        CSALicensingManager.CheckingLic = False
        Return CSALicensingManager.CSALicenseSession.IsValidLicense(keyPass, Nothing)
    End Function
    ''' <summary>
    ''' Returns True when any single character of keyPass appears anywhere in retLicData, compared
    ''' case-sensitively: "|CPR" against "XYZC" is True because of 'C'. An empty keyPass gives
    ''' False, and any exception gives False.
    ''' </summary>
    Public Function IsKeyInData(keyPass As String, retLicData As String) As Boolean

        Try
            Dim pass As Char() = keyPass.ToCharArray()
            Dim licChars As Char() = retLicData.ToCharArray()

            For Each ppx In pass
                If licChars.Contains(ppx) Then
                    Return True
                End If
            Next
            Return False
        Catch
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Registers the four xdata application names. Each has its own Try, so one failure does not
    ''' stop the others.
    ''' </summary>
    Public Sub registerApps()

        Try
            addAppName("_A_O_R_")
        Catch ex As System.Exception
            MsgBox("Autocad error in this drawing. Unable to register _A_O_R_")
        End Try

        Try
            addAppName("_A_A")
        Catch ex As System.Exception
            MsgBox("Autocad error in this drawing. Unable to register _A_A")
        End Try
        Try
            addAppName("_D_D")
        Catch ex As System.Exception
            MsgBox("Autocad error in this drawing. Unable to register _D_D")
        End Try
        Try
            addAppName("_X_X")
        Catch ex As System.Exception
            MsgBox("Autocad error in this drawing. Unable to register _X_X")
        End Try

    End Sub

    Public Sub addAppNames()
        registerApps()
    End Sub

    ''' <summary>
    ''' Adds appName to the active drawing's RegApp table, which must hold a name before xdata under
    ''' that name can be attached. An existing name is left alone, so repeat calls change nothing.
    ''' Without an active document it does nothing, and errors inside the transaction are swallowed.
    ''' </summary>
    Public Sub addAppName(appName As String)

        Dim doc As Bricscad.ApplicationServices.Document
        Dim db As Database
        Dim docLock As DocumentLock = Nothing
        doc = Application.DocumentManager.MdiActiveDocument
        If doc Is Nothing Then Exit Sub
        Dim rt As RegAppTable
        Try
            'Since we are modifying the open document, 
            'lock it for write.
            docLock = doc.LockDocument()

            'Open the Regapp Table for write
            db = Application.DocumentManager.MdiActiveDocument.Database
            Dim docX As Bricscad.ApplicationServices.Document = Application.DocumentManager.MdiActiveDocument

            Try
                Using tr As Transaction = _
            db.TransactionManager.StartTransaction()
                    rt = _
              CType(tr.GetObject(db.RegAppTableId, _
                            OpenMode.ForWrite), RegAppTable)

                    'Check to see whether our AddRegAppTableRecord  
                    'Already exists in the RegApp table  
                    If Not rt.Has(appName) Then
                        Dim regAppTableRecord As New RegAppTableRecord
                        regAppTableRecord.Name = appName

                        ' Add the new RegAppTableRecord to the
                        ' RegApp table
                        rt.Add(regAppTableRecord)
                        ' Hands the new record to the transaction so it is committed with the
                        ' table change.
                        tr.AddNewlyCreatedDBObject(regAppTableRecord, True)
                    End If

                    ' Commit (=='save' ) the changes
                    tr.Commit()
                End Using
            Catch
            End Try

        Catch exc As Exception
            debugPrintException(exc)
        Finally
            ' Release the document lock
            docLock.Dispose()
        End Try
        If Not rt Is Nothing Then rt.Dispose()

    End Sub

    ''' <summary>
    ''' Handler for the pipe collection's house-connection event. The three flags are independent,
    ''' and any set flag runs its drainage step in this order.
    ''' </summary>
    Public Sub drawHouseConnections(settings As clsPlotSettings99)
        If settings.drawHouseCon = True Then
            drains.redrawRandomHouseConLabels()
        End If
        If settings.drawPipes = True Then
            drains.redrawRandomPipeLabels()
        End If

        If settings.undelete = True Then
            drains.undelete(settings)
        End If
    End Sub

End Module

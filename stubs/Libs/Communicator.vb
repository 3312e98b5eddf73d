' Stand-in for the maker's RoadsDrainsCommunicator: the bridges through which the road and drainage
' engines ask the plug-in for drawing work. Only the plug-in's own calls raise events here.
Imports Teigha.DatabaseServices
Imports Teigha.GraphicsInterface
Imports ardLibraries

Namespace RoadsDrainsCommunicator
    Public Class clsRoadBridge
        Public Event createc3dboundariesE()
        Public Event returnRoadCodeAndOffsetE(ByRef roadpick As clsRoadPick)
        Public Event returnRoadLevelsE(ByRef roadOffset As clsRoadLevels)
        Public Event returnCurrentRoadGroupingE(ByRef groupname As String)
        Public Event editsectionplotetcE(roadname As String)
        Public Event codeListForARoadE(roadname As String, ByRef codes As List(Of String))
        Public Event getmegaliste(surfname As String, surflist As List(Of String))
        Public Event nameForGradingGUIDE(startname As String, ByRef returnName As String)
        Public Event GUIDForGradingNameE(startname As String, ByRef GUIDName As String)
        Public Event drawDataString(dataString As String, wd As WorldDraw, myBR As Mline)
        Public Event DrawSections(dataString As String, wd As WorldDraw, myBR As Mline)
        Public Event getOldPipeDataE(command As String, param As String)
        Public Event drawARoadModel(wd As WorldDraw, myBR As Mline, roadNum As Integer, modelName As String, redoStrings As Boolean)
        Public Event drawTramTracks(wd As WorldDraw, myBR As Mline, roadNum As Integer, modelName As String)
        Public Event CleanUpDrawing()
        Public Event getAlignFOrmID(ByRef id As Integer)
        Public Event drawARoadString(wd As WorldDraw, myBR As Mline, roadNum As Integer, stringNum As Integer)
        Public Event findARoad(name As String, ByRef number As Integer)
        Public Event addStringsToSurface(roadNum As Integer, surfaceNo As Integer, ByRef levelerror As Integer)
        Public Event returnVCLevel(roadNum As Integer, chainage As Double, ByRef level As Double)
        Public Event returnXYZRoade(roadname As String, code As String, x As Double, y As Double, ByRef newx As Double, ByRef newy As Double, ByRef newz As Double)
        Public Event roadCountPoints(roadNum As Integer, ByRef count As Integer)
        Public Event roadTrim(roadNo As Integer, trimRoad As Boolean)
        Public Event drawARoad(roadnum As Integer)
        Public Event setTrimAllE(roadNum As Integer, trimming As Boolean)
        Public Event setTrimAllE1(roadNum As Integer, startCh As Double, endCh As Double, trimming As Boolean)
        Public Event setTrimOneE(roadNum As Integer, code As String, txtStartChainage As Double, txtEndChainage As Double, trimming As Boolean)
        Public Event setTrimByCodesE(roadNum As Integer, startCh As Double, endCh As Double, code1 As String, firstInclude As Boolean, code2 As String, secondInclude As Boolean, trimming As Boolean, infillSetting As Boolean)
        Public Event roadTrimmingFromCommandListE(list As List(Of ITrimming))
        Public Event createVCE(roadnum As Integer, startch As Double, endch As Double, spacing As Double)
        Public Event setPartialModelE(roadnum As Integer, startch As Double, endch As Double, leftcode As String, rightcode As String, leftextend As Double, rightextend As Double)
        Public Event turnOffProfileE(roadNum As Integer)
        Public Event useBuildModelE(modelName As String)
        Public Event surfaceBuiltE(surfacename As String)
        Public Event randomroadplote(roadname As String, plotstyle As String, chainagemanager As String, codegroup As String, listNumber As String, scale As Double, moresettings As clsPlotSettings99)
        Public Event randomroadplotOne(roadname As String, plotstyle As String, chainage As Double, code As String, listNumber As String, xdata As clsRandomMoveEntity, scale As Double, moresettings As clsPlotSettings99)
        Public Event RandomVCPlotE(roadname As String, parameters As List(Of clsPlotting))
        Public Event getSOmeRoadDataE(ByRef rData As IGetSomeData)

        ''' <summary>Asks the road engine for its current group; "Standard" unless a handler answers.</summary>
        Public Sub returnCurrentRoadGrouping(ByRef groupName As String)
            groupName = "Standard"
            RaiseEvent returnCurrentRoadGroupingE(groupName)
        End Sub
    End Class

    Public Class clsCommunicatePipes
        Public Event pipesChanged()
        Public Event reloadPipes()
        Public Event closePipeVGE()
        Public Event readSharedPipes()
        Public Event drawHouseConnectionse(settings As clsPlotSettings99)

        ''' <summary>Tells the listeners that the pipe collection was handed round.</summary>
        Public Sub listPipes()
            VbMgdAcad2.Engine.Say("pipes", "listPipes", {})
        End Sub
        Public Sub forceEvent()
            RaiseEvent pipesChanged()
        End Sub
    End Class
End Namespace

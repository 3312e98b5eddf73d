' Stand-in for the maker's ardLibraries: the shared state (modPublics), the drawing helpers (clsACW),
' logging and timing, and the small routines (modStandardRoutines) that the plug-in calls unqualified.
Imports System.IO
Imports Bricscad.ApplicationServices
Imports Teigha.DatabaseServices

Namespace ardLibraries
    Partial Public Module modPublics
        Public zdat As clsDrawingDataHolder
        Public myalign As clsMYAlignments
        Public iniHandler As clsINI
        Public mylog As clsLogging
        Public logNotifications As clsNotifications
        Public logIsOn As Boolean
        Public logfileName As String
        Public roadBridge As New RoadsDrainsCommunicator.clsRoadBridge
        Public pipeBridge As RoadsDrainsCommunicator.clsCommunicatePipes
        Public alignAnnotateStuffJob As clsAlignAnnotateCompleteContainer
        Public alignAnnotateStuffCommon As clsAlignAnnotateCompleteContainer
        Public gPb As New clsPublicBits
        Public drawingData As Object
        Public belvetecTransLoaded As Boolean
        Public fixforlong As Boolean
        Public zqk11saveDrawing As clsSaveProcedure
        Public drawingLog As List(Of String)
        Public createLogForDrawing As Boolean
        Public showUpdateButtonForOnOffOnForm As Boolean

        Public Sub logmessage(source As String, message As String)
            If logIsOn Then File.AppendAllText(logfileName, source & ": " & message & Environment.NewLine)
        End Sub
        Public Sub logStartUpStuff(message As String)
            Debug.WriteLine("[start-up] " & message)
        End Sub
        Public Sub updateTiming(label As String, timing As List(Of String))
            timing?.Add(label & " " & (Environment.TickCount - zdat.baseTime))
        End Sub
        Public Function labelsObjectEdited(xdata As String) As Boolean
            Return False
        End Function
        Public Function nodesobjectsmovedByUser(xdata As String) As Boolean
            Return False
        End Function
        Public Sub lookUpEntityType(entityType As String, xdata As String, found As Boolean)
        End Sub
        Public Sub startUpOverRuleDrawing()
        End Sub
        Public Function setUpUSFUUT() As clsUSFootConversion
            Return New clsUSFootConversion
        End Function
    End Module

    Public Class clsPublicBits
        Public corridorName As String = ""
    End Class

    Public Class clsDrawingDataHolder
        Public filePaths As clsDirectories
        Public advancedsettings As clsAdvancedSettings
        Public mysurface As clsMySurfaces
        Public myDefaults As New clsDefaultValues(False)
        Public myLayers As clsACADLayers
        Public myCache As clsAutocadEntities
        Public dictionaryData As clsEntitiesManager
        Public drawingName As clsAutocadDrawingName
        Public updateShare As clsAddDataFolder1
        Public ardDictionary As New clsARDDictionary
        Public templateIDS As New clsTemplateIDs
        Public myU As New clsUnits
        Public AlignmentAnnotationEditCollection As New clsAlignmentAnnotationEditCollection
        Public randomtextmoves As New List(Of clsRandomMoveEntity)
        Public timingOutput As New List(Of String)
        Public baseTime As Integer
        Public drDepthCOnvert As Double
        Public drDefaultDiameter As String
        Public drDefaultClearance As String
        Public drPlanPlotConvert As Double
        Public drDefaultMMText As String
        Public drDefaultMetreText As String
        Public calledFromPluginInitialisation As Boolean
        Public drawingHasBeenSaved As Boolean
        Public ardFoldersExist As Boolean
        Public cSep As String
        Public logStartUpActions As Boolean
        Public ignoreAlignmentModifyEvent As Boolean
        Public alignmentWriteInProgress As Boolean
        Public AlignmentHasBeenModified As Boolean
        Public alignmentListCreated As Boolean
        Public intersectionsHaveBeenCalculated As Boolean
        Public disablePointMonitor As Boolean
        Public pointMonitorON As Boolean
        Public startUpCalled As Boolean
        Public mouseX As Double
        Public mouseY As Double
        Public _2ndDrawingRoadName As String

        ''' <summary>Drops the project data of the drawing left, for the active one.</summary>
        Public Sub resetforchangeindrawing()
            drawingName?.drawingHasChanged()
            filePaths = Nothing
        End Sub
    End Class

    ''' <summary>Drawing helpers on the active drawing.</summary>
    Public Class clsACW
        Private Shared ReadOnly Property Doc As Document
            Get
                Return Application.DocumentManager.MdiActiveDocument
            End Get
        End Property
        Public Shared Function drawingHasBeenSaved() As Boolean
            Return CInt(Application.GetSystemVariable("DWGTITLED")) = 1
        End Function
        Public Shared Function datafoldersmade() As Boolean
            Return drawingHasBeenSaved() AndAlso Directory.Exists(New clsDirectories().datafolder)
        End Function
        ''' <summary>True when an open drawing's file name ends with name.</summary>
        Public Shared Function drawingLoaded(name As String) As Boolean
            Return Application.DocumentManager.Any(Function(d) d.Name.EndsWith(name, StringComparison.OrdinalIgnoreCase))
        End Function
        Public Shared Function IsInModel() As Boolean
            Return True
        End Function
        Public Shared Function returnCurrentLayoutName() As String
            Return "Model"
        End Function
        ''' <summary>The object's xdata strings, slot 0 left empty; none gives an array of one.</summary>
        Public Shared Sub getXData(id As ObjectId, ByRef xdata As String(), ByRef dxfCode As Long, fixForLong As Boolean)
            Dim rb = id.GetObject(OpenMode.ForRead)?.XData
            If rb Is Nothing Then
                ReDim xdata(0)
                Exit Sub
            End If
            Dim values = rb.AsArray().Select(Function(v) Convert.ToString(v.Value)).ToList()
            values.Insert(0, "")
            xdata = values.ToArray()
        End Sub
        Public Shared Sub getBlockXY(id As ObjectId, ByRef x As Double, ByRef y As Double)
        End Sub
        Public Shared Sub getTextXY(id As ObjectId, ByRef x As Double, ByRef y As Double, ByRef text As String)
        End Sub
        Public Shared Function acadDWG() As BricscadApp.AcadDocument
            Return New BricscadApp.AcadDocument(Doc)
        End Function
        Public Shared Sub SetUpdateFlag()
        End Sub
        ''' <summary>The viewports drawn in the layout's block.</summary>
        Public Shared Function getViewports(db As Database, layoutBlockId As ObjectId, tr As Transaction) As ObjectIdCollection
            Dim space = CType(tr.GetObject(layoutBlockId, OpenMode.ForRead), BlockTableRecord)
            Return New ObjectIdCollection(space.Cast(Of ObjectId)().Where(Function(id) TypeOf id.GetObject(OpenMode.ForRead) Is Viewport))
        End Function
        Public Shared Sub createARDDrawBlock()
        End Sub
        Public Shared Sub updateDrawing()
        End Sub
        Public Shared Sub ontop()
        End Sub
    End Class

    Public Class clsAutocadDrawingName
        Public currentdwg As String
        Public Sub New(name As String)
            currentdwg = name
        End Sub
        ''' <summary>True when the active drawing is not the one the project data was set up for.</summary>
        Public Function checkIfDrawingHasChanged() As Boolean
            Return Application.DocumentManager.MdiActiveDocument.Name <> currentdwg
        End Function
        ''' <summary>The project data is now set up for the active drawing.</summary>
        Public Sub drawingHasChanged()
            currentdwg = Application.DocumentManager.MdiActiveDocument.Name
        End Sub
        Public Sub clearDrawingName()
            currentdwg = "???***"
        End Sub
    End Class

    Public Module modStandardRoutines
        Public Sub debugPrintException(ex As Exception)
            Console.Error.WriteLine("DBG " & ex.ToString())
        End Sub
        ''' <summary>True when the command is blocked here; none is.</summary>
        Public Function checkCommand(commandName As String) As Boolean
            Return False
        End Function
        Public Function PBFileExists(fileName As String) As Boolean
            Return File.Exists(fileName)
        End Function
        ''' <summary>The folder with one trailing separator.</summary>
        Public Function pbFixed(folder As String) As String
            If folder.EndsWith("\") OrElse folder.EndsWith("/") Then Return folder
            Return folder & Path.DirectorySeparatorChar
        End Function
        ''' <summary>Asks on the command line; the answer is the next input line (defaultValue when blank).</summary>
        Public Function myInputBox(prompt As String, defaultValue As Object, owner As Object) As String
            HostIO.WriteLine(prompt & " <" & Convert.ToString(defaultValue) & ">:")
            Dim answer = HostIO.ReadLine()
            Return If(String.IsNullOrEmpty(answer), Convert.ToString(defaultValue), answer)
        End Function
        Public Sub okMessage(message As String)
            MsgBox(message, MsgBoxStyle.OkOnly, "APIAlignmentSample")
        End Sub
        Public Sub displayFile(fileName As String)
            HostIO.WriteLine(File.ReadAllText(fileName))
        End Sub
        ''' <summary>Asks for a file to open in folder.</summary>
        Public Function oFD(folder As String, extension As String, filter As String, title As String) As String
            HostIO.WriteLine(title & " (" & filter & ", in " & folder & "):")
            Return If(HostIO.ReadLine(), "")
        End Function
    End Module
End Namespace

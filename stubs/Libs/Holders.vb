' Stand-in for the maker's ardLibraries: the data classes that the plug-in creates and hands round.
' Each keeps what its callers set and read; drawing and engine work is not done here.
Imports System.IO
Imports Bricscad.ApplicationServices
Imports Teigha.DatabaseServices

Namespace ardLibraries
    Partial Public Module modPublics
        Public belvetecTrans As New clsTranslation
        ''' <summary>The next command starts the project up again.</summary>
        Public Sub resetStartUp()
            If zdat IsNot Nothing Then zdat.startUpCalled = False
        End Sub
    End Module

    Public Enum GUIDSTuff
        guidpart1 = 1
    End Enum
    Public Enum PointHistoryBits
        Gripped = 2
    End Enum

    Public Class clsARDXDataID
        Public Shared Function enquireObjects() As String
            Return "ENQ|"
        End Function
        Public Shared Function roadLinesOR() As String
            Return "RLOR"
        End Function
    End Class

    Public Class clsTranslation
        Public Sub load(folder As String, reset As Boolean)
        End Sub
        Public Sub evaluateForm(form As Windows.Forms.Form, recurse As Boolean)
        End Sub
    End Class

    Public Class AJEBDPIScaling
        Public Shared Function ScaleValue(value As Integer) As Integer
            Return value
        End Function
        Public Shared Sub RescaleButtonImages(form As Windows.Forms.Form)
        End Sub
    End Class

    Public Class clsLogging
    End Class
    Public Class clsNotifications
    End Class
    Public Class clsIgnoreObjectModify
        Public Sub resetIgnoreSetting()
            If zdat IsNot Nothing Then zdat.ignoreAlignmentModifyEvent = False
        End Sub
    End Class
    Public Class clsACADLayers
    End Class
    Public Class clsUSFootConversion
    End Class
    Public Class clsSaveProcedure
        Public Sub saveDrawing()
        End Sub
    End Class
    ''' <summary>Reads the road and string numbers out of an overrule's xdata ("road|string|...").</summary>
    Public Class clsOverRulesDrawStrings
        Public roadNumber As Integer
        Public stringNumber As Integer
        Public Sub breakString(xdata As String)
            Dim parts = xdata.Split("|"c)
            If parts.Length > 1 Then Integer.TryParse(parts(1), roadNumber)
            If parts.Length > 2 Then Integer.TryParse(parts(2), stringNumber)
        End Sub
    End Class
    Public Class clsMyAlignment
        Public editAlignmentID As String
        Public Sub pointLocation(chainage As Double, offset As Double, ByRef x As Double, ByRef y As Double, ByRef angle As Double)
        End Sub
        Public Sub labelAlignment(temporary As Boolean, redraw As Boolean)
        End Sub
    End Class
    Public Class clsALignmentAnnotationEdit
        Public alignmentID As String
        Public chainage As Double
        Public delx As Double
        Public dely As Double
        Public dragged As Integer
        Public newAngle As Double
    End Class
    Public Class clsTemplateIDs
        Public Function returnStringName(stringNum As Integer) As String
            Return ""
        End Function
    End Class
    Public Class clsAlignmentAnnotationEditCollection
        Private ReadOnly edits As New List(Of clsALignmentAnnotationEdit)
        Public Function returnAnnotationEdit(alignmentId As String, chainage As Double, ByRef edit As clsALignmentAnnotationEdit) As Boolean
            Return False
        End Function
        Public Sub addAlignAnnoEdit(edit As clsALignmentAnnotationEdit)
            edits.Add(edit)
        End Sub
        Public Sub saveEdits()
        End Sub
    End Class

    Public Class clsAdvancedSettings
        Public chkLoadOnlyonARDCommand As Boolean
        ''' <summary>The same setting as chkLoadOnlyonARDCommand.</summary>
        Public Function onlyLoadOnARDCommand() As Boolean
            Return chkLoadOnlyonARDCommand
        End Function
        Public Sub readFromDisk()
        End Sub
    End Class

    Public Class clsPointMonitorSettings
        Public chkON As String = "0"
        Public chkToolTip As String = "0"
        Public chkTextDisplay As String = "0"
        Public cboPointMonItem1 As String = "None"
        Public cboPointMonItem2 As String = "None"
        Public cboPointMonItem3 As String = "None"
        Public cboPointMonItem4 As String = "None"
    End Class
    Public Class clsFileCopyTimesSettings
        Public cboCopyMethod As String = ""
    End Class
    Public Class clsDefaultValues
        Public pointMonitorSettings As New clsPointMonitorSettings
        Public FileCopyTimesSettings As New clsFileCopyTimesSettings
        Public mUnits As String = ""
        Public Sub New(imperial As Boolean)
        End Sub
        Public Sub readFromDisk(reader As clsMyFileRead)
        End Sub
    End Class
    Public Class clsMyFileRead
        Public Sub open(fileName As String)
        End Sub
    End Class

    ''' <summary>The project's surfaces: the folders under the data folder's dtm folder.</summary>
    Public Class clsMySurfaces
        Public Function count() As Integer
            Return Names().Count
        End Function
        Private list As New List(Of String)
        ''' <summary>Reads the surface names from the data folder.</summary>
        Public Sub makeSUrfaceList()
            list = Names()
        End Sub
        ''' <summary>The names read by makeSUrfaceList, comma separated.</summary>
        Public Function returnSurfaceList() As String
            Return String.Join(",", list)
        End Function
        Public Function surfaceNames() As List(Of String)
            Return Names()
        End Function
        Private Function Names() As List(Of String)
            Dim dtm = Path.Combine(New clsDirectories().datafolder, "dtm")
            If Not Directory.Exists(dtm) Then Return New List(Of String)
            Return Directory.GetDirectories(dtm).Where(Function(d) Not Path.GetFileName(d).Contains(".")).OrderBy(Function(d) Directory.GetLastWriteTime(d)).Select(Function(d) Path.GetFileName(d)).ToList()
        End Function
        ''' <summary>The surface's number from 1, or 0 when there is no such surface.</summary>
        Public Function findSurface(name As String) As Integer
            Return Names().FindIndex(Function(n) String.Equals(n, Trim(name), StringComparison.OrdinalIgnoreCase)) + 1
        End Function
        ''' <summary>The surface made last, or "" when there is none.</summary>
        Public Function returnlastSurface() As String
            Return If(Names().LastOrDefault(), "")
        End Function
        Public Sub drawOverRules()
        End Sub
        Public Sub redrawImportedLabels()
        End Sub
        Public Sub readInXml(fileName As String, warnings As List(Of String), units As clsUSFootConversion)
            VbMgdAcad2.Engine.Say("surfaces", "readInXml", {fileName})
        End Sub
    End Class

    Public Class clsMYAlignments
        Public tempAlignment As clsMyAlignment
        Public Sub createAlignmentList()
        End Sub
        Public Function findAlignment(name As String) As Integer
            Return -1
        End Function
        Public Function name(index As Integer) As String
            Return ""
        End Function
        Public Function GetAlignment(name As String, create As Boolean) As clsMyAlignment
            Return Nothing
        End Function
        Public Sub stationOffset(roadNum As Integer, x As Double, y As Double, ByRef chainage As Double, ByRef offset As Double, ByRef level As Double)
        End Sub
        Public Function nearestALignment(x As Double, y As Double, ByRef id As Integer, ByRef roadName As String, ByRef chainage As Double, ByRef offset As Double, tolerance As Double) As Boolean
            Return False
        End Function
        Public Function guidstuffCH(roadName As String, part As GUIDSTuff) As String
            Return ""
        End Function
        Public Function GetRenamedAlignments() As Dictionary(Of String, String)
            Return New Dictionary(Of String, String)
        End Function
        Public Sub UpdateC3DAlignmentID(obj As DBObject)
        End Sub
        Public Sub passInAmendedAlignments(id As ObjectId, name As String, change As String)
        End Sub
        Public Sub resetAmendedALignments()
        End Sub
    End Class

    Public Class clsReadHDFile
        Public Sub readAlignmentNames(fileName As String, names As List(Of String))
            VbMgdAcad2.Engine.Say("alignments", "readAlignmentNames", {fileName})
        End Sub
        Public Sub readHDFile(fileName As String, names As List(Of String), mode As Integer, a As Boolean, b As Boolean)
            VbMgdAcad2.Engine.Say("alignments", "readHDFile", {fileName, mode, a, b})
        End Sub
    End Class

    Public Class clsAlignAnnotateCompleteContainer
        Public isLocal As Boolean
        Public Sub readData()
        End Sub
        Public Function elementStyleName() As String
            Return "alignElementStyles.xml"
        End Function
        Public Function annotationStyleName() As String
            Return "alignAnnotationStyles.xml"
        End Function
    End Class

    Partial Public Class clsAutocadEntities
        Public Sub scanDrawing()
        End Sub
    End Class
    Public Class clsEntitiesManager
        Public Function findCacheAndENtity(dxfCode As Long, layout As String, kind As String, fixForLong As Boolean) As clsMyObjectModified
            Return Nothing
        End Function
    End Class

    ''' <summary>Notices when shared data folders changed since the last look.</summary>
    Public Class clsAddDataFolder1
        Public Sub readSharedFiles()
        End Sub
        Public Function timehaschanged() As Boolean
            Return False
        End Function
    End Class
End Namespace

Namespace VbMgdAcad2
    Public Module routines
        ''' <summary>Rebuilds the project's folder paths for the active drawing.</summary>
        Public Sub initialiseArdIntersection(options As Object)
            ardLibraries.zdat.filePaths = New ardLibraries.clsDirectories
        End Sub
        Public Sub regenerateDWG()
        End Sub
        Public Sub updateScreen()
        End Sub
        Public Sub checkDataFolder(create As Boolean)
        End Sub
        Public Sub runFormVideoLink(topic As String)
        End Sub
        Public Sub removeCogoPointHandlers()
        End Sub
        Public Sub deleteCOGOPointsObjects()
        End Sub
    End Module

    Public Module BELVETECUtilities
        Public currentDataPath As String = ""
        Public Sub computeDesignModels()
            Engine.Say("roads", "computeDesignModels", {})
        End Sub
        ''' <summary>The engine's design models: none are held here.</summary>
        Public Sub returnModelList(models As List(Of String), includeHidden As Boolean)
        End Sub
        ''' <summary>The engine's road strings: none are held here.</summary>
        Public Sub returnStringList(strings As List(Of String), includeHidden As Boolean)
        End Sub
        Public Function GetStringsIncludedInModel(model As String) As List(Of String)
            Return New List(Of String)
        End Function
        ''' <summary>The project's surfaces.</summary>
        Public Sub returnSurfaceList(surfaces As List(Of String), includeHidden As Boolean)
            surfaces.AddRange(New ardLibraries.clsMySurfaces().surfaceNames())
        End Sub
        Public Sub initCSD()
            Engine.Say("roads", "initCSD", {})
        End Sub
        Public Function GenerateGUID() As String
            Return Guid.NewGuid().ToString()
        End Function
    End Module

    Public Module BELVETECBatchEvents
        Public Sub redrawRoadsPlan()
        End Sub
        Public Sub recalcAllRoadObjects(options As Object)
        End Sub
        Public Sub rebuildDesignModels(options As Object, name As String)
        End Sub
    End Module

    Public Class clsCurrentRoad
        Public CurrentRoadNumber As Integer
    End Class
    Public Module Globals
        Public r As New clsCurrentRoad
        ''' <summary>The open model viewers.</summary>
        Public clsVisualisationCollection As New List(Of Object)
    End Module

    Public Class AJEBToolspaceManager
        Public Shared Sub UpdateCSDToolspaces()
            Engine.Say("roads", "UpdateCSDToolspaces", {})
        End Sub
    End Class

    Public Class PackModeSetting
        Public Shared PackModeOn As Boolean
    End Class
    Public Class BELVETECCogoPointManager
        Public Shared currentDataFolder As String = ""
    End Class
End Namespace

Namespace ardLibraries
    ''' <summary>Where a viewport sits on the sheet and what part of the model it shows.</summary>
    Public Class clsARDViewport
        Public cenxOnPaper As Double
        Public cenyOnPaper As Double
        Public WidthDrawingUnits As Double
        Public HeightDrawingUnits As Double
        Public drawingXModelMiddle As Double
        Public drawingYModelMiddle As Double
        Public TwistAngle As Double
        Public scaleP As Double
        Public USERmultiOffsetCornerx As Double
        Public USERmultiOffsetCornerY As Double
    End Class
End Namespace

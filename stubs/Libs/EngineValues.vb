' Stand-in for the road and drainage engines: the members whose value a caller reads, and the line
' that every engine member writes to the command line.
Imports System.Globalization
Imports Bricscad.ApplicationServices

Namespace VbMgdAcad2
    Public Module Engine
        Public Function Show(value As Object) As String
            If value Is Nothing Then Return "Nothing"
            If TypeOf value Is String Then Return """" & CStr(value) & """"
            If TypeOf value Is Boolean Then Return CStr(value)
            If TypeOf value Is Teigha.DatabaseServices.ObjectId Then Return CType(value, Teigha.DatabaseServices.ObjectId).Handle.ToString()
            If TypeOf value Is Collections.IEnumerable Then Return "[" & String.Join(", ", CType(value, Collections.IEnumerable).Cast(Of Object)().Select(Function(v) Show(v))) & "]"
            If TypeOf value Is IFormattable Then Return CType(value, IFormattable).ToString(Nothing, CultureInfo.InvariantCulture)
            Return value.GetType().Name
        End Function
        Public Sub Say(engineName As String, member As String, args As Object())
            If args Is Nothing Then args = {Nothing} ' a lone Nothing argument arrives as no array
            HostIO.WriteLine(engineName & "." & member & "(" & String.Join(", ", args.Select(Function(a) Show(a))) & ")")
        End Sub
    End Module

    Partial Public Class arduCommands
        ''' <summary>The engine's default road group.</summary>
        Public Sub returnroadnamegroup(ByRef groupName As String)
            Say("roads", "returnroadnamegroup", {})
            groupName = "Standard"
        End Sub
        Public Function isNewDataPath() As Boolean
            Say("roads", "isNewDataPath", {})
            Return False
        End Function
        Public Function countpoints(roadNum As Integer) As Integer
            Say("roads", "countpoints", {roadNum})
            Return 0
        End Function
        Public Function getalignformID() As Integer
            Say("roads", "getalignformID", {})
            Return 0
        End Function
        Public Function findRoadName(roadNum As Integer) As String
            Say("roads", "findRoadName", {roadNum})
            Return ""
        End Function
        ''' <summary>The engine holds no alignments: none matches its road's coordinates.</summary>
        Public Function coordinatesMatchAlignment(roadName As String) As Boolean
            Say("roads", "coordinatesMatchAlignment", {roadName})
            Return False
        End Function
        ''' <summary>The engine holds no roads: no name is found.</summary>
        Public Function drainFindRoad(roadName As String) As Integer
            Say("roads", "drainFindRoad", {roadName})
            Return -1
        End Function
    End Class
End Namespace

Namespace VbMgdAcad2
    ''' <summary>The quad-menu actions that the road engine runs.</summary>
    Public Enum AJEBQuadCommand
        AJEBQC_DDF
        AJEBQC_EDITCROSSSECTIONDATA
        AJEBQC_EDITKERBRETURN
        AJEBQC_EDITSURFACE
        AJEBQC_ENQUIRELEVEL
        AJEBQC_INSERTSECURVES
        AJEBQC_OPENMODELBUILDER
        AJEBQC_OPENVGE
        AJEBQC_REBUILDMODEL
        AJEBQC_REBUILDSURFACE
        AJEBQC_RESAMPLESTRING
        AJEBQC_SECTIONDESIGNDATA
        AJEBQC_TOGGLECONTOURS
        AJEBQC_TOGGLETRIANGLES
        AJEBQC_UPDATEPST
        AJEBQC_VIEWCS
        AJEBQC_WATERDROP
        DeleteAlignment
        editKnuckle
        editRoundabout
        plotCrossSection
        plotLongSection
        VolumeReport
    End Enum
End Namespace

Namespace ardDrainage
    Partial Public Class arduDrainageCommands
    End Class
End Namespace

' Stand-ins for the IFC libraries that no registry serves here: Xbim's road-part types and the
' maker's CSDIFCExport, which writes the IFC file (STEP text) itself.
Imports System.Drawing
Imports System.Globalization
Imports System.IO
Imports System.Text

Namespace Xbim.Ifc4x3.RoadDomain
    Public Enum IfcRoadPartTypeEnum
        BICYCLECROSSING
        BUS_STOP
        CARRIAGEWAY
        CENTRALISLAND
        CENTRALRESERVE
        HARDSHOULDER
        INTERSECTION
        LAYBY
        PARKINGBAY
        PASSINGBAY
        PEDESTRIAN_CROSSING
        RAILWAYCROSSING
        REFUGEISLAND
        ROADSEGMENT
        ROADSIDE
        ROADSIDEPART
        ROADWAYPLATEAU
        ROUNDABOUT
        SHOULDER
        SIDEWALK
        SOFTSHOULDER
        TOLLPLAZA
        TRAFFICISLAND
        TRAFFICLANE
        USERDEFINED
        NOTDEFINED
    End Enum
End Namespace

Namespace CSDIFCExport
    ''' <summary>How the road parts between a pair of codes are typed in the IFC file.</summary>
    Public Class RoadPartStyle
        Public Property CodePair As String
        Public Property DisplayName As String
        Public Property Side As String
        Public Property IfcType As Xbim.Ifc4x3.RoadDomain.IfcRoadPartTypeEnum
    End Class

    Public Class IFCExporter
        ''' <summary>Writes an IFC4X3 file: the project, its site, a road for the model with one
        ''' part a string, and one styled surface a ticked surface.</summary>
        Public Sub CreateIFC(projectName As String, siteName As String, filePath As String, modelName As String, strings As List(Of String), surfaces As Dictionary(Of String, Color), resolution As Double, progress As Object)
            Dim lines As New List(Of String)
            Dim n = 0
            Dim add = Function(entity As String) As String
                          n += 1
                          lines.Add("#" & n & "=" & entity & ";")
                          Return "#" & n
                      End Function
            Dim q = Function(value As String) "'" & If(value, "").Replace("'", "''") & "'"
            Dim project = add("IFCPROJECT('" & Guid.NewGuid().ToString("N").Substring(0, 22) & "',$," & q(projectName) & ",$,$,$,$,$,$)")
            Dim site = add("IFCSITE('" & Guid.NewGuid().ToString("N").Substring(0, 22) & "',$," & q(siteName) & ",$,$,$,$,$,.ELEMENT.,$,$,$,$,$)")
            add("IFCRELAGGREGATES('" & Guid.NewGuid().ToString("N").Substring(0, 22) & "',$,$,$," & project & ",(" & site & "))")
            Dim road = add("IFCROAD('" & Guid.NewGuid().ToString("N").Substring(0, 22) & "',$," & q(modelName) & ",$,$,$,$,$,.ELEMENT.,$)")
            add("IFCRELAGGREGATES('" & Guid.NewGuid().ToString("N").Substring(0, 22) & "',$,$,$," & site & ",(" & road & "))")
            For Each s In strings
                add("IFCROADPART('" & Guid.NewGuid().ToString("N").Substring(0, 22) & "',$," & q(s) & ",$,$,$,$,$,.PART.,.ROADSEGMENT.,.NOTDEFINED.)")
            Next
            For Each surface In surfaces
                Dim c = surface.Value
                Dim colour = add("IFCCOLOURRGB(" & q(surface.Key) & "," & Fraction(c.R) & "," & Fraction(c.G) & "," & Fraction(c.B) & ")")
                Dim shading = add("IFCSURFACESTYLESHADING(" & colour & ",0.)")
                add("IFCSURFACESTYLE(" & q(surface.Key) & ",.BOTH.,(" & shading & "))")
                add("IFCGEOGRAPHICELEMENT('" & Guid.NewGuid().ToString("N").Substring(0, 22) & "',$," & q(surface.Key) & ",$,$,$,$,$,.TERRAIN.)")
            Next
            Dim text As New StringBuilder
            text.AppendLine("ISO-10303-21;")
            text.AppendLine("HEADER;")
            text.AppendLine("FILE_DESCRIPTION(('ViewDefinition [Alignment-based Reference View]','Resolution " & resolution.ToString(CultureInfo.InvariantCulture) & "'),'2;1');")
            text.AppendLine("FILE_NAME(" & q(Path.GetFileName(filePath)) & ",'" & DateTime.Now.ToString("s", CultureInfo.InvariantCulture) & "',(''),(''),'','','');")
            text.AppendLine("FILE_SCHEMA(('IFC4X3_ADD2'));")
            text.AppendLine("ENDSEC;")
            text.AppendLine("DATA;")
            lines.ForEach(Sub(l) text.AppendLine(l))
            text.AppendLine("ENDSEC;")
            text.AppendLine("END-ISO-10303-21;")
            File.WriteAllText(filePath, text.ToString())
        End Sub

        Private Shared Function Fraction(value As Byte) As String
            Return (value / 255.0).ToString("0.###", CultureInfo.InvariantCulture)
        End Function
    End Class
End Namespace

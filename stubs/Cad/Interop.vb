' Stand-in for the CAD program's COM interop types (BricscadApp): a document wraps the open drawing.
Imports Bricscad.ApplicationServices

Namespace BricscadApp
    Public Class AcadDocument
        Private ReadOnly doc As Document
        Public Sub New(doc As Document)
            Me.doc = doc
        End Sub
        Public ReadOnly Property FullName As String
            Get
                Return doc.Name
            End Get
        End Property
        Public Function GetVariable(name As String) As Object
            Return Application.GetSystemVariable(name)
        End Function
        Public Sub SetVariable(name As String, value As Object)
            Application.SetSystemVariable(name, value)
        End Sub
        Public Sub Save()
            doc.Save()
        End Sub
    End Class
End Namespace

Namespace BricscadApp
    ''' <summary>A drawing's lightweight polyline (a Teigha Polyline) seen through the COM interface.</summary>
    Public Class AcadLWPolyline
        Public ReadOnly Entity As Teigha.DatabaseServices.Polyline
        Public Sub New(entity As Teigha.DatabaseServices.Polyline)
            Me.Entity = entity
        End Sub
        Public Property Layer As String
            Get
                Return Entity.Layer
            End Get
            Set(value As String)
                Entity.Layer = value
            End Set
        End Property
        Public Sub Delete()
            Entity.Erase()
        End Sub
        ''' <summary>Offsets the closed polyline by distance (positive to the left of its direction),
        ''' joining the offset edges at their intersections; the copy goes into the same space.</summary>
        Public Function Offset(distance As Double) As Object
            ' Every polyline is taken as closed with straight edges here. The first and last
            ' vertices are offset as a corner, and the copy is always closed and keeps only the
            ' layer. The CAD program keeps an open polyline open, follows arcs and copies the
            ' other properties too.
            Dim pts = Entity.Points
            Dim n = pts.Count
            Dim moved As New List(Of Teigha.Geometry.Point3d)
            For i = 0 To n - 1
                Dim a0 = pts((i - 1 + n) Mod n), a1 = pts(i), b1 = pts((i + 1) Mod n)
                Dim p = Shift(a0, a1, distance), q = Shift(a1, b1, distance)
                moved.Add(Intersect(p.Item1, p.Item2, q.Item1, q.Item2))
            Next
            Dim copy As New Teigha.DatabaseServices.Polyline With {.Closed = True, .Layer = Entity.Layer, .Points = moved}
            Entity.Owner.AppendEntity(copy)
            Return New Object() {New AcadLWPolyline(copy)}
        End Function
        Private Shared Function Shift(a As Teigha.Geometry.Point3d, b As Teigha.Geometry.Point3d, d As Double) As Tuple(Of Teigha.Geometry.Point3d, Teigha.Geometry.Point3d)
            Dim len = Math.Sqrt((b.X - a.X) ^ 2 + (b.Y - a.Y) ^ 2)
            Dim nx = -(b.Y - a.Y) / len * d, ny = (b.X - a.X) / len * d
            Return Tuple.Create(New Teigha.Geometry.Point3d(a.X + nx, a.Y + ny, 0), New Teigha.Geometry.Point3d(b.X + nx, b.Y + ny, 0))
        End Function
        Private Shared Function Intersect(p1 As Teigha.Geometry.Point3d, p2 As Teigha.Geometry.Point3d, q1 As Teigha.Geometry.Point3d, q2 As Teigha.Geometry.Point3d) As Teigha.Geometry.Point3d
            Dim d = (p2.X - p1.X) * (q2.Y - q1.Y) - (p2.Y - p1.Y) * (q2.X - q1.X)
            If Math.Abs(d) < 0.000000001 Then Return p2
            Dim t = ((q1.X - p1.X) * (q2.Y - q1.Y) - (q1.Y - p1.Y) * (q2.X - q1.X)) / d
            Return New Teigha.Geometry.Point3d(p1.X + t * (p2.X - p1.X), p1.Y + t * (p2.Y - p1.Y), 0)
        End Function
    End Class
End Namespace

' Stand-in for the CAD program's drawing entities (Teigha.DatabaseServices): each keeps the
' geometry it is given; nothing is drawn.
Imports Teigha.Geometry

Namespace Teigha.DatabaseServices
    Partial Public Class Entity
        ''' <summary>
        ''' Empty here. In the CAD program this call gives the entity the database's current layer,
        ''' color, linetype and similar defaults.
        ''' </summary>
        Public Sub SetDatabaseDefaults()
        End Sub
    End Class

    Public Class Surface
        Inherits Entity
        Public Property Source As Entity
        ''' <summary>A surface over the profile entity (a face, region or closed curve).</summary>
        Public Shared Function CreateFrom(profile As Entity) As Surface
            Return New Surface With {.Source = profile}
        End Function
    End Class
End Namespace

Namespace Teigha.DatabaseServices
    Public Enum LineWeight
        LineWeight000 = 0
    End Enum
    Public Enum Poly3dType
        SimplePoly = 0
    End Enum
    Public Enum DwgVersion
        Current = 0
    End Enum
    Public Enum FileOpenMode
        OpenForReadAndReadShare = 1
    End Enum
    Public Enum DuplicateRecordCloning
        Replace = 2
        MangleName = 5
    End Enum

    Public Class IntegerCollection
        Inherits List(Of Integer)
    End Class

    ''' <summary>Source-to-copy ids of the last clone.</summary>
    Public Class IdMapping
        Public ReadOnly Property Pairs As New Dictionary(Of ObjectId, ObjectId)
    End Class

    Partial Public Class Entity
        ''' <summary>The entity's points, from which extents and transforms are worked out.</summary>
        Public Property Points As New List(Of Point3d)
        Public Property Owner As BlockTableRecord
        Public ReadOnly Property Id As ObjectId
            Get
                Return ObjectId
            End Get
        End Property
        ''' <summary>
        ''' Here the extents are only the box around Points, so a circle's radius or a polyline's
        ''' bulges are left out. In the CAD program the extents cover the drawn curve.
        ''' </summary>
        Public Overridable ReadOnly Property GeometricExtents As Extents3d
            Get
                If Points.Count = 0 Then Throw New InvalidOperationException("eInvalidExtents")
                Return Extents3d.Around(Points)
            End Get
        End Property
        Public Sub TransformBy(transform As Matrix3d)
            Points = Points.Select(Function(p) transform.Apply(p)).ToList()
        End Sub
        ''' <summary>A copy that belongs to no drawing yet.</summary>
        Public Function Clone() As Entity
            Dim copy = CType(MemberwiseClone(), Entity)
            copy.Detach()
            copy.Points = New List(Of Point3d)(Points)
            Return copy
        End Function
    End Class

    Public Class Line
        Inherits Entity
    End Class
    Public Class Circle
        Inherits Entity
    End Class
    Public Class Ellipse
        Inherits Entity
    End Class
    Public Class Spline
        Inherits Entity
    End Class
    Public Class Region
        Inherits Entity
    End Class
    Public Class Polyline2d
        Inherits Entity
    End Class

    Public Class Polyline
        Inherits Entity
        Public Property Closed As Boolean
        Public Sub New()
        End Sub
        Public Sub New(vertices As Integer)
        End Sub
        ''' <summary>
        ''' Bulge and widths are ignored here, so each segment stays straight. The CAD program keeps
        ''' them for each vertex.
        ''' </summary>
        Public Sub AddVertexAt(index As Integer, point As Point2d, bulge As Double, startWidth As Double, endWidth As Double)
            Points.Insert(index, New Point3d(point.X, point.Y, 0))
        End Sub
    End Class

    Public Class Polyline3d
        Inherits Entity
        Public Property Closed As Boolean
        Public Sub New()
        End Sub
        Public Sub New(type As Poly3dType, vertices As Point3dCollection, closed As Boolean)
            Points.AddRange(vertices)
            Me.Closed = closed
        End Sub
    End Class

    Public Class Face
        Inherits Entity
        Public Sub New()
        End Sub
        Public Sub New(p1 As Point3d, p2 As Point3d, p3 As Point3d, p4 As Point3d, edge1Visible As Boolean, edge2Visible As Boolean, edge3Visible As Boolean, edge4Visible As Boolean)
            Points.AddRange({p1, p2, p3, p4})
        End Sub
    End Class

    Public Class LoftOptions
    End Class

    Public Class Solid3d
        Inherits Entity
        Public Sub CreateLoftedSolid(crossSections As Entity(), guideCurves As Entity(), pathCurve As Entity, options As LoftOptions)
            ' Guide curves, path and options are ignored here, and no solid shape is built; the
            ' sections' points are only gathered together. The CAD program lofts a real solid
            ' through the sections.
            Points = crossSections.SelectMany(Function(c) c.Points).ToList()
        End Sub
    End Class

    Public Class PolyFaceMeshVertex
        Inherits Entity
        Public Sub New(position As Point3d)
            Points.Add(position)
        End Sub
    End Class
    Public Class FaceRecord
        Inherits Entity
        Public Sub New(vertex1 As Short, vertex2 As Short, vertex3 As Short, vertex4 As Short)
        End Sub
    End Class
    Public Class PolyFaceMesh
        Inherits Entity
        Public ReadOnly Property Faces As New List(Of FaceRecord)
        Public Sub AppendVertex(vertex As PolyFaceMeshVertex)
            Points.AddRange(vertex.Points)
        End Sub
        Public Sub AppendFaceRecord(face As FaceRecord)
            Faces.Add(face)
        End Sub
    End Class

    Public Class MeshFaceterData
        Public Property FaceterMeshType As Integer
        Public Property FaceterMaxEdgeLength As Double
    End Class
    Public Class MeshDataCollection
        Public Property VertexArray As New Point3dCollection
        Public Property FaceArray As New IntegerCollection
    End Class
    Public Class SubDMesh
        Inherits Entity
        Public Property Faces As New IntegerCollection
        ''' <summary>The entity's points as mesh vertices, one face over all of them.</summary>
        Public Shared Function GetObjectMesh(entity As Entity, faceter As MeshFaceterData) As MeshDataCollection
            Dim mesh As New MeshDataCollection
            mesh.VertexArray.AddRange(entity.Points)
            mesh.FaceArray.Add(entity.Points.Count)
            mesh.FaceArray.AddRange(Enumerable.Range(0, entity.Points.Count))
            Return mesh
        End Function
        Public Sub SetSubDMesh(vertices As Point3dCollection, faces As IntegerCollection, smoothLevel As Integer)
            Points = vertices.ToList()
            Me.Faces = faces
        End Sub
    End Class

    Public Class ViewportTableRecord
        Inherits SymbolTableRecord
        Public Property ViewDirection As New Vector3d(0, 0, 1)
    End Class
End Namespace

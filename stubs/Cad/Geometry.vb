' Stand-in for the CAD program's geometry and drawing-display API (Teigha.Geometry, Teigha.GraphicsInterface).
Namespace Teigha.Geometry
    Public Structure Point3d
        Public ReadOnly Property X As Double
        Public ReadOnly Property Y As Double
        Public ReadOnly Property Z As Double
        Public Sub New(x As Double, y As Double, z As Double)
            Me.X = x
            Me.Y = y
            Me.Z = z
        End Sub
    End Structure

    Public Structure Vector3d
        Public ReadOnly Property X As Double
        Public ReadOnly Property Y As Double
        Public ReadOnly Property Z As Double
        Public Sub New(x As Double, y As Double, z As Double)
            Me.X = x
            Me.Y = y
            Me.Z = z
        End Sub
        Public Shared ReadOnly Property XAxis As New Vector3d(1, 0, 0)
        Public Shared ReadOnly Property YAxis As New Vector3d(0, 1, 0)
        Public Shared ReadOnly Property ZAxis As New Vector3d(0, 0, 1)
        Public ReadOnly Property Length As Double
            Get
                Return Math.Sqrt(X * X + Y * Y + Z * Z)
            End Get
        End Property
        Public Function GetNormal() As Vector3d
            Return New Vector3d(X / Length, Y / Length, Z / Length)
        End Function
        Public Function CrossProduct(v As Vector3d) As Vector3d
            Return New Vector3d(Y * v.Z - Z * v.Y, Z * v.X - X * v.Z, X * v.Y - Y * v.X)
        End Function
        ''' <summary>A vector at right angles to this one.</summary>
        Public Function GetPerpendicularVector() As Vector3d
            Return If(Math.Abs(X) < Math.Abs(Z), CrossProduct(XAxis), CrossProduct(ZAxis))
        End Function
    End Structure

    ''' <summary>An affine transform: rows of a 4x4 matrix.</summary>
    Public Structure Matrix3d
        Private ReadOnly m As Double(,)
        ''' <summary>
        ''' Takes three rows of four values, with the fourth row (0 0 0 1) implied. The CAD
        ''' program's Matrix3d is built from all sixteen values of a 4x4 matrix.
        ''' </summary>
        Public Sub New(values As Double(,))
            m = values
        End Sub
        ''' <summary>
        ''' The CAD program has no such method on the matrix. It moves points with
        ''' Point3d.TransformBy instead.
        ''' </summary>
        Public Function Apply(p As Point3d) As Point3d
            Return New Point3d(m(0, 0) * p.X + m(0, 1) * p.Y + m(0, 2) * p.Z + m(0, 3), m(1, 0) * p.X + m(1, 1) * p.Y + m(1, 2) * p.Z + m(1, 3), m(2, 0) * p.X + m(2, 1) * p.Y + m(2, 2) * p.Z + m(2, 3))
        End Function
        Public Shared Function Scaling(factor As Double, center As Point3d) As Matrix3d
            Return New Matrix3d(New Double(,) {{factor, 0, 0, center.X * (1 - factor)}, {0, factor, 0, center.Y * (1 - factor)}, {0, 0, factor, center.Z * (1 - factor)}})
        End Function
        ''' <summary>Rotation by angle about an axis through center.</summary>
        Public Shared Function Rotation(angle As Double, axis As Vector3d, center As Point3d) As Matrix3d
            Dim u = axis.GetNormal()
            Dim c = Math.Cos(angle), s = Math.Sin(angle), t = 1 - c
            Dim r = New Double(,) {{t * u.X * u.X + c, t * u.X * u.Y - s * u.Z, t * u.X * u.Z + s * u.Y, 0}, {t * u.X * u.Y + s * u.Z, t * u.Y * u.Y + c, t * u.Y * u.Z - s * u.X, 0}, {t * u.X * u.Z - s * u.Y, t * u.Y * u.Z + s * u.X, t * u.Z * u.Z + c, 0}}
            For i = 0 To 2
                r(i, 3) = If(i = 0, center.X, If(i = 1, center.Y, center.Z)) - (r(i, 0) * center.X + r(i, 1) * center.Y + r(i, 2) * center.Z)
            Next
            Return New Matrix3d(r)
        End Function
        ''' <summary>Maps the first coordinate system (origin and axes) onto the second.</summary>
        Public Shared Function AlignCoordinateSystem(fromOrigin As Point3d, fromX As Vector3d, fromY As Vector3d, fromZ As Vector3d, toOrigin As Point3d, toX As Vector3d, toY As Vector3d, toZ As Vector3d) As Matrix3d
            Dim f = {fromX, fromY, fromZ}, t = {toX, toY, toZ}
            Dim r(2, 3) As Double
            For i = 0 To 2
                For j = 0 To 2
                    r(i, j) = Comp(t(0), i) * Comp(f(0), j) + Comp(t(1), i) * Comp(f(1), j) + Comp(t(2), i) * Comp(f(2), j)
                Next
            Next
            Dim moved = New Matrix3d(r).Apply(fromOrigin)
            r(0, 3) = toOrigin.X - moved.X
            r(1, 3) = toOrigin.Y - moved.Y
            r(2, 3) = toOrigin.Z - moved.Z
            Return New Matrix3d(r)
        End Function
        Private Shared Function Comp(v As Vector3d, i As Integer) As Double
            Return If(i = 0, v.X, If(i = 1, v.Y, v.Z))
        End Function
    End Structure

    Public Class Point3dCollection
        Inherits List(Of Point3d)
    End Class

    Public Structure Extents3d
        Public ReadOnly Property MinPoint As Point3d
        Public ReadOnly Property MaxPoint As Point3d
        Public Sub New(minPoint As Point3d, maxPoint As Point3d)
            Me.MinPoint = minPoint
            Me.MaxPoint = maxPoint
        End Sub
        Public Shared Function Around(points As IEnumerable(Of Point3d)) As Extents3d
            Return New Extents3d(New Point3d(points.Min(Function(p) p.X), points.Min(Function(p) p.Y), points.Min(Function(p) p.Z)), New Point3d(points.Max(Function(p) p.X), points.Max(Function(p) p.Y), points.Max(Function(p) p.Z)))
        End Function
    End Structure

    Public Structure Point2d
        Public ReadOnly Property X As Double
        Public ReadOnly Property Y As Double
        Public Sub New(x As Double, y As Double)
            Me.X = x
            Me.Y = y
        End Sub
    End Structure
End Namespace

Namespace Teigha.GraphicsInterface
    Public Class WorldDraw
    End Class
End Namespace

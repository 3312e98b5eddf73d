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

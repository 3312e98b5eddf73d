' Stand-in for the maker's ardLibraries: polyline helpers and the entity cache that draws into the
' active drawing, the drawing's dictionary listing and the survey triangle reader.
Imports System.IO
Imports Bricscad.ApplicationServices
Imports BricscadApp
Imports Teigha.DatabaseServices
Imports Teigha.Geometry

Namespace ardLibraries
    Public Class clsPolyGeometryIP
        Public x As Double
        Public y As Double
    End Class

    ''' <summary>A polygon's points; Area is signed (positive anticlockwise).</summary>
    Public Class clsPoly
        Private ReadOnly points As New List(Of Point3d)
        Public Sub AddPoints(x As Double, y As Double, z As Double, label As String)
            points.Add(New Point3d(x, y, z))
        End Sub
        Public Function Area() As Double
            Dim sum = 0.0
            For i = 0 To points.Count - 1
                Dim a = points(i), b = points((i + 1) Mod points.Count)
                sum += a.X * b.Y - b.X * a.Y
            Next
            Return sum / 2
        End Function
    End Class

    Public Class clsAutocadPolyLine
        Public isClosed As Boolean
        Public ReadOnly points As New List(Of Point3d)
        Public Sub addNextPoint(x As Double, y As Double)
            points.Add(New Point3d(x, y, 0))
        End Sub
        ''' <summary>Drops a last point that repeats the first.</summary>
        Public Sub forceclose()
            If points.Count > 1 AndAlso points.First().Equals(points.Last()) Then points.RemoveAt(points.Count - 1)
            isClosed = True
        End Sub
    End Class

    Public Class clsMyObjectCollection
        Public updatePolyLines As Boolean
        Public ReadOnly polylines As New List(Of clsAutocadPolyLine)
    End Class

    Partial Public Class clsAutocadEntities
        ''' <summary>Draws the collection's polylines into model space on the layer.</summary>
        Public Sub addEntities(layer As String, temporary As Boolean, weight As LineWeight, objects As clsMyObjectCollection)
            Dim db = Application.DocumentManager.MdiActiveDocument.Database
            Using tr = db.TransactionManager.StartTransaction()
                Dim space = CType(tr.GetObject(CType(tr.GetObject(db.BlockTableId, OpenMode.ForRead), BlockTable)(BlockTableRecord.ModelSpace), OpenMode.ForWrite), BlockTableRecord)
                For Each pl In objects.polylines
                    Dim entity As New Polyline With {.Layer = layer, .Closed = pl.isClosed, .Points = New List(Of Point3d)(pl.points)}
                    space.AppendEntity(entity)
                    HostIO.WriteLine("Polyline " & entity.Handle.ToString() & " drawn on layer " & layer & ".")
                Next
                tr.Commit()
            End Using
        End Sub
    End Class

    Partial Public Module modPublics
        Public profilePlotHeadingClearance As Double
        Public saveResultsToCheckingFolder As Boolean
        Public compareResults As Boolean

        ''' <summary>The polyline picked on the command line (its handle), or Nothing.</summary>
        Public Function getPickFirstPolyline(prompt As String) As AcadLWPolyline
            Dim picked = Application.DocumentManager.MdiActiveDocument.Editor.GetEntity(New Bricscad.EditorInput.PromptEntityOptions(prompt) With {.RejectMessage = "Not a polyline."})
            If picked.Status <> Bricscad.EditorInput.PromptStatus.OK Then Return Nothing
            Dim entity = TryCast(picked.ObjectId.GetObject(OpenMode.ForRead), Polyline)
            Return If(entity Is Nothing, Nothing, New AcadLWPolyline(entity))
        End Function

        ''' <summary>A working copy of the polyline on a temporary layer; layerName is the original's layer.</summary>
        Public Function fixpolyloops(polyline As AcadLWPolyline, ByRef layerName As String) As AcadLWPolyline
            layerName = polyline.Layer
            Dim copy = CType(polyline.Entity.Clone(), Polyline)
            copy.Layer = "ARD_TEMP"
            polyline.Entity.Owner.AppendEntity(copy)
            Return New AcadLWPolyline(copy)
        End Function

        ''' <summary>The polyline's vertices.</summary>
        Public Sub polyToCoords(polyline As AcadLWPolyline, geometry As List(Of clsPolyGeometryIP), arcStep As Double, tolerance As Double)
            For Each p In polyline.Entity.Points
                geometry.Add(New clsPolyGeometryIP With {.x = p.X, .y = p.Y})
            Next
        End Sub
    End Module

    Public Module modEnums
        Public Enum pipesEnumNew
            pipeWater
            pipeWastewater
        End Enum
    End Module

    ''' <summary>Converts lengths for the drawing's units.</summary>
    Public Class clsUnits
        ''' <summary>The metric value, or the imperial one in an imperial project.</summary>
        Public Function Value(metric As Double, imperial As Double) As Double
            Return If(zdat.myDefaults IsNot Nothing AndAlso zdat.myDefaults.mUnits = "Imperial", imperial, metric)
        End Function
    End Class

    Public Class clsEntityDictionary
        ''' <summary>Writes the drawing's named-objects dictionary entries on the command line.</summary>
        Public Sub listNODEntries()
            Dim db = Application.DocumentManager.MdiActiveDocument.Database
            For Each entry In CType(db.NamedObjectsDictionaryId.GetObject(OpenMode.ForRead), DBDictionary)
                HostIO.WriteLine(entry.Key & " : " & entry.Value.GetObject(OpenMode.ForRead).GetType().Name)
            Next
        End Sub
    End Class

    ''' <summary>Reads a survey triangle file (one triangle a line: x,y,z of three corners).</summary>
    Public Class clsReadMXTriangles
        Public ReadOnly triangles As New List(Of Point3d())
        Public Sub New(fileName As String)
            For Each line In File.ReadAllLines(fileName)
                Dim v = line.Split({","c, " "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries).Select(Function(t) Val(t)).ToArray()
                If v.Length >= 9 Then triangles.Add({New Point3d(v(0), v(1), v(2)), New Point3d(v(3), v(4), v(5)), New Point3d(v(6), v(7), v(8))})
            Next
            HostIO.WriteLine("Read " & triangles.Count & " triangles from " & fileName & ".")
        End Sub
    End Class
End Namespace

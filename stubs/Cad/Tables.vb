' Stand-in for the CAD program's database API (Teigha.DatabaseServices): blocks (model and paper
' space), layers, layouts and viewports, kept while the drawing is open.
Imports Teigha.Geometry

Namespace Teigha.DatabaseServices
    Public Class ObjectIdCollection
        Inherits List(Of ObjectId)
        Public Sub New()
        End Sub
        Public Sub New(ids As IEnumerable(Of ObjectId))
            MyBase.New(ids)
        End Sub
    End Class

    Public Class BlockTableRecord
        Inherits SymbolTableRecord
        Implements IEnumerable(Of ObjectId)
        Public Const ModelSpace As String = "*Model_Space"
        Public Const PaperSpace As String = "*Paper_Space"
        Friend ReadOnly Entities As New List(Of Entity)
        Public Property LayoutId As ObjectId
        Public Function AppendEntity(entity As Entity) As ObjectId
            entity.BlockName = Name
            Entities.Add(entity)
            If entity.Database Is Nothing Then Database.AddObject(entity)
            Return entity.ObjectId
        End Function
        Public Function GetEnumerator() As IEnumerator(Of ObjectId) Implements IEnumerable(Of ObjectId).GetEnumerator
            Return Entities.Where(Function(e) Not e.IsErased).Select(Function(e) e.ObjectId).ToList().GetEnumerator()
        End Function
        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    Public Class BlockTable
        Inherits SymbolTable
    End Class

    Public Class LayerTableRecord
        Inherits SymbolTableRecord
        Public Property IsFrozen As Boolean
        Public Property IsOff As Boolean
    End Class

    Public Class LayerTable
        Inherits SymbolTable
    End Class

    Public Class Layout
        Inherits DBObject
        Public Property LayoutName As String
        Public Property BlockTableRecordId As ObjectId
    End Class

    Public Class Viewport
        Inherits Entity
        Public Property CenterPoint As Point3d
        Public Property Width As Double
        Public Property Height As Double
        Public Property ViewCenter As Point2d
        Public Property TwistAngle As Double
        Public Property [On] As Boolean
        Public ReadOnly Property FrozenLayers As New List(Of ObjectId)
        Public Sub FreezeLayersInViewport(layerIds As IEnumerator)
            While layerIds.MoveNext()
                FrozenLayers.Add(CType(layerIds.Current, ObjectId))
            End While
        End Sub
    End Class

    ''' <summary>The layouts of the active drawing.</summary>
    Public Class LayoutManager
        Implements IDisposable
        Public Shared ReadOnly Property Current As LayoutManager
            Get
                Return New LayoutManager
            End Get
        End Property
        Public Property CurrentLayout As String = "Model"
        ''' <summary>The layout's id, or a null id when the drawing has no layout of that name.</summary>
        Public Function GetLayoutId(name As String) As ObjectId
            Dim db = Bricscad.ApplicationServices.Application.DocumentManager.MdiActiveDocument.Database
            Dim layouts = CType(db.LayoutDictionaryId.Target, DBDictionary)
            Return If(layouts.Contains(name), layouts.GetAt(name), ObjectId.Null)
        End Function
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Partial Public Class Database
        Public ReadOnly Property BlockTableId As ObjectId
        Public ReadOnly Property LayerTableId As ObjectId
        Public ReadOnly Property LayoutDictionaryId As ObjectId

        ''' <summary>A new drawing's tables: model and paper space, layer 0 and the layouts.</summary>
        Private Sub MakeTables()
            Dim blocks As New BlockTable
            blocks.Attach(Me)
            _BlockTableId = blocks.ObjectId
            Dim layers As New LayerTable
            layers.Attach(Me)
            _LayerTableId = layers.ObjectId
            layers.Add(New LayerTableRecord With {.Name = "0"})
            Dim layouts As New DBDictionary
            layouts.Attach(Me)
            _LayoutDictionaryId = layouts.ObjectId
            For Each pair In {({"Model", BlockTableRecord.ModelSpace}), ({"Layout1", BlockTableRecord.PaperSpace})}
                Dim space As New BlockTableRecord With {.Name = pair(1)}
                blocks.Add(space)
                Dim layout As New Layout With {.LayoutName = pair(0), .BlockTableRecordId = space.ObjectId}
                layouts.SetAt(pair(0), layout)
                space.LayoutId = layout.ObjectId
            Next
        End Sub
    End Class
End Namespace

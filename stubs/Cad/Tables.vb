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
        Public ReadOnly Property IsLayout As Boolean
            Get
                Return Not LayoutId.IsNull
            End Get
        End Property
        Public ReadOnly Property IsAnonymous As Boolean
            Get
                ' Any name starting with * counts as anonymous here, so *Model_Space and
                ' *Paper_Space do too. In the CAD program, layout blocks are not anonymous.
                Return Name.StartsWith("*")
            End Get
        End Property
        ''' <summary>
        ''' There is no check here that the block is open for write. An entity already in a database
        ''' is listed again rather than rejected, where the CAD program throws eAlreadyInDb.
        ''' </summary>
        Public Function AppendEntity(entity As Entity) As ObjectId
            entity.BlockName = Name
            entity.Owner = Me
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
    End Class

    Public Class LayerTable
        Inherits SymbolTable
    End Class

    Public Class Layout
        Inherits DBObject
        Public Property LayoutName As String
        Public Property BlockTableRecordId As ObjectId
        ''' <summary>Takes the other layout's settings (its plot settings); the name and block stay.</summary>
        Public Sub CopyFrom(other As Layout)
        End Sub
    End Class

    Public Class Viewport
        Inherits Entity
        Public Property CenterPoint As Point3d
        Public Property Width As Double
        Public Property Height As Double
        Public Property ViewCenter As Point2d
        Public Property TwistAngle As Double
        Public Property [On] As Boolean
        Public Property Locked As Boolean
        Public Property CustomScale As Double = 1.0
        Public Property ViewHeight As Double = 1.0
        Public Property ViewDirection As New Vector3d(0, 0, 1)
        Public Property Number As Integer = 2
        ''' <summary>The viewport's outline on the sheet.</summary>
        Public Overrides ReadOnly Property GeometricExtents As Extents3d
            Get
                Return New Extents3d(New Point3d(CenterPoint.X - Width / 2, CenterPoint.Y - Height / 2, 0), New Point3d(CenterPoint.X + Width / 2, CenterPoint.Y + Height / 2, 0))
            End Get
        End Property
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
        ''' <summary>The layout's id, or a null id when the drawing has no layout of that name.</summary>
        Public Function GetLayoutId(name As String) As ObjectId
            Dim layouts = CType(HostApplicationServices.WorkingDatabase.LayoutDictionaryId.Target, DBDictionary)
            Return If(layouts.Contains(name), layouts.GetAt(name), ObjectId.Null)
        End Function
        ''' <summary>Adds a layout, with its own paper-space block, to the working drawing.</summary>
        Public Function CreateLayout(name As String) As ObjectId
            ' The paper-space block is named after the layout here. The CAD program numbers its
            ' extra paper-space blocks *Paper_Space0, *Paper_Space1 and so on.
            Return HostApplicationServices.WorkingDatabase.AddLayout(name, "*Paper_Space" & name)
        End Function
        ''' <summary>The viewport clipped by the entity, or a null id when none is.</summary>
        Public Function GetNonRectangularViewportIdFromClipId(clipId As ObjectId) As ObjectId
            ' Always a null id here, even for an entity that does clip a viewport. The CAD program
            ' returns that viewport's id.
            Return ObjectId.Null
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
            AddLayout("Model", BlockTableRecord.ModelSpace)
            AddLayout("Layout1", BlockTableRecord.PaperSpace)
        End Sub

        Friend Function AddLayout(name As String, blockName As String) As ObjectId
            Dim space As New BlockTableRecord With {.Name = blockName}
            CType(BlockTableId.Target, BlockTable).Add(space)
            Dim layout As New Layout With {.LayoutName = name, .BlockTableRecordId = space.ObjectId}
            CType(LayoutDictionaryId.Target, DBDictionary).SetAt(name, layout)
            space.LayoutId = layout.ObjectId
            Return layout.ObjectId
        End Function

        ''' <summary>Copies objects of this database (blocks with their entities, or entities) into the owner, which may be in another.</summary>
        Public Sub WblockCloneObjects(ids As ObjectIdCollection, ownerId As ObjectId, mapping As IdMapping, cloning As DuplicateRecordCloning, deferTranslation As Boolean)
            Dim owner = ownerId.Target
            For Each id In ids
                If id.Database IsNot Me Then Throw New InvalidOperationException("eWrongDatabase: the objects to clone belong to another database.")
                If TypeOf id.Target Is BlockTableRecord Then
                    Dim source = CType(id.Target, BlockTableRecord)
                    Dim table = CType(owner, BlockTable)
                    Dim name = source.Name
                    If table.Has(name) Then
                        If cloning = DuplicateRecordCloning.Replace Then table.Records.RemoveAll(Function(r) String.Equals(r.Name, name, StringComparison.OrdinalIgnoreCase)) Else name = "$0$" & name
                    End If
                    Dim copy As New BlockTableRecord With {.Name = name}
                    table.Add(copy)
                    For Each e In source.Entities
                        copy.AppendEntity(e.Clone())
                    Next
                    ' Only the block's own pair is recorded here. The CAD program's mapping also
                    ' pairs each cloned entity inside the block with its copy.
                    mapping.Pairs(id) = copy.ObjectId
                ElseIf TypeOf id.Target Is Entity Then
                    mapping.Pairs(id) = CType(owner, BlockTableRecord).AppendEntity(CType(id.Target, Entity).Clone())
                End If
            Next
        End Sub
    End Class
End Namespace

Namespace Teigha.DatabaseServices
    Partial Public Class Database
        ' Layers, blocks, layouts and entities in the drawing file: "Y<tab>layer", "B<tab>block", "L<tab>layout<tab>block",
        ' "E<tab>block<tab>type<tab>layer<tab>name=value;...<tab>x,y,z;...<tab>handle[<tab>code=value...]" (plain properties,
        ' points, handle, then each xdata value in a field of its own, e.g. "1001=CSD<tab>1000=DELTRI|1").
        ''' <summary>The entity with this handle in any block, or Nothing.</summary>
        Public Function FindEntity(handle As Long) As Entity
            Return CType(BlockTableId.Target, BlockTable).Records.OfType(Of BlockTableRecord)().SelectMany(Function(b) b.Entities).FirstOrDefault(Function(e) e.Handle.Value = handle AndAlso Not e.IsErased)
        End Function

        Private Sub WriteBlocks(sb As Text.StringBuilder)
            Dim inv = Globalization.CultureInfo.InvariantCulture
            Dim blocks = CType(BlockTableId.Target, BlockTable).Records.OfType(Of BlockTableRecord)().Where(Function(b) Not b.IsErased).ToList()
            For Each y In CType(LayerTableId.Target, LayerTable).Records.Where(Function(r) Not r.IsErased)
                sb.Append("Y" & vbTab & y.Name & vbLf)
            Next
            For Each b In blocks
                sb.Append("B" & vbTab & b.Name & vbLf)
            Next
            For Each entry In CType(LayoutDictionaryId.Target, DBDictionary).Items
                sb.Append("L" & vbTab & entry.Key & vbTab & CType(CType(entry.Value, Layout).BlockTableRecordId.Target, BlockTableRecord).Name & vbLf)
            Next
            For Each b In blocks
                For Each e In b.Entities.Where(Function(x) Not x.IsErased)
                    ' Only readable, writable primitive and string properties are saved. Values
                    ' such as a viewport's CenterPoint, ViewCenter and ViewDirection, and any enum
                    ' property, are lost on reopening, while a real drawing file keeps them.
                    Dim props = e.GetType().GetProperties().Where(Function(p) p.CanWrite AndAlso p.CanRead AndAlso p.GetIndexParameters().Length = 0 AndAlso (p.PropertyType.IsPrimitive OrElse p.PropertyType Is GetType(String)) AndAlso p.Name <> "Layer" AndAlso p.Name <> "BlockName")
                    sb.Append("E" & vbTab & b.Name & vbTab & e.GetType().FullName & vbTab & e.Layer & vbTab &
                              String.Join(";", props.Select(Function(p) p.Name & "=" & Convert.ToString(p.GetValue(e), inv))) & vbTab &
                              String.Join(";", e.Points.Select(Function(p) p.X.ToString("R", inv) & "," & p.Y.ToString("R", inv) & "," & p.Z.ToString("R", inv))) & vbTab & e.Handle.ToString() &
                              If(e.XData Is Nothing, "", String.Concat(e.XData.Select(Function(v) vbTab & v.TypeCode & "=" & Convert.ToString(v.Value, inv)))) & vbLf)
                Next
            Next
        End Sub

        Private Sub ReadBlockLine(parts As String())
            Dim inv = Globalization.CultureInfo.InvariantCulture
            Dim table = CType(BlockTableId.Target, BlockTable)
            Select Case parts(0)
                Case "Y"
                    Dim layers = CType(LayerTableId.Target, LayerTable)
                    If Not layers.Has(parts(1)) Then layers.Add(New LayerTableRecord With {.Name = parts(1)})
                Case "B"
                    If Not table.Has(parts(1)) Then table.Add(New BlockTableRecord With {.Name = parts(1)})
                Case "L"
                    If Not CType(LayoutDictionaryId.Target, DBDictionary).Contains(parts(1)) Then AddLayout(parts(1), parts(2))
                Case "E"
                    Dim e = CType(Activator.CreateInstance(GetType(Database).Assembly.GetType(parts(2))), Entity)
                    e.Layer = parts(3)
                    For Each pair In parts(4).Split({";"c}, StringSplitOptions.RemoveEmptyEntries)
                        Dim kv = pair.Split("="c)
                        Dim p = e.GetType().GetProperty(kv(0))
                        p.SetValue(e, Convert.ChangeType(kv(1), p.PropertyType, inv))
                    Next
                    For Each xyz In parts(5).Split({";"c}, StringSplitOptions.RemoveEmptyEntries)
                        Dim c = xyz.Split(","c).Select(Function(v) Double.Parse(v, inv)).ToArray()
                        e.Points.Add(New Point3d(c(0), c(1), c(2)))
                    Next
                    CType(table(parts(1)).Target, BlockTableRecord).AppendEntity(e)
                    If parts.Length > 6 Then e.KeepHandle(Convert.ToInt64(parts(6), 16))
                    If parts.Length > 7 Then e.XData = New ResultBuffer(parts.Skip(7).Select(Function(f) New TypedValue(CInt(f.Split("="c)(0)), f.Substring(f.IndexOf("="c) + 1))).ToArray())
            End Select
        End Sub
    End Class
End Namespace

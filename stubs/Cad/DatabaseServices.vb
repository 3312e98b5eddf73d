' Stand-in for the CAD program's database API (Teigha.DatabaseServices): a drawing's objects, its
' named-objects dictionary of Xrecords, the RegApp table and the object events, saved to and read
' from the drawing's path in a plain text format of this stand-in's own.
Imports System.IO
Imports System.Text
Imports Teigha.Runtime

Namespace Teigha.DatabaseServices
    Public Enum OpenMode
        ForRead = 0
        ForWrite = 1
        ForNotify = 2
    End Enum

    Public Enum DxfCode
        Text = 1
        XTextString = 3
        Bool = 290
        BinaryChunk = 310
        Comment = 999
        ExtendedDataAsciiString = 1000
        ExtendedDataRegAppName = 1001
        ExtendedDataInteger16 = 1070
        ExtendedDataInteger32 = 1071
    End Enum

    Public Enum FindFileHint
        [Default] = 0
    End Enum

    Public Structure Handle
        Public ReadOnly Value As Long
        Public Sub New(value As Long)
            Me.Value = value
        End Sub
        Public Overrides Function ToString() As String
            Return Value.ToString("X")
        End Function
    End Structure

    Public Structure ObjectId
        Friend ReadOnly Target As DBObject
        Friend Sub New(target As DBObject)
            Me.Target = target
        End Sub
        Public Shared ReadOnly Property Null As ObjectId
            Get
                Return New ObjectId(Nothing)
            End Get
        End Property
        Public ReadOnly Property IsNull As Boolean
            Get
                Return Target Is Nothing
            End Get
        End Property
        Public ReadOnly Property IsErased As Boolean
            Get
                Return Target IsNot Nothing AndAlso Target.IsErased
            End Get
        End Property
        Public ReadOnly Property Handle As Handle
            Get
                Return If(Target Is Nothing, New Handle(0), Target.Handle)
            End Get
        End Property
        Public ReadOnly Property Database As Database
            Get
                Return Target?.Database
            End Get
        End Property
        ''' <summary>
        ''' In this stub the mode is ignored and the object comes back even when erased, unlike the
        ''' real ObjectId.GetObject, which opens the object in the given mode through the top
        ''' transaction and refuses an erased one.
        ''' </summary>
        Public Function GetObject(mode As OpenMode) As DBObject
            Return Target
        End Function
        Public Shared Operator =(a As ObjectId, b As ObjectId) As Boolean
            Return a.Target Is b.Target
        End Operator
        Public Shared Operator <>(a As ObjectId, b As ObjectId) As Boolean
            Return a.Target IsNot b.Target
        End Operator
        Public Overrides Function ToString() As String
            Return "(" & Handle.Value & ")"
        End Function
    End Structure

    Public Class DBObject
        Inherits RXObject
        Private _handle As Long
        Public ReadOnly Property Database As Database
        Public ReadOnly Property IsErased As Boolean
        Public Property XData As ResultBuffer

        ''' <summary>The handle the object had when its drawing was saved.</summary>
        Friend Sub KeepHandle(value As Long)
            _handle = value
            Database.HandleAtLeast(value)
        End Sub
        Friend Sub Detach()
            _Database = Nothing
            _handle = 0
        End Sub
        Friend Sub Attach(db As Database)
            _Database = db
            _handle = db.NextHandle()
        End Sub
        Public ReadOnly Property ObjectId As ObjectId
            Get
                Return New ObjectId(Me)
            End Get
        End Property
        Public ReadOnly Property Handle As Handle
            Get
                Return New Handle(_handle)
            End Get
        End Property
        ''' <summary>
        ''' The body is empty here, whereas the real UpgradeOpen switches an object opened for read
        ''' to write access; so calling it adds nothing to a transaction's opened list, and Commit
        ''' raises no ObjectModified for that object.
        ''' </summary>
        Public Sub UpgradeOpen()
        End Sub
        Public Sub [Erase]()
            [Erase](True)
        End Sub
        Public Sub [Erase](erasing As Boolean)
            _IsErased = erasing
            If Database IsNot Nothing Then Database.OnErased(Me, erasing)
        End Sub
    End Class

    Partial Public Class Entity
        Inherits DBObject
        Public Property Layer As String = "0"
        Public Property BlockName As String = "*Model_Space"
    End Class

    Public Structure FullSubentityPath
        Public ReadOnly ObjectIds As ObjectId()
        Public Function GetObjectIds() As ObjectId()
            Return ObjectIds
        End Function
    End Structure

    Public Class AnnotationScale
        Public Property Scale As Double = 1.0
    End Class

    Public Class Mline
        Inherits Entity
    End Class

    Public Class Xrecord
        Inherits DBObject
        Public Property Data As ResultBuffer
    End Class

    Public Class DBDictionaryEntry
        Public ReadOnly Property Key As String
        Public ReadOnly Property Value As ObjectId
        Friend Sub New(key As String, value As ObjectId)
            Me.Key = key
            Me.Value = value
        End Sub
    End Class

    Public Class DBDictionary
        Inherits DBObject
        Implements IEnumerable(Of DBDictionaryEntry)
        Friend ReadOnly Items As New SortedDictionary(Of String, DBObject)(StringComparer.OrdinalIgnoreCase)

        Private Sub Prune()
            For Each k In Items.Where(Function(p) p.Value.IsErased).Select(Function(p) p.Key).ToList()
                Items.Remove(k)
            Next
        End Sub
        Public Function Contains(key As String) As Boolean
            Prune()
            Return Items.ContainsKey(key)
        End Function
        Public Function GetAt(key As String) As ObjectId
            Prune()
            If Not Items.ContainsKey(key) Then Throw New KeyNotFoundException(key)
            Return Items(key).ObjectId
        End Function
        Public Function SetAt(key As String, value As DBObject) As ObjectId
            Items(key) = value
            If Database IsNot Nothing AndAlso value.Database Is Nothing Then Database.AddObject(value)
            Return value.ObjectId
        End Function
        Public Sub Remove(key As String)
            Items.Remove(key)
        End Sub
        Public ReadOnly Property Count As Integer
            Get
                Prune()
                Return Items.Count
            End Get
        End Property
        Public Function GetEnumerator() As IEnumerator(Of DBDictionaryEntry) Implements IEnumerable(Of DBDictionaryEntry).GetEnumerator
            Prune()
            Return Items.Select(Function(p) New DBDictionaryEntry(p.Key, p.Value.ObjectId)).ToList().GetEnumerator()
        End Function
        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    Public Class SymbolTableRecord
        Inherits DBObject
        Public Property Name As String
    End Class

    Public Class RegAppTableRecord
        Inherits SymbolTableRecord
    End Class

    Public Class SymbolTable
        Inherits DBObject
        Implements IEnumerable(Of ObjectId)
        Friend ReadOnly Records As New List(Of SymbolTableRecord)
        Public Function Has(name As String) As Boolean
            Return Records.Any(Function(r) String.Equals(r.Name, name, StringComparison.OrdinalIgnoreCase) AndAlso Not r.IsErased)
        End Function
        Public Function Add(record As SymbolTableRecord) As ObjectId
            Records.Add(record)
            If record.Database Is Nothing Then Database.AddObject(record)
            Return record.ObjectId
        End Function
        Default Public ReadOnly Property Item(name As String) As ObjectId
            Get
                Return Records.First(Function(r) String.Equals(r.Name, name, StringComparison.OrdinalIgnoreCase)).ObjectId
            End Get
        End Property
        Public Function GetEnumerator() As IEnumerator(Of ObjectId) Implements IEnumerable(Of ObjectId).GetEnumerator
            Return Records.Where(Function(r) Not r.IsErased).Select(Function(r) r.ObjectId).ToList().GetEnumerator()
        End Function
        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    Public Class RegAppTable
        Inherits SymbolTable
    End Class

    Public Structure TypedValue
        Public ReadOnly Property TypeCode As Short
        Public ReadOnly Property Value As Object
        Public Sub New(typeCode As Integer, value As Object)
            Me.TypeCode = CShort(typeCode)
            Me.Value = value
        End Sub
        Public Overrides Function ToString() As String
            Return "(" & TypeCode & "," & Convert.ToString(Value) & ")"
        End Function
    End Structure

    Public Class ResultBuffer
        Implements IEnumerable(Of TypedValue), IDisposable
        Private ReadOnly values As New List(Of TypedValue)
        Public Sub New()
        End Sub
        Public Sub New(ParamArray values As TypedValue())
            Me.values.AddRange(values)
        End Sub
        Public Sub Add(value As TypedValue)
            values.Add(value)
        End Sub
        Public Function AsArray() As TypedValue()
            Return values.ToArray()
        End Function
        ''' <summary>
        ''' Disposing does nothing in this stub, while the real ResultBuffer frees its native
        ''' buffer.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
        Public Function GetEnumerator() As IEnumerator(Of TypedValue) Implements IEnumerable(Of TypedValue).GetEnumerator
            Return values.GetEnumerator()
        End Function
        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return values.GetEnumerator()
        End Function
    End Class

    Public Class ObjectEventArgs
        Inherits EventArgs
        Public ReadOnly Property DBObject As DBObject
        Public Sub New(obj As DBObject)
            DBObject = obj
        End Sub
    End Class

    Public Class ObjectErasedEventArgs
        Inherits ObjectEventArgs
        Public ReadOnly Property Erased As Boolean
        Public Sub New(obj As DBObject, erased As Boolean)
            MyBase.New(obj)
            Me.Erased = erased
        End Sub
    End Class

    Public Delegate Sub ObjectEventHandler(sender As Object, e As ObjectEventArgs)
    Public Delegate Sub ObjectErasedEventHandler(sender As Object, e As ObjectErasedEventArgs)

    Public Class Transaction
        Implements IDisposable
        Private ReadOnly db As Database
        Private ReadOnly opened As New List(Of DBObject)
        Private committed As Boolean
        Friend Sub New(db As Database)
            Me.db = db
        End Sub
        Public Function GetObject(id As ObjectId, mode As OpenMode) As DBObject
            Return GetObject(id, mode, False)
        End Function
        Public Function GetObject(id As ObjectId, mode As OpenMode, openErased As Boolean) As DBObject
            If id.IsNull Then Throw New ArgumentNullException("id")
            If id.IsErased And Not openErased Then Throw New InvalidOperationException("eWasErased")
            If mode = OpenMode.ForWrite AndAlso Not opened.Contains(id.Target) Then opened.Add(id.Target)
            Return id.Target
        End Function
        Public Sub AddNewlyCreatedDBObject(obj As DBObject, add As Boolean)
            If add AndAlso obj.Database Is Nothing Then db.AddObject(obj)
            opened.Remove(obj)
        End Sub
        Public Sub Commit()
            committed = True
            For Each o In opened
                If Not o.IsErased Then db.OnModified(o)
            Next
        End Sub
        ''' <summary>
        ''' Abort is empty here, so changes made inside the transaction stay; the real Abort rolls
        ''' them back.
        ''' </summary>
        Public Sub Abort()
        End Sub
        ''' <summary>
        ''' Disposing an uncommitted transaction undoes nothing here, unlike the real API, where it
        ''' aborts the transaction.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class TransactionManager
        Private ReadOnly db As Database
        Friend Sub New(db As Database)
            Me.db = db
        End Sub
        Public Function StartTransaction() As Transaction
            Return New Transaction(db)
        End Function
        Public Function GetObject(id As ObjectId, mode As OpenMode, openErased As Boolean) As DBObject
            Return New Transaction(db).GetObject(id, mode, openErased)
        End Function
    End Class

    Public Class HostApplicationServices
        Public Shared ReadOnly Property Current As New HostApplicationServices
        Private Shared working As Database
        ''' <summary>The drawing that new layouts go to: the active one unless set.</summary>
        Public Shared Property WorkingDatabase As Database
            Get
                Return If(working, Bricscad.ApplicationServices.Application.DocumentManager.MdiActiveDocument.Database)
            End Get
            Set(value As Database)
                working = value
            End Set
        End Property
        ''' <summary>
        ''' This stub returns a fixed key, whereas the real property gives the host product's own
        ''' registry root.
        ''' </summary>
        Public ReadOnly Property RegistryProductRootKey As String = "Software\CadHost\Product"
        ''' <summary>Finds a drawing's own file: a database's file name is its full path.</summary>
        Public Function FindFile(fileName As String, db As Database, hint As FindFileHint) As String
            ' This stub looks only at the given database's own file and the literal path, unlike
            ' the real FindFile, which also searches the host's support paths.
            If db IsNot Nothing AndAlso Path.GetFileName(db.Filename) = Path.GetFileName(fileName) Then Return db.Filename
            If File.Exists(fileName) Then Return Path.GetFullPath(fileName)
            Throw New FileNotFoundException(fileName)
        End Function
    End Class

    Partial Public Class Database
        Implements IDisposable
        Private handleSeed As Long = &H100
        Public ReadOnly Property TransactionManager As TransactionManager
        Public ReadOnly Property NamedObjectsDictionaryId As ObjectId
        Public ReadOnly Property RegAppTableId As ObjectId
        Public Property Filename As String = ""
        Public Property Cannoscale As New AnnotationScale

        Public Event ObjectAppended As ObjectEventHandler
        Public Event ObjectModified As ObjectEventHandler
        Public Event ObjectErased As ObjectErasedEventHandler
        Public Event ObjectReappended As ObjectEventHandler
        Public Event ObjectUnappended As ObjectEventHandler

        ''' <summary>
        ''' Both arguments are ignored, so every database starts with the named-objects dictionary,
        ''' the RegApp table holding "ACAD" and what MakeTables adds, even where the real API would
        ''' build an empty database to be filled by ReadDwgFile.
        ''' </summary>
        Public Sub New(buildDefaultDrawing As Boolean, noDocument As Boolean)
            Me.New()
        End Sub
        Public Sub New()
            _TransactionManager = New TransactionManager(Me)
            Dim nod As New DBDictionary
            nod.Attach(Me)
            _NamedObjectsDictionaryId = nod.ObjectId
            Dim regApps As New RegAppTable
            regApps.Attach(Me)
            _RegAppTableId = regApps.ObjectId
            regApps.Add(New RegAppTableRecord With {.Name = "ACAD"})
            MakeTables()
        End Sub

        Friend Sub HandleAtLeast(value As Long)
            handleSeed = Math.Max(handleSeed, value)
        End Sub
        Friend Function NextHandle() As Long
            handleSeed += 1
            Return handleSeed
        End Function
        Friend Sub AddObject(obj As DBObject)
            obj.Attach(Me)
            RaiseEvent ObjectAppended(Me, New ObjectEventArgs(obj))
        End Sub
        Friend Sub OnModified(obj As DBObject)
            RaiseEvent ObjectModified(Me, New ObjectEventArgs(obj))
        End Sub
        Friend Sub OnErased(obj As DBObject, erased As Boolean)
            RaiseEvent ObjectErased(Me, New ObjectErasedEventArgs(obj, erased))
        End Sub

        ' File format, one item a line: "R<tab>name" a RegApp; "X<tab>path" an Xrecord at a
        ' dictionary path (keys joined by "/") followed by its values, each "V<tab>code<tab>kind<tab>data".
        Public Sub SaveAs(fileName As String, version As DwgVersion)
            ' The version is ignored: this stub writes only its own text format, not a DWG file of
            ' the requested version.
            SaveAs(fileName)
        End Sub
        Public Sub ReadDwgFile(fileName As String, share As FileShare, allowConversion As Boolean, password As String)
            ' The share mode, conversion flag and password are ignored, and only this stub's text
            ' format can be read, not a real DWG.
            ReadDwgFile(fileName)
        End Sub
        Public Sub ReadDwgFile(fileName As String, mode As FileOpenMode, allowConversion As Boolean, password As String)
            ReadDwgFile(fileName)
        End Sub
        Public Sub SaveAs(fileName As String)
            ' Unlike the real SaveAs, which writes a binary DWG file, this writes lines of text
            ' that only ReadDwgFile here can read back.
            Dim sb As New StringBuilder("CADSTUB-DWG 1" & vbLf)
            For Each r In CType(RegAppTableId.Target, RegAppTable).Records.Where(Function(x) Not x.IsErased)
                sb.Append("R" & vbTab & r.Name & vbLf)
            Next
            WriteDictionary(sb, CType(NamedObjectsDictionaryId.Target, DBDictionary), "")
            WriteBlocks(sb)
            File.WriteAllText(fileName, sb.ToString())
            Filename = Path.GetFullPath(fileName)
        End Sub

        Private Shared Sub WriteDictionary(sb As StringBuilder, dict As DBDictionary, prefix As String)
            For Each entry In dict.Items.Where(Function(p) Not p.Value.IsErased)
                Dim p = prefix & entry.Key
                If TypeOf entry.Value Is DBDictionary Then
                    sb.Append("D" & vbTab & p & vbLf)
                    WriteDictionary(sb, CType(entry.Value, DBDictionary), p & "/")
                ElseIf TypeOf entry.Value Is Xrecord Then
                    sb.Append("X" & vbTab & p & vbLf)
                    Dim data = CType(entry.Value, Xrecord).Data
                    If data Is Nothing Then Continue For
                    For Each tv In data
                        sb.Append("V" & vbTab & tv.TypeCode & vbTab & EncodeValue(tv.Value) & vbLf)
                    Next
                End If
            Next
        End Sub

        Private Shared Function EncodeValue(v As Object) As String
            If TypeOf v Is Byte() Then Return "H" & vbTab & Convert.ToBase64String(CType(v, Byte()))
            If TypeOf v Is Boolean Then Return "B" & vbTab & CStr(If(CBool(v), 1, 0))
            If TypeOf v Is Short OrElse TypeOf v Is Integer OrElse TypeOf v Is Long Then Return "I" & vbTab & CLng(v).ToString(Globalization.CultureInfo.InvariantCulture)
            If TypeOf v Is Double OrElse TypeOf v Is Single Then Return "F" & vbTab & CDbl(v).ToString("R", Globalization.CultureInfo.InvariantCulture)
            Return "S" & vbTab & Convert.ToBase64String(Encoding.UTF8.GetBytes(Convert.ToString(v)))
        End Function

        Private Shared Function DecodeValue(kind As String, data As String) As Object
            Select Case kind
                Case "H" : Return Convert.FromBase64String(data)
                Case "B" : Return data = "1"
                Case "I" : Return Long.Parse(data, Globalization.CultureInfo.InvariantCulture)
                Case "F" : Return Double.Parse(data, Globalization.CultureInfo.InvariantCulture)
                Case Else : Return Encoding.UTF8.GetString(Convert.FromBase64String(data))
            End Select
        End Function

        Public Sub ReadDwgFile(fileName As String)
            Dim lines = File.ReadAllLines(fileName)
            ' A file whose first line lacks the header is rejected; a real DWG file is rejected
            ' too, since this stub cannot parse it.
            If lines.Length = 0 OrElse Not lines(0).StartsWith("CADSTUB-DWG") Then Throw New InvalidDataException("Not a drawing: " & fileName)
            Dim regApps = CType(RegAppTableId.Target, RegAppTable)
            Dim current As Xrecord = Nothing
            For Each line In lines.Skip(1)
                Dim parts = line.Split(ControlChars.Tab)
                Select Case parts(0)
                    Case "R"
                        If Not regApps.Has(parts(1)) Then regApps.Add(New RegAppTableRecord With {.Name = parts(1)})
                    Case "D"
                        Container(parts(1), True)
                    Case "X"
                        current = New Xrecord With {.Data = New ResultBuffer()}
                        Dim keys = parts(1).Split("/"c)
                        Container(String.Join("/", keys.Take(keys.Length - 1)), False).SetAt(keys.Last(), current)
                    Case "V"
                        current.Data.Add(New TypedValue(CInt(parts(1)), DecodeValue(parts(2), parts(3))))
                    Case "Y", "B", "L", "E"
                        ReadBlockLine(parts)
                End Select
            Next
            Filename = Path.GetFullPath(fileName)
        End Sub

        Private Function Container(path As String, createLast As Boolean) As DBDictionary
            Dim dict = CType(NamedObjectsDictionaryId.Target, DBDictionary)
            If path = "" Then Return dict
            For Each key In path.Split("/"c)
                If Not dict.Contains(key) Then dict.SetAt(key, New DBDictionary)
                dict = CType(dict.GetAt(key).Target, DBDictionary)
            Next
            Return dict
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class
End Namespace

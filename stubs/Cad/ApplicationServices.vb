' Stand-in for the CAD program's application API (Bricscad.ApplicationServices): the open drawings,
' the active one, command events and dialogs.
Imports System.IO
Imports System.Windows.Forms
Imports Teigha.DatabaseServices

Namespace Bricscad.ApplicationServices
    ''' <summary>The host's command line: what is typed comes from In, what is shown goes to Out.</summary>
    Public Class HostIO
        Private Shared reader As TextReader = Console.In
        Public Shared Out As TextWriter = Console.Out
        Private Shared pending As String
        Private Shared ended As Boolean

        ''' <summary>Where typed lines come from; setting it starts afresh.</summary>
        Public Shared Property [In] As TextReader
            Get
                Return reader
            End Get
            Set(value As TextReader)
                reader = value
                pending = Nothing
                ended = False
            End Set
        End Property

        Public Shared Function PeekLine() As String
            If pending Is Nothing AndAlso Not ended Then
                pending = reader.ReadLine()
                If pending Is Nothing Then ended = True
            End If
            Return pending
        End Function
        Public Shared Function ReadLine() As String
            Dim line = PeekLine()
            pending = Nothing
            Return line
        End Function
        Public Shared Sub WriteLine(text As String)
            Out.WriteLine(text)
            Out.Flush()
        End Sub
    End Class

    Public Class Application
        Private Shared ReadOnly variables As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        Public Shared ReadOnly Property DocumentManager As New DocumentCollection

        Public Shared Sub ShowAlertDialog(message As String)
            ' This stub only writes the message to the output writer, whereas BricsCAD shows a
            ' modal alert box.
            HostIO.WriteLine("ALERT: " & message)
        End Sub

        ''' <summary>Shows the form under the display until it is closed (the host answers it).</summary>
        Public Shared Function ShowModalDialog(form As Form) As DialogResult
            HostIO.WriteLine("[dialog " & form.Name & ": " & form.Text & "]")
            Return form.ShowDialog()
        End Function
        Public Shared Function ShowModalDialog(owner As IWin32Window, form As Form) As DialogResult
            Return ShowModalDialog(form)
        End Function
        Public Shared Function ShowModalDialog(owner As IWin32Window, form As Form, persist As Boolean) As DialogResult
            ' The owner and persist arguments are ignored in this stub, whereas BricsCAD parents
            ' the form to the owner and, with persist, keeps its size and position.
            Return ShowModalDialog(form)
        End Function

        Public Shared Sub ShowModelessDialog(form As Form)
            ' This stub never displays the form and only writes a line naming it, whereas BricsCAD
            ' shows the window without blocking the caller.
            HostIO.WriteLine("[window " & form.Name & ": " & form.Text & "]")
        End Sub
        Public Shared Sub ShowModelessDialog(owner As IWin32Window, form As Form)
            ShowModelessDialog(form)
        End Sub

        Public Shared Sub SetSystemVariable(name As String, value As Object)
            variables(name) = value
        End Sub
        Public Shared Function GetSystemVariable(name As String) As Object
            Dim doc = DocumentManager.MdiActiveDocument
            Select Case name.ToUpperInvariant()
                Case "DWGTITLED" : Return CShort(If(doc IsNot Nothing AndAlso doc.IsTitled, 1, 0))
            End Select
            Dim value As Object = Nothing
            variables.TryGetValue(name, value)
            Return value
        End Function
    End Class

    Public Class DocumentLock
        Implements IDisposable
        ''' <summary>
        ''' Empty in this stub, so disposing the lock releases nothing, whereas in BricsCAD
        ''' disposing the lock returned by LockDocument unlocks the document.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class CommandEventArgs
        Inherits EventArgs
        Public ReadOnly Property GlobalCommandName As String
        Public Sub New(name As String)
            GlobalCommandName = name
        End Sub
    End Class
    Public Delegate Sub CommandEventHandler(sender As Object, e As CommandEventArgs)

    Public Class Document
        Public ReadOnly Property Name As String
        Public ReadOnly Property IsReadOnly As Boolean
        Public ReadOnly Property Database As New Database
        Public ReadOnly Property Editor As EditorInput.Editor
        Public ReadOnly Property TransactionManager As TransactionManager
            Get
                Return Database.TransactionManager
            End Get
        End Property
        Public Property IsTitled As Boolean
        ''' <summary>Strings sent to the command line, run by the host after the current command.</summary>
        Public ReadOnly Pending As New Queue(Of String)

        Public Event CommandWillStart As CommandEventHandler
        Public Event CommandEnded As CommandEventHandler

        Friend Sub New(fileName As String, forReadOnly As Boolean)
            Name = Path.GetFullPath(fileName)
            Editor = New EditorInput.Editor(Me)
            If File.Exists(Name) Then
                Database.ReadDwgFile(Name)
                IsTitled = True
                IsReadOnly = forReadOnly OrElse (File.GetAttributes(Name) And FileAttributes.ReadOnly) <> 0
            End If
        End Sub

        Public Function LockDocument() As DocumentLock
            Return New DocumentLock
        End Function
        Public Sub SendStringToExecute(command As String, activate As Boolean, wrapUpInactiveDoc As Boolean, echoCommand As Boolean)
            ' This stub only queues the string and ignores the three flags, whereas BricsCAD
            ' itself runs the string on the command line after the current command.
            Pending.Enqueue(command)
        End Sub
        ''' <summary>Host side: the events the program raises around a command.</summary>
        Public Sub OnCommandWillStart(name As String)
            RaiseEvent CommandWillStart(Me, New CommandEventArgs(name))
        End Sub
        Public Sub OnCommandEnded(name As String)
            RaiseEvent CommandEnded(Me, New CommandEventArgs(name))
        End Sub
        Public Sub Save()
            Database.SaveAs(Name)
            IsTitled = True
        End Sub
        ''' <summary>Host side: writes the drawing to another path, from then on its name.</summary>
        Public Sub SaveAs(fileName As String)
            _Name = Path.GetFullPath(fileName)
            Save()
        End Sub
        Public Sub CloseAndDiscard()
            Application.DocumentManager.Close(Me)
        End Sub
    End Class

    Public Class DocumentCollectionEventArgs
        Inherits EventArgs
        Public ReadOnly Property Document As Document
        Public Sub New(doc As Document)
            Document = doc
        End Sub
    End Class
    Public Delegate Sub DocumentCollectionEventHandler(sender As Object, e As DocumentCollectionEventArgs)

    Public Class DocumentCollection
        Implements IEnumerable(Of Document)
        Private ReadOnly docs As New List(Of Document)
        Private _active As Document

        Public Event DocumentActivated As DocumentCollectionEventHandler
        Public Event DocumentToBeDeactivated As DocumentCollectionEventHandler
        Public Event DocumentToBeDestroyed As DocumentCollectionEventHandler

        Public Property MdiActiveDocument As Document
            Get
                Return _active
            End Get
            Set(value As Document)
                If value Is _active Then Exit Property
                If _active IsNot Nothing Then RaiseEvent DocumentToBeDeactivated(Me, New DocumentCollectionEventArgs(_active))
                _active = value
                If value IsNot Nothing Then RaiseEvent DocumentActivated(Me, New DocumentCollectionEventArgs(value))
            End Set
        End Property

        ''' <summary>Opens a drawing from its path (a path with no file yet gives a new, unsaved
        ''' drawing that SAVE writes there) and makes it the active one.</summary>
        Public Function Open(fileName As String, forReadOnly As Boolean) As Document
            Dim doc As New Document(fileName, forReadOnly)
            docs.Add(doc)
            MdiActiveDocument = doc
            Return doc
        End Function
        Public Function Open(fileName As String) As Document
            Return Open(fileName, False)
        End Function

        ''' <summary>Host side: the drawing's window comes to the front (again).</summary>
        Public Sub Activate(doc As Document)
            _active = doc
            RaiseEvent DocumentActivated(Me, New DocumentCollectionEventArgs(doc))
        End Sub

        Friend Sub Close(doc As Document)
            RaiseEvent DocumentToBeDestroyed(Me, New DocumentCollectionEventArgs(doc))
            docs.Remove(doc)
            If _active Is doc Then
                _active = Nothing
                MdiActiveDocument = docs.LastOrDefault()
            End If
        End Sub

        Public Function GetEnumerator() As IEnumerator(Of Document) Implements IEnumerable(Of Document).GetEnumerator
            Return docs.ToList().GetEnumerator()
        End Function
        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class
End Namespace

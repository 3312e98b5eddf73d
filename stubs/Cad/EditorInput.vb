' Stand-in for the CAD program's command-line API (Bricscad.EditorInput): messages go to the host's
' output, prompts read the next line of its input.
Imports Bricscad.ApplicationServices
Imports Teigha.DatabaseServices
Imports Teigha.Geometry

Namespace Bricscad.EditorInput
    Public Enum PromptStatus
        OK = 5100
        Cancel = -5002
        [Error] = -5001
    End Enum

    Public Class PromptResult
        Public ReadOnly Property Status As PromptStatus
        Public ReadOnly Property StringResult As String
        Public Sub New(status As PromptStatus, text As String)
            Me.Status = status
            StringResult = text
        End Sub
    End Class

    Public Class PromptEntityOptions
        Public ReadOnly Property Message As String
        Public Property AllowNone As Boolean
        Public ReadOnly Property AllowedClasses As New List(Of Type)
        Public Property RejectMessage As String = ""
        Public Sub New(message As String)
            Me.Message = message
        End Sub
        Public Sub SetRejectMessage(message As String)
            RejectMessage = message
        End Sub
        Public Sub AddAllowedClass(type As Type, exactMatch As Boolean)
            ' The exactMatch flag is ignored: IsInstanceOfType in GetEntity always accepts derived
            ' classes too, which the real API does only when exactMatch is False.
            AllowedClasses.Add(type)
        End Sub
    End Class

    Public Class PromptEntityResult
        Inherits PromptResult
        Public ReadOnly Property ObjectId As ObjectId
        Public Sub New(status As PromptStatus, id As ObjectId)
            MyBase.New(status, "")
            ObjectId = id
        End Sub
    End Class

    Public Class PointMonitorContext
        Public Property RawPoint As Point3d
        Public Property History As Integer
        Public Function GetPickedEntities() As Teigha.DatabaseServices.FullSubentityPath()
            ' Always empty in this stub, whereas the real context gives the entities under the
            ' cursor.
            Return {}
        End Function
    End Class
    Public Class PointMonitorEventArgs
        Inherits EventArgs
        Public ReadOnly Property Context As New PointMonitorContext
        Public ReadOnly Property ToolTipText As New Text.StringBuilder
        Public Sub AppendToolTipText(text As String)
            ToolTipText.Append(text)
        End Sub
    End Class
    Public Delegate Sub PointMonitorEventHandler(sender As Object, e As PointMonitorEventArgs)

    Public Class SelectionAddedEventArgs
        Inherits EventArgs
    End Class

    Public Class Editor
        Public ReadOnly Property Document As Document
        Public Event PointMonitor As PointMonitorEventHandler
        Friend Sub New(doc As Document)
            Document = doc
            doc.Database.AddObject(activeView)
        End Sub

        Public Sub WriteMessage(message As String, ParamArray parameters As Object())
            Dim text = If(parameters Is Nothing OrElse parameters.Length = 0, message, String.Format(message, parameters))
            HostIO.WriteLine(text.Trim(ControlChars.Lf, ControlChars.Cr))
        End Sub


        Public ReadOnly Property ActiveViewportId As ObjectId
            Get
                Return activeView.ObjectId
            End Get
        End Property
        Private ReadOnly activeView As New ViewportTableRecord With {.Name = "*Active"}
        ''' <summary>
        ''' Empty here; the real call refreshes the tiled viewports from the database.
        ''' </summary>
        Public Sub UpdateTiledViewportsFromDatabase()
        End Sub
        Public Sub SwitchToPaperSpace()
            Application.SetSystemVariable("TILEMODE", 0)
        End Sub
        Public Sub SwitchToModelSpace()
            Application.SetSystemVariable("TILEMODE", 1)
        End Sub

        ''' <summary>Picks an entity: the answer is its handle (hex), blank to pick nothing.</summary>
        Public Function GetEntity(options As PromptEntityOptions) As PromptEntityResult
            ' Instead of picking with the mouse as the real GetEntity does, this reads a hex
            ' handle typed on the host's input.
            HostIO.WriteLine(options.Message.Trim())
            Dim line = HostIO.ReadLine()
            Dim handle As Long
            If String.IsNullOrWhiteSpace(line) OrElse Not Long.TryParse(line.Trim(), Globalization.NumberStyles.HexNumber, Nothing, handle) Then Return New PromptEntityResult(PromptStatus.Cancel, ObjectId.Null)
            Dim found = Document.Database.FindEntity(handle)
            If found Is Nothing OrElse (options.AllowedClasses.Count > 0 AndAlso Not options.AllowedClasses.Any(Function(t) t.IsInstanceOfType(found))) Then
                HostIO.WriteLine(If(found Is Nothing, "No entity has handle " & line.Trim() & ".", options.RejectMessage.Trim()))
                Return New PromptEntityResult(PromptStatus.Error, ObjectId.Null)
            End If
            Return New PromptEntityResult(PromptStatus.OK, found.ObjectId)
        End Function

        Public Sub Regen()
            ' Only a message is printed, whereas the real Regen redraws the drawing.
            HostIO.WriteLine("Regenerating model.")
        End Sub

        Public Function GetString(prompt As String) As PromptResult
            HostIO.WriteLine(prompt)
            Dim line = HostIO.ReadLine()
            Return If(line Is Nothing, New PromptResult(PromptStatus.Cancel, ""), New PromptResult(PromptStatus.OK, line))
        End Function
    End Class
End Namespace

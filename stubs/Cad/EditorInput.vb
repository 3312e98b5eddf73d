' Stand-in for the CAD program's command-line API (Bricscad.EditorInput): messages go to the host's
' output, prompts read the next line of its input.
Imports Bricscad.ApplicationServices
Imports Teigha.Geometry

Namespace Bricscad.EditorInput
    Public Enum PromptStatus
        OK = 5100
        Cancel = -5002
        None = 5000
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

    Public Class PointMonitorContext
        Public Property RawPoint As Point3d
        Public Property History As Integer
        Public Function GetPickedEntities() As Teigha.DatabaseServices.FullSubentityPath()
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
        End Sub

        Public Sub WriteMessage(message As String, ParamArray parameters As Object())
            Dim text = If(parameters Is Nothing OrElse parameters.Length = 0, message, String.Format(message, parameters))
            HostIO.WriteLine(text.Trim(ControlChars.Lf, ControlChars.Cr))
        End Sub

        ''' <summary>Host side: a cursor move over the drawing.</summary>
        Public Function MovePointer(x As Double, y As Double) As String
            Dim e As New PointMonitorEventArgs
            e.Context.RawPoint = New Point3d(x, y, 0)
            RaiseEvent PointMonitor(Me, e)
            Return e.ToolTipText.ToString()
        End Function

        Public Sub Regen()
            HostIO.WriteLine("Regenerating model.")
        End Sub

        Public Function GetString(prompt As String) As PromptResult
            HostIO.WriteLine(prompt)
            Dim line = HostIO.ReadLine()
            Return If(line Is Nothing, New PromptResult(PromptStatus.Cancel, ""), New PromptResult(PromptStatus.OK, line))
        End Function
    End Class
End Namespace

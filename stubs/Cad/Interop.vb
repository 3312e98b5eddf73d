' Stand-in for the CAD program's COM interop types (BricscadApp): a document wraps the open drawing.
Imports Bricscad.ApplicationServices

Namespace BricscadApp
    Public Class AcadDocument
        Private ReadOnly doc As Document
        Public Sub New(doc As Document)
            Me.doc = doc
        End Sub
        Public ReadOnly Property FullName As String
            Get
                Return doc.Name
            End Get
        End Property
        Public Function GetVariable(name As String) As Object
            Return Application.GetSystemVariable(name)
        End Function
        Public Sub SetVariable(name As String, value As Object)
            Application.SetSystemVariable(name, value)
        End Sub
        Public Sub Save()
            doc.Save()
        End Sub
    End Class
End Namespace

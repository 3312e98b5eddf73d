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
        Public Sub Save()
            doc.Save()
        End Sub
    End Class
End Namespace

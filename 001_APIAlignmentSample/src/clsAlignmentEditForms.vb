''' <summary>
''' The roads whose alignments were edited and wait for frmc3dalignedit to update them.
''' </summary>
Public Class clsAlignmentEditForms
    Public Shared roadsToUpdate As New List(Of String)

    Public Shared Sub clear()
        roadsToUpdate.Clear()
    End Sub
End Class

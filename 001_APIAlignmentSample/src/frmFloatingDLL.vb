''' <summary>
''' The floating window shown while the plot-sections drawing is loaded.
''' </summary>
Public Class frmFloatingDLL
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label1 As New Label With {.Location = New Point(12, 12), .Size = New Size(260, 20), .Text = "Plotting sections..."}

    Public Sub New()
        Name = "frmFloatingDLL"
        Text = "Civil Site Design"
        ClientSize = New Size(284, 44)
        Controls.Add(Label1)
    End Sub
End Class

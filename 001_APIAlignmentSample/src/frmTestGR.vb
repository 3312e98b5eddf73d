''' <summary>
''' The drawing test window opened by frmTestStuff's Draw button.
''' </summary>
Public Class frmTestGR
    Inherits System.Windows.Forms.Form

    Friend WithEvents cmdClose As New Button With {.Name = "cmdClose", .Location = New Point(197, 226), .Text = "Close", .DialogResult = DialogResult.Cancel}

    Public Sub New()
        Name = "frmTestGR"
        Text = "Graphics Test"
        ClientSize = New Size(284, 261)
        Controls.Add(cmdClose)
        CancelButton = cmdClose
    End Sub
End Class

''' <summary>
''' The notice shown when a command runs on a drawing opened read-only. Label2 shows the drawing;
''' CheckBox1 asks not to show the notice again.
''' </summary>
Public Class frmReadOnly
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label1 As New Label With {.Location = New Point(12, 12), .Size = New Size(360, 20), .Text = "This drawing is open read-only. Civil Site Design commands cannot change it:"}
    Friend WithEvents Label2 As New Label With {.Name = "Label2", .Location = New Point(12, 36), .Size = New Size(360, 20)}
    Friend WithEvents CheckBox1 As New CheckBox With {.Name = "CheckBox1", .Location = New Point(12, 64), .Size = New Size(360, 20), .Text = "Do not show this message again"}
    Friend WithEvents cmdOK As New Button With {.Name = "cmdOK", .Location = New Point(297, 92), .Text = "OK", .DialogResult = DialogResult.OK}

    Public Sub New()
        Name = "frmReadOnly"
        Text = "Read-only drawing"
        ClientSize = New Size(384, 124)
        Controls.AddRange({Label1, Label2, CheckBox1, cmdOK})
        AcceptButton = cmdOK
    End Sub
End Class

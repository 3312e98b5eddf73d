''' <summary>
''' Asked when a command runs on a drawing that is not yet a project: create the project, with its
''' data beside the drawing or packed into it (PackMode), or cancel (Cancelled).
''' </summary>
Public Class AJEBfrmNewCSAProject
    Inherits System.Windows.Forms.Form

    Public Cancelled As Boolean = True
    Public PackMode As Boolean

    Friend WithEvents lblInfo As New Label With {.Location = New Point(12, 12), .Size = New Size(360, 20), .Text = "This drawing is not yet a Civil Site Design project. Create one?"}
    Friend WithEvents optDataFolder As New RadioButton With {.Name = "optDataFolder", .Location = New Point(12, 40), .Size = New Size(360, 20), .Text = "Keep the project data in a folder beside the drawing", .Checked = True}
    Friend WithEvents optPackMode As New RadioButton With {.Name = "optPackMode", .Location = New Point(12, 64), .Size = New Size(360, 20), .Text = "Pack the project data into the drawing (pack mode)"}
    Friend WithEvents cmdOK As New Button With {.Name = "cmdOK", .Location = New Point(216, 96), .Text = "OK"}
    Friend WithEvents cmdCancel As New Button With {.Name = "cmdCancel", .Location = New Point(297, 96), .Text = "Cancel", .DialogResult = DialogResult.Cancel}

    Public Sub New()
        Name = "AJEBfrmNewCSAProject"
        Text = "New Civil Site Design Project"
        ClientSize = New Size(384, 128)
        Controls.AddRange({lblInfo, optDataFolder, optPackMode, cmdOK, cmdCancel})
        AcceptButton = cmdOK
        CancelButton = cmdCancel
    End Sub

    Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
        Cancelled = False
        PackMode = optPackMode.Checked
        DialogResult = DialogResult.OK
    End Sub
End Class

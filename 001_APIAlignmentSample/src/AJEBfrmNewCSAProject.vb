''' <summary>
''' Asked when a command runs on a drawing that is not yet a project: create the project, with its
''' data beside the drawing or packed into it (PackMode), or cancel (Cancelled).
''' </summary>
Public Class AJEBfrmNewCSAProject

    Public Cancelled As Boolean = True
    Public PackMode As Boolean

    Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
        Cancelled = False
        PackMode = optPackMode.Checked
        DialogResult = DialogResult.OK
    End Sub
End Class

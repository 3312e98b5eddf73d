''' <summary>
''' A data-storage message with a "don't show again" box; dontShowAgain holds the box when closed.
''' </summary>
Public Class AJEBfrmDataStorageMsg
    Inherits System.Windows.Forms.Form

    Public dontShowAgain As Boolean

    Friend WithEvents lblMessage As New Label With {.Name = "lblMessage", .Location = New Point(12, 12), .Size = New Size(400, 100)}
    Friend WithEvents chkDontShowAgain As New CheckBox With {.Name = "chkDontShowAgain", .Location = New Point(12, 120), .Size = New Size(300, 20), .Text = "Do not show this message again"}
    Friend WithEvents cmdOK As New Button With {.Name = "cmdOK", .Location = New Point(337, 118), .Text = "OK", .DialogResult = DialogResult.OK}

    Public Sub New(title As String, message As String)
        Name = "AJEBfrmDataStorageMsg"
        Text = title
        lblMessage.Text = message
        ClientSize = New Size(424, 152)
        Controls.AddRange({lblMessage, chkDontShowAgain, cmdOK})
        AcceptButton = cmdOK
    End Sub

    Private Sub AJEBfrmDataStorageMsg_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        dontShowAgain = chkDontShowAgain.Checked
    End Sub
End Class

''' <summary>
''' A data-storage message with a "don't show again" box; dontShowAgain holds the box when closed.
''' </summary>
Public Class AJEBfrmDataStorageMsg

    Public dontShowAgain As Boolean

    Public Sub New(title As String, message As String)

        ' This call is required by the designer.
        InitializeComponent()

        Text = title
        lblMessage.Text = message
    End Sub

    Private Sub AJEBfrmDataStorageMsg_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        dontShowAgain = chkDontShowAgain.Checked
    End Sub
End Class

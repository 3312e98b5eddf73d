''' <summary>
''' Confirmation dialog whose OK and Cancel buttons only set DialogResult, which closes a modally
''' shown form and returns that choice to its caller.
''' </summary>
Public Class frmHardwareAccel


    Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub frmHardwareAccel_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub
End Class

''' <summary>
''' Applies one level adjustment in two stages, roads then drainage, each run by its own button that
''' disables itself once started. The drainage stage reads a disabled roads button as the sign that
''' roads were done, and the close button only returns OK to the caller.
''' </summary>
Public Class frmAdjustDatum

    Private Sub cmdRoads_Click(sender As Object, e As EventArgs) Handles cmdRoads.Click

        If Not chkBackup.Checked Then
            MsgBox("Check that a backup has been made", , "Civil Site Design") : Exit Sub
        End If

        If Not chkCheck.Checked Then
            MsgBox("Check that comparison reports/plots have been made", , "Civil Site Design") : Exit Sub
        End If

        If Not chkAdjustSUrfaces.Checked Then
            MsgBox("Check that the C3D surfaces have been adjusted", , "Civil Site Design") : Exit Sub
        End If

        ' Val reads only the leading number and yields 0 for blank or non-numeric text, so such
        ' input is caught by the near-zero check below; for example, 0.00005 is also rejected.
        Dim dAdj As Double = Val(txtdAdjustment.Text)

        If Math.Abs(dAdj) < 0.0001 Then MsgBox("Please set a non zero adjustment amount", , "Civil Site Design") : Exit Sub

        cmdRoads.Enabled = False
        roads.adjustlevels(dAdj)

    End Sub


    Private Sub cmdCloseForm_Click(sender As Object, e As EventArgs) Handles cmdCloseForm.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub


    Private Sub cmdDrainage_Click(sender As Object, e As EventArgs) Handles cmdDrainage.Click

        ' An enabled roads button means the roads stage has not been started from this form, but
        ' the user may still choose to continue.
        If cmdRoads.Enabled = True Then
            Dim result As MsgBoxResult = MsgBox("Roads have not been adjusted.  Proceed anyway?", MsgBoxStyle.YesNo, "Civil Site Design")
            If result = MsgBoxResult.Yes Then
            Else
                Exit Sub
            End If
        End If

        Dim dAdj As Double = Val(txtdAdjustment.Text)

        If Math.Abs(dAdj) < 0.0001 Then MsgBox("Please set a non zero adjustment amount", , "Civil Site Design") : Exit Sub

        cmdDrainage.Enabled = False
        drains.adjustlevels(dAdj)

    End Sub

    Private Sub frmAdjustDatum_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

End Class

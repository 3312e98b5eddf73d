' Applies pending alignment edits when Update is pressed. Each road queued in
' clsAlignmentEditForms.roadsToUpdate whose coordinates no longer match its alignment goes to
' doalignmentmovedaupedate, and then the toolspaces are refreshed. Update and Cancel both close
' the form and clear the queue.
Imports System.Windows.Forms
Imports VbMgdAcad2
Imports ardLibraries

Public Class frmc3dalignedit

    Private Sub cmdUpdate_Click(sender As Object, e As EventArgs) Handles cmdUpdate.Click
        Dim sRoadName As String
        For Each sRoadName In clsAlignmentEditForms.roadsToUpdate
            If Not roads.coordinatesMatchAlignment(sRoadName) Then roads.doalignmentmovedaupedate(sRoadName, Nothing)
        Next

        AJEBToolspaceManager.UpdateCSDToolspaces()

        Me.Close()
        ' The queue is cleared only after the loop has finished reading it.
        clsAlignmentEditForms.clear()

    End Sub

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs)
        Me.Close()
        clsAlignmentEditForms.clear()
    End Sub

    Private Sub CMDMINIMISE_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub cmdrestore_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub frmc3dalignedit_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub
End Class

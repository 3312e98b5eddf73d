' Test form whose Test button runs each check the user ticks. The COM check shows the drawing
' name, the alignment check does nothing, and the surface check lists surfaces through
' clsMySurfaces. Draw opens frmTestGR, and Close dismisses this form with Cancel.
Imports Bricscad.ApplicationServices
Imports Bricscad.DatabaseServices
Imports Teigha.Geometry
Imports Teigha.DatabaseServices
Imports acup = Bricscad.ApplicationServices
Imports acmgd = Bricscad.ApplicationServices
Imports Bricscad.EditorInput
Imports ardLibraries

Public Class frmTestStuff

    Private Sub frmTestStuff_Load(sender As Object, e As EventArgs) Handles MyBase.Load


    End Sub

    Private Sub chkCOM_CheckedChanged(sender As Object, e As EventArgs) Handles chkCOM.CheckedChanged

    End Sub

    ''' <summary>
    ''' Ticked checks run in a fixed order (COM, alignment, surfaces), and several can run from one
    ''' click.
    ''' </summary>
    Private Sub cmdTest_Click(sender As Object, e As EventArgs) Handles cmdTest.Click
        If chkCOM.Checked = True Then
            checkCOM()
        End If
        If chkc3dAlign.Checked = True Then
            checkAlign()
        End If
        If chkc3dsurf.Checked = True Then
            checkSUrf()
        End If
    End Sub
    Public Sub checkCOM()
        ' The drawing is held as a late-bound Object, so fullname is only resolved at run time.
        Dim m_AcadDWG As Object = clsACW.acadDWG
        Dim acaddocfullname As String = m_AcadDWG.fullname


        MsgBox("COM Drawing name  " & acaddocfullname)

    End Sub
    Public Sub checkAlign()


    End Sub
    Public Sub checkSUrf()
        Dim newlist As New clsMySurfaces()

        ' The list is built first and then read back as a single string for the message box.
        newlist.makeSUrfaceList()
        Dim returnedResult As String = ""
        returnedResult = newlist.returnSurfaceList()

        MsgBox("List of surfaces " & returnedResult)

    End Sub


    Private Sub cmdclose_Click(sender As Object, e As EventArgs) Handles cmdclose.Click
        ' Setting DialogResult on a modally shown form closes it.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub cmdDraw_Click(sender As Object, e As EventArgs) Handles cmdDraw.Click

        Dim newform As frmTestGR

        newform = New frmTestGR
        ' The dialog opens modally in the host application, so this handler waits until frmTestGR
        ' closes.
        Application.ShowModalDialog(newform)

    End Sub
End Class

' Start-up dialog for choosing the XML files that alignments and surfaces are read from. Each
' browse button stores its chosen path in a label, and those labels are the only record of the
' choice. OK checks both labels and asks for confirmation when either is blank, then closes the
' dialog with OK. Option Compare Text makes string comparisons in this file case-insensitive.
Option Compare Text

Imports ardLibraries

Public Class frmXMLInAtStartUp

    Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
        ' A blank label means no alignment file was picked. Answering anything but Yes exits
        ' without setting DialogResult, so the dialog stays open and the surface prompt is
        ' skipped.
        If Trim(Me.lblAlignXML.Text) = "" Then
            Dim Reply As MsgBoxResult
            Reply = MsgBox("Caution: If ALIGNMENTS have changed in civil3D, then errors may result. Are you sure?", MsgBoxStyle.YesNo, "Civil Site Design")
            If Reply <> MsgBoxResult.Yes Then
                Exit Sub
            End If
        End If
        ' This is reached only after the alignment check passes, so with both labels blank the
        ' user confirms twice.
        If Trim(Me.lblXMLSurface.Text) = "" Then
            Dim Reply As MsgBoxResult
            Reply = MsgBox("Caution: If SURFACES have changed in civil3D, then errors may result. Are you sure?", MsgBoxStyle.YesNo, "Civil Site Design")
            If Reply <> MsgBoxResult.Yes Then
                Exit Sub
            End If

        End If
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub cmdXMLAlign_Click(sender As Object, e As EventArgs) Handles cmdXMLAlign.Click
        Dim AlignFile As String
        Dim desc As String = "XML Files"
        Dim title As String = "Locate XML File for ALIGNMENT Read"

        ' The picker opens in the configured XML folder and is filtered to *.XML files. The
        ' trimmed result is what cmdOK_Click later tests for blankness.
        AlignFile = modStandardRoutines.oFD(modStandardRoutines.pbFixed(zdat.filePaths.xmlFolder), "XML", desc & " (*.XML)|*.XML", title)
        Me.lblAlignXML.Text = Trim(AlignFile)
    End Sub

    Private Sub cmdXMLSurfaceFile_Click(sender As Object, e As EventArgs) Handles cmdXMLSurfaceFile.Click
        Dim SurfaceFile As String
        Dim desc As String = "XML Files"
        Dim title As String = "Locate XML File for SURFACE Read"
        ' This is the same picker as for alignments, and its path feeds the surface check in
        ' cmdOK_Click.
        SurfaceFile = modStandardRoutines.oFD(modStandardRoutines.pbFixed(zdat.filePaths.xmlFolder), "XML", desc & " (*.XML)|*.XML", title)
        Me.lblXMLSurface.Text = Trim(SurfaceFile)
    End Sub

    Private Sub frmXMLInAtStartUp_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub
End Class

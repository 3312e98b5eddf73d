' Runs a dialog that collects settings for an IFC export and hands them to an exporter. On load it
' fills the model list and a grid of surfaces from utility calls, and keeps the string list in a
' field. Clicking a colour cell stores the picked colour as that cell's back colour. On export it
' turns the chosen model, the checked surfaces and the resolution into arguments, then opens the
' new file and closes the form. With Option Compare Text, all string comparisons here ignore case,
' so "ns" matches "NS" and "totalmodel" matches "TotalModel".
Option Compare Text

Imports Bricscad.ApplicationServices
Imports System.IO
Imports System.Runtime.CompilerServices
Imports System.Windows.Forms
Imports Teigha.DatabaseServices
Imports System.Runtime.InteropServices
Imports Teigha.Geometry
Imports Teigha.Runtime
Imports Teigha.GraphicsInterface
Imports VbMgdAcad2


Public Class AJEBfrmIFCExport
    ''' <summary>
    ''' Filled once on load. The export reuses this same list when "TotalModel" is chosen, instead
    ''' of asking for the strings of one model.
    ''' </summary>
    Dim stringList As New List(Of String)
    Private Sub AJEBfrmIFCExport_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim modelList As New List(Of String)
        Dim surfaceNames As New List(Of String)

        BELVETECUtilities.computeDesignModels()
        BELVETECUtilities.returnModelList(modelList, False)
        BELVETECUtilities.returnStringList(stringList, False)
        BELVETECUtilities.returnSurfaceList(surfaceNames, False)

        cboModels.Items.Clear()
        ' "TotalModel" is always the first entry and the default. The export treats it as "all
        ' strings", so it must match the text checked there.
        cboModels.Items.Add("TotalModel")
        For Each model As String In modelList
            cboModels.Items.Add(model)
        Next
        cboModels.Text = "TotalModel"

        dgvSurfaces.Rows.Clear()
        For Each surface As String In surfaceNames
            Dim rowIndex As Integer = dgvSurfaces.Rows.Add()
            Dim currentRow As DataGridViewRow = dgvSurfaces.Rows(rowIndex)
            ' Rows start unchecked and get a default colour by name: light blue for "TotalModel",
            ' light green for "NS", "ES" or "Existing", and white for the rest. The export reads
            ' the colour from the cell's back colour, not from its empty value.
            If surface = "TotalModel" Then

                currentRow.Cells(colCheckbox.Name).Value = False
                currentRow.Cells(colName.Name).Value = surface
                currentRow.Cells(colColour.Name).Value = ""

                currentRow.Cells(colColour.Name).Style.BackColor = Color.LightBlue

            ElseIf surface = "NS" Or surface = "ES" Or surface = "Existing" Then

                currentRow.Cells(colCheckbox.Name).Value = False
                currentRow.Cells(colName.Name).Value = surface
                currentRow.Cells(colColour.Name).Value = ""

                currentRow.Cells(colColour.Name).Style.BackColor = Color.LightGreen

            Else

                currentRow.Cells(colCheckbox.Name).Value = False
                currentRow.Cells(colName.Name).Value = surface
                currentRow.Cells(colColour.Name).Value = ""
                currentRow.Cells(colColour.Name).Style.BackColor = Color.White
            End If
        Next
    End Sub

    Private Sub disableControls()
        txtProjectName.Enabled = False
        txtSiteName.Enabled = False
        cboModels.Enabled = False
        dgvSurfaces.Enabled = False
        btnCreateIFC.Enabled = False
        txtResolution.Enabled = False
        btnRoadPartsStyle.Enabled = False
    End Sub

    Private Sub btnCreateIFC_Click(sender As Object, e As EventArgs) Handles btnCreateIFC.Click
        Dim ifcFileExisted As Boolean = False
        Dim filePath As String
        Using saveFileDialog As New SaveFileDialog()
            saveFileDialog.Filter = "IFC Files|*.ifc"
            saveFileDialog.Title = "Save IFC File"
            ' A cancelled dialog leaves the form as it was, so another file can be chosen.
            If saveFileDialog.ShowDialog() <> DialogResult.OK Then Exit Sub
            filePath = saveFileDialog.FileName
        End Using
        ' Controls are locked only after a file is chosen, so the settings can't change while the
        ' export runs.
        disableControls()

        ' Maps each checked surface name to its colour. Two checked rows with the same name would
        ' make Dictionary.Add throw.
        Dim surfaceSettings As New Dictionary(Of String, Color)
        Dim strings As New List(Of String)
        If cboModels.Text = "TotalModel" Then
            strings = stringList
        Else
            strings = BELVETECUtilities.GetStringsIncludedInModel(cboModels.Text)
        End If

        For Each row As DataGridViewRow In dgvSurfaces.Rows
            If row.Cells(colCheckbox.Name).Value = True Then

                Dim surfaceName As String = row.Cells(colName.Name).Value
                Dim surfaceColor As Color = row.Cells(colColour.Name).Style.BackColor

                surfaceSettings.Add(surfaceName, surfaceColor)

            End If
        Next

        Dim IFCExporter As New CSDIFCExport.IFCExporter

        ' Resolution text that is not numeric, such as "abc", becomes "0.01", so the CDbl call
        ' below can't fail on it.
        If Not IsNumeric(txtResolution.Text) = True Then
            txtResolution.Text = "0.01"
        End If

        ' Records whether the file existed before the export. If the export overwrites an existing
        ' file, the file is not opened afterwards; only a newly created file is opened.
        If File.Exists(filePath) Then
            ifcFileExisted = True
        End If
        IFCExporter.CreateIFC(txtProjectName.Text, txtSiteName.Text, filePath, cboModels.Text, strings, surfaceSettings, CDbl(txtResolution.Text), Nothing)

        If File.Exists(filePath) And Not ifcFileExisted Then

            Try
                ' Shell execute hands the file to whatever application the system has associated
                ' with the .ifc extension.
                Dim psi As ProcessStartInfo = New ProcessStartInfo() With {.FileName = filePath, .UseShellExecute = True}
                Process.Start(psi)
            Catch ex As System.Exception
                ' Most likely not an error if no application on .ifc file
            End Try
        End If
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs)
        Me.Close()
    End Sub

    Private Sub dgvSurfaces_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles dgvSurfaces.CellMouseClick
        ' A click on the header row gives a row index of -1.
        If e.RowIndex < 0 Then
            Exit Sub ' Exit if the click was on the header row
        End If

        ' Only the colour column opens the picker. A cancelled picker keeps the previous colour.
        If dgvSurfaces.Columns(e.ColumnIndex).Name = colColour.Name Then
            Using ColorDialog As New ColorDialog
                If ColorDialog.ShowDialog() = DialogResult.OK Then
                    dgvSurfaces.Rows(e.RowIndex).Cells(e.ColumnIndex).Style.BackColor = ColorDialog.Color
                End If
            End Using
        End If
    End Sub

    Private Sub btnRoadPartsStyle_Click(sender As Object, e As EventArgs) Handles btnRoadPartsStyle.Click
        Dim partStyleForm As New AJEBfrmIFCRoadPartsStyles()
        ' Shown modally through the host application, so this form waits until the styles dialog
        ' closes.
        Bricscad.ApplicationServices.Application.ShowModalDialog(partStyleForm)
    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' Opens a download page for an IFC viewer in the default browser.
        Dim url As String = "https://bimvision.eu/download/"
        Dim psi As ProcessStartInfo = New ProcessStartInfo() With {.FileName = url, .UseShellExecute = True}
        Process.Start(psi)
    End Sub

    Private Sub LinkLabel2_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        ' Opens the IFC 4.3 reference page for the IfcRoad entity in the default browser.
        Dim url As String = "https://ifc43-docs.standards.buildingsmart.org/IFC/RELEASE/IFC4x3/HTML/lexical/IfcRoad.htm"
        Dim psi As ProcessStartInfo = New ProcessStartInfo() With {.FileName = url, .UseShellExecute = True}
        Process.Start(psi)
    End Sub
End Class

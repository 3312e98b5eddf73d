' Loads road part styles from a comma-separated text file into a grid, lets the user edit them,
' and writes the grid back to the same file when OK is pressed. The Load handler sets the file
' path and fills the grid. The OK handler rebuilds the styles from the grid rows and saves them.
' The side value is never shown in a grid column; it is carried in each row's Tag from load to
' save. A link label opens the IFC reference page for road part types.
Imports System.IO
Imports ardLibraries
Imports CSDIFCExport
Imports Xbim.Ifc4x3.RoadDomain

Partial Public Class AJEBfrmIFCRoadPartsStyles

    ''' <summary>
    ''' Set in the Load handler from the common folder, then used both for the read and for the
    ''' later write.
    ''' </summary>
    Private stylesFilePath As String
    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub AJEBfrmIFCRoadPartsStyles_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        stylesFilePath = modPublics.zdat.filePaths.commonFolder & "IFCRoadPartsStyles.txt"

        Dim roadPartStyles As List(Of RoadPartStyle) = LoadRoadPartStylesFromFile(stylesFilePath)

        dgvRoadPartStyles.Rows.Clear()
        For Each rPart As RoadPartStyle In roadPartStyles
            Dim cd1 As String = rPart.CodePair
            Dim cd2 As String = ""
            ' A code pair such as "FPI-FPO" is shown as "FPI" and "FPO"; a pair without a dash
            ' stays whole in the first column. Only the first dash splits, so "A-B-C" shows as "A"
            ' and "B-C".
            If rPart.CodePair.Contains("-") Then
                Dim pts() As String = rPart.CodePair.Split({"-"c}, 2)
                If pts.Length >= 2 Then
                    cd1 = pts(0).Trim
                    cd2 = pts(1).Trim
                End If
            End If
            Dim rowIdx As Integer = dgvRoadPartStyles.Rows.Add(New Object() _
                {cd1, cd2, rPart.IfcType.ToString, rPart.DisplayName})
            ' Keeping the side in the Tag lets it pass through editing unchanged; rows the user
            ' adds have no Tag and are saved with an empty side.
            dgvRoadPartStyles.Rows(rowIdx).Tag = rPart.Side

        Next

    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Dim updatedStyles As New List(Of RoadPartStyle)

        For Each row As DataGridViewRow In dgvRoadPartStyles.Rows
            ' The grid's blank placeholder row for new entries holds no data, so it is skipped.
            If row.IsNewRow Then Continue For

            Dim col1Val As String = Convert.ToString(row.Cells("Column1").Value)
            Dim col2Val As String = Convert.ToString(row.Cells("Column2").Value)
            Dim col3Val As String = Convert.ToString(row.Cells("Column3").Value)
            Dim col4Val As String = Convert.ToString(row.Cells("Column4").Value)

            ' Rejoins the two code columns with a dash, reversing the split done on load, so "FPI"
            ' and "FPO" become "FPI-FPO". An empty second column leaves the first code on its own.
            Dim codePairVal As String = col1Val
            If Not String.IsNullOrWhiteSpace(col2Val) Then
                codePairVal = codePairVal & "-" & col2Val
            End If
            Dim ifcTypeText As String = col3Val
            Dim ifcTypeVal As IfcRoadPartTypeEnum
            ' The parse ignores case; text that fails to parse, such as an empty cell, falls back
            ' to USERDEFINED.
            If Not [Enum].TryParse(Of IfcRoadPartTypeEnum)(ifcTypeText, True, ifcTypeVal) Then
                ifcTypeVal = IfcRoadPartTypeEnum.USERDEFINED
            End If
            Dim sideVal As String = ""
            If row.Tag IsNot Nothing Then sideVal = Convert.ToString(row.Tag)

            Dim displayName As String = col4Val

            Dim style As New RoadPartStyle() With {
                .CodePair = codePairVal,
                .IfcType = ifcTypeVal,
                .DisplayName = displayName,
                .Side = sideVal
            }
            updatedStyles.Add(style)
        Next
        SaveRoadPartStylesToFile(stylesFilePath, updatedStyles)

        Me.DialogResult = DialogResult.OK
        Me.Close()

    End Sub

    ''' <summary>
    ''' Returns one style per usable line, or a single default footpath style when the file does not
    ''' exist. A file that exists but is empty gives an empty list.
    ''' </summary>
    Private Function LoadRoadPartStylesFromFile(filePath As String) As List(Of RoadPartStyle)
        Dim styles As New List(Of RoadPartStyle)

        If File.Exists(filePath) Then
            Dim allLines As String() = File.ReadAllLines(filePath)
            For Each line As String In allLines
                Dim trimmed As String = line.Trim()

                ' Blank lines and lines starting with # are ignored.
                If String.IsNullOrEmpty(trimmed) OrElse trimmed.StartsWith("#") Then
                    Continue For
                End If

                ' The file order is code pair, display name, IFC type, side, which differs from
                ' the grid's column order. A display name holding commas spreads over the extra
                ' fields of a line with more than four.
                Dim parts() As String = trimmed.Split(","c)
                ' Lines with fewer than three fields are skipped, which leaves the side as the
                ' only optional field.
                If parts.Length < 3 Then
                    ' Insufficient columns
                    Continue For
                End If
                ' Counts the extra fields that belong to the display name. For "SH, Outer, left,
                ' SHOULDER, L" there are five parts, so this is 1: the name joins parts 1 and 2
                ' into "Outer, left", the type is part 3 and the side is part 4. With three or
                ' four parts it is 0.
                Dim nameCommas As Integer = Math.Max(0, parts.Length - 4)

                Dim rpStyle As New RoadPartStyle()

                ' 1) CodePair
                rpStyle.CodePair = parts(0).Trim()

                ' 2) DisplayName
                rpStyle.DisplayName = String.Join(",", parts, 1, 1 + nameCommas).Trim()

                ' 3) IfcRoadPartTypeEnum
                Dim ifcTypeText As String = parts(2 + nameCommas).Trim()
                Dim ifcTypeVal As IfcRoadPartTypeEnum
                If [Enum].TryParse(Of IfcRoadPartTypeEnum)(ifcTypeText, True, ifcTypeVal) Then
                    rpStyle.IfcType = ifcTypeVal
                Else
                    rpStyle.IfcType = IfcRoadPartTypeEnum.USERDEFINED
                End If

                ' 4) Side (optional 4th column)
                If parts.Length >= 4 Then
                    ' Because of the nameCommas offset, the side is always the last field on a
                    ' line with four or more fields.
                    rpStyle.Side = parts(3 + nameCommas).Trim()
                Else
                    rpStyle.Side = ""
                End If

                styles.Add(rpStyle)
            Next
        Else
            ' When there is no file yet, this row is shown, and pressing OK creates the file from
            ' the grid.
            styles.Add(New RoadPartStyle() With {
                .CodePair = "FPI-FPO",
                .IfcType = IfcRoadPartTypeEnum.SIDEWALK,
                .DisplayName = "Footpath",
                .Side = ""
            })
        End If

        Return styles
    End Function
    Private Sub SaveRoadPartStylesToFile(filePath As String, styles As List(Of RoadPartStyle))
        Try
            Dim linesToSave As New List(Of String)
            For Each rp As RoadPartStyle In styles
                ' Fields are written in file order with comma-space separators, and the loader
                ' trims those spaces away. An empty side leaves a trailing ", ", which reads back
                ' as an empty fourth field.
                Dim line As String = String.Format("{0}, {1}, {2}, {3}", rp.CodePair, rp.DisplayName, rp.IfcType.ToString(), rp.Side)
                linesToSave.Add(line)
            Next
            File.WriteAllLines(filePath, linesToSave)

        Catch ex As Exception
            ' A write failure is reported in a message box rather than raised.
            MessageBox.Show("Error saving road part styles: " & ex.Message)
        End Try
    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Dim url As String = "https://ifc43-docs.standards.buildingsmart.org/IFC/RELEASE/IFC4x3/HTML/lexical/IfcRoadPartTypeEnum.htm"
        ' UseShellExecute lets the shell open the web address in the default browser.
        Dim psInfo As New System.Diagnostics.ProcessStartInfo With {.FileName = url, .UseShellExecute = True}
        Process.Start(psInfo)
    End Sub
End Class

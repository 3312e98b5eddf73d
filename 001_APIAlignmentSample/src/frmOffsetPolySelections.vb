''' <summary>
''' Asks how far to offset a polyline (txtDOffset) and to which side: inside, outside or both.
''' </summary>
Public Class frmOffsetPolySelections
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblOffset As New Label With {.Location = New Point(12, 15), .Size = New Size(100, 20), .Text = "Offset distance"}
    Friend WithEvents txtDOffset As New TextBox With {.Name = "txtDOffset", .Location = New Point(120, 12), .Size = New Size(100, 20), .Text = "0"}
    Friend WithEvents optInside As New RadioButton With {.Name = "optInside", .Location = New Point(12, 44), .Size = New Size(200, 20), .Text = "Inside", .Checked = True}
    Friend WithEvents optOutside As New RadioButton With {.Name = "optOutside", .Location = New Point(12, 68), .Size = New Size(200, 20), .Text = "Outside"}
    Friend WithEvents optBoth As New RadioButton With {.Name = "optBoth", .Location = New Point(12, 92), .Size = New Size(200, 20), .Text = "Both"}
    Friend WithEvents cmdOK As New Button With {.Name = "cmdOK", .Location = New Point(64, 124), .Text = "OK", .DialogResult = DialogResult.OK}
    Friend WithEvents cmdCancel As New Button With {.Name = "cmdCancel", .Location = New Point(145, 124), .Text = "Cancel", .DialogResult = DialogResult.Cancel}

    Public Sub New()
        Name = "frmOffsetPolySelections"
        Text = "Offset Polyline"
        ClientSize = New Size(232, 156)
        Controls.AddRange({lblOffset, txtDOffset, optInside, optOutside, optBoth, cmdOK, cmdCancel})
        AcceptButton = cmdOK
        CancelButton = cmdCancel
    End Sub
End Class

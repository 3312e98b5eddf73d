<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmOffsetPolySelections
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.lblOffset = New System.Windows.Forms.Label()
        Me.txtDOffset = New System.Windows.Forms.TextBox()
        Me.optInside = New System.Windows.Forms.RadioButton()
        Me.optOutside = New System.Windows.Forms.RadioButton()
        Me.optBoth = New System.Windows.Forms.RadioButton()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblOffset
        '
        Me.lblOffset.Location = New System.Drawing.Point(12, 15)
        Me.lblOffset.Name = "lblOffset"
        Me.lblOffset.Size = New System.Drawing.Size(100, 20)
        Me.lblOffset.TabIndex = 0
        Me.lblOffset.Text = "Offset distance"
        '
        'txtDOffset
        '
        Me.txtDOffset.Location = New System.Drawing.Point(120, 12)
        Me.txtDOffset.Name = "txtDOffset"
        Me.txtDOffset.Size = New System.Drawing.Size(100, 20)
        Me.txtDOffset.TabIndex = 1
        Me.txtDOffset.Text = "0"
        '
        'optInside
        '
        Me.optInside.Checked = True
        Me.optInside.Location = New System.Drawing.Point(12, 44)
        Me.optInside.Name = "optInside"
        Me.optInside.Size = New System.Drawing.Size(200, 20)
        Me.optInside.TabIndex = 2
        Me.optInside.Text = "Inside"
        '
        'optOutside
        '
        Me.optOutside.Location = New System.Drawing.Point(12, 68)
        Me.optOutside.Name = "optOutside"
        Me.optOutside.Size = New System.Drawing.Size(200, 20)
        Me.optOutside.TabIndex = 3
        Me.optOutside.Text = "Outside"
        '
        'optBoth
        '
        Me.optBoth.Location = New System.Drawing.Point(12, 92)
        Me.optBoth.Name = "optBoth"
        Me.optBoth.Size = New System.Drawing.Size(200, 20)
        Me.optBoth.TabIndex = 4
        Me.optBoth.Text = "Both"
        '
        'cmdOK
        '
        Me.cmdOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.cmdOK.Location = New System.Drawing.Point(64, 124)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(75, 23)
        Me.cmdOK.TabIndex = 5
        Me.cmdOK.Text = "OK"
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(145, 124)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 6
        Me.cmdCancel.Text = "Cancel"
        '
        'frmOffsetPolySelections
        '
        Me.AcceptButton = Me.cmdOK
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(232, 156)
        Me.Controls.Add(Me.lblOffset)
        Me.Controls.Add(Me.txtDOffset)
        Me.Controls.Add(Me.optInside)
        Me.Controls.Add(Me.optOutside)
        Me.Controls.Add(Me.optBoth)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.Name = "frmOffsetPolySelections"
        Me.Text = "Offset Polyline"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblOffset As Label
    Friend WithEvents txtDOffset As TextBox
    Friend WithEvents optInside As RadioButton
    Friend WithEvents optOutside As RadioButton
    Friend WithEvents optBoth As RadioButton
    Friend WithEvents cmdOK As Button
    Friend WithEvents cmdCancel As Button
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmFloatingDLL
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(260, 20)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Plotting sections..."
        '
        'frmFloatingDLL
        '
        Me.ClientSize = New System.Drawing.Size(284, 44)
        Me.Controls.Add(Me.Label1)
        Me.Name = "frmFloatingDLL"
        Me.Text = "Plotting sections"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Label1 As Label
End Class

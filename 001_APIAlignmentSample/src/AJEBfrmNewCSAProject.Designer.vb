<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class AJEBfrmNewCSAProject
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
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.optDataFolder = New System.Windows.Forms.RadioButton()
        Me.optPackMode = New System.Windows.Forms.RadioButton()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblInfo
        '
        Me.lblInfo.Location = New System.Drawing.Point(12, 12)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(360, 20)
        Me.lblInfo.TabIndex = 0
        Me.lblInfo.Text = "This drawing is not yet a project. Create one?"
        '
        'optDataFolder
        '
        Me.optDataFolder.Checked = True
        Me.optDataFolder.Location = New System.Drawing.Point(12, 40)
        Me.optDataFolder.Name = "optDataFolder"
        Me.optDataFolder.Size = New System.Drawing.Size(360, 20)
        Me.optDataFolder.TabIndex = 1
        Me.optDataFolder.Text = "Keep the project data in a folder beside the drawing"
        '
        'optPackMode
        '
        Me.optPackMode.Location = New System.Drawing.Point(12, 64)
        Me.optPackMode.Name = "optPackMode"
        Me.optPackMode.Size = New System.Drawing.Size(360, 20)
        Me.optPackMode.TabIndex = 2
        Me.optPackMode.Text = "Pack the project data into the drawing (pack mode)"
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(216, 96)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(75, 23)
        Me.cmdOK.TabIndex = 3
        Me.cmdOK.Text = "OK"
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(297, 96)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 4
        Me.cmdCancel.Text = "Cancel"
        '
        'AJEBfrmNewCSAProject
        '
        Me.AcceptButton = Me.cmdOK
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(384, 128)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.optDataFolder)
        Me.Controls.Add(Me.optPackMode)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.Name = "AJEBfrmNewCSAProject"
        Me.Text = "New Project"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lblInfo As Label
    Friend WithEvents optDataFolder As RadioButton
    Friend WithEvents optPackMode As RadioButton
    Friend WithEvents cmdOK As Button
    Friend WithEvents cmdCancel As Button
End Class

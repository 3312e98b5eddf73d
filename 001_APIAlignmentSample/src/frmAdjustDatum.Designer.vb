<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmAdjustDatum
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.chkAdjustSUrfaces = New System.Windows.Forms.CheckBox()
        Me.txtdAdjustment = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdDrainage = New System.Windows.Forms.Button()
        Me.cmdRoads = New System.Windows.Forms.Button()
        Me.chkCheck = New System.Windows.Forms.CheckBox()
        Me.chkBackup = New System.Windows.Forms.CheckBox()
        Me.cmdCloseForm = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.chkAdjustSUrfaces)
        Me.GroupBox1.Controls.Add(Me.txtdAdjustment)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.cmdDrainage)
        Me.GroupBox1.Controls.Add(Me.cmdRoads)
        Me.GroupBox1.Controls.Add(Me.chkCheck)
        Me.GroupBox1.Controls.Add(Me.chkBackup)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(359, 228)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(9, 189)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(331, 15)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "After adjustment, close Civil 3D and reopen the job"
        '
        'chkAdjustSUrfaces
        '
        Me.chkAdjustSUrfaces.AutoSize = True
        Me.chkAdjustSUrfaces.Location = New System.Drawing.Point(12, 78)
        Me.chkAdjustSUrfaces.Name = "chkAdjustSUrfaces"
        Me.chkAdjustSUrfaces.Size = New System.Drawing.Size(178, 17)
        Me.chkAdjustSUrfaces.TabIndex = 6
        Me.chkAdjustSUrfaces.Text = "C3D Surfaces adjusted correctly"
        Me.chkAdjustSUrfaces.UseVisualStyleBackColor = True
        '
        'txtdAdjustment
        '
        Me.txtdAdjustment.Location = New System.Drawing.Point(222, 104)
        Me.txtdAdjustment.Name = "txtdAdjustment"
        Me.txtdAdjustment.Size = New System.Drawing.Size(63, 20)
        Me.txtdAdjustment.TabIndex = 5
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(144, 108)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(59, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Adjustment"
        '
        'cmdDrainage
        '
        Me.cmdDrainage.Location = New System.Drawing.Point(12, 139)
        Me.cmdDrainage.Name = "cmdDrainage"
        Me.cmdDrainage.Size = New System.Drawing.Size(108, 27)
        Me.cmdDrainage.TabIndex = 3
        Me.cmdDrainage.Text = "Adjust Drainage"
        Me.cmdDrainage.UseVisualStyleBackColor = True
        '
        'cmdRoads
        '
        Me.cmdRoads.Location = New System.Drawing.Point(12, 101)
        Me.cmdRoads.Name = "cmdRoads"
        Me.cmdRoads.Size = New System.Drawing.Size(108, 27)
        Me.cmdRoads.TabIndex = 2
        Me.cmdRoads.Text = "Adjust Roads"
        Me.cmdRoads.UseVisualStyleBackColor = True
        '
        'chkCheck
        '
        Me.chkCheck.AutoSize = True
        Me.chkCheck.Location = New System.Drawing.Point(12, 46)
        Me.chkCheck.Name = "chkCheck"
        Me.chkCheck.Size = New System.Drawing.Size(273, 17)
        Me.chkCheck.TabIndex = 1
        Me.chkCheck.Text = "Create Drawings or Reports to check the adjustment"
        Me.chkCheck.UseVisualStyleBackColor = True
        '
        'chkBackup
        '
        Me.chkBackup.AutoSize = True
        Me.chkBackup.Location = New System.Drawing.Point(12, 18)
        Me.chkBackup.Name = "chkBackup"
        Me.chkBackup.Size = New System.Drawing.Size(260, 17)
        Me.chkBackup.TabIndex = 0
        Me.chkBackup.Text = "Make a backup copy of the drawing and the data"
        Me.chkBackup.UseVisualStyleBackColor = True
        '
        'cmdCloseForm
        '
        Me.cmdCloseForm.Location = New System.Drawing.Point(144, 240)
        Me.cmdCloseForm.Name = "cmdCloseForm"
        Me.cmdCloseForm.Size = New System.Drawing.Size(79, 26)
        Me.cmdCloseForm.TabIndex = 1
        Me.cmdCloseForm.Text = "Close Form"
        Me.cmdCloseForm.UseVisualStyleBackColor = True
        '
        'frmAdjustDatum
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(375, 272)
        Me.Controls.Add(Me.cmdCloseForm)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frmAdjustDatum"
        Me.Text = "Adjust Datum"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdDrainage As System.Windows.Forms.Button
    Friend WithEvents cmdRoads As System.Windows.Forms.Button
    Friend WithEvents chkCheck As System.Windows.Forms.CheckBox
    Friend WithEvents chkBackup As System.Windows.Forms.CheckBox
    Friend WithEvents cmdCloseForm As System.Windows.Forms.Button
    Friend WithEvents txtdAdjustment As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkAdjustSUrfaces As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class

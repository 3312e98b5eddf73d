<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmTestStuff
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
        Me.chkc3dsurf = New System.Windows.Forms.CheckBox()
        Me.chkc3dAlign = New System.Windows.Forms.CheckBox()
        Me.chkCOM = New System.Windows.Forms.CheckBox()
        Me.cmdTest = New System.Windows.Forms.Button()
        Me.cmdclose = New System.Windows.Forms.Button()
        Me.cmdDraw = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkc3dsurf)
        Me.GroupBox1.Controls.Add(Me.chkc3dAlign)
        Me.GroupBox1.Controls.Add(Me.chkCOM)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(543, 406)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'chkc3dsurf
        '
        Me.chkc3dsurf.AutoSize = True
        Me.chkc3dsurf.Location = New System.Drawing.Point(22, 75)
        Me.chkc3dsurf.Name = "chkc3dsurf"
        Me.chkc3dsurf.Size = New System.Drawing.Size(92, 17)
        Me.chkc3dsurf.TabIndex = 2
        Me.chkc3dsurf.Text = "C3D Surfaces"
        Me.chkc3dsurf.UseVisualStyleBackColor = True
        '
        'chkc3dAlign
        '
        Me.chkc3dAlign.AutoSize = True
        Me.chkc3dAlign.Location = New System.Drawing.Point(22, 52)
        Me.chkc3dAlign.Name = "chkc3dAlign"
        Me.chkc3dAlign.Size = New System.Drawing.Size(101, 17)
        Me.chkc3dAlign.TabIndex = 1
        Me.chkc3dAlign.Text = "C3D Alignments"
        Me.chkc3dAlign.UseVisualStyleBackColor = True
        '
        'chkCOM
        '
        Me.chkCOM.AutoSize = True
        Me.chkCOM.Location = New System.Drawing.Point(22, 29)
        Me.chkCOM.Name = "chkCOM"
        Me.chkCOM.Size = New System.Drawing.Size(112, 17)
        Me.chkCOM.TabIndex = 0
        Me.chkCOM.Text = "COM ThisDrawing"
        Me.chkCOM.UseVisualStyleBackColor = True
        '
        'cmdTest
        '
        Me.cmdTest.Location = New System.Drawing.Point(187, 424)
        Me.cmdTest.Name = "cmdTest"
        Me.cmdTest.Size = New System.Drawing.Size(89, 30)
        Me.cmdTest.TabIndex = 1
        Me.cmdTest.Text = "Test"
        Me.cmdTest.UseVisualStyleBackColor = True
        '
        'cmdclose
        '
        Me.cmdclose.Location = New System.Drawing.Point(282, 424)
        Me.cmdclose.Name = "cmdclose"
        Me.cmdclose.Size = New System.Drawing.Size(89, 30)
        Me.cmdclose.TabIndex = 2
        Me.cmdclose.Text = "Close"
        Me.cmdclose.UseVisualStyleBackColor = True
        '
        'cmdDraw
        '
        Me.cmdDraw.Location = New System.Drawing.Point(395, 424)
        Me.cmdDraw.Name = "cmdDraw"
        Me.cmdDraw.Size = New System.Drawing.Size(89, 30)
        Me.cmdDraw.TabIndex = 3
        Me.cmdDraw.Text = "Draw"
        Me.cmdDraw.UseVisualStyleBackColor = True
        '
        'frmTestStuff
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(567, 491)
        Me.Controls.Add(Me.cmdDraw)
        Me.Controls.Add(Me.cmdclose)
        Me.Controls.Add(Me.cmdTest)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "frmTestStuff"
        Me.Text = "Test Options"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents chkc3dsurf As CheckBox
    Friend WithEvents chkc3dAlign As CheckBox
    Friend WithEvents chkCOM As CheckBox
    Friend WithEvents cmdTest As Button
    Friend WithEvents cmdclose As Button
    Friend WithEvents cmdDraw As Button
End Class

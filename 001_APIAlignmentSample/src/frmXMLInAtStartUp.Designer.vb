<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmXMLInAtStartUp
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
        Me.cmdXMLSurfaceFile = New System.Windows.Forms.Button()
        Me.cmdXMLAlign = New System.Windows.Forms.Button()
        Me.lblXMLSurface = New System.Windows.Forms.Label()
        Me.lblAlignXML = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmdXMLSurfaceFile)
        Me.GroupBox1.Controls.Add(Me.cmdXMLAlign)
        Me.GroupBox1.Controls.Add(Me.lblXMLSurface)
        Me.GroupBox1.Controls.Add(Me.lblAlignXML)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(742, 118)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'cmdXMLSurfaceFile
        '
        Me.cmdXMLSurfaceFile.Location = New System.Drawing.Point(128, 68)
        Me.cmdXMLSurfaceFile.Name = "cmdXMLSurfaceFile"
        Me.cmdXMLSurfaceFile.Size = New System.Drawing.Size(98, 24)
        Me.cmdXMLSurfaceFile.TabIndex = 5
        Me.cmdXMLSurfaceFile.Text = "Select"
        Me.cmdXMLSurfaceFile.UseVisualStyleBackColor = True
        '
        'cmdXMLAlign
        '
        Me.cmdXMLAlign.Location = New System.Drawing.Point(128, 31)
        Me.cmdXMLAlign.Name = "cmdXMLAlign"
        Me.cmdXMLAlign.Size = New System.Drawing.Size(98, 24)
        Me.cmdXMLAlign.TabIndex = 4
        Me.cmdXMLAlign.Text = "Select"
        Me.cmdXMLAlign.UseVisualStyleBackColor = True
        '
        'lblXMLSurface
        '
        Me.lblXMLSurface.AutoSize = True
        Me.lblXMLSurface.Location = New System.Drawing.Point(260, 74)
        Me.lblXMLSurface.Name = "lblXMLSurface"
        Me.lblXMLSurface.Size = New System.Drawing.Size(0, 13)
        Me.lblXMLSurface.TabIndex = 3
        '
        'lblAlignXML
        '
        Me.lblAlignXML.AutoSize = True
        Me.lblAlignXML.Location = New System.Drawing.Point(260, 37)
        Me.lblAlignXML.Name = "lblAlignXML"
        Me.lblAlignXML.Size = New System.Drawing.Size(0, 13)
        Me.lblAlignXML.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(25, 74)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(88, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "XML Surface File"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(25, 37)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(97, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "XML Alignment File"
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(288, 136)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(98, 24)
        Me.cmdOK.TabIndex = 1
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(392, 136)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(98, 24)
        Me.cmdCancel.TabIndex = 2
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'frmXMLInAtStartUp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(766, 167)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frmXMLInAtStartUp"
        Me.Text = "Read in XML for Project Previously run in civil3D"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents cmdXMLSurfaceFile As Button
    Friend WithEvents cmdXMLAlign As Button
    Friend WithEvents lblXMLSurface As Label
    Friend WithEvents lblAlignXML As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents cmdOK As Button
    Friend WithEvents cmdCancel As Button
End Class

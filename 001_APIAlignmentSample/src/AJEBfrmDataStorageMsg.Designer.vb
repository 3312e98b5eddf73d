<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class AJEBfrmDataStorageMsg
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
        Me.lblMessage = New System.Windows.Forms.Label()
        Me.chkDontShowAgain = New System.Windows.Forms.CheckBox()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblMessage
        '
        Me.lblMessage.Location = New System.Drawing.Point(12, 12)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(400, 100)
        Me.lblMessage.TabIndex = 0
        '
        'chkDontShowAgain
        '
        Me.chkDontShowAgain.Location = New System.Drawing.Point(12, 120)
        Me.chkDontShowAgain.Name = "chkDontShowAgain"
        Me.chkDontShowAgain.Size = New System.Drawing.Size(300, 20)
        Me.chkDontShowAgain.TabIndex = 1
        Me.chkDontShowAgain.Text = "Do not show this message again"
        '
        'cmdOK
        '
        Me.cmdOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.cmdOK.Location = New System.Drawing.Point(337, 118)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(75, 23)
        Me.cmdOK.TabIndex = 2
        Me.cmdOK.Text = "OK"
        '
        'AJEBfrmDataStorageMsg
        '
        Me.AcceptButton = Me.cmdOK
        Me.ClientSize = New System.Drawing.Size(424, 152)
        Me.Controls.Add(Me.lblMessage)
        Me.Controls.Add(Me.chkDontShowAgain)
        Me.Controls.Add(Me.cmdOK)
        Me.Name = "AJEBfrmDataStorageMsg"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lblMessage As Label
    Friend WithEvents chkDontShowAgain As CheckBox
    Friend WithEvents cmdOK As Button
End Class

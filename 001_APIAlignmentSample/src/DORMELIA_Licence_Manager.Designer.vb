<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DORMELIA_Licence_Manager
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DORMELIA_Licence_Manager))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.LabelSeriakKey = New System.Windows.Forms.Label()
        Me.LabelLicType = New System.Windows.Forms.Label()
        Me.LabelProductVer = New System.Windows.Forms.Label()
        Me.Label1ExpDate = New System.Windows.Forms.Label()
        Me.Label1LicVersion = New System.Windows.Forms.Label()
        Me.Label1ProductName = New System.Windows.Forms.Label()
        Me.LabelSK = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ButtonModify = New System.Windows.Forms.Button()
        Me.ButtonNetwork = New System.Windows.Forms.Button()
        Me.ButtonEval = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.ButtonStandalone = New System.Windows.Forms.Button()
        Me.grpEval = New System.Windows.Forms.GroupBox()
        Me.lblEval = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.okButton = New System.Windows.Forms.Button()
        Me.picDORMELIAWebsite = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.GroupBox1.SuspendLayout()
        Me.grpEval.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.picDORMELIAWebsite, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        'Panel1
        Me.Panel1.Location = New System.Drawing.Point(1038, 320)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(536, 205)
        Me.Panel1.TabIndex = 0
        'LabelSeriakKey
        Me.LabelSeriakKey.AutoSize = True
        Me.LabelSeriakKey.Location = New System.Drawing.Point(127, 143)
        Me.LabelSeriakKey.Name = "LabelSeriakKey"
        Me.LabelSeriakKey.Size = New System.Drawing.Size(20, 15)
        Me.LabelSeriakKey.TabIndex = 11
        Me.LabelSeriakKey.Text = "SK"
        Me.LabelSeriakKey.Visible = False
        'LabelLicType
        Me.LabelLicType.AutoSize = True
        Me.LabelLicType.Location = New System.Drawing.Point(127, 80)
        Me.LabelLicType.Name = "LabelLicType"
        Me.LabelLicType.Size = New System.Drawing.Size(66, 15)
        Me.LabelLicType.TabIndex = 10
        Me.LabelLicType.Text = "Standalone"
        'LabelProductVer
        Me.LabelProductVer.AutoSize = True
        Me.LabelProductVer.Location = New System.Drawing.Point(127, 59)
        Me.LabelProductVer.Name = "LabelProductVer"
        Me.LabelProductVer.Size = New System.Drawing.Size(14, 15)
        Me.LabelProductVer.TabIndex = 9
        Me.LabelProductVer.Text = "V"
        'Label1ExpDate
        Me.Label1ExpDate.AutoSize = True
        Me.Label1ExpDate.Location = New System.Drawing.Point(127, 122)
        Me.Label1ExpDate.Name = "Label1ExpDate"
        Me.Label1ExpDate.Size = New System.Drawing.Size(65, 15)
        Me.Label1ExpDate.TabIndex = 8
        Me.Label1ExpDate.Text = "Permanent"
        'Label1LicVersion
        Me.Label1LicVersion.AutoSize = True
        Me.Label1LicVersion.Location = New System.Drawing.Point(127, 101)
        Me.Label1LicVersion.Name = "Label1LicVersion"
        Me.Label1LicVersion.Size = New System.Drawing.Size(31, 15)
        Me.Label1LicVersion.TabIndex = 7
        Me.Label1LicVersion.Text = "2024"
        'Label1ProductName
        Me.Label1ProductName.AutoSize = True
        Me.Label1ProductName.Location = New System.Drawing.Point(939, 85)
        Me.Label1ProductName.Name = "Label1ProductName"
        Me.Label1ProductName.Size = New System.Drawing.Size(29, 15)
        Me.Label1ProductName.TabIndex = 6
        Me.Label1ProductName.Text = "CSD"
        'LabelSK
        Me.LabelSK.AutoSize = True
        Me.LabelSK.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelSK.Location = New System.Drawing.Point(14, 143)
        Me.LabelSK.Name = "LabelSK"
        Me.LabelSK.Size = New System.Drawing.Size(65, 15)
        Me.LabelSK.TabIndex = 5
        Me.LabelSK.Text = "Serial Key:"
        Me.LabelSK.Visible = False
        'Label6
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(14, 80)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(80, 15)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "License Type:"
        'Label5
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(14, 59)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(98, 15)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "Product Version:"
        'Label4
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(14, 122)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(66, 15)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Expiration:"
        'Label3
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(14, 101)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(95, 15)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "License Version:"
        'Label2
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(826, 85)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(54, 15)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Product:"
        'ButtonModify
        Me.ButtonModify.Location = New System.Drawing.Point(1160, 51)
        Me.ButtonModify.Name = "ButtonModify"
        Me.ButtonModify.Size = New System.Drawing.Size(75, 23)
        Me.ButtonModify.TabIndex = 5
        Me.ButtonModify.Text = "Modify"
        Me.ButtonModify.UseVisualStyleBackColor = True
        Me.ButtonModify.Visible = False
        'ButtonNetwork
        Me.ButtonNetwork.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ButtonNetwork.Font = New System.Drawing.Font("Segoe UI Semibold", 12.0!)
        Me.ButtonNetwork.Image = My.Resources.Resources.Network_Small
        Me.ButtonNetwork.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonNetwork.Location = New System.Drawing.Point(6, 77)
        Me.ButtonNetwork.Name = "ButtonNetwork"
        Me.ButtonNetwork.Size = New System.Drawing.Size(382, 53)
        Me.ButtonNetwork.TabIndex = 2
        Me.ButtonNetwork.Text = "Use a Network License"
        Me.ButtonNetwork.UseVisualStyleBackColor = False
        'ButtonEval
        Me.ButtonEval.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ButtonEval.Font = New System.Drawing.Font("Segoe UI Semibold", 12.0!)
        Me.ButtonEval.Image = My.Resources.Resources.Eval
        Me.ButtonEval.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonEval.Location = New System.Drawing.Point(9, 17)
        Me.ButtonEval.Name = "ButtonEval"
        Me.ButtonEval.Size = New System.Drawing.Size(382, 53)
        Me.ButtonEval.TabIndex = 3
        Me.ButtonEval.Text = "Continue Evaluation"
        Me.ButtonEval.UseVisualStyleBackColor = False
        Me.ButtonEval.Visible = False
        'GroupBox1
        Me.GroupBox1.Controls.Add(Me.ButtonStandalone)
        Me.GroupBox1.Controls.Add(Me.ButtonNetwork)
        Me.GroupBox1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(7, 132)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(397, 141)
        Me.GroupBox1.TabIndex = 9
        Me.GroupBox1.TabStop = False
        'ButtonStandalone
        Me.ButtonStandalone.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ButtonStandalone.Font = New System.Drawing.Font("Segoe UI Semibold", 12.0!)
        Me.ButtonStandalone.Image = My.Resources.Resources.SingleLicense
        Me.ButtonStandalone.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonStandalone.Location = New System.Drawing.Point(6, 18)
        Me.ButtonStandalone.Name = "ButtonStandalone"
        Me.ButtonStandalone.Size = New System.Drawing.Size(382, 53)
        Me.ButtonStandalone.TabIndex = 1
        Me.ButtonStandalone.Text = "Enter a Serial Key"
        Me.ButtonStandalone.UseVisualStyleBackColor = False
        'grpEval
        Me.grpEval.Controls.Add(Me.ButtonEval)
        Me.grpEval.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpEval.Location = New System.Drawing.Point(7, 294)
        Me.grpEval.Name = "grpEval"
        Me.grpEval.Size = New System.Drawing.Size(397, 80)
        Me.grpEval.TabIndex = 10
        Me.grpEval.TabStop = False
        'lblEval
        Me.lblEval.AutoSize = True
        Me.lblEval.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEval.Location = New System.Drawing.Point(180, 277)
        Me.lblEval.Name = "lblEval"
        Me.lblEval.Size = New System.Drawing.Size(26, 17)
        Me.lblEval.TabIndex = 11
        Me.lblEval.Text = "OR"
        Me.lblEval.Visible = False
        'Label8
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(12, 112)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(189, 17)
        Me.Label8.TabIndex = 12
        Me.Label8.Text = "Please select a licensing option...."
        'LinkLabel1
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabel1.Location = New System.Drawing.Point(28, 28)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(201, 15)
        Me.LinkLabel1.TabIndex = 13
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "Read our Licensing Installation guide"
        'GroupBox3
        Me.GroupBox3.Controls.Add(Me.Button1)
        Me.GroupBox3.Controls.Add(Me.LabelSeriakKey)
        Me.GroupBox3.Controls.Add(Me.LabelSK)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.LabelProductVer)
        Me.GroupBox3.Controls.Add(Me.Label1ExpDate)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.Label1LicVersion)
        Me.GroupBox3.Controls.Add(Me.LabelLicType)
        Me.GroupBox3.Location = New System.Drawing.Point(410, 132)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(308, 243)
        Me.GroupBox3.TabIndex = 14
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "License Details"
        'Button1
        Me.Button1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Button1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(33, 191)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(243, 33)
        Me.Button1.TabIndex = 12
        Me.Button1.Text = "Copy to Clipboard"
        Me.Button1.UseVisualStyleBackColor = False
        'GroupBox4
        Me.GroupBox4.Controls.Add(Me.LinkLabel2)
        Me.GroupBox4.Controls.Add(Me.LinkLabel1)
        Me.GroupBox4.Location = New System.Drawing.Point(323, 12)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(397, 88)
        Me.GroupBox4.TabIndex = 15
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Need help?"
        'LinkLabel2
        Me.LinkLabel2.AutoSize = True
        Me.LinkLabel2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabel2.Location = New System.Drawing.Point(28, 52)
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.Size = New System.Drawing.Size(190, 15)
        Me.LinkLabel2.TabIndex = 14
        Me.LinkLabel2.TabStop = True
        Me.LinkLabel2.Text = "Lodge a Technical Support Request"
        'okButton
        Me.okButton.BackColor = System.Drawing.Color.WhiteSmoke
        Me.okButton.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.okButton.Location = New System.Drawing.Point(555, 378)
        Me.okButton.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.okButton.Name = "okButton"
        Me.okButton.Size = New System.Drawing.Size(163, 33)
        Me.okButton.TabIndex = 4
        Me.okButton.Text = "Close"
        Me.okButton.UseVisualStyleBackColor = False
        'picDORMELIAWebsite
        Me.picDORMELIAWebsite.BackColor = System.Drawing.Color.Transparent
        Me.picDORMELIAWebsite.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picDORMELIAWebsite.Image = CType(resources.GetObject("picDORMELIAWebsite.Image"), System.Drawing.Image)
        Me.picDORMELIAWebsite.Location = New System.Drawing.Point(54, 557)
        Me.picDORMELIAWebsite.Name = "picDORMELIAWebsite"
        Me.picDORMELIAWebsite.Size = New System.Drawing.Size(206, 63)
        Me.picDORMELIAWebsite.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picDORMELIAWebsite.TabIndex = 2
        Me.picDORMELIAWebsite.TabStop = False
        'PictureBox1
        Me.PictureBox1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(16, 12)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(305, 88)
        Me.PictureBox1.TabIndex = 16
        Me.PictureBox1.TabStop = False
        'DORMELIA_Licence_Manager
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(729, 418)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.okButton)
        Me.Controls.Add(Me.picDORMELIAWebsite)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1ProductName)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.lblEval)
        Me.Controls.Add(Me.grpEval)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.ButtonModify)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DORMELIA_Licence_Manager"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "GartaRo Applications - License Manager"
        Me.GroupBox1.ResumeLayout(False)
        Me.grpEval.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.picDORMELIAWebsite, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents picDORMELIAWebsite As System.Windows.Forms.PictureBox
    Friend WithEvents ButtonModify As System.Windows.Forms.Button
    Friend WithEvents LabelSeriakKey As System.Windows.Forms.Label
    Friend WithEvents LabelLicType As System.Windows.Forms.Label
    Friend WithEvents LabelProductVer As System.Windows.Forms.Label
    Friend WithEvents Label1ExpDate As System.Windows.Forms.Label
    Friend WithEvents Label1LicVersion As System.Windows.Forms.Label
    Friend WithEvents Label1ProductName As System.Windows.Forms.Label
    Friend WithEvents LabelSK As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ButtonStandalone As System.Windows.Forms.Button
    Friend WithEvents ButtonNetwork As System.Windows.Forms.Button
    Friend WithEvents ButtonEval As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents grpEval As System.Windows.Forms.GroupBox
    Friend WithEvents lblEval As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents LinkLabel2 As System.Windows.Forms.LinkLabel
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Private WithEvents okButton As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox

End Class

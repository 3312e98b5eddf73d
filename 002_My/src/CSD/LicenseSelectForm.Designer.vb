Namespace My.CSD
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class LicenseSelectForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LicenseSelectForm))
        Me.okButton = New System.Windows.Forms.Button()
        Me.licenseServerBox = New System.Windows.Forms.GroupBox()
        Me.serverPortUpDown = New System.Windows.Forms.NumericUpDown()
        Me.serverPortLabel = New System.Windows.Forms.Label()
        Me.serverAddressText = New System.Windows.Forms.TextBox()
        Me.serverAddressLabel = New System.Windows.Forms.Label()
        Me.floatingLicenseButton = New System.Windows.Forms.RadioButton()
        Me.localLicenseButton = New System.Windows.Forms.RadioButton()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.licenseServerBox.SuspendLayout()
        CType(Me.serverPortUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'okButton
        '
        Me.okButton.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.okButton.Location = New System.Drawing.Point(298, 53)
        Me.okButton.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.okButton.Name = "okButton"
        Me.okButton.Size = New System.Drawing.Size(163, 33)
        Me.okButton.TabIndex = 8
        Me.okButton.Text = "Connect to Server"
        Me.okButton.UseVisualStyleBackColor = True
        '
        'licenseServerBox
        '
        Me.licenseServerBox.Controls.Add(Me.serverPortUpDown)
        Me.licenseServerBox.Controls.Add(Me.okButton)
        Me.licenseServerBox.Controls.Add(Me.serverPortLabel)
        Me.licenseServerBox.Controls.Add(Me.serverAddressText)
        Me.licenseServerBox.Controls.Add(Me.serverAddressLabel)
        Me.licenseServerBox.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.licenseServerBox.Location = New System.Drawing.Point(12, 11)
        Me.licenseServerBox.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.licenseServerBox.Name = "licenseServerBox"
        Me.licenseServerBox.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.licenseServerBox.Size = New System.Drawing.Size(467, 97)
        Me.licenseServerBox.TabIndex = 7
        Me.licenseServerBox.TabStop = False
        Me.licenseServerBox.Text = "Network Details"
        '
        'serverPortUpDown
        '
        Me.serverPortUpDown.Location = New System.Drawing.Point(109, 57)
        Me.serverPortUpDown.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.serverPortUpDown.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.serverPortUpDown.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.serverPortUpDown.Name = "serverPortUpDown"
        Me.serverPortUpDown.Size = New System.Drawing.Size(87, 23)
        Me.serverPortUpDown.TabIndex = 3
        Me.serverPortUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.serverPortUpDown.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'serverPortLabel
        '
        Me.serverPortLabel.Location = New System.Drawing.Point(65, 58)
        Me.serverPortLabel.Name = "serverPortLabel"
        Me.serverPortLabel.Size = New System.Drawing.Size(37, 22)
        Me.serverPortLabel.TabIndex = 2
        Me.serverPortLabel.Text = "Port:"
        Me.serverPortLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'serverAddressText
        '
        Me.serverAddressText.Location = New System.Drawing.Point(109, 24)
        Me.serverAddressText.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.serverAddressText.Name = "serverAddressText"
        Me.serverAddressText.Size = New System.Drawing.Size(352, 23)
        Me.serverAddressText.TabIndex = 1
        Me.serverAddressText.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'serverAddressLabel
        '
        Me.serverAddressLabel.Location = New System.Drawing.Point(7, 25)
        Me.serverAddressLabel.Name = "serverAddressLabel"
        Me.serverAddressLabel.Size = New System.Drawing.Size(95, 18)
        Me.serverAddressLabel.TabIndex = 0
        Me.serverAddressLabel.Text = "Server Address:"
        Me.serverAddressLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'floatingLicenseButton
        '
        Me.floatingLicenseButton.AutoSize = True
        Me.floatingLicenseButton.Checked = True
        Me.floatingLicenseButton.Location = New System.Drawing.Point(21, 246)
        Me.floatingLicenseButton.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.floatingLicenseButton.Name = "floatingLicenseButton"
        Me.floatingLicenseButton.Size = New System.Drawing.Size(158, 19)
        Me.floatingLicenseButton.TabIndex = 5
        Me.floatingLicenseButton.TabStop = True
        Me.floatingLicenseButton.Text = "Floating Network License"
        Me.floatingLicenseButton.UseVisualStyleBackColor = True
        Me.floatingLicenseButton.Visible = False
        '
        'localLicenseButton
        '
        Me.localLicenseButton.AutoSize = True
        Me.localLicenseButton.Location = New System.Drawing.Point(238, 246)
        Me.localLicenseButton.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.localLicenseButton.Name = "localLicenseButton"
        Me.localLicenseButton.Size = New System.Drawing.Size(95, 19)
        Me.localLicenseButton.TabIndex = 6
        Me.localLicenseButton.Text = "Local License"
        Me.localLicenseButton.UseVisualStyleBackColor = True
        Me.localLicenseButton.Visible = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.LinkLabel2)
        Me.GroupBox4.Controls.Add(Me.LinkLabel1)
        Me.GroupBox4.Location = New System.Drawing.Point(12, 115)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(281, 71)
        Me.GroupBox4.TabIndex = 16
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Need more help?"
        '
        'LinkLabel2
        '
        Me.LinkLabel2.AutoSize = True
        Me.LinkLabel2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabel2.Location = New System.Drawing.Point(26, 44)
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.Size = New System.Drawing.Size(190, 15)
        Me.LinkLabel2.TabIndex = 14
        Me.LinkLabel2.TabStop = True
        Me.LinkLabel2.Text = "Lodge a Technical Support Request"
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabel1.Location = New System.Drawing.Point(26, 23)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(201, 15)
        Me.LinkLabel1.TabIndex = 13
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "Read our Licensing Installation guide"
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Button1.Location = New System.Drawing.Point(310, 140)
        Me.Button1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(163, 33)
        Me.Button1.TabIndex = 17
        Me.Button1.Text = "Close"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'LicenseSelectForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(490, 192)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.licenseServerBox)
        Me.Controls.Add(Me.floatingLicenseButton)
        Me.Controls.Add(Me.localLicenseButton)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "LicenseSelectForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Network License"
        Me.licenseServerBox.ResumeLayout(False)
        Me.licenseServerBox.PerformLayout()
        CType(Me.serverPortUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents okButton As System.Windows.Forms.Button
    Private WithEvents licenseServerBox As System.Windows.Forms.GroupBox
    Private WithEvents serverPortUpDown As System.Windows.Forms.NumericUpDown
    Private WithEvents serverPortLabel As System.Windows.Forms.Label
    Private WithEvents serverAddressText As System.Windows.Forms.TextBox
    Private WithEvents serverAddressLabel As System.Windows.Forms.Label
    Public WithEvents floatingLicenseButton As System.Windows.Forms.RadioButton
    Private WithEvents localLicenseButton As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents LinkLabel2 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Private WithEvents Button1 As Button
End Class
End Namespace

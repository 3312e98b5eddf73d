<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class AJEBfrmDataStorageSettings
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AJEBfrmDataStorageSettings))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.lstVersions = New System.Windows.Forms.ListBox()
        Me.btnRestoreVersion = New System.Windows.Forms.Button()
        Me.txtSessionNotes = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtProjectDescription = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtProjectName = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.btnSetPackMode = New System.Windows.Forms.Button()
        Me.btnSetDataFolderMode = New System.Windows.Forms.Button()
        Me.pnlPackSettings = New System.Windows.Forms.GroupBox()
        Me.chkSafeOpen = New System.Windows.Forms.CheckBox()
        Me.chkSupressMessaging = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chkStoreDataInTemp = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.btnReset = New System.Windows.Forms.Button()
        Me.btnSetTempFolder = New System.Windows.Forms.Button()
        Me.lblLocation = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.lblDataFolder = New System.Windows.Forms.Label()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.chkDeleteDataOnDocClose = New System.Windows.Forms.CheckBox()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.btnVideoLink = New System.Windows.Forms.Button()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ToolsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CleanTempFolderToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.OpenTempFolderToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ResetProjectGUIDToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ClearProjectGUIDforDWTToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.pnlPackSettings.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.GroupBox4)
        Me.GroupBox1.Controls.Add(Me.txtSessionNotes)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.txtProjectDescription)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.txtProjectName)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.GroupBox5)
        Me.GroupBox1.Controls.Add(Me.pnlPackSettings)
        Me.GroupBox1.Controls.Add(Me.GroupBox3)
        Me.GroupBox1.Location = New System.Drawing.Point(10, 26)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(897, 514)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.lstVersions)
        Me.GroupBox4.Controls.Add(Me.btnRestoreVersion)
        Me.GroupBox4.Location = New System.Drawing.Point(627, 19)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(261, 368)
        Me.GroupBox4.TabIndex = 16
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Versions"
        '
        'lstVersions
        '
        Me.lstVersions.FormattingEnabled = True
        Me.lstVersions.ItemHeight = 15
        Me.lstVersions.Location = New System.Drawing.Point(12, 25)
        Me.lstVersions.Name = "lstVersions"
        Me.lstVersions.Size = New System.Drawing.Size(236, 289)
        Me.lstVersions.TabIndex = 3
        '
        'btnRestoreVersion
        '
        Me.btnRestoreVersion.Location = New System.Drawing.Point(12, 327)
        Me.btnRestoreVersion.Name = "btnRestoreVersion"
        Me.btnRestoreVersion.Size = New System.Drawing.Size(237, 29)
        Me.btnRestoreVersion.TabIndex = 2
        Me.btnRestoreVersion.Text = "Restore Version"
        Me.btnRestoreVersion.UseVisualStyleBackColor = True
        '
        'txtSessionNotes
        '
        Me.txtSessionNotes.Location = New System.Drawing.Point(103, 74)
        Me.txtSessionNotes.Multiline = True
        Me.txtSessionNotes.Name = "txtSessionNotes"
        Me.txtSessionNotes.Size = New System.Drawing.Size(517, 114)
        Me.txtSessionNotes.TabIndex = 15
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(8, 77)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(83, 15)
        Me.Label5.TabIndex = 14
        Me.Label5.Text = "Session Notes:"
        '
        'txtProjectDescription
        '
        Me.txtProjectDescription.Location = New System.Drawing.Point(103, 45)
        Me.txtProjectDescription.Name = "txtProjectDescription"
        Me.txtProjectDescription.Size = New System.Drawing.Size(517, 23)
        Me.txtProjectDescription.TabIndex = 13
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(8, 48)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(70, 15)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "Description:"
        '
        'txtProjectName
        '
        Me.txtProjectName.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!)
        Me.txtProjectName.Location = New System.Drawing.Point(103, 16)
        Me.txtProjectName.Name = "txtProjectName"
        Me.txtProjectName.Size = New System.Drawing.Size(517, 23)
        Me.txtProjectName.TabIndex = 11
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!)
        Me.Label3.Location = New System.Drawing.Point(8, 19)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(82, 15)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Project Name:"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.btnSetPackMode)
        Me.GroupBox5.Controls.Add(Me.btnSetDataFolderMode)
        Me.GroupBox5.Location = New System.Drawing.Point(626, 393)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(263, 109)
        Me.GroupBox5.TabIndex = 9
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Pack Mode"
        '
        'btnSetPackMode
        '
        Me.btnSetPackMode.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!)
        Me.btnSetPackMode.Location = New System.Drawing.Point(13, 22)
        Me.btnSetPackMode.Name = "btnSetPackMode"
        Me.btnSetPackMode.Size = New System.Drawing.Size(236, 35)
        Me.btnSetPackMode.TabIndex = 4
        Me.btnSetPackMode.Text = "Toggle ON"
        Me.btnSetPackMode.UseVisualStyleBackColor = True
        '
        'btnSetDataFolderMode
        '
        Me.btnSetDataFolderMode.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSetDataFolderMode.Location = New System.Drawing.Point(13, 63)
        Me.btnSetDataFolderMode.Name = "btnSetDataFolderMode"
        Me.btnSetDataFolderMode.Size = New System.Drawing.Size(236, 35)
        Me.btnSetDataFolderMode.TabIndex = 5
        Me.btnSetDataFolderMode.Text = "Toggle OFF"
        Me.btnSetDataFolderMode.UseVisualStyleBackColor = True
        '
        'pnlPackSettings
        '
        Me.pnlPackSettings.Controls.Add(Me.chkSafeOpen)
        Me.pnlPackSettings.Controls.Add(Me.chkSupressMessaging)
        Me.pnlPackSettings.Controls.Add(Me.Label1)
        Me.pnlPackSettings.Controls.Add(Me.chkStoreDataInTemp)
        Me.pnlPackSettings.Controls.Add(Me.GroupBox2)
        Me.pnlPackSettings.Location = New System.Drawing.Point(8, 283)
        Me.pnlPackSettings.Name = "pnlPackSettings"
        Me.pnlPackSettings.Size = New System.Drawing.Size(612, 219)
        Me.pnlPackSettings.TabIndex = 8
        Me.pnlPackSettings.TabStop = False
        Me.pnlPackSettings.Text = "Pack Mode Settings"
        '
        'chkSafeOpen
        '
        Me.chkSafeOpen.AutoSize = True
        Me.chkSafeOpen.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSafeOpen.Location = New System.Drawing.Point(10, 195)
        Me.chkSafeOpen.Name = "chkSafeOpen"
        Me.chkSafeOpen.Size = New System.Drawing.Size(186, 19)
        Me.chkSafeOpen.TabIndex = 8
        Me.chkSafeOpen.Text = "Backup data whilst unpacking"
        Me.chkSafeOpen.UseVisualStyleBackColor = True
        '
        'chkSupressMessaging
        '
        Me.chkSupressMessaging.AutoSize = True
        Me.chkSupressMessaging.Checked = True
        Me.chkSupressMessaging.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSupressMessaging.Location = New System.Drawing.Point(21, 24)
        Me.chkSupressMessaging.Name = "chkSupressMessaging"
        Me.chkSupressMessaging.Size = New System.Drawing.Size(205, 19)
        Me.chkSupressMessaging.TabIndex = 3
        Me.chkSupressMessaging.Text = "Suppress pack/unpack messaging"
        Me.chkSupressMessaging.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(20, 77)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(573, 27)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Note: If ticked off, CSD data will reside in the same directory as the dwg file"
        Me.Label1.Visible = False
        '
        'chkStoreDataInTemp
        '
        Me.chkStoreDataInTemp.AutoSize = True
        Me.chkStoreDataInTemp.Checked = True
        Me.chkStoreDataInTemp.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkStoreDataInTemp.Location = New System.Drawing.Point(21, 51)
        Me.chkStoreDataInTemp.Name = "chkStoreDataInTemp"
        Me.chkStoreDataInTemp.Size = New System.Drawing.Size(234, 19)
        Me.chkStoreDataInTemp.TabIndex = 0
        Me.chkStoreDataInTemp.Text = "Store CSD data in Project Storage folder"
        Me.chkStoreDataInTemp.UseVisualStyleBackColor = True
        Me.chkStoreDataInTemp.Visible = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.btnReset)
        Me.GroupBox2.Controls.Add(Me.btnSetTempFolder)
        Me.GroupBox2.Controls.Add(Me.lblLocation)
        Me.GroupBox2.Location = New System.Drawing.Point(10, 104)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(592, 84)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Project Storage Folder"
        '
        'btnReset
        '
        Me.btnReset.Location = New System.Drawing.Point(479, 46)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(104, 29)
        Me.btnReset.TabIndex = 2
        Me.btnReset.Text = "Reset"
        Me.btnReset.UseVisualStyleBackColor = True
        '
        'btnSetTempFolder
        '
        Me.btnSetTempFolder.Location = New System.Drawing.Point(479, 15)
        Me.btnSetTempFolder.Name = "btnSetTempFolder"
        Me.btnSetTempFolder.Size = New System.Drawing.Size(104, 29)
        Me.btnSetTempFolder.TabIndex = 1
        Me.btnSetTempFolder.Text = "Set Folder"
        Me.btnSetTempFolder.UseVisualStyleBackColor = True
        '
        'lblLocation
        '
        Me.lblLocation.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblLocation.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLocation.Location = New System.Drawing.Point(6, 27)
        Me.lblLocation.Name = "lblLocation"
        Me.lblLocation.Size = New System.Drawing.Size(462, 43)
        Me.lblLocation.TabIndex = 0
        Me.lblLocation.Text = "lblLocation"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.lblDataFolder)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 204)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(612, 73)
        Me.GroupBox3.TabIndex = 8
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Current Data Folder"
        '
        'lblDataFolder
        '
        Me.lblDataFolder.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblDataFolder.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDataFolder.Location = New System.Drawing.Point(17, 24)
        Me.lblDataFolder.Name = "lblDataFolder"
        Me.lblDataFolder.Size = New System.Drawing.Size(576, 41)
        Me.lblDataFolder.TabIndex = 1
        Me.lblDataFolder.Text = "No data folder set"
        '
        'lblInfo
        '
        Me.lblInfo.AutoSize = True
        Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblInfo.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!)
        Me.lblInfo.Location = New System.Drawing.Point(128, 546)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Padding = New System.Windows.Forms.Padding(5)
        Me.lblInfo.Size = New System.Drawing.Size(114, 29)
        Me.lblInfo.TabIndex = 6
        Me.lblInfo.Text = "Pack mode: ON"
        '
        'chkDeleteDataOnDocClose
        '
        Me.chkDeleteDataOnDocClose.AutoSize = True
        Me.chkDeleteDataOnDocClose.Location = New System.Drawing.Point(850, 680)
        Me.chkDeleteDataOnDocClose.Name = "chkDeleteDataOnDocClose"
        Me.chkDeleteDataOnDocClose.Size = New System.Drawing.Size(190, 19)
        Me.chkDeleteDataOnDocClose.TabIndex = 2
        Me.chkDeleteDataOnDocClose.Text = "Delete data on document close"
        Me.chkDeleteDataOnDocClose.UseVisualStyleBackColor = True
        Me.chkDeleteDataOnDocClose.Visible = False
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(820, 545)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(87, 35)
        Me.btnClose.TabIndex = 5
        Me.btnClose.Text = "Cancel"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!)
        Me.btnOK.Location = New System.Drawing.Point(731, 545)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(87, 35)
        Me.btnOK.TabIndex = 6
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnVideoLink
        '
        Me.btnVideoLink.BackColor = System.Drawing.Color.White
        Me.btnVideoLink.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnVideoLink.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnVideoLink.Image = CType(resources.GetObject("btnVideoLink.Image"), System.Drawing.Image)
        Me.btnVideoLink.Location = New System.Drawing.Point(697, 546)
        Me.btnVideoLink.Name = "btnVideoLink"
        Me.btnVideoLink.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnVideoLink.Size = New System.Drawing.Size(32, 34)
        Me.btnVideoLink.TabIndex = 93
        Me.btnVideoLink.UseVisualStyleBackColor = False
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolsToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(917, 24)
        Me.MenuStrip1.TabIndex = 94
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'ToolsToolStripMenuItem
        '
        Me.ToolsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CleanTempFolderToolStripMenuItem, Me.ToolStripSeparator1, Me.OpenTempFolderToolStripMenuItem, Me.ToolStripSeparator2, Me.ResetProjectGUIDToolStripMenuItem, Me.ClearProjectGUIDforDWTToolStripMenuItem})
        Me.ToolsToolStripMenuItem.Name = "ToolsToolStripMenuItem"
        Me.ToolsToolStripMenuItem.Size = New System.Drawing.Size(46, 20)
        Me.ToolsToolStripMenuItem.Text = "Tools"
        '
        'CleanTempFolderToolStripMenuItem
        '
        Me.CleanTempFolderToolStripMenuItem.Name = "CleanTempFolderToolStripMenuItem"
        Me.CleanTempFolderToolStripMenuItem.Size = New System.Drawing.Size(225, 22)
        Me.CleanTempFolderToolStripMenuItem.Text = "Clean Project Storage Folder"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(222, 6)
        '
        'OpenTempFolderToolStripMenuItem
        '
        Me.OpenTempFolderToolStripMenuItem.Name = "OpenTempFolderToolStripMenuItem"
        Me.OpenTempFolderToolStripMenuItem.Size = New System.Drawing.Size(225, 22)
        Me.OpenTempFolderToolStripMenuItem.Text = "Open Project Storage Folder"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(222, 6)
        '
        'ResetProjectGUIDToolStripMenuItem
        '
        Me.ResetProjectGUIDToolStripMenuItem.Name = "ResetProjectGUIDToolStripMenuItem"
        Me.ResetProjectGUIDToolStripMenuItem.Size = New System.Drawing.Size(225, 22)
        Me.ResetProjectGUIDToolStripMenuItem.Text = "Reset Project GUID"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(12, 545)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(110, 35)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 95
        Me.PictureBox1.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(557, 560)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(133, 15)
        Me.Label2.TabIndex = 96
        Me.Label2.Text = "What is Project Storage?"
        '
        'ClearProjectGUIDforDWTToolStripMenuItem
        '
        Me.ClearProjectGUIDforDWTToolStripMenuItem.Name = "ClearProjectGUIDforDWTToolStripMenuItem"
        Me.ClearProjectGUIDforDWTToolStripMenuItem.Size = New System.Drawing.Size(225, 22)
        Me.ClearProjectGUIDforDWTToolStripMenuItem.Text = "Clear Project GUID (for DWT)"
        '
        'AJEBfrmDataStorageSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(917, 589)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.btnVideoLink)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.chkDeleteDataOnDocClose)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AJEBfrmDataStorageSettings"
        Me.Text = "Project Storage"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.pnlPackSettings.ResumeLayout(False)
        Me.pnlPackSettings.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents btnSetDataFolderMode As Button
    Friend WithEvents btnSetPackMode As Button
    Friend WithEvents chkSupressMessaging As CheckBox
    Friend WithEvents chkDeleteDataOnDocClose As CheckBox
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents btnSetTempFolder As Button
    Friend WithEvents lblLocation As Label
    Friend WithEvents chkStoreDataInTemp As CheckBox
    Friend WithEvents btnClose As Button
    Friend WithEvents btnOK As Button
    Friend WithEvents FolderBrowserDialog1 As FolderBrowserDialog
    Friend WithEvents lblInfo As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents lblDataFolder As Label
    Friend WithEvents btnReset As Button
    Friend WithEvents pnlPackSettings As GroupBox
    Friend WithEvents GroupBox5 As GroupBox
    Friend WithEvents chkSafeOpen As CheckBox
    Public WithEvents btnVideoLink As Button
    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents ToolsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CleanTempFolderToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents OpenTempFolderToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents txtSessionNotes As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents txtProjectDescription As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents txtProjectName As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents GroupBox4 As GroupBox
    Friend WithEvents btnRestoreVersion As Button
    Friend WithEvents lstVersions As ListBox
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents Label2 As Label
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents ResetProjectGUIDToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ClearProjectGUIDforDWTToolStripMenuItem As ToolStripMenuItem
End Class

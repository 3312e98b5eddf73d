<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AJEBfrmIFCExport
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AJEBfrmIFCExport))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.grpSurfaces = New System.Windows.Forms.GroupBox()
        Me.dgvSurfaces = New System.Windows.Forms.DataGridView()
        Me.colCheckbox = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.colName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colColour = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtResolution = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtSiteName = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtProjectName = New System.Windows.Forms.TextBox()
        Me.cboModels = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnCreateIFC = New System.Windows.Forms.Button()
        Me.btnRoadPartsStyle = New System.Windows.Forms.Button()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBox1.SuspendLayout()
        Me.grpSurfaces.SuspendLayout()
        CType(Me.dgvSurfaces, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.grpSurfaces)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.txtResolution)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtSiteName)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtProjectName)
        Me.GroupBox1.Controls.Add(Me.cboModels)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(481, 361)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'grpSurfaces
        '
        Me.grpSurfaces.Controls.Add(Me.dgvSurfaces)
        Me.grpSurfaces.Location = New System.Drawing.Point(14, 138)
        Me.grpSurfaces.Name = "grpSurfaces"
        Me.grpSurfaces.Size = New System.Drawing.Size(454, 212)
        Me.grpSurfaces.TabIndex = 8
        Me.grpSurfaces.TabStop = False
        Me.grpSurfaces.Text = "Surfaces"
        '
        'dgvSurfaces
        '
        Me.dgvSurfaces.AllowUserToAddRows = False
        Me.dgvSurfaces.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvSurfaces.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colCheckbox, Me.colName, Me.colColour})
        Me.dgvSurfaces.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvSurfaces.Location = New System.Drawing.Point(3, 19)
        Me.dgvSurfaces.Name = "dgvSurfaces"
        Me.dgvSurfaces.RowHeadersVisible = False
        Me.dgvSurfaces.Size = New System.Drawing.Size(448, 190)
        Me.dgvSurfaces.TabIndex = 0
        '
        'colCheckbox
        '
        Me.colCheckbox.HeaderText = ""
        Me.colCheckbox.Name = "colCheckbox"
        Me.colCheckbox.Width = 40
        '
        'colName
        '
        Me.colName.HeaderText = "Name"
        Me.colName.Name = "colName"
        Me.colName.Width = 300
        '
        'colColour
        '
        Me.colColour.HeaderText = ""
        Me.colColour.Name = "colColour"
        Me.colColour.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colColour.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colColour.Width = 80
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.Label4.Location = New System.Drawing.Point(14, 106)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(98, 15)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "String Resolution:"
        '
        'txtResolution
        '
        Me.txtResolution.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.txtResolution.Location = New System.Drawing.Point(128, 103)
        Me.txtResolution.Name = "txtResolution"
        Me.txtResolution.Size = New System.Drawing.Size(43, 23)
        Me.txtResolution.TabIndex = 6
        Me.txtResolution.Text = ".01"
        Me.ToolTip1.SetToolTip(Me.txtResolution, "Increase this number for longer roads or larger models")
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(14, 77)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 15)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Site Name:"
        '
        'txtSiteName
        '
        Me.txtSiteName.Location = New System.Drawing.Point(128, 74)
        Me.txtSiteName.Name = "txtSiteName"
        Me.txtSiteName.Size = New System.Drawing.Size(340, 23)
        Me.txtSiteName.TabIndex = 4
        Me.txtSiteName.Text = "Site1"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(14, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(82, 15)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Project Name:"
        '
        'txtProjectName
        '
        Me.txtProjectName.Location = New System.Drawing.Point(128, 45)
        Me.txtProjectName.Name = "txtProjectName"
        Me.txtProjectName.Size = New System.Drawing.Size(340, 23)
        Me.txtProjectName.TabIndex = 2
        Me.txtProjectName.Text = "Project"
        '
        'cboModels
        '
        Me.cboModels.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboModels.FormattingEnabled = True
        Me.cboModels.Location = New System.Drawing.Point(128, 16)
        Me.cboModels.Name = "cboModels"
        Me.cboModels.Size = New System.Drawing.Size(340, 23)
        Me.cboModels.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(14, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(44, 15)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Model:"
        '
        'btnCreateIFC
        '
        Me.btnCreateIFC.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!)
        Me.btnCreateIFC.Image = CType(resources.GetObject("btnCreateIFC.Image"), System.Drawing.Image)
        Me.btnCreateIFC.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCreateIFC.Location = New System.Drawing.Point(360, 415)
        Me.btnCreateIFC.Name = "btnCreateIFC"
        Me.btnCreateIFC.Size = New System.Drawing.Size(133, 38)
        Me.btnCreateIFC.TabIndex = 1
        Me.btnCreateIFC.Text = "Create IFC 4x3"
        Me.btnCreateIFC.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnCreateIFC.UseVisualStyleBackColor = True
        '
        'btnRoadPartsStyle
        '
        Me.btnRoadPartsStyle.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRoadPartsStyle.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRoadPartsStyle.Location = New System.Drawing.Point(12, 415)
        Me.btnRoadPartsStyle.Name = "btnRoadPartsStyle"
        Me.btnRoadPartsStyle.Size = New System.Drawing.Size(140, 38)
        Me.btnRoadPartsStyle.TabIndex = 3
        Me.btnRoadPartsStyle.Text = "Road Parts Styles"
        Me.btnRoadPartsStyle.UseVisualStyleBackColor = True
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.LinkLabel1.Location = New System.Drawing.Point(12, 368)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(155, 15)
        Me.LinkLabel1.TabIndex = 4
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "Download BIMVision Viewer"
        Me.ToolTip1.SetToolTip(Me.LinkLabel1, "We recommend using BIMVision to view IFC files")
        '
        'LinkLabel2
        '
        Me.LinkLabel2.AutoSize = True
        Me.LinkLabel2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.LinkLabel2.Location = New System.Drawing.Point(12, 387)
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.Size = New System.Drawing.Size(129, 15)
        Me.LinkLabel2.TabIndex = 5
        Me.LinkLabel2.TabStop = True
        Me.LinkLabel2.Text = "BuildingSmart IFCRoad"
        Me.ToolTip1.SetToolTip(Me.LinkLabel2, "View documentation for IFCRoad")
        '
        'AJEBfrmIFCExport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(505, 462)
        Me.Controls.Add(Me.LinkLabel2)
        Me.Controls.Add(Me.LinkLabel1)
        Me.Controls.Add(Me.btnRoadPartsStyle)
        Me.Controls.Add(Me.btnCreateIFC)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AJEBfrmIFCExport"
        Me.Text = "IFC 4x3 Export"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.grpSurfaces.ResumeLayout(False)
        CType(Me.dgvSurfaces, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents cboModels As ComboBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents txtSiteName As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents txtProjectName As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents txtResolution As TextBox
    Friend WithEvents grpSurfaces As GroupBox
    Friend WithEvents btnCreateIFC As Button
    Friend WithEvents dgvSurfaces As DataGridView
    Friend WithEvents colCheckbox As DataGridViewCheckBoxColumn
    Friend WithEvents colName As DataGridViewTextBoxColumn
    Friend WithEvents colColour As DataGridViewTextBoxColumn
    Friend WithEvents btnRoadPartsStyle As Button
    Friend WithEvents LinkLabel1 As LinkLabel
    Friend WithEvents LinkLabel2 As LinkLabel
    Friend WithEvents ToolTip1 As ToolTip
End Class

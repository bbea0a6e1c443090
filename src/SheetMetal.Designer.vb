Partial Class SheetMetal
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SheetMetal))
        Me.fdbFlatPatternExport = New System.Windows.Forms.FolderBrowserDialog
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.TSFileStatusExport = New System.Windows.Forms.ToolStripStatusLabel
        Me.TSProgressBar1 = New System.Windows.Forms.ToolStripProgressBar
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.grpExportProperties = New System.Windows.Forms.GroupBox
        Me.chkExceptFromExport = New System.Windows.Forms.CheckBox
        Me.chkPolyLine = New System.Windows.Forms.CheckBox
        Me.chkEnableFeatureLines = New System.Windows.Forms.CheckBox
        Me.btnApply = New System.Windows.Forms.Button
        Me.chkEnableBendLines = New System.Windows.Forms.CheckBox
        Me.lblProgressExport = New System.Windows.Forms.Label
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.rbnExportOptionsPDF = New System.Windows.Forms.RadioButton
        Me.picSheetMetal = New System.Windows.Forms.PictureBox
        Me.rbnExportOptionsSTEP = New System.Windows.Forms.RadioButton
        Me.rbnExportOptionsDWG = New System.Windows.Forms.RadioButton
        Me.rbnExportOptionsDXF = New System.Windows.Forms.RadioButton
        Me.chkCreateCSV = New System.Windows.Forms.CheckBox
        Me.btnHelp = New System.Windows.Forms.Button
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.txtFlatPatternSubFolder = New System.Windows.Forms.TextBox
        Me.chkFlatPatternSubFolders = New System.Windows.Forms.CheckBox
        Me.rbnFlatPatternLocation = New System.Windows.Forms.RadioButton
        Me.rbnFlatPatternFolder = New System.Windows.Forms.RadioButton
        Me.txtFlatPatternMap = New System.Windows.Forms.TextBox
        Me.btnFlatPatternMap = New System.Windows.Forms.Button
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.cmsSheetMetal = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiOpenPart = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiOpenDrawing = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiUpdateExtends = New System.Windows.Forms.ToolStripMenuItem
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnExportFlatPattern = New System.Windows.Forms.Button
        Me.grpFilename = New System.Windows.Forms.GroupBox
        Me.txtCSVfilename = New System.Windows.Forms.TextBox
        Me.btnOpenFlatPatternFolder = New System.Windows.Forms.Button
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel
        Me.chkSelectAll = New System.Windows.Forms.CheckBox
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.tsImage1 = New System.Windows.Forms.ToolStripLabel
        Me.tsCB0 = New System.Windows.Forms.ToolStripComboBox
        Me.TSL1 = New System.Windows.Forms.ToolStripLabel
        Me.ToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton
        Me.ExportMaterialToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.SettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripDropDownButton2 = New System.Windows.Forms.ToolStripDropDownButton
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.chkOverwriteFiles = New System.Windows.Forms.CheckBox
        Me.StatusStrip1.SuspendLayout()
        Me.grpExportProperties.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        CType(Me.picSheetMetal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox6.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsSheetMetal.SuspendLayout()
        Me.grpFilename.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSFileStatusExport, Me.TSProgressBar1, Me.ToolStripStatusLabel1})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 414)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(890, 22)
        Me.StatusStrip1.TabIndex = 53
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'TSFileStatusExport
        '
        Me.TSFileStatusExport.AutoSize = False
        Me.TSFileStatusExport.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.TSFileStatusExport.Name = "TSFileStatusExport"
        Me.TSFileStatusExport.Size = New System.Drawing.Size(60, 17)
        Me.TSFileStatusExport.Text = "Status"
        '
        'TSProgressBar1
        '
        Me.TSProgressBar1.Name = "TSProgressBar1"
        Me.TSProgressBar1.Size = New System.Drawing.Size(300, 16)
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.AutoSize = False
        Me.ToolStripStatusLabel1.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(20, 17)
        '
        'grpExportProperties
        '
        Me.grpExportProperties.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grpExportProperties.Controls.Add(Me.chkExceptFromExport)
        Me.grpExportProperties.Controls.Add(Me.chkPolyLine)
        Me.grpExportProperties.Controls.Add(Me.chkEnableFeatureLines)
        Me.grpExportProperties.Controls.Add(Me.btnApply)
        Me.grpExportProperties.Controls.Add(Me.chkEnableBendLines)
        Me.grpExportProperties.Location = New System.Drawing.Point(12, 164)
        Me.grpExportProperties.Name = "grpExportProperties"
        Me.grpExportProperties.Size = New System.Drawing.Size(270, 134)
        Me.grpExportProperties.TabIndex = 61
        Me.grpExportProperties.TabStop = False
        Me.grpExportProperties.Text = "Export properties"
        '
        'chkExceptFromExport
        '
        Me.chkExceptFromExport.AutoSize = True
        Me.chkExceptFromExport.Location = New System.Drawing.Point(9, 98)
        Me.chkExceptFromExport.Name = "chkExceptFromExport"
        Me.chkExceptFromExport.Size = New System.Drawing.Size(162, 17)
        Me.chkExceptFromExport.TabIndex = 3
        Me.chkExceptFromExport.Text = "Except from Assembly Export"
        Me.chkExceptFromExport.UseVisualStyleBackColor = True
        '
        'chkPolyLine
        '
        Me.chkPolyLine.AutoSize = True
        Me.chkPolyLine.Location = New System.Drawing.Point(9, 75)
        Me.chkPolyLine.Name = "chkPolyLine"
        Me.chkPolyLine.Size = New System.Drawing.Size(169, 17)
        Me.chkPolyLine.TabIndex = 2
        Me.chkPolyLine.Text = "Change Contourline in Polyline"
        Me.chkPolyLine.UseVisualStyleBackColor = True
        '
        'chkEnableFeatureLines
        '
        Me.chkEnableFeatureLines.AutoSize = True
        Me.chkEnableFeatureLines.Location = New System.Drawing.Point(9, 52)
        Me.chkEnableFeatureLines.Name = "chkEnableFeatureLines"
        Me.chkEnableFeatureLines.Size = New System.Drawing.Size(126, 17)
        Me.chkEnableFeatureLines.TabIndex = 1
        Me.chkEnableFeatureLines.Text = "Enable Feature Lines"
        Me.chkEnableFeatureLines.UseVisualStyleBackColor = True
        '
        'btnApply
        '
        Me.btnApply.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnApply.Enabled = False
        Me.btnApply.Location = New System.Drawing.Point(184, 98)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(80, 30)
        Me.btnApply.TabIndex = 65
        Me.btnApply.Text = "Apply"
        Me.btnApply.UseVisualStyleBackColor = True
        '
        'chkEnableBendLines
        '
        Me.chkEnableBendLines.AutoSize = True
        Me.chkEnableBendLines.Location = New System.Drawing.Point(9, 29)
        Me.chkEnableBendLines.Name = "chkEnableBendLines"
        Me.chkEnableBendLines.Size = New System.Drawing.Size(115, 17)
        Me.chkEnableBendLines.TabIndex = 0
        Me.chkEnableBendLines.Text = "Enable Bend Lines"
        Me.chkEnableBendLines.UseVisualStyleBackColor = True
        '
        'lblProgressExport
        '
        Me.lblProgressExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblProgressExport.AutoSize = True
        Me.lblProgressExport.Location = New System.Drawing.Point(385, 419)
        Me.lblProgressExport.Name = "lblProgressExport"
        Me.lblProgressExport.Size = New System.Drawing.Size(78, 13)
        Me.lblProgressExport.TabIndex = 58
        Me.lblProgressExport.Text = "ProgressExport"
        Me.lblProgressExport.Visible = False
        '
        'GroupBox7
        '
        Me.GroupBox7.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox7.Controls.Add(Me.rbnExportOptionsPDF)
        Me.GroupBox7.Controls.Add(Me.picSheetMetal)
        Me.GroupBox7.Controls.Add(Me.rbnExportOptionsSTEP)
        Me.GroupBox7.Controls.Add(Me.rbnExportOptionsDWG)
        Me.GroupBox7.Controls.Add(Me.rbnExportOptionsDXF)
        Me.GroupBox7.Location = New System.Drawing.Point(452, 304)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(175, 104)
        Me.GroupBox7.TabIndex = 57
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Export options"
        '
        'rbnExportOptionsPDF
        '
        Me.rbnExportOptionsPDF.AutoSize = True
        Me.rbnExportOptionsPDF.Location = New System.Drawing.Point(5, 69)
        Me.rbnExportOptionsPDF.Name = "rbnExportOptionsPDF"
        Me.rbnExportOptionsPDF.Size = New System.Drawing.Size(46, 17)
        Me.rbnExportOptionsPDF.TabIndex = 52
        Me.rbnExportOptionsPDF.Text = "PDF"
        Me.rbnExportOptionsPDF.UseVisualStyleBackColor = True
        '
        'picSheetMetal
        '
        Me.picSheetMetal.Location = New System.Drawing.Point(119, 12)
        Me.picSheetMetal.Name = "picSheetMetal"
        Me.picSheetMetal.Size = New System.Drawing.Size(48, 48)
        Me.picSheetMetal.TabIndex = 45
        Me.picSheetMetal.TabStop = False
        '
        'rbnExportOptionsSTEP
        '
        Me.rbnExportOptionsSTEP.AutoSize = True
        Me.rbnExportOptionsSTEP.Location = New System.Drawing.Point(6, 44)
        Me.rbnExportOptionsSTEP.Name = "rbnExportOptionsSTEP"
        Me.rbnExportOptionsSTEP.Size = New System.Drawing.Size(53, 17)
        Me.rbnExportOptionsSTEP.TabIndex = 44
        Me.rbnExportOptionsSTEP.Text = "STEP"
        Me.rbnExportOptionsSTEP.UseVisualStyleBackColor = True
        '
        'rbnExportOptionsDWG
        '
        Me.rbnExportOptionsDWG.AutoSize = True
        Me.rbnExportOptionsDWG.Location = New System.Drawing.Point(61, 19)
        Me.rbnExportOptionsDWG.Name = "rbnExportOptionsDWG"
        Me.rbnExportOptionsDWG.Size = New System.Drawing.Size(52, 17)
        Me.rbnExportOptionsDWG.TabIndex = 43
        Me.rbnExportOptionsDWG.Text = "DWG"
        Me.rbnExportOptionsDWG.UseVisualStyleBackColor = True
        '
        'rbnExportOptionsDXF
        '
        Me.rbnExportOptionsDXF.AutoSize = True
        Me.rbnExportOptionsDXF.Checked = True
        Me.rbnExportOptionsDXF.Location = New System.Drawing.Point(6, 19)
        Me.rbnExportOptionsDXF.Name = "rbnExportOptionsDXF"
        Me.rbnExportOptionsDXF.Size = New System.Drawing.Size(46, 17)
        Me.rbnExportOptionsDXF.TabIndex = 42
        Me.rbnExportOptionsDXF.TabStop = True
        Me.rbnExportOptionsDXF.Text = "DXF"
        Me.rbnExportOptionsDXF.UseVisualStyleBackColor = True
        '
        'chkCreateCSV
        '
        Me.chkCreateCSV.AutoSize = True
        Me.chkCreateCSV.Enabled = False
        Me.chkCreateCSV.Location = New System.Drawing.Point(6, 16)
        Me.chkCreateCSV.Name = "chkCreateCSV"
        Me.chkCreateCSV.Size = New System.Drawing.Size(97, 17)
        Me.chkCreateCSV.TabIndex = 50
        Me.chkCreateCSV.Text = "Create CSV-file"
        Me.chkCreateCSV.UseVisualStyleBackColor = True
        '
        'btnHelp
        '
        Me.btnHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnHelp.BackColor = System.Drawing.Color.Transparent
        Me.btnHelp.Image = My.Resources.Resources.Help
        Me.btnHelp.Location = New System.Drawing.Point(6, 74)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(25, 25)
        Me.btnHelp.TabIndex = 68
        Me.btnHelp.UseVisualStyleBackColor = False
        '
        'GroupBox6
        '
        Me.GroupBox6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox6.Controls.Add(Me.btnHelp)
        Me.GroupBox6.Controls.Add(Me.txtFlatPatternSubFolder)
        Me.GroupBox6.Controls.Add(Me.chkFlatPatternSubFolders)
        Me.GroupBox6.Controls.Add(Me.rbnFlatPatternLocation)
        Me.GroupBox6.Controls.Add(Me.rbnFlatPatternFolder)
        Me.GroupBox6.Controls.Add(Me.txtFlatPatternMap)
        Me.GroupBox6.Controls.Add(Me.btnFlatPatternMap)
        Me.GroupBox6.Location = New System.Drawing.Point(12, 304)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(434, 104)
        Me.GroupBox6.TabIndex = 56
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "File locations"
        '
        'txtFlatPatternSubFolder
        '
        Me.txtFlatPatternSubFolder.Enabled = False
        Me.txtFlatPatternSubFolder.Location = New System.Drawing.Point(126, 65)
        Me.txtFlatPatternSubFolder.Name = "txtFlatPatternSubFolder"
        Me.txtFlatPatternSubFolder.Size = New System.Drawing.Size(272, 20)
        Me.txtFlatPatternSubFolder.TabIndex = 9
        '
        'chkFlatPatternSubFolders
        '
        Me.chkFlatPatternSubFolders.AutoSize = True
        Me.chkFlatPatternSubFolders.Location = New System.Drawing.Point(46, 68)
        Me.chkFlatPatternSubFolders.Name = "chkFlatPatternSubFolders"
        Me.chkFlatPatternSubFolders.Size = New System.Drawing.Size(74, 17)
        Me.chkFlatPatternSubFolders.TabIndex = 8
        Me.chkFlatPatternSubFolders.Text = "Sub folder"
        Me.chkFlatPatternSubFolders.UseVisualStyleBackColor = True
        '
        'rbnFlatPatternLocation
        '
        Me.rbnFlatPatternLocation.AutoSize = True
        Me.rbnFlatPatternLocation.Checked = True
        Me.rbnFlatPatternLocation.Location = New System.Drawing.Point(6, 42)
        Me.rbnFlatPatternLocation.Name = "rbnFlatPatternLocation"
        Me.rbnFlatPatternLocation.Size = New System.Drawing.Size(84, 17)
        Me.rbnFlatPatternLocation.TabIndex = 7
        Me.rbnFlatPatternLocation.TabStop = True
        Me.rbnFlatPatternLocation.Text = "Part location"
        Me.rbnFlatPatternLocation.UseVisualStyleBackColor = True
        '
        'rbnFlatPatternFolder
        '
        Me.rbnFlatPatternFolder.AutoSize = True
        Me.rbnFlatPatternFolder.Location = New System.Drawing.Point(6, 19)
        Me.rbnFlatPatternFolder.Name = "rbnFlatPatternFolder"
        Me.rbnFlatPatternFolder.Size = New System.Drawing.Size(54, 17)
        Me.rbnFlatPatternFolder.TabIndex = 6
        Me.rbnFlatPatternFolder.Text = "Folder"
        Me.rbnFlatPatternFolder.UseVisualStyleBackColor = True
        '
        'txtFlatPatternMap
        '
        Me.txtFlatPatternMap.Enabled = False
        Me.txtFlatPatternMap.Location = New System.Drawing.Point(126, 16)
        Me.txtFlatPatternMap.Name = "txtFlatPatternMap"
        Me.txtFlatPatternMap.Size = New System.Drawing.Size(272, 20)
        Me.txtFlatPatternMap.TabIndex = 5
        '
        'btnFlatPatternMap
        '
        Me.btnFlatPatternMap.Enabled = False
        Me.btnFlatPatternMap.Image = My.Resources.Resources.Folder
        Me.btnFlatPatternMap.Location = New System.Drawing.Point(404, 12)
        Me.btnFlatPatternMap.Name = "btnFlatPatternMap"
        Me.btnFlatPatternMap.Size = New System.Drawing.Size(24, 24)
        Me.btnFlatPatternMap.TabIndex = 4
        Me.btnFlatPatternMap.UseVisualStyleBackColor = True
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AllowUserToResizeRows = False
        Me.DataGridView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridView1.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DataGridView1.BackgroundColor = System.Drawing.SystemColors.ControlLightLight
        Me.DataGridView1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.ContextMenuStrip = Me.cmsSheetMetal
        Me.DataGridView1.Location = New System.Drawing.Point(12, 54)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.DataGridView1.ShowRowErrors = False
        Me.DataGridView1.Size = New System.Drawing.Size(871, 104)
        Me.DataGridView1.TabIndex = 55
        '
        'cmsSheetMetal
        '
        Me.cmsSheetMetal.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiOpenPart, Me.tsmiOpenDrawing, Me.ToolStripSeparator1, Me.tsmiUpdateExtends})
        Me.cmsSheetMetal.Name = "cmsSheetMetal"
        Me.cmsSheetMetal.Size = New System.Drawing.Size(156, 76)
        '
        'tsmiOpenPart
        '
        Me.tsmiOpenPart.Image = My.Resources.Resources.InventorSheetMetal
        Me.tsmiOpenPart.Name = "tsmiOpenPart"
        Me.tsmiOpenPart.Size = New System.Drawing.Size(155, 22)
        Me.tsmiOpenPart.Text = "Open part"
        '
        'tsmiOpenDrawing
        '
        Me.tsmiOpenDrawing.Image = My.Resources.Resources.InventorIDW
        Me.tsmiOpenDrawing.Name = "tsmiOpenDrawing"
        Me.tsmiOpenDrawing.Size = New System.Drawing.Size(155, 22)
        Me.tsmiOpenDrawing.Text = "Open drawing"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(152, 6)
        '
        'tsmiUpdateExtends
        '
        Me.tsmiUpdateExtends.Enabled = False
        Me.tsmiUpdateExtends.Name = "tsmiUpdateExtends"
        Me.tsmiUpdateExtends.Size = New System.Drawing.Size(155, 22)
        Me.tsmiUpdateExtends.Text = "Update Extends"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Location = New System.Drawing.Point(803, 373)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 35)
        Me.btnCancel.TabIndex = 64
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnExportFlatPattern
        '
        Me.btnExportFlatPattern.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExportFlatPattern.Location = New System.Drawing.Point(717, 373)
        Me.btnExportFlatPattern.Name = "btnExportFlatPattern"
        Me.btnExportFlatPattern.Size = New System.Drawing.Size(80, 35)
        Me.btnExportFlatPattern.TabIndex = 63
        Me.btnExportFlatPattern.Text = "Export"
        Me.btnExportFlatPattern.UseVisualStyleBackColor = True
        '
        'grpFilename
        '
        Me.grpFilename.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grpFilename.Controls.Add(Me.txtCSVfilename)
        Me.grpFilename.Controls.Add(Me.chkCreateCSV)
        Me.grpFilename.Location = New System.Drawing.Point(633, 304)
        Me.grpFilename.Name = "grpFilename"
        Me.grpFilename.Size = New System.Drawing.Size(250, 63)
        Me.grpFilename.TabIndex = 66
        Me.grpFilename.TabStop = False
        Me.grpFilename.Text = "File name"
        '
        'txtCSVfilename
        '
        Me.txtCSVfilename.Enabled = False
        Me.txtCSVfilename.Location = New System.Drawing.Point(6, 37)
        Me.txtCSVfilename.Name = "txtCSVfilename"
        Me.txtCSVfilename.Size = New System.Drawing.Size(238, 20)
        Me.txtCSVfilename.TabIndex = 51
        Me.txtCSVfilename.Text = "CSV-file name"
        '
        'btnOpenFlatPatternFolder
        '
        Me.btnOpenFlatPatternFolder.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOpenFlatPatternFolder.Enabled = False
        Me.btnOpenFlatPatternFolder.Image = My.Resources.Resources.FolderOpen
        Me.btnOpenFlatPatternFolder.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnOpenFlatPatternFolder.Location = New System.Drawing.Point(633, 373)
        Me.btnOpenFlatPatternFolder.Name = "btnOpenFlatPatternFolder"
        Me.btnOpenFlatPatternFolder.Size = New System.Drawing.Size(78, 35)
        Me.btnOpenFlatPatternFolder.TabIndex = 2
        Me.btnOpenFlatPatternFolder.Text = "Open"
        Me.btnOpenFlatPatternFolder.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnOpenFlatPatternFolder.UseVisualStyleBackColor = True
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Location = New System.Drawing.Point(743, 32)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(140, 13)
        Me.LinkLabel1.TabIndex = 67
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "Fabrikam Engineering"
        '
        'chkSelectAll
        '
        Me.chkSelectAll.AutoSize = True
        Me.chkSelectAll.Location = New System.Drawing.Point(18, 31)
        Me.chkSelectAll.Name = "chkSelectAll"
        Me.chkSelectAll.Size = New System.Drawing.Size(114, 17)
        Me.chkSelectAll.TabIndex = 68
        Me.chkSelectAll.Text = "Select/deselect all"
        Me.chkSelectAll.UseVisualStyleBackColor = True
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsImage1, Me.tsCB0, Me.TSL1, Me.ToolStripDropDownButton1, Me.ToolStripSeparator3, Me.ToolStripDropDownButton2})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(890, 25)
        Me.ToolStrip1.TabIndex = 69
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'tsImage1
        '
        Me.tsImage1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsImage1.Image = CType(resources.GetObject("tsImage1.Image"), System.Drawing.Image)
        Me.tsImage1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsImage1.Name = "tsImage1"
        Me.tsImage1.Size = New System.Drawing.Size(16, 22)
        Me.tsImage1.Text = "ToolStripButton1"
        '
        'tsCB0
        '
        Me.tsCB0.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsCB0.Items.AddRange(New Object() {"All Parts", "Sheet Metal Parts"})
        Me.tsCB0.Name = "tsCB0"
        Me.tsCB0.Size = New System.Drawing.Size(121, 25)
        Me.tsCB0.Sorted = True
        '
        'TSL1
        '
        Me.TSL1.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.TSL1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.TSL1.Name = "TSL1"
        Me.TSL1.Size = New System.Drawing.Size(68, 22)
        Me.TSL1.Text = "Select filter:"
        '
        'ToolStripDropDownButton1
        '
        Me.ToolStripDropDownButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripDropDownButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExportMaterialToolStripMenuItem, Me.ToolStripMenuItem1, Me.ToolStripSeparator2, Me.SettingsToolStripMenuItem})
        Me.ToolStripDropDownButton1.Image = CType(resources.GetObject("ToolStripDropDownButton1.Image"), System.Drawing.Image)
        Me.ToolStripDropDownButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButton1.Name = "ToolStripDropDownButton1"
        Me.ToolStripDropDownButton1.Size = New System.Drawing.Size(62, 22)
        Me.ToolStripDropDownButton1.Text = "Options"
        '
        'ExportMaterialToolStripMenuItem
        '
        Me.ExportMaterialToolStripMenuItem.Enabled = False
        Me.ExportMaterialToolStripMenuItem.Name = "ExportMaterialToolStripMenuItem"
        Me.ExportMaterialToolStripMenuItem.Size = New System.Drawing.Size(151, 22)
        Me.ExportMaterialToolStripMenuItem.Text = "Export to DXF"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Enabled = False
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(151, 22)
        Me.ToolStripMenuItem1.Text = "Export to DWG"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(148, 6)
        '
        'SettingsToolStripMenuItem
        '
        Me.SettingsToolStripMenuItem.Image = My.Resources.Resources.fix
        Me.SettingsToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.White
        Me.SettingsToolStripMenuItem.Name = "SettingsToolStripMenuItem"
        Me.SettingsToolStripMenuItem.Size = New System.Drawing.Size(151, 22)
        Me.SettingsToolStripMenuItem.Text = "Settings"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripDropDownButton2
        '
        Me.ToolStripDropDownButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripDropDownButton2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AboutToolStripMenuItem})
        Me.ToolStripDropDownButton2.Image = CType(resources.GetObject("ToolStripDropDownButton2.Image"), System.Drawing.Image)
        Me.ToolStripDropDownButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButton2.Name = "ToolStripDropDownButton2"
        Me.ToolStripDropDownButton2.Size = New System.Drawing.Size(45, 22)
        Me.ToolStripDropDownButton2.Text = "Help"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(107, 22)
        Me.AboutToolStripMenuItem.Text = "About"
        '
        'chkOverwriteFiles
        '
        Me.chkOverwriteFiles.AutoSize = True
        Me.chkOverwriteFiles.Checked = True
        Me.chkOverwriteFiles.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkOverwriteFiles.Location = New System.Drawing.Point(162, 31)
        Me.chkOverwriteFiles.Name = "chkOverwriteFiles"
        Me.chkOverwriteFiles.Size = New System.Drawing.Size(130, 17)
        Me.chkOverwriteFiles.TabIndex = 70
        Me.chkOverwriteFiles.Text = "Overwrite existing files"
        Me.chkOverwriteFiles.UseVisualStyleBackColor = True
        '
        'SheetMetal
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(890, 436)
        Me.Controls.Add(Me.chkOverwriteFiles)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.btnOpenFlatPatternFolder)
        Me.Controls.Add(Me.chkSelectAll)
        Me.Controls.Add(Me.LinkLabel1)
        Me.Controls.Add(Me.grpFilename)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnExportFlatPattern)
        Me.Controls.Add(Me.grpExportProperties)
        Me.Controls.Add(Me.lblProgressExport)
        Me.Controls.Add(Me.GroupBox7)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.DataGridView1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(906, 750)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(906, 470)
        Me.Name = "SheetMetal"
        Me.Text = "Sheet Metal Export Tool"
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.grpExportProperties.ResumeLayout(False)
        Me.grpExportProperties.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        CType(Me.picSheetMetal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsSheetMetal.ResumeLayout(False)
        Me.grpFilename.ResumeLayout(False)
        Me.grpFilename.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents fdbFlatPatternExport As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents TSFileStatusExport As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents TSProgressBar1 As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents grpExportProperties As System.Windows.Forms.GroupBox
    Friend WithEvents chkExceptFromExport As System.Windows.Forms.CheckBox
    Friend WithEvents chkPolyLine As System.Windows.Forms.CheckBox
    Friend WithEvents chkEnableFeatureLines As System.Windows.Forms.CheckBox
    Friend WithEvents chkEnableBendLines As System.Windows.Forms.CheckBox
    Friend WithEvents lblProgressExport As System.Windows.Forms.Label
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents chkCreateCSV As System.Windows.Forms.CheckBox
    Friend WithEvents picSheetMetal As System.Windows.Forms.PictureBox
    Friend WithEvents rbnExportOptionsSTEP As System.Windows.Forms.RadioButton
    Friend WithEvents rbnExportOptionsDWG As System.Windows.Forms.RadioButton
    Friend WithEvents rbnExportOptionsDXF As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents txtFlatPatternSubFolder As System.Windows.Forms.TextBox
    Friend WithEvents chkFlatPatternSubFolders As System.Windows.Forms.CheckBox
    Friend WithEvents rbnFlatPatternLocation As System.Windows.Forms.RadioButton
    Friend WithEvents rbnFlatPatternFolder As System.Windows.Forms.RadioButton
    Friend WithEvents txtFlatPatternMap As System.Windows.Forms.TextBox
    Friend WithEvents btnFlatPatternMap As System.Windows.Forms.Button
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnExportFlatPattern As System.Windows.Forms.Button
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents grpFilename As System.Windows.Forms.GroupBox
    Friend WithEvents btnOpenFlatPatternFolder As System.Windows.Forms.Button
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents chkSelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents rbnExportOptionsPDF As System.Windows.Forms.RadioButton
    Friend WithEvents cmsSheetMetal As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmiOpenPart As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiOpenDrawing As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiUpdateExtends As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents TSL1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents tsImage1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents tsCB0 As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripDropDownButton1 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents ExportMaterialToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SettingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripDropDownButton2 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txtCSVfilename As System.Windows.Forms.TextBox
    Friend WithEvents chkOverwriteFiles As System.Windows.Forms.CheckBox
End Class

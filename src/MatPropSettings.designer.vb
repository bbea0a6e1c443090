<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MatPropSettings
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MatPropSettings))
        Me.btnApplySettings = New System.Windows.Forms.Button
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.btnCancelSettings = New System.Windows.Forms.Button
        Me.cmstUsers = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmstUsersNew = New System.Windows.Forms.ToolStripMenuItem
        Me.cmstUsersEdit = New System.Windows.Forms.ToolStripMenuItem
        Me.cmstUsersDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.btnOkSettings = New System.Windows.Forms.Button
        Me.dlgSheetMetal = New System.Windows.Forms.ColorDialog
        Me.GroupBox14 = New System.Windows.Forms.GroupBox
        Me.txtDOSname = New System.Windows.Forms.TextBox
        Me.rbnFileNameDOS = New System.Windows.Forms.RadioButton
        Me.rbnFileNameExtended = New System.Windows.Forms.RadioButton
        Me.rbnFileName = New System.Windows.Forms.RadioButton
        Me.btnMoveDown2 = New System.Windows.Forms.Button
        Me.chkSheetMetalFileName = New System.Windows.Forms.CheckedListBox
        Me.btnMoveUp2 = New System.Windows.Forms.Button
        Me.chkSetPolyline = New System.Windows.Forms.CheckBox
        Me.GroupBox12 = New System.Windows.Forms.GroupBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.btnColorBend = New System.Windows.Forms.Button
        Me.txtLayerNameBend = New System.Windows.Forms.TextBox
        Me.GroupBox11 = New System.Windows.Forms.GroupBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.lblPartNumber = New System.Windows.Forms.Label
        Me.btnColorContour = New System.Windows.Forms.Button
        Me.txtLayerNameContour = New System.Windows.Forms.TextBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cmstUsers.SuspendLayout()
        Me.GroupBox14.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnApplySettings
        '
        Me.btnApplySettings.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnApplySettings.Enabled = False
        Me.btnApplySettings.Location = New System.Drawing.Point(409, 258)
        Me.btnApplySettings.Name = "btnApplySettings"
        Me.btnApplySettings.Size = New System.Drawing.Size(80, 30)
        Me.btnApplySettings.TabIndex = 0
        Me.btnApplySettings.Text = "Apply"
        Me.btnApplySettings.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.ShowReadOnly = True
        Me.OpenFileDialog1.Title = "Open Database"
        '
        'btnCancelSettings
        '
        Me.btnCancelSettings.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancelSettings.Location = New System.Drawing.Point(323, 258)
        Me.btnCancelSettings.Name = "btnCancelSettings"
        Me.btnCancelSettings.Size = New System.Drawing.Size(80, 30)
        Me.btnCancelSettings.TabIndex = 4
        Me.btnCancelSettings.Text = "Cancel"
        Me.btnCancelSettings.UseVisualStyleBackColor = True
        '
        'cmstUsers
        '
        Me.cmstUsers.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmstUsersNew, Me.cmstUsersEdit, Me.cmstUsersDelete})
        Me.cmstUsers.Name = "ContextMenuStrip1"
        Me.cmstUsers.Size = New System.Drawing.Size(95, 70)
        '
        'cmstUsersNew
        '
        Me.cmstUsersNew.Name = "cmstUsersNew"
        Me.cmstUsersNew.Size = New System.Drawing.Size(94, 22)
        '
        'cmstUsersEdit
        '
        Me.cmstUsersEdit.Name = "cmstUsersEdit"
        Me.cmstUsersEdit.Size = New System.Drawing.Size(94, 22)
        Me.cmstUsersEdit.Text = "Edit"
        '
        'cmstUsersDelete
        '
        Me.cmstUsersDelete.Name = "cmstUsersDelete"
        Me.cmstUsersDelete.Size = New System.Drawing.Size(94, 22)
        '
        'ImageList2
        '
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList2.Images.SetKeyName(0, "User.ico")
        '
        'btnOkSettings
        '
        Me.btnOkSettings.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOkSettings.Enabled = False
        Me.btnOkSettings.Location = New System.Drawing.Point(237, 258)
        Me.btnOkSettings.Name = "btnOkSettings"
        Me.btnOkSettings.Size = New System.Drawing.Size(80, 30)
        Me.btnOkSettings.TabIndex = 7
        Me.btnOkSettings.Text = "OK"
        Me.btnOkSettings.UseVisualStyleBackColor = True
        '
        'dlgSheetMetal
        '
        Me.dlgSheetMetal.AllowFullOpen = False
        Me.dlgSheetMetal.SolidColorOnly = True
        '
        'GroupBox14
        '
        Me.GroupBox14.Controls.Add(Me.txtDOSname)
        Me.GroupBox14.Controls.Add(Me.rbnFileNameDOS)
        Me.GroupBox14.Controls.Add(Me.rbnFileNameExtended)
        Me.GroupBox14.Controls.Add(Me.rbnFileName)
        Me.GroupBox14.Controls.Add(Me.btnMoveDown2)
        Me.GroupBox14.Controls.Add(Me.chkSheetMetalFileName)
        Me.GroupBox14.Controls.Add(Me.btnMoveUp2)
        Me.GroupBox14.Location = New System.Drawing.Point(256, 12)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Size = New System.Drawing.Size(219, 234)
        Me.GroupBox14.TabIndex = 20
        Me.GroupBox14.TabStop = False
        Me.GroupBox14.Text = "File name settings"
        '
        'txtDOSname
        '
        Me.txtDOSname.Enabled = False
        Me.txtDOSname.Location = New System.Drawing.Point(113, 44)
        Me.txtDOSname.Name = "txtDOSname"
        Me.txtDOSname.Size = New System.Drawing.Size(100, 20)
        Me.txtDOSname.TabIndex = 12
        Me.txtDOSname.Text = "Property name"
        '
        'rbnFileNameDOS
        '
        Me.rbnFileNameDOS.AutoSize = True
        Me.rbnFileNameDOS.Location = New System.Drawing.Point(7, 45)
        Me.rbnFileNameDOS.Name = "rbnFileNameDOS"
        Me.rbnFileNameDOS.Size = New System.Drawing.Size(101, 17)
        Me.rbnFileNameDOS.TabIndex = 10
        Me.rbnFileNameDOS.TabStop = True
        Me.rbnFileNameDOS.Text = "Custom property"
        Me.rbnFileNameDOS.UseVisualStyleBackColor = True
        '
        'rbnFileNameExtended
        '
        Me.rbnFileNameExtended.AutoSize = True
        Me.rbnFileNameExtended.Location = New System.Drawing.Point(7, 68)
        Me.rbnFileNameExtended.Name = "rbnFileNameExtended"
        Me.rbnFileNameExtended.Size = New System.Drawing.Size(70, 17)
        Me.rbnFileNameExtended.TabIndex = 9
        Me.rbnFileNameExtended.TabStop = True
        Me.rbnFileNameExtended.Text = "Extended"
        Me.rbnFileNameExtended.UseVisualStyleBackColor = True
        '
        'rbnFileName
        '
        Me.rbnFileName.AutoSize = True
        Me.rbnFileName.Location = New System.Drawing.Point(7, 23)
        Me.rbnFileName.Name = "rbnFileName"
        Me.rbnFileName.Size = New System.Drawing.Size(82, 17)
        Me.rbnFileName.TabIndex = 8
        Me.rbnFileName.TabStop = True
        Me.rbnFileName.Text = "Part number"
        Me.rbnFileName.UseVisualStyleBackColor = True
        '
        'btnMoveDown2
        '
        Me.btnMoveDown2.Location = New System.Drawing.Point(133, 161)
        Me.btnMoveDown2.Name = "btnMoveDown2"
        Me.btnMoveDown2.Size = New System.Drawing.Size(80, 30)
        Me.btnMoveDown2.TabIndex = 7
        Me.btnMoveDown2.Text = "Move Down"
        Me.btnMoveDown2.UseVisualStyleBackColor = True
        '
        'chkSheetMetalFileName
        '
        Me.chkSheetMetalFileName.FormattingEnabled = True
        Me.chkSheetMetalFileName.Location = New System.Drawing.Point(7, 100)
        Me.chkSheetMetalFileName.Name = "chkSheetMetalFileName"
        Me.chkSheetMetalFileName.Size = New System.Drawing.Size(111, 124)
        Me.chkSheetMetalFileName.TabIndex = 6
        '
        'btnMoveUp2
        '
        Me.btnMoveUp2.Location = New System.Drawing.Point(133, 125)
        Me.btnMoveUp2.Name = "btnMoveUp2"
        Me.btnMoveUp2.Size = New System.Drawing.Size(80, 30)
        Me.btnMoveUp2.TabIndex = 6
        Me.btnMoveUp2.Text = "Move Up"
        Me.btnMoveUp2.UseVisualStyleBackColor = True
        '
        'chkSetPolyline
        '
        Me.chkSetPolyline.AutoSize = True
        Me.chkSetPolyline.Location = New System.Drawing.Point(9, 19)
        Me.chkSetPolyline.Name = "chkSetPolyline"
        Me.chkSetPolyline.Size = New System.Drawing.Size(136, 17)
        Me.chkSetPolyline.TabIndex = 19
        Me.chkSetPolyline.Text = "Enable Polyline Column"
        Me.chkSetPolyline.UseVisualStyleBackColor = True
        '
        'GroupBox12
        '
        Me.GroupBox12.Controls.Add(Me.Label6)
        Me.GroupBox12.Controls.Add(Me.Label7)
        Me.GroupBox12.Controls.Add(Me.btnColorBend)
        Me.GroupBox12.Controls.Add(Me.txtLayerNameBend)
        Me.GroupBox12.Location = New System.Drawing.Point(9, 92)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(242, 74)
        Me.GroupBox12.TabIndex = 18
        Me.GroupBox12.TabStop = False
        Me.GroupBox12.Text = "Bend/feature lines"
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.Location = New System.Drawing.Point(6, 45)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(88, 17)
        Me.Label6.TabIndex = 13
        Me.Label6.Text = "Layer color:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7.Location = New System.Drawing.Point(6, 20)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(88, 17)
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "Layer name:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnColorBend
        '
        Me.btnColorBend.Location = New System.Drawing.Point(100, 45)
        Me.btnColorBend.Name = "btnColorBend"
        Me.btnColorBend.Size = New System.Drawing.Size(100, 20)
        Me.btnColorBend.TabIndex = 1
        Me.btnColorBend.UseVisualStyleBackColor = True
        '
        'txtLayerNameBend
        '
        Me.txtLayerNameBend.Location = New System.Drawing.Point(100, 20)
        Me.txtLayerNameBend.Name = "txtLayerNameBend"
        Me.txtLayerNameBend.Size = New System.Drawing.Size(100, 20)
        Me.txtLayerNameBend.TabIndex = 11
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.Label5)
        Me.GroupBox11.Controls.Add(Me.lblPartNumber)
        Me.GroupBox11.Controls.Add(Me.btnColorContour)
        Me.GroupBox11.Controls.Add(Me.txtLayerNameContour)
        Me.GroupBox11.Location = New System.Drawing.Point(9, 12)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(242, 74)
        Me.GroupBox11.TabIndex = 17
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "Contour lines"
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.Location = New System.Drawing.Point(6, 45)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(88, 17)
        Me.Label5.TabIndex = 13
        Me.Label5.Text = "Layer color:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblPartNumber
        '
        Me.lblPartNumber.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPartNumber.Location = New System.Drawing.Point(6, 20)
        Me.lblPartNumber.Name = "lblPartNumber"
        Me.lblPartNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPartNumber.Size = New System.Drawing.Size(88, 17)
        Me.lblPartNumber.TabIndex = 12
        Me.lblPartNumber.Text = "Layer name:"
        Me.lblPartNumber.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnColorContour
        '
        Me.btnColorContour.Location = New System.Drawing.Point(100, 45)
        Me.btnColorContour.Name = "btnColorContour"
        Me.btnColorContour.Size = New System.Drawing.Size(100, 20)
        Me.btnColorContour.TabIndex = 1
        Me.btnColorContour.UseVisualStyleBackColor = True
        '
        'txtLayerNameContour
        '
        Me.txtLayerNameContour.Location = New System.Drawing.Point(100, 20)
        Me.txtLayerNameContour.Name = "txtLayerNameContour"
        Me.txtLayerNameContour.Size = New System.Drawing.Size(100, 20)
        Me.txtLayerNameContour.TabIndex = 11
        Me.txtLayerNameContour.Text = "0"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkSetPolyline)
        Me.GroupBox1.Location = New System.Drawing.Point(9, 173)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(242, 73)
        Me.GroupBox1.TabIndex = 21
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Misc"
        '
        'MatPropSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(500, 300)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox14)
        Me.Controls.Add(Me.GroupBox12)
        Me.Controls.Add(Me.GroupBox11)
        Me.Controls.Add(Me.btnOkSettings)
        Me.Controls.Add(Me.btnCancelSettings)
        Me.Controls.Add(Me.btnApplySettings)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "MatPropSettings"
        Me.ShowInTaskbar = False
        Me.Text = "Settings"
        Me.TopMost = True
        Me.cmstUsers.ResumeLayout(False)
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox14.PerformLayout()
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox12.PerformLayout()
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnApplySettings As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents btnCancelSettings As System.Windows.Forms.Button
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents btnOkSettings As System.Windows.Forms.Button
    Friend WithEvents cmstUsers As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmstUsersNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmstUsersEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmstUsersDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents dlgSheetMetal As System.Windows.Forms.ColorDialog
    Friend WithEvents GroupBox14 As System.Windows.Forms.GroupBox
    Friend WithEvents btnMoveDown2 As System.Windows.Forms.Button
    Friend WithEvents chkSheetMetalFileName As System.Windows.Forms.CheckedListBox
    Friend WithEvents btnMoveUp2 As System.Windows.Forms.Button
    Friend WithEvents chkSetPolyline As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox12 As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents btnColorBend As System.Windows.Forms.Button
    Friend WithEvents txtLayerNameBend As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblPartNumber As System.Windows.Forms.Label
    Friend WithEvents btnColorContour As System.Windows.Forms.Button
    Friend WithEvents txtLayerNameContour As System.Windows.Forms.TextBox
    Friend WithEvents rbnFileNameDOS As System.Windows.Forms.RadioButton
    Friend WithEvents rbnFileNameExtended As System.Windows.Forms.RadioButton
    Friend WithEvents rbnFileName As System.Windows.Forms.RadioButton
    Friend WithEvents txtDOSname As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
End Class

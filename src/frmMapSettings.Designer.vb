<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMapSettings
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMapSettings))
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnOk = New System.Windows.Forms.Button
        Me.grpCommands = New System.Windows.Forms.GroupBox
        Me.lblLabel = New System.Windows.Forms.Label
        Me.chkShowLabel = New System.Windows.Forms.CheckBox
        Me.btnRemoveAll = New System.Windows.Forms.Button
        Me.btnRemove = New System.Windows.Forms.Button
        Me.btnAdd = New System.Windows.Forms.Button
        Me.lblCaption = New System.Windows.Forms.Label
        Me.lblLineWidth = New System.Windows.Forms.Label
        Me.lblLineColor = New System.Windows.Forms.Label
        Me.btnLineColor = New System.Windows.Forms.Button
        Me.txtCaption = New System.Windows.Forms.TextBox
        Me.cmbLineWidth = New System.Windows.Forms.ComboBox
        Me.txtLevel = New System.Windows.Forms.TextBox
        Me.lblInitialLevel = New System.Windows.Forms.Label
        Me.lstViewLevels = New System.Windows.Forms.ListView
        Me.lblMax = New System.Windows.Forms.Label
        Me.grpLabels = New System.Windows.Forms.GroupBox
        Me.txtLabelsDirection = New System.Windows.Forms.TextBox
        Me.lblDirection = New System.Windows.Forms.Label
        Me.btnFontColor = New System.Windows.Forms.Button
        Me.lblColor = New System.Windows.Forms.Label
        Me.cmbFontSize = New System.Windows.Forms.ComboBox
        Me.lblSize = New System.Windows.Forms.Label
        Me.cmbFontFamily = New System.Windows.Forms.ComboBox
        Me.lblFontFamily = New System.Windows.Forms.Label
        Me.grpExportKML = New System.Windows.Forms.GroupBox
        Me.txtLegendTitle = New System.Windows.Forms.TextBox
        Me.lblLegendTitle = New System.Windows.Forms.Label
        Me.btnExport = New System.Windows.Forms.Button
        Me.txtUTMZone = New System.Windows.Forms.TextBox
        Me.lblUTMZone = New System.Windows.Forms.Label
        Me.txtY = New System.Windows.Forms.TextBox
        Me.txtX = New System.Windows.Forms.TextBox
        Me.lblY = New System.Windows.Forms.Label
        Me.lblX = New System.Windows.Forms.Label
        Me.chkUTMLL = New System.Windows.Forms.CheckBox
        Me.chkSouthernHemisphere = New System.Windows.Forms.CheckBox
        Me.grpCommands.SuspendLayout()
        Me.grpLabels.SuspendLayout()
        Me.grpExportKML.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
        Me.btnClose.Location = New System.Drawing.Point(12, 538)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(30, 30)
        Me.btnClose.TabIndex = 33
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnOk
        '
        Me.btnOk.Image = CType(resources.GetObject("btnOk.Image"), System.Drawing.Image)
        Me.btnOk.Location = New System.Drawing.Point(458, 538)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(30, 30)
        Me.btnOk.TabIndex = 32
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'grpCommands
        '
        Me.grpCommands.Controls.Add(Me.lblLabel)
        Me.grpCommands.Controls.Add(Me.chkShowLabel)
        Me.grpCommands.Controls.Add(Me.btnRemoveAll)
        Me.grpCommands.Controls.Add(Me.btnRemove)
        Me.grpCommands.Controls.Add(Me.btnAdd)
        Me.grpCommands.Controls.Add(Me.lblCaption)
        Me.grpCommands.Controls.Add(Me.lblLineWidth)
        Me.grpCommands.Controls.Add(Me.lblLineColor)
        Me.grpCommands.Controls.Add(Me.btnLineColor)
        Me.grpCommands.Controls.Add(Me.txtCaption)
        Me.grpCommands.Controls.Add(Me.cmbLineWidth)
        Me.grpCommands.Controls.Add(Me.txtLevel)
        Me.grpCommands.Controls.Add(Me.lblInitialLevel)
        Me.grpCommands.Location = New System.Drawing.Point(12, 31)
        Me.grpCommands.Name = "grpCommands"
        Me.grpCommands.Size = New System.Drawing.Size(476, 67)
        Me.grpCommands.TabIndex = 71
        Me.grpCommands.TabStop = False
        '
        'lblLabel
        '
        Me.lblLabel.AutoSize = True
        Me.lblLabel.Location = New System.Drawing.Point(295, 22)
        Me.lblLabel.Name = "lblLabel"
        Me.lblLabel.Size = New System.Drawing.Size(33, 13)
        Me.lblLabel.TabIndex = 85
        Me.lblLabel.Text = "Label"
        '
        'chkShowLabel
        '
        Me.chkShowLabel.AutoSize = True
        Me.chkShowLabel.Location = New System.Drawing.Point(304, 42)
        Me.chkShowLabel.Name = "chkShowLabel"
        Me.chkShowLabel.Size = New System.Drawing.Size(15, 14)
        Me.chkShowLabel.TabIndex = 84
        Me.chkShowLabel.UseVisualStyleBackColor = True
        '
        'btnRemoveAll
        '
        Me.btnRemoveAll.Image = CType(resources.GetObject("btnRemoveAll.Image"), System.Drawing.Image)
        Me.btnRemoveAll.Location = New System.Drawing.Point(438, 37)
        Me.btnRemoveAll.Name = "btnRemoveAll"
        Me.btnRemoveAll.Size = New System.Drawing.Size(24, 24)
        Me.btnRemoveAll.TabIndex = 83
        Me.btnRemoveAll.UseVisualStyleBackColor = True
        '
        'btnRemove
        '
        Me.btnRemove.Image = CType(resources.GetObject("btnRemove.Image"), System.Drawing.Image)
        Me.btnRemove.Location = New System.Drawing.Point(408, 37)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(24, 24)
        Me.btnRemove.TabIndex = 82
        Me.btnRemove.Text = "-"
        Me.btnRemove.UseVisualStyleBackColor = True
        '
        'btnAdd
        '
        Me.btnAdd.Image = CType(resources.GetObject("btnAdd.Image"), System.Drawing.Image)
        Me.btnAdd.Location = New System.Drawing.Point(378, 37)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(24, 24)
        Me.btnAdd.TabIndex = 81
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'lblCaption
        '
        Me.lblCaption.AutoSize = True
        Me.lblCaption.Location = New System.Drawing.Point(212, 22)
        Me.lblCaption.Name = "lblCaption"
        Me.lblCaption.Size = New System.Drawing.Size(43, 13)
        Me.lblCaption.TabIndex = 80
        Me.lblCaption.Text = "Caption"
        '
        'lblLineWidth
        '
        Me.lblLineWidth.AutoSize = True
        Me.lblLineWidth.Location = New System.Drawing.Point(156, 22)
        Me.lblLineWidth.Name = "lblLineWidth"
        Me.lblLineWidth.Size = New System.Drawing.Size(35, 13)
        Me.lblLineWidth.TabIndex = 77
        Me.lblLineWidth.Text = "Width"
        '
        'lblLineColor
        '
        Me.lblLineColor.AutoSize = True
        Me.lblLineColor.Location = New System.Drawing.Point(100, 22)
        Me.lblLineColor.Name = "lblLineColor"
        Me.lblLineColor.Size = New System.Drawing.Size(31, 13)
        Me.lblLineColor.TabIndex = 75
        Me.lblLineColor.Text = "Color"
        '
        'btnLineColor
        '
        Me.btnLineColor.Location = New System.Drawing.Point(100, 38)
        Me.btnLineColor.Name = "btnLineColor"
        Me.btnLineColor.Size = New System.Drawing.Size(50, 20)
        Me.btnLineColor.TabIndex = 72
        Me.btnLineColor.UseVisualStyleBackColor = True
        '
        'txtCaption
        '
        Me.txtCaption.Location = New System.Drawing.Point(212, 39)
        Me.txtCaption.Name = "txtCaption"
        Me.txtCaption.Size = New System.Drawing.Size(80, 20)
        Me.txtCaption.TabIndex = 70
        '
        'cmbLineWidth
        '
        Me.cmbLineWidth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLineWidth.FormattingEnabled = True
        Me.cmbLineWidth.Location = New System.Drawing.Point(156, 39)
        Me.cmbLineWidth.Name = "cmbLineWidth"
        Me.cmbLineWidth.Size = New System.Drawing.Size(50, 21)
        Me.cmbLineWidth.TabIndex = 69
        '
        'txtLevel
        '
        Me.txtLevel.Location = New System.Drawing.Point(10, 38)
        Me.txtLevel.Name = "txtLevel"
        Me.txtLevel.Size = New System.Drawing.Size(80, 20)
        Me.txtLevel.TabIndex = 66
        '
        'lblInitialLevel
        '
        Me.lblInitialLevel.AutoSize = True
        Me.lblInitialLevel.Location = New System.Drawing.Point(10, 22)
        Me.lblInitialLevel.Name = "lblInitialLevel"
        Me.lblInitialLevel.Size = New System.Drawing.Size(33, 13)
        Me.lblInitialLevel.TabIndex = 65
        Me.lblInitialLevel.Text = "Level"
        '
        'lstViewLevels
        '
        Me.lstViewLevels.AllowColumnReorder = True
        Me.lstViewLevels.FullRowSelect = True
        Me.lstViewLevels.LabelEdit = True
        Me.lstViewLevels.Location = New System.Drawing.Point(12, 104)
        Me.lstViewLevels.Name = "lstViewLevels"
        Me.lstViewLevels.Size = New System.Drawing.Size(476, 211)
        Me.lstViewLevels.TabIndex = 70
        Me.lstViewLevels.UseCompatibleStateImageBehavior = False
        Me.lstViewLevels.View = System.Windows.Forms.View.Details
        '
        'lblMax
        '
        Me.lblMax.AutoSize = True
        Me.lblMax.Location = New System.Drawing.Point(13, 15)
        Me.lblMax.Name = "lblMax"
        Me.lblMax.Size = New System.Drawing.Size(37, 13)
        Me.lblMax.TabIndex = 72
        Me.lblMax.Text = "lblMax"
        '
        'grpLabels
        '
        Me.grpLabels.Controls.Add(Me.txtLabelsDirection)
        Me.grpLabels.Controls.Add(Me.lblDirection)
        Me.grpLabels.Controls.Add(Me.btnFontColor)
        Me.grpLabels.Controls.Add(Me.lblColor)
        Me.grpLabels.Controls.Add(Me.cmbFontSize)
        Me.grpLabels.Controls.Add(Me.lblSize)
        Me.grpLabels.Controls.Add(Me.cmbFontFamily)
        Me.grpLabels.Controls.Add(Me.lblFontFamily)
        Me.grpLabels.Location = New System.Drawing.Point(12, 321)
        Me.grpLabels.Name = "grpLabels"
        Me.grpLabels.Size = New System.Drawing.Size(475, 77)
        Me.grpLabels.TabIndex = 73
        Me.grpLabels.TabStop = False
        Me.grpLabels.Text = "Labels font"
        '
        'txtLabelsDirection
        '
        Me.txtLabelsDirection.Location = New System.Drawing.Point(376, 43)
        Me.txtLabelsDirection.MaxLength = 3
        Me.txtLabelsDirection.Name = "txtLabelsDirection"
        Me.txtLabelsDirection.Size = New System.Drawing.Size(43, 20)
        Me.txtLabelsDirection.TabIndex = 75
        '
        'lblDirection
        '
        Me.lblDirection.AutoSize = True
        Me.lblDirection.Location = New System.Drawing.Point(371, 26)
        Me.lblDirection.Name = "lblDirection"
        Me.lblDirection.Size = New System.Drawing.Size(49, 13)
        Me.lblDirection.TabIndex = 74
        Me.lblDirection.Text = "Direction"
        '
        'btnFontColor
        '
        Me.btnFontColor.Location = New System.Drawing.Point(319, 42)
        Me.btnFontColor.Name = "btnFontColor"
        Me.btnFontColor.Size = New System.Drawing.Size(30, 20)
        Me.btnFontColor.TabIndex = 73
        Me.btnFontColor.UseVisualStyleBackColor = True
        '
        'lblColor
        '
        Me.lblColor.AutoSize = True
        Me.lblColor.Location = New System.Drawing.Point(316, 26)
        Me.lblColor.Name = "lblColor"
        Me.lblColor.Size = New System.Drawing.Size(31, 13)
        Me.lblColor.TabIndex = 4
        Me.lblColor.Text = "Color"
        '
        'cmbFontSize
        '
        Me.cmbFontSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFontSize.FormattingEnabled = True
        Me.cmbFontSize.Location = New System.Drawing.Point(222, 42)
        Me.cmbFontSize.Name = "cmbFontSize"
        Me.cmbFontSize.Size = New System.Drawing.Size(58, 21)
        Me.cmbFontSize.TabIndex = 3
        '
        'lblSize
        '
        Me.lblSize.AutoSize = True
        Me.lblSize.Location = New System.Drawing.Point(219, 26)
        Me.lblSize.Name = "lblSize"
        Me.lblSize.Size = New System.Drawing.Size(27, 13)
        Me.lblSize.TabIndex = 2
        Me.lblSize.Text = "Size"
        '
        'cmbFontFamily
        '
        Me.cmbFontFamily.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFontFamily.FormattingEnabled = True
        Me.cmbFontFamily.Location = New System.Drawing.Point(10, 42)
        Me.cmbFontFamily.Name = "cmbFontFamily"
        Me.cmbFontFamily.Size = New System.Drawing.Size(167, 21)
        Me.cmbFontFamily.TabIndex = 1
        '
        'lblFontFamily
        '
        Me.lblFontFamily.AutoSize = True
        Me.lblFontFamily.Location = New System.Drawing.Point(7, 26)
        Me.lblFontFamily.Name = "lblFontFamily"
        Me.lblFontFamily.Size = New System.Drawing.Size(36, 13)
        Me.lblFontFamily.TabIndex = 0
        Me.lblFontFamily.Text = "Family"
        '
        'grpExportKML
        '
        Me.grpExportKML.Controls.Add(Me.chkSouthernHemisphere)
        Me.grpExportKML.Controls.Add(Me.txtLegendTitle)
        Me.grpExportKML.Controls.Add(Me.lblLegendTitle)
        Me.grpExportKML.Controls.Add(Me.btnExport)
        Me.grpExportKML.Controls.Add(Me.txtUTMZone)
        Me.grpExportKML.Controls.Add(Me.lblUTMZone)
        Me.grpExportKML.Controls.Add(Me.txtY)
        Me.grpExportKML.Controls.Add(Me.txtX)
        Me.grpExportKML.Controls.Add(Me.lblY)
        Me.grpExportKML.Controls.Add(Me.lblX)
        Me.grpExportKML.Controls.Add(Me.chkUTMLL)
        Me.grpExportKML.Location = New System.Drawing.Point(12, 404)
        Me.grpExportKML.Name = "grpExportKML"
        Me.grpExportKML.Size = New System.Drawing.Size(476, 128)
        Me.grpExportKML.TabIndex = 74
        Me.grpExportKML.TabStop = False
        Me.grpExportKML.Text = "Export KML for Google Earth"
        '
        'txtLegendTitle
        '
        Me.txtLegendTitle.Location = New System.Drawing.Point(97, 48)
        Me.txtLegendTitle.Name = "txtLegendTitle"
        Me.txtLegendTitle.Size = New System.Drawing.Size(363, 20)
        Me.txtLegendTitle.TabIndex = 77
        '
        'lblLegendTitle
        '
        Me.lblLegendTitle.AutoSize = True
        Me.lblLegendTitle.Location = New System.Drawing.Point(12, 51)
        Me.lblLegendTitle.Name = "lblLegendTitle"
        Me.lblLegendTitle.Size = New System.Drawing.Size(62, 13)
        Me.lblLegendTitle.TabIndex = 76
        Me.lblLegendTitle.Text = "Legend title"
        '
        'btnExport
        '
        Me.btnExport.Image = CType(resources.GetObject("btnExport.Image"), System.Drawing.Image)
        Me.btnExport.Location = New System.Drawing.Point(430, 86)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(30, 30)
        Me.btnExport.TabIndex = 75
        Me.btnExport.UseVisualStyleBackColor = True
        '
        'txtUTMZone
        '
        Me.txtUTMZone.AcceptsReturn = True
        Me.txtUTMZone.BackColor = System.Drawing.SystemColors.Window
        Me.txtUTMZone.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtUTMZone.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtUTMZone.Location = New System.Drawing.Point(278, 74)
        Me.txtUTMZone.MaxLength = 0
        Me.txtUTMZone.Name = "txtUTMZone"
        Me.txtUTMZone.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtUTMZone.Size = New System.Drawing.Size(41, 20)
        Me.txtUTMZone.TabIndex = 70
        '
        'lblUTMZone
        '
        Me.lblUTMZone.AutoSize = True
        Me.lblUTMZone.BackColor = System.Drawing.SystemColors.Control
        Me.lblUTMZone.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUTMZone.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUTMZone.Location = New System.Drawing.Point(209, 77)
        Me.lblUTMZone.Name = "lblUTMZone"
        Me.lblUTMZone.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUTMZone.Size = New System.Drawing.Size(59, 13)
        Me.lblUTMZone.TabIndex = 69
        Me.lblUTMZone.Text = "UTM Zone"
        '
        'txtY
        '
        Me.txtY.Location = New System.Drawing.Point(97, 100)
        Me.txtY.Name = "txtY"
        Me.txtY.Size = New System.Drawing.Size(80, 20)
        Me.txtY.TabIndex = 68
        '
        'txtX
        '
        Me.txtX.Location = New System.Drawing.Point(97, 74)
        Me.txtX.Name = "txtX"
        Me.txtX.Size = New System.Drawing.Size(80, 20)
        Me.txtX.TabIndex = 67
        '
        'lblY
        '
        Me.lblY.AutoSize = True
        Me.lblY.Location = New System.Drawing.Point(10, 103)
        Me.lblY.Name = "lblY"
        Me.lblY.Size = New System.Drawing.Size(72, 13)
        Me.lblY.TabIndex = 2
        Me.lblY.Text = "Latitude (deg)"
        '
        'lblX
        '
        Me.lblX.AutoSize = True
        Me.lblX.Location = New System.Drawing.Point(10, 77)
        Me.lblX.Name = "lblX"
        Me.lblX.Size = New System.Drawing.Size(81, 13)
        Me.lblX.TabIndex = 1
        Me.lblX.Text = "Longitude (deg)"
        '
        'chkUTMLL
        '
        Me.chkUTMLL.AutoSize = True
        Me.chkUTMLL.Location = New System.Drawing.Point(10, 25)
        Me.chkUTMLL.Name = "chkUTMLL"
        Me.chkUTMLL.Size = New System.Drawing.Size(403, 17)
        Me.chkUTMLL.TabIndex = 0
        Me.chkUTMLL.Text = "Check if stack coordinates are longitude and latitude. Uncheck if they are UTM."
        Me.chkUTMLL.UseVisualStyleBackColor = True
        '
        'chkSouthernHemisphere
        '
        Me.chkSouthernHemisphere.AutoSize = True
        Me.chkSouthernHemisphere.Location = New System.Drawing.Point(212, 102)
        Me.chkSouthernHemisphere.Name = "chkSouthernHemisphere"
        Me.chkSouthernHemisphere.Size = New System.Drawing.Size(126, 17)
        Me.chkSouthernHemisphere.TabIndex = 78
        Me.chkSouthernHemisphere.Text = "Southern hemisphere"
        Me.chkSouthernHemisphere.UseVisualStyleBackColor = True
        '
        'frmMapSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(499, 580)
        Me.Controls.Add(Me.grpExportKML)
        Me.Controls.Add(Me.grpLabels)
        Me.Controls.Add(Me.lblMax)
        Me.Controls.Add(Me.grpCommands)
        Me.Controls.Add(Me.lstViewLevels)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnOk)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMapSettings"
        Me.Text = "Map settings"
        Me.grpCommands.ResumeLayout(False)
        Me.grpCommands.PerformLayout()
        Me.grpLabels.ResumeLayout(False)
        Me.grpLabels.PerformLayout()
        Me.grpExportKML.ResumeLayout(False)
        Me.grpExportKML.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents grpCommands As System.Windows.Forms.GroupBox
    Friend WithEvents btnRemoveAll As System.Windows.Forms.Button
    Friend WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents lblCaption As System.Windows.Forms.Label
    Friend WithEvents lblLineWidth As System.Windows.Forms.Label
    Friend WithEvents lblLineColor As System.Windows.Forms.Label
    Friend WithEvents btnLineColor As System.Windows.Forms.Button
    Friend WithEvents txtCaption As System.Windows.Forms.TextBox
    Friend WithEvents cmbLineWidth As System.Windows.Forms.ComboBox
    Friend WithEvents txtLevel As System.Windows.Forms.TextBox
    Friend WithEvents lblInitialLevel As System.Windows.Forms.Label
    Friend WithEvents lstViewLevels As System.Windows.Forms.ListView
    Friend WithEvents lblMax As System.Windows.Forms.Label
    Friend WithEvents lblLabel As System.Windows.Forms.Label
    Friend WithEvents chkShowLabel As System.Windows.Forms.CheckBox
    Friend WithEvents grpLabels As System.Windows.Forms.GroupBox
    Friend WithEvents lblFontFamily As System.Windows.Forms.Label
    Friend WithEvents cmbFontFamily As System.Windows.Forms.ComboBox
    Friend WithEvents btnFontColor As System.Windows.Forms.Button
    Friend WithEvents lblColor As System.Windows.Forms.Label
    Friend WithEvents cmbFontSize As System.Windows.Forms.ComboBox
    Friend WithEvents lblSize As System.Windows.Forms.Label
    Friend WithEvents txtLabelsDirection As System.Windows.Forms.TextBox
    Friend WithEvents lblDirection As System.Windows.Forms.Label
    Friend WithEvents grpExportKML As System.Windows.Forms.GroupBox
    Friend WithEvents chkUTMLL As System.Windows.Forms.CheckBox
    Friend WithEvents txtY As System.Windows.Forms.TextBox
    Friend WithEvents txtX As System.Windows.Forms.TextBox
    Friend WithEvents lblY As System.Windows.Forms.Label
    Friend WithEvents lblX As System.Windows.Forms.Label
    Public WithEvents txtUTMZone As System.Windows.Forms.TextBox
    Public WithEvents lblUTMZone As System.Windows.Forms.Label
    Friend WithEvents btnExport As System.Windows.Forms.Button
    Friend WithEvents txtLegendTitle As System.Windows.Forms.TextBox
    Friend WithEvents lblLegendTitle As System.Windows.Forms.Label
    Friend WithEvents chkSouthernHemisphere As System.Windows.Forms.CheckBox
End Class

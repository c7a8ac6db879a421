<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExportStack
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmExportStack))
        Me.grpExportKML = New System.Windows.Forms.GroupBox
        Me.btnStackColor = New System.Windows.Forms.Button
        Me.lblColor = New System.Windows.Forms.Label
        Me.txtUTMZone = New System.Windows.Forms.TextBox
        Me.lblUTMZone = New System.Windows.Forms.Label
        Me.txtY = New System.Windows.Forms.TextBox
        Me.txtX = New System.Windows.Forms.TextBox
        Me.lblY = New System.Windows.Forms.Label
        Me.lblX = New System.Windows.Forms.Label
        Me.chkUTMLL = New System.Windows.Forms.CheckBox
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnOk = New System.Windows.Forms.Button
        Me.chkSouthernHemisphere = New System.Windows.Forms.CheckBox
        Me.grpExportKML.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpExportKML
        '
        Me.grpExportKML.Controls.Add(Me.chkSouthernHemisphere)
        Me.grpExportKML.Controls.Add(Me.btnStackColor)
        Me.grpExportKML.Controls.Add(Me.lblColor)
        Me.grpExportKML.Controls.Add(Me.txtUTMZone)
        Me.grpExportKML.Controls.Add(Me.lblUTMZone)
        Me.grpExportKML.Controls.Add(Me.txtY)
        Me.grpExportKML.Controls.Add(Me.txtX)
        Me.grpExportKML.Controls.Add(Me.lblY)
        Me.grpExportKML.Controls.Add(Me.lblX)
        Me.grpExportKML.Controls.Add(Me.chkUTMLL)
        Me.grpExportKML.Location = New System.Drawing.Point(12, 12)
        Me.grpExportKML.Name = "grpExportKML"
        Me.grpExportKML.Size = New System.Drawing.Size(424, 104)
        Me.grpExportKML.TabIndex = 75
        Me.grpExportKML.TabStop = False
        Me.grpExportKML.Text = "Export KML for Google Earth"
        '
        'btnStackColor
        '
        Me.btnStackColor.Location = New System.Drawing.Point(245, 74)
        Me.btnStackColor.Name = "btnStackColor"
        Me.btnStackColor.Size = New System.Drawing.Size(41, 20)
        Me.btnStackColor.TabIndex = 75
        Me.btnStackColor.UseVisualStyleBackColor = True
        '
        'lblColor
        '
        Me.lblColor.AutoSize = True
        Me.lblColor.Location = New System.Drawing.Point(205, 77)
        Me.lblColor.Name = "lblColor"
        Me.lblColor.Size = New System.Drawing.Size(31, 13)
        Me.lblColor.TabIndex = 74
        Me.lblColor.Text = "Color"
        '
        'txtUTMZone
        '
        Me.txtUTMZone.AcceptsReturn = True
        Me.txtUTMZone.BackColor = System.Drawing.SystemColors.Window
        Me.txtUTMZone.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtUTMZone.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtUTMZone.Location = New System.Drawing.Point(245, 48)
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
        Me.lblUTMZone.Location = New System.Drawing.Point(183, 51)
        Me.lblUTMZone.Name = "lblUTMZone"
        Me.lblUTMZone.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUTMZone.Size = New System.Drawing.Size(59, 13)
        Me.lblUTMZone.TabIndex = 69
        Me.lblUTMZone.Text = "UTM Zone"
        '
        'txtY
        '
        Me.txtY.Location = New System.Drawing.Point(97, 74)
        Me.txtY.Name = "txtY"
        Me.txtY.Size = New System.Drawing.Size(80, 20)
        Me.txtY.TabIndex = 68
        '
        'txtX
        '
        Me.txtX.Location = New System.Drawing.Point(97, 48)
        Me.txtX.Name = "txtX"
        Me.txtX.Size = New System.Drawing.Size(80, 20)
        Me.txtX.TabIndex = 67
        '
        'lblY
        '
        Me.lblY.AutoSize = True
        Me.lblY.Location = New System.Drawing.Point(10, 77)
        Me.lblY.Name = "lblY"
        Me.lblY.Size = New System.Drawing.Size(72, 13)
        Me.lblY.TabIndex = 2
        Me.lblY.Text = "Latitude (deg)"
        '
        'lblX
        '
        Me.lblX.AutoSize = True
        Me.lblX.Location = New System.Drawing.Point(10, 51)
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
        'btnClose
        '
        Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
        Me.btnClose.Location = New System.Drawing.Point(12, 122)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(30, 30)
        Me.btnClose.TabIndex = 76
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnOk
        '
        Me.btnOk.Image = CType(resources.GetObject("btnOk.Image"), System.Drawing.Image)
        Me.btnOk.Location = New System.Drawing.Point(406, 123)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(30, 30)
        Me.btnOk.TabIndex = 77
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'chkSouthernHemisphere
        '
        Me.chkSouthernHemisphere.AutoSize = True
        Me.chkSouthernHemisphere.Location = New System.Drawing.Point(292, 50)
        Me.chkSouthernHemisphere.Name = "chkSouthernHemisphere"
        Me.chkSouthernHemisphere.Size = New System.Drawing.Size(126, 17)
        Me.chkSouthernHemisphere.TabIndex = 76
        Me.chkSouthernHemisphere.Text = "Southern hemisphere"
        Me.chkSouthernHemisphere.UseVisualStyleBackColor = True
        '
        'frmExportStack
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(447, 161)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.grpExportKML)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmExportStack"
        Me.Text = "Export KML Stack"
        Me.grpExportKML.ResumeLayout(False)
        Me.grpExportKML.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpExportKML As System.Windows.Forms.GroupBox
    Public WithEvents txtUTMZone As System.Windows.Forms.TextBox
    Public WithEvents lblUTMZone As System.Windows.Forms.Label
    Friend WithEvents txtY As System.Windows.Forms.TextBox
    Friend WithEvents txtX As System.Windows.Forms.TextBox
    Friend WithEvents lblY As System.Windows.Forms.Label
    Friend WithEvents lblX As System.Windows.Forms.Label
    Friend WithEvents chkUTMLL As System.Windows.Forms.CheckBox
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnStackColor As System.Windows.Forms.Button
    Friend WithEvents lblColor As System.Windows.Forms.Label
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents chkSouthernHemisphere As System.Windows.Forms.CheckBox
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSetMapCoordinates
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSetMapCoordinates))
        Me.grpInitialPoint = New System.Windows.Forms.GroupBox
        Me.lblYi_Units = New System.Windows.Forms.Label
        Me.lblYi_Pix = New System.Windows.Forms.Label
        Me.txtYi_Units = New System.Windows.Forms.TextBox
        Me.txtYi_Pix = New System.Windows.Forms.TextBox
        Me.lblXi_Units = New System.Windows.Forms.Label
        Me.lblXi_Pix = New System.Windows.Forms.Label
        Me.txtXi_Units = New System.Windows.Forms.TextBox
        Me.txtXi_Pix = New System.Windows.Forms.TextBox
        Me.grpFinalPoint = New System.Windows.Forms.GroupBox
        Me.lblYf_Units = New System.Windows.Forms.Label
        Me.lblYf_Pix = New System.Windows.Forms.Label
        Me.txtYf_Units = New System.Windows.Forms.TextBox
        Me.txtYf_Pix = New System.Windows.Forms.TextBox
        Me.lblXf_Units = New System.Windows.Forms.Label
        Me.lblXf_Pix = New System.Windows.Forms.Label
        Me.txtXf_Units = New System.Windows.Forms.TextBox
        Me.txtXf_Pix = New System.Windows.Forms.TextBox
        Me.optInitialPoint = New System.Windows.Forms.RadioButton
        Me.optFinalPoint = New System.Windows.Forms.RadioButton
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnOk = New System.Windows.Forms.Button
        Me.grpMapUnits = New System.Windows.Forms.GroupBox
        Me.lblMapUnits = New System.Windows.Forms.Label
        Me.cmbMapUnits = New System.Windows.Forms.ComboBox
        Me.grpInitialPoint.SuspendLayout()
        Me.grpFinalPoint.SuspendLayout()
        Me.grpMapUnits.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpInitialPoint
        '
        Me.grpInitialPoint.Controls.Add(Me.lblYi_Units)
        Me.grpInitialPoint.Controls.Add(Me.lblYi_Pix)
        Me.grpInitialPoint.Controls.Add(Me.txtYi_Units)
        Me.grpInitialPoint.Controls.Add(Me.txtYi_Pix)
        Me.grpInitialPoint.Controls.Add(Me.lblXi_Units)
        Me.grpInitialPoint.Controls.Add(Me.lblXi_Pix)
        Me.grpInitialPoint.Controls.Add(Me.txtXi_Units)
        Me.grpInitialPoint.Controls.Add(Me.txtXi_Pix)
        Me.grpInitialPoint.Location = New System.Drawing.Point(12, 39)
        Me.grpInitialPoint.Name = "grpInitialPoint"
        Me.grpInitialPoint.Size = New System.Drawing.Size(414, 80)
        Me.grpInitialPoint.TabIndex = 2
        Me.grpInitialPoint.TabStop = False
        Me.grpInitialPoint.Text = "Initial point"
        '
        'lblYi_Units
        '
        Me.lblYi_Units.AutoSize = True
        Me.lblYi_Units.Location = New System.Drawing.Point(225, 51)
        Me.lblYi_Units.Name = "lblYi_Units"
        Me.lblYi_Units.Size = New System.Drawing.Size(68, 13)
        Me.lblYi_Units.TabIndex = 7
        Me.lblYi_Units.Text = "Y (map units)"
        '
        'lblYi_Pix
        '
        Me.lblYi_Pix.AutoSize = True
        Me.lblYi_Pix.Location = New System.Drawing.Point(225, 25)
        Me.lblYi_Pix.Name = "lblYi_Pix"
        Me.lblYi_Pix.Size = New System.Drawing.Size(49, 13)
        Me.lblYi_Pix.TabIndex = 6
        Me.lblYi_Pix.Text = "Y (pixels)"
        '
        'txtYi_Units
        '
        Me.txtYi_Units.Location = New System.Drawing.Point(299, 48)
        Me.txtYi_Units.Name = "txtYi_Units"
        Me.txtYi_Units.Size = New System.Drawing.Size(100, 20)
        Me.txtYi_Units.TabIndex = 5
        '
        'txtYi_Pix
        '
        Me.txtYi_Pix.Location = New System.Drawing.Point(299, 22)
        Me.txtYi_Pix.Name = "txtYi_Pix"
        Me.txtYi_Pix.Size = New System.Drawing.Size(100, 20)
        Me.txtYi_Pix.TabIndex = 4
        '
        'lblXi_Units
        '
        Me.lblXi_Units.AutoSize = True
        Me.lblXi_Units.Location = New System.Drawing.Point(6, 48)
        Me.lblXi_Units.Name = "lblXi_Units"
        Me.lblXi_Units.Size = New System.Drawing.Size(68, 13)
        Me.lblXi_Units.TabIndex = 3
        Me.lblXi_Units.Text = "X (map units)"
        '
        'lblXi_Pix
        '
        Me.lblXi_Pix.AutoSize = True
        Me.lblXi_Pix.Location = New System.Drawing.Point(6, 22)
        Me.lblXi_Pix.Name = "lblXi_Pix"
        Me.lblXi_Pix.Size = New System.Drawing.Size(49, 13)
        Me.lblXi_Pix.TabIndex = 2
        Me.lblXi_Pix.Text = "X (pixels)"
        '
        'txtXi_Units
        '
        Me.txtXi_Units.Location = New System.Drawing.Point(80, 45)
        Me.txtXi_Units.Name = "txtXi_Units"
        Me.txtXi_Units.Size = New System.Drawing.Size(100, 20)
        Me.txtXi_Units.TabIndex = 1
        '
        'txtXi_Pix
        '
        Me.txtXi_Pix.Location = New System.Drawing.Point(80, 19)
        Me.txtXi_Pix.Name = "txtXi_Pix"
        Me.txtXi_Pix.Size = New System.Drawing.Size(100, 20)
        Me.txtXi_Pix.TabIndex = 0
        '
        'grpFinalPoint
        '
        Me.grpFinalPoint.Controls.Add(Me.lblYf_Units)
        Me.grpFinalPoint.Controls.Add(Me.lblYf_Pix)
        Me.grpFinalPoint.Controls.Add(Me.txtYf_Units)
        Me.grpFinalPoint.Controls.Add(Me.txtYf_Pix)
        Me.grpFinalPoint.Controls.Add(Me.lblXf_Units)
        Me.grpFinalPoint.Controls.Add(Me.lblXf_Pix)
        Me.grpFinalPoint.Controls.Add(Me.txtXf_Units)
        Me.grpFinalPoint.Controls.Add(Me.txtXf_Pix)
        Me.grpFinalPoint.Location = New System.Drawing.Point(12, 166)
        Me.grpFinalPoint.Name = "grpFinalPoint"
        Me.grpFinalPoint.Size = New System.Drawing.Size(414, 80)
        Me.grpFinalPoint.TabIndex = 3
        Me.grpFinalPoint.TabStop = False
        Me.grpFinalPoint.Text = "Final point"
        '
        'lblYf_Units
        '
        Me.lblYf_Units.AutoSize = True
        Me.lblYf_Units.Location = New System.Drawing.Point(225, 51)
        Me.lblYf_Units.Name = "lblYf_Units"
        Me.lblYf_Units.Size = New System.Drawing.Size(68, 13)
        Me.lblYf_Units.TabIndex = 7
        Me.lblYf_Units.Text = "Y (map units)"
        '
        'lblYf_Pix
        '
        Me.lblYf_Pix.AutoSize = True
        Me.lblYf_Pix.Location = New System.Drawing.Point(225, 25)
        Me.lblYf_Pix.Name = "lblYf_Pix"
        Me.lblYf_Pix.Size = New System.Drawing.Size(49, 13)
        Me.lblYf_Pix.TabIndex = 6
        Me.lblYf_Pix.Text = "Y (pixels)"
        '
        'txtYf_Units
        '
        Me.txtYf_Units.Location = New System.Drawing.Point(299, 48)
        Me.txtYf_Units.Name = "txtYf_Units"
        Me.txtYf_Units.Size = New System.Drawing.Size(100, 20)
        Me.txtYf_Units.TabIndex = 5
        '
        'txtYf_Pix
        '
        Me.txtYf_Pix.Location = New System.Drawing.Point(299, 22)
        Me.txtYf_Pix.Name = "txtYf_Pix"
        Me.txtYf_Pix.Size = New System.Drawing.Size(100, 20)
        Me.txtYf_Pix.TabIndex = 4
        '
        'lblXf_Units
        '
        Me.lblXf_Units.AutoSize = True
        Me.lblXf_Units.Location = New System.Drawing.Point(6, 48)
        Me.lblXf_Units.Name = "lblXf_Units"
        Me.lblXf_Units.Size = New System.Drawing.Size(68, 13)
        Me.lblXf_Units.TabIndex = 3
        Me.lblXf_Units.Text = "X (map units)"
        '
        'lblXf_Pix
        '
        Me.lblXf_Pix.AutoSize = True
        Me.lblXf_Pix.Location = New System.Drawing.Point(6, 22)
        Me.lblXf_Pix.Name = "lblXf_Pix"
        Me.lblXf_Pix.Size = New System.Drawing.Size(49, 13)
        Me.lblXf_Pix.TabIndex = 2
        Me.lblXf_Pix.Text = "X (pixels)"
        '
        'txtXf_Units
        '
        Me.txtXf_Units.Location = New System.Drawing.Point(80, 45)
        Me.txtXf_Units.Name = "txtXf_Units"
        Me.txtXf_Units.Size = New System.Drawing.Size(100, 20)
        Me.txtXf_Units.TabIndex = 1
        '
        'txtXf_Pix
        '
        Me.txtXf_Pix.Location = New System.Drawing.Point(80, 19)
        Me.txtXf_Pix.Name = "txtXf_Pix"
        Me.txtXf_Pix.Size = New System.Drawing.Size(100, 20)
        Me.txtXf_Pix.TabIndex = 0
        '
        'optInitialPoint
        '
        Me.optInitialPoint.AutoSize = True
        Me.optInitialPoint.Location = New System.Drawing.Point(12, 16)
        Me.optInitialPoint.Name = "optInitialPoint"
        Me.optInitialPoint.Size = New System.Drawing.Size(163, 17)
        Me.optInitialPoint.TabIndex = 4
        Me.optInitialPoint.TabStop = True
        Me.optInitialPoint.Text = "Coordinates of the initial point"
        Me.optInitialPoint.UseVisualStyleBackColor = True
        '
        'optFinalPoint
        '
        Me.optFinalPoint.AutoSize = True
        Me.optFinalPoint.Location = New System.Drawing.Point(12, 143)
        Me.optFinalPoint.Name = "optFinalPoint"
        Me.optFinalPoint.Size = New System.Drawing.Size(159, 17)
        Me.optFinalPoint.TabIndex = 5
        Me.optFinalPoint.TabStop = True
        Me.optFinalPoint.Text = "Coordinates of the final point"
        Me.optFinalPoint.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
        Me.btnClose.Location = New System.Drawing.Point(12, 333)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(30, 30)
        Me.btnClose.TabIndex = 35
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnOk
        '
        Me.btnOk.Image = CType(resources.GetObject("btnOk.Image"), System.Drawing.Image)
        Me.btnOk.Location = New System.Drawing.Point(395, 333)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(30, 30)
        Me.btnOk.TabIndex = 34
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'grpMapUnits
        '
        Me.grpMapUnits.Controls.Add(Me.lblMapUnits)
        Me.grpMapUnits.Controls.Add(Me.cmbMapUnits)
        Me.grpMapUnits.Location = New System.Drawing.Point(12, 252)
        Me.grpMapUnits.Name = "grpMapUnits"
        Me.grpMapUnits.Size = New System.Drawing.Size(414, 69)
        Me.grpMapUnits.TabIndex = 36
        Me.grpMapUnits.TabStop = False
        Me.grpMapUnits.Text = "Map units"
        '
        'lblMapUnits
        '
        Me.lblMapUnits.AutoSize = True
        Me.lblMapUnits.Location = New System.Drawing.Point(6, 32)
        Me.lblMapUnits.Name = "lblMapUnits"
        Me.lblMapUnits.Size = New System.Drawing.Size(53, 13)
        Me.lblMapUnits.TabIndex = 9
        Me.lblMapUnits.Text = "Map units"
        '
        'cmbMapUnits
        '
        Me.cmbMapUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMapUnits.FormattingEnabled = True
        Me.cmbMapUnits.Location = New System.Drawing.Point(86, 29)
        Me.cmbMapUnits.Name = "cmbMapUnits"
        Me.cmbMapUnits.Size = New System.Drawing.Size(121, 21)
        Me.cmbMapUnits.TabIndex = 8
        '
        'frmSetMapCoordinates
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(437, 375)
        Me.Controls.Add(Me.grpMapUnits)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.optFinalPoint)
        Me.Controls.Add(Me.optInitialPoint)
        Me.Controls.Add(Me.grpFinalPoint)
        Me.Controls.Add(Me.grpInitialPoint)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmSetMapCoordinates"
        Me.Text = "Set map coordinates"
        Me.grpInitialPoint.ResumeLayout(False)
        Me.grpInitialPoint.PerformLayout()
        Me.grpFinalPoint.ResumeLayout(False)
        Me.grpFinalPoint.PerformLayout()
        Me.grpMapUnits.ResumeLayout(False)
        Me.grpMapUnits.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents grpInitialPoint As System.Windows.Forms.GroupBox
    Friend WithEvents txtXi_Units As System.Windows.Forms.TextBox
    Friend WithEvents txtXi_Pix As System.Windows.Forms.TextBox
    Friend WithEvents lblYi_Units As System.Windows.Forms.Label
    Friend WithEvents lblYi_Pix As System.Windows.Forms.Label
    Friend WithEvents txtYi_Units As System.Windows.Forms.TextBox
    Friend WithEvents txtYi_Pix As System.Windows.Forms.TextBox
    Friend WithEvents lblXi_Units As System.Windows.Forms.Label
    Friend WithEvents lblXi_Pix As System.Windows.Forms.Label
    Friend WithEvents grpFinalPoint As System.Windows.Forms.GroupBox
    Friend WithEvents lblYf_Units As System.Windows.Forms.Label
    Friend WithEvents lblYf_Pix As System.Windows.Forms.Label
    Friend WithEvents txtYf_Units As System.Windows.Forms.TextBox
    Friend WithEvents txtYf_Pix As System.Windows.Forms.TextBox
    Friend WithEvents lblXf_Units As System.Windows.Forms.Label
    Friend WithEvents lblXf_Pix As System.Windows.Forms.Label
    Friend WithEvents txtXf_Units As System.Windows.Forms.TextBox
    Friend WithEvents txtXf_Pix As System.Windows.Forms.TextBox
    Friend WithEvents optInitialPoint As System.Windows.Forms.RadioButton
    Friend WithEvents optFinalPoint As System.Windows.Forms.RadioButton
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents grpMapUnits As System.Windows.Forms.GroupBox
    Friend WithEvents lblMapUnits As System.Windows.Forms.Label
    Friend WithEvents cmbMapUnits As System.Windows.Forms.ComboBox
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmDimTorcia
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public WithEvents btnChiudi As System.Windows.Forms.Button
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDimTorcia))
		Me.btnCopia = New System.Windows.Forms.Button
		Me.btnStampa = New System.Windows.Forms.Button
		Me.btnChiudi = New System.Windows.Forms.Button
		Me.picWM = New System.Windows.Forms.PictureBox
		Me.picFlare = New System.Windows.Forms.PictureBox
		Me.btnOutput = New System.Windows.Forms.Button
		Me.picStackImage = New System.Windows.Forms.PictureBox
		Me.btnSave = New System.Windows.Forms.Button
		CType(Me.picWM, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.picFlare, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.picStackImage, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'btnCopia
		'
		Me.btnCopia.BackColor = System.Drawing.SystemColors.Control
		Me.btnCopia.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnCopia.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnCopia.Image = CType(resources.GetObject("btnCopia.Image"), System.Drawing.Image)
		Me.btnCopia.Location = New System.Drawing.Point(646, 12)
		Me.btnCopia.Name = "btnCopia"
		Me.btnCopia.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnCopia.Size = New System.Drawing.Size(30, 30)
		Me.btnCopia.TabIndex = 19
		Me.btnCopia.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.btnCopia.UseVisualStyleBackColor = False
		'
		'btnStampa
		'
		Me.btnStampa.BackColor = System.Drawing.SystemColors.Control
		Me.btnStampa.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnStampa.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnStampa.Image = CType(resources.GetObject("btnStampa.Image"), System.Drawing.Image)
		Me.btnStampa.Location = New System.Drawing.Point(646, 84)
		Me.btnStampa.Name = "btnStampa"
		Me.btnStampa.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnStampa.Size = New System.Drawing.Size(30, 30)
		Me.btnStampa.TabIndex = 18
		Me.btnStampa.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.btnStampa.UseVisualStyleBackColor = False
		'
		'btnChiudi
		'
		Me.btnChiudi.BackColor = System.Drawing.SystemColors.Control
		Me.btnChiudi.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnChiudi.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnChiudi.Image = CType(resources.GetObject("btnChiudi.Image"), System.Drawing.Image)
		Me.btnChiudi.Location = New System.Drawing.Point(646, 777)
		Me.btnChiudi.Name = "btnChiudi"
		Me.btnChiudi.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnChiudi.Size = New System.Drawing.Size(30, 30)
		Me.btnChiudi.TabIndex = 16
		Me.btnChiudi.UseVisualStyleBackColor = False
		'
		'picWM
		'
		Me.picWM.BackColor = System.Drawing.SystemColors.Control
		Me.picWM.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.picWM.Cursor = System.Windows.Forms.Cursors.Default
		Me.picWM.ForeColor = System.Drawing.SystemColors.ControlText
		Me.picWM.Image = CType(resources.GetObject("picWM.Image"), System.Drawing.Image)
		Me.picWM.Location = New System.Drawing.Point(592, 751)
		Me.picWM.Name = "picWM"
		Me.picWM.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.picWM.Size = New System.Drawing.Size(85, 29)
		Me.picWM.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
		Me.picWM.TabIndex = 28
		Me.picWM.TabStop = False
		Me.picWM.Visible = False
		'
		'picFlare
		'
		Me.picFlare.Image = CType(resources.GetObject("picFlare.Image"), System.Drawing.Image)
		Me.picFlare.Location = New System.Drawing.Point(12, 7)
		Me.picFlare.Name = "picFlare"
		Me.picFlare.Size = New System.Drawing.Size(622, 800)
		Me.picFlare.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
		Me.picFlare.TabIndex = 29
		Me.picFlare.TabStop = False
		'
		'btnOutput
		'
		Me.btnOutput.Image = CType(resources.GetObject("btnOutput.Image"), System.Drawing.Image)
		Me.btnOutput.Location = New System.Drawing.Point(646, 120)
		Me.btnOutput.Name = "btnOutput"
		Me.btnOutput.Size = New System.Drawing.Size(30, 30)
		Me.btnOutput.TabIndex = 30
		Me.btnOutput.UseVisualStyleBackColor = True
		'
		'picStackImage
		'
		Me.picStackImage.Image = CType(resources.GetObject("picStackImage.Image"), System.Drawing.Image)
		Me.picStackImage.Location = New System.Drawing.Point(12, 7)
		Me.picStackImage.Name = "picStackImage"
		Me.picStackImage.Size = New System.Drawing.Size(622, 800)
		Me.picStackImage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
		Me.picStackImage.TabIndex = 31
		Me.picStackImage.TabStop = False
		Me.picStackImage.Visible = False
		'
		'btnSave
		'
		Me.btnSave.BackColor = System.Drawing.SystemColors.Control
		Me.btnSave.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnSave.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnSave.Image = CType(resources.GetObject("btnSave.Image"), System.Drawing.Image)
		Me.btnSave.Location = New System.Drawing.Point(646, 48)
		Me.btnSave.Name = "btnSave"
		Me.btnSave.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnSave.Size = New System.Drawing.Size(30, 30)
		Me.btnSave.TabIndex = 32
		Me.btnSave.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.btnSave.UseVisualStyleBackColor = False
		'
		'frmDimTorcia
		'
		Me.AcceptButton = Me.btnChiudi
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(688, 819)
		Me.Controls.Add(Me.btnSave)
		Me.Controls.Add(Me.btnOutput)
		Me.Controls.Add(Me.picFlare)
		Me.Controls.Add(Me.picWM)
		Me.Controls.Add(Me.btnCopia)
		Me.Controls.Add(Me.btnStampa)
		Me.Controls.Add(Me.btnChiudi)
		Me.Controls.Add(Me.picStackImage)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(3, 22)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmDimTorcia"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Flare stack size"
		CType(Me.picWM, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.picFlare, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.picStackImage, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Public WithEvents picWM As System.Windows.Forms.PictureBox
	Friend WithEvents picFlare As System.Windows.Forms.PictureBox
	Friend WithEvents btnOutput As System.Windows.Forms.Button
	Friend WithEvents btnCopia As System.Windows.Forms.Button
	Friend WithEvents btnStampa As System.Windows.Forms.Button
	Friend WithEvents picStackImage As System.Windows.Forms.PictureBox
	Friend WithEvents btnSave As System.Windows.Forms.Button
#End Region 
End Class

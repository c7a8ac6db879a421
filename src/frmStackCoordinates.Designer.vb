<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStackCoordinates
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmStackCoordinates))
        Me.btnOk = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.grpMarker = New System.Windows.Forms.GroupBox
        Me.cmbMarkerSize = New System.Windows.Forms.ComboBox
        Me.lblMarkerSize = New System.Windows.Forms.Label
        Me.btnMarkerColor = New System.Windows.Forms.Button
        Me.lblMarkerColor = New System.Windows.Forms.Label
        Me.chkShowMarker = New System.Windows.Forms.CheckBox
        Me.grpCoordinates = New System.Windows.Forms.GroupBox
        Me.txtYPixels = New System.Windows.Forms.TextBox
        Me.txtXPixels = New System.Windows.Forms.TextBox
        Me.lblYPixels = New System.Windows.Forms.Label
        Me.lblXPixels = New System.Windows.Forms.Label
        Me.lblY = New System.Windows.Forms.Label
        Me.lblX = New System.Windows.Forms.Label
        Me.txtY = New System.Windows.Forms.TextBox
        Me.txtX = New System.Windows.Forms.TextBox
        Me.grpMarker.SuspendLayout()
        Me.grpCoordinates.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnOk
        '
        Me.btnOk.Image = CType(resources.GetObject("btnOk.Image"), System.Drawing.Image)
        Me.btnOk.Location = New System.Drawing.Point(411, 173)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(30, 30)
        Me.btnOk.TabIndex = 35
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
        Me.btnClose.Location = New System.Drawing.Point(12, 173)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(30, 30)
        Me.btnClose.TabIndex = 36
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'grpMarker
        '
        Me.grpMarker.Controls.Add(Me.cmbMarkerSize)
        Me.grpMarker.Controls.Add(Me.lblMarkerSize)
        Me.grpMarker.Controls.Add(Me.btnMarkerColor)
        Me.grpMarker.Controls.Add(Me.lblMarkerColor)
        Me.grpMarker.Controls.Add(Me.chkShowMarker)
        Me.grpMarker.Location = New System.Drawing.Point(12, 113)
        Me.grpMarker.Name = "grpMarker"
        Me.grpMarker.Size = New System.Drawing.Size(429, 54)
        Me.grpMarker.TabIndex = 41
        Me.grpMarker.TabStop = False
        Me.grpMarker.Text = "Marker"
        '
        'cmbMarkerSize
        '
        Me.cmbMarkerSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMarkerSize.FormattingEnabled = True
        Me.cmbMarkerSize.Location = New System.Drawing.Point(350, 23)
        Me.cmbMarkerSize.Name = "cmbMarkerSize"
        Me.cmbMarkerSize.Size = New System.Drawing.Size(56, 21)
        Me.cmbMarkerSize.TabIndex = 4
        '
        'lblMarkerSize
        '
        Me.lblMarkerSize.AutoSize = True
        Me.lblMarkerSize.Location = New System.Drawing.Point(278, 27)
        Me.lblMarkerSize.Name = "lblMarkerSize"
        Me.lblMarkerSize.Size = New System.Drawing.Size(61, 13)
        Me.lblMarkerSize.TabIndex = 3
        Me.lblMarkerSize.Text = "Marker size"
        '
        'btnMarkerColor
        '
        Me.btnMarkerColor.Location = New System.Drawing.Point(230, 23)
        Me.btnMarkerColor.Name = "btnMarkerColor"
        Me.btnMarkerColor.Size = New System.Drawing.Size(20, 20)
        Me.btnMarkerColor.TabIndex = 2
        Me.btnMarkerColor.UseVisualStyleBackColor = True
        '
        'lblMarkerColor
        '
        Me.lblMarkerColor.AutoSize = True
        Me.lblMarkerColor.Location = New System.Drawing.Point(158, 27)
        Me.lblMarkerColor.Name = "lblMarkerColor"
        Me.lblMarkerColor.Size = New System.Drawing.Size(66, 13)
        Me.lblMarkerColor.TabIndex = 1
        Me.lblMarkerColor.Text = "Marker color"
        '
        'chkShowMarker
        '
        Me.chkShowMarker.AutoSize = True
        Me.chkShowMarker.Location = New System.Drawing.Point(9, 25)
        Me.chkShowMarker.Name = "chkShowMarker"
        Me.chkShowMarker.Size = New System.Drawing.Size(121, 17)
        Me.chkShowMarker.TabIndex = 0
        Me.chkShowMarker.Text = "Show stack position"
        Me.chkShowMarker.UseVisualStyleBackColor = True
        '
        'grpCoordinates
        '
        Me.grpCoordinates.Controls.Add(Me.txtYPixels)
        Me.grpCoordinates.Controls.Add(Me.txtXPixels)
        Me.grpCoordinates.Controls.Add(Me.lblYPixels)
        Me.grpCoordinates.Controls.Add(Me.lblXPixels)
        Me.grpCoordinates.Controls.Add(Me.lblY)
        Me.grpCoordinates.Controls.Add(Me.lblX)
        Me.grpCoordinates.Controls.Add(Me.txtY)
        Me.grpCoordinates.Controls.Add(Me.txtX)
        Me.grpCoordinates.Location = New System.Drawing.Point(12, 12)
        Me.grpCoordinates.Name = "grpCoordinates"
        Me.grpCoordinates.Size = New System.Drawing.Size(429, 95)
        Me.grpCoordinates.TabIndex = 42
        Me.grpCoordinates.TabStop = False
        Me.grpCoordinates.Text = "Coordinates"
        '
        'txtYPixels
        '
        Me.txtYPixels.Location = New System.Drawing.Point(312, 28)
        Me.txtYPixels.Name = "txtYPixels"
        Me.txtYPixels.Size = New System.Drawing.Size(100, 20)
        Me.txtYPixels.TabIndex = 48
        '
        'txtXPixels
        '
        Me.txtXPixels.Location = New System.Drawing.Point(96, 28)
        Me.txtXPixels.Name = "txtXPixels"
        Me.txtXPixels.Size = New System.Drawing.Size(100, 20)
        Me.txtXPixels.TabIndex = 47
        '
        'lblYPixels
        '
        Me.lblYPixels.AutoSize = True
        Me.lblYPixels.Location = New System.Drawing.Point(227, 31)
        Me.lblYPixels.Name = "lblYPixels"
        Me.lblYPixels.Size = New System.Drawing.Size(49, 13)
        Me.lblYPixels.TabIndex = 46
        Me.lblYPixels.Text = "Y (pixels)"
        '
        'lblXPixels
        '
        Me.lblXPixels.AutoSize = True
        Me.lblXPixels.Location = New System.Drawing.Point(11, 31)
        Me.lblXPixels.Name = "lblXPixels"
        Me.lblXPixels.Size = New System.Drawing.Size(49, 13)
        Me.lblXPixels.TabIndex = 45
        Me.lblXPixels.Text = "X (pixels)"
        '
        'lblY
        '
        Me.lblY.AutoSize = True
        Me.lblY.Location = New System.Drawing.Point(227, 63)
        Me.lblY.Name = "lblY"
        Me.lblY.Size = New System.Drawing.Size(68, 13)
        Me.lblY.TabIndex = 44
        Me.lblY.Text = "Y (map units)"
        '
        'lblX
        '
        Me.lblX.AutoSize = True
        Me.lblX.Location = New System.Drawing.Point(11, 63)
        Me.lblX.Name = "lblX"
        Me.lblX.Size = New System.Drawing.Size(68, 13)
        Me.lblX.TabIndex = 43
        Me.lblX.Text = "X (map units)"
        '
        'txtY
        '
        Me.txtY.Location = New System.Drawing.Point(312, 60)
        Me.txtY.Name = "txtY"
        Me.txtY.Size = New System.Drawing.Size(100, 20)
        Me.txtY.TabIndex = 42
        '
        'txtX
        '
        Me.txtX.Location = New System.Drawing.Point(96, 60)
        Me.txtX.Name = "txtX"
        Me.txtX.Size = New System.Drawing.Size(100, 20)
        Me.txtX.TabIndex = 41
        '
        'frmStackCoordinates
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(453, 214)
        Me.Controls.Add(Me.grpCoordinates)
        Me.Controls.Add(Me.grpMarker)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnOk)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmStackCoordinates"
        Me.Text = "Stack coordinates"
        Me.grpMarker.ResumeLayout(False)
        Me.grpMarker.PerformLayout()
        Me.grpCoordinates.ResumeLayout(False)
        Me.grpCoordinates.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents grpMarker As System.Windows.Forms.GroupBox
    Friend WithEvents chkShowMarker As System.Windows.Forms.CheckBox
    Friend WithEvents btnMarkerColor As System.Windows.Forms.Button
    Friend WithEvents lblMarkerColor As System.Windows.Forms.Label
    Friend WithEvents cmbMarkerSize As System.Windows.Forms.ComboBox
    Friend WithEvents lblMarkerSize As System.Windows.Forms.Label
    Friend WithEvents grpCoordinates As System.Windows.Forms.GroupBox
    Friend WithEvents txtYPixels As System.Windows.Forms.TextBox
    Friend WithEvents txtXPixels As System.Windows.Forms.TextBox
    Friend WithEvents lblYPixels As System.Windows.Forms.Label
    Friend WithEvents lblXPixels As System.Windows.Forms.Label
    Friend WithEvents lblY As System.Windows.Forms.Label
    Friend WithEvents lblX As System.Windows.Forms.Label
    Friend WithEvents txtY As System.Windows.Forms.TextBox
    Friend WithEvents txtX As System.Windows.Forms.TextBox

End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOptions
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOptions))
        Me.btnOk = New System.Windows.Forms.Button
        Me.grpRadiation = New System.Windows.Forms.GroupBox
        Me.lblDistanceUnits = New System.Windows.Forms.Label
        Me.lblRadiationUnits = New System.Windows.Forms.Label
        Me.txtDistance = New System.Windows.Forms.TextBox
        Me.txtMaximumRadiation = New System.Windows.Forms.TextBox
        Me.lblDistance = New System.Windows.Forms.Label
        Me.lblMaximumRadiation = New System.Windows.Forms.Label
        Me.grpDesignCriteria = New System.Windows.Forms.GroupBox
        Me.optHorizontalDistance = New System.Windows.Forms.RadioButton
        Me.optUnderFlameCentre = New System.Windows.Forms.RadioButton
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.grpTemporaryFolder = New System.Windows.Forms.GroupBox
        Me.txtTemporaryFilesFolder = New System.Windows.Forms.TextBox
        Me.btnBrowse = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.grpOptions = New System.Windows.Forms.GroupBox
        Me.lblCalculationMethod = New System.Windows.Forms.Label
        Me.cmbCalculationMethod = New System.Windows.Forms.ComboBox
        Me.lblAirMolecularMassUnits = New System.Windows.Forms.Label
        Me.txtAirMolecularMass = New System.Windows.Forms.TextBox
        Me.lblAirMolecularMass = New System.Windows.Forms.Label
        Me.cmbUnits = New System.Windows.Forms.ComboBox
        Me.lblUnits = New System.Windows.Forms.Label
        Me.grpSolarRadiation = New System.Windows.Forms.GroupBox
        Me.grpCalculateSolarRadiation = New System.Windows.Forms.GroupBox
        Me.txtTimeZone = New System.Windows.Forms.TextBox
        Me.lblTimeZone = New System.Windows.Forms.Label
        Me.chkWriteFile = New System.Windows.Forms.CheckBox
        Me.btnCalculate = New System.Windows.Forms.Button
        Me.cmbCloudCover = New System.Windows.Forms.ComboBox
        Me.lblCloudCover = New System.Windows.Forms.Label
        Me.txtLongitude = New System.Windows.Forms.TextBox
        Me.lblLongitude = New System.Windows.Forms.Label
        Me.txtLatitude = New System.Windows.Forms.TextBox
        Me.lblLatitude = New System.Windows.Forms.Label
        Me.lblSolarRadiationUnits = New System.Windows.Forms.Label
        Me.txtMaximumSolarRadiation = New System.Windows.Forms.TextBox
        Me.lblMaximumSolarRadiation = New System.Windows.Forms.Label
        Me.chkSolarRadiation = New System.Windows.Forms.CheckBox
        Me.grpRadiation.SuspendLayout()
        Me.grpDesignCriteria.SuspendLayout()
        Me.grpTemporaryFolder.SuspendLayout()
        Me.grpOptions.SuspendLayout()
        Me.grpSolarRadiation.SuspendLayout()
        Me.grpCalculateSolarRadiation.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnOk
        '
        Me.btnOk.Image = CType(resources.GetObject("btnOk.Image"), System.Drawing.Image)
        Me.btnOk.Location = New System.Drawing.Point(390, 566)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(30, 30)
        Me.btnOk.TabIndex = 9
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'grpRadiation
        '
        Me.grpRadiation.Controls.Add(Me.lblDistanceUnits)
        Me.grpRadiation.Controls.Add(Me.lblRadiationUnits)
        Me.grpRadiation.Controls.Add(Me.txtDistance)
        Me.grpRadiation.Controls.Add(Me.txtMaximumRadiation)
        Me.grpRadiation.Controls.Add(Me.lblDistance)
        Me.grpRadiation.Controls.Add(Me.lblMaximumRadiation)
        Me.grpRadiation.Location = New System.Drawing.Point(15, 149)
        Me.grpRadiation.Name = "grpRadiation"
        Me.grpRadiation.Size = New System.Drawing.Size(405, 82)
        Me.grpRadiation.TabIndex = 11
        Me.grpRadiation.TabStop = False
        Me.grpRadiation.Text = "Allowable radiation"
        '
        'lblDistanceUnits
        '
        Me.lblDistanceUnits.AutoSize = True
        Me.lblDistanceUnits.Location = New System.Drawing.Point(289, 52)
        Me.lblDistanceUnits.Name = "lblDistanceUnits"
        Me.lblDistanceUnits.Size = New System.Drawing.Size(15, 13)
        Me.lblDistanceUnits.TabIndex = 5
        Me.lblDistanceUnits.Text = "m"
        '
        'lblRadiationUnits
        '
        Me.lblRadiationUnits.AutoSize = True
        Me.lblRadiationUnits.Location = New System.Drawing.Point(289, 26)
        Me.lblRadiationUnits.Name = "lblRadiationUnits"
        Me.lblRadiationUnits.Size = New System.Drawing.Size(43, 13)
        Me.lblRadiationUnits.TabIndex = 4
        Me.lblRadiationUnits.Text = "kW/m2"
        '
        'txtDistance
        '
        Me.txtDistance.Location = New System.Drawing.Point(176, 49)
        Me.txtDistance.Name = "txtDistance"
        Me.txtDistance.Size = New System.Drawing.Size(100, 20)
        Me.txtDistance.TabIndex = 5
        '
        'txtMaximumRadiation
        '
        Me.txtMaximumRadiation.Location = New System.Drawing.Point(176, 23)
        Me.txtMaximumRadiation.Name = "txtMaximumRadiation"
        Me.txtMaximumRadiation.Size = New System.Drawing.Size(100, 20)
        Me.txtMaximumRadiation.TabIndex = 4
        '
        'lblDistance
        '
        Me.lblDistance.AutoSize = True
        Me.lblDistance.Location = New System.Drawing.Point(6, 52)
        Me.lblDistance.Name = "lblDistance"
        Me.lblDistance.Size = New System.Drawing.Size(150, 13)
        Me.lblDistance.TabIndex = 1
        Me.lblDistance.Text = "Distance of maximum radiation"
        '
        'lblMaximumRadiation
        '
        Me.lblMaximumRadiation.AutoSize = True
        Me.lblMaximumRadiation.Location = New System.Drawing.Point(6, 23)
        Me.lblMaximumRadiation.Name = "lblMaximumRadiation"
        Me.lblMaximumRadiation.Size = New System.Drawing.Size(141, 13)
        Me.lblMaximumRadiation.TabIndex = 0
        Me.lblMaximumRadiation.Text = "Maximum allowable radiation"
        '
        'grpDesignCriteria
        '
        Me.grpDesignCriteria.Controls.Add(Me.optHorizontalDistance)
        Me.grpDesignCriteria.Controls.Add(Me.optUnderFlameCentre)
        Me.grpDesignCriteria.Location = New System.Drawing.Point(15, 68)
        Me.grpDesignCriteria.Name = "grpDesignCriteria"
        Me.grpDesignCriteria.Size = New System.Drawing.Size(405, 75)
        Me.grpDesignCriteria.TabIndex = 20
        Me.grpDesignCriteria.TabStop = False
        Me.grpDesignCriteria.Text = "Design criteria"
        '
        'optHorizontalDistance
        '
        Me.optHorizontalDistance.AutoSize = True
        Me.optHorizontalDistance.Location = New System.Drawing.Point(9, 42)
        Me.optHorizontalDistance.Name = "optHorizontalDistance"
        Me.optHorizontalDistance.Size = New System.Drawing.Size(327, 17)
        Me.optHorizontalDistance.TabIndex = 3
        Me.optHorizontalDistance.TabStop = True
        Me.optHorizontalDistance.Text = "Maximum radiation at a horizontal distance from the stack centre"
        Me.optHorizontalDistance.UseVisualStyleBackColor = True
        '
        'optUnderFlameCentre
        '
        Me.optUnderFlameCentre.AutoSize = True
        Me.optUnderFlameCentre.Location = New System.Drawing.Point(9, 19)
        Me.optUnderFlameCentre.Name = "optUnderFlameCentre"
        Me.optUnderFlameCentre.Size = New System.Drawing.Size(257, 17)
        Me.optUnderFlameCentre.TabIndex = 2
        Me.optUnderFlameCentre.TabStop = True
        Me.optUnderFlameCentre.Text = "Maximum radiation directly under the flame centre"
        Me.optUnderFlameCentre.UseVisualStyleBackColor = True
        '
        'grpTemporaryFolder
        '
        Me.grpTemporaryFolder.Controls.Add(Me.txtTemporaryFilesFolder)
        Me.grpTemporaryFolder.Controls.Add(Me.btnBrowse)
        Me.grpTemporaryFolder.Location = New System.Drawing.Point(15, 10)
        Me.grpTemporaryFolder.Name = "grpTemporaryFolder"
        Me.grpTemporaryFolder.Size = New System.Drawing.Size(405, 55)
        Me.grpTemporaryFolder.TabIndex = 22
        Me.grpTemporaryFolder.TabStop = False
        Me.grpTemporaryFolder.Text = "Temporary files folder"
        '
        'txtTemporaryFilesFolder
        '
        Me.txtTemporaryFilesFolder.Location = New System.Drawing.Point(9, 21)
        Me.txtTemporaryFilesFolder.Name = "txtTemporaryFilesFolder"
        Me.txtTemporaryFilesFolder.Size = New System.Drawing.Size(309, 20)
        Me.txtTemporaryFilesFolder.TabIndex = 23
        '
        'btnBrowse
        '
        Me.btnBrowse.Location = New System.Drawing.Point(324, 19)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(75, 23)
        Me.btnBrowse.TabIndex = 1
        Me.btnBrowse.Text = "Browse"
        Me.btnBrowse.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
        Me.btnClose.Location = New System.Drawing.Point(15, 566)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(30, 30)
        Me.btnClose.TabIndex = 32
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'grpOptions
        '
        Me.grpOptions.Controls.Add(Me.lblCalculationMethod)
        Me.grpOptions.Controls.Add(Me.cmbCalculationMethod)
        Me.grpOptions.Controls.Add(Me.lblAirMolecularMassUnits)
        Me.grpOptions.Controls.Add(Me.txtAirMolecularMass)
        Me.grpOptions.Controls.Add(Me.lblAirMolecularMass)
        Me.grpOptions.Controls.Add(Me.cmbUnits)
        Me.grpOptions.Controls.Add(Me.lblUnits)
        Me.grpOptions.Location = New System.Drawing.Point(17, 451)
        Me.grpOptions.Name = "grpOptions"
        Me.grpOptions.Size = New System.Drawing.Size(405, 109)
        Me.grpOptions.TabIndex = 33
        Me.grpOptions.TabStop = False
        Me.grpOptions.Text = "Options, units and method"
        '
        'lblCalculationMethod
        '
        Me.lblCalculationMethod.AutoSize = True
        Me.lblCalculationMethod.Location = New System.Drawing.Point(6, 76)
        Me.lblCalculationMethod.Name = "lblCalculationMethod"
        Me.lblCalculationMethod.Size = New System.Drawing.Size(97, 13)
        Me.lblCalculationMethod.TabIndex = 35
        Me.lblCalculationMethod.Text = "Calculation method"
        '
        'cmbCalculationMethod
        '
        Me.cmbCalculationMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCalculationMethod.FormattingEnabled = True
        Me.cmbCalculationMethod.Location = New System.Drawing.Point(176, 73)
        Me.cmbCalculationMethod.Name = "cmbCalculationMethod"
        Me.cmbCalculationMethod.Size = New System.Drawing.Size(216, 21)
        Me.cmbCalculationMethod.TabIndex = 34
        '
        'lblAirMolecularMassUnits
        '
        Me.lblAirMolecularMassUnits.AutoSize = True
        Me.lblAirMolecularMassUnits.Location = New System.Drawing.Point(289, 23)
        Me.lblAirMolecularMassUnits.Name = "lblAirMolecularMassUnits"
        Me.lblAirMolecularMassUnits.Size = New System.Drawing.Size(10, 13)
        Me.lblAirMolecularMassUnits.TabIndex = 31
        Me.lblAirMolecularMassUnits.Text = "-"
        '
        'txtAirMolecularMass
        '
        Me.txtAirMolecularMass.Location = New System.Drawing.Point(176, 20)
        Me.txtAirMolecularMass.Name = "txtAirMolecularMass"
        Me.txtAirMolecularMass.Size = New System.Drawing.Size(100, 20)
        Me.txtAirMolecularMass.TabIndex = 27
        '
        'lblAirMolecularMass
        '
        Me.lblAirMolecularMass.AutoSize = True
        Me.lblAirMolecularMass.Location = New System.Drawing.Point(6, 23)
        Me.lblAirMolecularMass.Name = "lblAirMolecularMass"
        Me.lblAirMolecularMass.Size = New System.Drawing.Size(147, 13)
        Me.lblAirMolecularMass.TabIndex = 30
        Me.lblAirMolecularMass.Text = "Relative molecular mass of air"
        '
        'cmbUnits
        '
        Me.cmbUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUnits.FormattingEnabled = True
        Me.cmbUnits.Location = New System.Drawing.Point(176, 46)
        Me.cmbUnits.Name = "cmbUnits"
        Me.cmbUnits.Size = New System.Drawing.Size(216, 21)
        Me.cmbUnits.TabIndex = 29
        '
        'lblUnits
        '
        Me.lblUnits.AutoSize = True
        Me.lblUnits.Location = New System.Drawing.Point(6, 49)
        Me.lblUnits.Name = "lblUnits"
        Me.lblUnits.Size = New System.Drawing.Size(86, 13)
        Me.lblUnits.TabIndex = 28
        Me.lblUnits.Text = "Units of measure"
        '
        'grpSolarRadiation
        '
        Me.grpSolarRadiation.Controls.Add(Me.grpCalculateSolarRadiation)
        Me.grpSolarRadiation.Controls.Add(Me.lblSolarRadiationUnits)
        Me.grpSolarRadiation.Controls.Add(Me.txtMaximumSolarRadiation)
        Me.grpSolarRadiation.Controls.Add(Me.lblMaximumSolarRadiation)
        Me.grpSolarRadiation.Controls.Add(Me.chkSolarRadiation)
        Me.grpSolarRadiation.Location = New System.Drawing.Point(15, 237)
        Me.grpSolarRadiation.Name = "grpSolarRadiation"
        Me.grpSolarRadiation.Size = New System.Drawing.Size(405, 208)
        Me.grpSolarRadiation.TabIndex = 34
        Me.grpSolarRadiation.TabStop = False
        Me.grpSolarRadiation.Text = "Solar radiation"
        '
        'grpCalculateSolarRadiation
        '
        Me.grpCalculateSolarRadiation.Controls.Add(Me.txtTimeZone)
        Me.grpCalculateSolarRadiation.Controls.Add(Me.lblTimeZone)
        Me.grpCalculateSolarRadiation.Controls.Add(Me.chkWriteFile)
        Me.grpCalculateSolarRadiation.Controls.Add(Me.btnCalculate)
        Me.grpCalculateSolarRadiation.Controls.Add(Me.cmbCloudCover)
        Me.grpCalculateSolarRadiation.Controls.Add(Me.lblCloudCover)
        Me.grpCalculateSolarRadiation.Controls.Add(Me.txtLongitude)
        Me.grpCalculateSolarRadiation.Controls.Add(Me.lblLongitude)
        Me.grpCalculateSolarRadiation.Controls.Add(Me.txtLatitude)
        Me.grpCalculateSolarRadiation.Controls.Add(Me.lblLatitude)
        Me.grpCalculateSolarRadiation.Location = New System.Drawing.Point(13, 67)
        Me.grpCalculateSolarRadiation.Name = "grpCalculateSolarRadiation"
        Me.grpCalculateSolarRadiation.Size = New System.Drawing.Size(381, 128)
        Me.grpCalculateSolarRadiation.TabIndex = 10
        Me.grpCalculateSolarRadiation.TabStop = False
        Me.grpCalculateSolarRadiation.Text = "Calculate solar radiation"
        '
        'txtTimeZone
        '
        Me.txtTimeZone.Location = New System.Drawing.Point(165, 70)
        Me.txtTimeZone.Name = "txtTimeZone"
        Me.txtTimeZone.Size = New System.Drawing.Size(100, 20)
        Me.txtTimeZone.TabIndex = 34
        '
        'lblTimeZone
        '
        Me.lblTimeZone.AutoSize = True
        Me.lblTimeZone.Location = New System.Drawing.Point(10, 73)
        Me.lblTimeZone.Name = "lblTimeZone"
        Me.lblTimeZone.Size = New System.Drawing.Size(56, 13)
        Me.lblTimeZone.TabIndex = 33
        Me.lblTimeZone.Text = "Time zone"
        '
        'chkWriteFile
        '
        Me.chkWriteFile.AutoSize = True
        Me.chkWriteFile.Location = New System.Drawing.Point(281, 21)
        Me.chkWriteFile.Name = "chkWriteFile"
        Me.chkWriteFile.Size = New System.Drawing.Size(100, 17)
        Me.chkWriteFile.TabIndex = 32
        Me.chkWriteFile.Text = "Write output file"
        Me.chkWriteFile.UseVisualStyleBackColor = True
        '
        'btnCalculate
        '
        Me.btnCalculate.Location = New System.Drawing.Point(281, 94)
        Me.btnCalculate.Name = "btnCalculate"
        Me.btnCalculate.Size = New System.Drawing.Size(75, 23)
        Me.btnCalculate.TabIndex = 31
        Me.btnCalculate.Text = "Calculate"
        Me.btnCalculate.UseVisualStyleBackColor = True
        '
        'cmbCloudCover
        '
        Me.cmbCloudCover.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCloudCover.FormattingEnabled = True
        Me.cmbCloudCover.Location = New System.Drawing.Point(165, 96)
        Me.cmbCloudCover.Name = "cmbCloudCover"
        Me.cmbCloudCover.Size = New System.Drawing.Size(100, 21)
        Me.cmbCloudCover.TabIndex = 30
        '
        'lblCloudCover
        '
        Me.lblCloudCover.AutoSize = True
        Me.lblCloudCover.Location = New System.Drawing.Point(10, 99)
        Me.lblCloudCover.Name = "lblCloudCover"
        Me.lblCloudCover.Size = New System.Drawing.Size(102, 13)
        Me.lblCloudCover.TabIndex = 14
        Me.lblCloudCover.Text = "Cloud cover (tenths)"
        '
        'txtLongitude
        '
        Me.txtLongitude.Location = New System.Drawing.Point(165, 44)
        Me.txtLongitude.Name = "txtLongitude"
        Me.txtLongitude.Size = New System.Drawing.Size(100, 20)
        Me.txtLongitude.TabIndex = 13
        '
        'lblLongitude
        '
        Me.lblLongitude.AutoSize = True
        Me.lblLongitude.Location = New System.Drawing.Point(10, 47)
        Me.lblLongitude.Name = "lblLongitude"
        Me.lblLongitude.Size = New System.Drawing.Size(101, 13)
        Me.lblLongitude.TabIndex = 12
        Me.lblLongitude.Text = "Longitude (degrees)"
        '
        'txtLatitude
        '
        Me.txtLatitude.Location = New System.Drawing.Point(165, 19)
        Me.txtLatitude.Name = "txtLatitude"
        Me.txtLatitude.Size = New System.Drawing.Size(100, 20)
        Me.txtLatitude.TabIndex = 11
        '
        'lblLatitude
        '
        Me.lblLatitude.AutoSize = True
        Me.lblLatitude.Location = New System.Drawing.Point(10, 22)
        Me.lblLatitude.Name = "lblLatitude"
        Me.lblLatitude.Size = New System.Drawing.Size(92, 13)
        Me.lblLatitude.TabIndex = 10
        Me.lblLatitude.Text = "Latitude (degrees)"
        '
        'lblSolarRadiationUnits
        '
        Me.lblSolarRadiationUnits.AutoSize = True
        Me.lblSolarRadiationUnits.Location = New System.Drawing.Point(289, 44)
        Me.lblSolarRadiationUnits.Name = "lblSolarRadiationUnits"
        Me.lblSolarRadiationUnits.Size = New System.Drawing.Size(43, 13)
        Me.lblSolarRadiationUnits.TabIndex = 7
        Me.lblSolarRadiationUnits.Text = "kW/m2"
        '
        'txtMaximumSolarRadiation
        '
        Me.txtMaximumSolarRadiation.Location = New System.Drawing.Point(176, 41)
        Me.txtMaximumSolarRadiation.Name = "txtMaximumSolarRadiation"
        Me.txtMaximumSolarRadiation.Size = New System.Drawing.Size(100, 20)
        Me.txtMaximumSolarRadiation.TabIndex = 6
        '
        'lblMaximumSolarRadiation
        '
        Me.lblMaximumSolarRadiation.AutoSize = True
        Me.lblMaximumSolarRadiation.Location = New System.Drawing.Point(6, 44)
        Me.lblMaximumSolarRadiation.Name = "lblMaximumSolarRadiation"
        Me.lblMaximumSolarRadiation.Size = New System.Drawing.Size(160, 13)
        Me.lblMaximumSolarRadiation.TabIndex = 5
        Me.lblMaximumSolarRadiation.Text = "Maximum value of solar radiation"
        '
        'chkSolarRadiation
        '
        Me.chkSolarRadiation.AutoSize = True
        Me.chkSolarRadiation.Location = New System.Drawing.Point(13, 19)
        Me.chkSolarRadiation.Name = "chkSolarRadiation"
        Me.chkSolarRadiation.Size = New System.Drawing.Size(129, 17)
        Me.chkSolarRadiation.TabIndex = 0
        Me.chkSolarRadiation.Text = "Include solar radiation"
        Me.chkSolarRadiation.UseVisualStyleBackColor = True
        '
        'frmOptions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(434, 611)
        Me.Controls.Add(Me.grpSolarRadiation)
        Me.Controls.Add(Me.grpOptions)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.grpTemporaryFolder)
        Me.Controls.Add(Me.grpDesignCriteria)
        Me.Controls.Add(Me.grpRadiation)
        Me.Controls.Add(Me.btnOk)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOptions"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Options"
        Me.grpRadiation.ResumeLayout(False)
        Me.grpRadiation.PerformLayout()
        Me.grpDesignCriteria.ResumeLayout(False)
        Me.grpDesignCriteria.PerformLayout()
        Me.grpTemporaryFolder.ResumeLayout(False)
        Me.grpTemporaryFolder.PerformLayout()
        Me.grpOptions.ResumeLayout(False)
        Me.grpOptions.PerformLayout()
        Me.grpSolarRadiation.ResumeLayout(False)
        Me.grpSolarRadiation.PerformLayout()
        Me.grpCalculateSolarRadiation.ResumeLayout(False)
        Me.grpCalculateSolarRadiation.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents grpRadiation As System.Windows.Forms.GroupBox
    Friend WithEvents txtDistance As System.Windows.Forms.TextBox
    Friend WithEvents txtMaximumRadiation As System.Windows.Forms.TextBox
    Friend WithEvents lblDistance As System.Windows.Forms.Label
    Friend WithEvents lblMaximumRadiation As System.Windows.Forms.Label
    Friend WithEvents lblDistanceUnits As System.Windows.Forms.Label
    Friend WithEvents lblRadiationUnits As System.Windows.Forms.Label
    Friend WithEvents grpDesignCriteria As System.Windows.Forms.GroupBox
    Friend WithEvents optUnderFlameCentre As System.Windows.Forms.RadioButton
    Friend WithEvents optHorizontalDistance As System.Windows.Forms.RadioButton
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents grpTemporaryFolder As System.Windows.Forms.GroupBox
    Friend WithEvents btnBrowse As System.Windows.Forms.Button
    Friend WithEvents txtTemporaryFilesFolder As System.Windows.Forms.TextBox
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents grpOptions As System.Windows.Forms.GroupBox
    Friend WithEvents lblCalculationMethod As System.Windows.Forms.Label
    Friend WithEvents cmbCalculationMethod As System.Windows.Forms.ComboBox
    Friend WithEvents lblAirMolecularMassUnits As System.Windows.Forms.Label
    Friend WithEvents txtAirMolecularMass As System.Windows.Forms.TextBox
    Friend WithEvents lblAirMolecularMass As System.Windows.Forms.Label
    Friend WithEvents cmbUnits As System.Windows.Forms.ComboBox
    Friend WithEvents lblUnits As System.Windows.Forms.Label
    Friend WithEvents grpSolarRadiation As System.Windows.Forms.GroupBox
    Friend WithEvents lblSolarRadiationUnits As System.Windows.Forms.Label
    Friend WithEvents txtMaximumSolarRadiation As System.Windows.Forms.TextBox
    Friend WithEvents lblMaximumSolarRadiation As System.Windows.Forms.Label
    Friend WithEvents chkSolarRadiation As System.Windows.Forms.CheckBox
    Friend WithEvents grpCalculateSolarRadiation As System.Windows.Forms.GroupBox
    Friend WithEvents btnCalculate As System.Windows.Forms.Button
    Friend WithEvents cmbCloudCover As System.Windows.Forms.ComboBox
    Friend WithEvents lblCloudCover As System.Windows.Forms.Label
    Friend WithEvents txtLongitude As System.Windows.Forms.TextBox
    Friend WithEvents lblLongitude As System.Windows.Forms.Label
    Friend WithEvents txtLatitude As System.Windows.Forms.TextBox
    Friend WithEvents lblLatitude As System.Windows.Forms.Label
    Friend WithEvents chkWriteFile As System.Windows.Forms.CheckBox
    Friend WithEvents txtTimeZone As System.Windows.Forms.TextBox
    Friend WithEvents lblTimeZone As System.Windows.Forms.Label
End Class

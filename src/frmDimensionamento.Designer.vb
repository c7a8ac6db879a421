<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmDimensionamento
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
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents txtCaloreCombustione As System.Windows.Forms.TextBox
	Public WithEvents txtPesoMolare As System.Windows.Forms.TextBox
	Public WithEvents txtCompressibilita As System.Windows.Forms.TextBox
	Public WithEvents lblHeatCombustion As System.Windows.Forms.Label
	Public WithEvents lblMolecularMass As System.Windows.Forms.Label
	Public WithEvents lblCompressibilityFactor As System.Windows.Forms.Label
	Public WithEvents grpGas As System.Windows.Forms.GroupBox
	Public WithEvents txtMach As System.Windows.Forms.TextBox
	Public WithEvents txtPressione As System.Windows.Forms.TextBox
	Public WithEvents txtTemperaturaVapore As System.Windows.Forms.TextBox
	Public WithEvents txtFlussoMassa As System.Windows.Forms.TextBox
	Public WithEvents lblMachNumber As System.Windows.Forms.Label
	Public WithEvents lblPressureTip As System.Windows.Forms.Label
	Public WithEvents lblFlowingTemperature As System.Windows.Forms.Label
	Public WithEvents lblMassFlowRate As System.Windows.Forms.Label
	Public WithEvents grpEmissions As System.Windows.Forms.GroupBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
Me.components = New System.ComponentModel.Container()
Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDimensionamento))
Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
Me.grpGas = New System.Windows.Forms.GroupBox
Me.lblRatioCpUnits = New System.Windows.Forms.Label
Me.lblRatioCp = New System.Windows.Forms.Label
Me.txtRatioCp = New System.Windows.Forms.TextBox
Me.lblExplosiveLimitUnits = New System.Windows.Forms.Label
Me.txtExplosiveLimit = New System.Windows.Forms.TextBox
Me.lblExplosiveLimit = New System.Windows.Forms.Label
Me.lblHeatCombustionUnits = New System.Windows.Forms.Label
Me.lblCompressibilityFactorUnits = New System.Windows.Forms.Label
Me.lblMolecularMassUnits = New System.Windows.Forms.Label
Me.txtCaloreCombustione = New System.Windows.Forms.TextBox
Me.txtPesoMolare = New System.Windows.Forms.TextBox
Me.txtCompressibilita = New System.Windows.Forms.TextBox
Me.lblHeatCombustion = New System.Windows.Forms.Label
Me.lblMolecularMass = New System.Windows.Forms.Label
Me.lblCompressibilityFactor = New System.Windows.Forms.Label
Me.grpEmissions = New System.Windows.Forms.GroupBox
Me.lblMachnumberUnits = New System.Windows.Forms.Label
Me.lblPressureTipUnits = New System.Windows.Forms.Label
Me.lblFlowingTemperatureUnits = New System.Windows.Forms.Label
Me.lblMassFlowRateUnits = New System.Windows.Forms.Label
Me.txtMach = New System.Windows.Forms.TextBox
Me.txtPressione = New System.Windows.Forms.TextBox
Me.txtTemperaturaVapore = New System.Windows.Forms.TextBox
Me.txtFlussoMassa = New System.Windows.Forms.TextBox
Me.lblMachNumber = New System.Windows.Forms.Label
Me.lblPressureTip = New System.Windows.Forms.Label
Me.lblFlowingTemperature = New System.Windows.Forms.Label
Me.lblMassFlowRate = New System.Windows.Forms.Label
Me.grpFractionRadiated = New System.Windows.Forms.GroupBox
Me.lblHeatFractionUnits = New System.Windows.Forms.Label
Me.lblHeatFraction = New System.Windows.Forms.Label
Me.lblBurnerDiameterUnits = New System.Windows.Forms.Label
Me.lblBurnerDiameter = New System.Windows.Forms.Label
Me.cmbBurnerDiameter = New System.Windows.Forms.ComboBox
Me.lblFlaredGas = New System.Windows.Forms.Label
Me.txtFractionRadiated = New System.Windows.Forms.TextBox
Me.chkFractionRadiated = New System.Windows.Forms.CheckBox
Me.cmbGas = New System.Windows.Forms.ComboBox
Me.grpEnvironment = New System.Windows.Forms.GroupBox
Me.lblAirTemperatureUnits = New System.Windows.Forms.Label
Me.txtAirTemperature = New System.Windows.Forms.TextBox
Me.lblAirTemperature = New System.Windows.Forms.Label
Me.lblWindSpeedUnits = New System.Windows.Forms.Label
Me.lblDesignWindSpeed = New System.Windows.Forms.Label
Me.txtDesignWindSpeed = New System.Windows.Forms.TextBox
Me.lblTransmissivity = New System.Windows.Forms.Label
Me.btnClose = New System.Windows.Forms.Button
Me.btnOk = New System.Windows.Forms.Button
Me.grpGas.SuspendLayout()
Me.grpEmissions.SuspendLayout()
Me.grpFractionRadiated.SuspendLayout()
Me.grpEnvironment.SuspendLayout()
Me.SuspendLayout()
'
'grpGas
'
Me.grpGas.BackColor = System.Drawing.SystemColors.Control
Me.grpGas.Controls.Add(Me.lblRatioCpUnits)
Me.grpGas.Controls.Add(Me.lblRatioCp)
Me.grpGas.Controls.Add(Me.txtRatioCp)
Me.grpGas.Controls.Add(Me.lblExplosiveLimitUnits)
Me.grpGas.Controls.Add(Me.txtExplosiveLimit)
Me.grpGas.Controls.Add(Me.lblExplosiveLimit)
Me.grpGas.Controls.Add(Me.lblHeatCombustionUnits)
Me.grpGas.Controls.Add(Me.lblCompressibilityFactorUnits)
Me.grpGas.Controls.Add(Me.lblMolecularMassUnits)
Me.grpGas.Controls.Add(Me.txtCaloreCombustione)
Me.grpGas.Controls.Add(Me.txtPesoMolare)
Me.grpGas.Controls.Add(Me.txtCompressibilita)
Me.grpGas.Controls.Add(Me.lblHeatCombustion)
Me.grpGas.Controls.Add(Me.lblMolecularMass)
Me.grpGas.Controls.Add(Me.lblCompressibilityFactor)
Me.grpGas.ForeColor = System.Drawing.SystemColors.ControlText
Me.grpGas.Location = New System.Drawing.Point(6, 250)
Me.grpGas.Name = "grpGas"
Me.grpGas.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.grpGas.Size = New System.Drawing.Size(392, 162)
Me.grpGas.TabIndex = 19
Me.grpGas.TabStop = False
Me.grpGas.Text = "Gas properties"
'
'lblRatioCpUnits
'
Me.lblRatioCpUnits.AutoSize = True
Me.lblRatioCpUnits.BackColor = System.Drawing.SystemColors.Control
Me.lblRatioCpUnits.Cursor = System.Windows.Forms.Cursors.Default
Me.lblRatioCpUnits.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblRatioCpUnits.Location = New System.Drawing.Point(273, 102)
Me.lblRatioCpUnits.Name = "lblRatioCpUnits"
Me.lblRatioCpUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblRatioCpUnits.Size = New System.Drawing.Size(10, 13)
Me.lblRatioCpUnits.TabIndex = 39
Me.lblRatioCpUnits.Text = "-"
'
'lblRatioCp
'
Me.lblRatioCp.AutoSize = True
Me.lblRatioCp.BackColor = System.Drawing.SystemColors.Control
Me.lblRatioCp.Cursor = System.Windows.Forms.Cursors.Default
Me.lblRatioCp.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblRatioCp.Location = New System.Drawing.Point(16, 102)
Me.lblRatioCp.Name = "lblRatioCp"
Me.lblRatioCp.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblRatioCp.Size = New System.Drawing.Size(144, 13)
Me.lblRatioCp.TabIndex = 38
Me.lblRatioCp.Text = "Ratio between specific heats"
'
'txtRatioCp
'
Me.txtRatioCp.AcceptsReturn = True
Me.txtRatioCp.BackColor = System.Drawing.SystemColors.Window
Me.txtRatioCp.Cursor = System.Windows.Forms.Cursors.IBeam
Me.txtRatioCp.ForeColor = System.Drawing.SystemColors.WindowText
Me.txtRatioCp.Location = New System.Drawing.Point(200, 99)
Me.txtRatioCp.MaxLength = 0
Me.txtRatioCp.Name = "txtRatioCp"
Me.txtRatioCp.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.txtRatioCp.Size = New System.Drawing.Size(67, 20)
Me.txtRatioCp.TabIndex = 37
'
'lblExplosiveLimitUnits
'
Me.lblExplosiveLimitUnits.AutoSize = True
Me.lblExplosiveLimitUnits.BackColor = System.Drawing.SystemColors.Control
Me.lblExplosiveLimitUnits.Cursor = System.Windows.Forms.Cursors.Default
Me.lblExplosiveLimitUnits.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblExplosiveLimitUnits.Location = New System.Drawing.Point(273, 131)
Me.lblExplosiveLimitUnits.Name = "lblExplosiveLimitUnits"
Me.lblExplosiveLimitUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblExplosiveLimitUnits.Size = New System.Drawing.Size(10, 13)
Me.lblExplosiveLimitUnits.TabIndex = 36
Me.lblExplosiveLimitUnits.Text = "-"
'
'txtExplosiveLimit
'
Me.txtExplosiveLimit.AcceptsReturn = True
Me.txtExplosiveLimit.BackColor = System.Drawing.SystemColors.Window
Me.txtExplosiveLimit.Cursor = System.Windows.Forms.Cursors.IBeam
Me.txtExplosiveLimit.ForeColor = System.Drawing.SystemColors.WindowText
Me.txtExplosiveLimit.Location = New System.Drawing.Point(200, 125)
Me.txtExplosiveLimit.MaxLength = 0
Me.txtExplosiveLimit.Name = "txtExplosiveLimit"
Me.txtExplosiveLimit.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.txtExplosiveLimit.Size = New System.Drawing.Size(67, 20)
Me.txtExplosiveLimit.TabIndex = 35
'
'lblExplosiveLimit
'
Me.lblExplosiveLimit.AutoSize = True
Me.lblExplosiveLimit.BackColor = System.Drawing.SystemColors.Control
Me.lblExplosiveLimit.Cursor = System.Windows.Forms.Cursors.Default
Me.lblExplosiveLimit.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblExplosiveLimit.Location = New System.Drawing.Point(16, 128)
Me.lblExplosiveLimit.Name = "lblExplosiveLimit"
Me.lblExplosiveLimit.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblExplosiveLimit.Size = New System.Drawing.Size(171, 13)
Me.lblExplosiveLimit.TabIndex = 34
Me.lblExplosiveLimit.Text = "Lower explosive limit concentration"
'
'lblHeatCombustionUnits
'
Me.lblHeatCombustionUnits.AutoSize = True
Me.lblHeatCombustionUnits.BackColor = System.Drawing.SystemColors.Control
Me.lblHeatCombustionUnits.Cursor = System.Windows.Forms.Cursors.Default
Me.lblHeatCombustionUnits.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblHeatCombustionUnits.Location = New System.Drawing.Point(273, 76)
Me.lblHeatCombustionUnits.Name = "lblHeatCombustionUnits"
Me.lblHeatCombustionUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblHeatCombustionUnits.Size = New System.Drawing.Size(35, 13)
Me.lblHeatCombustionUnits.TabIndex = 33
Me.lblHeatCombustionUnits.Text = "kJ/kg"
'
'lblCompressibilityFactorUnits
'
Me.lblCompressibilityFactorUnits.AutoSize = True
Me.lblCompressibilityFactorUnits.BackColor = System.Drawing.SystemColors.Control
Me.lblCompressibilityFactorUnits.Cursor = System.Windows.Forms.Cursors.Default
Me.lblCompressibilityFactorUnits.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblCompressibilityFactorUnits.Location = New System.Drawing.Point(273, 50)
Me.lblCompressibilityFactorUnits.Name = "lblCompressibilityFactorUnits"
Me.lblCompressibilityFactorUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblCompressibilityFactorUnits.Size = New System.Drawing.Size(10, 13)
Me.lblCompressibilityFactorUnits.TabIndex = 32
Me.lblCompressibilityFactorUnits.Text = "-"
'
'lblMolecularMassUnits
'
Me.lblMolecularMassUnits.AutoSize = True
Me.lblMolecularMassUnits.BackColor = System.Drawing.SystemColors.Control
Me.lblMolecularMassUnits.Cursor = System.Windows.Forms.Cursors.Default
Me.lblMolecularMassUnits.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblMolecularMassUnits.Location = New System.Drawing.Point(273, 24)
Me.lblMolecularMassUnits.Name = "lblMolecularMassUnits"
Me.lblMolecularMassUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblMolecularMassUnits.Size = New System.Drawing.Size(10, 13)
Me.lblMolecularMassUnits.TabIndex = 31
Me.lblMolecularMassUnits.Text = "-"
'
'txtCaloreCombustione
'
Me.txtCaloreCombustione.AcceptsReturn = True
Me.txtCaloreCombustione.BackColor = System.Drawing.SystemColors.Window
Me.txtCaloreCombustione.Cursor = System.Windows.Forms.Cursors.IBeam
Me.txtCaloreCombustione.ForeColor = System.Drawing.SystemColors.WindowText
Me.txtCaloreCombustione.Location = New System.Drawing.Point(200, 73)
Me.txtCaloreCombustione.MaxLength = 0
Me.txtCaloreCombustione.Name = "txtCaloreCombustione"
Me.txtCaloreCombustione.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.txtCaloreCombustione.Size = New System.Drawing.Size(67, 20)
Me.txtCaloreCombustione.TabIndex = 8
'
'txtPesoMolare
'
Me.txtPesoMolare.AcceptsReturn = True
Me.txtPesoMolare.BackColor = System.Drawing.SystemColors.Window
Me.txtPesoMolare.Cursor = System.Windows.Forms.Cursors.IBeam
Me.txtPesoMolare.ForeColor = System.Drawing.SystemColors.WindowText
Me.txtPesoMolare.Location = New System.Drawing.Point(200, 21)
Me.txtPesoMolare.MaxLength = 0
Me.txtPesoMolare.Name = "txtPesoMolare"
Me.txtPesoMolare.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.txtPesoMolare.Size = New System.Drawing.Size(67, 20)
Me.txtPesoMolare.TabIndex = 5
'
'txtCompressibilita
'
Me.txtCompressibilita.AcceptsReturn = True
Me.txtCompressibilita.BackColor = System.Drawing.SystemColors.Window
Me.txtCompressibilita.Cursor = System.Windows.Forms.Cursors.IBeam
Me.txtCompressibilita.ForeColor = System.Drawing.SystemColors.WindowText
Me.txtCompressibilita.Location = New System.Drawing.Point(200, 47)
Me.txtCompressibilita.MaxLength = 0
Me.txtCompressibilita.Name = "txtCompressibilita"
Me.txtCompressibilita.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.txtCompressibilita.Size = New System.Drawing.Size(67, 20)
Me.txtCompressibilita.TabIndex = 6
Me.txtCompressibilita.Text = "1"
'
'lblHeatCombustion
'
Me.lblHeatCombustion.AutoSize = True
Me.lblHeatCombustion.BackColor = System.Drawing.SystemColors.Control
Me.lblHeatCombustion.Cursor = System.Windows.Forms.Cursors.Default
Me.lblHeatCombustion.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblHeatCombustion.Location = New System.Drawing.Point(16, 76)
Me.lblHeatCombustion.Name = "lblHeatCombustion"
Me.lblHeatCombustion.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblHeatCombustion.Size = New System.Drawing.Size(99, 13)
Me.lblHeatCombustion.TabIndex = 23
Me.lblHeatCombustion.Text = "Heat of combustion"
'
'lblMolecularMass
'
Me.lblMolecularMass.AutoSize = True
Me.lblMolecularMass.BackColor = System.Drawing.SystemColors.Control
Me.lblMolecularMass.Cursor = System.Windows.Forms.Cursors.Default
Me.lblMolecularMass.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblMolecularMass.Location = New System.Drawing.Point(16, 24)
Me.lblMolecularMass.Name = "lblMolecularMass"
Me.lblMolecularMass.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblMolecularMass.Size = New System.Drawing.Size(159, 13)
Me.lblMolecularMass.TabIndex = 22
Me.lblMolecularMass.Text = "Average relative molecular mass"
'
'lblCompressibilityFactor
'
Me.lblCompressibilityFactor.AutoSize = True
Me.lblCompressibilityFactor.BackColor = System.Drawing.SystemColors.Control
Me.lblCompressibilityFactor.Cursor = System.Windows.Forms.Cursors.Default
Me.lblCompressibilityFactor.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblCompressibilityFactor.Location = New System.Drawing.Point(16, 50)
Me.lblCompressibilityFactor.Name = "lblCompressibilityFactor"
Me.lblCompressibilityFactor.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblCompressibilityFactor.Size = New System.Drawing.Size(105, 13)
Me.lblCompressibilityFactor.TabIndex = 21
Me.lblCompressibilityFactor.Text = "Compressibility factor"
'
'grpEmissions
'
Me.grpEmissions.BackColor = System.Drawing.SystemColors.Control
Me.grpEmissions.Controls.Add(Me.lblMachnumberUnits)
Me.grpEmissions.Controls.Add(Me.lblPressureTipUnits)
Me.grpEmissions.Controls.Add(Me.lblFlowingTemperatureUnits)
Me.grpEmissions.Controls.Add(Me.lblMassFlowRateUnits)
Me.grpEmissions.Controls.Add(Me.txtMach)
Me.grpEmissions.Controls.Add(Me.txtPressione)
Me.grpEmissions.Controls.Add(Me.txtTemperaturaVapore)
Me.grpEmissions.Controls.Add(Me.txtFlussoMassa)
Me.grpEmissions.Controls.Add(Me.lblMachNumber)
Me.grpEmissions.Controls.Add(Me.lblPressureTip)
Me.grpEmissions.Controls.Add(Me.lblFlowingTemperature)
Me.grpEmissions.Controls.Add(Me.lblMassFlowRate)
Me.grpEmissions.ForeColor = System.Drawing.SystemColors.ControlText
Me.grpEmissions.Location = New System.Drawing.Point(8, 116)
Me.grpEmissions.Name = "grpEmissions"
Me.grpEmissions.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.grpEmissions.Size = New System.Drawing.Size(392, 128)
Me.grpEmissions.TabIndex = 0
Me.grpEmissions.TabStop = False
Me.grpEmissions.Text = "Emission properties"
'
'lblMachnumberUnits
'
Me.lblMachnumberUnits.AutoSize = True
Me.lblMachnumberUnits.BackColor = System.Drawing.SystemColors.Control
Me.lblMachnumberUnits.Cursor = System.Windows.Forms.Cursors.Default
Me.lblMachnumberUnits.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblMachnumberUnits.Location = New System.Drawing.Point(271, 100)
Me.lblMachnumberUnits.Name = "lblMachnumberUnits"
Me.lblMachnumberUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblMachnumberUnits.Size = New System.Drawing.Size(10, 13)
Me.lblMachnumberUnits.TabIndex = 33
Me.lblMachnumberUnits.Text = "-"
'
'lblPressureTipUnits
'
Me.lblPressureTipUnits.AutoSize = True
Me.lblPressureTipUnits.BackColor = System.Drawing.SystemColors.Control
Me.lblPressureTipUnits.Cursor = System.Windows.Forms.Cursors.Default
Me.lblPressureTipUnits.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblPressureTipUnits.Location = New System.Drawing.Point(271, 74)
Me.lblPressureTipUnits.Name = "lblPressureTipUnits"
Me.lblPressureTipUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblPressureTipUnits.Size = New System.Drawing.Size(26, 13)
Me.lblPressureTipUnits.TabIndex = 32
Me.lblPressureTipUnits.Text = "kPa"
'
'lblFlowingTemperatureUnits
'
Me.lblFlowingTemperatureUnits.AutoSize = True
Me.lblFlowingTemperatureUnits.BackColor = System.Drawing.SystemColors.Control
Me.lblFlowingTemperatureUnits.Cursor = System.Windows.Forms.Cursors.Default
Me.lblFlowingTemperatureUnits.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblFlowingTemperatureUnits.Location = New System.Drawing.Point(271, 48)
Me.lblFlowingTemperatureUnits.Name = "lblFlowingTemperatureUnits"
Me.lblFlowingTemperatureUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblFlowingTemperatureUnits.Size = New System.Drawing.Size(14, 13)
Me.lblFlowingTemperatureUnits.TabIndex = 31
Me.lblFlowingTemperatureUnits.Text = "K"
'
'lblMassFlowRateUnits
'
Me.lblMassFlowRateUnits.AutoSize = True
Me.lblMassFlowRateUnits.BackColor = System.Drawing.SystemColors.Control
Me.lblMassFlowRateUnits.Cursor = System.Windows.Forms.Cursors.Default
Me.lblMassFlowRateUnits.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblMassFlowRateUnits.Location = New System.Drawing.Point(271, 23)
Me.lblMassFlowRateUnits.Name = "lblMassFlowRateUnits"
Me.lblMassFlowRateUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblMassFlowRateUnits.Size = New System.Drawing.Size(30, 13)
Me.lblMassFlowRateUnits.TabIndex = 30
Me.lblMassFlowRateUnits.Text = "kg/h"
'
'txtMach
'
Me.txtMach.AcceptsReturn = True
Me.txtMach.BackColor = System.Drawing.SystemColors.Window
Me.txtMach.Cursor = System.Windows.Forms.Cursors.IBeam
Me.txtMach.ForeColor = System.Drawing.SystemColors.WindowText
Me.txtMach.Location = New System.Drawing.Point(198, 97)
Me.txtMach.MaxLength = 0
Me.txtMach.Name = "txtMach"
Me.txtMach.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.txtMach.Size = New System.Drawing.Size(67, 20)
Me.txtMach.TabIndex = 4
'
'txtPressione
'
Me.txtPressione.AcceptsReturn = True
Me.txtPressione.BackColor = System.Drawing.SystemColors.Window
Me.txtPressione.Cursor = System.Windows.Forms.Cursors.IBeam
Me.txtPressione.ForeColor = System.Drawing.SystemColors.WindowText
Me.txtPressione.Location = New System.Drawing.Point(198, 71)
Me.txtPressione.MaxLength = 0
Me.txtPressione.Name = "txtPressione"
Me.txtPressione.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.txtPressione.Size = New System.Drawing.Size(67, 20)
Me.txtPressione.TabIndex = 3
'
'txtTemperaturaVapore
'
Me.txtTemperaturaVapore.AcceptsReturn = True
Me.txtTemperaturaVapore.BackColor = System.Drawing.SystemColors.Window
Me.txtTemperaturaVapore.Cursor = System.Windows.Forms.Cursors.IBeam
Me.txtTemperaturaVapore.ForeColor = System.Drawing.SystemColors.WindowText
Me.txtTemperaturaVapore.Location = New System.Drawing.Point(198, 45)
Me.txtTemperaturaVapore.MaxLength = 0
Me.txtTemperaturaVapore.Name = "txtTemperaturaVapore"
Me.txtTemperaturaVapore.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.txtTemperaturaVapore.Size = New System.Drawing.Size(67, 20)
Me.txtTemperaturaVapore.TabIndex = 2
'
'txtFlussoMassa
'
Me.txtFlussoMassa.AcceptsReturn = True
Me.txtFlussoMassa.BackColor = System.Drawing.SystemColors.Window
Me.txtFlussoMassa.Cursor = System.Windows.Forms.Cursors.IBeam
Me.txtFlussoMassa.ForeColor = System.Drawing.SystemColors.WindowText
Me.txtFlussoMassa.Location = New System.Drawing.Point(198, 20)
Me.txtFlussoMassa.MaxLength = 0
Me.txtFlussoMassa.Name = "txtFlussoMassa"
Me.txtFlussoMassa.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.txtFlussoMassa.Size = New System.Drawing.Size(67, 20)
Me.txtFlussoMassa.TabIndex = 1
'
'lblMachNumber
'
Me.lblMachNumber.AutoSize = True
Me.lblMachNumber.BackColor = System.Drawing.SystemColors.Control
Me.lblMachNumber.Cursor = System.Windows.Forms.Cursors.Default
Me.lblMachNumber.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblMachNumber.Location = New System.Drawing.Point(16, 100)
Me.lblMachNumber.Name = "lblMachNumber"
Me.lblMachNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblMachNumber.Size = New System.Drawing.Size(72, 13)
Me.lblMachNumber.TabIndex = 29
Me.lblMachNumber.Text = "Mach number"
'
'lblPressureTip
'
Me.lblPressureTip.AutoSize = True
Me.lblPressureTip.BackColor = System.Drawing.SystemColors.Control
Me.lblPressureTip.Cursor = System.Windows.Forms.Cursors.Default
Me.lblPressureTip.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblPressureTip.Location = New System.Drawing.Point(16, 74)
Me.lblPressureTip.Name = "lblPressureTip"
Me.lblPressureTip.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblPressureTip.Size = New System.Drawing.Size(158, 13)
Me.lblPressureTip.TabIndex = 18
Me.lblPressureTip.Text = "Absolute pressure within flare tip"
'
'lblFlowingTemperature
'
Me.lblFlowingTemperature.AutoSize = True
Me.lblFlowingTemperature.BackColor = System.Drawing.SystemColors.Control
Me.lblFlowingTemperature.Cursor = System.Windows.Forms.Cursors.Default
Me.lblFlowingTemperature.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblFlowingTemperature.Location = New System.Drawing.Point(16, 48)
Me.lblFlowingTemperature.Name = "lblFlowingTemperature"
Me.lblFlowingTemperature.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblFlowingTemperature.Size = New System.Drawing.Size(102, 13)
Me.lblFlowingTemperature.TabIndex = 17
Me.lblFlowingTemperature.Text = "Flowing temperature"
'
'lblMassFlowRate
'
Me.lblMassFlowRate.AutoSize = True
Me.lblMassFlowRate.BackColor = System.Drawing.SystemColors.Control
Me.lblMassFlowRate.Cursor = System.Windows.Forms.Cursors.Default
Me.lblMassFlowRate.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblMassFlowRate.Location = New System.Drawing.Point(16, 23)
Me.lblMassFlowRate.Name = "lblMassFlowRate"
Me.lblMassFlowRate.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblMassFlowRate.Size = New System.Drawing.Size(75, 13)
Me.lblMassFlowRate.TabIndex = 16
Me.lblMassFlowRate.Text = "Mass flow rate"
'
'grpFractionRadiated
'
Me.grpFractionRadiated.Controls.Add(Me.lblHeatFractionUnits)
Me.grpFractionRadiated.Controls.Add(Me.lblHeatFraction)
Me.grpFractionRadiated.Controls.Add(Me.lblBurnerDiameterUnits)
Me.grpFractionRadiated.Controls.Add(Me.lblBurnerDiameter)
Me.grpFractionRadiated.Controls.Add(Me.cmbBurnerDiameter)
Me.grpFractionRadiated.Controls.Add(Me.lblFlaredGas)
Me.grpFractionRadiated.Controls.Add(Me.txtFractionRadiated)
Me.grpFractionRadiated.Controls.Add(Me.chkFractionRadiated)
Me.grpFractionRadiated.Controls.Add(Me.cmbGas)
Me.grpFractionRadiated.Location = New System.Drawing.Point(8, 418)
Me.grpFractionRadiated.Name = "grpFractionRadiated"
Me.grpFractionRadiated.Size = New System.Drawing.Size(392, 143)
Me.grpFractionRadiated.TabIndex = 20
Me.grpFractionRadiated.TabStop = False
Me.grpFractionRadiated.Text = "Fraction of heat radiated"
'
'lblHeatFractionUnits
'
Me.lblHeatFractionUnits.AutoSize = True
Me.lblHeatFractionUnits.Location = New System.Drawing.Point(265, 111)
Me.lblHeatFractionUnits.Name = "lblHeatFractionUnits"
Me.lblHeatFractionUnits.Size = New System.Drawing.Size(10, 13)
Me.lblHeatFractionUnits.TabIndex = 10
Me.lblHeatFractionUnits.Text = "-"
'
'lblHeatFraction
'
Me.lblHeatFraction.AutoSize = True
Me.lblHeatFraction.Location = New System.Drawing.Point(6, 111)
Me.lblHeatFraction.Name = "lblHeatFraction"
Me.lblHeatFraction.Size = New System.Drawing.Size(122, 13)
Me.lblHeatFraction.TabIndex = 9
Me.lblHeatFraction.Text = "Fraction of heat radiated"
'
'lblBurnerDiameterUnits
'
Me.lblBurnerDiameterUnits.AutoSize = True
Me.lblBurnerDiameterUnits.Location = New System.Drawing.Point(265, 84)
Me.lblBurnerDiameterUnits.Name = "lblBurnerDiameterUnits"
Me.lblBurnerDiameterUnits.Size = New System.Drawing.Size(21, 13)
Me.lblBurnerDiameterUnits.TabIndex = 8
Me.lblBurnerDiameterUnits.Text = "cm"
'
'lblBurnerDiameter
'
Me.lblBurnerDiameter.AutoSize = True
Me.lblBurnerDiameter.Location = New System.Drawing.Point(6, 84)
Me.lblBurnerDiameter.Name = "lblBurnerDiameter"
Me.lblBurnerDiameter.Size = New System.Drawing.Size(81, 13)
Me.lblBurnerDiameter.TabIndex = 7
Me.lblBurnerDiameter.Text = "Burner diameter"
'
'cmbBurnerDiameter
'
Me.cmbBurnerDiameter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
Me.cmbBurnerDiameter.FormattingEnabled = True
Me.cmbBurnerDiameter.Location = New System.Drawing.Point(134, 81)
Me.cmbBurnerDiameter.Name = "cmbBurnerDiameter"
Me.cmbBurnerDiameter.Size = New System.Drawing.Size(121, 21)
Me.cmbBurnerDiameter.TabIndex = 6
'
'lblFlaredGas
'
Me.lblFlaredGas.AutoSize = True
Me.lblFlaredGas.Location = New System.Drawing.Point(6, 57)
Me.lblFlaredGas.Name = "lblFlaredGas"
Me.lblFlaredGas.Size = New System.Drawing.Size(56, 13)
Me.lblFlaredGas.TabIndex = 5
Me.lblFlaredGas.Text = "Flared gas"
'
'txtFractionRadiated
'
Me.txtFractionRadiated.Location = New System.Drawing.Point(134, 108)
Me.txtFractionRadiated.Name = "txtFractionRadiated"
Me.txtFractionRadiated.Size = New System.Drawing.Size(100, 20)
Me.txtFractionRadiated.TabIndex = 4
'
'chkFractionRadiated
'
Me.chkFractionRadiated.AutoSize = True
Me.chkFractionRadiated.Location = New System.Drawing.Point(9, 24)
Me.chkFractionRadiated.Name = "chkFractionRadiated"
Me.chkFractionRadiated.Size = New System.Drawing.Size(376, 17)
Me.chkFractionRadiated.TabIndex = 1
Me.chkFractionRadiated.Text = "Determine the fraction of heat radiated from flared gas and burner diameter"
Me.chkFractionRadiated.UseVisualStyleBackColor = True
'
'cmbGas
'
Me.cmbGas.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
Me.cmbGas.FormattingEnabled = True
Me.cmbGas.Location = New System.Drawing.Point(134, 54)
Me.cmbGas.Name = "cmbGas"
Me.cmbGas.Size = New System.Drawing.Size(121, 21)
Me.cmbGas.TabIndex = 0
'
'grpEnvironment
'
Me.grpEnvironment.Controls.Add(Me.lblAirTemperatureUnits)
Me.grpEnvironment.Controls.Add(Me.txtAirTemperature)
Me.grpEnvironment.Controls.Add(Me.lblAirTemperature)
Me.grpEnvironment.Controls.Add(Me.lblWindSpeedUnits)
Me.grpEnvironment.Controls.Add(Me.lblDesignWindSpeed)
Me.grpEnvironment.Controls.Add(Me.txtDesignWindSpeed)
Me.grpEnvironment.Location = New System.Drawing.Point(12, 32)
Me.grpEnvironment.Name = "grpEnvironment"
Me.grpEnvironment.Size = New System.Drawing.Size(388, 78)
Me.grpEnvironment.TabIndex = 26
Me.grpEnvironment.TabStop = False
Me.grpEnvironment.Text = "Environment"
'
'lblAirTemperatureUnits
'
Me.lblAirTemperatureUnits.AutoSize = True
Me.lblAirTemperatureUnits.BackColor = System.Drawing.SystemColors.Control
Me.lblAirTemperatureUnits.Cursor = System.Windows.Forms.Cursors.Default
Me.lblAirTemperatureUnits.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblAirTemperatureUnits.Location = New System.Drawing.Point(267, 50)
Me.lblAirTemperatureUnits.Name = "lblAirTemperatureUnits"
Me.lblAirTemperatureUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblAirTemperatureUnits.Size = New System.Drawing.Size(14, 13)
Me.lblAirTemperatureUnits.TabIndex = 50
Me.lblAirTemperatureUnits.Text = "K"
'
'txtAirTemperature
'
Me.txtAirTemperature.AcceptsReturn = True
Me.txtAirTemperature.BackColor = System.Drawing.SystemColors.Window
Me.txtAirTemperature.Cursor = System.Windows.Forms.Cursors.IBeam
Me.txtAirTemperature.ForeColor = System.Drawing.SystemColors.WindowText
Me.txtAirTemperature.Location = New System.Drawing.Point(194, 47)
Me.txtAirTemperature.MaxLength = 0
Me.txtAirTemperature.Name = "txtAirTemperature"
Me.txtAirTemperature.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.txtAirTemperature.Size = New System.Drawing.Size(67, 20)
Me.txtAirTemperature.TabIndex = 49
'
'lblAirTemperature
'
Me.lblAirTemperature.AutoSize = True
Me.lblAirTemperature.BackColor = System.Drawing.SystemColors.Control
Me.lblAirTemperature.Cursor = System.Windows.Forms.Cursors.Default
Me.lblAirTemperature.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblAirTemperature.Location = New System.Drawing.Point(10, 50)
Me.lblAirTemperature.Name = "lblAirTemperature"
Me.lblAirTemperature.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblAirTemperature.Size = New System.Drawing.Size(78, 13)
Me.lblAirTemperature.TabIndex = 48
Me.lblAirTemperature.Text = "Air temperature"
'
'lblWindSpeedUnits
'
Me.lblWindSpeedUnits.AutoSize = True
Me.lblWindSpeedUnits.Location = New System.Drawing.Point(267, 24)
Me.lblWindSpeedUnits.Name = "lblWindSpeedUnits"
Me.lblWindSpeedUnits.Size = New System.Drawing.Size(25, 13)
Me.lblWindSpeedUnits.TabIndex = 28
Me.lblWindSpeedUnits.Text = "m/s"
'
'lblDesignWindSpeed
'
Me.lblDesignWindSpeed.AutoSize = True
Me.lblDesignWindSpeed.Location = New System.Drawing.Point(10, 24)
Me.lblDesignWindSpeed.Name = "lblDesignWindSpeed"
Me.lblDesignWindSpeed.Size = New System.Drawing.Size(97, 13)
Me.lblDesignWindSpeed.TabIndex = 27
Me.lblDesignWindSpeed.Text = "Design wind speed"
'
'txtDesignWindSpeed
'
Me.txtDesignWindSpeed.Location = New System.Drawing.Point(194, 21)
Me.txtDesignWindSpeed.Name = "txtDesignWindSpeed"
Me.txtDesignWindSpeed.Size = New System.Drawing.Size(67, 20)
Me.txtDesignWindSpeed.TabIndex = 26
'
'lblTransmissivity
'
Me.lblTransmissivity.AutoSize = True
Me.lblTransmissivity.Location = New System.Drawing.Point(12, 9)
Me.lblTransmissivity.Name = "lblTransmissivity"
Me.lblTransmissivity.Size = New System.Drawing.Size(248, 13)
Me.lblTransmissivity.TabIndex = 27
Me.lblTransmissivity.Text = "Transmissivity is assumed constant to 1 while sizing"
'
'btnClose
'
Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
Me.btnClose.Location = New System.Drawing.Point(8, 567)
Me.btnClose.Name = "btnClose"
Me.btnClose.Size = New System.Drawing.Size(30, 30)
Me.btnClose.TabIndex = 34
Me.btnClose.UseVisualStyleBackColor = True
'
'btnOk
'
Me.btnOk.Image = CType(resources.GetObject("btnOk.Image"), System.Drawing.Image)
Me.btnOk.Location = New System.Drawing.Point(370, 567)
Me.btnOk.Name = "btnOk"
Me.btnOk.Size = New System.Drawing.Size(30, 30)
Me.btnOk.TabIndex = 33
Me.btnOk.UseVisualStyleBackColor = True
'
'frmDimensionamento
'
Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
Me.BackColor = System.Drawing.SystemColors.Control
Me.ClientSize = New System.Drawing.Size(410, 606)
Me.Controls.Add(Me.btnClose)
Me.Controls.Add(Me.btnOk)
Me.Controls.Add(Me.lblTransmissivity)
Me.Controls.Add(Me.grpEnvironment)
Me.Controls.Add(Me.grpFractionRadiated)
Me.Controls.Add(Me.grpGas)
Me.Controls.Add(Me.grpEmissions)
Me.Cursor = System.Windows.Forms.Cursors.Default
Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
Me.Location = New System.Drawing.Point(3, 22)
Me.MaximizeBox = False
Me.MinimizeBox = False
Me.Name = "frmDimensionamento"
Me.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
Me.Text = "Subsonic flare sizing"
Me.grpGas.ResumeLayout(False)
Me.grpGas.PerformLayout()
Me.grpEmissions.ResumeLayout(False)
Me.grpEmissions.PerformLayout()
Me.grpFractionRadiated.ResumeLayout(False)
Me.grpFractionRadiated.PerformLayout()
Me.grpEnvironment.ResumeLayout(False)
Me.grpEnvironment.PerformLayout()
Me.ResumeLayout(False)
Me.PerformLayout()

End Sub
	Public WithEvents lblMassFlowRateUnits As System.Windows.Forms.Label
	Public WithEvents lblFlowingTemperatureUnits As System.Windows.Forms.Label
	Public WithEvents lblPressureTipUnits As System.Windows.Forms.Label
	Public WithEvents lblMolecularMassUnits As System.Windows.Forms.Label
	Public WithEvents lblMachnumberUnits As System.Windows.Forms.Label
	Public WithEvents lblCompressibilityFactorUnits As System.Windows.Forms.Label
	Public WithEvents lblHeatCombustionUnits As System.Windows.Forms.Label
	Friend WithEvents grpFractionRadiated As System.Windows.Forms.GroupBox
	Friend WithEvents lblHeatFractionUnits As System.Windows.Forms.Label
	Friend WithEvents lblHeatFraction As System.Windows.Forms.Label
	Friend WithEvents lblBurnerDiameterUnits As System.Windows.Forms.Label
	Friend WithEvents lblBurnerDiameter As System.Windows.Forms.Label
	Friend WithEvents cmbBurnerDiameter As System.Windows.Forms.ComboBox
	Friend WithEvents lblFlaredGas As System.Windows.Forms.Label
	Friend WithEvents txtFractionRadiated As System.Windows.Forms.TextBox
	Friend WithEvents chkFractionRadiated As System.Windows.Forms.CheckBox
	Friend WithEvents cmbGas As System.Windows.Forms.ComboBox
	Public WithEvents txtExplosiveLimit As System.Windows.Forms.TextBox
	Public WithEvents lblExplosiveLimit As System.Windows.Forms.Label
	Public WithEvents lblExplosiveLimitUnits As System.Windows.Forms.Label
	Friend WithEvents grpEnvironment As System.Windows.Forms.GroupBox
	Friend WithEvents lblWindSpeedUnits As System.Windows.Forms.Label
	Friend WithEvents lblDesignWindSpeed As System.Windows.Forms.Label
	Friend WithEvents txtDesignWindSpeed As System.Windows.Forms.TextBox
	Public WithEvents lblAirTemperatureUnits As System.Windows.Forms.Label
	Public WithEvents txtAirTemperature As System.Windows.Forms.TextBox
	Public WithEvents lblAirTemperature As System.Windows.Forms.Label
	Friend WithEvents lblTransmissivity As System.Windows.Forms.Label
	Public WithEvents lblRatioCp As System.Windows.Forms.Label
	Public WithEvents txtRatioCp As System.Windows.Forms.TextBox
	Public WithEvents lblRatioCpUnits As System.Windows.Forms.Label
	Friend WithEvents btnClose As System.Windows.Forms.Button
	Friend WithEvents btnOk As System.Windows.Forms.Button
#End Region 
End Class

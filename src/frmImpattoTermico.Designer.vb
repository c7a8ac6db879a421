<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImpattoTermico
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
	Public WithEvents txtTrasmissivita As System.Windows.Forms.TextBox
    Public WithEvents txtUmidita As System.Windows.Forms.TextBox
	Public WithEvents lblTransmissivity As System.Windows.Forms.Label
	Public WithEvents lblRelativeHumidity As System.Windows.Forms.Label
	Public WithEvents grpTransmissivity As System.Windows.Forms.GroupBox
    Public WithEvents txtVelocitaUscita As System.Windows.Forms.TextBox
	Public WithEvents txtLunghezzaFiamma As System.Windows.Forms.TextBox
	Public WithEvents txtFrazioneCaloreIrradiato As System.Windows.Forms.TextBox
	Public WithEvents txtHeatReleased As System.Windows.Forms.TextBox
	Public WithEvents lblFractionRadiated As System.Windows.Forms.Label
	Public WithEvents lblExitSpeed As System.Windows.Forms.Label
	Public WithEvents lblFlameLength As System.Windows.Forms.Label
	Public WithEvents lblHeatReleased As System.Windows.Forms.Label
	Public WithEvents grpEmission As System.Windows.Forms.GroupBox
	Public WithEvents txtDirVento As System.Windows.Forms.TextBox
	Public WithEvents txtVento As System.Windows.Forms.TextBox
	Public WithEvents lblWindDirection As System.Windows.Forms.Label
	Public WithEvents lblWindSpeed As System.Windows.Forms.Label
	Public WithEvents grpEnvironment As System.Windows.Forms.GroupBox
    Public WithEvents txtDistanzaIniziale As System.Windows.Forms.TextBox
	Public WithEvents txtPassoCalcolo As System.Windows.Forms.TextBox
	Public WithEvents txtNPassi As System.Windows.Forms.TextBox
	Public WithEvents lblStepsNumber As System.Windows.Forms.Label
	Public WithEvents lblCalculationStep As System.Windows.Forms.Label
	Public WithEvents lblInitialDistance As System.Windows.Forms.Label
	Public WithEvents grpDistances As System.Windows.Forms.GroupBox
	Public WithEvents txtAltezzaCamino As System.Windows.Forms.TextBox
	Public WithEvents lblStackHeight As System.Windows.Forms.Label
	Public WithEvents grpStack As System.Windows.Forms.GroupBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmImpattoTermico))
        Me.grpTransmissivity = New System.Windows.Forms.GroupBox
        Me.lblRelativeHumidityUnits = New System.Windows.Forms.Label
        Me.lblTransmissivityUnits = New System.Windows.Forms.Label
        Me.chkConstant = New System.Windows.Forms.CheckBox
        Me.txtTrasmissivita = New System.Windows.Forms.TextBox
        Me.txtUmidita = New System.Windows.Forms.TextBox
        Me.lblTransmissivity = New System.Windows.Forms.Label
        Me.lblRelativeHumidity = New System.Windows.Forms.Label
        Me.grpEmission = New System.Windows.Forms.GroupBox
        Me.lblMolecularMassUnits = New System.Windows.Forms.Label
        Me.txtMolecularMass = New System.Windows.Forms.TextBox
        Me.lblMolecularMass = New System.Windows.Forms.Label
        Me.lblFlowingTemperatureUnits = New System.Windows.Forms.Label
        Me.txtFlowingTemperature = New System.Windows.Forms.TextBox
        Me.lblFlowingTemperature = New System.Windows.Forms.Label
        Me.lblExplosiveLimitUnits = New System.Windows.Forms.Label
        Me.lblExplosiveLimit = New System.Windows.Forms.Label
        Me.txtExplosiveLimit = New System.Windows.Forms.TextBox
        Me.lblExitSpeedUnits = New System.Windows.Forms.Label
        Me.lblFlameLengthUnits = New System.Windows.Forms.Label
        Me.lblFractionRadiatedUnits = New System.Windows.Forms.Label
        Me.lblHeatReleasedUnits = New System.Windows.Forms.Label
        Me.txtVelocitaUscita = New System.Windows.Forms.TextBox
        Me.txtLunghezzaFiamma = New System.Windows.Forms.TextBox
        Me.txtFrazioneCaloreIrradiato = New System.Windows.Forms.TextBox
        Me.txtHeatReleased = New System.Windows.Forms.TextBox
        Me.lblFractionRadiated = New System.Windows.Forms.Label
        Me.lblExitSpeed = New System.Windows.Forms.Label
        Me.lblFlameLength = New System.Windows.Forms.Label
        Me.lblHeatReleased = New System.Windows.Forms.Label
        Me.grpEnvironment = New System.Windows.Forms.GroupBox
        Me.lblAirTemperatureUnits = New System.Windows.Forms.Label
        Me.lblAirTemperature = New System.Windows.Forms.Label
        Me.txtAirTemperature = New System.Windows.Forms.TextBox
        Me.lblWindDirectionUnits = New System.Windows.Forms.Label
        Me.lblWindSpeedUnits = New System.Windows.Forms.Label
        Me.txtDirVento = New System.Windows.Forms.TextBox
        Me.txtVento = New System.Windows.Forms.TextBox
        Me.lblWindDirection = New System.Windows.Forms.Label
        Me.lblWindSpeed = New System.Windows.Forms.Label
        Me.grpDistances = New System.Windows.Forms.GroupBox
        Me.lblCalculationHeightUnits = New System.Windows.Forms.Label
        Me.lblCalculationHeight = New System.Windows.Forms.Label
        Me.txtCalculationHeight = New System.Windows.Forms.TextBox
        Me.lblStepsNumberUnits = New System.Windows.Forms.Label
        Me.lblCalculationStepUnits = New System.Windows.Forms.Label
        Me.lblInitialDistanceUnits = New System.Windows.Forms.Label
        Me.txtDistanzaIniziale = New System.Windows.Forms.TextBox
        Me.txtPassoCalcolo = New System.Windows.Forms.TextBox
        Me.txtNPassi = New System.Windows.Forms.TextBox
        Me.lblStepsNumber = New System.Windows.Forms.Label
        Me.lblCalculationStep = New System.Windows.Forms.Label
        Me.lblInitialDistance = New System.Windows.Forms.Label
        Me.grpStack = New System.Windows.Forms.GroupBox
        Me.txtStackDiameter = New System.Windows.Forms.TextBox
        Me.lblStackDiameterUnits = New System.Windows.Forms.Label
        Me.lblStackDiameter = New System.Windows.Forms.Label
        Me.lblStackHeightUnits = New System.Windows.Forms.Label
        Me.txtAltezzaCamino = New System.Windows.Forms.TextBox
        Me.lblStackHeight = New System.Windows.Forms.Label
        Me.btnInsert = New System.Windows.Forms.Button
        Me.btnOutput = New System.Windows.Forms.Button
        Me.btnChart = New System.Windows.Forms.Button
        Me.btnCalculate = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.chkFly = New System.Windows.Forms.CheckBox
        Me.grpTransmissivity.SuspendLayout()
        Me.grpEmission.SuspendLayout()
        Me.grpEnvironment.SuspendLayout()
        Me.grpDistances.SuspendLayout()
        Me.grpStack.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpTransmissivity
        '
        Me.grpTransmissivity.BackColor = System.Drawing.SystemColors.Control
        Me.grpTransmissivity.Controls.Add(Me.lblRelativeHumidityUnits)
        Me.grpTransmissivity.Controls.Add(Me.lblTransmissivityUnits)
        Me.grpTransmissivity.Controls.Add(Me.chkConstant)
        Me.grpTransmissivity.Controls.Add(Me.txtTrasmissivita)
        Me.grpTransmissivity.Controls.Add(Me.txtUmidita)
        Me.grpTransmissivity.Controls.Add(Me.lblTransmissivity)
        Me.grpTransmissivity.Controls.Add(Me.lblRelativeHumidity)
        Me.grpTransmissivity.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpTransmissivity.Location = New System.Drawing.Point(268, 273)
        Me.grpTransmissivity.Name = "grpTransmissivity"
        Me.grpTransmissivity.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.grpTransmissivity.Size = New System.Drawing.Size(263, 107)
        Me.grpTransmissivity.TabIndex = 25
        Me.grpTransmissivity.TabStop = False
        Me.grpTransmissivity.Text = "Transmissivity"
        '
        'lblRelativeHumidityUnits
        '
        Me.lblRelativeHumidityUnits.AutoSize = True
        Me.lblRelativeHumidityUnits.BackColor = System.Drawing.SystemColors.Control
        Me.lblRelativeHumidityUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRelativeHumidityUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRelativeHumidityUnits.Location = New System.Drawing.Point(209, 77)
        Me.lblRelativeHumidityUnits.Name = "lblRelativeHumidityUnits"
        Me.lblRelativeHumidityUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRelativeHumidityUnits.Size = New System.Drawing.Size(15, 13)
        Me.lblRelativeHumidityUnits.TabIndex = 31
        Me.lblRelativeHumidityUnits.Text = "%"
        '
        'lblTransmissivityUnits
        '
        Me.lblTransmissivityUnits.AutoSize = True
        Me.lblTransmissivityUnits.BackColor = System.Drawing.SystemColors.Control
        Me.lblTransmissivityUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTransmissivityUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTransmissivityUnits.Location = New System.Drawing.Point(209, 52)
        Me.lblTransmissivityUnits.Name = "lblTransmissivityUnits"
        Me.lblTransmissivityUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTransmissivityUnits.Size = New System.Drawing.Size(10, 13)
        Me.lblTransmissivityUnits.TabIndex = 30
        Me.lblTransmissivityUnits.Text = "-"
        '
        'chkConstant
        '
        Me.chkConstant.AutoSize = True
        Me.chkConstant.Location = New System.Drawing.Point(11, 20)
        Me.chkConstant.Name = "chkConstant"
        Me.chkConstant.Size = New System.Drawing.Size(132, 17)
        Me.chkConstant.TabIndex = 29
        Me.chkConstant.Text = "Constant transmissivity"
        Me.chkConstant.UseVisualStyleBackColor = True
        '
        'txtTrasmissivita
        '
        Me.txtTrasmissivita.AcceptsReturn = True
        Me.txtTrasmissivita.BackColor = System.Drawing.SystemColors.Window
        Me.txtTrasmissivita.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTrasmissivita.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTrasmissivita.Location = New System.Drawing.Point(136, 48)
        Me.txtTrasmissivita.MaxLength = 0
        Me.txtTrasmissivita.Name = "txtTrasmissivita"
        Me.txtTrasmissivita.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTrasmissivita.Size = New System.Drawing.Size(67, 20)
        Me.txtTrasmissivita.TabIndex = 5
        '
        'txtUmidita
        '
        Me.txtUmidita.AcceptsReturn = True
        Me.txtUmidita.BackColor = System.Drawing.SystemColors.Window
        Me.txtUmidita.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtUmidita.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtUmidita.Location = New System.Drawing.Point(136, 74)
        Me.txtUmidita.MaxLength = 0
        Me.txtUmidita.Name = "txtUmidita"
        Me.txtUmidita.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtUmidita.Size = New System.Drawing.Size(67, 20)
        Me.txtUmidita.TabIndex = 6
        '
        'lblTransmissivity
        '
        Me.lblTransmissivity.AutoSize = True
        Me.lblTransmissivity.BackColor = System.Drawing.SystemColors.Control
        Me.lblTransmissivity.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTransmissivity.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTransmissivity.Location = New System.Drawing.Point(8, 51)
        Me.lblTransmissivity.Name = "lblTransmissivity"
        Me.lblTransmissivity.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTransmissivity.Size = New System.Drawing.Size(72, 13)
        Me.lblTransmissivity.TabIndex = 28
        Me.lblTransmissivity.Text = "Transmissivity"
        '
        'lblRelativeHumidity
        '
        Me.lblRelativeHumidity.AutoSize = True
        Me.lblRelativeHumidity.BackColor = System.Drawing.SystemColors.Control
        Me.lblRelativeHumidity.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRelativeHumidity.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRelativeHumidity.Location = New System.Drawing.Point(8, 77)
        Me.lblRelativeHumidity.Name = "lblRelativeHumidity"
        Me.lblRelativeHumidity.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRelativeHumidity.Size = New System.Drawing.Size(87, 13)
        Me.lblRelativeHumidity.TabIndex = 27
        Me.lblRelativeHumidity.Text = "Relative humidity"
        '
        'grpEmission
        '
        Me.grpEmission.BackColor = System.Drawing.SystemColors.Control
        Me.grpEmission.Controls.Add(Me.lblMolecularMassUnits)
        Me.grpEmission.Controls.Add(Me.txtMolecularMass)
        Me.grpEmission.Controls.Add(Me.lblMolecularMass)
        Me.grpEmission.Controls.Add(Me.lblFlowingTemperatureUnits)
        Me.grpEmission.Controls.Add(Me.txtFlowingTemperature)
        Me.grpEmission.Controls.Add(Me.lblFlowingTemperature)
        Me.grpEmission.Controls.Add(Me.lblExplosiveLimitUnits)
        Me.grpEmission.Controls.Add(Me.lblExplosiveLimit)
        Me.grpEmission.Controls.Add(Me.txtExplosiveLimit)
        Me.grpEmission.Controls.Add(Me.lblExitSpeedUnits)
        Me.grpEmission.Controls.Add(Me.lblFlameLengthUnits)
        Me.grpEmission.Controls.Add(Me.lblFractionRadiatedUnits)
        Me.grpEmission.Controls.Add(Me.lblHeatReleasedUnits)
        Me.grpEmission.Controls.Add(Me.txtVelocitaUscita)
        Me.grpEmission.Controls.Add(Me.txtLunghezzaFiamma)
        Me.grpEmission.Controls.Add(Me.txtFrazioneCaloreIrradiato)
        Me.grpEmission.Controls.Add(Me.txtHeatReleased)
        Me.grpEmission.Controls.Add(Me.lblFractionRadiated)
        Me.grpEmission.Controls.Add(Me.lblExitSpeed)
        Me.grpEmission.Controls.Add(Me.lblFlameLength)
        Me.grpEmission.Controls.Add(Me.lblHeatReleased)
        Me.grpEmission.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpEmission.Location = New System.Drawing.Point(268, 58)
        Me.grpEmission.Name = "grpEmission"
        Me.grpEmission.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.grpEmission.Size = New System.Drawing.Size(263, 209)
        Me.grpEmission.TabIndex = 19
        Me.grpEmission.TabStop = False
        Me.grpEmission.Text = "Emission"
        '
        'lblMolecularMassUnits
        '
        Me.lblMolecularMassUnits.AutoSize = True
        Me.lblMolecularMassUnits.BackColor = System.Drawing.SystemColors.Control
        Me.lblMolecularMassUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMolecularMassUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMolecularMassUnits.Location = New System.Drawing.Point(209, 180)
        Me.lblMolecularMassUnits.Name = "lblMolecularMassUnits"
        Me.lblMolecularMassUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMolecularMassUnits.Size = New System.Drawing.Size(10, 13)
        Me.lblMolecularMassUnits.TabIndex = 42
        Me.lblMolecularMassUnits.Text = "-"
        '
        'txtMolecularMass
        '
        Me.txtMolecularMass.AcceptsReturn = True
        Me.txtMolecularMass.BackColor = System.Drawing.SystemColors.Window
        Me.txtMolecularMass.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMolecularMass.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMolecularMass.Location = New System.Drawing.Point(136, 177)
        Me.txtMolecularMass.MaxLength = 0
        Me.txtMolecularMass.Name = "txtMolecularMass"
        Me.txtMolecularMass.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMolecularMass.Size = New System.Drawing.Size(67, 20)
        Me.txtMolecularMass.TabIndex = 41
        '
        'lblMolecularMass
        '
        Me.lblMolecularMass.AutoSize = True
        Me.lblMolecularMass.BackColor = System.Drawing.SystemColors.Control
        Me.lblMolecularMass.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMolecularMass.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMolecularMass.Location = New System.Drawing.Point(8, 180)
        Me.lblMolecularMass.Name = "lblMolecularMass"
        Me.lblMolecularMass.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMolecularMass.Size = New System.Drawing.Size(121, 13)
        Me.lblMolecularMass.TabIndex = 40
        Me.lblMolecularMass.Text = "Relative molecular mass"
        '
        'lblFlowingTemperatureUnits
        '
        Me.lblFlowingTemperatureUnits.AutoSize = True
        Me.lblFlowingTemperatureUnits.BackColor = System.Drawing.SystemColors.Control
        Me.lblFlowingTemperatureUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFlowingTemperatureUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFlowingTemperatureUnits.Location = New System.Drawing.Point(209, 154)
        Me.lblFlowingTemperatureUnits.Name = "lblFlowingTemperatureUnits"
        Me.lblFlowingTemperatureUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFlowingTemperatureUnits.Size = New System.Drawing.Size(14, 13)
        Me.lblFlowingTemperatureUnits.TabIndex = 39
        Me.lblFlowingTemperatureUnits.Text = "K"
        '
        'txtFlowingTemperature
        '
        Me.txtFlowingTemperature.AcceptsReturn = True
        Me.txtFlowingTemperature.BackColor = System.Drawing.SystemColors.Window
        Me.txtFlowingTemperature.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFlowingTemperature.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFlowingTemperature.Location = New System.Drawing.Point(136, 151)
        Me.txtFlowingTemperature.MaxLength = 0
        Me.txtFlowingTemperature.Name = "txtFlowingTemperature"
        Me.txtFlowingTemperature.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFlowingTemperature.Size = New System.Drawing.Size(67, 20)
        Me.txtFlowingTemperature.TabIndex = 38
        '
        'lblFlowingTemperature
        '
        Me.lblFlowingTemperature.AutoSize = True
        Me.lblFlowingTemperature.BackColor = System.Drawing.SystemColors.Control
        Me.lblFlowingTemperature.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFlowingTemperature.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFlowingTemperature.Location = New System.Drawing.Point(8, 154)
        Me.lblFlowingTemperature.Name = "lblFlowingTemperature"
        Me.lblFlowingTemperature.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFlowingTemperature.Size = New System.Drawing.Size(102, 13)
        Me.lblFlowingTemperature.TabIndex = 37
        Me.lblFlowingTemperature.Text = "Flowing temperature"
        '
        'lblExplosiveLimitUnits
        '
        Me.lblExplosiveLimitUnits.AutoSize = True
        Me.lblExplosiveLimitUnits.BackColor = System.Drawing.SystemColors.Control
        Me.lblExplosiveLimitUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblExplosiveLimitUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblExplosiveLimitUnits.Location = New System.Drawing.Point(209, 128)
        Me.lblExplosiveLimitUnits.Name = "lblExplosiveLimitUnits"
        Me.lblExplosiveLimitUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblExplosiveLimitUnits.Size = New System.Drawing.Size(10, 13)
        Me.lblExplosiveLimitUnits.TabIndex = 36
        Me.lblExplosiveLimitUnits.Text = "-"
        '
        'lblExplosiveLimit
        '
        Me.lblExplosiveLimit.AutoSize = True
        Me.lblExplosiveLimit.BackColor = System.Drawing.SystemColors.Control
        Me.lblExplosiveLimit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblExplosiveLimit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblExplosiveLimit.Location = New System.Drawing.Point(8, 128)
        Me.lblExplosiveLimit.Name = "lblExplosiveLimit"
        Me.lblExplosiveLimit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblExplosiveLimit.Size = New System.Drawing.Size(103, 13)
        Me.lblExplosiveLimit.TabIndex = 35
        Me.lblExplosiveLimit.Text = "Lower explosive limit"
        '
        'txtExplosiveLimit
        '
        Me.txtExplosiveLimit.AcceptsReturn = True
        Me.txtExplosiveLimit.BackColor = System.Drawing.SystemColors.Window
        Me.txtExplosiveLimit.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtExplosiveLimit.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtExplosiveLimit.Location = New System.Drawing.Point(136, 125)
        Me.txtExplosiveLimit.MaxLength = 0
        Me.txtExplosiveLimit.Name = "txtExplosiveLimit"
        Me.txtExplosiveLimit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtExplosiveLimit.Size = New System.Drawing.Size(67, 20)
        Me.txtExplosiveLimit.TabIndex = 34
        '
        'lblExitSpeedUnits
        '
        Me.lblExitSpeedUnits.AutoSize = True
        Me.lblExitSpeedUnits.BackColor = System.Drawing.SystemColors.Control
        Me.lblExitSpeedUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblExitSpeedUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblExitSpeedUnits.Location = New System.Drawing.Point(209, 102)
        Me.lblExitSpeedUnits.Name = "lblExitSpeedUnits"
        Me.lblExitSpeedUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblExitSpeedUnits.Size = New System.Drawing.Size(25, 13)
        Me.lblExitSpeedUnits.TabIndex = 33
        Me.lblExitSpeedUnits.Text = "m/s"
        '
        'lblFlameLengthUnits
        '
        Me.lblFlameLengthUnits.AutoSize = True
        Me.lblFlameLengthUnits.BackColor = System.Drawing.SystemColors.Control
        Me.lblFlameLengthUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFlameLengthUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFlameLengthUnits.Location = New System.Drawing.Point(209, 76)
        Me.lblFlameLengthUnits.Name = "lblFlameLengthUnits"
        Me.lblFlameLengthUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFlameLengthUnits.Size = New System.Drawing.Size(15, 13)
        Me.lblFlameLengthUnits.TabIndex = 32
        Me.lblFlameLengthUnits.Text = "m"
        '
        'lblFractionRadiatedUnits
        '
        Me.lblFractionRadiatedUnits.AutoSize = True
        Me.lblFractionRadiatedUnits.BackColor = System.Drawing.SystemColors.Control
        Me.lblFractionRadiatedUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFractionRadiatedUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFractionRadiatedUnits.Location = New System.Drawing.Point(209, 50)
        Me.lblFractionRadiatedUnits.Name = "lblFractionRadiatedUnits"
        Me.lblFractionRadiatedUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFractionRadiatedUnits.Size = New System.Drawing.Size(10, 13)
        Me.lblFractionRadiatedUnits.TabIndex = 31
        Me.lblFractionRadiatedUnits.Text = "-"
        '
        'lblHeatReleasedUnits
        '
        Me.lblHeatReleasedUnits.AutoSize = True
        Me.lblHeatReleasedUnits.BackColor = System.Drawing.SystemColors.Control
        Me.lblHeatReleasedUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHeatReleasedUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHeatReleasedUnits.Location = New System.Drawing.Point(209, 24)
        Me.lblHeatReleasedUnits.Name = "lblHeatReleasedUnits"
        Me.lblHeatReleasedUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHeatReleasedUnits.Size = New System.Drawing.Size(24, 13)
        Me.lblHeatReleasedUnits.TabIndex = 30
        Me.lblHeatReleasedUnits.Text = "kW"
        '
        'txtVelocitaUscita
        '
        Me.txtVelocitaUscita.AcceptsReturn = True
        Me.txtVelocitaUscita.BackColor = System.Drawing.SystemColors.Window
        Me.txtVelocitaUscita.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtVelocitaUscita.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtVelocitaUscita.Location = New System.Drawing.Point(136, 99)
        Me.txtVelocitaUscita.MaxLength = 0
        Me.txtVelocitaUscita.Name = "txtVelocitaUscita"
        Me.txtVelocitaUscita.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtVelocitaUscita.Size = New System.Drawing.Size(67, 20)
        Me.txtVelocitaUscita.TabIndex = 10
        '
        'txtLunghezzaFiamma
        '
        Me.txtLunghezzaFiamma.AcceptsReturn = True
        Me.txtLunghezzaFiamma.BackColor = System.Drawing.SystemColors.Window
        Me.txtLunghezzaFiamma.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLunghezzaFiamma.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLunghezzaFiamma.Location = New System.Drawing.Point(136, 73)
        Me.txtLunghezzaFiamma.MaxLength = 0
        Me.txtLunghezzaFiamma.Name = "txtLunghezzaFiamma"
        Me.txtLunghezzaFiamma.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLunghezzaFiamma.Size = New System.Drawing.Size(67, 20)
        Me.txtLunghezzaFiamma.TabIndex = 9
        '
        'txtFrazioneCaloreIrradiato
        '
        Me.txtFrazioneCaloreIrradiato.AcceptsReturn = True
        Me.txtFrazioneCaloreIrradiato.BackColor = System.Drawing.SystemColors.Window
        Me.txtFrazioneCaloreIrradiato.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFrazioneCaloreIrradiato.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFrazioneCaloreIrradiato.Location = New System.Drawing.Point(136, 47)
        Me.txtFrazioneCaloreIrradiato.MaxLength = 0
        Me.txtFrazioneCaloreIrradiato.Name = "txtFrazioneCaloreIrradiato"
        Me.txtFrazioneCaloreIrradiato.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFrazioneCaloreIrradiato.Size = New System.Drawing.Size(67, 20)
        Me.txtFrazioneCaloreIrradiato.TabIndex = 8
        '
        'txtHeatReleased
        '
        Me.txtHeatReleased.AcceptsReturn = True
        Me.txtHeatReleased.BackColor = System.Drawing.SystemColors.Window
        Me.txtHeatReleased.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtHeatReleased.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtHeatReleased.Location = New System.Drawing.Point(136, 21)
        Me.txtHeatReleased.MaxLength = 0
        Me.txtHeatReleased.Name = "txtHeatReleased"
        Me.txtHeatReleased.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtHeatReleased.Size = New System.Drawing.Size(67, 20)
        Me.txtHeatReleased.TabIndex = 7
        '
        'lblFractionRadiated
        '
        Me.lblFractionRadiated.AutoSize = True
        Me.lblFractionRadiated.BackColor = System.Drawing.SystemColors.Control
        Me.lblFractionRadiated.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFractionRadiated.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFractionRadiated.Location = New System.Drawing.Point(8, 50)
        Me.lblFractionRadiated.Name = "lblFractionRadiated"
        Me.lblFractionRadiated.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFractionRadiated.Size = New System.Drawing.Size(122, 13)
        Me.lblFractionRadiated.TabIndex = 29
        Me.lblFractionRadiated.Text = "Fraction of heat radiated"
        '
        'lblExitSpeed
        '
        Me.lblExitSpeed.AutoSize = True
        Me.lblExitSpeed.BackColor = System.Drawing.SystemColors.Control
        Me.lblExitSpeed.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblExitSpeed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblExitSpeed.Location = New System.Drawing.Point(8, 102)
        Me.lblExitSpeed.Name = "lblExitSpeed"
        Me.lblExitSpeed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblExitSpeed.Size = New System.Drawing.Size(56, 13)
        Me.lblExitSpeed.TabIndex = 23
        Me.lblExitSpeed.Text = "Exit speed"
        '
        'lblFlameLength
        '
        Me.lblFlameLength.AutoSize = True
        Me.lblFlameLength.BackColor = System.Drawing.SystemColors.Control
        Me.lblFlameLength.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFlameLength.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFlameLength.Location = New System.Drawing.Point(8, 76)
        Me.lblFlameLength.Name = "lblFlameLength"
        Me.lblFlameLength.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFlameLength.Size = New System.Drawing.Size(67, 13)
        Me.lblFlameLength.TabIndex = 22
        Me.lblFlameLength.Text = "Flame length"
        '
        'lblHeatReleased
        '
        Me.lblHeatReleased.AutoSize = True
        Me.lblHeatReleased.BackColor = System.Drawing.SystemColors.Control
        Me.lblHeatReleased.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHeatReleased.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHeatReleased.Location = New System.Drawing.Point(8, 24)
        Me.lblHeatReleased.Name = "lblHeatReleased"
        Me.lblHeatReleased.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHeatReleased.Size = New System.Drawing.Size(80, 13)
        Me.lblHeatReleased.TabIndex = 20
        Me.lblHeatReleased.Text = "Power liberated"
        '
        'grpEnvironment
        '
        Me.grpEnvironment.BackColor = System.Drawing.SystemColors.Control
        Me.grpEnvironment.Controls.Add(Me.lblAirTemperatureUnits)
        Me.grpEnvironment.Controls.Add(Me.lblAirTemperature)
        Me.grpEnvironment.Controls.Add(Me.txtAirTemperature)
        Me.grpEnvironment.Controls.Add(Me.lblWindDirectionUnits)
        Me.grpEnvironment.Controls.Add(Me.lblWindSpeedUnits)
        Me.grpEnvironment.Controls.Add(Me.txtDirVento)
        Me.grpEnvironment.Controls.Add(Me.txtVento)
        Me.grpEnvironment.Controls.Add(Me.lblWindDirection)
        Me.grpEnvironment.Controls.Add(Me.lblWindSpeed)
        Me.grpEnvironment.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpEnvironment.Location = New System.Drawing.Point(12, 142)
        Me.grpEnvironment.Name = "grpEnvironment"
        Me.grpEnvironment.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.grpEnvironment.Size = New System.Drawing.Size(240, 98)
        Me.grpEnvironment.TabIndex = 18
        Me.grpEnvironment.TabStop = False
        Me.grpEnvironment.Text = "Environment"
        '
        'lblAirTemperatureUnits
        '
        Me.lblAirTemperatureUnits.AutoSize = True
        Me.lblAirTemperatureUnits.BackColor = System.Drawing.SystemColors.Control
        Me.lblAirTemperatureUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAirTemperatureUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAirTemperatureUnits.Location = New System.Drawing.Point(187, 71)
        Me.lblAirTemperatureUnits.Name = "lblAirTemperatureUnits"
        Me.lblAirTemperatureUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAirTemperatureUnits.Size = New System.Drawing.Size(14, 13)
        Me.lblAirTemperatureUnits.TabIndex = 29
        Me.lblAirTemperatureUnits.Text = "K"
        '
        'lblAirTemperature
        '
        Me.lblAirTemperature.AutoSize = True
        Me.lblAirTemperature.BackColor = System.Drawing.SystemColors.Control
        Me.lblAirTemperature.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAirTemperature.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAirTemperature.Location = New System.Drawing.Point(8, 71)
        Me.lblAirTemperature.Name = "lblAirTemperature"
        Me.lblAirTemperature.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAirTemperature.Size = New System.Drawing.Size(78, 13)
        Me.lblAirTemperature.TabIndex = 28
        Me.lblAirTemperature.Text = "Air temperature"
        '
        'txtAirTemperature
        '
        Me.txtAirTemperature.AcceptsReturn = True
        Me.txtAirTemperature.BackColor = System.Drawing.SystemColors.Window
        Me.txtAirTemperature.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAirTemperature.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAirTemperature.Location = New System.Drawing.Point(113, 68)
        Me.txtAirTemperature.MaxLength = 0
        Me.txtAirTemperature.Name = "txtAirTemperature"
        Me.txtAirTemperature.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAirTemperature.Size = New System.Drawing.Size(67, 20)
        Me.txtAirTemperature.TabIndex = 27
        '
        'lblWindDirectionUnits
        '
        Me.lblWindDirectionUnits.AutoSize = True
        Me.lblWindDirectionUnits.BackColor = System.Drawing.SystemColors.Control
        Me.lblWindDirectionUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblWindDirectionUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblWindDirectionUnits.Location = New System.Drawing.Point(187, 43)
        Me.lblWindDirectionUnits.Name = "lblWindDirectionUnits"
        Me.lblWindDirectionUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblWindDirectionUnits.Size = New System.Drawing.Size(25, 13)
        Me.lblWindDirectionUnits.TabIndex = 26
        Me.lblWindDirectionUnits.Text = "deg"
        '
        'lblWindSpeedUnits
        '
        Me.lblWindSpeedUnits.AutoSize = True
        Me.lblWindSpeedUnits.BackColor = System.Drawing.SystemColors.Control
        Me.lblWindSpeedUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblWindSpeedUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblWindSpeedUnits.Location = New System.Drawing.Point(187, 19)
        Me.lblWindSpeedUnits.Name = "lblWindSpeedUnits"
        Me.lblWindSpeedUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblWindSpeedUnits.Size = New System.Drawing.Size(25, 13)
        Me.lblWindSpeedUnits.TabIndex = 25
        Me.lblWindSpeedUnits.Text = "m/s"
        '
        'txtDirVento
        '
        Me.txtDirVento.AcceptsReturn = True
        Me.txtDirVento.BackColor = System.Drawing.SystemColors.Window
        Me.txtDirVento.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDirVento.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDirVento.Location = New System.Drawing.Point(113, 42)
        Me.txtDirVento.MaxLength = 0
        Me.txtDirVento.Name = "txtDirVento"
        Me.txtDirVento.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDirVento.Size = New System.Drawing.Size(67, 20)
        Me.txtDirVento.TabIndex = 3
        '
        'txtVento
        '
        Me.txtVento.AcceptsReturn = True
        Me.txtVento.BackColor = System.Drawing.SystemColors.Window
        Me.txtVento.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtVento.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtVento.Location = New System.Drawing.Point(113, 16)
        Me.txtVento.MaxLength = 0
        Me.txtVento.Name = "txtVento"
        Me.txtVento.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtVento.Size = New System.Drawing.Size(67, 20)
        Me.txtVento.TabIndex = 2
        '
        'lblWindDirection
        '
        Me.lblWindDirection.AutoSize = True
        Me.lblWindDirection.BackColor = System.Drawing.SystemColors.Control
        Me.lblWindDirection.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblWindDirection.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblWindDirection.Location = New System.Drawing.Point(8, 45)
        Me.lblWindDirection.Name = "lblWindDirection"
        Me.lblWindDirection.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblWindDirection.Size = New System.Drawing.Size(75, 13)
        Me.lblWindDirection.TabIndex = 24
        Me.lblWindDirection.Text = "Wind direction"
        '
        'lblWindSpeed
        '
        Me.lblWindSpeed.AutoSize = True
        Me.lblWindSpeed.BackColor = System.Drawing.SystemColors.Control
        Me.lblWindSpeed.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblWindSpeed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblWindSpeed.Location = New System.Drawing.Point(8, 19)
        Me.lblWindSpeed.Name = "lblWindSpeed"
        Me.lblWindSpeed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblWindSpeed.Size = New System.Drawing.Size(64, 13)
        Me.lblWindSpeed.TabIndex = 21
        Me.lblWindSpeed.Text = "Wind speed"
        '
        'grpDistances
        '
        Me.grpDistances.BackColor = System.Drawing.SystemColors.Control
        Me.grpDistances.Controls.Add(Me.lblCalculationHeightUnits)
        Me.grpDistances.Controls.Add(Me.lblCalculationHeight)
        Me.grpDistances.Controls.Add(Me.txtCalculationHeight)
        Me.grpDistances.Controls.Add(Me.lblStepsNumberUnits)
        Me.grpDistances.Controls.Add(Me.lblCalculationStepUnits)
        Me.grpDistances.Controls.Add(Me.lblInitialDistanceUnits)
        Me.grpDistances.Controls.Add(Me.txtDistanzaIniziale)
        Me.grpDistances.Controls.Add(Me.txtPassoCalcolo)
        Me.grpDistances.Controls.Add(Me.txtNPassi)
        Me.grpDistances.Controls.Add(Me.lblStepsNumber)
        Me.grpDistances.Controls.Add(Me.lblCalculationStep)
        Me.grpDistances.Controls.Add(Me.lblInitialDistance)
        Me.grpDistances.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpDistances.Location = New System.Drawing.Point(12, 254)
        Me.grpDistances.Name = "grpDistances"
        Me.grpDistances.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.grpDistances.Size = New System.Drawing.Size(240, 126)
        Me.grpDistances.TabIndex = 17
        Me.grpDistances.TabStop = False
        Me.grpDistances.Text = "Impact distances from the flare stack axis"
        '
        'lblCalculationHeightUnits
        '
        Me.lblCalculationHeightUnits.AutoSize = True
        Me.lblCalculationHeightUnits.BackColor = System.Drawing.SystemColors.Control
        Me.lblCalculationHeightUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCalculationHeightUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCalculationHeightUnits.Location = New System.Drawing.Point(187, 101)
        Me.lblCalculationHeightUnits.Name = "lblCalculationHeightUnits"
        Me.lblCalculationHeightUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCalculationHeightUnits.Size = New System.Drawing.Size(15, 13)
        Me.lblCalculationHeightUnits.TabIndex = 38
        Me.lblCalculationHeightUnits.Text = "m"
        '
        'lblCalculationHeight
        '
        Me.lblCalculationHeight.AutoSize = True
        Me.lblCalculationHeight.BackColor = System.Drawing.SystemColors.Control
        Me.lblCalculationHeight.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCalculationHeight.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCalculationHeight.Location = New System.Drawing.Point(10, 101)
        Me.lblCalculationHeight.Name = "lblCalculationHeight"
        Me.lblCalculationHeight.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCalculationHeight.Size = New System.Drawing.Size(91, 13)
        Me.lblCalculationHeight.TabIndex = 37
        Me.lblCalculationHeight.Text = "Calculation height"
        '
        'txtCalculationHeight
        '
        Me.txtCalculationHeight.AcceptsReturn = True
        Me.txtCalculationHeight.BackColor = System.Drawing.SystemColors.Window
        Me.txtCalculationHeight.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCalculationHeight.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCalculationHeight.Location = New System.Drawing.Point(113, 98)
        Me.txtCalculationHeight.MaxLength = 0
        Me.txtCalculationHeight.Name = "txtCalculationHeight"
        Me.txtCalculationHeight.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCalculationHeight.Size = New System.Drawing.Size(67, 20)
        Me.txtCalculationHeight.TabIndex = 36
        '
        'lblStepsNumberUnits
        '
        Me.lblStepsNumberUnits.AutoSize = True
        Me.lblStepsNumberUnits.BackColor = System.Drawing.SystemColors.Control
        Me.lblStepsNumberUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStepsNumberUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStepsNumberUnits.Location = New System.Drawing.Point(187, 75)
        Me.lblStepsNumberUnits.Name = "lblStepsNumberUnits"
        Me.lblStepsNumberUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStepsNumberUnits.Size = New System.Drawing.Size(10, 13)
        Me.lblStepsNumberUnits.TabIndex = 35
        Me.lblStepsNumberUnits.Text = "-"
        '
        'lblCalculationStepUnits
        '
        Me.lblCalculationStepUnits.AutoSize = True
        Me.lblCalculationStepUnits.BackColor = System.Drawing.SystemColors.Control
        Me.lblCalculationStepUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCalculationStepUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCalculationStepUnits.Location = New System.Drawing.Point(187, 49)
        Me.lblCalculationStepUnits.Name = "lblCalculationStepUnits"
        Me.lblCalculationStepUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCalculationStepUnits.Size = New System.Drawing.Size(15, 13)
        Me.lblCalculationStepUnits.TabIndex = 34
        Me.lblCalculationStepUnits.Text = "m"
        '
        'lblInitialDistanceUnits
        '
        Me.lblInitialDistanceUnits.AutoSize = True
        Me.lblInitialDistanceUnits.BackColor = System.Drawing.SystemColors.Control
        Me.lblInitialDistanceUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInitialDistanceUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInitialDistanceUnits.Location = New System.Drawing.Point(187, 23)
        Me.lblInitialDistanceUnits.Name = "lblInitialDistanceUnits"
        Me.lblInitialDistanceUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInitialDistanceUnits.Size = New System.Drawing.Size(15, 13)
        Me.lblInitialDistanceUnits.TabIndex = 33
        Me.lblInitialDistanceUnits.Text = "m"
        '
        'txtDistanzaIniziale
        '
        Me.txtDistanzaIniziale.AcceptsReturn = True
        Me.txtDistanzaIniziale.BackColor = System.Drawing.SystemColors.Window
        Me.txtDistanzaIniziale.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDistanzaIniziale.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDistanzaIniziale.Location = New System.Drawing.Point(113, 20)
        Me.txtDistanzaIniziale.MaxLength = 0
        Me.txtDistanzaIniziale.Name = "txtDistanzaIniziale"
        Me.txtDistanzaIniziale.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDistanzaIniziale.Size = New System.Drawing.Size(67, 20)
        Me.txtDistanzaIniziale.TabIndex = 11
        '
        'txtPassoCalcolo
        '
        Me.txtPassoCalcolo.AcceptsReturn = True
        Me.txtPassoCalcolo.BackColor = System.Drawing.SystemColors.Window
        Me.txtPassoCalcolo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPassoCalcolo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPassoCalcolo.Location = New System.Drawing.Point(113, 46)
        Me.txtPassoCalcolo.MaxLength = 0
        Me.txtPassoCalcolo.Name = "txtPassoCalcolo"
        Me.txtPassoCalcolo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPassoCalcolo.Size = New System.Drawing.Size(67, 20)
        Me.txtPassoCalcolo.TabIndex = 12
        '
        'txtNPassi
        '
        Me.txtNPassi.AcceptsReturn = True
        Me.txtNPassi.BackColor = System.Drawing.SystemColors.Window
        Me.txtNPassi.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNPassi.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNPassi.Location = New System.Drawing.Point(113, 72)
        Me.txtNPassi.MaxLength = 0
        Me.txtNPassi.Name = "txtNPassi"
        Me.txtNPassi.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNPassi.Size = New System.Drawing.Size(67, 20)
        Me.txtNPassi.TabIndex = 13
        '
        'lblStepsNumber
        '
        Me.lblStepsNumber.AutoSize = True
        Me.lblStepsNumber.BackColor = System.Drawing.SystemColors.Control
        Me.lblStepsNumber.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStepsNumber.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStepsNumber.Location = New System.Drawing.Point(8, 75)
        Me.lblStepsNumber.Name = "lblStepsNumber"
        Me.lblStepsNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStepsNumber.Size = New System.Drawing.Size(84, 13)
        Me.lblStepsNumber.TabIndex = 32
        Me.lblStepsNumber.Text = "Number of steps"
        '
        'lblCalculationStep
        '
        Me.lblCalculationStep.AutoSize = True
        Me.lblCalculationStep.BackColor = System.Drawing.SystemColors.Control
        Me.lblCalculationStep.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCalculationStep.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCalculationStep.Location = New System.Drawing.Point(8, 49)
        Me.lblCalculationStep.Name = "lblCalculationStep"
        Me.lblCalculationStep.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCalculationStep.Size = New System.Drawing.Size(82, 13)
        Me.lblCalculationStep.TabIndex = 31
        Me.lblCalculationStep.Text = "Calculation step"
        '
        'lblInitialDistance
        '
        Me.lblInitialDistance.AutoSize = True
        Me.lblInitialDistance.BackColor = System.Drawing.SystemColors.Control
        Me.lblInitialDistance.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInitialDistance.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInitialDistance.Location = New System.Drawing.Point(8, 24)
        Me.lblInitialDistance.Name = "lblInitialDistance"
        Me.lblInitialDistance.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInitialDistance.Size = New System.Drawing.Size(74, 13)
        Me.lblInitialDistance.TabIndex = 30
        Me.lblInitialDistance.Text = "Initial distance"
        '
        'grpStack
        '
        Me.grpStack.BackColor = System.Drawing.SystemColors.Control
        Me.grpStack.Controls.Add(Me.txtStackDiameter)
        Me.grpStack.Controls.Add(Me.lblStackDiameterUnits)
        Me.grpStack.Controls.Add(Me.lblStackDiameter)
        Me.grpStack.Controls.Add(Me.lblStackHeightUnits)
        Me.grpStack.Controls.Add(Me.txtAltezzaCamino)
        Me.grpStack.Controls.Add(Me.lblStackHeight)
        Me.grpStack.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpStack.Location = New System.Drawing.Point(12, 58)
        Me.grpStack.Name = "grpStack"
        Me.grpStack.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.grpStack.Size = New System.Drawing.Size(240, 78)
        Me.grpStack.TabIndex = 0
        Me.grpStack.TabStop = False
        Me.grpStack.Text = "Stack"
        '
        'txtStackDiameter
        '
        Me.txtStackDiameter.AcceptsReturn = True
        Me.txtStackDiameter.BackColor = System.Drawing.SystemColors.Window
        Me.txtStackDiameter.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtStackDiameter.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtStackDiameter.Location = New System.Drawing.Point(113, 49)
        Me.txtStackDiameter.MaxLength = 0
        Me.txtStackDiameter.Name = "txtStackDiameter"
        Me.txtStackDiameter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtStackDiameter.Size = New System.Drawing.Size(67, 20)
        Me.txtStackDiameter.TabIndex = 20
        '
        'lblStackDiameterUnits
        '
        Me.lblStackDiameterUnits.AutoSize = True
        Me.lblStackDiameterUnits.BackColor = System.Drawing.SystemColors.Control
        Me.lblStackDiameterUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStackDiameterUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStackDiameterUnits.Location = New System.Drawing.Point(187, 54)
        Me.lblStackDiameterUnits.Name = "lblStackDiameterUnits"
        Me.lblStackDiameterUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStackDiameterUnits.Size = New System.Drawing.Size(15, 13)
        Me.lblStackDiameterUnits.TabIndex = 19
        Me.lblStackDiameterUnits.Text = "m"
        '
        'lblStackDiameter
        '
        Me.lblStackDiameter.AutoSize = True
        Me.lblStackDiameter.BackColor = System.Drawing.SystemColors.Control
        Me.lblStackDiameter.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStackDiameter.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStackDiameter.Location = New System.Drawing.Point(8, 53)
        Me.lblStackDiameter.Name = "lblStackDiameter"
        Me.lblStackDiameter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStackDiameter.Size = New System.Drawing.Size(78, 13)
        Me.lblStackDiameter.TabIndex = 18
        Me.lblStackDiameter.Text = "Stack diameter"
        '
        'lblStackHeightUnits
        '
        Me.lblStackHeightUnits.AutoSize = True
        Me.lblStackHeightUnits.BackColor = System.Drawing.SystemColors.Control
        Me.lblStackHeightUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStackHeightUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStackHeightUnits.Location = New System.Drawing.Point(187, 24)
        Me.lblStackHeightUnits.Name = "lblStackHeightUnits"
        Me.lblStackHeightUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStackHeightUnits.Size = New System.Drawing.Size(15, 13)
        Me.lblStackHeightUnits.TabIndex = 17
        Me.lblStackHeightUnits.Text = "m"
        '
        'txtAltezzaCamino
        '
        Me.txtAltezzaCamino.AcceptsReturn = True
        Me.txtAltezzaCamino.BackColor = System.Drawing.SystemColors.Window
        Me.txtAltezzaCamino.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAltezzaCamino.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAltezzaCamino.Location = New System.Drawing.Point(113, 21)
        Me.txtAltezzaCamino.MaxLength = 0
        Me.txtAltezzaCamino.Name = "txtAltezzaCamino"
        Me.txtAltezzaCamino.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAltezzaCamino.Size = New System.Drawing.Size(67, 20)
        Me.txtAltezzaCamino.TabIndex = 1
        '
        'lblStackHeight
        '
        Me.lblStackHeight.AutoSize = True
        Me.lblStackHeight.BackColor = System.Drawing.SystemColors.Control
        Me.lblStackHeight.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStackHeight.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStackHeight.Location = New System.Drawing.Point(8, 24)
        Me.lblStackHeight.Name = "lblStackHeight"
        Me.lblStackHeight.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStackHeight.Size = New System.Drawing.Size(67, 13)
        Me.lblStackHeight.TabIndex = 16
        Me.lblStackHeight.Text = "Stack height"
        '
        'btnInsert
        '
        Me.btnInsert.Image = CType(resources.GetObject("btnInsert.Image"), System.Drawing.Image)
        Me.btnInsert.Location = New System.Drawing.Point(12, 12)
        Me.btnInsert.Name = "btnInsert"
        Me.btnInsert.Size = New System.Drawing.Size(30, 30)
        Me.btnInsert.TabIndex = 27
        Me.btnInsert.UseVisualStyleBackColor = True
        '
        'btnOutput
        '
        Me.btnOutput.Image = CType(resources.GetObject("btnOutput.Image"), System.Drawing.Image)
        Me.btnOutput.Location = New System.Drawing.Point(309, 12)
        Me.btnOutput.Name = "btnOutput"
        Me.btnOutput.Size = New System.Drawing.Size(30, 30)
        Me.btnOutput.TabIndex = 28
        Me.btnOutput.UseVisualStyleBackColor = True
        '
        'btnChart
        '
        Me.btnChart.Image = CType(resources.GetObject("btnChart.Image"), System.Drawing.Image)
        Me.btnChart.Location = New System.Drawing.Point(405, 12)
        Me.btnChart.Name = "btnChart"
        Me.btnChart.Size = New System.Drawing.Size(30, 30)
        Me.btnChart.TabIndex = 29
        Me.btnChart.UseVisualStyleBackColor = True
        '
        'btnCalculate
        '
        Me.btnCalculate.Image = CType(resources.GetObject("btnCalculate.Image"), System.Drawing.Image)
        Me.btnCalculate.Location = New System.Drawing.Point(108, 12)
        Me.btnCalculate.Name = "btnCalculate"
        Me.btnCalculate.Size = New System.Drawing.Size(30, 30)
        Me.btnCalculate.TabIndex = 30
        Me.btnCalculate.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
        Me.btnClose.Location = New System.Drawing.Point(501, 12)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(30, 30)
        Me.btnClose.TabIndex = 31
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'chkFly
        '
        Me.chkFly.AutoSize = True
        Me.chkFly.Location = New System.Drawing.Point(204, 20)
        Me.chkFly.Name = "chkFly"
        Me.chkFly.Size = New System.Drawing.Size(39, 17)
        Me.chkFly.TabIndex = 33
        Me.chkFly.Text = "Fly"
        Me.chkFly.UseVisualStyleBackColor = True
        '
        'frmImpattoTermico
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(546, 398)
        Me.Controls.Add(Me.chkFly)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnCalculate)
        Me.Controls.Add(Me.btnChart)
        Me.Controls.Add(Me.btnOutput)
        Me.Controls.Add(Me.btnInsert)
        Me.Controls.Add(Me.grpTransmissivity)
        Me.Controls.Add(Me.grpEmission)
        Me.Controls.Add(Me.grpEnvironment)
        Me.Controls.Add(Me.grpDistances)
        Me.Controls.Add(Me.grpStack)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmImpattoTermico"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Thermal impact"
        Me.grpTransmissivity.ResumeLayout(False)
        Me.grpTransmissivity.PerformLayout()
        Me.grpEmission.ResumeLayout(False)
        Me.grpEmission.PerformLayout()
        Me.grpEnvironment.ResumeLayout(False)
        Me.grpEnvironment.PerformLayout()
        Me.grpDistances.ResumeLayout(False)
        Me.grpDistances.PerformLayout()
        Me.grpStack.ResumeLayout(False)
        Me.grpStack.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents lblStackHeightUnits As System.Windows.Forms.Label
    Public WithEvents lblWindDirectionUnits As System.Windows.Forms.Label
    Public WithEvents lblWindSpeedUnits As System.Windows.Forms.Label
    Friend WithEvents chkConstant As System.Windows.Forms.CheckBox
    Public WithEvents lblRelativeHumidityUnits As System.Windows.Forms.Label
    Public WithEvents lblTransmissivityUnits As System.Windows.Forms.Label
    Public WithEvents lblHeatReleasedUnits As System.Windows.Forms.Label
    Public WithEvents lblFractionRadiatedUnits As System.Windows.Forms.Label
    Public WithEvents lblFlameLengthUnits As System.Windows.Forms.Label
    Public WithEvents lblExitSpeedUnits As System.Windows.Forms.Label
    Public WithEvents lblInitialDistanceUnits As System.Windows.Forms.Label
    Public WithEvents lblCalculationStepUnits As System.Windows.Forms.Label
    Public WithEvents lblStepsNumberUnits As System.Windows.Forms.Label
    Friend WithEvents btnInsert As System.Windows.Forms.Button
    Public WithEvents lblAirTemperatureUnits As System.Windows.Forms.Label
    Public WithEvents lblAirTemperature As System.Windows.Forms.Label
    Public WithEvents txtAirTemperature As System.Windows.Forms.TextBox
    Public WithEvents txtExplosiveLimit As System.Windows.Forms.TextBox
    Public WithEvents lblExplosiveLimitUnits As System.Windows.Forms.Label
    Public WithEvents lblExplosiveLimit As System.Windows.Forms.Label
    Friend WithEvents btnOutput As System.Windows.Forms.Button
    Friend WithEvents btnChart As System.Windows.Forms.Button
    Friend WithEvents btnCalculate As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Public WithEvents txtStackDiameter As System.Windows.Forms.TextBox
    Public WithEvents lblStackDiameterUnits As System.Windows.Forms.Label
    Public WithEvents lblStackDiameter As System.Windows.Forms.Label
    Public WithEvents lblFlowingTemperature As System.Windows.Forms.Label
    Public WithEvents txtFlowingTemperature As System.Windows.Forms.TextBox
    Public WithEvents lblFlowingTemperatureUnits As System.Windows.Forms.Label
    Public WithEvents lblMolecularMass As System.Windows.Forms.Label
    Public WithEvents txtMolecularMass As System.Windows.Forms.TextBox
    Public WithEvents lblMolecularMassUnits As System.Windows.Forms.Label
    Public WithEvents lblCalculationHeight As System.Windows.Forms.Label
    Public WithEvents txtCalculationHeight As System.Windows.Forms.TextBox
    Public WithEvents lblCalculationHeightUnits As System.Windows.Forms.Label
    Friend WithEvents chkFly As System.Windows.Forms.CheckBox
#End Region
End Class

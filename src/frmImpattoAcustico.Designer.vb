<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Friend Class frmImpattoAcustico
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public WithEvents txtAltezzaCamino As TextBox
    Public WithEvents lblStackHeight As Label
    Public WithEvents grpStack As GroupBox
    Public WithEvents txtNPassi As TextBox
    Public WithEvents txtPassoCalcolo As TextBox
    Public WithEvents txtDistanzaIniziale As TextBox
    Public WithEvents lblInitialDistance As Label
    Public WithEvents grpDistances As GroupBox
    Public WithEvents txtRapportoCS As TextBox
    Public WithEvents txtPesoMolare As TextBox
    Public WithEvents lblRatioSpecificHeats As Label
    Public WithEvents lblMolecularWeight As Label
    Public WithEvents grpVapour As GroupBox
    Public WithEvents txtFlussoMassa As TextBox
    Public WithEvents txtTemperaturaVapore As TextBox
    Public WithEvents txtRapportoPressione As TextBox
    Public WithEvents lblFlowingTemperature As Label
    Public WithEvents lblFlowRate As Label
    Public WithEvents lblPressureRatio As Label
    Public WithEvents grpEmission As GroupBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmImpattoAcustico))
        Me.grpStack = New System.Windows.Forms.GroupBox()
        Me.lblStackHeightUnits = New System.Windows.Forms.Label()
        Me.txtAltezzaCamino = New System.Windows.Forms.TextBox()
        Me.lblStackHeight = New System.Windows.Forms.Label()
        Me.grpDistances = New System.Windows.Forms.GroupBox()
        Me.lblCalculationHeightUnits = New System.Windows.Forms.Label()
        Me.lblCalculationHeight = New System.Windows.Forms.Label()
        Me.txtCalculationHeight = New System.Windows.Forms.TextBox()
        Me.lblStepsNumberUnits = New System.Windows.Forms.Label()
        Me.lblStepsNumber = New System.Windows.Forms.Label()
        Me.lblCalculationStepUnits = New System.Windows.Forms.Label()
        Me.lblCalculationStep = New System.Windows.Forms.Label()
        Me.lblInitialDistanceUnits = New System.Windows.Forms.Label()
        Me.txtNPassi = New System.Windows.Forms.TextBox()
        Me.txtPassoCalcolo = New System.Windows.Forms.TextBox()
        Me.txtDistanzaIniziale = New System.Windows.Forms.TextBox()
        Me.lblInitialDistance = New System.Windows.Forms.Label()
        Me.grpVapour = New System.Windows.Forms.GroupBox()
        Me.lblRatioSpecificHeatsUnits = New System.Windows.Forms.Label()
        Me.lblMolecularWeightUnits = New System.Windows.Forms.Label()
        Me.txtRapportoCS = New System.Windows.Forms.TextBox()
        Me.txtPesoMolare = New System.Windows.Forms.TextBox()
        Me.lblRatioSpecificHeats = New System.Windows.Forms.Label()
        Me.lblMolecularWeight = New System.Windows.Forms.Label()
        Me.grpEmission = New System.Windows.Forms.GroupBox()
        Me.lblPressureRatioUnits = New System.Windows.Forms.Label()
        Me.lblFlowingTemperatureUnits = New System.Windows.Forms.Label()
        Me.lblFlowRateUnits = New System.Windows.Forms.Label()
        Me.txtFlussoMassa = New System.Windows.Forms.TextBox()
        Me.txtTemperaturaVapore = New System.Windows.Forms.TextBox()
        Me.txtRapportoPressione = New System.Windows.Forms.TextBox()
        Me.lblFlowingTemperature = New System.Windows.Forms.Label()
        Me.lblFlowRate = New System.Windows.Forms.Label()
        Me.lblPressureRatio = New System.Windows.Forms.Label()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnCalculate = New System.Windows.Forms.Button()
        Me.btnChart = New System.Windows.Forms.Button()
        Me.btnOutput = New System.Windows.Forms.Button()
        Me.btnInsert = New System.Windows.Forms.Button()
        Me.chkFly = New System.Windows.Forms.CheckBox()
        Me.grpStack.SuspendLayout()
        Me.grpDistances.SuspendLayout()
        Me.grpVapour.SuspendLayout()
        Me.grpEmission.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpStack
        '
        Me.grpStack.BackColor = System.Drawing.SystemColors.Control
        Me.grpStack.Controls.Add(Me.lblStackHeightUnits)
        Me.grpStack.Controls.Add(Me.txtAltezzaCamino)
        Me.grpStack.Controls.Add(Me.lblStackHeight)
        Me.grpStack.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpStack.Location = New System.Drawing.Point(12, 118)
        Me.grpStack.Name = "grpStack"
        Me.grpStack.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.grpStack.Size = New System.Drawing.Size(284, 49)
        Me.grpStack.TabIndex = 18
        Me.grpStack.TabStop = False
        Me.grpStack.Text = "Stack"
        '
        'lblStackHeightUnits
        '
        Me.lblStackHeightUnits.AutoSize = True
        Me.lblStackHeightUnits.BackColor = System.Drawing.SystemColors.Control
        Me.lblStackHeightUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStackHeightUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStackHeightUnits.Location = New System.Drawing.Point(217, 22)
        Me.lblStackHeightUnits.Name = "lblStackHeightUnits"
        Me.lblStackHeightUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStackHeightUnits.Size = New System.Drawing.Size(15, 13)
        Me.lblStackHeightUnits.TabIndex = 20
        Me.lblStackHeightUnits.Text = "m"
        '
        'txtAltezzaCamino
        '
        Me.txtAltezzaCamino.AcceptsReturn = True
        Me.txtAltezzaCamino.BackColor = System.Drawing.SystemColors.Window
        Me.txtAltezzaCamino.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAltezzaCamino.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAltezzaCamino.Location = New System.Drawing.Point(144, 19)
        Me.txtAltezzaCamino.MaxLength = 0
        Me.txtAltezzaCamino.Name = "txtAltezzaCamino"
        Me.txtAltezzaCamino.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAltezzaCamino.Size = New System.Drawing.Size(67, 20)
        Me.txtAltezzaCamino.TabIndex = 7
        '
        'lblStackHeight
        '
        Me.lblStackHeight.AutoSize = True
        Me.lblStackHeight.BackColor = System.Drawing.SystemColors.Control
        Me.lblStackHeight.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStackHeight.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStackHeight.Location = New System.Drawing.Point(16, 22)
        Me.lblStackHeight.Name = "lblStackHeight"
        Me.lblStackHeight.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStackHeight.Size = New System.Drawing.Size(67, 13)
        Me.lblStackHeight.TabIndex = 19
        Me.lblStackHeight.Text = "Stack height"
        '
        'grpDistances
        '
        Me.grpDistances.BackColor = System.Drawing.SystemColors.Control
        Me.grpDistances.Controls.Add(Me.lblCalculationHeightUnits)
        Me.grpDistances.Controls.Add(Me.lblCalculationHeight)
        Me.grpDistances.Controls.Add(Me.txtCalculationHeight)
        Me.grpDistances.Controls.Add(Me.lblStepsNumberUnits)
        Me.grpDistances.Controls.Add(Me.lblStepsNumber)
        Me.grpDistances.Controls.Add(Me.lblCalculationStepUnits)
        Me.grpDistances.Controls.Add(Me.lblCalculationStep)
        Me.grpDistances.Controls.Add(Me.lblInitialDistanceUnits)
        Me.grpDistances.Controls.Add(Me.txtNPassi)
        Me.grpDistances.Controls.Add(Me.txtPassoCalcolo)
        Me.grpDistances.Controls.Add(Me.txtDistanzaIniziale)
        Me.grpDistances.Controls.Add(Me.lblInitialDistance)
        Me.grpDistances.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpDistances.Location = New System.Drawing.Point(12, 259)
        Me.grpDistances.Name = "grpDistances"
        Me.grpDistances.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.grpDistances.Size = New System.Drawing.Size(284, 134)
        Me.grpDistances.TabIndex = 15
        Me.grpDistances.TabStop = False
        Me.grpDistances.Text = "Impact distances from the flare stack axis"
        '
        'lblCalculationHeightUnits
        '
        Me.lblCalculationHeightUnits.AutoSize = True
        Me.lblCalculationHeightUnits.BackColor = System.Drawing.SystemColors.Control
        Me.lblCalculationHeightUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCalculationHeightUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCalculationHeightUnits.Location = New System.Drawing.Point(217, 105)
        Me.lblCalculationHeightUnits.Name = "lblCalculationHeightUnits"
        Me.lblCalculationHeightUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCalculationHeightUnits.Size = New System.Drawing.Size(15, 13)
        Me.lblCalculationHeightUnits.TabIndex = 40
        Me.lblCalculationHeightUnits.Text = "m"
        '
        'lblCalculationHeight
        '
        Me.lblCalculationHeight.AutoSize = True
        Me.lblCalculationHeight.BackColor = System.Drawing.SystemColors.Control
        Me.lblCalculationHeight.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCalculationHeight.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCalculationHeight.Location = New System.Drawing.Point(16, 105)
        Me.lblCalculationHeight.Name = "lblCalculationHeight"
        Me.lblCalculationHeight.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCalculationHeight.Size = New System.Drawing.Size(91, 13)
        Me.lblCalculationHeight.TabIndex = 39
        Me.lblCalculationHeight.Text = "Calculation height"
        '
        'txtCalculationHeight
        '
        Me.txtCalculationHeight.AcceptsReturn = True
        Me.txtCalculationHeight.BackColor = System.Drawing.SystemColors.Window
        Me.txtCalculationHeight.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCalculationHeight.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCalculationHeight.Location = New System.Drawing.Point(144, 102)
        Me.txtCalculationHeight.MaxLength = 0
        Me.txtCalculationHeight.Name = "txtCalculationHeight"
        Me.txtCalculationHeight.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCalculationHeight.Size = New System.Drawing.Size(67, 20)
        Me.txtCalculationHeight.TabIndex = 38
        '
        'lblStepsNumberUnits
        '
        Me.lblStepsNumberUnits.AutoSize = True
        Me.lblStepsNumberUnits.BackColor = System.Drawing.SystemColors.Control
        Me.lblStepsNumberUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStepsNumberUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStepsNumberUnits.Location = New System.Drawing.Point(217, 79)
        Me.lblStepsNumberUnits.Name = "lblStepsNumberUnits"
        Me.lblStepsNumberUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStepsNumberUnits.Size = New System.Drawing.Size(10, 13)
        Me.lblStepsNumberUnits.TabIndex = 37
        Me.lblStepsNumberUnits.Text = "-"
        '
        'lblStepsNumber
        '
        Me.lblStepsNumber.AutoSize = True
        Me.lblStepsNumber.BackColor = System.Drawing.SystemColors.Control
        Me.lblStepsNumber.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStepsNumber.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStepsNumber.Location = New System.Drawing.Point(16, 79)
        Me.lblStepsNumber.Name = "lblStepsNumber"
        Me.lblStepsNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStepsNumber.Size = New System.Drawing.Size(84, 13)
        Me.lblStepsNumber.TabIndex = 36
        Me.lblStepsNumber.Text = "Number of steps"
        '
        'lblCalculationStepUnits
        '
        Me.lblCalculationStepUnits.AutoSize = True
        Me.lblCalculationStepUnits.BackColor = System.Drawing.SystemColors.Control
        Me.lblCalculationStepUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCalculationStepUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCalculationStepUnits.Location = New System.Drawing.Point(217, 53)
        Me.lblCalculationStepUnits.Name = "lblCalculationStepUnits"
        Me.lblCalculationStepUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCalculationStepUnits.Size = New System.Drawing.Size(15, 13)
        Me.lblCalculationStepUnits.TabIndex = 35
        Me.lblCalculationStepUnits.Text = "m"
        '
        'lblCalculationStep
        '
        Me.lblCalculationStep.AutoSize = True
        Me.lblCalculationStep.BackColor = System.Drawing.SystemColors.Control
        Me.lblCalculationStep.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCalculationStep.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCalculationStep.Location = New System.Drawing.Point(16, 53)
        Me.lblCalculationStep.Name = "lblCalculationStep"
        Me.lblCalculationStep.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCalculationStep.Size = New System.Drawing.Size(82, 13)
        Me.lblCalculationStep.TabIndex = 32
        Me.lblCalculationStep.Text = "Calculation step"
        '
        'lblInitialDistanceUnits
        '
        Me.lblInitialDistanceUnits.AutoSize = True
        Me.lblInitialDistanceUnits.BackColor = System.Drawing.SystemColors.Control
        Me.lblInitialDistanceUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInitialDistanceUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInitialDistanceUnits.Location = New System.Drawing.Point(217, 27)
        Me.lblInitialDistanceUnits.Name = "lblInitialDistanceUnits"
        Me.lblInitialDistanceUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInitialDistanceUnits.Size = New System.Drawing.Size(15, 13)
        Me.lblInitialDistanceUnits.TabIndex = 24
        Me.lblInitialDistanceUnits.Text = "m"
        '
        'txtNPassi
        '
        Me.txtNPassi.AcceptsReturn = True
        Me.txtNPassi.BackColor = System.Drawing.SystemColors.Window
        Me.txtNPassi.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNPassi.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNPassi.Location = New System.Drawing.Point(144, 76)
        Me.txtNPassi.MaxLength = 0
        Me.txtNPassi.Name = "txtNPassi"
        Me.txtNPassi.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNPassi.Size = New System.Drawing.Size(67, 20)
        Me.txtNPassi.TabIndex = 6
        '
        'txtPassoCalcolo
        '
        Me.txtPassoCalcolo.AcceptsReturn = True
        Me.txtPassoCalcolo.BackColor = System.Drawing.SystemColors.Window
        Me.txtPassoCalcolo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPassoCalcolo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPassoCalcolo.Location = New System.Drawing.Point(144, 50)
        Me.txtPassoCalcolo.MaxLength = 0
        Me.txtPassoCalcolo.Name = "txtPassoCalcolo"
        Me.txtPassoCalcolo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPassoCalcolo.Size = New System.Drawing.Size(67, 20)
        Me.txtPassoCalcolo.TabIndex = 5
        '
        'txtDistanzaIniziale
        '
        Me.txtDistanzaIniziale.AcceptsReturn = True
        Me.txtDistanzaIniziale.BackColor = System.Drawing.SystemColors.Window
        Me.txtDistanzaIniziale.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDistanzaIniziale.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDistanzaIniziale.Location = New System.Drawing.Point(144, 24)
        Me.txtDistanzaIniziale.MaxLength = 0
        Me.txtDistanzaIniziale.Name = "txtDistanzaIniziale"
        Me.txtDistanzaIniziale.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDistanzaIniziale.Size = New System.Drawing.Size(67, 20)
        Me.txtDistanzaIniziale.TabIndex = 4
        '
        'lblInitialDistance
        '
        Me.lblInitialDistance.AutoSize = True
        Me.lblInitialDistance.BackColor = System.Drawing.SystemColors.Control
        Me.lblInitialDistance.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInitialDistance.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInitialDistance.Location = New System.Drawing.Point(16, 27)
        Me.lblInitialDistance.Name = "lblInitialDistance"
        Me.lblInitialDistance.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInitialDistance.Size = New System.Drawing.Size(74, 13)
        Me.lblInitialDistance.TabIndex = 16
        Me.lblInitialDistance.Text = "Initial distance"
        '
        'grpVapour
        '
        Me.grpVapour.BackColor = System.Drawing.SystemColors.Control
        Me.grpVapour.Controls.Add(Me.lblRatioSpecificHeatsUnits)
        Me.grpVapour.Controls.Add(Me.lblMolecularWeightUnits)
        Me.grpVapour.Controls.Add(Me.txtRapportoCS)
        Me.grpVapour.Controls.Add(Me.txtPesoMolare)
        Me.grpVapour.Controls.Add(Me.lblRatioSpecificHeats)
        Me.grpVapour.Controls.Add(Me.lblMolecularWeight)
        Me.grpVapour.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpVapour.Location = New System.Drawing.Point(12, 181)
        Me.grpVapour.Name = "grpVapour"
        Me.grpVapour.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.grpVapour.Size = New System.Drawing.Size(284, 72)
        Me.grpVapour.TabIndex = 13
        Me.grpVapour.TabStop = False
        Me.grpVapour.Text = "Vapour"
        '
        'lblRatioSpecificHeatsUnits
        '
        Me.lblRatioSpecificHeatsUnits.AutoSize = True
        Me.lblRatioSpecificHeatsUnits.BackColor = System.Drawing.SystemColors.Control
        Me.lblRatioSpecificHeatsUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRatioSpecificHeatsUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRatioSpecificHeatsUnits.Location = New System.Drawing.Point(217, 45)
        Me.lblRatioSpecificHeatsUnits.Name = "lblRatioSpecificHeatsUnits"
        Me.lblRatioSpecificHeatsUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRatioSpecificHeatsUnits.Size = New System.Drawing.Size(10, 13)
        Me.lblRatioSpecificHeatsUnits.TabIndex = 22
        Me.lblRatioSpecificHeatsUnits.Text = "-"
        '
        'lblMolecularWeightUnits
        '
        Me.lblMolecularWeightUnits.AutoSize = True
        Me.lblMolecularWeightUnits.BackColor = System.Drawing.SystemColors.Control
        Me.lblMolecularWeightUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMolecularWeightUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMolecularWeightUnits.Location = New System.Drawing.Point(217, 19)
        Me.lblMolecularWeightUnits.Name = "lblMolecularWeightUnits"
        Me.lblMolecularWeightUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMolecularWeightUnits.Size = New System.Drawing.Size(10, 13)
        Me.lblMolecularWeightUnits.TabIndex = 21
        Me.lblMolecularWeightUnits.Text = "-"
        '
        'txtRapportoCS
        '
        Me.txtRapportoCS.AcceptsReturn = True
        Me.txtRapportoCS.BackColor = System.Drawing.SystemColors.Window
        Me.txtRapportoCS.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRapportoCS.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRapportoCS.Location = New System.Drawing.Point(144, 42)
        Me.txtRapportoCS.MaxLength = 0
        Me.txtRapportoCS.Name = "txtRapportoCS"
        Me.txtRapportoCS.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRapportoCS.Size = New System.Drawing.Size(67, 20)
        Me.txtRapportoCS.TabIndex = 9
        Me.txtRapportoCS.Text = "1"
        '
        'txtPesoMolare
        '
        Me.txtPesoMolare.AcceptsReturn = True
        Me.txtPesoMolare.BackColor = System.Drawing.SystemColors.Window
        Me.txtPesoMolare.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPesoMolare.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPesoMolare.Location = New System.Drawing.Point(144, 16)
        Me.txtPesoMolare.MaxLength = 0
        Me.txtPesoMolare.Name = "txtPesoMolare"
        Me.txtPesoMolare.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPesoMolare.Size = New System.Drawing.Size(67, 20)
        Me.txtPesoMolare.TabIndex = 8
        '
        'lblRatioSpecificHeats
        '
        Me.lblRatioSpecificHeats.AutoSize = True
        Me.lblRatioSpecificHeats.BackColor = System.Drawing.SystemColors.Control
        Me.lblRatioSpecificHeats.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRatioSpecificHeats.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRatioSpecificHeats.Location = New System.Drawing.Point(16, 45)
        Me.lblRatioSpecificHeats.Name = "lblRatioSpecificHeats"
        Me.lblRatioSpecificHeats.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRatioSpecificHeats.Size = New System.Drawing.Size(112, 13)
        Me.lblRatioSpecificHeats.TabIndex = 20
        Me.lblRatioSpecificHeats.Text = "Ratio of specific heats"
        '
        'lblMolecularWeight
        '
        Me.lblMolecularWeight.AutoSize = True
        Me.lblMolecularWeight.BackColor = System.Drawing.SystemColors.Control
        Me.lblMolecularWeight.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMolecularWeight.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMolecularWeight.Location = New System.Drawing.Point(16, 19)
        Me.lblMolecularWeight.Name = "lblMolecularWeight"
        Me.lblMolecularWeight.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMolecularWeight.Size = New System.Drawing.Size(87, 13)
        Me.lblMolecularWeight.TabIndex = 14
        Me.lblMolecularWeight.Text = "Molecular weight"
        '
        'grpEmission
        '
        Me.grpEmission.BackColor = System.Drawing.SystemColors.Control
        Me.grpEmission.Controls.Add(Me.lblPressureRatioUnits)
        Me.grpEmission.Controls.Add(Me.lblFlowingTemperatureUnits)
        Me.grpEmission.Controls.Add(Me.lblFlowRateUnits)
        Me.grpEmission.Controls.Add(Me.txtFlussoMassa)
        Me.grpEmission.Controls.Add(Me.txtTemperaturaVapore)
        Me.grpEmission.Controls.Add(Me.txtRapportoPressione)
        Me.grpEmission.Controls.Add(Me.lblFlowingTemperature)
        Me.grpEmission.Controls.Add(Me.lblFlowRate)
        Me.grpEmission.Controls.Add(Me.lblPressureRatio)
        Me.grpEmission.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpEmission.Location = New System.Drawing.Point(12, 15)
        Me.grpEmission.Name = "grpEmission"
        Me.grpEmission.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.grpEmission.Size = New System.Drawing.Size(284, 97)
        Me.grpEmission.TabIndex = 0
        Me.grpEmission.TabStop = False
        Me.grpEmission.Text = "Emission"
        '
        'lblPressureRatioUnits
        '
        Me.lblPressureRatioUnits.AutoSize = True
        Me.lblPressureRatioUnits.BackColor = System.Drawing.SystemColors.Control
        Me.lblPressureRatioUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPressureRatioUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPressureRatioUnits.Location = New System.Drawing.Point(217, 71)
        Me.lblPressureRatioUnits.Name = "lblPressureRatioUnits"
        Me.lblPressureRatioUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPressureRatioUnits.Size = New System.Drawing.Size(10, 13)
        Me.lblPressureRatioUnits.TabIndex = 25
        Me.lblPressureRatioUnits.Text = "-"
        '
        'lblFlowingTemperatureUnits
        '
        Me.lblFlowingTemperatureUnits.AutoSize = True
        Me.lblFlowingTemperatureUnits.BackColor = System.Drawing.SystemColors.Control
        Me.lblFlowingTemperatureUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFlowingTemperatureUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFlowingTemperatureUnits.Location = New System.Drawing.Point(217, 45)
        Me.lblFlowingTemperatureUnits.Name = "lblFlowingTemperatureUnits"
        Me.lblFlowingTemperatureUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFlowingTemperatureUnits.Size = New System.Drawing.Size(14, 13)
        Me.lblFlowingTemperatureUnits.TabIndex = 24
        Me.lblFlowingTemperatureUnits.Text = "K"
        '
        'lblFlowRateUnits
        '
        Me.lblFlowRateUnits.AutoSize = True
        Me.lblFlowRateUnits.BackColor = System.Drawing.SystemColors.Control
        Me.lblFlowRateUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFlowRateUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFlowRateUnits.Location = New System.Drawing.Point(217, 19)
        Me.lblFlowRateUnits.Name = "lblFlowRateUnits"
        Me.lblFlowRateUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFlowRateUnits.Size = New System.Drawing.Size(30, 13)
        Me.lblFlowRateUnits.TabIndex = 23
        Me.lblFlowRateUnits.Text = "kg/h"
        '
        'txtFlussoMassa
        '
        Me.txtFlussoMassa.AcceptsReturn = True
        Me.txtFlussoMassa.BackColor = System.Drawing.SystemColors.Window
        Me.txtFlussoMassa.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFlussoMassa.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFlussoMassa.Location = New System.Drawing.Point(144, 16)
        Me.txtFlussoMassa.MaxLength = 0
        Me.txtFlussoMassa.Name = "txtFlussoMassa"
        Me.txtFlussoMassa.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFlussoMassa.Size = New System.Drawing.Size(67, 20)
        Me.txtFlussoMassa.TabIndex = 1
        '
        'txtTemperaturaVapore
        '
        Me.txtTemperaturaVapore.AcceptsReturn = True
        Me.txtTemperaturaVapore.BackColor = System.Drawing.SystemColors.Window
        Me.txtTemperaturaVapore.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTemperaturaVapore.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTemperaturaVapore.Location = New System.Drawing.Point(144, 42)
        Me.txtTemperaturaVapore.MaxLength = 0
        Me.txtTemperaturaVapore.Name = "txtTemperaturaVapore"
        Me.txtTemperaturaVapore.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTemperaturaVapore.Size = New System.Drawing.Size(67, 20)
        Me.txtTemperaturaVapore.TabIndex = 2
        '
        'txtRapportoPressione
        '
        Me.txtRapportoPressione.AcceptsReturn = True
        Me.txtRapportoPressione.BackColor = System.Drawing.SystemColors.Window
        Me.txtRapportoPressione.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRapportoPressione.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRapportoPressione.Location = New System.Drawing.Point(144, 68)
        Me.txtRapportoPressione.MaxLength = 0
        Me.txtRapportoPressione.Name = "txtRapportoPressione"
        Me.txtRapportoPressione.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRapportoPressione.Size = New System.Drawing.Size(67, 20)
        Me.txtRapportoPressione.TabIndex = 3
        '
        'lblFlowingTemperature
        '
        Me.lblFlowingTemperature.AutoSize = True
        Me.lblFlowingTemperature.BackColor = System.Drawing.SystemColors.Control
        Me.lblFlowingTemperature.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFlowingTemperature.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFlowingTemperature.Location = New System.Drawing.Point(16, 45)
        Me.lblFlowingTemperature.Name = "lblFlowingTemperature"
        Me.lblFlowingTemperature.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFlowingTemperature.Size = New System.Drawing.Size(102, 13)
        Me.lblFlowingTemperature.TabIndex = 22
        Me.lblFlowingTemperature.Text = "Flowing temperature"
        '
        'lblFlowRate
        '
        Me.lblFlowRate.AutoSize = True
        Me.lblFlowRate.BackColor = System.Drawing.SystemColors.Control
        Me.lblFlowRate.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFlowRate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFlowRate.Location = New System.Drawing.Point(16, 19)
        Me.lblFlowRate.Name = "lblFlowRate"
        Me.lblFlowRate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFlowRate.Size = New System.Drawing.Size(50, 13)
        Me.lblFlowRate.TabIndex = 21
        Me.lblFlowRate.Text = "Flow rate"
        '
        'lblPressureRatio
        '
        Me.lblPressureRatio.AutoSize = True
        Me.lblPressureRatio.BackColor = System.Drawing.SystemColors.Control
        Me.lblPressureRatio.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPressureRatio.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPressureRatio.Location = New System.Drawing.Point(16, 71)
        Me.lblPressureRatio.Name = "lblPressureRatio"
        Me.lblPressureRatio.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPressureRatio.Size = New System.Drawing.Size(71, 13)
        Me.lblPressureRatio.TabIndex = 12
        Me.lblPressureRatio.Text = "Pressure ratio"
        '
        'btnClose
        '
        Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
        Me.btnClose.Location = New System.Drawing.Point(314, 362)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(30, 30)
        Me.btnClose.TabIndex = 32
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnCalculate
        '
        Me.btnCalculate.Image = CType(resources.GetObject("btnCalculate.Image"), System.Drawing.Image)
        Me.btnCalculate.Location = New System.Drawing.Point(314, 87)
        Me.btnCalculate.Name = "btnCalculate"
        Me.btnCalculate.Size = New System.Drawing.Size(30, 30)
        Me.btnCalculate.TabIndex = 33
        Me.btnCalculate.UseVisualStyleBackColor = True
        '
        'btnChart
        '
        Me.btnChart.Image = CType(resources.GetObject("btnChart.Image"), System.Drawing.Image)
        Me.btnChart.Location = New System.Drawing.Point(314, 290)
        Me.btnChart.Name = "btnChart"
        Me.btnChart.Size = New System.Drawing.Size(30, 30)
        Me.btnChart.TabIndex = 35
        Me.btnChart.UseVisualStyleBackColor = True
        '
        'btnOutput
        '
        Me.btnOutput.Image = CType(resources.GetObject("btnOutput.Image"), System.Drawing.Image)
        Me.btnOutput.Location = New System.Drawing.Point(314, 218)
        Me.btnOutput.Name = "btnOutput"
        Me.btnOutput.Size = New System.Drawing.Size(30, 30)
        Me.btnOutput.TabIndex = 34
        Me.btnOutput.UseVisualStyleBackColor = True
        '
        'btnInsert
        '
        Me.btnInsert.Image = CType(resources.GetObject("btnInsert.Image"), System.Drawing.Image)
        Me.btnInsert.Location = New System.Drawing.Point(314, 15)
        Me.btnInsert.Name = "btnInsert"
        Me.btnInsert.Size = New System.Drawing.Size(30, 30)
        Me.btnInsert.TabIndex = 37
        Me.btnInsert.UseVisualStyleBackColor = True
        '
        'chkFly
        '
        Me.chkFly.AutoSize = True
        Me.chkFly.Location = New System.Drawing.Point(314, 159)
        Me.chkFly.Name = "chkFly"
        Me.chkFly.Size = New System.Drawing.Size(39, 17)
        Me.chkFly.TabIndex = 38
        Me.chkFly.Text = "Fly"
        Me.chkFly.UseVisualStyleBackColor = True
        '
        'frmImpattoAcustico
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(365, 404)
        Me.Controls.Add(Me.chkFly)
        Me.Controls.Add(Me.btnInsert)
        Me.Controls.Add(Me.btnChart)
        Me.Controls.Add(Me.btnOutput)
        Me.Controls.Add(Me.btnCalculate)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.grpStack)
        Me.Controls.Add(Me.grpDistances)
        Me.Controls.Add(Me.grpVapour)
        Me.Controls.Add(Me.grpEmission)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmImpattoAcustico"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Acoustic impact"
        Me.grpStack.ResumeLayout(False)
        Me.grpStack.PerformLayout()
        Me.grpDistances.ResumeLayout(False)
        Me.grpDistances.PerformLayout()
        Me.grpVapour.ResumeLayout(False)
        Me.grpVapour.PerformLayout()
        Me.grpEmission.ResumeLayout(False)
        Me.grpEmission.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents lblFlowRateUnits As Label
    Public WithEvents lblFlowingTemperatureUnits As Label
    Public WithEvents lblPressureRatioUnits As Label
    Public WithEvents lblStackHeightUnits As Label
    Public WithEvents lblMolecularWeightUnits As Label
    Public WithEvents lblRatioSpecificHeatsUnits As Label
    Public WithEvents lblInitialDistanceUnits As Label
    Public WithEvents lblCalculationStep As Label
    Public WithEvents lblCalculationStepUnits As Label
    Public WithEvents lblStepsNumber As Label
    Public WithEvents lblStepsNumberUnits As Label
    Friend WithEvents btnClose As Button
    Friend WithEvents btnCalculate As Button
    Friend WithEvents btnChart As Button
    Friend WithEvents btnOutput As Button
    Friend WithEvents btnInsert As Button
    Public WithEvents lblCalculationHeightUnits As Label
    Public WithEvents lblCalculationHeight As Label
    Public WithEvents txtCalculationHeight As TextBox
    Friend WithEvents chkFly As CheckBox
End Class

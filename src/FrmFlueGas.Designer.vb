<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFlueGas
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
    'Può essere modificata usando Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFlueGas))
        Me.grpStreamComposition = New System.Windows.Forms.GroupBox
        Me.lblTotalAmountValue = New System.Windows.Forms.Label
        Me.lblTotalAmount = New System.Windows.Forms.Label
        Me.lstViewStream = New System.Windows.Forms.ListView
        Me.btnAdd = New System.Windows.Forms.Button
        Me.lblSubstance = New System.Windows.Forms.Label
        Me.cmbSubstance = New System.Windows.Forms.ComboBox
        Me.txtAmount = New System.Windows.Forms.TextBox
        Me.lblAmount = New System.Windows.Forms.Label
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnOk = New System.Windows.Forms.Button
        Me.lblMassFlowRate = New System.Windows.Forms.Label
        Me.txtMassFlowRate = New System.Windows.Forms.TextBox
        Me.lblMassFlowRateUnits = New System.Windows.Forms.Label
        Me.lblExcessAir = New System.Windows.Forms.Label
        Me.txtExcessAir = New System.Windows.Forms.TextBox
        Me.lblExcessAirUnits = New System.Windows.Forms.Label
        Me.lblO2Reference = New System.Windows.Forms.Label
        Me.txtO2Reference = New System.Windows.Forms.TextBox
        Me.lblO2ReferenceUnits = New System.Windows.Forms.Label
        Me.grpAirComposition = New System.Windows.Forms.GroupBox
        Me.chkUseEverywhere = New System.Windows.Forms.CheckBox
        Me.txtAirMolarWeight = New System.Windows.Forms.TextBox
        Me.lblAirMolarWeight = New System.Windows.Forms.Label
        Me.lblTotalAmountValueAir = New System.Windows.Forms.Label
        Me.lblTotalAmountAir = New System.Windows.Forms.Label
        Me.lstViewAir = New System.Windows.Forms.ListView
        Me.btnAddAir = New System.Windows.Forms.Button
        Me.lblSubstanceAir = New System.Windows.Forms.Label
        Me.cmbSubstanceAir = New System.Windows.Forms.ComboBox
        Me.txtAmountAir = New System.Windows.Forms.TextBox
        Me.lblAmountAir = New System.Windows.Forms.Label
        Me.lblSmoke = New System.Windows.Forms.Label
        Me.cmbSmoke = New System.Windows.Forms.ComboBox
        Me.grpVOC = New System.Windows.Forms.GroupBox
        Me.lblDestructionEfficiencyUnits = New System.Windows.Forms.Label
        Me.lblDestructionEfficiency = New System.Windows.Forms.Label
        Me.txtDestructionEfficiency = New System.Windows.Forms.TextBox
        Me.chkVOC_AP42 = New System.Windows.Forms.CheckBox
        Me.grpStreamParameters = New System.Windows.Forms.GroupBox
        Me.btnOutput = New System.Windows.Forms.Button
        Me.grpEffectiveStackParameters = New System.Windows.Forms.GroupBox
        Me.btnDefault = New System.Windows.Forms.Button
        Me.lblAmbientTemperatureUnits = New System.Windows.Forms.Label
        Me.lblStackVelocityUnits = New System.Windows.Forms.Label
        Me.lblStackTemperatureUnits = New System.Windows.Forms.Label
        Me.txtAmbientTemperature = New System.Windows.Forms.TextBox
        Me.lblAmbientTemperature = New System.Windows.Forms.Label
        Me.txtStackVelocity = New System.Windows.Forms.TextBox
        Me.lblStackVelocity = New System.Windows.Forms.Label
        Me.txtStackTemperature = New System.Windows.Forms.TextBox
        Me.lblStackTemperature = New System.Windows.Forms.Label
        Me.txtPercentLostRadiating = New System.Windows.Forms.TextBox
        Me.lblPercentLostRadiating = New System.Windows.Forms.Label
        Me.lblPercentLostRadiatingUnits = New System.Windows.Forms.Label
        Me.grpStreamComposition.SuspendLayout()
        Me.grpAirComposition.SuspendLayout()
        Me.grpVOC.SuspendLayout()
        Me.grpStreamParameters.SuspendLayout()
        Me.grpEffectiveStackParameters.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpStreamComposition
        '
        Me.grpStreamComposition.Controls.Add(Me.lblTotalAmountValue)
        Me.grpStreamComposition.Controls.Add(Me.lblTotalAmount)
        Me.grpStreamComposition.Controls.Add(Me.lstViewStream)
        Me.grpStreamComposition.Controls.Add(Me.btnAdd)
        Me.grpStreamComposition.Controls.Add(Me.lblSubstance)
        Me.grpStreamComposition.Controls.Add(Me.cmbSubstance)
        Me.grpStreamComposition.Controls.Add(Me.txtAmount)
        Me.grpStreamComposition.Controls.Add(Me.lblAmount)
        Me.grpStreamComposition.Location = New System.Drawing.Point(12, 12)
        Me.grpStreamComposition.Name = "grpStreamComposition"
        Me.grpStreamComposition.Size = New System.Drawing.Size(320, 633)
        Me.grpStreamComposition.TabIndex = 73
        Me.grpStreamComposition.TabStop = False
        Me.grpStreamComposition.Text = "Stream composition"
        '
        'lblTotalAmountValue
        '
        Me.lblTotalAmountValue.AutoSize = True
        Me.lblTotalAmountValue.Location = New System.Drawing.Point(101, 606)
        Me.lblTotalAmountValue.Name = "lblTotalAmountValue"
        Me.lblTotalAmountValue.Size = New System.Drawing.Size(94, 13)
        Me.lblTotalAmountValue.TabIndex = 85
        Me.lblTotalAmountValue.Text = "TotalAmountValue"
        '
        'lblTotalAmount
        '
        Me.lblTotalAmount.AutoSize = True
        Me.lblTotalAmount.Location = New System.Drawing.Point(6, 606)
        Me.lblTotalAmount.Name = "lblTotalAmount"
        Me.lblTotalAmount.Size = New System.Drawing.Size(89, 13)
        Me.lblTotalAmount.TabIndex = 84
        Me.lblTotalAmount.Text = "Total amount (%):"
        '
        'lstViewStream
        '
        Me.lstViewStream.AllowColumnReorder = True
        Me.lstViewStream.FullRowSelect = True
        Me.lstViewStream.LabelEdit = True
        Me.lstViewStream.Location = New System.Drawing.Point(9, 67)
        Me.lstViewStream.Name = "lstViewStream"
        Me.lstViewStream.Size = New System.Drawing.Size(302, 536)
        Me.lstViewStream.TabIndex = 82
        Me.lstViewStream.UseCompatibleStateImageBehavior = False
        Me.lstViewStream.View = System.Windows.Forms.View.Details
        '
        'btnAdd
        '
        Me.btnAdd.Image = CType(resources.GetObject("btnAdd.Image"), System.Drawing.Image)
        Me.btnAdd.Location = New System.Drawing.Point(287, 37)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(24, 24)
        Me.btnAdd.TabIndex = 81
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'lblSubstance
        '
        Me.lblSubstance.AutoSize = True
        Me.lblSubstance.Location = New System.Drawing.Point(6, 22)
        Me.lblSubstance.Name = "lblSubstance"
        Me.lblSubstance.Size = New System.Drawing.Size(58, 13)
        Me.lblSubstance.TabIndex = 77
        Me.lblSubstance.Text = "Substance"
        '
        'cmbSubstance
        '
        Me.cmbSubstance.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSubstance.FormattingEnabled = True
        Me.cmbSubstance.Location = New System.Drawing.Point(9, 39)
        Me.cmbSubstance.Name = "cmbSubstance"
        Me.cmbSubstance.Size = New System.Drawing.Size(96, 21)
        Me.cmbSubstance.TabIndex = 69
        '
        'txtAmount
        '
        Me.txtAmount.Location = New System.Drawing.Point(140, 39)
        Me.txtAmount.Name = "txtAmount"
        Me.txtAmount.Size = New System.Drawing.Size(80, 20)
        Me.txtAmount.TabIndex = 66
        '
        'lblAmount
        '
        Me.lblAmount.AutoSize = True
        Me.lblAmount.Location = New System.Drawing.Point(137, 22)
        Me.lblAmount.Name = "lblAmount"
        Me.lblAmount.Size = New System.Drawing.Size(74, 13)
        Me.lblAmount.TabIndex = 65
        Me.lblAmount.Text = "Amount (%vol)"
        '
        'btnClose
        '
        Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
        Me.btnClose.Location = New System.Drawing.Point(338, 615)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(30, 30)
        Me.btnClose.TabIndex = 75
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnOk
        '
        Me.btnOk.Image = CType(resources.GetObject("btnOk.Image"), System.Drawing.Image)
        Me.btnOk.Location = New System.Drawing.Point(632, 615)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(30, 30)
        Me.btnOk.TabIndex = 74
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'lblMassFlowRate
        '
        Me.lblMassFlowRate.AutoSize = True
        Me.lblMassFlowRate.Location = New System.Drawing.Point(15, 52)
        Me.lblMassFlowRate.Name = "lblMassFlowRate"
        Me.lblMassFlowRate.Size = New System.Drawing.Size(75, 13)
        Me.lblMassFlowRate.TabIndex = 76
        Me.lblMassFlowRate.Text = "Mass flow rate"
        '
        'txtMassFlowRate
        '
        Me.txtMassFlowRate.Location = New System.Drawing.Point(110, 49)
        Me.txtMassFlowRate.Name = "txtMassFlowRate"
        Me.txtMassFlowRate.Size = New System.Drawing.Size(80, 20)
        Me.txtMassFlowRate.TabIndex = 77
        '
        'lblMassFlowRateUnits
        '
        Me.lblMassFlowRateUnits.AutoSize = True
        Me.lblMassFlowRateUnits.Location = New System.Drawing.Point(199, 52)
        Me.lblMassFlowRateUnits.Name = "lblMassFlowRateUnits"
        Me.lblMassFlowRateUnits.Size = New System.Drawing.Size(30, 13)
        Me.lblMassFlowRateUnits.TabIndex = 78
        Me.lblMassFlowRateUnits.Text = "kg/h"
        '
        'lblExcessAir
        '
        Me.lblExcessAir.AutoSize = True
        Me.lblExcessAir.Location = New System.Drawing.Point(15, 78)
        Me.lblExcessAir.Name = "lblExcessAir"
        Me.lblExcessAir.Size = New System.Drawing.Size(55, 13)
        Me.lblExcessAir.TabIndex = 79
        Me.lblExcessAir.Text = "Excess air"
        '
        'txtExcessAir
        '
        Me.txtExcessAir.Location = New System.Drawing.Point(110, 75)
        Me.txtExcessAir.Name = "txtExcessAir"
        Me.txtExcessAir.Size = New System.Drawing.Size(80, 20)
        Me.txtExcessAir.TabIndex = 80
        '
        'lblExcessAirUnits
        '
        Me.lblExcessAirUnits.AutoSize = True
        Me.lblExcessAirUnits.Location = New System.Drawing.Point(199, 78)
        Me.lblExcessAirUnits.Name = "lblExcessAirUnits"
        Me.lblExcessAirUnits.Size = New System.Drawing.Size(15, 13)
        Me.lblExcessAirUnits.TabIndex = 81
        Me.lblExcessAirUnits.Text = "%"
        '
        'lblO2Reference
        '
        Me.lblO2Reference.AutoSize = True
        Me.lblO2Reference.Location = New System.Drawing.Point(15, 104)
        Me.lblO2Reference.Name = "lblO2Reference"
        Me.lblO2Reference.Size = New System.Drawing.Size(69, 13)
        Me.lblO2Reference.TabIndex = 84
        Me.lblO2Reference.Text = "O2 reference"
        '
        'txtO2Reference
        '
        Me.txtO2Reference.Location = New System.Drawing.Point(110, 101)
        Me.txtO2Reference.Name = "txtO2Reference"
        Me.txtO2Reference.Size = New System.Drawing.Size(80, 20)
        Me.txtO2Reference.TabIndex = 85
        '
        'lblO2ReferenceUnits
        '
        Me.lblO2ReferenceUnits.AutoSize = True
        Me.lblO2ReferenceUnits.Location = New System.Drawing.Point(199, 104)
        Me.lblO2ReferenceUnits.Name = "lblO2ReferenceUnits"
        Me.lblO2ReferenceUnits.Size = New System.Drawing.Size(15, 13)
        Me.lblO2ReferenceUnits.TabIndex = 86
        Me.lblO2ReferenceUnits.Text = "%"
        '
        'grpAirComposition
        '
        Me.grpAirComposition.Controls.Add(Me.chkUseEverywhere)
        Me.grpAirComposition.Controls.Add(Me.txtAirMolarWeight)
        Me.grpAirComposition.Controls.Add(Me.lblAirMolarWeight)
        Me.grpAirComposition.Controls.Add(Me.lblTotalAmountValueAir)
        Me.grpAirComposition.Controls.Add(Me.lblTotalAmountAir)
        Me.grpAirComposition.Controls.Add(Me.lstViewAir)
        Me.grpAirComposition.Controls.Add(Me.btnAddAir)
        Me.grpAirComposition.Controls.Add(Me.lblSubstanceAir)
        Me.grpAirComposition.Controls.Add(Me.cmbSubstanceAir)
        Me.grpAirComposition.Controls.Add(Me.txtAmountAir)
        Me.grpAirComposition.Controls.Add(Me.lblAmountAir)
        Me.grpAirComposition.Location = New System.Drawing.Point(338, 12)
        Me.grpAirComposition.Name = "grpAirComposition"
        Me.grpAirComposition.Size = New System.Drawing.Size(324, 242)
        Me.grpAirComposition.TabIndex = 88
        Me.grpAirComposition.TabStop = False
        Me.grpAirComposition.Text = "Air composition"
        '
        'chkUseEverywhere
        '
        Me.chkUseEverywhere.AutoSize = True
        Me.chkUseEverywhere.Location = New System.Drawing.Point(211, 216)
        Me.chkUseEverywhere.Name = "chkUseEverywhere"
        Me.chkUseEverywhere.Size = New System.Drawing.Size(103, 17)
        Me.chkUseEverywhere.TabIndex = 98
        Me.chkUseEverywhere.Text = "Use everywhere"
        Me.chkUseEverywhere.UseVisualStyleBackColor = True
        '
        'txtAirMolarWeight
        '
        Me.txtAirMolarWeight.Location = New System.Drawing.Point(102, 214)
        Me.txtAirMolarWeight.Name = "txtAirMolarWeight"
        Me.txtAirMolarWeight.Size = New System.Drawing.Size(80, 20)
        Me.txtAirMolarWeight.TabIndex = 97
        '
        'lblAirMolarWeight
        '
        Me.lblAirMolarWeight.AutoSize = True
        Me.lblAirMolarWeight.Location = New System.Drawing.Point(6, 217)
        Me.lblAirMolarWeight.Name = "lblAirMolarWeight"
        Me.lblAirMolarWeight.Size = New System.Drawing.Size(84, 13)
        Me.lblAirMolarWeight.TabIndex = 96
        Me.lblAirMolarWeight.Text = "Air molar weight:"
        '
        'lblTotalAmountValueAir
        '
        Me.lblTotalAmountValueAir.AutoSize = True
        Me.lblTotalAmountValueAir.Location = New System.Drawing.Point(99, 190)
        Me.lblTotalAmountValueAir.Name = "lblTotalAmountValueAir"
        Me.lblTotalAmountValueAir.Size = New System.Drawing.Size(94, 13)
        Me.lblTotalAmountValueAir.TabIndex = 95
        Me.lblTotalAmountValueAir.Text = "TotalAmountValue"
        '
        'lblTotalAmountAir
        '
        Me.lblTotalAmountAir.AutoSize = True
        Me.lblTotalAmountAir.Location = New System.Drawing.Point(6, 190)
        Me.lblTotalAmountAir.Name = "lblTotalAmountAir"
        Me.lblTotalAmountAir.Size = New System.Drawing.Size(89, 13)
        Me.lblTotalAmountAir.TabIndex = 94
        Me.lblTotalAmountAir.Text = "Total amount (%):"
        '
        'lstViewAir
        '
        Me.lstViewAir.AllowColumnReorder = True
        Me.lstViewAir.FullRowSelect = True
        Me.lstViewAir.LabelEdit = True
        Me.lstViewAir.Location = New System.Drawing.Point(9, 67)
        Me.lstViewAir.Name = "lstViewAir"
        Me.lstViewAir.Size = New System.Drawing.Size(302, 120)
        Me.lstViewAir.TabIndex = 88
        Me.lstViewAir.UseCompatibleStateImageBehavior = False
        Me.lstViewAir.View = System.Windows.Forms.View.Details
        '
        'btnAddAir
        '
        Me.btnAddAir.Image = CType(resources.GetObject("btnAddAir.Image"), System.Drawing.Image)
        Me.btnAddAir.Location = New System.Drawing.Point(272, 37)
        Me.btnAddAir.Name = "btnAddAir"
        Me.btnAddAir.Size = New System.Drawing.Size(24, 24)
        Me.btnAddAir.TabIndex = 81
        Me.btnAddAir.UseVisualStyleBackColor = True
        '
        'lblSubstanceAir
        '
        Me.lblSubstanceAir.AutoSize = True
        Me.lblSubstanceAir.Location = New System.Drawing.Point(6, 22)
        Me.lblSubstanceAir.Name = "lblSubstanceAir"
        Me.lblSubstanceAir.Size = New System.Drawing.Size(58, 13)
        Me.lblSubstanceAir.TabIndex = 77
        Me.lblSubstanceAir.Text = "Substance"
        '
        'cmbSubstanceAir
        '
        Me.cmbSubstanceAir.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSubstanceAir.FormattingEnabled = True
        Me.cmbSubstanceAir.Location = New System.Drawing.Point(9, 39)
        Me.cmbSubstanceAir.Name = "cmbSubstanceAir"
        Me.cmbSubstanceAir.Size = New System.Drawing.Size(96, 21)
        Me.cmbSubstanceAir.TabIndex = 69
        '
        'txtAmountAir
        '
        Me.txtAmountAir.Location = New System.Drawing.Point(140, 39)
        Me.txtAmountAir.Name = "txtAmountAir"
        Me.txtAmountAir.Size = New System.Drawing.Size(80, 20)
        Me.txtAmountAir.TabIndex = 66
        '
        'lblAmountAir
        '
        Me.lblAmountAir.AutoSize = True
        Me.lblAmountAir.Location = New System.Drawing.Point(137, 22)
        Me.lblAmountAir.Name = "lblAmountAir"
        Me.lblAmountAir.Size = New System.Drawing.Size(74, 13)
        Me.lblAmountAir.TabIndex = 65
        Me.lblAmountAir.Text = "Amount (%vol)"
        '
        'lblSmoke
        '
        Me.lblSmoke.AutoSize = True
        Me.lblSmoke.Location = New System.Drawing.Point(6, 25)
        Me.lblSmoke.Name = "lblSmoke"
        Me.lblSmoke.Size = New System.Drawing.Size(95, 13)
        Me.lblSmoke.TabIndex = 94
        Me.lblSmoke.Text = "Flare smoking type"
        '
        'cmbSmoke
        '
        Me.cmbSmoke.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSmoke.FormattingEnabled = True
        Me.cmbSmoke.Location = New System.Drawing.Point(110, 22)
        Me.cmbSmoke.Name = "cmbSmoke"
        Me.cmbSmoke.Size = New System.Drawing.Size(119, 21)
        Me.cmbSmoke.TabIndex = 95
        '
        'grpVOC
        '
        Me.grpVOC.Controls.Add(Me.lblDestructionEfficiencyUnits)
        Me.grpVOC.Controls.Add(Me.lblDestructionEfficiency)
        Me.grpVOC.Controls.Add(Me.txtDestructionEfficiency)
        Me.grpVOC.Controls.Add(Me.chkVOC_AP42)
        Me.grpVOC.Location = New System.Drawing.Point(338, 260)
        Me.grpVOC.Name = "grpVOC"
        Me.grpVOC.Size = New System.Drawing.Size(324, 76)
        Me.grpVOC.TabIndex = 97
        Me.grpVOC.TabStop = False
        Me.grpVOC.Text = "VOC"
        '
        'lblDestructionEfficiencyUnits
        '
        Me.lblDestructionEfficiencyUnits.AutoSize = True
        Me.lblDestructionEfficiencyUnits.Location = New System.Drawing.Point(223, 48)
        Me.lblDestructionEfficiencyUnits.Name = "lblDestructionEfficiencyUnits"
        Me.lblDestructionEfficiencyUnits.Size = New System.Drawing.Size(15, 13)
        Me.lblDestructionEfficiencyUnits.TabIndex = 99
        Me.lblDestructionEfficiencyUnits.Text = "%"
        '
        'lblDestructionEfficiency
        '
        Me.lblDestructionEfficiency.AutoSize = True
        Me.lblDestructionEfficiency.Location = New System.Drawing.Point(13, 48)
        Me.lblDestructionEfficiency.Name = "lblDestructionEfficiency"
        Me.lblDestructionEfficiency.Size = New System.Drawing.Size(109, 13)
        Me.lblDestructionEfficiency.TabIndex = 98
        Me.lblDestructionEfficiency.Text = "Destruction efficiency"
        '
        'txtDestructionEfficiency
        '
        Me.txtDestructionEfficiency.Location = New System.Drawing.Point(137, 45)
        Me.txtDestructionEfficiency.Name = "txtDestructionEfficiency"
        Me.txtDestructionEfficiency.Size = New System.Drawing.Size(80, 20)
        Me.txtDestructionEfficiency.TabIndex = 97
        '
        'chkVOC_AP42
        '
        Me.chkVOC_AP42.AutoSize = True
        Me.chkVOC_AP42.Location = New System.Drawing.Point(16, 21)
        Me.chkVOC_AP42.Name = "chkVOC_AP42"
        Me.chkVOC_AP42.Size = New System.Drawing.Size(165, 17)
        Me.chkVOC_AP42.TabIndex = 0
        Me.chkVOC_AP42.Text = "Use the AP42 emission factor"
        Me.chkVOC_AP42.UseVisualStyleBackColor = True
        '
        'grpStreamParameters
        '
        Me.grpStreamParameters.Controls.Add(Me.cmbSmoke)
        Me.grpStreamParameters.Controls.Add(Me.lblMassFlowRate)
        Me.grpStreamParameters.Controls.Add(Me.txtMassFlowRate)
        Me.grpStreamParameters.Controls.Add(Me.lblSmoke)
        Me.grpStreamParameters.Controls.Add(Me.lblMassFlowRateUnits)
        Me.grpStreamParameters.Controls.Add(Me.lblExcessAir)
        Me.grpStreamParameters.Controls.Add(Me.lblO2ReferenceUnits)
        Me.grpStreamParameters.Controls.Add(Me.txtExcessAir)
        Me.grpStreamParameters.Controls.Add(Me.txtO2Reference)
        Me.grpStreamParameters.Controls.Add(Me.lblExcessAirUnits)
        Me.grpStreamParameters.Controls.Add(Me.lblO2Reference)
        Me.grpStreamParameters.Location = New System.Drawing.Point(338, 342)
        Me.grpStreamParameters.Name = "grpStreamParameters"
        Me.grpStreamParameters.Size = New System.Drawing.Size(324, 126)
        Me.grpStreamParameters.TabIndex = 98
        Me.grpStreamParameters.TabStop = False
        Me.grpStreamParameters.Text = "Stream parameters"
        '
        'btnOutput
        '
        Me.btnOutput.Image = CType(resources.GetObject("btnOutput.Image"), System.Drawing.Image)
        Me.btnOutput.Location = New System.Drawing.Point(485, 615)
        Me.btnOutput.Name = "btnOutput"
        Me.btnOutput.Size = New System.Drawing.Size(30, 30)
        Me.btnOutput.TabIndex = 99
        Me.btnOutput.UseVisualStyleBackColor = True
        '
        'grpEffectiveStackParameters
        '
        Me.grpEffectiveStackParameters.Controls.Add(Me.lblPercentLostRadiatingUnits)
        Me.grpEffectiveStackParameters.Controls.Add(Me.lblPercentLostRadiating)
        Me.grpEffectiveStackParameters.Controls.Add(Me.txtPercentLostRadiating)
        Me.grpEffectiveStackParameters.Controls.Add(Me.btnDefault)
        Me.grpEffectiveStackParameters.Controls.Add(Me.lblAmbientTemperatureUnits)
        Me.grpEffectiveStackParameters.Controls.Add(Me.lblStackVelocityUnits)
        Me.grpEffectiveStackParameters.Controls.Add(Me.lblStackTemperatureUnits)
        Me.grpEffectiveStackParameters.Controls.Add(Me.txtAmbientTemperature)
        Me.grpEffectiveStackParameters.Controls.Add(Me.lblAmbientTemperature)
        Me.grpEffectiveStackParameters.Controls.Add(Me.txtStackVelocity)
        Me.grpEffectiveStackParameters.Controls.Add(Me.lblStackVelocity)
        Me.grpEffectiveStackParameters.Controls.Add(Me.txtStackTemperature)
        Me.grpEffectiveStackParameters.Controls.Add(Me.lblStackTemperature)
        Me.grpEffectiveStackParameters.Location = New System.Drawing.Point(338, 474)
        Me.grpEffectiveStackParameters.Name = "grpEffectiveStackParameters"
        Me.grpEffectiveStackParameters.Size = New System.Drawing.Size(324, 132)
        Me.grpEffectiveStackParameters.TabIndex = 100
        Me.grpEffectiveStackParameters.TabStop = False
        Me.grpEffectiveStackParameters.Text = "Effective stack parameters"
        '
        'btnDefault
        '
        Me.btnDefault.Location = New System.Drawing.Point(267, 75)
        Me.btnDefault.Name = "btnDefault"
        Me.btnDefault.Size = New System.Drawing.Size(47, 47)
        Me.btnDefault.TabIndex = 94
        Me.btnDefault.Text = "Use default"
        Me.btnDefault.UseVisualStyleBackColor = True
        '
        'lblAmbientTemperatureUnits
        '
        Me.lblAmbientTemperatureUnits.AutoSize = True
        Me.lblAmbientTemperatureUnits.Location = New System.Drawing.Point(243, 79)
        Me.lblAmbientTemperatureUnits.Name = "lblAmbientTemperatureUnits"
        Me.lblAmbientTemperatureUnits.Size = New System.Drawing.Size(14, 13)
        Me.lblAmbientTemperatureUnits.TabIndex = 93
        Me.lblAmbientTemperatureUnits.Text = "K"
        '
        'lblStackVelocityUnits
        '
        Me.lblStackVelocityUnits.AutoSize = True
        Me.lblStackVelocityUnits.Location = New System.Drawing.Point(243, 53)
        Me.lblStackVelocityUnits.Name = "lblStackVelocityUnits"
        Me.lblStackVelocityUnits.Size = New System.Drawing.Size(25, 13)
        Me.lblStackVelocityUnits.TabIndex = 92
        Me.lblStackVelocityUnits.Text = "m/s"
        '
        'lblStackTemperatureUnits
        '
        Me.lblStackTemperatureUnits.AutoSize = True
        Me.lblStackTemperatureUnits.Location = New System.Drawing.Point(243, 27)
        Me.lblStackTemperatureUnits.Name = "lblStackTemperatureUnits"
        Me.lblStackTemperatureUnits.Size = New System.Drawing.Size(14, 13)
        Me.lblStackTemperatureUnits.TabIndex = 91
        Me.lblStackTemperatureUnits.Text = "K"
        '
        'txtAmbientTemperature
        '
        Me.txtAmbientTemperature.Location = New System.Drawing.Point(157, 76)
        Me.txtAmbientTemperature.Name = "txtAmbientTemperature"
        Me.txtAmbientTemperature.Size = New System.Drawing.Size(80, 20)
        Me.txtAmbientTemperature.TabIndex = 90
        '
        'lblAmbientTemperature
        '
        Me.lblAmbientTemperature.AutoSize = True
        Me.lblAmbientTemperature.Location = New System.Drawing.Point(13, 79)
        Me.lblAmbientTemperature.Name = "lblAmbientTemperature"
        Me.lblAmbientTemperature.Size = New System.Drawing.Size(104, 13)
        Me.lblAmbientTemperature.TabIndex = 89
        Me.lblAmbientTemperature.Text = "Ambient temperature"
        '
        'txtStackVelocity
        '
        Me.txtStackVelocity.Location = New System.Drawing.Point(157, 50)
        Me.txtStackVelocity.Name = "txtStackVelocity"
        Me.txtStackVelocity.Size = New System.Drawing.Size(80, 20)
        Me.txtStackVelocity.TabIndex = 88
        '
        'lblStackVelocity
        '
        Me.lblStackVelocity.AutoSize = True
        Me.lblStackVelocity.Location = New System.Drawing.Point(13, 53)
        Me.lblStackVelocity.Name = "lblStackVelocity"
        Me.lblStackVelocity.Size = New System.Drawing.Size(113, 13)
        Me.lblStackVelocity.TabIndex = 87
        Me.lblStackVelocity.Text = "Stack gas exit velocity"
        '
        'txtStackTemperature
        '
        Me.txtStackTemperature.Location = New System.Drawing.Point(157, 24)
        Me.txtStackTemperature.Name = "txtStackTemperature"
        Me.txtStackTemperature.Size = New System.Drawing.Size(80, 20)
        Me.txtStackTemperature.TabIndex = 86
        '
        'lblStackTemperature
        '
        Me.lblStackTemperature.AutoSize = True
        Me.lblStackTemperature.Location = New System.Drawing.Point(13, 27)
        Me.lblStackTemperature.Name = "lblStackTemperature"
        Me.lblStackTemperature.Size = New System.Drawing.Size(133, 13)
        Me.lblStackTemperature.TabIndex = 77
        Me.lblStackTemperature.Text = "Stack gas exit temperature"
        '
        'txtPercentLostRadiating
        '
        Me.txtPercentLostRadiating.Location = New System.Drawing.Point(157, 102)
        Me.txtPercentLostRadiating.Name = "txtPercentLostRadiating"
        Me.txtPercentLostRadiating.Size = New System.Drawing.Size(80, 20)
        Me.txtPercentLostRadiating.TabIndex = 95
        '
        'lblPercentLostRadiating
        '
        Me.lblPercentLostRadiating.AutoSize = True
        Me.lblPercentLostRadiating.Location = New System.Drawing.Point(13, 105)
        Me.lblPercentLostRadiating.Name = "lblPercentLostRadiating"
        Me.lblPercentLostRadiating.Size = New System.Drawing.Size(92, 13)
        Me.lblPercentLostRadiating.TabIndex = 96
        Me.lblPercentLostRadiating.Text = "Heat lost radiating"
        '
        'lblPercentLostRadiatingUnits
        '
        Me.lblPercentLostRadiatingUnits.AutoSize = True
        Me.lblPercentLostRadiatingUnits.Location = New System.Drawing.Point(243, 105)
        Me.lblPercentLostRadiatingUnits.Name = "lblPercentLostRadiatingUnits"
        Me.lblPercentLostRadiatingUnits.Size = New System.Drawing.Size(15, 13)
        Me.lblPercentLostRadiatingUnits.TabIndex = 97
        Me.lblPercentLostRadiatingUnits.Text = "%"
        '
        'frmFlueGas
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(677, 662)
        Me.Controls.Add(Me.grpEffectiveStackParameters)
        Me.Controls.Add(Me.btnOutput)
        Me.Controls.Add(Me.grpStreamParameters)
        Me.Controls.Add(Me.grpVOC)
        Me.Controls.Add(Me.grpAirComposition)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.grpStreamComposition)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFlueGas"
        Me.Text = "Flue gas"
        Me.grpStreamComposition.ResumeLayout(False)
        Me.grpStreamComposition.PerformLayout()
        Me.grpAirComposition.ResumeLayout(False)
        Me.grpAirComposition.PerformLayout()
        Me.grpVOC.ResumeLayout(False)
        Me.grpVOC.PerformLayout()
        Me.grpStreamParameters.ResumeLayout(False)
        Me.grpStreamParameters.PerformLayout()
        Me.grpEffectiveStackParameters.ResumeLayout(False)
        Me.grpEffectiveStackParameters.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpStreamComposition As System.Windows.Forms.GroupBox
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents lblSubstance As System.Windows.Forms.Label
    Friend WithEvents cmbSubstance As System.Windows.Forms.ComboBox
    Friend WithEvents txtAmount As System.Windows.Forms.TextBox
    Friend WithEvents lblAmount As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents lblMassFlowRate As System.Windows.Forms.Label
    Friend WithEvents txtMassFlowRate As System.Windows.Forms.TextBox
    Friend WithEvents lblMassFlowRateUnits As System.Windows.Forms.Label
    Friend WithEvents lblExcessAir As System.Windows.Forms.Label
    Friend WithEvents txtExcessAir As System.Windows.Forms.TextBox
    Friend WithEvents lblExcessAirUnits As System.Windows.Forms.Label
    Friend WithEvents lblO2Reference As System.Windows.Forms.Label
    Friend WithEvents txtO2Reference As System.Windows.Forms.TextBox
    Friend WithEvents lblO2ReferenceUnits As System.Windows.Forms.Label
    Friend WithEvents grpAirComposition As System.Windows.Forms.GroupBox
    Friend WithEvents btnAddAir As System.Windows.Forms.Button
    Friend WithEvents lblSubstanceAir As System.Windows.Forms.Label
    Friend WithEvents cmbSubstanceAir As System.Windows.Forms.ComboBox
    Friend WithEvents txtAmountAir As System.Windows.Forms.TextBox
    Friend WithEvents lblAmountAir As System.Windows.Forms.Label
    Friend WithEvents lblSmoke As System.Windows.Forms.Label
    Friend WithEvents cmbSmoke As System.Windows.Forms.ComboBox
    Friend WithEvents grpVOC As System.Windows.Forms.GroupBox
    Friend WithEvents lblDestructionEfficiencyUnits As System.Windows.Forms.Label
    Friend WithEvents lblDestructionEfficiency As System.Windows.Forms.Label
    Friend WithEvents txtDestructionEfficiency As System.Windows.Forms.TextBox
    Friend WithEvents chkVOC_AP42 As System.Windows.Forms.CheckBox
    Friend WithEvents lblTotalAmountValue As System.Windows.Forms.Label
    Friend WithEvents lblTotalAmount As System.Windows.Forms.Label
    Friend WithEvents lstViewStream As System.Windows.Forms.ListView
    Friend WithEvents chkUseEverywhere As System.Windows.Forms.CheckBox
    Friend WithEvents txtAirMolarWeight As System.Windows.Forms.TextBox
    Friend WithEvents lblAirMolarWeight As System.Windows.Forms.Label
    Friend WithEvents lblTotalAmountValueAir As System.Windows.Forms.Label
    Friend WithEvents lblTotalAmountAir As System.Windows.Forms.Label
    Friend WithEvents lstViewAir As System.Windows.Forms.ListView
    Friend WithEvents grpStreamParameters As System.Windows.Forms.GroupBox
    Friend WithEvents btnOutput As System.Windows.Forms.Button
    Friend WithEvents grpEffectiveStackParameters As System.Windows.Forms.GroupBox
    Friend WithEvents txtStackVelocity As System.Windows.Forms.TextBox
    Friend WithEvents lblStackVelocity As System.Windows.Forms.Label
    Friend WithEvents txtStackTemperature As System.Windows.Forms.TextBox
    Friend WithEvents lblStackTemperature As System.Windows.Forms.Label
    Friend WithEvents txtAmbientTemperature As System.Windows.Forms.TextBox
    Friend WithEvents lblAmbientTemperature As System.Windows.Forms.Label
    Friend WithEvents lblAmbientTemperatureUnits As System.Windows.Forms.Label
    Friend WithEvents lblStackVelocityUnits As System.Windows.Forms.Label
    Friend WithEvents lblStackTemperatureUnits As System.Windows.Forms.Label
    Friend WithEvents btnDefault As System.Windows.Forms.Button
    Friend WithEvents txtPercentLostRadiating As System.Windows.Forms.TextBox
    Friend WithEvents lblPercentLostRadiatingUnits As System.Windows.Forms.Label
    Friend WithEvents lblPercentLostRadiating As System.Windows.Forms.Label
End Class

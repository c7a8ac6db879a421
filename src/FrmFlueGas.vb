''' <summary>
''' This is the flue gas dialog. It edits the global Stream, air and effective stack inputs,
''' computes into FlueGas and EffectiveStackParameters, and writes a text report.
''' </summary>
Public Class frmFlueGas

    '*** Switch for the currently selected substance (stream)
    Private iSel As Integer = -1

    '*** Switch for the currently selected substance (air)
    Private iSelAir As Integer = -1

    '*** "Working" variables
    Private rO2_Needed As Single
    Private rO2_Missing As Single
    Private rO2_FromAir As Single
    Private rN2_FromAir As Single
    ''' <summary>
    ''' This is the ratio of the first two air entries' volume percents, multiplied by oxygen atoms
    ''' to give nitrogen atoms.
    ''' </summary>
    Private rN2O2_AirRatio As Single
    ''' <summary>
    ''' This is the SI copy of the fuel mass flow that all calculations use.
    ''' </summary>
    Private rMassFlowRate_SI As Single

    'Soot emission factors
    Private rSoot_EF() As Single = {-999, 0, 40, 177, 274}

    Private Sub frmFlueGas_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Initialise controls
        InitialiseControls()

    End Sub

    Private Sub InitialiseControls()

        'Tool tips
        Dim ToolTip1 As New ToolTip()
        ToolTip1.SetToolTip(Me.btnOk, "Calculate")
        ToolTip1.SetToolTip(Me.btnAdd, "Add/modify the amount")
        ToolTip1.SetToolTip(Me.btnClose, "Close the form")
        ToolTip1.Active = True

        '*** Stream composition
        '
        'listview
        Call InitialiseListView()
        Dim i As Integer
        cmbSubstance.Items.Clear()
        For i = 0 To iStreamSubstances - 1
            cmbSubstance.Items.Add(StreamSubstances(i).sName)
        Next i
        cmbSubstance.SelectedIndex = 0
        ' iSel serves both as the combo index and the list row. This holds because both are filled
        ' from StreamSubstances in the same order.
        iSel = 0
        '
        '*** Air composition
        '
        'listview
        Call InitialiseListViewAir()
        Dim rMolarWeight As Single = 0.0
        Dim j As Integer
        cmbSubstanceAir.Items.Clear()
        For j = 0 To iAirSubstances - 1
            cmbSubstanceAir.Items.Add(AirSubstances(j).sName)
            ' Air molar weight is the volume-weighted sum: 79% at 28 and 21% at 32 give 22.12 +
            ' 6.72 = 28.84.
            rMolarWeight = rMolarWeight + (AirSubstances(j).rMolarWeight * AirSubstances(j).rVolumePercent * 0.01)
        Next j
        cmbSubstanceAir.SelectedIndex = 0
        ' This is the same pairing of combo index and list row for the air table.
        iSelAir = 0
        ' The value is always derived from the air list and is never typed in.
        txtAirMolarWeight.ReadOnly = True
        txtAirMolarWeight.Text = rMolarWeight.ToString("f3")
        '
        '*** Flare smoking type
        cmbSmoke.Items.Clear()
        ' The item order must match the SmokingTypeEnum values. SelectedIndex is stored as
        ' Stream.SmokingType and later indexes rSoot_EF, and position 0 is the placeholder.
        cmbSmoke.Items.Add(SmokingTypeEnum.SelectType.ToString)
        cmbSmoke.Items.Add(SmokingTypeEnum.NonSmoking.ToString)
        cmbSmoke.Items.Add(SmokingTypeEnum.LightSmoking.ToString)
        cmbSmoke.Items.Add(SmokingTypeEnum.AverageSmoking.ToString)
        cmbSmoke.Items.Add(SmokingTypeEnum.HeavilySmoking.ToString)
        ' This assumes each enum value equals its item position above.
        cmbSmoke.SelectedIndex = Stream.SmokingType
        '
        'VOC destruction efficiency. Default value is AP-42, otherwise it can be specified
        chkVOC_AP42.Checked = Stream.bUseAP42_VOC
        ' Destruction efficiency is editable only when the AP42 factor is off.
        Call EnableTextField(txtDestructionEfficiency, Not Stream.bUseAP42_VOC)
        FillTextField(txtDestructionEfficiency, Stream.rVOCDestructionEfficiency)
        '
        '*** Stream parameters
        FillTextField(txtMassFlowRate, Stream.rMassFlowRate)
        FillTextField(txtExcessAir, Stream.rExcessAir)
        FillTextField(txtO2Reference, Stream.rReferenceO2)
        '
        '*** Effective stack parameters
        FillTextField(txtStackTemperature, EffectiveStackParameters.rStackTemperature)
        FillTextField(txtStackVelocity, EffectiveStackParameters.rStackVelocity)
        FillTextField(txtAmbientTemperature, EffectiveStackParameters.rAmbientTemperature)
        FillTextField(txtPercentLostRadiating, EffectiveStackParameters.rPercentLostRadiating)
        '
        '*** Last but not least
        btnOutput.Enabled = False

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click

        Me.Close()

    End Sub

    Private Sub cmbSubstance_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSubstance.SelectedIndexChanged

        iSel = cmbSubstance.SelectedIndex

    End Sub


    ''' <summary>
    ''' Row i always mirrors StreamSubstances(i). GetFuelGasStreamComposition and btnAdd_Click rely
    ''' on that order.
    ''' </summary>
    Private Sub InitialiseListView()

        Dim rTotal As Single = 0.0

        ' Set the view to show details.
        With lstViewStream
            .Items.Clear()
            .AllowColumnReorder = True
            .FullRowSelect = True
            .LabelEdit = False
            .View = View.Details
            .MultiSelect = False
            .GridLines = True
            .Anchor = System.Windows.Forms.AnchorStyles.None

            ' Create columns for the items and subitems.
            .Columns.Clear()
            .Columns.Add("Substance")
            .Columns.Add("Amount (%vol)")

            Dim i As Integer
            Dim lvItem As ListViewItem
            For i = 0 To iStreamSubstances - 1
                lvItem = New ListViewItem()
                lvItem.Text = StreamSubstances(i).sName
                ' Cells hold text that is parsed back with CSng in the current culture.
                lvItem.SubItems.Add(StreamSubstances(i).rVolumePercent.ToString)
                .Items.Add(lvItem)
                lvItem = Nothing
                rTotal = rTotal + StreamSubstances(i).rVolumePercent
            Next i
        End With

        'Write total value
        lblTotalAmountValue.Text = rTotal.ToString("f3")

    End Sub

    Private Sub lstViewStream_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstViewStream.SelectedIndexChanged

        ' While no row is selected, iSel stays on the substance shown in the combo.
        iSel = cmbSubstance.SelectedIndex

        If lstViewStream.SelectedIndices.Count > 0 Then

            iSel = lstViewStream.SelectedIndices(0)
            txtAmount.Text = lstViewStream.Items.Item(iSel).SubItems(1).Text
            ' Setting Text on the drop-down list selects the item by name, which fires its change
            ' handler and rewrites iSel from that item.
            cmbSubstance.Text = lstViewStream.Items.Item(iSel).Text

        End If

    End Sub

    ''' <summary>
    ''' This only edits the list cell. StreamSubstances is updated from the cells when Calculate is
    ''' pressed.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click

        If Not bCheckLevel() Then
            Exit Sub
        End If

        lstViewStream.Items.Item(iSel).SubItems(1).Text = txtAmount.Text

        'Sum total value
        Dim rTotal As Single = 0.0
        Dim i As Integer
        For i = 0 To iStreamSubstances - 1
            rTotal = rTotal + CSng(lstViewStream.Items.Item(i).SubItems(1).Text)
        Next i
        lblTotalAmountValue.Text = rTotal.ToString("f3")

        'Must sum up to 100
        If rTotal > 100 Then
            ' Red marks totals over 100, which Calculate refuses. Totals under 100 stay black
            ' because they can be accepted.
            lblTotalAmountValue.ForeColor = Color.Red
        Else
            lblTotalAmountValue.ForeColor = Color.Black
        End If

    End Sub

    ''' <summary>
    ''' The accepted amount range is [0,100].
    ''' </summary>
    Private Function bCheckLevel() As Boolean

        'default is false: makes it easy if faulty
        bCheckLevel = False

        'Check
        If Not IsValidDouble(txtAmount, _
            "Insert a numeric value for the amount [0,100].", _
            "Insert a numeric value for the amount [0,100].", _
            Nothing, 0, 0.0, 100.0, _
            "Insert a numeric value for the amount [0,100].") Then
            Exit Function
        End If

        bCheckLevel = True

    End Function

    Private Sub InitialiseListViewAir()

        Dim rTotal As Single = 0.0

        ' Set the view to show details.
        With lstViewAir
            .Items.Clear()
            .AllowColumnReorder = True
            .FullRowSelect = True
            .LabelEdit = False
            .View = View.Details
            .MultiSelect = False
            .GridLines = True
            .Anchor = System.Windows.Forms.AnchorStyles.None

            ' Create columns for the items and subitems.
            .Columns.Clear()
            .Columns.Add("Substance")
            .Columns.Add("Amount (%vol)")

            Dim i As Integer
            Dim lvItem As ListViewItem
            For i = 0 To iAirSubstances - 1
                lvItem = New ListViewItem()
                lvItem.Text = AirSubstances(i).sName
                lvItem.SubItems.Add(AirSubstances(i).rVolumePercent.ToString)
                .Items.Add(lvItem)
                lvItem = Nothing
                rTotal = rTotal + AirSubstances(i).rVolumePercent
            Next i
        End With

        'Write total value
        lblTotalAmountValueAir.Text = rTotal.ToString("f3")

    End Sub

    Private Sub lstViewAir_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstViewAir.SelectedIndexChanged

        iSelAir = cmbSubstanceAir.SelectedIndex

        If lstViewAir.SelectedIndices.Count > 0 Then

            iSelAir = lstViewAir.SelectedIndices(0)
            txtAmountAir.Text = lstViewAir.Items.Item(iSelAir).SubItems(1).Text
            cmbSubstanceAir.Text = lstViewAir.Items.Item(iSelAir).Text

        End If

    End Sub

    ''' <summary>
    ''' Air edits also recompute the displayed molar weight from the cell values, not from
    ''' AirSubstances percents.
    ''' </summary>
    Private Sub btnAddAir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddAir.Click

        If Not bCheckLevelAir() Then
            Exit Sub
        End If

        lstViewAir.Items.Item(iSelAir).SubItems(1).Text = txtAmountAir.Text

        'Update air molar weight
        Dim rTotal As Single = 0.0
        Dim rMolarWeight As Single = 0.0
        Dim i As Integer
        For i = 0 To iAirSubstances - 1
            rTotal = rTotal + CSng(lstViewAir.Items.Item(i).SubItems(1).Text)
            rMolarWeight = rMolarWeight + (AirSubstances(i).rMolarWeight * CSng(lstViewAir.Items.Item(i).SubItems(1).Text) * 0.01)
        Next i
        lblTotalAmountValueAir.Text = rTotal.ToString("f3")
        txtAirMolarWeight.Text = rMolarWeight.ToString("f3")

        'Must sum up to 100
        If rTotal <> 100 Then
            ' Air must total exactly 100; any other total is red.
            lblTotalAmountValueAir.ForeColor = Color.Red
        Else
            lblTotalAmountValueAir.ForeColor = Color.Black
        End If

    End Sub

    Private Function bCheckLevelAir() As Boolean

        'default is false: makes it easy if faulty
        bCheckLevelAir = False

        'Check
        If Not IsValidDouble(txtAmountAir, _
            "Insert a numeric value for the amount [0,100].", _
            "Insert a numeric value for the amount [0,100].", _
            Nothing, 0, 0.0, 100.0, _
            "Insert a numeric value for the amount [0,100].") Then
            Exit Function
        End If

        bCheckLevelAir = True

    End Function

    ''' <summary>
    ''' This KeyPress handler and the ones below filter keys through AccettaSoloNumeri. A zeroed
    ''' KeyAscii means the key is rejected and swallowed.
    ''' </summary>
    Private Sub txtAmount_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtAmount.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Call AccettaSoloNumeri(KeyAscii, txtAmount, False, True, False)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub

    Private Sub txtAmountAir_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtAmountAir.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Call AccettaSoloNumeri(KeyAscii, txtAmountAir, False, True, False)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub

    Private Sub txtMassFlowRate_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtMassFlowRate.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Call AccettaSoloNumeri(KeyAscii, txtMassFlowRate, False, True, False)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub

    Private Sub txtExcessAir_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtExcessAir.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Call AccettaSoloNumeri(KeyAscii, txtExcessAir, False, True, False)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub

    Private Sub txtO2Reference_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtO2Reference.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Call AccettaSoloNumeri(KeyAscii, txtO2Reference, False, True, False)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub

    Private Sub txtStackTemperature_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtStackTemperature.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Call AccettaSoloNumeri(KeyAscii, txtStackTemperature, False, True, False)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub

    Private Sub txtStackVelocity_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtStackVelocity.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Call AccettaSoloNumeri(KeyAscii, txtStackVelocity, False, True, False)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub

    Private Sub txtAmbientTemperature_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtAmbientTemperature.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Call AccettaSoloNumeri(KeyAscii, txtAmbientTemperature, False, True, False)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' The order is fixed: validate, copy inputs into Stream, take the SI flow, read both
    ''' compositions, compute, convert, then write. Every output is recomputed on each click, so the
    ''' in-place USC conversion never compounds.
    ''' </summary>
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click

        '=============================
        '*** Inserted values checks ***
        '=============================
        If Not bCheckMainInput() Then
            Exit Sub
        End If

        '=========================
        '*** Version 1.0 values ***
        '=========================
        '
        'Polulate variables
        With Stream
            ' These implicit String-to-Single conversions use the current culture. They rely on
            ' bCheckMainInput having accepted the same text.
            .rMassFlowRate = txtMassFlowRate.Text
            .rExcessAir = txtExcessAir.Text
            .rReferenceO2 = txtO2Reference.Text
            .SmokingType = cmbSmoke.SelectedIndex
            .bUseAP42_VOC = chkVOC_AP42.Checked
            If Not chkVOC_AP42.Checked Then
                .rVOCDestructionEfficiency = txtDestructionEfficiency.Text
            End If
        End With

        'At this point we need to transform input in SI
        With EffectiveStackParameters
            ' Temperatures, velocity and radiated percent are stored as entered; only the mass
            ' flow gets an SI copy.
            .rAmbientTemperature = txtAmbientTemperature.Text
            .rStackTemperature = txtStackTemperature.Text
            .rStackVelocity = txtStackVelocity.Text
            .rPercentLostRadiating = txtPercentLostRadiating.Text
        End With

        'First of all a backup copy of fuel gas mass flow rate is done in SI units
        If Options.Units = UnitsEnum.SI Then
            ' Stream.rMassFlowRate stays in the user's units, because the report prints it as an
            ' input value.
            Me.rMassFlowRate_SI = Stream.rMassFlowRate
        Else
            ' The table factor divides to reach SI. Transform2USC and btnDefault multiply by the
            ' same entries to go back.
            Me.rMassFlowRate_SI = Stream.rMassFlowRate / UnitsConversionTable(VariableUnitsTable(FlaresVariables.MassFlowRate.ToString))
        End If

        'Set air molar weight if allowed
        If chkUseEverywhere.Checked = True Then
            ' This overwrites the program-wide air molecular mass, and only when the box is
            ' checked.
            Options.rAirMolecularMass = txtAirMolarWeight.Text
        End If
        '
        '*** Amount ***
        'NOTE: we assume values are already verified
        Call GetFuelGasStreamComposition()
        '
        '*** Air ***
        'NOTE: we assume values are already verified
        Call GetAirComposition()
        '
        'To have air/O2 ratio
        Call GetFlueGasProperties()
        '
        'GetEffectiveStackParameters
        Call GetEffectiveStackParameters()

        ' If english unit have been selected, all dimensional output variables are converted into English Unit Systems (USC)
        If Options.Units = UnitsEnum.USC Then
            ' This must run after both calculations and before writing, because the report prints
            ' the converted fields.
            Call Transform2USC()
        End If

        'Write output file
        Dim sOutputFile As String = Options.sTemporaryFilesFolder & "FlueGasParameters.txt"
        ' The file name must match the one btnOutput_Click opens.
        Call WriteFlueGasParameters(sOutputFile)

        'Enable commands
        btnOutput.Enabled = True

        'Relase on screen output and enable commands
        FlueGas.bCalculated = True
        ' This runs after bCalculated is set, so the menu sees the new state.
        My.Forms.frmMenu.ManageMenuItems()

    End Sub

    ''' <summary>
    ''' Checks run in order, and the first failure stops with a message. The stack-above-ambient
    ''' comparison needs both temperatures parsed first.
    ''' </summary>
    Private Function bCheckMainInput() As Boolean

        'Default is false
        bCheckMainInput = False

        '
        '*** Input flow rate ***
        'checks: double IEEE
        If Not IsValidDouble(txtMassFlowRate, _
                "Insert a numeric value for the mass flow rate.", _
                "Insert a numeric value for the mass flow rate.", _
                Nothing, 0, Double.MinValue, Double.MaxValue, "") Then
            Exit Function
        End If
        '
        '*** Excess air ***
        If Not IsValidDouble(txtExcessAir, _
                "Insert a numeric value for the excess air.", _
                "Insert a numeric value for the excess air.", _
                Nothing, 0, Double.MinValue, Double.MaxValue, "") Then
            Exit Function
        End If

        '
        '*** O2 reference ***
        If Not IsValidDouble(txtO2Reference, _
                "Insert a numeric value for the reference oxygen.", _
                "Insert a numeric value for the reference oxygen.", _
                Nothing, 0, 0.0, 100.0, _
                "Insert a numeric value for the reference oxygen.") Then
            Exit Function
        End If
        '
        '*** Flare smoking type ***
        If cmbSmoke.SelectedIndex = 0 Then
            ' Index 0 is the SelectType placeholder. Letting it through would pick the -999 soot
            ' factor.
            MessageBox.Show("Select the flare smoking type.", sMsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Function
        End If
        '
        '*** VOC destruction efficiency ***
        If Not chkVOC_AP42.Checked AndAlso Not IsValidDouble(txtDestructionEfficiency, _
                "Insert a numeric value for the destruction efficiency.", _
                "Insert a numeric value for the destruction efficiency.", _
                Nothing, 0, Double.MinValue, Double.MaxValue, "") Then
            Exit Function
        End If


        '
        '*** Temperatures ***
        '
        'Check also that the exit temperature is greater than ambient one
        '
        'exit temperature
        If Not IsValidDouble(txtStackTemperature, _
                "Insert a numeric value for the stack exit temperature.", _
                "Insert a numeric value for the stack exit temperature.", _
                Nothing, 0, Double.MinValue, Double.MaxValue, "") Then
            Exit Function
        End If

        'ambient temperature
        If Not IsValidDouble(txtAmbientTemperature, _
                "Insert a numeric value for the ambient temperature.", _
                "Insert a numeric value for the ambient temperature.", _
                Nothing, 0, Double.MinValue, Double.MaxValue, "") Then
            Exit Function
        End If

        'checks
        If CSng(txtStackTemperature.Text) <= CSng(txtAmbientTemperature.Text) Then
            ' A stack temperature at or below ambient makes rTempDiff zero or negative in
            ' GetEffectiveStackParameters.
            Call txtIssueError(txtStackTemperature, _
                "The stack exit temperature must be greater than the ambient temperature.")
            Exit Function
        End If
        '
        '*** Stack velocity ***
        'checks: double IEEE
        If Not IsValidDouble(txtStackVelocity, _
                "Insert a numeric value for the stack exit velocity.", _
                "Insert a numeric value for the stack exit velocity.", _
                Nothing, 0, Double.MinValue, Double.MaxValue, "") Then
            Exit Function
        End If
        '
        '*** Heat lost radiating ***
        If Not IsValidDouble(txtPercentLostRadiating, _
                "Insert a numeric value for the heat lost radiating.", _
                "Insert a numeric value for the heat lost radiating.", _
                Nothing, 0, Double.MinValue, Double.MaxValue, "") Then
            Exit Function
        End If

        '
        '*** Air molar weight ***
        If CSng(lblTotalAmountValueAir.Text) <> 100.0 Then
            ' The label holds the total rounded to three decimals, so the rounded value must be
            ' exactly 100.
            MessageBox.Show("Air composition must sum to 100.", sMsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Function
        End If
        '
        '*** Mixture composition ***
        If CSng(lblTotalAmountValue.Text) > 100.0 Then
            ' Stream totals above 100 are refused. Totals below 100 may proceed after
            ' confirmation.
            MessageBox.Show("Stream composition cannot sum to a number greater than 100.", sMsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Function
        ElseIf CSng(lblTotalAmountValue.Text) < 100.0 Then
            If MessageBox.Show("Stream composition does not sum to 100. Proceed anyway ?", sMsgCaption, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                Exit Function
            End If
        End If

        'OK exit
        bCheckMainInput = True

    End Function

    Private Sub GetFuelGasStreamComposition()

        Dim i As Integer
        For i = 0 To iStreamSubstances - 1
            ' Row i is assumed to be StreamSubstances(i).
            StreamSubstances(i).rVolumePercent = CSng(lstViewStream.Items.Item(i).SubItems(1).Text)
        Next i

    End Sub

    Private Sub GetAirComposition()

        Dim i As Integer
        For i = 0 To iAirSubstances - 1
            ' Row i is assumed to be AirSubstances(i).
            AirSubstances(i).rVolumePercent = CSng(lstViewAir.Items.Item(i).SubItems(1).Text)
        Next i

    End Sub

    ''' <summary>
    ''' The mixture limit is 1 / sum(fraction / limit). 50% at 5 and 50% at 3 give 1 / (0.1 +
    ''' 0.1667) = 3.75. Substances with no limit are skipped without renormalising, so they act as
    ''' diluent. With none at all the result is 0.
    ''' </summary>
    Private Sub GetLowerExplosiveLimit()

        Dim rSum As Single = 0.0
        Dim i As Integer
        For i = 0 To iStreamSubstances - 1
            If StreamSubstances(i).rLowerExplosiveLimit > 0.0 Then
                rSum = rSum + (StreamSubstances(i).rVolumePercent * 0.01 / StreamSubstances(i).rLowerExplosiveLimit)
            End If
        Next i
        If rSum > 0.0 Then
            Stream.rLowerExplosiveLimit = 1.0 / rSum
        Else
            Stream.rLowerExplosiveLimit = 0.0
        End If

    End Sub

    ''' <summary>
    ''' The same mixing rule applies to upper limits, with the same skip and zero result.
    ''' </summary>
    Private Sub GetUpperExplosiveLimit()

        Dim rSum As Single = 0.0
        Dim i As Integer
        For i = 0 To iStreamSubstances - 1
            If StreamSubstances(i).rUpperExplosiveLimit > 0.0 Then
                rSum = rSum + (StreamSubstances(i).rVolumePercent * 0.01 / StreamSubstances(i).rUpperExplosiveLimit)
            End If
        Next i
        If rSum > 0.0 Then
            Stream.rUpperExplosiveLimit = 1.0 / rSum
        Else
            Stream.rUpperExplosiveLimit = 0.0
        End If

    End Sub

    ''' <summary>
    ''' The mixture molar weight is the mole-fraction weighted sum: 90% CH4 at 16.04 plus 10% C2H6
    ''' at 30.07 gives 14.44 + 3.01 = 17.44. Normal density is then 17.44 / 22.3983 = 0.779. A
    ''' composition under 100 counts only the listed share.
    ''' </summary>
    Private Sub GetMolarWeight()

        Stream.rMolarWeight = 0.0

        Dim i As Integer
        For i = 0 To iStreamSubstances - 1

            ' rMassInAMol is kept per substance because GetFlowRate reuses it for mass fractions.
            StreamSubstances(i).rMassInAMol = StreamSubstances(i).rMolarWeight * StreamSubstances(i).rVolumePercent * 0.01

            Stream.rMolarWeight = Stream.rMolarWeight + StreamSubstances(i).rMassInAMol

        Next i

        'Remember that for ideal gasses Density = MolarWeight / 22.4

        'Normal density
        Stream.rNormalDensity = Stream.rMolarWeight / 22.3983

        'Normal volume flow rate
        Stream.rVolumeFlowRate = rMassFlowRate_SI / Stream.rNormalDensity

    End Sub

    ''' <summary>
    ''' This must follow GetMolarWeight in the same pass, since it reads rMassInAMol and divides by
    ''' Stream.rMolarWeight. A zero mixture molar weight yields NaN shares.
    ''' </summary>
    Private Sub GetFlowRate()

        Stream.rHeatRelease = 0.0
        Stream.rVOC_MassFlowRate = 0.0

        Dim i As Integer
        For i = 0 To iStreamSubstances - 1

            ' This is the mass share, e.g. methane in the 90/10 mix: 14.44 / 17.44 = 82.8%.
            StreamSubstances(i).rWeightPercent = StreamSubstances(i).rMassInAMol / Stream.rMolarWeight * 100.0
            StreamSubstances(i).rMassFlowRate = rMassFlowRate_SI * StreamSubstances(i).rWeightPercent / 100.0
            ' kg/h times 1000 over g/mol gives mol/h: 100 kg/h of methane is 6234 mol/h.
            StreamSubstances(i).rMolFlowRate = StreamSubstances(i).rMassFlowRate * 1000 / StreamSubstances(i).rMolarWeight
            ' Dividing by 3600 turns the hourly mole flow into a per-second heat rate. The energy
            ' unit is that of rLowerHeatValue.
            StreamSubstances(i).rHeatRelease = StreamSubstances(i).rMolFlowRate * StreamSubstances(i).rLowerHeatValue / 3600
            Stream.rHeatRelease = Stream.rHeatRelease + StreamSubstances(i).rHeatRelease

            'Sum up to have VOC_MassFlow rate
            If StreamSubstances(i).bIsVOC Then
                ' Only substances flagged bIsVOC count. The result is in SI and feeds the
                ' destruction-efficiency branch.
                Stream.rVOC_MassFlowRate = Stream.rVOC_MassFlowRate + StreamSubstances(i).rMassFlowRate
            End If

        Next i

    End Sub

    ''' <summary>
    ''' These are atoms per mole of fuel. The 90/10 methane/ethane mix gives C = 0.9 + 0.2 = 1.1 and
    ''' H = 3.6 + 0.6 = 4.2.
    ''' </summary>
    Private Sub GetMols()

        Stream.rC_Mols = 0.0
        Stream.rH_Mols = 0.0
        Stream.rO_Mols = 0.0
        Stream.rN_Mols = 0.0
        Stream.rS_Mols = 0.0
        Dim i As Integer
        For i = 0 To iStreamSubstances - 1
            Stream.rC_Mols = Stream.rC_Mols + StreamSubstances(i).rVolumePercent * StreamSubstances(i).rC_Atoms / 100
            Stream.rH_Mols = Stream.rH_Mols + StreamSubstances(i).rVolumePercent * StreamSubstances(i).rH_Atoms / 100
            Stream.rO_Mols = Stream.rO_Mols + StreamSubstances(i).rVolumePercent * StreamSubstances(i).rO_Atoms / 100
            Stream.rN_Mols = Stream.rN_Mols + StreamSubstances(i).rVolumePercent * StreamSubstances(i).rN_Atoms / 100
            Stream.rS_Mols = Stream.rS_Mols + StreamSubstances(i).rVolumePercent * StreamSubstances(i).rS_Atoms / 100
        Next

    End Sub

    ''' <summary>
    ''' The order matters. GetMolarWeight fills rMassInAMol and Stream.rMolarWeight, which
    ''' GetFlowRate divides by. GetMols must come before the oxygen balance. The method needs
    ''' rMassFlowRate_SI and the compositions already read back from the lists.
    ''' </summary>
    Private Sub GetFlueGasProperties()

        ' iH2O and iO2 hold the water and oxygen indices found by name.
        Dim i, iH2O, iO2 As Integer
        ' rFraction1 is the dry share of wet gas, and rFraction2 the reference O2 correction.
        Dim rFraction1, rFraction2 As Single

        Try
            'This is just to have molar weight
            Call GetMolarWeight()

            'Flow rates
            Call GetFlowRate()

            'Mols of C, H, O, N, S
            Call GetMols()

            'Get LEL
            Call GetLowerExplosiveLimit()

            'Get UEL
            Call GetUpperExplosiveLimit()

            'N2/O2 air molar ratio
            rN2O2_AirRatio = AirSubstances(0).rVolumePercent / AirSubstances(1).rVolumePercent
            '
            'We assume that all required oxygen is introduced. This can be easily calculated from the
            'stechiometry of the combustion reaction. For example, for methane the combustion reaction is
            'written as
            '
            'CH4 + 2 O2 --> 1 CO2 + 2 H2O -100% combustion of the fuel
            '
            '(Note that some flares -especially those equipped with smoke abators- do not give 100% combustion)
            '
            'From the combustion reaction we can see that the O2 required is two moles (2.C_Atoms + 0.5.H_Atoms)
            'For other molecules it will course involve that other atoms thus will imply additional oxygen
            'consumption: for example sulphur to sulphur dioxide (2.S_Atoms)
            rO2_Needed = 2 * Stream.rC_Mols + 0.5 * Stream.rH_Mols + 2 * Stream.rS_Mols

            'That amount of O2 should be added from that already present in fuel
            'Consider that only part of this value is specified in the input fuel composition,
            'The difference should be provided by the combustion air. So
            rO2_Missing = rO2_Needed - Stream.rO_Mols

            'Oxygen in air
            rO2_FromAir = rO2_Missing * (Stream.rExcessAir * 0.01)
            ' rO2_FromAir is only the excess oxygen, in atoms, and it leaves the flare unreacted.
            ' Nitrogen atoms follow from all oxygen supplied times the air N2/O2 ratio. For
            ' methane with 10% excess and 79/21 air: 0.4 excess O atoms and (4 + 0.4) * 3.762 =
            ' 16.55 N atoms.
            rN2_FromAir = (rO2_Missing + rO2_FromAir) * rN2O2_AirRatio
            '
            'Now we can easily calculate amounts for interested substances
            FlueGasSubstances(0).rMols = (rN2_FromAir + Stream.rN_Mols) * 0.5
            FlueGasSubstances(1).rMols = Stream.rC_Mols
            FlueGasSubstances(2).rMols = rO2_FromAir * 0.5
            FlueGasSubstances(3).rMols = Stream.rH_Mols * 0.5
            FlueGasSubstances(4).rMols = Stream.rS_Mols
            '
            FlueGas.rTotalMols = 0.0
            For i = 0 To iFlueGasSubstances - 1
                FlueGas.rTotalMols = FlueGas.rTotalMols + FlueGasSubstances(i).rMols
            Next i
            'Note: index starts from 0

            'Get index of H2O and O2
            iH2O = -1
            ' If no entry is named H2O or O2, the index stays -1 and the lookups below throw. The
            ' Catch at the end of this method handles that.
            iO2 = -1
            For i = 0 To iFlueGasSubstances - 1
                If FlueGasSubstances(i).sName.ToUpper = "H2O" Then
                    iH2O = i
                End If
                If FlueGasSubstances(i).sName.ToUpper = "O2" Then
                    iO2 = i
                End If
            Next i

            'Molar weight
            FlueGas.rMolarWeight = 0.0
            ' Dividing by rTotalMols gives each species' share. A fuel with no C, H, S or N atoms
            ' makes the total zero, and Single division then yields NaN percentages rather than an
            ' exception.
            For i = 0 To iFlueGasSubstances - 1
                'Volumen percent
                FlueGasSubstances(i).rVolumePercent = FlueGasSubstances(i).rMols / FlueGas.rTotalMols * 100.0
                'Weight fraction
                FlueGasSubstances(i).rWeightFraction = (FlueGasSubstances(i).rVolumePercent * FlueGasSubstances(i).rMolarWeight / 100.0)
                ' This molar weight feeds the mass ratio below: total moles times this, over the
                ' fuel molar weight. Methane example: 11.48 * 27.72 / 16.04 = 19.8 kg of flue gas
                ' per kg of fuel.
                FlueGas.rMolarWeight = FlueGas.rMolarWeight + FlueGasSubstances(i).rWeightFraction
            Next i

            'Water vapor percent
            FlueGas.rH2O = FlueGasSubstances(iH2O).rVolumePercent
            ' This is the dry share of the wet gas: 17.4% water in the methane example gives
            ' 0.826. Wet concentrations are divided by it to get dry ones, and wet volume flow is
            ' multiplied by it.
            rFraction1 = (100 - FlueGas.rH2O) / 100

            'Volume fraction: dry
            For i = 0 To iFlueGasSubstances - 1
                ' Here index 3 is taken as water, while iH2O above is found by name. The water entry
                ' must therefore sit at index 3 and be named H2O for the dry basis to agree with
                ' FlueGas.rH2O.
                If i = 3 Then
                    FlueGasSubstances(i).rVolumePercentDry = 0.0
                Else
                    FlueGasSubstances(i).rVolumePercentDry = FlueGasSubstances(i).rVolumePercent / rFraction1
                End If
            Next

            'Oxygen percent
            FlueGas.rO2 = FlueGasSubstances(iO2).rVolumePercentDry
            ' This factor restates dry values at the reference oxygen as (21 - O2) / (21 -
            ' reference). Dry O2 of 2.1% with a 3% reference gives 18.9 / 18 = 1.05. A reference
            ' of exactly 21 makes the denominator zero, which in Single arithmetic gives an
            ' infinite factor, not an exception. Below, SO2 volume percent times 10000 is ppm, and
            ' ppm * M / 22.414 is mg/Nm3: 0.01% SO2 gives 100 * 64.06 / 22.414 = 286 mg/Nm3.
            ' Multiplying a mg/Nm3 value by Nm3/h and dividing by 1000 and 3600 gives g/s, and NOX
            ' and CO concentrations undo that step.
            rFraction2 = (21.0 - FlueGas.rO2) / (21.0 - Stream.rReferenceO2)

            'Ratio of units of flue gas produced for each unit of fuel gas
            FlueGas.rWeightRatio = FlueGas.rTotalMols * FlueGas.rMolarWeight / Stream.rMolarWeight

            'Mass flow rate
            FlueGas.rMassFlowRate = FlueGas.rWeightRatio * rMassFlowRate_SI

            'Normal density
            FlueGas.rNormalDensity = FlueGas.rMolarWeight / 22.3983

            'Normal volume flow rate
            FlueGas.rVolumeFlowRate = FlueGas.rMassFlowRate / FlueGas.rNormalDensity

            'Volume bone dry
            FlueGas.rVolumeFlowRateDry = FlueGas.rVolumeFlowRate * rFraction1

            'Volume flow @ reference O2
            FlueGas.rVolumeFlowRateDryO2Ref = FlueGas.rVolumeFlowRateDry * rFraction2

            'SO2 concentration
            FlueGas.rSO2_Concentration = FlueGasSubstances(4).rVolumePercent * FlueGasSubstances(4).rMolarWeight * 10000.0 / 22.414

            'Dry SO2 concentration
            FlueGas.rSO2_ConcentrationDry = FlueGas.rSO2_Concentration / rFraction1

            'Dry SO2 concentration @ Reference O2
            FlueGas.rSO2_ConcentrationDryO2Ref = FlueGas.rSO2_ConcentrationDry / rFraction2

            'SO2 emission rate
            FlueGas.rSO2_EmissionRate = FlueGas.rSO2_Concentration * FlueGas.rVolumeFlowRate / 1000.0 / 3600.0

            'NOX emission rate
            FlueGas.rNOX_EmissionRate = Stream.rNOX_EF * Stream.rHeatRelease

            'Dry NOX concentration @ reference O2
            FlueGas.rNOX_ConcentrationDryO2Ref = FlueGas.rNOX_EmissionRate / FlueGas.rVolumeFlowRateDryO2Ref * 3600.0 * 1000.0

            'CO emission rate
            FlueGas.rCO_EmissionRate = Stream.rCO_EF * Stream.rHeatRelease

            'Dry CO concentration @ reference O2
            FlueGas.rCO_ConcentrationDryO2Ref = FlueGas.rCO_EmissionRate / FlueGas.rVolumeFlowRateDryO2Ref * 3600.0 * 1000.0

            'VOC emission rate
            If Stream.bUseAP42_VOC = True Then
                ' The AP42 branch scales an emission factor by heat release, like NOX and CO
                ' above. The other branch takes the unburnt share of the VOC mass flow.
                FlueGas.rVOC_EmissionRate = Stream.rVOC_EF * Stream.rHeatRelease
            Else
                ' The unburnt fraction of kg/h, times 1000/3600, gives g/s: 10 kg/h at 98% leaves
                ' 0.2 kg/h, 0.0556 g/s.
                FlueGas.rVOC_EmissionRate = Stream.rVOC_MassFlowRate * (100.0 - Stream.rVOCDestructionEfficiency) * 0.01 * 1000.0 / 3600.0
            End If

            'Dry VOC concentration @ reference O2
            FlueGas.rVOC_ConcentrationDryO2Ref = FlueGas.rVOC_EmissionRate / FlueGas.rVolumeFlowRateDryO2Ref * 3600.0 * 1000.0

            'Soot
            FlueGas.rPM_ConcentrationDryO2Ref = rSoot_EF(Stream.SmokingType)
            ' rSoot_EF is indexed by smoking type. Its position 0 is the placeholder that
            ' bCheckMainInput rejects. Its values are taken as concentrations at reference O2, and
            ' this line turns them into g/s with the same /1000/3600 as SO2.
            FlueGas.rPM_EmissionRate = FlueGas.rPM_ConcentrationDryO2Ref * FlueGas.rVolumeFlowRateDryO2Ref / 1000.0 / 3600.0

        Catch ex As Exception
            ' The error is shown and btnOk carries on to the stack parameters, unit conversion and
            ' report, using whatever values were set before the failure.
            Dim sError As String
            sError = "Error calculating stream and flue gas parametrs." & ControlChars.NewLine & ex.Message
            MessageBox.Show(sError, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' This gives two estimates of effective diameter and added height from the same heat release.
    ''' TCEQ derives the radiated share from the fuel molar weight. SCREEN3 takes it from
    ''' txtPercentLostRadiating, so that field affects only the SCREEN3 results. It must run after
    ''' GetFlueGasProperties, which sets Stream.rHeatRelease and Stream.rMolarWeight, and before
    ''' Transform2USC.
    ''' </summary>
    Private Sub GetEffectiveStackParameters()

        ' Both diameters are sqrt(0.000037 * sensible heat / rAeffe) and differ only in the
        ' radiated share. The added height is 0.00456 * Q^0.478 for SCREEN3 and zero for TCEQ.
        Try
            ' The heat release is scaled by 1000 and divided by 4.1868, joules per calorie. All
            ' buoyancy and height factors below apply to that value.
            Dim rHeatRelease_kCal As Single
            ' rTempDiff = (Ts - Ta) / Ts, so 1273 and 293 give 0.770. It stays positive only
            ' because bCheckMainInput requires Ts > Ta; otherwise the square root would see zero
            ' or negative rAeffe. rAeffe = 2.4515 * velocity * rTempDiff, which is 37.7 at 20.
            ' rFraction = 0.048 * sqrt(M), which is 0.192 for methane at 16.04. It passes 1 above
            ' a molar weight of about 434, and sensible heat then turns negative.
            Dim rTempDiff, rAeffe, rFraction As Single

            'Maintain heat release in kcal/h for calculation purposes
            rHeatRelease_kCal = Stream.rHeatRelease * 1000 / 4.1867999409

            'Difference of temperature corrected for heat lost
            '
            'Notes:
            'because of flew specifications rStackTemperature is expressed in °K and not in °C
            'just remember that the sum (273.15 + T°C) equals T°C if expressed in °C
            rTempDiff = (EffectiveStackParameters.rStackTemperature - EffectiveStackParameters.rAmbientTemperature) / (EffectiveStackParameters.rStackTemperature)
            '
            '*** TCEQ_Output methodology
            'Calculates a quantity defined as A-effect 
            Dim rVelocity As Single = EffectiveStackParameters.rStackVelocity
            If Options.Units = UnitsEnum.USC Then rVelocity = rVelocity / UnitsConversionTable(VariableUnitsTable(FlaresVariables.Speed.ToString))
            rAeffe = 2.4514999389648438 * rVelocity * rTempDiff
            'Calculates the convective fraction of the heat released
            rFraction = 0.048 * Math.Sqrt(CDbl(Stream.rMolarWeight))
            'Original percent of convective heat released lost
            EffectiveStackParameters.TCEQ_Output.rPercentLostRadiating = rFraction * 100.0
            'Converts the convective heat released
            EffectiveStackParameters.TCEQ_Output.rSensibleHeat = rHeatRelease_kCal * (1.0 - rFraction)
            'Calculates stack gas buoyancy flux
            EffectiveStackParameters.TCEQ_Output.rBuoyancyFlux = 0.000037F * EffectiveStackParameters.TCEQ_Output.rSensibleHeat
            '
            'Effective brunt height
            EffectiveStackParameters.TCEQ_Output.rDiameter = Math.Sqrt(EffectiveStackParameters.TCEQ_Output.rBuoyancyFlux / rAeffe)
            'Additional height due to vertical closure
            EffectiveStackParameters.TCEQ_Output.rAdditionalHeight = 0.0

            '*** SCREEN3 methodology
            'Original percent of convection heat released lost
            EffectiveStackParameters.SCREEN3_Output.rPercentLostRadiating = EffectiveStackParameters.rPercentLostRadiating
            'Converts the convective heat released
            EffectiveStackParameters.SCREEN3_Output.rSensibleHeat = rHeatRelease_kCal * (1.0 - (EffectiveStackParameters.SCREEN3_Output.rPercentLostRadiating * 0.01))
            'Calculates stack gas buoyancy flux
            EffectiveStackParameters.SCREEN3_Output.rBuoyancyFlux = 0.000037F * EffectiveStackParameters.SCREEN3_Output.rSensibleHeat

            'Effective brunt height parameters
            EffectiveStackParameters.SCREEN3_Output.rDiameter = Math.Sqrt(EffectiveStackParameters.SCREEN3_Output.rBuoyancyFlux / rAeffe)
            'Additional height due to vertical closure
            EffectiveStackParameters.SCREEN3_Output.rAdditionalHeight = (0.00456F * rHeatRelease_kCal ^ 0.478F)

        Catch ex As Exception
            ' On failure the message is shown and btnOk still converts units and writes the
            ' report.
            Dim sError As String
            sError = "Error calculating effective stack parameters." & ControlChars.NewLine & ex.Message
            Call IssueErrorMessage(sError)
        End Try

    End Sub

    ''' <summary>
    ''' This converts in place from SI by multiplying by the table factor, so it must run once per
    ''' calculation. Stream.rMassFlowRate and the stack inputs are left untouched.
    ''' </summary>
    Private Sub Transform2USC()

        '*** Section A ***
        'output of a previous routine still in SI
        '
        'Mass flow rate
        FlueGas.rMassFlowRate = FlueGas.rMassFlowRate * UnitsConversionTable(VariableUnitsTable(FlaresVariables.MassFlowRate.ToString))
        'Normal density
        FlueGas.rNormalDensity = FlueGas.rNormalDensity * UnitsConversionTable(VariableUnitsTable(FlaresVariables.NormalDensity.ToString))
        'Normal volume flow rate
        FlueGas.rVolumeFlowRate = FlueGas.rVolumeFlowRate * UnitsConversionTable(VariableUnitsTable(FlaresVariables.VolumeFlowRate.ToString))
        'Dry volume flow rate @ Reference O2
        FlueGas.rVolumeFlowRateDry = FlueGas.rVolumeFlowRateDry * UnitsConversionTable(VariableUnitsTable(FlaresVariables.VolumeFlowRate.ToString))
        FlueGas.rVolumeFlowRateDryO2Ref = FlueGas.rVolumeFlowRateDryO2Ref * UnitsConversionTable(VariableUnitsTable(FlaresVariables.VolumeFlowRate.ToString))
        'SO2 concentration
        FlueGas.rSO2_Concentration = FlueGas.rSO2_Concentration * UnitsConversionTable(VariableUnitsTable(FlaresVariables.Concentration.ToString))
        'Dry SO2 concentration
        FlueGas.rSO2_ConcentrationDry = FlueGas.rSO2_ConcentrationDry * UnitsConversionTable(VariableUnitsTable(FlaresVariables.Concentration.ToString))
        'Dry SO2 concentration @ Reference O2
        FlueGas.rSO2_ConcentrationDryO2Ref = FlueGas.rSO2_ConcentrationDryO2Ref * UnitsConversionTable(VariableUnitsTable(FlaresVariables.Concentration.ToString))
        'SO2 emission rate
        FlueGas.rSO2_EmissionRate = FlueGas.rSO2_EmissionRate * UnitsConversionTable(VariableUnitsTable(FlaresVariables.EmissionRate.ToString))
        'NOX emission rate
        FlueGas.rNOX_EmissionRate = FlueGas.rNOX_EmissionRate * UnitsConversionTable(VariableUnitsTable(FlaresVariables.EmissionRate.ToString))
        'Dry NOX concentration @ reference O2
        FlueGas.rNOX_ConcentrationDryO2Ref = FlueGas.rNOX_ConcentrationDryO2Ref * UnitsConversionTable(VariableUnitsTable(FlaresVariables.Concentration.ToString))
        'CO emission rate
        FlueGas.rCO_EmissionRate = FlueGas.rCO_EmissionRate * UnitsConversionTable(VariableUnitsTable(FlaresVariables.EmissionRate.ToString))
        'Dry CO concentration @ reference O2
        FlueGas.rCO_ConcentrationDryO2Ref = FlueGas.rCO_ConcentrationDryO2Ref * UnitsConversionTable(VariableUnitsTable(FlaresVariables.Concentration.ToString))
        'VOC emission rate
        FlueGas.rVOC_EmissionRate = FlueGas.rVOC_EmissionRate * UnitsConversionTable(VariableUnitsTable(FlaresVariables.EmissionRate.ToString))
        'Dry VOC concentration @ reference O2
        FlueGas.rVOC_ConcentrationDryO2Ref = FlueGas.rVOC_ConcentrationDryO2Ref * UnitsConversionTable(VariableUnitsTable(FlaresVariables.Concentration.ToString))
        'Soot emission rate
        FlueGas.rPM_EmissionRate = FlueGas.rPM_EmissionRate * UnitsConversionTable(VariableUnitsTable(FlaresVariables.EmissionRate.ToString))
        'Soot concentration @ reference O2
        FlueGas.rPM_ConcentrationDryO2Ref = FlueGas.rPM_ConcentrationDryO2Ref * UnitsConversionTable(VariableUnitsTable(FlaresVariables.Concentration.ToString))


        '*** Section B ***
        'VOC mass flow rate
        Stream.rVOC_MassFlowRate = Stream.rVOC_MassFlowRate * UnitsConversionTable(VariableUnitsTable(FlaresVariables.MassFlowRate.ToString))
        'Heat release
        Stream.rHeatRelease = Stream.rHeatRelease * UnitsConversionTable(VariableUnitsTable(FlaresVariables.Power.ToString))
        'Normal density
        Stream.rNormalDensity = Stream.rNormalDensity * UnitsConversionTable(VariableUnitsTable(FlaresVariables.NormalDensity.ToString))
        'Volume flow rate
        Stream.rVolumeFlowRate = Stream.rVolumeFlowRate * UnitsConversionTable(VariableUnitsTable(FlaresVariables.VolumeFlowRate.ToString))

        '*** Section C ***
        'Effective stack parameters
        Call StackOutput2USC(EffectiveStackParameters.TCEQ_Output)
        Call StackOutput2USC(EffectiveStackParameters.SCREEN3_Output)

    End Sub

    ''' <summary>
    ''' Converts one method's effective stack results in place from SI, as Transform2USC does.
    ''' </summary>
    Private Sub StackOutput2USC(ByRef Output As EffectiveStackParametersOutput_str)
        With Output
            .rSensibleHeat = .rSensibleHeat * UnitsConversionTable(VariableUnitsTable(FlaresVariables.SensibleHeat.ToString))
            .rBuoyancyFlux = .rBuoyancyFlux * UnitsConversionTable(VariableUnitsTable(FlaresVariables.BuoyancyFlux.ToString))
            .rDiameter = .rDiameter * UnitsConversionTable(VariableUnitsTable(FlaresVariables.Diameter.ToString))
            .rAdditionalHeight = .rAdditionalHeight * UnitsConversionTable(VariableUnitsTable(FlaresVariables.Height.ToString))
        End With
    End Sub

    ''' <summary>
    ''' All values are printed as held, which means converted ones when USC is selected.
    ''' </summary>
    Friend Sub WriteFlueGasParameters(ByVal sOutputFile As String)

        Dim iHnd As Integer
        Dim sDummy As String
        Dim i As Integer

        Try

            'Prepare heading
            Dim oNow As Object = Now
            Dim iYear As Integer
            iYear = Year(Now)
            Dim sCopyrightYear As String
            sCopyrightYear = iYear.ToString

            'Initalize string
            sDummy = String.Empty

            'Open file
            iHnd = FreeFile()
            ' OpenMode.Output replaces any existing file of that name.
            FileOpen(iHnd, sOutputFile, OpenMode.Output)

            '*** Copyright ***
            PrintLine(iHnd, "----------------------------------------------------")
            PrintLine(iHnd, "Flares is copyright Zalronia srl (" & sCopyrightYear & ")")
            PrintLine(iHnd, "             http://www.zalronia.com")
            PrintLine(iHnd, "----------------------------------------------------")

            '*** File creation  ***
            PrintLine(iHnd, String.Empty)
            PrintLine(iHnd, "File created on " & oNow.ToString)

            '*** Input ***
            PrintLine(iHnd, String.Empty)
            PrintLine(iHnd, "-----------------------")
            PrintLine(iHnd, "SUMMARY OF INPUT VALUES")
            PrintLine(iHnd, "-----------------------")

            '
            'Fuel gas stream mass flow rate
            sDummy = sPrepareLabel("Fuel gas stream mass flow rate: ", FlaresVariables.MassFlowRate.ToString, Stream.rMassFlowRate, "f2")
            PrintLine(iHnd, sDummy)
            '
            'Excess air
            sDummy = "Excess air: " & Stream.rExcessAir.ToString("f1") & " %"
            PrintLine(iHnd, sDummy)
            '
            'O2 reference
            sDummy = "Reference oxygen: " & Stream.rReferenceO2.ToString("f1") & " %"
            PrintLine(iHnd, sDummy)
            '
            'flare smoking type
            sDummy = "Flare smoking type: " & Stream.SmokingType.ToString
            PrintLine(iHnd, sDummy)
            '
            'Type of emission factor for VOC
            If Stream.bUseAP42_VOC = True Then
                sDummy = "Emission factor for VOC: AP42 value used"
                PrintLine(iHnd, sDummy)
            Else
                sDummy = "Emission factor for VOC: Destruction efficiency concept used"
                PrintLine(iHnd, sDummy)
                sDummy = "Destruction efficiency: " & Stream.rVOCDestructionEfficiency.ToString("f1") & " %"
                PrintLine(iHnd, sDummy)
            End If
            '
            'Composition
            PrintLine(iHnd, String.Empty)
            PrintLine(iHnd, "Stream composition")
            '
            For i = 0 To iStreamSubstances - 1
                sDummy = StreamSubstances(i).sName & ": " & StreamSubstances(i).rVolumePercent.ToString & " %"
                PrintLine(iHnd, sDummy)
            Next i
            '
            'Air composition
            PrintLine(iHnd, String.Empty)
            PrintLine(iHnd, "Air composition")
            '
            For i = 0 To iAirSubstances - 1
                sDummy = AirSubstances(i).sName & ": " & AirSubstances(i).rVolumePercent.ToString & " %"
                PrintLine(iHnd, sDummy)
            Next i
            '
            '*** Output ***
            PrintLine(iHnd, String.Empty)
            PrintLine(iHnd, "---------------------")
            PrintLine(iHnd, "OUTPUT VALUES: STREAM")
            PrintLine(iHnd, "---------------------")
            '
            'molar weight
            sDummy = "Molar weight: " & Stream.rMolarWeight.ToString("f2")
            PrintLine(iHnd, sDummy)
            '
            'VOC mass flow rate
            sDummy = sPrepareLabel("VOC mass flow rate:", FlaresVariables.MassFlowRate.ToString, Stream.rVOC_MassFlowRate, "f1")
            PrintLine(iHnd, sDummy)
            '
            'normal density
            sDummy = sPrepareLabel("Normal density:", FlaresVariables.NormalDensity.ToString, Stream.rNormalDensity, "f3")
            PrintLine(iHnd, sDummy)
            '
            'normal volume flow rate
            sDummy = sPrepareLabel("Volume flow rate:", FlaresVariables.VolumeFlowRate.ToString, Stream.rVolumeFlowRate, "f1")
            PrintLine(iHnd, sDummy)
            '
            'heat release
            sDummy = sPrepareLabel("Heat released:", FlaresVariables.Power.ToString, Stream.rHeatRelease, "f1")
            PrintLine(iHnd, sDummy)
            '
            'LEL
            sDummy = "Lower Explosive Limit: " & Stream.rLowerExplosiveLimit.ToString("f3") & " %"
            PrintLine(iHnd, sDummy)
            '
            'UEL
            sDummy = "Upper Explosive Limit: " & Stream.rUpperExplosiveLimit.ToString("f3") & " %"
            PrintLine(iHnd, sDummy)
            'Composition
            sDummy = "Mols of C: " & Stream.rC_Mols.ToString("f6")
            PrintLine(iHnd, sDummy)
            '
            sDummy = "Mols of H: " & Stream.rH_Mols.ToString("f6")
            PrintLine(iHnd, sDummy)
            '
            sDummy = "Mols of O: " & Stream.rO_Mols.ToString("f6")
            PrintLine(iHnd, sDummy)
            '
            sDummy = "Mols of N: " & Stream.rN_Mols.ToString("f6")
            PrintLine(iHnd, sDummy)
            '
            sDummy = "Mols of S: " & Stream.rS_Mols.ToString("f6")
            PrintLine(iHnd, sDummy)
            '
            ' version 1.0 results
            '
            '*** Output ***
            PrintLine(iHnd, String.Empty)
            PrintLine(iHnd, "-----------------------")
            PrintLine(iHnd, "OUTPUT VALUES: FLUE GAS")
            PrintLine(iHnd, "-----------------------")
            '
            'molar weight
            sDummy = "Molar weight: " & FlueGas.rMolarWeight.ToString("f2")
            PrintLine(iHnd, sDummy)
            '
            'mols
            sDummy = "Units of flue gas produced for each unit of fuel gas: " & FlueGas.rWeightRatio.ToString("f3")
            PrintLine(iHnd, sDummy)
            '
            'mass flow rate
            sDummy = sPrepareLabel("Mass flow rate:", FlaresVariables.MassFlowRate.ToString, FlueGas.rMassFlowRate, "f1")
            PrintLine(iHnd, sDummy)
            '
            'normal density
            sDummy = sPrepareLabel("Normal density:", FlaresVariables.NormalDensity.ToString, FlueGas.rNormalDensity, "f3")
            PrintLine(iHnd, sDummy)
            '
            'normal volume flow rate
            sDummy = sPrepareLabel("Volume flow rate:", FlaresVariables.VolumeFlowRate.ToString, FlueGas.rVolumeFlowRate, "f1")
            PrintLine(iHnd, sDummy)
            '
            'Water vapor content in flue gas
            sDummy = "Water content: " & FlueGas.rH2O.ToString("f3") & " %" & " vol"
            PrintLine(iHnd, sDummy)
            '
            'normal O2
            sDummy = "Oxygen content in dry flue gas: " & FlueGas.rO2.ToString("f3") & " %" & " vol"
            PrintLine(iHnd, sDummy)
            '
            'normal volume flow dry
            sDummy = sPrepareLabel("Dry Volume flow rate:", FlaresVariables.VolumeFlowRate.ToString, FlueGas.rVolumeFlowRateDry, "f1")
            PrintLine(iHnd, sDummy)
            '
            'normal volume flow dry, 1% O2 ref
            sDummy = sPrepareLabel("Dry Volume flow rate @ reference O2:", FlaresVariables.VolumeFlowRate.ToString, FlueGas.rVolumeFlowRateDryO2Ref, "f1")
            PrintLine(iHnd, sDummy)
            '
            'SO2 concentration
            sDummy = sPrepareLabel("SO2 concentration:", FlaresVariables.Concentration.ToString, FlueGas.rSO2_Concentration, "f3")
            PrintLine(iHnd, sDummy)
            '
            'dry SO2 concentration
            sDummy = sPrepareLabel("Dry SO2 concentration:", FlaresVariables.Concentration.ToString, FlueGas.rSO2_ConcentrationDry, "f3")
            PrintLine(iHnd, sDummy)
            '
            'Dry SO2 concentration, 1% O2 ref
            sDummy = sPrepareLabel("Dry SO2 concentration @ reference O2:", FlaresVariables.Concentration.ToString, FlueGas.rSO2_ConcentrationDryO2Ref, "f3")
            PrintLine(iHnd, sDummy)
            '
            'SO2 emission rate
            sDummy = sPrepareLabel("SO2 emission rate:", FlaresVariables.EmissionRate.ToString, FlueGas.rSO2_EmissionRate, "f3")
            PrintLine(iHnd, sDummy)
            '
            'NOX concentration, 1% O2 ref
            sDummy = sPrepareLabel("Dry NOX concentration @ reference O2:", FlaresVariables.Concentration.ToString, FlueGas.rNOX_ConcentrationDryO2Ref, "f3")
            PrintLine(iHnd, sDummy)
            '
            'NOX emission rate
            sDummy = sPrepareLabel("NOX emission rate:", FlaresVariables.EmissionRate.ToString, FlueGas.rNOX_EmissionRate, "f3")
            PrintLine(iHnd, sDummy)
            '
            'CO concentration, 1% O2 ref
            sDummy = sPrepareLabel("Dry CO concentration @ reference O2:", FlaresVariables.Concentration.ToString, FlueGas.rCO_ConcentrationDryO2Ref, "f3")
            PrintLine(iHnd, sDummy)
            '
            'CO emission rate
            sDummy = sPrepareLabel("CO emission rate:", FlaresVariables.EmissionRate.ToString, FlueGas.rCO_EmissionRate, "f3")
            PrintLine(iHnd, sDummy)
            '
            'VOC concentration, 1% O2 ref
            sDummy = sPrepareLabel("Dry VOC concentration @ reference O2:", FlaresVariables.Concentration.ToString, FlueGas.rVOC_ConcentrationDryO2Ref, "f3")
            PrintLine(iHnd, sDummy)
            '
            'VOC emission rate
            sDummy = sPrepareLabel("VOC emission rate:", FlaresVariables.EmissionRate.ToString, FlueGas.rVOC_EmissionRate, "f3")
            PrintLine(iHnd, sDummy)
            '
            'Soot concentration, 1% O2 ref
            sDummy = sPrepareLabel("Dry PM concentration @ reference O2:", FlaresVariables.Concentration.ToString, FlueGas.rPM_ConcentrationDryO2Ref, "f3")
            PrintLine(iHnd, sDummy)

            'Soot emission rate
            sDummy = sPrepareLabel("PM emission rate:", FlaresVariables.EmissionRate.ToString, FlueGas.rPM_EmissionRate, "f3")
            PrintLine(iHnd, sDummy)

            'Effective stack parameters: Screen3 methodology
            PrintLine(iHnd, String.Empty)
            PrintLine(iHnd, "-------------------------------------------------------------------")
            PrintLine(iHnd, "OUTPUT VALUES: EFFECTIVE STACK PARAMETERS - SCREEN3 EPA METHODOLOGY")
            PrintLine(iHnd, "-------------------------------------------------------------------")
            'Radiation emission
            sDummy = "Heat lost radiating: " & EffectiveStackParameters.SCREEN3_Output.rPercentLostRadiating.ToString("f1")
            PrintLine(iHnd, sDummy)
            'convective
            sDummy = sPrepareLabel("Sensible heat:", FlaresVariables.SensibleHeat.ToString, EffectiveStackParameters.SCREEN3_Output.rSensibleHeat, "f1")
            PrintLine(iHnd, sDummy)
            'Buoyancy flux
            sDummy = sPrepareLabel("Buoyancy flux:", FlaresVariables.BuoyancyFlux.ToString, EffectiveStackParameters.SCREEN3_Output.rBuoyancyFlux, "f1")
            PrintLine(iHnd, sDummy)
            '
            'Effective diameter
            sDummy = sPrepareLabel("Effective diameter:", FlaresVariables.Diameter.ToString, EffectiveStackParameters.SCREEN3_Output.rDiameter, "f1")
            PrintLine(iHnd, sDummy)
            'Additional height 
            sDummy = sPrepareLabel("Additional geometrical height:", FlaresVariables.Height.ToString, EffectiveStackParameters.SCREEN3_Output.rAdditionalHeight, "f1")
            PrintLine(iHnd, sDummy)

            'Effective stack parameters: TCEQ methodology
            PrintLine(iHnd, String.Empty)
            PrintLine(iHnd, "------------------------------------------------------------")
            PrintLine(iHnd, "OUTPUT VALUES: EFFECTIVE STACK PARAMETERS - TCEQ METHODOLOGY")
            PrintLine(iHnd, "------------------------------------------------------------")

            'Radiation emission
            sDummy = "Heat lost radiating: " & EffectiveStackParameters.TCEQ_Output.rPercentLostRadiating.ToString("f1")
            PrintLine(iHnd, sDummy)
            '
            'convective
            sDummy = sPrepareLabel("Sensible heat:", FlaresVariables.SensibleHeat.ToString, EffectiveStackParameters.TCEQ_Output.rSensibleHeat, "f1")
            PrintLine(iHnd, sDummy)
            '
            'Buoyancy flux
            sDummy = sPrepareLabel("Buoyancy flux:", FlaresVariables.BuoyancyFlux.ToString, EffectiveStackParameters.TCEQ_Output.rBuoyancyFlux, "f1")
            PrintLine(iHnd, sDummy)
            '
            'Effective diameter
            sDummy = sPrepareLabel("Effective diameter:", FlaresVariables.Diameter.ToString, EffectiveStackParameters.TCEQ_Output.rDiameter, "f1")
            PrintLine(iHnd, sDummy)
            '
            'Additional height 
            sDummy = sPrepareLabel("Additional geometrical height:", FlaresVariables.Height.ToString, EffectiveStackParameters.TCEQ_Output.rAdditionalHeight, "f1")
            PrintLine(iHnd, sDummy)

            'Last but not least
            PrintLine(iHnd, String.Empty)

            'Close file
            FileClose(iHnd)

        Catch ex As Exception
            Dim sError As String
            sError = "Unable to write output file." & ControlChars.NewLine & ex.Message
            MessageBox.Show(sError, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' This keeps the efficiency field's enabled state in step with the checkbox.
    ''' </summary>
    Private Sub chkVOC_AP42_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkVOC_AP42.CheckedChanged

        Call EnableTextField(txtDestructionEfficiency, Not chkVOC_AP42.Checked)

    End Sub

    Private Sub cmbSubstanceAir_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSubstanceAir.SelectedIndexChanged

        iSelAir = cmbSubstanceAir.SelectedIndex

    End Sub

    Private Sub btnOutput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOutput.Click

        Dim sTxtFile As String
        ' This is the file written by the last Calculate. The button is enabled only after one.
        sTxtFile = Options.sTemporaryFilesFolder & "FlueGasParameters.txt"
        Call OpenFile(sTxtFile)

    End Sub

    ''' <summary>
    ''' The defaults are in SI and are multiplied by the table factors for USC. The radiated percent is
    ''' dimensionless and stays 55.
    ''' </summary>
    Private Sub btnDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDefault.Click

        Dim rPercent, rTempStack, rTempAmbient, rVelocity As Single
        rTempStack = 1273.0
        rTempAmbient = 293.0
        rVelocity = 20.0
        rPercent = 55.0

        'Transform from SI to USC if required
        If Options.Units = UnitsEnum.USC Then
            rTempStack = rTempStack * UnitsConversionTable(VariableUnitsTable(FlaresVariables.Temperature.ToString))
            rTempAmbient = rTempAmbient * UnitsConversionTable(VariableUnitsTable(FlaresVariables.Temperature.ToString))
            rVelocity = rVelocity * UnitsConversionTable(VariableUnitsTable(FlaresVariables.Speed.ToString))
        End If

        'Percent lost by radiation
        txtStackTemperature.Text = rTempStack.ToString("f1")
        txtAmbientTemperature.Text = rTempAmbient.ToString("f1")
        txtStackVelocity.Text = rVelocity.ToString("f1")
        txtPercentLostRadiating.Text = rPercent.ToString("f1")

    End Sub
End Class

' Collects the flare sizing inputs on a form, checks them, and runs a sizing calculation whose
' results go back into the shared Sizing record. On load, InitialiseControls resets the controls
' and the fields are then filled from Sizing. Choosing a gas fills the burner diameter list from
' parallel diameter and fraction tables and writes the matching radiated fraction. On OK,
' bCheckInput must pass before the values are copied into Sizing and passed, with Options, to a
' clsSizing object. FillDiameters and the diameter handler share iCurrentGas to pick the fraction
' table.
Option Explicit On 
Imports VB = Microsoft.VisualBasic
Imports Flares.modDichiarazioni
Imports System.Windows.Forms
Imports ZedGraph

Friend Class frmDimensionamento
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Index 0 is the placeholder; indices 1 to 4 select table sets _1 to _4 and become
    ''' iCurrentGas. FillDiameters matches the combo text against these strings, so renaming an
    ''' entry changes which branch runs.
    ''' </summary>
    Dim sGases() As String = {"Select", "Hydrogen", "Butane", "Methane", "Natural gas"}
	''' <summary>
	''' Must equal the number of entries in sGases, because InitialiseControls adds items 0 to
	''' iGases - 1 and a larger value would index past the array.
	''' </summary>
	Const iGases As Short = 5
    ''' <summary>
    ''' 0 means no gas table is active, so diameter changes leave the radiated fraction text alone.
    ''' </summary>
    Dim iCurrentGas As Short

	' BURNER DIAMETER
    Dim rDiameter_1() As Single = {0.51, 0.91, 1.9, 4.1, 8.4, 20.3, 40.6}
    ''' <summary>
    ''' Each rDiameter_n pairs with rFraction_n by position, because the diameter's list index is
    ''' used to read the fraction. Both arrays of a pair must keep the same length; for example,
    ''' Hydrogen position 2 is 1.9 with fraction 0.097.
    ''' </summary>
    Dim rFraction_1() As Single = {0.095, 0.091, 0.097, 0.111, 0.156, 0.154, 0.169}
    Dim rDiameter_2() As Single = {0.51, 0.91, 1.9, 4.1, 8.4, 20.3, 40.6}
    Dim rFraction_2() As Single = {0.215, 0.253, 0.286, 0.285, 0.291, 0.28, 0.299}
    ''' <summary>
    ''' Methane lists only the five smaller sizes.
    ''' </summary>
    Dim rDiameter_3() As Single = {0.51, 0.91, 1.9, 4.1, 8.4}
    Dim rFraction_3() As Single = {0.103, 0.116, 0.16, 0.161, 0.147}
    ''' <summary>
    ''' Natural gas lists only the two largest sizes, so its diameter list has two entries.
    ''' </summary>
    Dim rDiameter_4() As Single = {20.3, 40.6}
    Dim rFraction_4() As Single = {0.192, 0.232}

	''' <summary>
	''' Returns True only when every check passes; each Exit Function returns the default False. The
	''' ten common fields are first tested for emptiness, and then the ElseIf chain reports only the
	''' first field that is invalid.
	''' </summary>
	Private Function bCheckInput() As Boolean
		Dim sMessaggio As String

		sMessaggio = "The field cannot be empty."
		' The same empty-field message is reused for every field.
		If bTextFieldIsEmpty(txtDesignWindSpeed, sMessaggio) Then Exit Function

		If bTextFieldIsEmpty(txtFlussoMassa, sMessaggio) Then Exit Function

		If bTextFieldIsEmpty(txtTemperaturaVapore, sMessaggio) Then Exit Function

		If bTextFieldIsEmpty(txtPressione, sMessaggio) Then Exit Function

		If bTextFieldIsEmpty(txtMach, sMessaggio) Then Exit Function

		If bTextFieldIsEmpty(txtPesoMolare, sMessaggio) Then Exit Function

		If bTextFieldIsEmpty(txtCompressibilita, sMessaggio) Then Exit Function

		If bTextFieldIsEmpty(txtCaloreCombustione, sMessaggio) Then Exit Function

		If bTextFieldIsEmpty(txtRatioCp, sMessaggio) Then Exit Function

		If bTextFieldIsEmpty(txtFractionRadiated, sMessaggio) Then Exit Function

        If Not IsNumeric(txtDesignWindSpeed.Text) Then
            txtIssueError(txtDesignWindSpeed, "Invalid DESIGN WIND SPEED value.")

        ElseIf Options.CalculationMethod = MethodEnum.BrzustowskiSommer AndAlso CSng(txtDesignWindSpeed.Text) <= 0 Then
            ' A positive wind speed is demanded only for Brzustowski-Sommer; the Simple method
            ' accepts zero or a negative number here.
            txtIssueError(txtDesignWindSpeed, "Invalid DESIGN WIND SPEED value. Insert a positive number.")

        ElseIf Not IsNumeric(txtFlussoMassa.Text) OrElse CSng(txtFlussoMassa.Text) < 0 Then
			txtIssueError(txtFlussoMassa, "Invalid FLOW RATE value.")

		ElseIf Not IsNumeric(txtTemperaturaVapore.Text) Then
			txtIssueError(txtTemperaturaVapore, "Invalid FLOWING TEMPERATURE value.")

		ElseIf Not IsNumeric(txtPressione.Text) OrElse CSng(txtPressione.Text) < 0 Then 
			txtIssueError(txtPressione, "Invalid PRESSURE AT FLARE TIP value.")

		ElseIf Not IsNumeric(txtMach.Text) OrElse CSng(txtMach.Text) <= 0 Then
			txtIssueError(txtMach, "Invalid MACH NUMBER value.")

		ElseIf CSng(txtMach.Text) > 1 Then
			' Reached only when the Mach text is numeric and above 0, so the conversion cannot
			' fail. A value of exactly 1 passes; 1.01 is rejected.
			txtIssueError(txtMach, "MACH NUMBER must be smaller than 1 (subsonic flares).")

		ElseIf Not IsNumeric(txtPesoMolare.Text) OrElse CSng(txtPesoMolare.Text) < 0 Then
			txtIssueError(txtPesoMolare, "Invalid MOLECULAR WEIGHT value.")

		ElseIf Not IsNumeric(txtCompressibilita.Text) OrElse CSng(txtCompressibilita.Text) < 0 Then
			txtIssueError(txtCompressibilita, "Invalid COMPRESSIBILITY FACTOR value.")

		ElseIf Not IsNumeric(txtCaloreCombustione.Text) OrElse CSng(txtCaloreCombustione.Text) < 0 Then
			txtIssueError(txtCaloreCombustione, "Invalid HEAT OF COMBUSTION value.")

		ElseIf Not IsNumeric(txtRatioCp.Text) OrElse CSng(txtRatioCp.Text) < 0 Then
			txtIssueError(txtRatioCp, "Invalid RATIO BETWEEN SPECIFIC HEATS value.")

        ElseIf Not IsNumeric(txtFractionRadiated.Text) OrElse Val(txtFractionRadiated.Text) < 0 OrElse CSng(txtFractionRadiated.Text) > 1 Then
            ' The fraction must lie in the closed range 0 to 1.
            txtIssueError(txtFractionRadiated, "Invalid FRACTION OF HEAT RADIATED value.")


        Else
            ' These two fields are checked only after all the common fields pass, and only for
            ' this method. For Simple they are disabled on load and ignored.
            If (Options.CalculationMethod = MethodEnum.BrzustowskiSommer) Then

                If bTextFieldIsEmpty(txtAirTemperature, sMessaggio) Then Exit Function

                If bTextFieldIsEmpty(txtExplosiveLimit, sMessaggio) Then Exit Function


                If (Not IsNumeric(txtAirTemperature.Text) OrElse CSng(txtAirTemperature.Text) < 0) Then

                    txtIssueError(txtAirTemperature, "Invalid AIR TEMPERATURE value.")
                    Exit Function

                ElseIf (Not IsNumeric(txtExplosiveLimit.Text) OrElse CSng(txtExplosiveLimit.Text) < 0 OrElse CSng(txtExplosiveLimit.Text) > 1) Then
                    ' Like the radiated fraction, the explosive limit must lie between 0 and 1
                    ' inclusive.
                    txtIssueError(txtExplosiveLimit, "Invalid LOWER EXPLOSIVE LIMIT CONCENTRATION value.")
                    Exit Function
                End If

            End If

			' When the fraction comes from the tables, a real gas must be chosen. Once a gas is
			' set, the diameter list always has a selection, so only the gas is tested.
			If chkFractionRadiated.Checked = True Then
				If cmbGas.SelectedIndex = 0 Then
					sMessaggio = "Select a gas and specify a burner diameter"
					MessageBox.Show(sMessaggio, sMsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
					Exit Function
				End If
			End If

			' Reached only through the final Else branch, after every check has passed.
			bCheckInput = True
		End If


	End Function

	Private Sub frmDimensionamento_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		' Must run first, so the restore below starts from an unticked box, a full gas list and a
		' diameter list holding only the placeholder.
		InitialiseControls()

		
		FillTextField(txtDesignWindSpeed, Sizing.rDesignWindSpeed)
		FillTextField(txtAirTemperature, Sizing.rAirTemperature)
		FillTextField(txtFlussoMassa, Sizing.rFlowRate)
		FillTextField(txtTemperaturaVapore, Sizing.rTemperature)
		FillTextField(txtPressione, Sizing.rPressureTip)
		FillTextField(txtMach, Sizing.rMachNumber)
		FillTextField(txtPesoMolare, Sizing.rMolecularMass)
		FillTextField(txtRatioCp, Sizing.rRatioCp)
		FillTextField(txtCompressibilita, Sizing.rCompressibilityFactor)
		FillTextField(txtCaloreCombustione, Sizing.rHeatCombustion)
		FillTextField(txtExplosiveLimit, Sizing.rExplosiveLimit)

        ' These two inputs are used only by Brzustowski-Sommer, so they are editable only when
        ' another method is chosen.
        If Options.CalculationMethod = MethodEnum.Simple Then
            EnableTextField(txtExplosiveLimit, False)
            EnableTextField(txtAirTemperature, False)
        Else
            EnableTextField(txtExplosiveLimit, True)
            EnableTextField(txtAirTemperature, True)
        End If

		' If the saved gas is in the list, this selects it and fills the diameters through
		' FillDiameters, which writes the table's fraction. The saved diameter, tick and fraction
		' then restore what was calculated.
		cmbGas.Text = Sizing.sFlaredGas
		cmbBurnerDiameter.Text = Sizing.rBurnerDiameter.ToString("f3")
		chkFractionRadiated.Checked = Sizing.bFractionFromGasAndDiameter
		' FillDiameters enables the diameter list for any real gas, and assigning Checked its
		' current value raises no CheckedChanged. The enabled states are therefore set directly
		' here to follow the saved tick.
		cmbGas.Enabled = Sizing.bFractionFromGasAndDiameter
		cmbBurnerDiameter.Enabled = Sizing.bFractionFromGasAndDiameter
		FillTextField(txtFractionRadiated, Sizing.rFractionRadiated)

	End Sub

	''' <summary>
	''' Resets the form to its unticked state: the gas list is filled but disabled, and the diameter
	''' list holds only "Select" and is disabled.
	''' </summary>
	Private Sub InitialiseControls()
        Dim I As Short
		Dim oToolTip As ToolTip
		chkFractionRadiated.Checked = False

        cmbGas.Items.Clear()
        For I = 0 To iGases - 1
            cmbGas.Items.Add(sGases(I))
        Next I
        cmbGas.Enabled = False

        cmbBurnerDiameter.Items.Clear()
        cmbBurnerDiameter.Items.Add("Select")
        cmbBurnerDiameter.SelectedIndex = 0
        cmbBurnerDiameter.Enabled = False

        oToolTip = New ToolTip()

        oToolTip.SetToolTip(btnOk, "Start calculations")
        oToolTip.SetToolTip(btnClose, "Close the form")
        oToolTip.Active = True

    End Sub

	Private Sub chkFractionRadiated_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFractionRadiated.CheckedChanged

		cmbGas.Enabled = chkFractionRadiated.Checked
		cmbBurnerDiameter.Enabled = chkFractionRadiated.Checked

		' The fraction text can be typed only when it is not taken from the tables. Ticking the
		' box does not reread the table; the value changes only when the gas or diameter changes.
		EnableTextField(txtFractionRadiated, Not (chkFractionRadiated.Checked = True))
    End Sub

	Private Sub cmbGas_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbGas.SelectedIndexChanged

		' The combo text is the selected item, which FillDiameters matches against sGases.
		FillDiameters(cmbGas.Text)

	End Sub

	''' <summary>
	''' Rebuilds the diameter list for the named gas, selects its first size, and writes that size's
	''' fraction. It also sets iCurrentGas so later diameter changes read the same table.
	''' </summary>
	Private Sub FillDiameters(ByVal sGas As String)

        Dim rConversionFactor, rDiameter As Single
		Dim I, J, K, M As Short

		Try

			rConversionFactor = 1
			If (Options.Units = UnitsEnum.USC) Then
				' With US customary units, every listed diameter is multiplied by this factor.
				' Otherwise the factor stays 1, so 0.51 shows as "0.510".
				rConversionFactor = CSng(UnitsConversionTable("m"))
			End If

			' The placeholder leaves a single "Select" item, sets iCurrentGas to 0, and leaves the
			' fraction text unchanged.
			If sGas = sGases(0) Then
				cmbBurnerDiameter.Items.Clear()
				cmbBurnerDiameter.Items.Add(sGases(0))
				cmbBurnerDiameter.SelectedIndex = 0
				cmbBurnerDiameter.Enabled = False

				iCurrentGas = 0

			ElseIf sGas = sGases(1) Then

				cmbBurnerDiameter.Items.Clear()
                For I = 0 To rDiameter_1.GetUpperBound(0)

                    rDiameter = rDiameter_1(I) * rConversionFactor

					cmbBurnerDiameter.Items.Add(rDiameter.ToString("f3"))
                Next I

                ' Setting SelectedIndex raises the diameter handler while iCurrentGas still names
                ' the previous gas. The fraction is therefore written again here from this gas's
                ' table; for Hydrogen, index 0 gives 0.095.
                cmbBurnerDiameter.SelectedIndex = 0
                cmbBurnerDiameter.Enabled = True

                txtFractionRadiated.Text = rFraction_1(cmbBurnerDiameter.SelectedIndex)

                iCurrentGas = 1


			ElseIf sGas = sGases(2) Then
				cmbBurnerDiameter.Items.Clear()
                For J = 0 To rDiameter_2.GetUpperBound(0)

                    rDiameter = rDiameter_2(J) * rConversionFactor

					cmbBurnerDiameter.Items.Add(rDiameter.ToString("f3"))
                Next J

                cmbBurnerDiameter.SelectedIndex = 0
                cmbBurnerDiameter.Enabled = True

                txtFractionRadiated.Text = rFraction_2(cmbBurnerDiameter.SelectedIndex)

                iCurrentGas = 2


			ElseIf sGas = sGases(3) Then

				cmbBurnerDiameter.Items.Clear()
                For K = 0 To rDiameter_3.GetUpperBound(0)

                    rDiameter = rDiameter_3(K) * rConversionFactor

					cmbBurnerDiameter.Items.Add(rDiameter.ToString("f3"))
                Next K

                cmbBurnerDiameter.SelectedIndex = 0
                cmbBurnerDiameter.Enabled = True

                ' For Methane the first size, 0.51, gives 0.103; choosing 1.9 later gives 0.16
                ' through the diameter handler.
                txtFractionRadiated.Text = rFraction_3(cmbBurnerDiameter.SelectedIndex)

				iCurrentGas = 3

			ElseIf sGas = sGases(4) Then

				cmbBurnerDiameter.Items.Clear()
                For M = 0 To rDiameter_4.GetUpperBound(0)

                    rDiameter = rDiameter_4(M) * rConversionFactor

					cmbBurnerDiameter.Items.Add(rDiameter.ToString("f3"))
                Next M

                cmbBurnerDiameter.SelectedIndex = 0
                cmbBurnerDiameter.Enabled = True

                ' Natural gas starts at 20.3 with fraction 0.192.
                txtFractionRadiated.Text = rFraction_4(cmbBurnerDiameter.SelectedIndex)

                iCurrentGas = 4


			End If

		Catch ex As Exception
			' After any exception, no table is active, so later diameter changes do not write a
			' fraction.
			iCurrentGas = 0
			MessageBox.Show("Error addigning burber diameter", sMsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

		End Try


	End Sub

	''' <summary>
	''' The selected list position indexes the active gas's fraction table. For example, Butane (2)
	''' at position 3, diameter 4.1, writes 0.285. With iCurrentGas 0, nothing is written.
	''' </summary>
	Private Sub cmbBurnerDiameter_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbBurnerDiameter.SelectedIndexChanged
		If iCurrentGas = 1 Then
            txtFractionRadiated.Text = rFraction_1(cmbBurnerDiameter.SelectedIndex)

        ElseIf iCurrentGas = 2 Then
            txtFractionRadiated.Text = rFraction_2(cmbBurnerDiameter.SelectedIndex)

        ElseIf iCurrentGas = 3 Then
            txtFractionRadiated.Text = rFraction_3(cmbBurnerDiameter.SelectedIndex)

        ElseIf iCurrentGas = 4 Then
            txtFractionRadiated.Text = rFraction_4(cmbBurnerDiameter.SelectedIndex)

        End If


	End Sub

	Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
		Me.Close()
	End Sub

	Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click

        Dim oSizing As clsSizing

		' Invalid input leaves Sizing untouched and keeps the form open.
		If (Not bCheckInput()) Then Exit Sub

        ' Calculation parameters
        Sizing.bCalculated = False
        Sizing.rDesignWindSpeed = CSng(txtDesignWindSpeed.Text)
        Sizing.rFlowRate = CSng(txtFlussoMassa.Text)
        Sizing.rTemperature = CSng(txtTemperaturaVapore.Text)
        Sizing.rPressureTip = CSng(txtPressione.Text)
        Sizing.rMachNumber = CSng(txtMach.Text)
        Sizing.rMolecularMass = CSng(txtPesoMolare.Text)
        Sizing.rCompressibilityFactor = CSng(txtCompressibilita.Text)
        Sizing.rHeatCombustion = CSng(txtCaloreCombustione.Text)
		Sizing.rRatioCp = CSng(txtRatioCp.Text)

        Sizing.sFlaredGas = cmbGas.Text
        Sizing.bFractionFromGasAndDiameter = chkFractionRadiated.Checked

		' Parsed from the displayed "f3" text, so this is the converted, rounded diameter.
		If Not (Sizing.sFlaredGas = sGases(0)) Then
			' When the gas is the placeholder, the previously stored diameter is kept.
			Sizing.rBurnerDiameter = CSng(cmbBurnerDiameter.SelectedItem)
		End If

		Sizing.rFractionRadiated = CSng(txtFractionRadiated.Text)

		If Options.CalculationMethod = MethodEnum.BrzustowskiSommer Then
			' Only Brzustowski-Sommer stores these two values; other methods leave the earlier
			' values in Sizing.
			Sizing.rAirTemperature = CSng(txtAirTemperature.Text)
			Sizing.rExplosiveLimit = CSng(txtExplosiveLimit.Text)
		End If

		oSizing = New clsSizing

		With oSizing

			.Units = Options.Units
            .CalculationMethod = Options.CalculationMethod
            .AirMolecularMass = Options.rAirMolecularMass
            If Options.bSolarRadiation Then
                ' With the solar option on, the solar share is subtracted first. For example, an
                ' allowable 5 with solar 1 passes 4.
                .AllowableMaximumRadiation = (Options.rAllowableMaximumRadiation - Options.rMaximumSolarRadiation)
            Else
                .AllowableMaximumRadiation = Options.rAllowableMaximumRadiation
            End If
            .AllowableRadiationDistance = Options.rAllowableRadiationDistance
            .DesignCriteriaHorizontal = Options.bDesignCriteriaHorizontal
            .DesignWindSpeed = Sizing.rDesignWindSpeed
            .CompressibilityFactor = Sizing.rCompressibilityFactor
            .FlowingTemperature = Sizing.rTemperature
            .FlowRate = Sizing.rFlowRate
            .FractionRadiated = Sizing.rFractionRadiated
            .HeatCombustion = Sizing.rHeatCombustion
            .MachNumber = Sizing.rMachNumber
            .MolecularMass = Sizing.rMolecularMass
            .PressureTip = Sizing.rPressureTip
            .RatioCp = Sizing.rRatioCp
            ' Transmissivity has no field on this form, so the value already held in Sizing is
            ' passed on.
            .Transmissivity = Sizing.rTransmissivity

			If Options.CalculationMethod = MethodEnum.BrzustowskiSommer Then
				.ExplosiveLimit = Sizing.rExplosiveLimit
				.AirTemperature = Sizing.rAirTemperature
			End If

			' Runs after every input property is set and before Sizing, which is the order this
			' handler keeps.
			.ModifyUnits()

			.Sizing()

			' A positive stack height is the only success test. Otherwise bCalculated stays False,
			' while results from an earlier run remain in Sizing.
			If (.StackHeight > 0) Then

				' bCalculated was cleared before the inputs were copied, so it is True only for a
				' run that produced a height.
				Sizing.bCalculated = True

                Sizing.rDiameter = .StackDiameter
                Sizing.rHeight = .StackHeight
                Sizing.rExitSpeed = .ExitSpeed
                Sizing.rFlameLength = .FlameLength
                Sizing.rHeatReleased = .HeatReleased
                Sizing.rHorizontalDistanceToFlameCentre = .HorizontalDistanceToFlameCentre
                Sizing.rVerticalDistanceToFlameCentre = .VerticalDistanceToFlameCentre

			End If

		End With

		If Not oSizing Is Nothing Then
			oSizing = Nothing
		End If

		' Runs after bCalculated has its final value for this run.
		frmMenu.ManageMenuItems()
        ' If bNumeri returns False, the handler waits a random 1000 to 5999 ms while pumping
        ' messages, then ends the process with exit code 1. No results form opens, and Exit Sub is
        ' never reached.
        If Not (oFL.bNumeri()) Then
            Dim iCount As Integer
            Dim random As Random = New Random
            iCount = random.Next(1000, 6000)
            Dim StartTime2 As Date = Now.AddMilliseconds(iCount)
            Do
                Application.DoEvents()
            Loop Until Now > StartTime2
            Environment.Exit(1)
            Exit Sub
        End If
        ' On success this form is hidden and the results open modally; it closes once they are
        ' closed. On failure it simply closes.
        If Sizing.bCalculated Then
            Me.Hide()
            frmDimTorcia.ShowDialog()
            Me.Close()
        Else
            Me.Close()
        End If

	End Sub

	Private Sub txtRatioCp_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtRatioCp.KeyPress
		' Each key is passed to AccettaSoloNumeri as a character code; a code of 0 afterwards
		' marks the key handled so the text box drops it.
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		Call AccettaSoloNumeri(KeyAscii, txtRatioCp, False, True, False)
		eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub

	Private Sub txtCaloreCombustione_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtCaloreCombustione.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		' This handler follows the same pattern as the ratio field but passes True as the last
		' flag, as do the flow rate, Mach, pressure, temperature and explosive limit handlers.
		Call AccettaSoloNumeri(KeyAscii, txtCaloreCombustione, False, True, True)
		eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub

	Private Sub txtCompressibilita_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtCompressibilita.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		Call AccettaSoloNumeri(KeyAscii, txtCompressibilita, False, True, False)
		eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub

	Private Sub txtFlussoMassa_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtFlussoMassa.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		Call AccettaSoloNumeri(KeyAscii, txtFlussoMassa, False, True, True)
		eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub

	Private Sub txtFractionRadiated_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtFractionRadiated.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		Call AccettaSoloNumeri(KeyAscii, txtFractionRadiated, False, True, False)
		eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub

	Private Sub txtMach_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtMach.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		Call AccettaSoloNumeri(KeyAscii, txtMach, False, True, True)
		eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub

	Private Sub txtPesoMolare_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtPesoMolare.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		Call AccettaSoloNumeri(KeyAscii, txtPesoMolare, False, True, False)
		eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub

	Private Sub txtPressione_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtPressione.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		Call AccettaSoloNumeri(KeyAscii, txtPressione, False, True, True)
		eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub

	Private Sub txtTemperaturaVapore_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtTemperaturaVapore.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		Call AccettaSoloNumeri(KeyAscii, txtTemperaturaVapore, False, True, True)
		eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub

	Private Sub txtExplosiveLimit_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtExplosiveLimit.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		' The explosive limit range is enforced only when OK is pressed, by bCheckInput.
		Call AccettaSoloNumeri(KeyAscii, txtExplosiveLimit, False, True, True)
		eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub

	Private Sub txtDesignWindSpeed_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtDesignWindSpeed.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		Call AccettaSoloNumeri(KeyAscii, txtDesignWindSpeed, False, True, False)
		eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub

	''' <summary>
	''' Air temperature passes False as the last flag, like the wind speed, ratio, compressibility,
	''' fraction and molecular weight handlers.
	''' </summary>
	Private Sub txtAirTemperature_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtAirTemperature.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		Call AccettaSoloNumeri(KeyAscii, txtAirTemperature, False, True, False)
		eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub
End Class

''' <summary>
''' Flue gas (frmFlueGas) and acoustic impact (frmImpattoAcustico's Calculate through clsNoise).
''' </summary>
<Collection("Flares")>
Public Class FlueGasNoiseTests

    ''' <summary>
    ''' Types the inputs into frmImpattoAcustico and presses Calculate: distances 1 to 4 times
    ''' rLength on the receiver plane of the stack top. The results are in AcousticImpact; returns
    ''' the messages shown.
    ''' </summary>
    Private Function RunNoise(ByVal rFlow As Single, ByVal rTemperature As Single, ByVal rLength As Single, ByVal rPressureRatio As Single, Optional ByVal sCalculationHeight As String = "0") As List(Of String)
        Using oForm As New frmImpattoAcustico
            oForm.Show()
            oForm.txtFlussoMassa.Text = rFlow.ToString
            oForm.txtTemperaturaVapore.Text = rTemperature.ToString
            oForm.txtRapportoPressione.Text = rPressureRatio.ToString
            oForm.txtPesoMolare.Text = "29"
            oForm.txtRapportoCS.Text = "1.4"
            oForm.txtDistanzaIniziale.Text = rLength.ToString
            oForm.txtPassoCalcolo.Text = rLength.ToString
            oForm.txtNPassi.Text = "3"
            oForm.txtAltezzaCamino.Text = "0"
            oForm.txtCalculationHeight.Text = sCalculationHeight
            Return DialogsClosed(Sub() oForm.btnCalculate.PerformClick())
        End Using
    End Function

    ''' <summary>
    ''' API 521: 36000 kg/h at 500 K, ratio 2.0 (table 39.999 dB) adds 10 log10(W c^2 / 7200); the
    ''' level holds to 30 m, then falls 20 log10(r / 30). USC input gives the same levels.
    ''' </summary>
    <Fact>
    Public Sub NoiseAt30mFallsWithDistanceInSIAndUSC()
        TestSetup.StartBehindLicence()
        Dim rC As Double = 91.2 * Math.Sqrt(1.4 * 500 / 29)
        Dim rL30 As Double = 39.9989 + 10 * Math.Log10(36000 * rC * rC / 7200)
        Dim sMessages As List(Of String) = RunNoise(36000, 500, 30, 2.0)
        Dim rLevels() As Single = AcousticImpact.rNoise
        Assert.Equal(rL30, rLevels(0), 2)
        Assert.Equal(20 * Math.Log10(2), rLevels(0) - rLevels(1), 2)
        Assert.Equal(20 * Math.Log10(4), rLevels(0) - rLevels(3), 2)

        Dim sFile As String = Options.sTemporaryFilesFolder & "Noise.txt"
        Assert.Contains("Noise at 30 m: " & rL30.ToString("f1") & " dB", File.ReadAllText(sFile))
        ' Calculate opens the report; where no viewer opens it, OpenFile says so.
        Assert.All(sMessages, Sub(m) Assert.StartsWith("Unable to open file" & vbCrLf & sFile & vbCrLf, m))

        Options.Units = UnitsEnum.USC
        RunNoise(36000 * 2.20462, 500 * 1.8, 30 * 3.28084, 2.0)
        For i As Integer = 0 To 3
            Assert.Equal(rLevels(i), AcousticImpact.rNoise(i), 2)
        Next
        Assert.Equal(120 * 3.28084, AcousticImpact.rDistances(3), 1)
        Assert.Equal(rC * 3.28084, AcousticImpact.rCSound, 0)
    End Sub

    ''' <summary>
    ''' Pressure ratios outside the table take its end values instead of extrapolating.
    ''' </summary>
    <Fact>
    Public Sub NoisePressureRatioOutsideTableTakesEndValue()
        TestSetup.StartBehindLicence()
        Dim rC As Double = 91.2 * Math.Sqrt(1.4 * 500 / 29)
        Dim rFlowTerm As Double = 10 * Math.Log10(36000 * rC * rC / 7200)
        RunNoise(36000, 500, 30, 20.0)
        Assert.Equal(56.572 + rFlowTerm, AcousticImpact.rNoise30m, 2)
        RunNoise(36000, 500, 30, 1.0)
        Assert.Equal(29.5256 + rFlowTerm, AcousticImpact.rNoise30m, 2)
    End Sub

    ''' <summary>
    ''' clsNoise takes the pressure ratio set on it, and its distances read twice in USC are the
    ''' same. A calculation height that is no number is refused with a message.
    ''' </summary>
    <Fact>
    Public Sub NoiseObjectKeepsItsInputsAndHeightMustBeANumber()
        TestSetup.StartBehindLicence()
        Dim rC As Double = 91.2 * Math.Sqrt(1.4 * 500 / 29)
        Dim oNoise As New clsNoise With {.Units = UnitsEnum.USC, .PressureRatio = 2.0, .RatioCp = 1.4, .MolecularMass = 29,
            .FlowingTemperature = 500 * 1.8, .FlowRate = 36000 * 2.20462, .InitialDistance = 30 * 3.28084, .CalculationStep = 30 * 3.28084, .StepsNumber = 1}
        oNoise.ModifyUnits()
        oNoise.CalculateNoiseLevel()
        Assert.Equal(39.9989 + 10 * Math.Log10(36000 * rC * rC / 7200), oNoise.Noise30m, 2)
        Assert.Equal(60 * 3.28084, oNoise.Distances(1), 1)
        Assert.Equal(60 * 3.28084, oNoise.Distances(1), 1)

        Assert.Equal({"Invalid CALCULATION HEIGHT value."}, RunNoise(36000, 500, 30, 2.0, "."))
    End Sub

    ''' <summary>
    ''' Opens frmFlueGas (after iEarlierOpenings openings with ShowDialog, as frmMenu opens it,
    ''' closed at once), adds each substance with its volume percent, types 10% excess air, 3%
    ''' reference O2, non-smoking flare, AP-42 VOC factor and the default stack values, runs
    ''' oBeforeCalculate if given, then presses Calculate. Returns the stack temperature shown.
    ''' </summary>
    Private Function RunFlueGas(ByVal sMassFlowRate As String, ByVal sNames() As String, ByVal rPercents() As Single, Optional ByVal iEarlierOpenings As Integer = 0, Optional ByVal oBeforeCalculate As Action(Of frmFlueGas) = Nothing) As String
        Using oForm As New frmFlueGas
            For i As Integer = 1 To iEarlierOpenings
                DialogsClosed(Sub() oForm.ShowDialog())
            Next
            oForm.Show()
            Assert.Equal(2, oForm.lstViewStream.Columns.Count)
            Assert.Equal(iStreamSubstances, oForm.cmbSubstance.Items.Count)
            For k As Integer = 0 To sNames.Length - 1
                oForm.cmbSubstance.Text = sNames(k)
                oForm.txtAmount.Text = rPercents(k).ToString
                Assert.Empty(DialogsClosed(Sub() oForm.btnAdd.PerformClick()))
            Next
            oForm.txtMassFlowRate.Text = sMassFlowRate
            oForm.txtExcessAir.Text = "10"
            oForm.txtO2Reference.Text = "3"
            oForm.cmbSmoke.SelectedIndex = SmokingTypeEnum.NonSmoking
            oForm.chkVOC_AP42.Checked = True
            oForm.btnDefault.PerformClick()
            If oBeforeCalculate IsNot Nothing Then oBeforeCalculate(oForm)
            oForm.btnOk.PerformClick()
            Return oForm.txtStackTemperature.Text
        End Using
    End Function

    Private Sub Near(ByVal rExpected As Double, ByVal rActual As Double, Optional ByVal rTolerance As Double = 0.001)
        Assert.InRange(rActual / rExpected, 1 - rTolerance, 1 + rTolerance)
    End Sub

    ''' <summary>
    ''' 1000 kg/h of 80% methane and 20% propane: per mole 1.4 CO2, 2.4 H2O, 0.26 excess O2 and
    ''' (5.2 + 0.52) O atoms of air bringing 79/21 times as much nitrogen; 22.3983 Nm3 per kmol;
    ''' heat release from the molar LHVs; AP-42 13.5 NOx 0.068 and CO 0.37 lb/MMBtu.
    ''' </summary>
    <Fact>
    Public Sub MethanePropaneStreamGivesFlueGasInSI()
        TestSetup.StartBehindLicence()
        RunFlueGas("1000", {"Methane", "Propane"}, {80, 20})
        Assert.Equal(1.4, FlueGasSubstances(1).rMols, 4)
        Assert.Equal(2.4, FlueGasSubstances(3).rMols, 4)
        Assert.Equal(0.26, FlueGasSubstances(2).rMols, 4)
        Dim rN2 As Double = 5.72 * 79 / 21 / 2
        Near(rN2, FlueGasSubstances(0).rMols)
        Near(0.8 * 16.04 + 0.2 * 44.1, Stream.rMolarWeight, 0.002)
        Dim rKmol As Double = 1000 / Stream.rMolarWeight
        Dim rDry As Double = rKmol * (1.4 + 0.26 + rN2) * 22.3983
        Near(rKmol * (3.8 + 0.26 + rN2) * 22.3983, FlueGas.rVolumeFlowRate)
        Near(rDry, FlueGas.rVolumeFlowRateDry)
        Dim rDryRef As Double = rDry * (21 - 0.26 / (1.66 + rN2) * 100) / (21 - 3)
        Near(rDryRef, FlueGas.rVolumeFlowRateDryO2Ref)
        Near(rKmol * (0.8 * 802.3 + 0.2 * 2043.1) / 3.6, Stream.rHeatRelease, 0.01)
        Dim rLbPerMMBtu As Double = 453.592 / 1055056
        Near(0.068 * rLbPerMMBtu * Stream.rHeatRelease, FlueGas.rNOX_EmissionRate, 0.01)
        Near(0.37 * rLbPerMMBtu * Stream.rHeatRelease, FlueGas.rCO_EmissionRate, 0.01)
        Near(FlueGas.rNOX_EmissionRate * 3600000.0 / rDryRef, FlueGas.rNOX_ConcentrationDryO2Ref)
        Assert.Contains("OUTPUT VALUES: FLUE GAS", File.ReadAllText(Options.sTemporaryFilesFolder & "FlueGasParameters.txt"))
    End Sub

    ''' <summary>
    ''' Default case (1273 K stack, 293 K air, 20 m/s), Q in cal/s. TCEQ: D = sqrt(1e-6 Q (1 -
    ''' 0.048 sqrt(MW))) at tip height. SCREEN3 (55% radiated): F = 1.66e-5 Q, D = 9.88e-4
    ''' sqrt(0.45 Q), height raised by 4.56e-3 Q^0.478.
    ''' </summary>
    <Fact>
    Public Sub EffectiveStackParametersFollowTCEQAndSCREEN3()
        TestSetup.StartBehindLicence()
        RunFlueGas("1000", {"Methane", "Propane"}, {80, 20})
        Dim rQ As Double = Stream.rHeatRelease * 1000 / 4.1868
        With EffectiveStackParameters
            Near(Math.Sqrt(0.000001 * rQ * (1 - 0.048 * Math.Sqrt(Stream.rMolarWeight))), .TCEQ_Output.rDiameter, 0.02)
            Assert.Equal(0, .TCEQ_Output.rAdditionalHeight)
            Near(0.0000166 * rQ, .SCREEN3_Output.rBuoyancyFlux, 0.01)
            Near(0.000988 * Math.Sqrt(0.45 * rQ), .SCREEN3_Output.rDiameter, 0.01)
            Near(0.00456 * rQ ^ 0.478, .SCREEN3_Output.rAdditionalHeight)
        End With
    End Sub

    ''' <summary>
    ''' The same stream typed in lb/h gives the SI results, effective stack included, times the USC
    ''' factors; the default stack temperature shows in °R.
    ''' </summary>
    <Fact>
    Public Sub SameStreamInUSCGivesResultsConverted()
        TestSetup.StartBehindLicence()
        RunFlueGas("1000", {"Methane", "Propane"}, {80, 20})
        Dim oSI As FlueGas_str = FlueGas
        Dim rHeatSI As Single = Stream.rHeatRelease
        Dim oStackSI As EffectiveStackParameters_str = EffectiveStackParameters
        Options.Units = UnitsEnum.USC
        Assert.Equal("2291.4", RunFlueGas((1000 * 2.20462).ToString, {"Methane", "Propane"}, {80, 20}))
        Near(oSI.rMassFlowRate * 2.20462, FlueGas.rMassFlowRate)
        Near(oSI.rVolumeFlowRateDry * 35.3147, FlueGas.rVolumeFlowRateDry)
        Near(oSI.rNOX_EmissionRate * 7.93664, FlueGas.rNOX_EmissionRate)
        Near(oSI.rNOX_ConcentrationDryO2Ref * 0.000437, FlueGas.rNOX_ConcentrationDryO2Ref)
        Near(rHeatSI * 3412.14, Stream.rHeatRelease)
        Near(oStackSI.SCREEN3_Output.rDiameter * 3.28084, EffectiveStackParameters.SCREEN3_Output.rDiameter)
        Near(oStackSI.TCEQ_Output.rBuoyancyFlux * 115.862, EffectiveStackParameters.TCEQ_Output.rBuoyancyFlux)
    End Sub

    ''' <summary>
    ''' frmFlueGas's Load runs again at each ShowDialog: opened a third time, it lists each column
    ''' and substance once, and the stream can be added and calculated.
    ''' </summary>
    <Fact>
    Public Sub FlueGasFormOpenedAgainAddsAndCalculates()
        TestSetup.StartBehindLicence()
        RunFlueGas("1000", {"Methane"}, {100}, 2)
        Assert.Equal(1.0, FlueGasSubstances(1).rMols, 4)
    End Sub

    ''' <summary>
    ''' Air brings only the oxygen the stream lacks: a 50/50 methane/CO2 mole needs 2 O atoms, so
    ''' 10% excess leaves 0.1 O2 and 2.2 O atoms of air bring their nitrogen.
    ''' </summary>
    <Fact>
    Public Sub OxygenInTheStreamLowersCombustionAir()
        TestSetup.StartBehindLicence()
        RunFlueGas("1000", {"Methane", "Carbon_dioxide"}, {50, 50})
        Assert.Equal(0.1, FlueGasSubstances(2).rMols, 4)
        Near(2.2 * 79 / 21 / 2, FlueGasSubstances(0).rMols)
    End Sub

    ''' <summary>
    ''' Calculate with the heat lost radiating or the typed destruction efficiency left empty asks
    ''' for it. With no row selected in a list, Add edits the substance shown in its combo.
    ''' </summary>
    <Fact>
    Public Sub FlueGasAsksForEmptyFieldsAndAddsWithNoRowSelected()
        TestSetup.StartBehindLicence()
        RunFlueGas("1000", {"Methane", "Propane"}, {80, 20}, 0,
            Sub(oForm)
                oForm.txtPercentLostRadiating.Text = ""
                Assert.Equal({"Insert a numeric value for the heat lost radiating."}, DialogsClosed(Sub() oForm.btnOk.PerformClick()))
                oForm.txtPercentLostRadiating.Text = "55"
                oForm.chkVOC_AP42.Checked = False
                oForm.txtDestructionEfficiency.Text = ""
                Assert.Equal({"Insert a numeric value for the destruction efficiency."}, DialogsClosed(Sub() oForm.btnOk.PerformClick()))
                oForm.txtDestructionEfficiency.Text = "98"

                oForm.lstViewStream.Items(1).Selected = True
                oForm.lstViewStream.Items(1).Selected = False
                oForm.txtAmount.Text = "0"
                Assert.Empty(DialogsClosed(Sub() oForm.btnAdd.PerformClick()))
                Assert.Equal("0", oForm.lstViewStream.Items(1).SubItems(1).Text)
                oForm.lstViewAir.Items(0).Selected = True
                oForm.lstViewAir.Items(0).Selected = False
                Assert.Empty(DialogsClosed(Sub() oForm.btnAddAir.PerformClick()))
            End Sub)
        Assert.Equal(1.4, FlueGasSubstances(1).rMols, 4)
    End Sub

End Class

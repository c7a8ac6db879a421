''' <summary>
''' Stack sizing (frmDimensionamento's OK → clsSizing → frmDimTorcia) and thermal impact
''' (frmImpattoTermico's Insert and Calculate → clsRadiation), driven as those forms drive them.
''' The flare is API RP 521's worked example: 100,000 lb/h, M 46.1, 760 °R, k 1.1, Mach 0.2, 20 mph.
''' </summary>
<Collection("Flares")>
Public Class SizingTests

    Private Shared Function f(ByVal eVariable As FlaresVariables) As Single
        Return CSng(UnitsConversionTable(VariableUnitsTable(eVariable.ToString)))
    End Function

    Private Shared Sub SetUp(ByVal eUnits As UnitsEnum, ByVal eMethod As MethodEnum, ByVal rRadiation As Single, ByVal rDistance As Single)
        TestSetup.StartBehindLicence()
        With Options
            .Units = eUnits : .CalculationMethod = eMethod : .rAirMolecularMass = 29 : .bSolarRadiation = False
            .bDesignCriteriaHorizontal = True : .bDesignCriteriaVertical = False
            .rAllowableMaximumRadiation = rRadiation : .rAllowableRadiationDistance = rDistance
            .sTemporaryFilesFolder = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName & Path.DirectorySeparatorChar
        End With
    End Sub

    ''' <summary>
    ''' Types the inputs into frmDimensionamento, opened as Actions > Sizing opens it, and presses
    ''' OK; the results window that OK opens is closed. Values in Options.Units; Mach 0.2, M 46.1,
    ''' Z 1, k 1.1, lower explosive limit 0.021, fraction radiated 0.3 unless the table gives it.
    ''' </summary>
    Private Shared Sub Size(ByVal rWind As Single, ByVal rFlow As Single, ByVal rTemperature As Single, ByVal rPressure As Single, ByVal rHeat As Single, ByVal rAirTemperature As Single)
        Dim oForm As frmDimensionamento = Global.Flares.My.MyProject.Forms.frmDimensionamento
        oForm.Show()
        oForm.txtDesignWindSpeed.Text = rWind.ToString : oForm.txtFlussoMassa.Text = rFlow.ToString
        oForm.txtTemperaturaVapore.Text = rTemperature.ToString : oForm.txtPressione.Text = rPressure.ToString
        oForm.txtMach.Text = "0.2" : oForm.txtPesoMolare.Text = "46.1" : oForm.txtCompressibilita.Text = "1"
        oForm.txtCaloreCombustione.Text = rHeat.ToString : oForm.txtRatioCp.Text = "1.1"
        If Not oForm.chkFractionRadiated.Checked Then oForm.txtFractionRadiated.Text = "0.3"
        oForm.txtAirTemperature.Text = rAirTemperature.ToString : oForm.txtExplosiveLimit.Text = "0.021"
        Assert.Empty(DialogsClosed(Sub() oForm.btnOk.PerformClick()))
        Assert.True(Sizing.bCalculated)
    End Sub

    ''' <summary>
    ''' Opens frmImpattoTermico, presses Insert, types the transmissivity and the receivers (from
    ''' rInitial every rStep) and presses Calculate. Returns the messages shown.
    ''' </summary>
    Private Shared Function Radiate(ByVal rInitial As Single, ByVal rStep As Single, ByVal iSteps As Integer, ByVal rTransmissivity As Single) As List(Of String)
        Using oForm As New frmImpattoTermico
            oForm.Show()
            oForm.btnInsert.PerformClick()
            oForm.txtTrasmissivita.Text = rTransmissivity.ToString
            oForm.txtDistanzaIniziale.Text = rInitial.ToString
            oForm.txtPassoCalcolo.Text = rStep.ToString
            oForm.txtNPassi.Text = iSteps.ToString
            Return DialogsClosed(Sub() oForm.btnCalculate.PerformClick())
        End Using
    End Function

    <Fact>
    Public Sub SimpleSizingMeetsTheAllowableRadiationAndGivesTheSameStackInUSC()
        SetUp(UnitsEnum.SI, MethodEnum.Simple, 6.3, 45.7)
        Size(8.94, 45359, 422.2, 101.3, 50000, 0)
        Dim rHeight As Single = Sizing.rHeight, rDiameter As Single = Sizing.rDiameter
        Assert.InRange(rHeight, 5, 100)
        Radiate(45.7, 1, 1, 1)
        Assert.InRange(ThermalImpact.rRadiation(0), 6.25, 6.35)

        SetUp(UnitsEnum.USC, MethodEnum.Simple, 6.3 * f(FlaresVariables.ThermalRadiation), 45.7 * f(FlaresVariables.Distance))
        Size(8.94 * f(FlaresVariables.Speed), 45359 * f(FlaresVariables.MassFlowRate), 422.2 * f(FlaresVariables.Temperature),
             101.3 * f(FlaresVariables.Pressure), 50000 * f(FlaresVariables.HeatOfCombustion), 0)
        Assert.InRange(Sizing.rHeight / f(FlaresVariables.Height), rHeight * 0.995, rHeight * 1.005)
        Assert.InRange(Sizing.rDiameter / f(FlaresVariables.Diameter), rDiameter * 0.995, rDiameter * 1.005)
    End Sub

    ''' <summary>
    ''' API RP 521's example (21,500 Btu/lb, 14.7 psia, 520 °R air, 2000 Btu/h·ft² at 150 ft, C_L
    ''' 0.021) reads a flame centre 40.8 ft across and 30.4 ft up and an 87 ft stack off its charts.
    ''' </summary>
    <Fact>
    Public Sub BrzustowskiSommerSizingMatchesTheWorkedExampleAndIsReported()
        SetUp(UnitsEnum.USC, MethodEnum.BrzustowskiSommer, 2000, 150)
        Size(20 * 0.44704 * f(FlaresVariables.Speed), 100000, 760, 14.7, 21500, 520)
        Assert.InRange(Sizing.rHorizontalDistanceToFlameCentre, 40.8 * 0.85, 40.8 * 1.15)
        Assert.InRange(Sizing.rVerticalDistanceToFlameCentre, 30.4 * 0.85, 30.4 * 1.15)
        Assert.InRange(Sizing.rHeight, 87 * 0.85, 87 * 1.15)

        Dim sText As String = File.ReadAllText(Options.sTemporaryFilesFolder & "SizingParameters.txt")
        Assert.Contains("Calculation method: Brzustowski & Sommer", sText)
        Assert.Contains("Transmissivity: 1.000", sText)
        Assert.Contains("Stack height: " & Sizing.rHeight.ToString("f1"), sText)
    End Sub

    <Fact>
    Public Sub ThermalRadiationFallsAsTheInverseSquareFromTheSizedFlameCentre()
        For Each eMethod As MethodEnum In {MethodEnum.Simple, MethodEnum.BrzustowskiSommer}
            SetUp(UnitsEnum.SI, eMethod, 6.3, 45.7)
            Size(8.94, 45359, 422.2, 101.3, 50000, 288.9)
            Radiate(60, 10, 10, 0.8)
            Dim r() As Single = ThermalImpact.rRadiation
            For i As Integer = 1 To 10
                Assert.True(r(i) < r(i - 1))
            Next
            Assert.Equal(Sizing.rHorizontalDistanceToFlameCentre, ThermalImpact.rRadiantPointD, 3)
            Assert.Equal(Sizing.rHeight + Sizing.rVerticalDistanceToFlameCentre, ThermalImpact.rRadiantPointZ, 3)
            Dim dExpected As Double = 0.8 * 0.3 * Sizing.rHeatReleased / (4 * Math.PI * ((100 - ThermalImpact.rRadiantPointD) ^ 2 + ThermalImpact.rRadiantPointZ ^ 2))
            Assert.InRange(r(4), dExpected * 0.999, dExpected * 1.001)

            Assert.Contains("100.00  " & r(4).ToString("f3"), File.ReadAllText(Options.sTemporaryFilesFolder & "ThermalRadiation.txt"))
        Next
    End Sub

    ''' <summary>
    ''' The fraction radiated from the gas and burner table (methane, 1.9 cm: 0.16). After the
    ''' project is saved and loaded again on a new start, the form, opened with ShowDialog as the
    ''' menu opens it, shows the tick, the burner and the fraction, and OK gives the same stack.
    ''' </summary>
    <Fact>
    Public Sub GasAndBurnerSizingReopensFromAProjectWithTheSameStack()
        SetUp(UnitsEnum.SI, MethodEnum.Simple, 6.3, 45.7)
        With Global.Flares.My.MyProject.Forms.frmDimensionamento
            .Show()
            .chkFractionRadiated.Checked = True
            .cmbGas.Text = "Methane"
            .cmbBurnerDiameter.Text = "1.900"
        End With
        Size(8.94, 45359, 422.2, 101.3, 50000, 0)
        Dim rHeight As Single = Sizing.rHeight
        sConfigurationFile = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & ".flares")
        CreateXmlFile().Save(sConfigurationFile)
        TestSetup.StartBehindLicence()
        Assert.True(bLoadConfiguration())
        File.Delete(sConfigurationFile)

        Dim oForm As frmDimensionamento = Global.Flares.My.MyProject.Forms.frmDimensionamento
        DialogsClosed(Sub() oForm.ShowDialog())
        oForm.Show()
        Assert.True(oForm.chkFractionRadiated.Checked)
        Assert.Equal({"Methane", "1.900", "0.16"}, {oForm.cmbGas.Text, oForm.cmbBurnerDiameter.Text, oForm.txtFractionRadiated.Text})
        DialogsClosed(Sub() oForm.btnOk.PerformClick())
        Assert.Equal(rHeight, Sizing.rHeight)
    End Sub

    ''' <summary>Beyond the flame's reach any height meets the limit: the stack stays at the 0.1 m floor.</summary>
    <Fact>
    Public Sub ADesignDistanceBeyondTheFlameReachLeavesTheFloorHeight()
        SetUp(UnitsEnum.SI, MethodEnum.Simple, 6.3, 500)
        Size(8.94, 45359, 422.2, 101.3, 50000, 0)
        Assert.Equal(0.1F, Sizing.rHeight)
    End Sub

    ''' <summary>
    ''' A flowing temperature that is no number is refused with a message. clsRadiation's distances
    ''' and radiation read twice in USC are the same.
    ''' </summary>
    <Fact>
    Public Sub NonNumericTemperatureIsRefusedAndRadiationReadsTwiceTheSame()
        SetUp(UnitsEnum.SI, MethodEnum.Simple, 6.3, 45.7)
        Size(8.94, 45359, 422.2, 101.3, 50000, 0)
        Dim oForm As frmDimensionamento = Global.Flares.My.MyProject.Forms.frmDimensionamento
        oForm.Show()
        oForm.txtTemperaturaVapore.Text = "-"
        Assert.Equal({"Invalid FLOWING TEMPERATURE value."}, DialogsClosed(Sub() oForm.btnOk.PerformClick()))
        oForm.Close()

        Dim oRadiation As New clsRadiation With {.Units = UnitsEnum.USC, .FractionRadiated = 0.3, .HeatReleased = 100000 * f(FlaresVariables.Power),
            .ExitSpeed = 50 * f(FlaresVariables.Speed), .Transmissivity = 1, .ConstantTransmissivity = True, .InitialDistance = 100 * f(FlaresVariables.Distance), .StepsNumber = 1}
        oRadiation.ModifyUnits()
        oRadiation.CalculateThermalRadiation()
        Dim rRadiation As Single = oRadiation.Radiation(0)
        Assert.Equal(0.3 * 100000 / (4 * Math.PI * 100 * 100) * f(FlaresVariables.ThermalRadiation), rRadiation, 1)
        Assert.Equal(rRadiation, oRadiation.Radiation(0))
        Assert.Equal(100 * f(FlaresVariables.Distance), oRadiation.Distances(0), 1)
        Assert.Equal(100 * f(FlaresVariables.Distance), oRadiation.Distances(0), 1)
    End Sub

End Class

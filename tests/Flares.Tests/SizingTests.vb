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
    ''' As frmDimensionamento's OK: inputs into Sizing, clsSizing, results back into Sizing. Values
    ''' in Options.Units; Z 1, fraction radiated 0.3, lower explosive limit 0.021.
    ''' </summary>
    Private Shared Sub Size(ByVal rWind As Single, ByVal rFlow As Single, ByVal rTemperature As Single, ByVal rPressure As Single, ByVal rHeat As Single, ByVal rAirTemperature As Single)
        With Sizing
            .rDesignWindSpeed = rWind : .rFlowRate = rFlow : .rTemperature = rTemperature : .rPressureTip = rPressure
            .rMachNumber = 0.2 : .rMolecularMass = 46.1 : .rCompressibilityFactor = 1 : .rHeatCombustion = rHeat
            .rRatioCp = 1.1 : .rFractionRadiated = 0.3 : .rAirTemperature = rAirTemperature : .rExplosiveLimit = 0.021
        End With
        Dim oSizing As New clsSizing
        With oSizing
            .Units = Options.Units : .CalculationMethod = Options.CalculationMethod : .AirMolecularMass = Options.rAirMolecularMass
            .AllowableMaximumRadiation = Options.rAllowableMaximumRadiation : .AllowableRadiationDistance = Options.rAllowableRadiationDistance
            .DesignCriteriaHorizontal = Options.bDesignCriteriaHorizontal : .DesignWindSpeed = Sizing.rDesignWindSpeed
            .CompressibilityFactor = Sizing.rCompressibilityFactor : .FlowingTemperature = Sizing.rTemperature : .FlowRate = Sizing.rFlowRate
            .FractionRadiated = Sizing.rFractionRadiated : .HeatCombustion = Sizing.rHeatCombustion : .MachNumber = Sizing.rMachNumber
            .MolecularMass = Sizing.rMolecularMass : .PressureTip = Sizing.rPressureTip : .RatioCp = Sizing.rRatioCp : .Transmissivity = Sizing.rTransmissivity
            If Options.CalculationMethod = MethodEnum.BrzustowskiSommer Then .ExplosiveLimit = Sizing.rExplosiveLimit : .AirTemperature = Sizing.rAirTemperature
            .ModifyUnits()
            .Sizing()
            Sizing.rDiameter = .StackDiameter : Sizing.rHeight = .StackHeight : Sizing.rExitSpeed = .ExitSpeed : Sizing.rFlameLength = .FlameLength
            Sizing.rHeatReleased = .HeatReleased : Sizing.rHorizontalDistanceToFlameCentre = .HorizontalDistanceToFlameCentre
            Sizing.rVerticalDistanceToFlameCentre = .VerticalDistanceToFlameCentre
        End With
    End Sub

    ''' <summary>As frmImpattoTermico's Insert then Calculate, receivers from rInitial every rStep.</summary>
    Private Shared Sub Radiate(ByVal rInitial As Single, ByVal rStep As Single, ByVal iSteps As Integer, ByVal rTransmissivity As Single)
        With ThermalImpact
            .bConstantTransmissivity = True : .rTransmissivity = rTransmissivity : .rWindDirection = -999 : .rCalculationHeight = 0
            .rWindSpeed = Sizing.rDesignWindSpeed : .rFractionRadiated = Sizing.rFractionRadiated : .rFlameLength = Sizing.rFlameLength
            .rExitSpeed = Sizing.rExitSpeed : .rStackHeight = Sizing.rHeight : .rHeatReleased = Sizing.rHeatReleased
            .rAirTemperature = Sizing.rAirTemperature : .rExplosiveLimit = Sizing.rExplosiveLimit : .rStackDiameter = Sizing.rDiameter
            .rMolecularMass = Sizing.rMolecularMass : .rTemperature = Sizing.rTemperature
            .rInitialDistance = rInitial : .rStep = rStep : .iStepsNumber = iSteps
        End With
        Dim oRadiation As New clsRadiation
        With oRadiation
            .Units = Options.Units : .CalculationMethod = Options.CalculationMethod : .AirMolecularMass = Options.rAirMolecularMass
            .AirTemperature = ThermalImpact.rAirTemperature : .ConstantTransmissivity = True : .ExitSpeed = ThermalImpact.rExitSpeed
            .StackHeight = ThermalImpact.rStackHeight : .FlowingTemperature = ThermalImpact.rTemperature : .MolecularMass = ThermalImpact.rMolecularMass
            .ExplosiveLimit = ThermalImpact.rExplosiveLimit : .FlameLength = ThermalImpact.rFlameLength : .FractionRadiated = ThermalImpact.rFractionRadiated
            .HeatReleased = ThermalImpact.rHeatReleased : .StackDiameter = ThermalImpact.rStackDiameter : .Transmissivity = ThermalImpact.rTransmissivity
            .WindSpeed = ThermalImpact.rWindSpeed : .WindDirection = ThermalImpact.rWindDirection : .CalculationStep = ThermalImpact.rStep
            .InitialDistance = ThermalImpact.rInitialDistance : .StepsNumber = ThermalImpact.iStepsNumber : .CalculationHeight = 0
            .ModifyUnits()
            .CalculateThermalRadiation()
            ThermalImpact.rRadiation = .Radiation : ThermalImpact.rDistances = .Distances
            ThermalImpact.rRadiantPointD = .RadiantPointD : ThermalImpact.rRadiantPointZ = .RadiantPointZ
        End With
    End Sub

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

        Dim sFile As String = Options.sTemporaryFilesFolder & "SizingParameters.txt"
        Using oForm As New frmDimTorcia : oForm.WriteSizingParameters(sFile) : End Using
        Dim sText As String = File.ReadAllText(sFile)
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

            Dim sFile As String = Options.sTemporaryFilesFolder & "ThermalRadiation.txt"
            Using oForm As New frmImpattoTermico : oForm.WriteThermalImpact(sFile) : End Using
            Assert.Contains("100.00  " & r(4).ToString("f3"), File.ReadAllText(sFile))
        Next
    End Sub

    ''' <summary>Beyond the flame's reach any height meets the limit: the stack stays at the 0.1 m floor.</summary>
    <Fact>
    Public Sub ADesignDistanceBeyondTheFlameReachLeavesTheFloorHeight()
        SetUp(UnitsEnum.SI, MethodEnum.Simple, 6.3, 500)
        Size(8.94, 45359, 422.2, 101.3, 50000, 0)
        Assert.Equal(0.1F, Sizing.rHeight)
    End Sub

End Class

''' <summary>
''' Flue gas (frmFlueGas) and acoustic impact (clsNoise as frmImpattoAcustico joins it).
''' </summary>
<Collection("Flares")>
Public Class FlueGasNoiseTests

    ''' <summary>
    ''' Stores the inputs in AcousticImpact and runs clsNoise on them as btnCalculate_Click does:
    ''' distances 1 to 4 times rLength on the receiver plane of the stack top.
    ''' </summary>
    Private Function RunNoise(ByVal rFlow As Single, ByVal rTemperature As Single, ByVal rLength As Single, ByVal rPressureRatio As Single) As clsNoise
        With AcousticImpact
            .rFlowRate = rFlow
            .rTemperature = rTemperature
            .rPressureRatio = rPressureRatio
            .rMolecularMass = 29
            .rRatioCp = 1.4
            .rInitialDistance = rLength
            .rStep = rLength
            .iStepsNumber = 3
            .rStackHeight = 0
            .rCalculationHeight = 0
        End With
        Dim oNoise As New clsNoise
        oNoise.Units = Options.Units
        oNoise.FlowingTemperature = AcousticImpact.rTemperature
        oNoise.FlowRate = AcousticImpact.rFlowRate
        oNoise.MolecularMass = AcousticImpact.rMolecularMass
        oNoise.PressureRatio = AcousticImpact.rPressureRatio
        oNoise.RatioCp = AcousticImpact.rRatioCp
        oNoise.CalculationStep = AcousticImpact.rStep
        oNoise.InitialDistance = AcousticImpact.rInitialDistance
        oNoise.StackHeight = AcousticImpact.rStackHeight
        oNoise.Stepsnumber = AcousticImpact.iStepsNumber
        oNoise.CalculationHeight = AcousticImpact.rCalculationHeight
        oNoise.ModifyUnits()
        oNoise.CalculateNoiseLevel()
        AcousticImpact.rCSound = oNoise.CSound
        AcousticImpact.rNoise30m = oNoise.Noise30m
        AcousticImpact.rNoise = oNoise.NoiseLevel
        AcousticImpact.rDistances = oNoise.Distances
        Return oNoise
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
        Dim oSI As clsNoise = RunNoise(36000, 500, 30, 2.0)
        Dim rLevels() As Single = oSI.NoiseLevel
        Assert.Equal(rL30, oSI.Noise30m, 2)
        Assert.Equal(rL30, rLevels(0), 2)
        Assert.Equal(20 * Math.Log10(2), rLevels(0) - rLevels(1), 2)
        Assert.Equal(20 * Math.Log10(4), rLevels(0) - rLevels(3), 2)

        Dim sFile As String = Options.sTemporaryFilesFolder & "Noise.txt"
        Using oForm As New frmImpattoAcustico
            oForm.WriteAcousticImpact(sFile)
        End Using
        Assert.Contains("Noise at 30 m: " & rL30.ToString("f1") & " dB", File.ReadAllText(sFile))

        Options.Units = UnitsEnum.USC
        Dim oUSC As clsNoise = RunNoise(36000 * 2.20462, 500 * 1.8, 30 * 3.28084, 2.0)
        For i As Integer = 0 To 3
            Assert.Equal(rLevels(i), oUSC.NoiseLevel(i), 2)
        Next
        Assert.Equal(120 * 3.28084, AcousticImpact.rDistances(3), 1)
        Assert.Equal(rC * 3.28084, oUSC.CSound, 0)
    End Sub

    ''' <summary>
    ''' Pressure ratios outside the table take its end values instead of extrapolating.
    ''' </summary>
    <Fact>
    Public Sub NoisePressureRatioOutsideTableTakesEndValue()
        TestSetup.StartBehindLicence()
        Dim rC As Double = 91.2 * Math.Sqrt(1.4 * 500 / 29)
        Dim rFlowTerm As Double = 10 * Math.Log10(36000 * rC * rC / 7200)
        Assert.Equal(56.572 + rFlowTerm, RunNoise(36000, 500, 30, 20.0).Noise30m, 2)
        Assert.Equal(29.5256 + rFlowTerm, RunNoise(36000, 500, 30, 1.0).Noise30m, 2)
    End Sub

End Class

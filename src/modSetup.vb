''' <summary>
''' The program's start-up state: unit tables, option defaults and reference data.
''' </summary>
Module modSetup

    ''' <summary>
    ''' Runs once, first thing in frmMenu_Load. The unit tables are keyed by the SI unit text, so
    ''' variables sharing a unit share its USC text and factor (USC units per SI unit).
    ''' </summary>
    Public Sub Initialise()

        With ProgramInfo
            .sName = "FLARES"
            .sDate = "December 2026"
            .sApplicationFolder = My.Application.Info.DirectoryPath & "\"
        End With

        sUnits(UnitsEnum.SI) = "SI"
        sUnits(UnitsEnum.USC) = "USC"

        'SI unit of each variable, as the forms' labels and the classes' formulas use it
        VariableUnitsTable = New Hashtable
        With VariableUnitsTable
            .Add(FlaresVariables.Height.ToString, "m")
            .Add(FlaresVariables.Distance.ToString, "m")
            .Add(FlaresVariables.Length.ToString, "m")
            .Add(FlaresVariables.Diameter.ToString, "m")
            .Add(FlaresVariables.Speed.ToString, "m/s")
            .Add(FlaresVariables.Power.ToString, "kW")
            .Add(FlaresVariables.ThermalRadiation.ToString, "kW/m2")
            .Add(FlaresVariables.Temperature.ToString, "K")
            .Add(FlaresVariables.MassFlowRate.ToString, "kg/h")
            .Add(FlaresVariables.Pressure.ToString, "kPa")
            .Add(FlaresVariables.HeatOfCombustion.ToString, "kJ/kg")
            .Add(FlaresVariables.Noise.ToString, "dB")
            .Add(FlaresVariables.Direction.ToString, "deg")
            .Add(FlaresVariables.RelativeHumidity.ToString, "%")
            .Add(FlaresVariables.NormalDensity.ToString, "kg/Nm3")
            .Add(FlaresVariables.VolumeFlowRate.ToString, "Nm3/h")
            .Add(FlaresVariables.EmissionRate.ToString, "g/s")
            .Add(FlaresVariables.Concentration.ToString, "mg/Nm3")
            'FrmFlueGas works the sensible heat out of kW * 1000 / 4.1868
            .Add(FlaresVariables.SensibleHeat.ToString, "cal/s")
            .Add(FlaresVariables.BuoyancyFlux.ToString, "m4/s3")
        End With

        'USC unit text and factor (USC units per SI unit) of each SI unit text
        UnitsCorrespondenceTable = New Hashtable
        UnitsConversionTable = New Hashtable
        AddUnit("m", "ft", 3.28084)
        AddUnit("m/s", "ft/s", 3.28084)
        AddUnit("kW", "Btu/h", 3412.14)
        AddUnit("kW/m2", "Btu/h/ft2", 316.998)
        AddUnit("K", "°R", 1.8)
        AddUnit("kg/h", "lb/h", 2.20462)
        AddUnit("kPa", "psia", 0.145038)
        AddUnit("kJ/kg", "Btu/lb", 0.429923)
        AddUnit("dB", "dB", 1)
        AddUnit("deg", "deg", 1)
        AddUnit("%", "%", 1)
        AddUnit("kg/Nm3", "lb/ft3", 0.0624280)
        AddUnit("Nm3/h", "ft3/h", 35.3147)
        AddUnit("g/s", "lb/h", 7.93664)
        AddUnit("mg/Nm3", "gr/ft3", 0.000437)
        AddUnit("cal/s", "Btu/h", 14.286)
        AddUnit("m4/s3", "ft4/s3", 115.862)

        'Options a first run needs before any project is loaded (the loader's defaults)
        With Options
            .sTemporaryFilesFolder = System.IO.Path.GetTempPath()
            If Not .sTemporaryFilesFolder.EndsWith("\") Then .sTemporaryFilesFolder &= "\"
            .Units = UnitsEnum.SI
            .bDesignCriteriaHorizontal = True
            .bDesignCriteriaVertical = False
            .rAirMolecularMass = 29
            .rAllowableMaximumRadiation = 6.3
            .rAllowableRadiationDistance = 45.7
            .CalculationMethod = MethodEnum.Simple
            .bSolarRadiation = False
        End With
        ProgramInfo.sDebugFile = Options.sTemporaryFilesFolder & "Flares.dbg"

        Sizing.rTransmissivity = 1
        Sizing.sFlaredGas = "Select"

        'Map defaults the loader also uses: a stack marker size in the 1 to 10 list, and unset
        'KML centres (at or below -181, -91)
        BaseMap.StackMarker.iSize = 1
        With KMLExportRadiation
            .bCentreLonLat = True
            .iUTMZone = -1
            .pCentre = New PointF(-200, -200)
        End With
        KMLExportNoise = KMLExportRadiation
        KMLStackExport = KMLExportRadiation

        'Flare-gas components: name (part of an XML element name), molar weight g/mol, lower
        'heating value kJ/mol, explosive limits vol %, C, H, O, N, S atoms, VOC
        Erase StreamSubstances
        iStreamSubstances = 0
        AddStreamSubstance("Methane", 16.043, 802.6, 5.0, 15.0, 1, 4, 0, 0, 0, False)
        AddStreamSubstance("Ethane", 30.069, 1428.6, 3.0, 12.4, 2, 6, 0, 0, 0, False)
        AddStreamSubstance("Propane", 44.096, 2043.1, 2.1, 9.5, 3, 8, 0, 0, 0, True)
        AddStreamSubstance("Butane", 58.122, 2657.3, 1.8, 8.4, 4, 10, 0, 0, 0, True)
        AddStreamSubstance("Isobutane", 58.122, 2648.9, 1.8, 8.4, 4, 10, 0, 0, 0, True)
        AddStreamSubstance("Pentane", 72.149, 3272.0, 1.4, 7.8, 5, 12, 0, 0, 0, True)
        AddStreamSubstance("Hexane", 86.175, 3886.7, 1.1, 7.5, 6, 14, 0, 0, 0, True)
        AddStreamSubstance("Ethylene", 28.053, 1323.2, 2.7, 36.0, 2, 4, 0, 0, 0, True)
        AddStreamSubstance("Propylene", 42.08, 1926.0, 2.0, 11.1, 3, 6, 0, 0, 0, True)
        AddStreamSubstance("Butylene", 56.106, 2540.8, 1.6, 10.0, 4, 8, 0, 0, 0, True)
        AddStreamSubstance("Acetylene", 26.037, 1257.1, 2.5, 100.0, 2, 2, 0, 0, 0, True)
        AddStreamSubstance("Benzene", 78.112, 3169.5, 1.2, 7.8, 6, 6, 0, 0, 0, True)
        AddStreamSubstance("Hydrogen", 2.016, 241.8, 4.0, 75.0, 0, 2, 0, 0, 0, False)
        AddStreamSubstance("Carbon_monoxide", 28.01, 283.0, 12.5, 74.0, 1, 0, 1, 0, 0, False)
        AddStreamSubstance("Hydrogen_sulfide", 34.081, 518.0, 4.0, 44.0, 0, 2, 0, 0, 1, False)
        AddStreamSubstance("Carbon_dioxide", 44.01, 0, 0, 0, 1, 0, 2, 0, 0, False)
        AddStreamSubstance("Nitrogen", 28.013, 0, 0, 0, 0, 0, 0, 2, 0, False)
        AddStreamSubstance("Oxygen", 31.999, 0, 0, 0, 0, 0, 2, 0, 0, False)
        AddStreamSubstance("Water", 18.015, 0, 0, 0, 0, 2, 1, 0, 0, False)

        'Air: FrmFlueGas takes N2 at index 0 and O2 at index 1
        iAirSubstances = 2
        ReDim AirSubstances(iAirSubstances - 1)
        AirSubstances(0).sName = "N2" : AirSubstances(0).rMolarWeight = 28.013 : AirSubstances(0).rVolumePercent = 79
        AirSubstances(1).sName = "O2" : AirSubstances(1).rMolarWeight = 31.999 : AirSubstances(1).rVolumePercent = 21

        'Flue gas, in the order FrmFlueGas fills it
        iFlueGasSubstances = 5
        ReDim FlueGasSubstances(iFlueGasSubstances - 1)
        Dim sFlueGas() As String = {"N2", "CO2", "O2", "H2O", "SO2"}
        Dim rFlueGasMolarWeight() As Single = {28.013, 44.01, 31.999, 18.015, 64.066}
        For i As Integer = 0 To iFlueGasSubstances - 1
            FlueGasSubstances(i).sName = sFlueGas(i)
            FlueGasSubstances(i).rMolarWeight = rFlueGasMolarWeight(i)
        Next

        'AP-42 13.5 flare factors in lb/MMBtu, as g/s per kW of heat release (453.592 g/lb,
        '1055056 kJ/MMBtu)
        With Stream
            .rNOX_EF = 0.068 * 453.592 / 1055056
            .rCO_EF = 0.37 * 453.592 / 1055056
            .rVOC_EF = 0.14 * 453.592 / 1055056
            .bUseAP42_VOC = True
            .rVOCDestructionEfficiency = 98
        End With

    End Sub

    Private Sub AddStreamSubstance(ByVal sName As String, ByVal rMolarWeight As Single, ByVal rLowerHeatValue As Single, _
                                   ByVal rLEL As Single, ByVal rUEL As Single, ByVal rC As Single, ByVal rH As Single, _
                                   ByVal rO As Single, ByVal rN As Single, ByVal rS As Single, ByVal bIsVOC As Boolean)
        ReDim Preserve StreamSubstances(iStreamSubstances)
        With StreamSubstances(iStreamSubstances)
            .sName = sName
            .rMolarWeight = rMolarWeight
            .rLowerHeatValue = rLowerHeatValue
            .rLowerExplosiveLimit = rLEL
            .rUpperExplosiveLimit = rUEL
            .rC_Atoms = rC : .rH_Atoms = rH : .rO_Atoms = rO : .rN_Atoms = rN : .rS_Atoms = rS
            .bIsVOC = bIsVOC
        End With
        iStreamSubstances += 1
    End Sub

    Private Sub AddUnit(ByVal sSI As String, ByVal sUSC As String, ByVal dFactor As Double)
        UnitsCorrespondenceTable.Add(sSI, sUSC)
        UnitsConversionTable.Add(sSI, dFactor)
    End Sub

    ''' <summary>
    ''' Shows the units in use on the unit labels of the calculation forms' default instances; the
    ''' designer texts are the SI ones. Labels of dimensionless or percent fields are left alone, and
    ''' so is the burner diameter's "cm", which no variable carries.
    ''' </summary>
    Public Sub ChangeLabelsUnits()

        With frmDimensionamento
            .lblMassFlowRateUnits.Text = sGetUnits(FlaresVariables.MassFlowRate.ToString)
            .lblFlowingTemperatureUnits.Text = sGetUnits(FlaresVariables.Temperature.ToString)
            .lblPressureTipUnits.Text = sGetUnits(FlaresVariables.Pressure.ToString)
            .lblHeatCombustionUnits.Text = sGetUnits(FlaresVariables.HeatOfCombustion.ToString)
            .lblAirTemperatureUnits.Text = sGetUnits(FlaresVariables.Temperature.ToString)
            .lblWindSpeedUnits.Text = sGetUnits(FlaresVariables.Speed.ToString)
        End With

        With frmImpattoTermico
            .lblWindSpeedUnits.Text = sGetUnits(FlaresVariables.Speed.ToString)
            .lblWindDirectionUnits.Text = sGetUnits(FlaresVariables.Direction.ToString)
            .lblFlameLengthUnits.Text = sGetUnits(FlaresVariables.Length.ToString)
            .lblExitSpeedUnits.Text = sGetUnits(FlaresVariables.Speed.ToString)
            .lblStackHeightUnits.Text = sGetUnits(FlaresVariables.Height.ToString)
            .lblStackDiameterUnits.Text = sGetUnits(FlaresVariables.Diameter.ToString)
            .lblHeatReleasedUnits.Text = sGetUnits(FlaresVariables.Power.ToString)
            .lblInitialDistanceUnits.Text = sGetUnits(FlaresVariables.Distance.ToString)
            .lblCalculationStepUnits.Text = sGetUnits(FlaresVariables.Distance.ToString)
            .lblCalculationHeightUnits.Text = sGetUnits(FlaresVariables.Height.ToString)
            .lblRelativeHumidityUnits.Text = sGetUnits(FlaresVariables.RelativeHumidity.ToString)
            .lblAirTemperatureUnits.Text = sGetUnits(FlaresVariables.Temperature.ToString)
            .lblFlowingTemperatureUnits.Text = sGetUnits(FlaresVariables.Temperature.ToString)
        End With

        With frmImpattoAcustico
            .lblStackHeightUnits.Text = sGetUnits(FlaresVariables.Height.ToString)
            .lblFlowRateUnits.Text = sGetUnits(FlaresVariables.MassFlowRate.ToString)
            .lblFlowingTemperatureUnits.Text = sGetUnits(FlaresVariables.Temperature.ToString)
            .lblInitialDistanceUnits.Text = sGetUnits(FlaresVariables.Distance.ToString)
            .lblCalculationStepUnits.Text = sGetUnits(FlaresVariables.Distance.ToString)
            .lblCalculationHeightUnits.Text = sGetUnits(FlaresVariables.Height.ToString)
        End With

        With frmFlueGas
            .lblMassFlowRateUnits.Text = sGetUnits(FlaresVariables.MassFlowRate.ToString)
            .lblStackTemperatureUnits.Text = sGetUnits(FlaresVariables.Temperature.ToString)
            .lblStackVelocityUnits.Text = sGetUnits(FlaresVariables.Speed.ToString)
            .lblAmbientTemperatureUnits.Text = sGetUnits(FlaresVariables.Temperature.ToString)
        End With

    End Sub

End Module

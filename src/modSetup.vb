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

    End Sub

    Private Sub AddUnit(ByVal sSI As String, ByVal sUSC As String, ByVal dFactor As Double)
        UnitsCorrespondenceTable.Add(sSI, sUSC)
        UnitsConversionTable.Add(sSI, dFactor)
    End Sub

    Public Sub ChangeLabelsUnits()
    End Sub

End Module

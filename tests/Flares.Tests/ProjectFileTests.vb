''' <summary>
''' Project files: CreateXmlFile saved to disk and read back by bLoadConfiguration, as File > Save and File > Open do.
''' </summary>
<Collection("Flares")>
Public Class ProjectFileTests

    ''' <summary>Saves the current state to a temporary .flares file and names it the current project.</summary>
    Private Shared Sub SaveProject()
        ' A new GUID name in the temp folder. Setting sConfigurationFile makes bLoadConfiguration
        ' read this same file.
        sConfigurationFile = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & ".flares")
        CreateXmlFile().Save(sConfigurationFile)
    End Sub

    <Fact>
    Public Sub SavedProjectOpensWithEveryValue()
        TestSetup.StartBehindLicence()
        ' Every section gets a value unlike its default, so a value that is lost on the round trip
        ' would show.
        Options.Units = UnitsEnum.USC
        Options.CalculationMethod = MethodEnum.BrzustowskiSommer
        Options.rAllowableMaximumRadiation = 4.5
        Sizing.rFlowRate = 12345.5 : Sizing.sFlaredGas = "Methane" : Sizing.rDiameter = 0.75
        ThermalImpact.rWindSpeed = 7.5 : ThermalImpact.iStepsNumber = 40 : ThermalImpact.rStackDiameter = 0.75
        AcousticImpact.rPressureRatio = 2.5 : AcousticImpact.iStepsNumber = 60
        iRadiationLevels = 2 : iNoiseLevels = 0
        ReDim RadiationLevels(1)
        RadiationLevels(0).Value = 1.6 : RadiationLevels(0).LineColor.G = 200 : RadiationLevels(0).Caption = "low"
        RadiationLevels(1).Value = 6.3 : RadiationLevels(1).Label.cColor.B = 90 : RadiationLevels(1).Label.rDirection = 45
        KMLExportRadiation.sFile = "rad.kml" : KMLExportRadiation.pCentre = New System.Drawing.PointF(12.5F, 45.25F)
        KMLExportRadiation.iUTMZone = 33 : KMLExportRadiation.sLegendTitle = "Radiation"
        BaseMap.StackMarker.iSize = 5 : BaseMap.StackMarker.cColor.R = 250
        For i As Integer = 0 To iStreamSubstances - 1
            StreamSubstances(i).rVolumePercent = i + 0.5F
        Next
        SaveProject()

        ' Each structure is replaced with a new one, so every value checked below can only come
        ' from the file.
        Options = New Options_str : Sizing = New Sizing_str : ThermalImpact = New ThermalImpact_str
        AcousticImpact = New AcousticImpact_str : KMLExportRadiation = New KMLExport_str : BaseMap = New BaseMap_str
        ' With RadiationLevels set to Nothing, loading must allocate the array itself.
        iRadiationLevels = 0 : RadiationLevels = Nothing
        For i As Integer = 0 To iStreamSubstances - 1
            StreamSubstances(i).rVolumePercent = 0
        Next
        Assert.True(bLoadConfiguration())
        ' The file is deleted only after loading, since bLoadConfiguration reads it from disk.
        File.Delete(sConfigurationFile)

        Assert.Equal(UnitsEnum.USC, Options.Units)
        Assert.Equal(MethodEnum.BrzustowskiSommer, Options.CalculationMethod)
        Assert.Equal(4.5F, Options.rAllowableMaximumRadiation)
        Assert.Equal(12345.5F, Sizing.rFlowRate) : Assert.Equal("Methane", Sizing.sFlaredGas) : Assert.Equal(0.75F, Sizing.rDiameter)
        Assert.Equal(7.5F, ThermalImpact.rWindSpeed) : Assert.Equal(40, ThermalImpact.iStepsNumber) : Assert.Equal(0.75F, ThermalImpact.rStackDiameter)
        Assert.Equal(2.5F, AcousticImpact.rPressureRatio) : Assert.Equal(60, AcousticImpact.iStepsNumber)
        Assert.Equal(2, iRadiationLevels)
        Assert.Equal(1.6, RadiationLevels(0).Value) : Assert.Equal(200, RadiationLevels(0).LineColor.G) : Assert.Equal("low", RadiationLevels(0).Caption)
        Assert.Equal(6.3, RadiationLevels(1).Value) : Assert.Equal(90, RadiationLevels(1).Label.cColor.B) : Assert.Equal(45.0F, RadiationLevels(1).Label.rDirection)
        Assert.Equal("rad.kml", KMLExportRadiation.sFile) : Assert.Equal(New System.Drawing.PointF(12.5F, 45.25F), KMLExportRadiation.pCentre)
        Assert.Equal(33, KMLExportRadiation.iUTMZone) : Assert.Equal("Radiation", KMLExportRadiation.sLegendTitle)
        Assert.Equal(5, BaseMap.StackMarker.iSize) : Assert.Equal(250, BaseMap.StackMarker.cColor.R)
        ' More than one substance is required, so the loop checks more than a single entry.
        Assert.True(iStreamSubstances > 1)
        For i As Integer = 0 To iStreamSubstances - 1
            Assert.Equal(i + 0.5F, StreamSubstances(i).rVolumePercent)
        Next
    End Sub

    <Fact>
    Public Sub MissingSectionsLoadTheirDefaults()
        TestSetup.StartBehindLicence()
        ' Units are set to USC first, so reading SI afterwards shows that the missing Options
        ' section brought back its default.
        Options.Units = UnitsEnum.USC
        sConfigurationFile = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & ".flares")
        ' Only Sizing holds a value, and only FlowRate within it. Every other section and field
        ' must get its default.
        File.WriteAllText(sConfigurationFile, "<Flares><Sizing><FlowRate>5</FlowRate></Sizing></Flares>")

        Assert.True(bLoadConfiguration())
        File.Delete(sConfigurationFile)

        Assert.Equal(UnitsEnum.SI, Options.Units)
        Assert.Equal(29.0F, Options.rAirMolecularMass)
        Assert.Equal(5.0F, Sizing.rFlowRate) : Assert.Equal("Select", Sizing.sFlaredGas)
        Assert.Equal(0, iRadiationLevels)
        Assert.Equal(-200.0F, KMLExportNoise.pCentre.X)
    End Sub

    <Fact>
    Public Sub SampleProjectMovesToTheApplicationFolder()
        TestSetup.StartBehindLicence()
        Options.sTemporaryFilesFolder = "C:\__USER_WORKING_DIRECTORY__"
        ' Paths inside the folder Options names are to move, while the stack KML in another folder
        ' is to stay.
        BaseMap.sFile = "C:\__USER_WORKING_DIRECTORY__\site.png"
        KMLExportNoise.sFile = "C:\__USER_WORKING_DIRECTORY__\noise.kml"
        KMLStackExport.sFile = "D:\kml\stack.kml"
        iRadiationLevels = 0 : iNoiseLevels = 0
        SaveProject()
        Assert.True(bLoadConfiguration())
        File.Delete(sConfigurationFile)

        ' FixSamplePaths runs on a new frmMenu instance, after the project has been loaded from
        ' disk.
        GetType(frmMenu).GetMethod("FixSamplePaths", System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Instance).Invoke(New frmMenu, Nothing)

        Assert.Equal(ProgramInfo.sApplicationFolder, Options.sTemporaryFilesFolder)
        Assert.Equal("D:\kml\stack.kml", KMLStackExport.sFile)
        ' Path.GetDirectoryName splits at "\" only where that is the separator (Windows, not Mono on Linux).
        If Path.DirectorySeparatorChar = "\"c Then
            Assert.Equal(ProgramInfo.sApplicationFolder & "site.png", BaseMap.sFile)
            Assert.Equal(ProgramInfo.sApplicationFolder & "noise.kml", KMLExportNoise.sFile)
        End If
    End Sub

End Class

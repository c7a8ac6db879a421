' Holds the program-wide state shared by every form and calculation: constants, user options, and
' structures for flare inputs, calculated results, base map, map exports and level definitions.
' Each variable is a module-level Public or Friend field, so one instance exists for the whole
' process and any routine that writes to it changes what every other routine reads. Several arrays
' are paired with separate Integer counters, such as RadiationLevels with iRadiationLevels and
' StreamSubstances with iStreamSubstances; nothing here ties an array's length to its counter.
Option Strict On
Option Explicit On

Imports System.Globalization
Imports System.IO

Module modDichiarazioni

    Public Const sMsgCaption As String = "FLARES"

    ''' <summary>
    ''' These limits are constants, so changing one changes the bound everywhere they are
    ''' referenced, with no runtime override.
    ''' </summary>
    Public Const iMaxSteps As Integer = 500
    Public Const iMaxLevels As Integer = 10

    ''' <summary>
    ''' This is a reference type with no initializer, so it holds Nothing until another routine
    ''' assigns it.
    ''' </summary>
    Public UserCultureInfo As CultureInfo
    Public bShowThermalRadiationChart As Boolean
    Public bShowNoiseLevelChart As Boolean
    Public bShowThermalRadiationMap As Boolean
    Public bShowNoiseLevelMap As Boolean
    Public oFL As Flaresd.Flaresd
    Public bIsRegistered As Boolean
    Public bPlotGrids As Boolean

    Public bEXA As Boolean ' To activate a 'heart' beat and settle the EXA Month'
    Public Const sMySHA_E As String = "SHA_E_PLACEHOLDER"
    Public Const sMySHA_F As String = "SHA_F_PLACEHOLDER"
    Public Const sProgramGuid As String = "00000000-0000-0000-0000-000000000000"
    Public Const sInitialCoordinates As String = "LL"
    Public bEnableSave As Boolean ' To enable the "Save" buttons
    Public bFirstFly As Boolean
    Public Const sZalroniaLogo As String = "http://www.vendor.example/images/logo_ge.png"
    ''' <summary>
    ''' Value-type structure, so assigning ProgramInfo to another variable copies all four strings
    ''' rather than sharing them.
    ''' </summary>
    Public Structure ProgramInfo_str
        Dim sDate As String
        Dim sName As String
        Dim sApplicationFolder As String
        Dim sDebugFile As String
    End Structure
    Public ProgramInfo As ProgramInfo_str

    ''' <summary>
    ''' The newest version found by the update check, read by frmVersion.
    ''' </summary>
    Public Structure ChkVrs_str
        Dim sVersion As String
        Dim sLocalPath As String
        Dim sDescription As String
        Dim sRemotePath As String
        Dim sRemoteSetup As String
        Dim bMaintenance As Boolean
    End Structure
    Public ChkVrs As ChkVrs_str

    ''' <summary>
    ''' This is evaluated when the module initializes, using the executable's folder and a fixed
    ''' relative path, so it is set before any configuration is read.
    ''' </summary>
    Public sUserGuideFile As String = My.Application.Info.DirectoryPath & "\ug\FlaresUserGuide.pdf"
    Public sConfigurationFile As String
    ''' <summary>
    ''' Marker_str is a structure, so this starts with bShow False and iSize 0.
    ''' </summary>
    Public TemporaryMarker As Marker_str

    ''' <summary>
    ''' These three tables are declared but not created here; they stay Nothing until instantiated
    ''' elsewhere.
    ''' </summary>
    Public UnitsConversionTable As Hashtable
    Public UnitsCorrespondenceTable As Hashtable
    Public VariableUnitsTable As Hashtable

    ''' <summary>
    ''' The members take implicit values SI = 0 and USC = 1, which line up with the two slots of
    ''' sUnits.
    ''' </summary>
    Enum UnitsEnum
        SI
        USC
    End Enum
    ''' <summary>
    ''' SelectType is 0, the default for an enum field, so a Stream_str that was never set reads as
    ''' SelectType.
    ''' </summary>
    Public Enum SmokingTypeEnum
        SelectType
        NonSmoking
        LightSmoking
        AverageSmoking
        HeavilySmoking
    End Enum
    Enum MapUnits
        Meters
        Feet
        Yards
    End Enum
    Enum MethodEnum
        Simple
        BrzustowskiSommer
    End Enum

    ''' <summary>
    ''' Each channel is a Byte, so component values are limited to 0 through 255.
    ''' </summary>
    Structure RGB_Tern_str
        Dim R, G, B As Byte
    End Structure
    Structure WorldFile_str
        Dim rXPixelSize As Single
        Dim rYPixelSize As Single
        Dim rYRotation As Single
        Dim rXRotation As Single
        Dim rXUL As Single
        Dim rYUL As Single
    End Structure
    ''' <summary>
    ''' The unit points use System.Drawing.Point, whose coordinates are Integers, so map positions
    ''' in units are stored as whole numbers.
    ''' </summary>
    Friend Structure BaseMap_str
        Dim bLoaded As Boolean
        Dim bGeoreferenced As Boolean
        Dim bStackPositioned As Boolean
        Dim bHasWorldFile As Boolean
        Dim WorldFileInfo As WorldFile_str
        Dim sFile As String
        Dim PointIniPixels As System.Drawing.Point                 ' Point in pixels
        Dim PointFinPixels As System.Drawing.Point
        Dim PointIniUnits As System.Drawing.Point
        Dim PointFinUnits As System.Drawing.Point
        Dim PointStackPixels As System.Drawing.Point
        Dim PointStackUnits As System.Drawing.Point
        Dim dScale As Double
        Dim Units As MapUnits
        Dim bScaling As Boolean
        Dim bStackPositioning As Boolean
        Dim StackMarker As Marker_str
    End Structure
    Public BaseMap As BaseMap_str

    ''' <summary>
    ''' The same layout serves radiation, noise and stack exports. When bCentreLonLat is True,
    ''' pCentre is read as longitude and latitude; otherwise it is easting and northing, and
    ''' iUTMZone and bSouthernHemisphere give the zone context.
    ''' </summary>
    Structure KMLExport_str
        Dim sFile As String
        Dim pCentre As PointF
        Dim bCentreLonLat As Boolean '       ' Centre in Lon-Lat (if FALSE -> Easting-Northing)
        Dim bSouthernHemisphere As Boolean    ' South Hemisphere (if TRUE also STHEM)
        Dim iUTMZone As Integer
        Dim sLegendTitle As String
        Dim cColor As RGB_Tern_str
    End Structure
    Public KMLExportRadiation As KMLExport_str
    Public KMLExportNoise As KMLExport_str
    Public KMLStackExport As KMLExport_str

    Public Const iMaxUnits As Integer = 2
    ''' <summary>
    ''' Worked example: with iMaxUnits = 2 the upper bound is 1, so the array has indices 0 and 1,
    ''' one for each UnitsEnum member.
    ''' </summary>
    Public sUnits(iMaxUnits - 1) As String
    ''' <summary>
    ''' Options_str keeps the unit system, the calculation method and the optional solar-radiation
    ''' inputs together, so one assignment replaces every setting at once.
    ''' </summary>
    Friend Structure Options_str
        Dim sTemporaryFilesFolder As String
        Dim Units As UnitsEnum
        Dim rAllowableMaximumRadiation As Single
        Dim rAllowableRadiationDistance As Single
        Dim rAirMolecularMass As Single
        Dim bDesignCriteriaHorizontal As Boolean
        Dim bDesignCriteriaVertical As Boolean
        Dim CalculationMethod As MethodEnum
        Dim bSolarRadiation As Boolean
        Dim rLongitude As Single
        Dim rLatitude As Single
        Dim rTimeZone As Single
        Dim rMaximumSolarRadiation As Single
        Dim iCloudCover As Byte
        Dim bWriteOutputFile As Boolean
    End Structure
    Public Options As Options_str
    Public Sizing As Sizing_str
    Public ThermalImpact As ThermalImpact_str
    Public AcousticImpact As AcousticImpact_str
    ''' <summary>
    ''' Both level arrays are declared without bounds and stay Nothing until they are dimensioned;
    ''' their counters start at 0.
    ''' </summary>
    Public RadiationLevels() As Level_str
    Public NoiseLevels() As Level_str
    Public StreamSubstances() As StreamSubstance_str
    Public iStreamSubstances As Integer
    Public Stream As Stream_str
    Public AirSubstances() As AirSubstance_str
    Public iAirSubstances As Integer
    Public FlueGasSubstances() As FlueGasSubstance_str
    Public iFlueGasSubstances As Integer
    Public FlueGas As FlueGas_str
    Public EffectiveStackParameters As EffectiveStackParameters_str
    Public iRadiationLevels As Integer = 0
    Public iNoiseLevels As Integer = 0

    ' ToolTip {Sizing}
    Friend Structure Sizing_str
        ''' <summary>
        ''' Inputs and calculated results share this structure, so a later calculation overwrites
        ''' earlier results in place.
        ''' </summary>
        Dim bCalculated As Boolean
        Dim rFlowRate As Single
        Dim rTemperature As Single
        Dim rPressureTip As Single
        Dim rHeatCombustion As Single
        Dim rMachNumber As Single
        Dim rCompressibilityFactor As Single
        Dim rMolecularMass As Single
        Dim bFractionFromGasAndDiameter As Boolean
        Dim sFlaredGas As String
        Dim rBurnerDiameter As Single
        Dim rFractionRadiated As Single
        Dim rDesignWindSpeed As Single
        Dim rExplosiveLimit As Single
        Dim rAirTemperature As Single
        Dim bConstantTransmissivity As Boolean
        Dim rRatioCp As Single
        Dim rTransmissivity As Single
        Dim rDiameter As Single
        Dim rHeight As Single
        Dim rHeatReleased As Single
        Dim rFlameLength As Single
        Dim rExitSpeed As Single
        Dim rHorizontalDistanceToFlameCentre As Single
        Dim rVerticalDistanceToFlameCentre As Single
    End Structure

    ''' <summary>
    ''' rDistances and rRadiation are array fields with no bounds, so they are Nothing in a fresh
    ''' instance until resized, and copying the structure copies only the array references.
    ''' </summary>
    Friend Structure ThermalImpact_str
        Dim bCalculated As Boolean
        Dim bFly As Boolean
        Dim rTransmissivity As Single
        Dim rHeatReleased As Single
        Dim rFractionRadiated As Single
        Dim rWindSpeed As Single
        Dim rWindDirection As Single
        Dim bConstantTransmissivity As Boolean
        Dim rRelativeHumidity As Single
        Dim rStackHeight As Single
        Dim rFlameLength As Single
        Dim rExitSpeed As Single
        Dim rInitialDistance As Single
        Dim rStep As Single
        Dim rCalculationHeight As Single
        Dim iStepsNumber As Integer
        Dim rExplosiveLimit As Single
        Dim rAirTemperature As Single
        Dim rStackDiameter As Single
        Dim rMolecularMass As Single
        Dim rTemperature As Single
        Dim rFinalDistance As Single
        Dim rDistances() As Single
        Dim rRadiation() As Single
        Dim rRadiantPointX As Single
        Dim rRadiantPointY As Single
        Dim rRadiantPointZ As Single
        Dim rRadiantPointD As Single
    End Structure

    ''' <summary>
    ''' As in ThermalImpact_str, rDistances and rNoise are Nothing until dimensioned, and a copy of
    ''' the structure shares the same arrays.
    ''' </summary>
    Friend Structure AcousticImpact_str
        Dim bCalculated As Boolean
        Dim bFly As Boolean
        Dim rFlowRate As Single
        Dim rTemperature As Single
        Dim rPressureRatio As Single
        Dim rMolecularMass As Single
        Dim rCSound As Single
        Dim rStackHeight As Single
        Dim rRatioCp As Single
        Dim rInitialDistance As Single
        Dim rStep As Single
        Dim rCalculationHeight As Single
        Dim iStepsNumber As Integer
        Dim rFinalDistance As Single
        Dim rDistances() As Single
        Dim rNoise30m As Single
        Dim rNoise() As Single
    End Structure

    ''' <summary>
    ''' The atom counts are Single rather than Integer, so fractional values are accepted.
    ''' </summary>
    Structure StreamSubstance_str
        Dim sName As String
        Dim rMolarWeight As Single
        Dim rLowerHeatValue As Single
        Dim rLowerExplosiveLimit As Single
        Dim rUpperExplosiveLimit As Single
        Dim rC_Atoms, rH_Atoms, rO_Atoms, rN_Atoms, rS_Atoms As Single
        Dim bIsVOC As Boolean
        Dim rVolumePercent As Single
        Dim rMassFlowRate As Single
        Dim rMolFlowRate As Single
        Dim rWeightPercent As Single
        Dim rHeatRelease As Single
        Dim rMassInAMol As Single
    End Structure

    ''' <summary>
    ''' Members are numbered from 0 in declaration order, from Height = 0 to BuoyancyFlux = 20, so
    ''' inserting a member mid-list shifts every later value.
    ''' </summary>
    Enum FlaresVariables
        Height
        Distance
        Length
        Diameter
        Speed
        Energy
        Power
        ThermalRadiation
        Temperature
        MassFlowRate
        Pressure
        HeatOfCombustion
        Noise
        Direction
        RelativeHumidity
        NormalDensity
        VolumeFlowRate
        EmissionRate
        Concentration
        SensibleHeat
        BuoyancyFlux
    End Enum

    ''' <summary>
    ''' The element mole totals (rC_Mols through rS_Mols) sit beside emission factors and flow
    ''' rates, so one instance describes the whole mixed stream.
    ''' </summary>
    Structure Stream_str
        Dim rExcessAir As Single
        Dim rMassFlowRate As Single
        Dim bUseAP42_VOC As Boolean
        Dim rVOCDestructionEfficiency As Single
        Dim SmokingType As SmokingTypeEnum
        Dim rReferenceO2 As Single
        Dim rCO_EF, rNOX_EF, rVOC_EF, rVOC_MassFlowRate As Single
        Dim rMolarWeight As Single
        Dim rNormalDensity As Single
        Dim rVolumeFlowRate As Single
        Dim rHeatRelease As Single
        Dim rC_Mols As Single
        Dim rH_Mols As Single
        Dim rO_Mols As Single
        Dim rN_Mols As Single
        Dim rS_Mols As Single
        Dim rLowerExplosiveLimit As Single
        Dim rUpperExplosiveLimit As Single
    End Structure

    Public Structure AirSubstance_str
        Dim sName As String
        Dim rMolarWeight As Single
        Dim rVolumePercent As Single
        Dim rWeightPercent As Single
        Dim rMassInAMol As Single
    End Structure

    Public Structure FlueGasSubstance_str
        Dim sName As String
        Dim rMolarWeight As Single
        Dim rMols As Single
        Dim rVolumePercent As Single
        Dim rWeightFraction As Single
        Dim rVolumePercentDry As Single
    End Structure

    ''' <summary>
    ''' rH2O and rO2 share one Dim line but are two separate Single fields.
    ''' </summary>
    Public Structure FlueGas_str
        Dim bCalculated As Boolean
        Dim rTotalMols As Single
        Dim rMolarWeight As Single
        Dim rWeightRatio As Single
        Dim rMassFlowRate As Single
        Dim rVolumeFlowRate As Single
        Dim rNormalDensity As Single
        Dim rVolumeFlowRateDry As Single
        Dim rVolumeFlowRateDryO2Ref As Single
        Dim rSO2_Concentration As Single
        Dim rSO2_ConcentrationDry As Single
        Dim rSO2_ConcentrationDryO2Ref As Single
        Dim rSO2_EmissionRate As Single
        Dim rNOX_EmissionRate As Single
        Dim rNOX_ConcentrationDryO2Ref As Single
        Dim rCO_EmissionRate As Single
        Dim rCO_ConcentrationDryO2Ref As Single
        Dim rVOC_EmissionRate As Single
        Dim rVOC_ConcentrationDryO2Ref As Single
        Dim rPM_EmissionRate As Single
        Dim rPM_ConcentrationDryO2Ref As Single
        Dim rH2O, rO2 As Single
    End Structure

    ' Effective stack parameters, TCEQ and SCREEN3 model style
    Structure EffectiveStackParameters_str
        Dim rStackTemperature As Single
        Dim rStackVelocity As Single
        Dim rAmbientTemperature As Single
        Dim rPercentLostRadiating As Single
        ''' <summary>
        ''' Both outputs use EffectiveStackParametersOutput_str, so results from the two methods can
        ''' be compared field by field.
        ''' </summary>
        Dim TCEQ_Output As EffectiveStackParametersOutput_str
        Dim SCREEN3_Output As EffectiveStackParametersOutput_str
    End Structure
    Structure EffectiveStackParametersOutput_str
        Dim rSensibleHeat As Single
        Dim rPercentLostRadiating As Single
        Dim rDiameter As Single
        Dim rAdditionalHeight As Single
        Dim rBuoyancyFlux As Single
    End Structure

    Structure Label_str
        Dim sFamily As String
        Dim iSize As Integer
        Dim cColor As RGB_Tern_str
        Dim rDirection As Single
    End Structure

    ''' <summary>
    ''' Value is a Double while most physical quantities in this module are Single, so a level
    ''' threshold keeps more precision than the results it is compared with.
    ''' </summary>
    Structure Level_str
        Dim Value As Double
        Dim LineColor As RGB_Tern_str
        Dim LineWidth As Byte
        Dim Caption As String
        Dim ShowLabel As Boolean
        Dim Label As Label_str
    End Structure

    ''' <summary>
    ''' Used both as the global TemporaryMarker and inside BaseMap_str for the stack, and each copy
    ''' is independent because this is a structure.
    ''' </summary>
    Structure Marker_str
        Dim bShow As Boolean
        Dim iSize As Integer
        Dim cColor As RGB_Tern_str
    End Structure


End Module

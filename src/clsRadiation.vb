' Computes thermal radiation from a flare treated as a point source placed at a radiant point,
' which wind tilt shifts away from the stack top. CalculationMethod chooses how that point is
' found: either Tilting, or the rXTiltingBrzustowskiSommer and rYTiltingBrzustowskiSommer pair.
' CalculateThermalRadiation then fills values at evenly spaced downwind distances, while
' GetThermalRadiationAtPoint repeats the placement and evaluates a single plan point. Both scale
' the radiated share of heat release by 1/(4π·d²) and by a fixed or distance-dependent
' transmissivity. ModifyUnits must run once after the inputs are set, and outputs are converted
' back on read.
Option Explicit On

Public Class clsRadiation
    Private m_Units As Byte
    ''' <summary>
    ''' Compared with MethodEnum.Simple; any other value selects the rXTiltingBrzustowskiSommer
    ''' path.
    ''' </summary>
    Private m_CalculationMethod As Byte
    Private m_ExitSpeed As Single
    Private m_WindSpeed As Single
    ''' <summary>
    ''' Angle in degrees. A negative value skips placing the radiant point in plan, leaving
    ''' RadiantPointX and RadiantPointY at their previous values.
    ''' </summary>
    Private m_WindDirection As Single
    Private m_FlameLength As Single
    Private m_ExplosiveLimit As Single
    Private m_MolecularMass As Single
    Private m_AirMolecularMass As Single
    Private m_StackDiameter As Single
    Private m_StackHeight As Single
    Private m_AirTemperature As Single
    Private m_FractionRadiated As Single
    Private m_HeatReleased As Single
    ''' <summary>
    ''' True applies m_Transmissivity to every point; False recomputes it from slant distance and
    ''' m_RelativeHumidity.
    ''' </summary>
    Private m_ConstantTransmissivity As Boolean
    Private m_Transmissivity As Single
    Private m_RelativeHumidity As Single
    Private m_FlowingTemperature As Single
    Private m_StepsNumber As Integer
    Private m_InitialDistance As Single
    Private m_CalculationStep As Single
    Private m_CalculationHeight As Single
    ''' <summary>
    ''' Plan position of the stack, from which the radiant X and Y are offset; ModifyUnits does not
    ''' convert it.
    ''' </summary>
    Private m_StackCoordinates As Point
    'Output
    Private m_Distances() As Single
    Private m_Radiation() As Single
    ''' <summary>
    ''' Radiant point: X and Y in plan, D as the horizontal offset from the stack along the wind,
    ''' and Z as the height above the calculation height. Both calculation methods overwrite these.
    ''' </summary>
    Private m_RadiantPointX As Single
    Private m_RadiantPointY As Single
    Private m_RadiantPointZ As Single
    Private m_RadiantPointD As Single
    '
    Public WriteOnly Property Units() As Byte
        Set(ByVal Value As Byte)
            m_Units = Value
        End Set
    End Property
    Public WriteOnly Property CalculationMethod() As Byte
        Set(ByVal Value As Byte)
            m_CalculationMethod = Value
        End Set
    End Property
    Public WriteOnly Property WindSpeed() As Single
        Set(ByVal Value As Single)
            m_WindSpeed = Value
        End Set
    End Property
    Public WriteOnly Property WindDirection() As Single
        Set(ByVal Value As Single)
            m_WindDirection = Value
        End Set
    End Property
    Public WriteOnly Property ExitSpeed() As Single
        Set(ByVal Value As Single)
            m_ExitSpeed = Value
        End Set
    End Property
    Public WriteOnly Property FlameLength() As Single
        Set(ByVal Value As Single)
            m_FlameLength = Value
        End Set
    End Property
    Public WriteOnly Property ExplosiveLimit() As Single
        Set(ByVal Value As Single)
            m_ExplosiveLimit = Value
        End Set
    End Property
    Public WriteOnly Property AirMolecularMass() As Single
        Set(ByVal Value As Single)
            m_AirMolecularMass = Value
        End Set
    End Property
    Public WriteOnly Property StackDiameter() As Single
        Set(ByVal Value As Single)
            m_StackDiameter = Value
        End Set
    End Property
    Public WriteOnly Property AirTemperature() As Single
        Set(ByVal Value As Single)
            m_AirTemperature = Value
        End Set
    End Property
    Public WriteOnly Property FlowingTemperature() As Single
        Set(ByVal Value As Single)
            m_FlowingTemperature = Value
        End Set
    End Property
    Public WriteOnly Property StackHeight() As Single
        Set(ByVal Value As Single)
            m_StackHeight = Value
        End Set
    End Property
    Public WriteOnly Property FractionRadiated() As Single
        Set(ByVal Value As Single)
            m_FractionRadiated = Value
        End Set
    End Property
    Public WriteOnly Property HeatReleased() As Single
        Set(ByVal Value As Single)
            m_HeatReleased = Value
        End Set
    End Property
    Public WriteOnly Property Transmissivity() As Single
        Set(ByVal Value As Single)
            m_Transmissivity = Value
        End Set
    End Property
    Public WriteOnly Property RelativeHumidity() As Single
        Set(ByVal Value As Single)
            m_RelativeHumidity = Value
        End Set
    End Property
    Public WriteOnly Property ConstantTransmissivity() As Boolean
        Set(ByVal Value As Boolean)
            m_ConstantTransmissivity = Value
        End Set
    End Property
    Public WriteOnly Property StepsNumber() As Integer
        Set(ByVal Value As Integer)
            m_StepsNumber = Value
        End Set
    End Property
    Public WriteOnly Property InitialDistance() As Single
        Set(ByVal Value As Single)
            m_InitialDistance = Value
        End Set
    End Property
    Public WriteOnly Property CalculationStep() As Single
        Set(ByVal Value As Single)
            m_CalculationStep = Value
        End Set
    End Property
    Public WriteOnly Property CalculationHeight() As Single
        Set(ByVal Value As Single)
            m_CalculationHeight = Value
        End Set
    End Property
    Public WriteOnly Property MolecularMass() As Single
        Set(ByVal Value As Single)
            m_MolecularMass = Value
        End Set
    End Property
    Public WriteOnly Property StackCoordinates() As Point
        Set(ByVal Value As Point)
            m_StackCoordinates = Value
        End Set
    End Property
    ''' <summary>
    ''' Divides dimensional inputs in place by their table factors, the inverse of the output
    ''' conversions, so a repeated call divides them again. Calculation height uses the Distance
    ''' factor here.
    ''' </summary>
    Public Sub ModifyUnits()
        If m_Units = UnitsEnum.SI Then Exit Sub
        m_StackHeight = CSng(m_StackHeight / UnitsConversionTable(VariableUnitsTable(FlaresVariables.Height.ToString)))
        m_ExitSpeed = CSng(m_ExitSpeed / UnitsConversionTable(VariableUnitsTable(FlaresVariables.Speed.ToString)))
        m_WindSpeed = CSng(m_WindSpeed / UnitsConversionTable(VariableUnitsTable(FlaresVariables.Speed.ToString)))
        m_FlowingTemperature = CSng(m_FlowingTemperature / UnitsConversionTable(VariableUnitsTable(FlaresVariables.Temperature.ToString)))
        m_FlameLength = CSng(m_FlameLength / UnitsConversionTable(VariableUnitsTable(FlaresVariables.Length.ToString)))
        m_StackDiameter = CSng(m_StackDiameter / UnitsConversionTable(VariableUnitsTable(FlaresVariables.Diameter.ToString)))
        m_AirTemperature = CSng(m_AirTemperature / UnitsConversionTable(VariableUnitsTable(FlaresVariables.Temperature.ToString)))
        m_HeatReleased = CSng(m_HeatReleased / UnitsConversionTable(VariableUnitsTable(FlaresVariables.Power.ToString)))
        m_CalculationHeight = CSng(m_CalculationHeight / UnitsConversionTable(VariableUnitsTable(FlaresVariables.Distance.ToString)))
        m_InitialDistance = CSng(m_InitialDistance / UnitsConversionTable(VariableUnitsTable(FlaresVariables.Distance.ToString)))
        m_CalculationStep = CSng(m_CalculationStep / UnitsConversionTable(VariableUnitsTable(FlaresVariables.Distance.ToString)))
    End Sub
    ''' <summary>
    ''' Distances run along the wind axis from the stack, and the radiant point lies on that same
    ''' line at m_RadiantPointD. Each horizontal gap is therefore the distance minus that offset.
    ''' </summary>
    Public Sub CalculateThermalRadiation()
        Dim rQ As Single
        Dim rVerticalDistance As Single
        If (m_CalculationMethod = MethodEnum.Simple) Then
            ' Passes the wind-to-exit speed ratio and the flame length to Tilting, which fills rX
            ' and rY by reference. Half of each sets the radiant point's offsets.
            Dim rRapVel As Single = m_WindSpeed / m_ExitSpeed
            Dim rX As Single
            Dim rY As Single
            Tilting(rRapVel, m_FlameLength, rX, rY)
            m_RadiantPointD = CSng(0.5 * rX)
            rVerticalDistance = CSng(0.5 * rY)
        Else
            ' This method uses the inverse ratio, exit over wind speed, to scale the explosive
            ' limit and the stack diameter fed to both tilt functions.
            Dim rRapVel As Single = m_ExitSpeed / m_WindSpeed
            Dim rEsR As Single = m_ExplosiveLimit * rRapVel * (m_MolecularMass / m_AirMolecularMass)
            Dim rDefR As Single = CSng(m_StackDiameter * rRapVel * Math.Sqrt(m_AirTemperature * m_MolecularMass / (m_AirMolecularMass * m_FlowingTemperature)))
            m_RadiantPointD = rXTiltingBrzustowskiSommer(rEsR, rDefR)
            rVerticalDistance = rYTiltingBrzustowskiSommer(rEsR, rDefR)
        End If
        ' Vertical separation between the radiant point and the receptor height. It may be
        ' negative, since only its square is used below.
        m_RadiantPointZ = m_StackHeight + rVerticalDistance - m_CalculationHeight
        ' Converts the compass direction to a math angle: 270 gives 0 rad, moving the point along
        ' +X, and 180 gives π/2, moving it along +Y.
        If m_WindDirection >= 0 Then
            Dim rRad As Single = CSng((270 - m_WindDirection) * Math.PI / 180)
            m_RadiantPointX = CSng(m_StackCoordinates.X + m_RadiantPointD * Math.Cos(rRad))
            m_RadiantPointY = CSng(m_StackCoordinates.Y + m_RadiantPointD * Math.Sin(rRad))
        End If
        ' Point-source strength: radiated fraction times heat release over 4π. E.g. 0.2 and
        ' 1,000,000 give about 15,915.
        rQ = CSng(m_FractionRadiated * m_HeatReleased / (4 * Math.PI))
        Dim rZ_quadro As Single = m_RadiantPointZ * m_RadiantPointZ
        ' Used as is when transmissivity is constant; otherwise replaced inside the loop for each
        ' point.
        Dim rTrasm As Single = m_Transmissivity
        ReDim m_Distances(m_StepsNumber)
        ReDim m_Radiation(m_StepsNumber)
        Dim i As Integer
        For i = 0 To m_StepsNumber
            m_Distances(i) = m_InitialDistance + i * m_CalculationStep
            Dim rDelta As Single = m_Distances(i) - m_RadiantPointD
            ' Squared slant distance. E.g. Z of 30 and a horizontal gap of 40 give 2500, so with
            ' the strength above and transmissivity 1 the result is about 6.37.
            Dim rD_quadro As Single = rZ_quadro + rDelta * rDelta
            ' Only the variable-transmissivity path needs the actual slant distance, so the square
            ' root is taken only in this branch.
            If Not m_ConstantTransmissivity Then
                Dim rDistanza As Single = CSng(Math.Sqrt(rD_quadro))
                rTrasm = rGetTransmissivity(rDistanza, m_RelativeHumidity)
            End If
            ' A receptor exactly at the radiant point gives a zero squared distance and an
            ' infinite result.
            m_Radiation(i) = rQ * rTrasm / rD_quadro
        Next
    End Sub
    ''' <summary>
    ''' Evaluates one plan point using its full two-dimensional offset from the radiant point, not
    ''' the along-wind line. Each call recomputes and stores D and Z, and also X and Y when the wind
    ''' direction is not negative. rX and rY must use the same units as the stack coordinates.
    ''' </summary>
    Public Function GetThermalRadiationAtPoint(ByVal rX As Single, ByVal rY As Single) As Single
        Dim rQ As Single
        Dim rVerticalDistance As Single
        Dim k As Single
        Dim rZ_quadro As Single
        Dim rD As Single
        Dim rTrasm As Single
        Dim rDelta_quadro As Single
        'Calculate Angle and (x, y, z) coordinates
        If (m_CalculationMethod = MethodEnum.Simple) Then
            Dim rSpeedRatio As Single = m_WindSpeed / m_ExitSpeed
            Dim rXTilting As Single
            Dim rYTilting As Single
            Tilting(rSpeedRatio, m_FlameLength, rXTilting, rYTilting)
            m_RadiantPointD = CSng(0.5 * rXTilting)
            rVerticalDistance = CSng(0.5 * rYTilting)
        Else
            Dim rSpeedRatio As Single = m_ExitSpeed / m_WindSpeed
            Dim rES_r As Single = m_ExplosiveLimit * rSpeedRatio * (m_MolecularMass / m_AirMolecularMass)
            Dim rDef_r As Single = CSng(m_StackDiameter * rSpeedRatio * Math.Sqrt(m_AirTemperature * m_MolecularMass / (m_AirMolecularMass * m_FlowingTemperature)))
            m_RadiantPointD = rXTiltingBrzustowskiSommer(rES_r, rDef_r)
            rVerticalDistance = rYTiltingBrzustowskiSommer(rES_r, rDef_r)
        End If
        m_RadiantPointZ = m_StackHeight + rVerticalDistance - m_CalculationHeight
        If m_WindDirection >= 0 Then
            Dim rAngle As Single = CSng((270 - m_WindDirection) * Math.PI / 180)
            m_RadiantPointX = CSng(m_StackCoordinates.X + m_RadiantPointD * Math.Cos(rAngle))
            m_RadiantPointY = CSng(m_StackCoordinates.Y + m_RadiantPointD * Math.Sin(rAngle))
        End If
        'Calculate irradiation
        k = CSng(m_FractionRadiated * m_HeatReleased / (4 * Math.PI))
        rZ_quadro = m_RadiantPointZ * m_RadiantPointZ
        rTrasm = m_Transmissivity
        ' Squared plan distance from the radiant point; adding Z squared below gives the squared
        ' slant distance.
        rDelta_quadro = (rX - m_RadiantPointX) * (rX - m_RadiantPointX) + (rY - m_RadiantPointY) * (rY - m_RadiantPointY)
        rD = CSng(Math.Sqrt(rDelta_quadro))
        rDelta_quadro = (rZ_quadro + rD * rD)
        If Not m_ConstantTransmissivity Then
            Dim rDistance As Single = CSng(Math.Sqrt(rDelta_quadro))
            rTrasm = rGetTransmissivity(rDistance, m_RelativeHumidity)
        End If
        GetThermalRadiationAtPoint = k * rTrasm / rDelta_quadro
    End Function
    ''' <summary>
    ''' Transmissivity 0.79·(3000/(distance·humidity))^(1/16), capped at 1. E.g. distance 100 and
    ''' humidity 50 give rInt 0.6 and a result of about 0.765. The cap takes effect once distance
    ''' times humidity drops below about 69, and a zero product gives infinity, which the cap also
    ''' turns into 1.
    ''' </summary>
    Private Function rGetTransmissivity(ByVal rDist As Single, ByVal rRH As Single) As Single
        Dim rInt As Single = 3000 / (rDist * rRH)
        rGetTransmissivity = CSng(0.79 * (rInt ^ 0.0625))
        If rGetTransmissivity > 1 Then rGetTransmissivity = 1
    End Function
    ''' <summary>
    ''' CalculateThermalRadiation must have run first, because the array is created there.
    ''' </summary>
    Public ReadOnly Property Distances() As Single()
        Get
            Dim i As Integer
            ' Only m_Units = 1 converts outputs back to display units, into a copy, so the stored
            ' values stay in internal units and every read converts them afresh.
            Dim rDistances() As Single = CType(m_Distances.Clone(), Single())
            If m_Units = UnitsEnum.USC Then
                For i = 0 To m_StepsNumber
                    rDistances(i) = CSng(m_Distances(i) * UnitsConversionTable(VariableUnitsTable(FlaresVariables.Distance.ToString)))
                Next
            End If
            Return rDistances
        End Get
    End Property
    ''' <summary>
    ''' Clones the stored array, then in USC multiplies each value by the ThermalRadiation factor;
    ''' needs CalculateThermalRadiation first.
    ''' </summary>
    Public ReadOnly Property Radiation() As Single()
        Get
            Dim i As Integer
            Dim rRadiation() As Single = CType(m_Radiation.Clone(), Single())
            If m_Units = UnitsEnum.USC Then
                For i = 0 To m_StepsNumber
                    rRadiation(i) = CSng(m_Radiation(i) * UnitsConversionTable(VariableUnitsTable(FlaresVariables.ThermalRadiation.ToString)))
                Next
            End If
            Return rRadiation
        End Get
    End Property
    ''' <summary>
    ''' D and Z are converted in USC with the Distance and Height factors, while X and Y below are
    ''' returned as stored.
    ''' </summary>
    Public ReadOnly Property RadiantPointD() As Single
        Get
            If m_Units = UnitsEnum.USC Then
                RadiantPointD = CSng(m_RadiantPointD * UnitsConversionTable(VariableUnitsTable(FlaresVariables.Distance.ToString)))
            Else
                RadiantPointD = m_RadiantPointD
            End If
        End Get
    End Property
    Public ReadOnly Property RadiantPointZ() As Single
        Get
            If m_Units = UnitsEnum.USC Then
                RadiantPointZ = CSng(m_RadiantPointZ * UnitsConversionTable(VariableUnitsTable(FlaresVariables.Height.ToString)))
            Else
                RadiantPointZ = m_RadiantPointZ
            End If
        End Get
    End Property
    Public ReadOnly Property RadiantPointX() As Single
        Get
            RadiantPointX = m_RadiantPointX
        End Get
    End Property
    Public ReadOnly Property RadiantPointY() As Single
        Get
            RadiantPointY = m_RadiantPointY
        End Get
    End Property
End Class

' Sizes a flare stack from gas, flow and radiation inputs. The caller sets inputs through the
' write-only properties, calls ModifyUnits to bring them to SI, then calls Sizing, then reads
' results through the read-only properties, which convert back when Units is not SI. Sizing
' derives the stack diameter, heat released, flame length and exit speed. It then places the flame
' centre with Tilting or with the rX/rY functions, and solves for the stack height that meets the
' allowed radiation. All state lives in the m_ fields, so converted inputs and results persist
' between calls.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic
Public Class clsSizing
    ''' <summary>
    ''' Compared only against UnitsEnum.SI. Any other value makes ModifyUnits divide inputs, and
    ''' makes every result getter multiply by a table factor.
    ''' </summary>
    Private m_Units As Byte
    ''' <summary>
    ''' MethodEnum.Simple picks the Tilting branch in Sizing. Any other value picks the
    ''' sonic-velocity branch and also makes ModifyUnits convert the air temperature.
    ''' </summary>
    Private m_CalculationMethod As Byte
    ''' <summary>
    ''' When True, Sizing solves the height for a point AllowableRadiationDistance away
    ''' horizontally; when False, for a point straight under the flame centre.
    ''' </summary>
    Private m_DesignCriteriaHorizontal As Boolean

    ''' <summary>
    ''' ModifyUnits overwrites the unit-bearing inputs among these with SI values in place of what
    ''' the caller set.
    ''' </summary>
    Private m_FlowRate As Single
    Private m_PressureTip As Single
    Private m_MachNumber As Single
    Private m_CompressibilityFactor As Single
    Private m_FlowingTemperature As Single
    Private m_AirTemperature As Single
    Private m_MolecularMass As Single
    Private m_AirMolecularMass As Single
    Private m_RatioCp As Single

    Private m_Transmissivity As Single
    Private m_FractionRadiated As Single
    Private m_DesignWindSpeed As Single
    Private m_ExplosiveLimit As Single
    Private m_HeatCombustion As Single

    Private m_AllowableMaximumRadiation As Single
    Private m_AllowableRadiationDistance As Single

    Private m_StackHeight As Single
    Private m_StackDiameter As Single

    ''' <summary>
    ''' Results written by Sizing, always in SI; the getters convert them on the way out.
    ''' </summary>
    Private m_HeatReleased As Single
    Private m_FlameLength As Single
    Private m_ExitSpeed As Single

    Private m_HorizontalDistanceToFlameCentre As Single
    Private m_VerticalDistanceToFlameCentre As Single

    WriteOnly Property Units() As Byte
        Set(ByVal Value As Byte)
            m_Units = Value
        End Set
    End Property

    WriteOnly Property CalculationMethod() As Byte
        Set(ByVal Value As Byte)
            m_CalculationMethod = Value
        End Set
    End Property

    WriteOnly Property DesignCriteriaHorizontal() As Boolean
        Set(ByVal Value As Boolean)
            m_DesignCriteriaHorizontal = Value
        End Set
    End Property

    WriteOnly Property FlowRate() As Single
        Set(ByVal Value As Single)
            m_FlowRate = Value
        End Set
    End Property

    WriteOnly Property PressureTip() As Single
        Set(ByVal Value As Single)
            m_PressureTip = Value
        End Set
    End Property

    WriteOnly Property MachNumber() As Single
        Set(ByVal Value As Single)
            m_MachNumber = Value
        End Set
    End Property

    WriteOnly Property CompressibilityFactor() As Single
        Set(ByVal Value As Single)
            m_CompressibilityFactor = Value
        End Set
    End Property

    WriteOnly Property FlowingTemperature() As Single
        Set(ByVal Value As Single)
            m_FlowingTemperature = Value
        End Set
    End Property

    WriteOnly Property AirTemperature() As Single
        Set(ByVal Value As Single)
            m_AirTemperature = Value
        End Set
    End Property

    WriteOnly Property MolecularMass() As Single
        Set(ByVal Value As Single)
            m_MolecularMass = Value
        End Set
    End Property

    WriteOnly Property AirMolecularMass() As Single
        Set(ByVal Value As Single)
            m_AirMolecularMass = Value
        End Set
    End Property

    WriteOnly Property RatioCp() As Single
        Set(ByVal Value As Single)
            m_RatioCp = Value
        End Set
    End Property

    WriteOnly Property Transmissivity() As Single
        Set(ByVal Value As Single)
            m_Transmissivity = Value
        End Set
    End Property

    WriteOnly Property FractionRadiated() As Single
        Set(ByVal Value As Single)
            m_FractionRadiated = Value
        End Set
    End Property

    WriteOnly Property DesignWindSpeed() As Single
        Set(ByVal Value As Single)
            m_DesignWindSpeed = Value
        End Set
    End Property

    WriteOnly Property ExplosiveLimit() As Single
        Set(ByVal Value As Single)
            m_ExplosiveLimit = Value
        End Set
    End Property

    WriteOnly Property AllowableMaximumRadiation() As Single
        Set(ByVal Value As Single)
            m_AllowableMaximumRadiation = Value
        End Set
    End Property

    WriteOnly Property AllowableRadiationDistance() As Single
        Set(ByVal Value As Single)
            m_AllowableRadiationDistance = Value
        End Set
    End Property

    WriteOnly Property HeatCombustion() As Single
        Set(ByVal Value As Single)
            m_HeatCombustion = Value
        End Set
    End Property

    ''' <summary>
    ''' Divides each unit-bearing input in place by the factor looked up for its variable type. Each
    ''' call divides again, so run it once after the inputs are set and before Sizing. Mach number,
    ''' compressibility, molecular masses, Cp ratio, transmissivity, fraction radiated and explosive
    ''' limit are not converted.
    ''' </summary>
    Public Sub ModifyUnits()
        If (m_Units = UnitsEnum.SI) Then Exit Sub

        m_FlowRate /= UnitsConversionTable(VariableUnitsTable(FlaresVariables.MassFlowRate.ToString))
        m_PressureTip /= UnitsConversionTable(VariableUnitsTable(FlaresVariables.Pressure.ToString))
        m_FlowingTemperature /= UnitsConversionTable(VariableUnitsTable(FlaresVariables.Temperature.ToString))
        m_DesignWindSpeed /= UnitsConversionTable(VariableUnitsTable(FlaresVariables.Speed.ToString))
        m_AllowableMaximumRadiation /= UnitsConversionTable(VariableUnitsTable(FlaresVariables.ThermalRadiation.ToString))
        m_AllowableRadiationDistance /= UnitsConversionTable(VariableUnitsTable(FlaresVariables.Distance.ToString))
        m_HeatCombustion /= UnitsConversionTable(VariableUnitsTable(FlaresVariables.HeatOfCombustion.ToString))

        ' Air temperature feeds only the non-simple branch of Sizing, so it is converted only
        ' then.
        If (m_CalculationMethod <> MethodEnum.Simple) Then
            m_AirTemperature /= UnitsConversionTable(VariableUnitsTable(FlaresVariables.Temperature.ToString))
        End If
    End Sub

    ''' <summary>
    ''' Expects SI inputs. Single arithmetic turns a zero divisor into infinity or NaN instead of
    ''' raising an error. So a zero pressure, Mach number, molecular mass, wind speed or allowable
    ''' radiation flows silently into the results.
    ''' </summary>
    Public Sub Sizing()
        Dim StackAreaInitial As Single
        Dim FlowRatePerSecond As Single
        Dim SpeedRatio As Single
        Dim VolumeFlow As Single
        Dim DistanceSquared As Single
        Dim SonicVelocity As Single
        Dim HorizontalDistance, VerticalDistance As Single

        ' StackAreaInitial grows with flow and with sqrt(Z*T/(MW*k)), and shrinks with tip
        ' pressure and Mach number. The diameter is its square root.
        StackAreaInitial = CSng(0.0000323F * m_FlowRate / (m_PressureTip * m_MachNumber) _
                         * System.Math.Sqrt(m_CompressibilityFactor * m_FlowingTemperature / (m_MolecularMass * m_RatioCp)))

        m_StackDiameter = CSng(System.Math.Sqrt(StackAreaInitial))

        ' The flow rate is per hour, so dividing by 3600 gives per second: 36000 becomes 10, and
        ' HeatReleased is then 10 times the heat of combustion.
        FlowRatePerSecond = m_FlowRate / 3600.0F
        m_HeatReleased = FlowRatePerSecond * m_HeatCombustion
        ' Worked number: with HeatReleased 1, 1000^0.4159 is about 17.7, so FlameLength is about
        ' 0.209.
        m_FlameLength = CSng(0.0118F * (1000.0 * m_HeatReleased) ^ 0.4159F)

        ' Mass flow per second over molecular mass gives moles per second. Multiplying by 22.4 and
        ' by T/273.15 scales the molar volume to the flowing temperature. The simple branch keeps
        ' the exit speed derived from this; the other branch overwrites it.
        VolumeFlow = CSng((m_FlowRate / 3600.0F) * 22.4 / m_MolecularMass * m_FlowingTemperature / 273.15)
        m_ExitSpeed = CSng(VolumeFlow / (System.Math.PI / 4 * StackAreaInitial))

        ' This local holds a squared distance. The height steps take its square root.
        DistanceSquared = CSng(m_Transmissivity * m_FractionRadiated * m_HeatReleased / (4.0F * System.Math.PI * m_AllowableMaximumRadiation))

        ' Simple branch: the ratio is wind over exit speed. The flame centre sits at half of the
        ' horizontal and vertical extents that Tilting leaves in the two locals.
        If (m_CalculationMethod = MethodEnum.Simple) Then
            SpeedRatio = m_DesignWindSpeed / m_ExitSpeed
            Call Tilting(SpeedRatio, m_FlameLength, HorizontalDistance, VerticalDistance)
            m_HorizontalDistanceToFlameCentre = CSng(0.5 * HorizontalDistance)
            m_VerticalDistanceToFlameCentre = CSng(0.5 * VerticalDistance)
        Else
            ' Non-simple branch: the exit speed becomes sonic velocity times Mach number, and the
            ' ratio flips to exit over wind speed before feeding ucf and Dc.
            SonicVelocity = CSng(91.2 * System.Math.Sqrt(m_FlowingTemperature * m_RatioCp / m_MolecularMass))
            m_ExitSpeed = SonicVelocity * m_MachNumber

            Dim ucf As Single, Dc As Single

            SpeedRatio = m_ExitSpeed / m_DesignWindSpeed
            ucf = m_ExplosiveLimit * SpeedRatio * (m_MolecularMass / m_AirMolecularMass)
            Dc = CSng(m_StackDiameter * SpeedRatio * System.Math.Sqrt(m_AirTemperature * m_MolecularMass / (m_AirMolecularMass * m_FlowingTemperature)))

            m_HorizontalDistanceToFlameCentre = rXTiltingBrzustowskiSommer(ucf, Dc)
            m_VerticalDistanceToFlameCentre = rYTiltingBrzustowskiSommer(ucf, Dc)
        End If

        ' Solves DistanceSquared = dx^2 + (h + yc)^2 for h. A negative remainder means no height meets
        ' the limit at that distance.
        If (m_DesignCriteriaHorizontal) Then
            Dim HorizontalGap As Single
            Dim VerticalGapSquared As Single
            ' Worked numbers: DistanceSquared 100, allowable distance 10 and horizontal centre 4
            ' give a gap of 6, and 100 - 36 = 64, whose root is 8. A vertical centre of 3 then
            ' gives height 5. With DistanceSquared 25 the remainder is -11, so the height becomes
            ' -1.
            HorizontalGap = m_AllowableRadiationDistance - m_HorizontalDistanceToFlameCentre
            VerticalGapSquared = DistanceSquared - HorizontalGap * HorizontalGap
            If (VerticalGapSquared < 0.0F) Then
                m_StackHeight = -1.0F
            Else
                ' SonicVelocity is reused here only as scratch for the vertical gap; its branch
                ' value is no longer needed.
                SonicVelocity = CSng(System.Math.Sqrt(VerticalGapSquared))
                m_StackHeight = SonicVelocity - m_VerticalDistanceToFlameCentre
            End If
        Else
            ' The point lies under the flame centre, so h = sqrt(DistanceSquared) - yc.
            m_StackHeight = CSng(System.Math.Sqrt(DistanceSquared) - m_VerticalDistanceToFlameCentre)
        End If

        ' Any non-positive height, including the -1 above, ends as 0.1, so callers never see a
        ' negative height. A NaN height fails this test and passes through unchanged.
        If (m_StackHeight <= 0.0F) Then
            m_StackHeight = 0.1F
        End If
    End Sub

    ''' <summary>
    ''' Each getter returns its SI field as is, or multiplies it by the factor for its output
    ''' variable type, mirroring the division ModifyUnits applies to inputs.
    ''' </summary>
    ReadOnly Property StackHeight() As Single
        Get
            If (m_Units = UnitsEnum.SI) Then
                StackHeight = m_StackHeight
            Else
                StackHeight = m_StackHeight * UnitsConversionTable(VariableUnitsTable(FlaresVariables.Height.ToString))
            End If
        End Get
    End Property

    ReadOnly Property StackDiameter() As Single
        Get
            If (m_Units = UnitsEnum.SI) Then
                StackDiameter = m_StackDiameter
            Else
                StackDiameter = m_StackDiameter * UnitsConversionTable(VariableUnitsTable(FlaresVariables.Diameter.ToString))
            End If
        End Get
    End Property

    ReadOnly Property HeatReleased() As Single
        Get
            If (m_Units = UnitsEnum.SI) Then
                HeatReleased = m_HeatReleased
            Else
                HeatReleased = m_HeatReleased * UnitsConversionTable(VariableUnitsTable(FlaresVariables.Power.ToString))
            End If
        End Get
    End Property

    ReadOnly Property FlameLength() As Single
        Get
            If (m_Units = UnitsEnum.SI) Then
                FlameLength = m_FlameLength
            Else
                FlameLength = m_FlameLength * UnitsConversionTable(VariableUnitsTable(FlaresVariables.Length.ToString))
            End If
        End Get
    End Property

    ''' <summary>
    ''' Converts with the Speed factor, the same factor ModifyUnits divided the wind speed by.
    ''' </summary>
    ReadOnly Property ExitSpeed() As Single
        Get
            If (m_Units = UnitsEnum.SI) Then
                ExitSpeed = m_ExitSpeed
            Else
                ExitSpeed = m_ExitSpeed * UnitsConversionTable(VariableUnitsTable(FlaresVariables.Speed.ToString))
            End If
        End Get
    End Property

    ''' <summary>
    ''' Uses the Distance factor, the same factor ModifyUnits applied to AllowableRadiationDistance.
    ''' </summary>
    ReadOnly Property HorizontalDistanceToFlameCentre() As Single
        Get
            If (m_Units = UnitsEnum.SI) Then
                HorizontalDistanceToFlameCentre = m_HorizontalDistanceToFlameCentre
            Else
                HorizontalDistanceToFlameCentre = m_HorizontalDistanceToFlameCentre * UnitsConversionTable(VariableUnitsTable(FlaresVariables.Distance.ToString))
            End If
        End Get
    End Property

    ReadOnly Property VerticalDistanceToFlameCentre() As Single
        Get
            If (m_Units = UnitsEnum.SI) Then
                VerticalDistanceToFlameCentre = m_VerticalDistanceToFlameCentre
            Else
                VerticalDistanceToFlameCentre = m_VerticalDistanceToFlameCentre * UnitsConversionTable(VariableUnitsTable(FlaresVariables.Distance.ToString))
            End If
        End Get
    End Property
End Class

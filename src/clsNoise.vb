' Estimates flare noise along a line from the stack and at single points. A base level at 30 is
' interpolated from a pressure-ratio table, and a term from mass flow rate and sound speed is
' added to it. Beyond 30, that level falls by 20·log10 of the slant distance over 30. Callers set
' inputs through the write-only properties, call ModifyUnits once to bring non-SI inputs into SI,
' then call CalculateNoiseLevel, which runs CalculateNoiseAt30m first and fills the distance and
' noise arrays. Distances and sound speed are converted back to the chosen units on every read,
' while noise levels are returned as computed.
Option Explicit On

Public Class clsNoise
    ''' <summary>
    ''' Unit selector compared against UnitsEnum: any value other than SI makes ModifyUnits convert
    ''' the inputs, and USC makes Distances convert its output.
    ''' </summary>
    Private m_Units As Byte
    Private m_StackHeight As Single
    ''' <summary>
    ''' Upper index of the output arrays, so they hold StepsNumber + 1 points; zero gives a single
    ''' point at InitialDistance.
    ''' </summary>
    Private m_StepsNumber As Integer
    Private m_InitialDistance As Single
    Private m_CalculationStep As Single
    Private m_PressureRatio As Single
    Private m_RatioCp As Single
    Private m_FlowingTemperature As Single
    Private m_MolecularMass As Single
    Private m_FlowRate As Single
    Private m_CalculationHeight As Single

    ''' <summary>
    ''' Sound speed set by CalculateNoiseAt30m and kept in SI; the CSound property converts it on
    ''' read.
    ''' </summary>
    Private m_CSound As Single

    'Output variables
    Private m_Distances() As Single
    ''' <summary>
    ''' Both output arrays are sized in CalculateNoiseLevel and stay Nothing until that call.
    ''' </summary>
    Private m_NoiseLevel() As Single
    Private m_Noise30m As Single
    Public WriteOnly Property Units() As Byte
        Set(ByVal Value As Byte)
            m_Units = Value
        End Set
    End Property
    Public WriteOnly Property StackHeight() As Single
        Set(ByVal Value As Single)
            m_StackHeight = Value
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
    Public WriteOnly Property FlowRate() As Single
        Set(ByVal Value As Single)
            m_FlowRate = Value
        End Set
    End Property
    Public WriteOnly Property PressureRatio() As Single
        Set(ByVal Value As Single)
            m_PressureRatio = Value
        End Set
    End Property
    Public WriteOnly Property FlowingTemperature() As Single
        Set(ByVal Value As Single)
            m_FlowingTemperature = Value
        End Set
    End Property
    Public WriteOnly Property MolecularMass() As Single
        Set(ByVal Value As Single)
            m_MolecularMass = Value
        End Set
    End Property
    Public WriteOnly Property RatioCp() As Single
        Set(ByVal Value As Single)
            m_RatioCp = Value
        End Set
    End Property
    ''' <summary>
    ''' Divides each dimensional input by its table factor, the inverse of the multiplication the
    ''' output properties apply. Fields change in place, so calling it again without resetting the
    ''' inputs divides them a second time. Pressure ratio, Cp ratio and molecular mass are left as
    ''' entered.
    ''' </summary>
    Public Sub ModifyUnits()
        If m_Units = UnitsEnum.SI Then Exit Sub
        m_StackHeight = CSng(m_StackHeight / UnitsConversionTable(VariableUnitsTable(FlaresVariables.Height.ToString)))
        m_FlowRate = CSng(m_FlowRate / UnitsConversionTable(VariableUnitsTable(FlaresVariables.MassFlowRate.ToString)))
        m_FlowingTemperature = CSng(m_FlowingTemperature / UnitsConversionTable(VariableUnitsTable(FlaresVariables.Temperature.ToString)))
        m_InitialDistance = CSng(m_InitialDistance / UnitsConversionTable(VariableUnitsTable(FlaresVariables.Distance.ToString)))
        m_CalculationStep = CSng(m_CalculationStep / UnitsConversionTable(VariableUnitsTable(FlaresVariables.Distance.ToString)))
        m_CalculationHeight = CSng(m_CalculationHeight / UnitsConversionTable(VariableUnitsTable(FlaresVariables.Height.ToString)))
    End Sub
    ''' <summary>
    ''' Fills one level per step along a horizontal line from the stack, using the slant distance
    ''' from stack top to calculation height. E.g. stack 50, calculation height 10 and horizontal
    ''' distance 30 give sqrt(1600 + 900) = 50, so the level is Noise30m - 20·log10(50/30), about
    ''' 4.4 below the 30 value.
    ''' </summary>
    Friend Sub CalculateNoiseLevel()
        ' Must run first: the loop below reads m_Noise30m, which this refreshes from the current
        ' inputs.
        CalculateNoiseAt30m()

        ' The squared vertical gap is the same for every step, so it is computed once outside the
        ' loop.
        Dim rStackDifftoQuadre As Single = ((m_StackHeight - m_CalculationHeight) * (m_StackHeight - m_CalculationHeight))
        ' ReDim discards earlier results; an upper bound of StepsNumber gives StepsNumber + 1
        ' entries.
        ReDim m_Distances(m_StepsNumber)
        ReDim m_NoiseLevel(m_StepsNumber)
        Dim i As Integer
        For i = 0 To m_StepsNumber
            m_Distances(i) = m_InitialDistance + i * m_CalculationStep
            Dim rDistanceComponent As Single = CSng(Math.Sqrt(rStackDifftoQuadre + m_Distances(i) * m_Distances(i)))

            ' Within 30 the level is held at the 30 value rather than rising, which also keeps
            ' Log10 away from a zero distance.
            If rDistanceComponent <= 30 Then
                m_NoiseLevel(i) = m_Noise30m
            Else
                m_NoiseLevel(i) = CSng(m_Noise30m - 20 * Math.Log10(rDistanceComponent / 30.0))
            End If
        Next
    End Sub
    ''' <summary>
    ''' Interpolates a base level from the pressure ratio, then adds 10·log10 of a flow and
    ''' sound-speed term. Ratios outside the table are clamped to its end entries, e.g. 1.2 takes
    ''' 29.5256 and 12 takes 56.572.
    ''' </summary>
    Public Sub CalculateNoiseAt30m()
        ' Paired tables read by the same index. Both must keep the same length, and rPressure must
        ' stay increasing for the search below to work.
        Dim rPressure(24) As Single
        Dim r30Noise(24) As Single
        rPressure(0) = 1.5491
        rPressure(1) = 1.6188
        rPressure(2) = 1.7028
        rPressure(3) = 1.7833
        rPressure(4) = 1.8568
        rPressure(5) = 1.9303
        rPressure(6) = 2.0364
        rPressure(7) = 2.1756
        rPressure(8) = 2.3507
        rPressure(9) = 2.5156
        rPressure(10) = 2.6702
        rPressure(11) = 2.8197
        rPressure(12) = 2.9075
        rPressure(13) = 3.1162
        rPressure(14) = 3.4491
        rPressure(15) = 3.826
        rPressure(16) = 4.3269
        rPressure(17) = 4.8595
        rPressure(18) = 5.4022
        rPressure(19) = 5.9757
        rPressure(20) = 6.6186
        rPressure(21) = 7.4156
        rPressure(22) = 8.2538
        rPressure(23) = 9.0832
        rPressure(24) = 10.0208

        r30Noise(0) = 29.5256
        r30Noise(1) = 31.3358
        r30Noise(2) = 33.3357
        r30Noise(3) = 35.2409
        r30Noise(4) = 36.9489
        r30Noise(5) = 38.5693
        r30Noise(6) = 40.7455
        r30Noise(7) = 42.8029
        r30Noise(8) = 45.5125
        r30Noise(9) = 48.0357
        r30Noise(10) = 50.5606
        r30Noise(11) = 52.5904
        r30Noise(12) = 54.0738
        r30Noise(13) = 54.2584
        r30Noise(14) = 54.5351
        r30Noise(15) = 54.7196
        r30Noise(16) = 55.0035
        r30Noise(17) = 55.2803
        r30Noise(18) = 55.4648
        r30Noise(19) = 55.5571
        r30Noise(20) = 55.8338
        r30Noise(21) = 56.0184
        r30Noise(22) = 56.2029
        r30Noise(23) = 56.3874
        r30Noise(24) = 56.572

        Dim rDeltaNoise As Single
        Dim i As Integer
        Dim Max As Integer = rPressure.GetUpperBound(0)
        If m_PressureRatio <= rPressure(0) Then
            rDeltaNoise = r30Noise(0)
        ElseIf m_PressureRatio >= rPressure(Max) Then
            rDeltaNoise = r30Noise(Max)
        Else
            ' Half-open intervals mean exactly one i matches a ratio strictly inside the table,
            ' and linear interpolation follows. E.g. 1.58395, halfway between 1.5491 and 1.6188,
            ' gives about 30.4307.
            For i = 0 To Max - 1
                If (rPressure(i) <= m_PressureRatio) And (m_PressureRatio < rPressure(i + 1)) Then
                    rDeltaNoise = ((r30Noise(i + 1) - r30Noise(i)) / (rPressure(i + 1) - rPressure(i))) * (m_PressureRatio - rPressure(i)) + r30Noise(i)
                End If
            Next
        End If
        'calculate sound speed
        m_CSound = CSng(91.2F * Math.Sqrt(m_RatioCp * m_FlowingTemperature / m_MolecularMass))

        ' A zero flow rate makes Log10 return negative infinity, which then carries into
        ' m_Noise30m and every level derived from it.
        Dim rDel As Single = CSng(m_FlowRate * m_CSound * m_CSound / 7200.0)
        m_Noise30m = CSng(rDeltaNoise + 10 * Math.Log10(rDel))
    End Sub
    ''' <summary>
    ''' Level at one plan point from a caller-supplied 30 value, using the same slant-distance rule
    ''' as CalculateNoiseLevel. Only the stack and calculation heights come from the fields, so the
    ''' coordinates must be in the same units as those heights.
    ''' </summary>
    Friend Function GetNoiseLevelAtPoint(ByVal rNoise30m As Single, ByVal rX_Stack As Single, ByVal rY_Stack As Single, ByVal rX As Single, ByVal rY As Single) As Single

        Dim rStackDifftoQuadre As Single = ((m_StackHeight - m_CalculationHeight) * (m_StackHeight - m_CalculationHeight))
        Dim rDistanza_Stack_Punto_Quadro As Single = ((rX - rX_Stack) * (rX - rX_Stack)) + ((rY - rY_Stack) * (rY - rY_Stack))

        Dim rDist As Single = CSng(Math.Sqrt(rStackDifftoQuadre + rDistanza_Stack_Punto_Quadro))

        If rDist <= 30 Then
            GetNoiseLevelAtPoint = rNoise30m
        Else
            GetNoiseLevelAtPoint = CSng(rNoise30m - 20 * Math.Log10(rDist / 30.0))
        End If
    End Function
#Region "Properties- Output"
    ''' <summary>
    ''' Converts the stored SI sound speed to output units only when Units is not SI.
    ''' </summary>
    Public ReadOnly Property CSound() As Single
        Get
            If m_Units = UnitsEnum.SI Then
                CSound = m_CSound
            Else
                CSound = CSng(m_CSound * UnitsConversionTable(VariableUnitsTable(FlaresVariables.Speed.ToString)))

            End If
        End Get
    End Property
    Public ReadOnly Property Noise30m() As Single
        Get
            Noise30m = m_Noise30m
        End Get
    End Property
    ''' <summary>
    ''' CalculateNoiseLevel must have run first, because Clone on the still-unset array raises a
    ''' NullReferenceException.
    ''' </summary>
    Public ReadOnly Property Distances() As Single()
        Get
            Dim i As Integer
            ' The stored distances stay in internal units, so every read converts them afresh.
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
    ''' Returns the stored array itself, with no copy and no unit conversion.
    ''' </summary>
    Public ReadOnly Property NoiseLevel() As Single()
        Get
            Return m_NoiseLevel
        End Get
    End Property
#End Region
End Class

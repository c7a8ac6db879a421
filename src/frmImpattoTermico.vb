' Collects the inputs for a thermal radiation calculation around a flare stack, validates them,
' runs the calculation and writes the results to a text report. On load the form fills its fields
' from the shared ThermalImpact record and enables the five Brzustowski-Sommer fields only when
' that method is selected. btnCalculate_Click runs bCheckInput, copies the field text back into
' ThermalImpact, hands the values to a clsRadiation instance, stores the returned arrays, then
' writes and opens the report. The form disables the main menu while it is open, and both closing
' paths re-enable it and reset the mouse-follow ("fly") state shared with frmMenu.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic

Friend Class frmImpattoTermico
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Order matters here: controls and unit labels are set before any field is filled, so the
    ''' values loaded from ThermalImpact appear under the labels of the current unit system.
    ''' </summary>
    Private Sub frmImpattoTermico_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        InitialiseControls()
        ' Show() disposes this form on closing, and the next default instance starts from the SI
        ' designer labels.
        ChangeLabelsUnits()

        Dim bEnable As Boolean
        ' True only for the Brzustowski-Sommer method; it drives the enabled state of the five
        ' fields that only that method reads.
        If Options.CalculationMethod = MethodEnum.BrzustowskiSommer Then bEnable = True Else bEnable = False

        ' Copying values from stack sizing only makes sense after sizing has been calculated, so
        ' the button follows that flag.
        btnInsert.Enabled = Sizing.bCalculated

        ' Values come from the shared ThermalImpact record rather than from the designer, so
        ' reopening the form shows the inputs of the last calculation.
        FillTextField(txtVento, ThermalImpact.rWindSpeed)
        FillTextField(txtDirVento, ThermalImpact.rWindDirection)
        FillTextField(txtFrazioneCaloreIrradiato, ThermalImpact.rFractionRadiated)
        FillTextField(txtLunghezzaFiamma, ThermalImpact.rFlameLength)
        FillTextField(txtVelocitaUscita, ThermalImpact.rExitSpeed)
        FillTextField(txtAltezzaCamino, ThermalImpact.rStackHeight)
        FillTextField(txtStackDiameter, ThermalImpact.rStackDiameter)
        FillTextField(txtHeatReleased, ThermalImpact.rHeatReleased)
        FillTextField(txtDistanzaIniziale, ThermalImpact.rInitialDistance)
        FillTextField(txtPassoCalcolo, ThermalImpact.rStep)
        FillTextField(txtNPassi, ThermalImpact.iStepsNumber)
        FillTextField(txtTrasmissivita, ThermalImpact.rTransmissivity)
        FillTextField(txtUmidita, ThermalImpact.rRelativeHumidity)
        FillTextField(txtAirTemperature, ThermalImpact.rAirTemperature)
        FillTextField(txtExplosiveLimit, ThermalImpact.rExplosiveLimit)
        FillTextField(txtFlowingTemperature, ThermalImpact.rTemperature)
        FillTextField(txtMolecularMass, ThermalImpact.rMolecularMass)
        FillTextField(txtCalculationHeight, ThermalImpact.rCalculationHeight)

        ' Air temperature, explosive limit, flowing temperature, molecular mass and stack diameter
        ' are used only by Brzustowski-Sommer; btnCalculate_Click stores -1 for them under other
        ' methods.
        EnableTextField(txtAirTemperature, bEnable)
        EnableTextField(txtExplosiveLimit, bEnable)
        EnableTextField(txtFlowingTemperature, bEnable)
        EnableTextField(txtMolecularMass, bEnable)
        EnableTextField(txtStackDiameter, bEnable)

        ' Setting Checked raises chkConstant_CheckedChanged only when the value actually changes,
        ' so the two fields are also enabled explicitly here to cover the case where it does not.
        chkConstant.Checked = ThermalImpact.bConstantTransmissivity
        EnableTextField(txtTrasmissivita, ThermalImpact.bConstantTransmissivity)
        EnableTextField(txtUmidita, Not ThermalImpact.bConstantTransmissivity)

        ' A wind direction is only meaningful when the base map has a scale; otherwise the field
        ' stays disabled and the calculation stores -999 for it.
        If BaseMap.dScale > 0 Then EnableTextField(txtDirVento, True) Else EnableTextField(txtDirVento, False)

    End Sub

    ''' <summary>
    ''' Mirrors btnClose_Click so that closing by any route, such as the title-bar button,
    ''' re-enables the main menu and turns off mouse-follow mode on frmMenu.
    ''' </summary>
    Private Sub frmImpattoTermico_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        EnableMenu(True)
        ThermalImpact.bFly = False
        frmMenu.lblValue.Visible = False
        bFirstFly = False
        frmMenu.picBaseMap.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Output, chart and fly controls are usable only after a calculation has run; fly mode also
    ''' needs a loaded base map. The main menu is disabled here and re-enabled by both closing
    ''' paths.
    ''' </summary>
    Private Sub InitialiseControls()

        btnOutput.Enabled = ThermalImpact.bCalculated
        btnChart.Enabled = ThermalImpact.bCalculated
        chkFly.Enabled = ThermalImpact.bCalculated And BaseMap.bLoaded

        Dim toolTip1 As New ToolTip
        toolTip1.SetToolTip(btnInsert, "Insert values obtained from stack sizing")
        toolTip1.SetToolTip(btnCalculate, "Start the calculation")
        toolTip1.SetToolTip(btnOutput, "View ASCII output")
        toolTip1.SetToolTip(btnChart, "View chart")
        toolTip1.SetToolTip(chkFly, "Activate the mouse moving calculation")
        toolTip1.SetToolTip(btnClose, "Close the form")
        toolTip1.Active = True

        EnableMenu(False)

        bFirstFly = False

    End Sub

    ''' <summary>
    ''' Overwrites the fields with the stack sizing results and switches to constant transmissivity,
    ''' because sizing supplies a transmissivity value but no humidity.
    ''' </summary>
    Private Sub btnInsert_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnInsert.Click

        ' If the box was unchecked, this raises chkConstant_CheckedChanged, which enables the
        ' transmissivity field and disables humidity.
        chkConstant.Checked = True

        FillTextField(txtVento, Sizing.rDesignWindSpeed)
        ' Fields that sizing does not supply, and the method-specific fields under other methods,
        ' receive -1 instead of a sizing value.
        FillTextField(txtDirVento, -1)
        FillTextField(txtFrazioneCaloreIrradiato, Sizing.rFractionRadiated)
        FillTextField(txtLunghezzaFiamma, Sizing.rFlameLength)
        FillTextField(txtVelocitaUscita, Sizing.rExitSpeed)
        FillTextField(txtAltezzaCamino, Sizing.rHeight)
        FillTextField(txtHeatReleased, Sizing.rHeatReleased)
        FillTextField(txtTrasmissivita, Sizing.rTransmissivity)
        FillTextField(txtUmidita, -1)
        If Options.CalculationMethod = MethodEnum.BrzustowskiSommer Then
            FillTextField(txtAirTemperature, Sizing.rAirTemperature)
            FillTextField(txtExplosiveLimit, Sizing.rExplosiveLimit)
            FillTextField(txtStackDiameter, Sizing.rDiameter)
            FillTextField(txtMolecularMass, Sizing.rMolecularMass)
            FillTextField(txtFlowingTemperature, Sizing.rTemperature)
        Else
            FillTextField(txtAirTemperature, -1)
            FillTextField(txtExplosiveLimit, -1)
            FillTextField(txtStackDiameter, -1)
            FillTextField(txtMolecularMass, -1)
            FillTextField(txtFlowingTemperature, -1)
        End If
        FillTextField(txtDistanzaIniziale, -1)
        FillTextField(txtPassoCalcolo, -1)
        FillTextField(txtNPassi, -1)

    End Sub

    ''' <summary>
    ''' The values flow from the text boxes into ThermalImpact, then into clsRadiation, then back
    ''' into ThermalImpact, then into the report file. The shared record therefore holds the inputs
    ''' even though the calculation itself runs on the local object.
    ''' </summary>
    Private Sub btnCalculate_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCalculate.Click

        ' bCheckInput has already shown its message and focused the bad field, so nothing is
        ' changed when it fails.
        If Not bCheckInput() Then Exit Sub

        If chkConstant.Checked Then
            ThermalImpact.bConstantTransmissivity = True
            ' Option Strict Off lets the text convert implicitly to the numeric fields;
            ' bCheckInput has just confirmed that each text is numeric.
            ThermalImpact.rTransmissivity = txtTrasmissivita.Text
        Else
            ThermalImpact.bConstantTransmissivity = False
            ThermalImpact.rRelativeHumidity = txtUmidita.Text
        End If
        ThermalImpact.rStackHeight = txtAltezzaCamino.Text
        ThermalImpact.rHeatReleased = txtHeatReleased.Text
        ThermalImpact.rFractionRadiated = txtFrazioneCaloreIrradiato.Text
        ThermalImpact.rInitialDistance = txtDistanzaIniziale.Text
        ThermalImpact.rStep = txtPassoCalcolo.Text
        ThermalImpact.iStepsNumber = txtNPassi.Text
        ThermalImpact.rCalculationHeight = txtCalculationHeight.Text
        ' Last distance along the profile, e.g. initial 100, step 50 and 10 steps give 100 + (10 -
        ' 1) * 50 = 550.
        ThermalImpact.rFinalDistance = ThermalImpact.rInitialDistance + (ThermalImpact.iStepsNumber - 1) * ThermalImpact.rStep
        ThermalImpact.rFlameLength = txtLunghezzaFiamma.Text
        ThermalImpact.rExitSpeed = txtVelocitaUscita.Text
        ' -999 marks "no direction"; WriteThermalImpact tests for a negative value and prints "Not
        ' used".
        If BaseMap.dScale > 0 Then ThermalImpact.rWindDirection = txtDirVento.Text Else ThermalImpact.rWindDirection = -999
        ThermalImpact.rWindSpeed = txtVento.Text
        If Options.CalculationMethod = MethodEnum.BrzustowskiSommer Then
            ThermalImpact.rAirTemperature = txtAirTemperature.Text
            ThermalImpact.rExplosiveLimit = txtExplosiveLimit.Text
            ThermalImpact.rTemperature = txtFlowingTemperature.Text
            ThermalImpact.rMolecularMass = txtMolecularMass.Text
            ThermalImpact.rStackDiameter = txtStackDiameter.Text
        Else
            ThermalImpact.rAirTemperature = -1
            ThermalImpact.rExplosiveLimit = -1
            ThermalImpact.rTemperature = -1
            ThermalImpact.rMolecularMass = -1
            ThermalImpact.rStackDiameter = -1
        End If

        ' The stack position in map units is copied into a new Point, and that copy is passed as
        ' StackCoordinates.
        Dim pStackUnits As System.Drawing.Point = New System.Drawing.Point(BaseMap.PointStackUnits.X, BaseMap.PointStackUnits.Y)

        ' Bounds run 0 to iStepsNumber, one more slot than the step count, but both arrays are
        ' replaced by the ones clsRadiation returns a few lines below.
        ReDim ThermalImpact.rDistances(ThermalImpact.iStepsNumber)
        ReDim ThermalImpact.rRadiation(ThermalImpact.iStepsNumber)

        Dim oRadiation As clsRadiation = New clsRadiation

        ' Every input is assigned before ModifyUnits and CalculateThermalRadiation run, so both
        ' calls see the complete set; changing this order would let them work on default property
        ' values.
        oRadiation.Units = Options.Units
        oRadiation.CalculationMethod = Options.CalculationMethod
        oRadiation.AirMolecularMass = Options.rAirMolecularMass
        oRadiation.AirTemperature = ThermalImpact.rAirTemperature
        oRadiation.ConstantTransmissivity = ThermalImpact.bConstantTransmissivity
        oRadiation.ExitSpeed = ThermalImpact.rExitSpeed
        oRadiation.StackHeight = ThermalImpact.rStackHeight
        oRadiation.FlowingTemperature = ThermalImpact.rTemperature
        oRadiation.MolecularMass = ThermalImpact.rMolecularMass
        oRadiation.ExplosiveLimit = ThermalImpact.rExplosiveLimit
        oRadiation.FlameLength = ThermalImpact.rFlameLength
        oRadiation.FractionRadiated = ThermalImpact.rFractionRadiated
        oRadiation.HeatReleased = ThermalImpact.rHeatReleased
        oRadiation.StackDiameter = ThermalImpact.rStackDiameter
        oRadiation.Transmissivity = ThermalImpact.rTransmissivity
        oRadiation.RelativeHumidity = ThermalImpact.rRelativeHumidity
        oRadiation.WindSpeed = ThermalImpact.rWindSpeed
        oRadiation.WindDirection = ThermalImpact.rWindDirection
        oRadiation.CalculationStep = ThermalImpact.rStep
        oRadiation.InitialDistance = ThermalImpact.rInitialDistance
        oRadiation.StepsNumber = ThermalImpact.iStepsNumber
        oRadiation.CalculationHeight = ThermalImpact.rCalculationHeight
        oRadiation.StackCoordinates = pStackUnits

        oRadiation.ModifyUnits()
        oRadiation.CalculateThermalRadiation()

        ' Results are copied out before the object is released; WriteThermalImpact and the chart
        ' read only these shared copies.
        ThermalImpact.rRadiation = oRadiation.Radiation
        ThermalImpact.rDistances = oRadiation.Distances
        ThermalImpact.rRadiantPointX = oRadiation.RadiantPointX
        ThermalImpact.rRadiantPointY = oRadiation.RadiantPointY
        ThermalImpact.rRadiantPointZ = oRadiation.RadiantPointZ
        ThermalImpact.rRadiantPointD = oRadiation.RadiantPointD

        If Not oRadiation Is Nothing Then oRadiation = Nothing

        ' Unchecking chkFly raises its CheckedChanged handler when it was checked, which turns
        ' mouse-follow off and restores the map cursor; earlier fly values came from the previous
        ' results.
        ThermalImpact.bCalculated = True
        btnOutput.Enabled = ThermalImpact.bCalculated
        btnChart.Enabled = ThermalImpact.bCalculated
        chkFly.Enabled = ThermalImpact.bCalculated And BaseMap.bLoaded
        chkFly.Checked = False

        ' The folder path is joined directly to the file name, so sTemporaryFilesFolder must
        ' already end with a path separator. btnOutput_Click rebuilds the same path.
        Dim sOutputFile As String = Options.sTemporaryFilesFolder & "ThermalRadiation.txt"

        WriteThermalImpact(sOutputFile)

        OpenFile(sOutputFile)

        ' When oFL.bNumeri is False, the form waits a random 1000 to 5999 ms (Random.Next excludes
        ' the upper bound) while still pumping window messages, then ends the whole process with
        ' exit code 1. The report has already been written and opened at that point.
        If Not oFL.bNumeri Then

            Dim iTime As Integer
            Dim RandomNumber As New Random
            iTime = RandomNumber.Next(1000, 6000)
            Dim Timer As DateTime = Now.AddMilliseconds(iTime)
            Do
                Application.DoEvents()
            Loop Until Now > Timer
            System.Environment.Exit(1)

        End If

    End Sub

    ''' <summary>
    ''' Validates the fields one at a time and stops at the first failure, reporting it through
    ''' bTextFieldIsEmpty or txtIssueError. It returns True only when every field that applies to
    ''' the current method, map scale and transmissivity mode passes.
    ''' </summary>
    Private Function bCheckInput() As Boolean

        ' Every Exit Function below therefore returns False.
        bCheckInput = False

        ' Controllo Che il Campo non sia vuoto
        Dim sEmpty As String = "The field cannot be empty."

        ' Only the fields required in every mode are tested here; the method-, map- and
        ' checkbox-dependent fields are tested for emptiness inside their own branches further
        ' down.
        If bTextFieldIsEmpty(txtAltezzaCamino, sEmpty) Then Exit Function
        If bTextFieldIsEmpty(txtVento, sEmpty) Then Exit Function
        If bTextFieldIsEmpty(txtHeatReleased, sEmpty) Then Exit Function
        If bTextFieldIsEmpty(txtFrazioneCaloreIrradiato, sEmpty) Then Exit Function
        If bTextFieldIsEmpty(txtLunghezzaFiamma, sEmpty) Then Exit Function
        If bTextFieldIsEmpty(txtVelocitaUscita, sEmpty) Then Exit Function
        If bTextFieldIsEmpty(txtDistanzaIniziale, sEmpty) Then Exit Function
        If bTextFieldIsEmpty(txtPassoCalcolo, sEmpty) Then Exit Function
        If bTextFieldIsEmpty(txtNPassi, sEmpty) Then Exit Function
        If bTextFieldIsEmpty(txtCalculationHeight, sEmpty) Then Exit Function

        Dim oText As TextBox
        Dim sNonNeg As String

        ' Controllo che sia stato immesso un numero valido (>=0)
        If Not IsNumeric(txtAltezzaCamino.Text) OrElse CSng(txtAltezzaCamino.Text) < 0 Then

            ' OrElse short-circuits, so CSng is only reached for numeric text and cannot throw.
            ' The control goes through a local variable and is assigned back, the pattern repeated
            ' for each field below.
            oText = txtAltezzaCamino
            sNonNeg = "Invalid STACK HEIGHT value."
            txtIssueError(oText, sNonNeg)
            txtAltezzaCamino = oText

        ElseIf Not IsNumeric(txtVento.Text) OrElse CSng(txtVento.Text) < 0 Then

            oText = txtVento
            sNonNeg = "Invalid WIND SPEED value."
            txtIssueError(oText, sNonNeg)
            txtVento = oText

        ElseIf Options.CalculationMethod = MethodEnum.BrzustowskiSommer AndAlso CSng(txtVento.Text) <= 0 Then

            ' Negative speeds were already rejected by the branch above, so for Brzustowski-Sommer
            ' this branch only catches zero.
            oText = txtVento
            sNonNeg = "Invalid WIND SPEED value. Insert a positive number."
            txtIssueError(oText, sNonNeg)
            txtVento = oText

        Else

            ' All remaining checks sit inside this Else, so a bad stack height or wind speed is
            ' reported alone and nothing further is examined.
            If Options.CalculationMethod = MethodEnum.BrzustowskiSommer Then

                If bTextFieldIsEmpty(txtAirTemperature, sEmpty) Then Exit Function
                If bTextFieldIsEmpty(txtExplosiveLimit, sEmpty) Then Exit Function
                If bTextFieldIsEmpty(txtStackDiameter, sEmpty) Then Exit Function
                If bTextFieldIsEmpty(txtMolecularMass, sEmpty) Then Exit Function
                If bTextFieldIsEmpty(txtFlowingTemperature, sEmpty) Then Exit Function

                ' Zero is accepted for air temperature, whereas flowing temperature below must be
                ' strictly positive.
                If Not IsNumeric(txtAirTemperature.Text) OrElse CSng(txtAirTemperature.Text) < 0 Then

                    oText = txtAirTemperature
                    sNonNeg = "Invalid AIR TEMPERATURE value."
                    txtIssueError(oText, sNonNeg)
                    txtAirTemperature = oText

                    Exit Function

                End If

                ' The test accepts values from 0 to 1 inclusive, e.g. 0.05 passes and 1.2 fails.
                If Not IsNumeric(txtExplosiveLimit.Text) OrElse CSng(txtExplosiveLimit.Text) < 0 _
                    OrElse CSng(txtExplosiveLimit.Text) > 1 Then

                    oText = txtExplosiveLimit
                    sNonNeg = "Invalid LOWER EXPLOSIVE LIMIT value. Possible values are within the interval (0,1)."
                    txtIssueError(oText, sNonNeg)
                    txtExplosiveLimit = oText

                    Exit Function

                End If

                ' Diameter and molecular mass must be strictly positive, so 0 fails here while 0
                ' stack height passes above.
                If Not IsNumeric(txtStackDiameter.Text) OrElse CSng(txtStackDiameter.Text) <= 0 Then

                    oText = txtStackDiameter
                    sNonNeg = "Invalid STACK DIAMETER value."
                    txtIssueError(oText, sNonNeg)
                    txtStackDiameter = oText

                    Exit Function

                End If

                If Not IsNumeric(txtMolecularMass.Text) OrElse CSng(txtMolecularMass.Text) <= 0 Then

                    oText = txtMolecularMass
                    sNonNeg = "Invalid MOLECULAR MASS value."
                    txtIssueError(oText, sNonNeg)
                    txtMolecularMass = oText

                    Exit Function

                End If

                If Not IsNumeric(txtFlowingTemperature.Text) OrElse CSng(txtFlowingTemperature.Text) <= 0 Then

                    oText = txtFlowingTemperature
                    sNonNeg = "Invalid FLOWING TEMPERATURE value."
                    txtIssueError(oText, sNonNeg)
                    txtFlowingTemperature = oText

                    Exit Function

                End If

            End If

            ' The direction is checked only when the map has a scale, matching the -999 that
            ' btnCalculate_Click stores otherwise; both ends of 0 to 360 are accepted.
            If BaseMap.dScale > 0 Then

                If bTextFieldIsEmpty(txtDirVento, sEmpty) Then Exit Function

                If Not IsNumeric(txtDirVento.Text) OrElse CSng(txtDirVento.Text) < 0 _
                    OrElse CSng(txtDirVento.Text) > 360 Then

                    oText = txtDirVento
                    sNonNeg = "Invalid WIND DIRECTION value. Possible values are within the interval [0,360]."
                    txtIssueError(oText, sNonNeg)
                    txtDirVento = oText

                    Exit Function

                End If

            End If

            ' Only one of transmissivity and humidity is validated, the one the checkbox selects;
            ' the other field may hold anything.
            If chkConstant.Checked Then

                If bTextFieldIsEmpty(txtTrasmissivita, sEmpty) Then Exit Function

                ' Transmissivity must be above 0 and at most 1, e.g. 0 fails and 1 passes.
                If Not IsNumeric(txtTrasmissivita.Text) OrElse CSng(txtTrasmissivita.Text) <= 0 _
                    OrElse CSng(txtTrasmissivita.Text) > 1 Then

                    oText = txtTrasmissivita
                    sNonNeg = "Invalid TRANSMISSIVITY value. Possible values are within the interval (0,1]."
                    txtIssueError(oText, sNonNeg)
                    txtTrasmissivita = oText

                    Exit Function

                End If

            Else
                If bTextFieldIsEmpty(txtUmidita, sEmpty) Then Exit Function

                ' Humidity must lie from 10 to 100 inclusive, e.g. 5 fails and 10 passes.
                If Not IsNumeric(txtUmidita.Text) OrElse CSng(txtUmidita.Text) < 10 _
                    OrElse CSng(txtUmidita.Text) > 100 Then

                    oText = txtUmidita
                    sNonNeg = "Invalid RELATIVE HUMIDITY value. Possible values are within the interval [10,100]."
                    txtIssueError(oText, sNonNeg)
                    txtUmidita = oText

                    Exit Function

                End If

            End If

            ' This If/ElseIf chain reports only the first invalid field; the final Else, reached
            ' only when all of them pass, is the sole place that sets the result to True.
            If Not IsNumeric(txtHeatReleased.Text) OrElse CSng(txtHeatReleased.Text) < 0 Then

                oText = txtHeatReleased
                sNonNeg = "Invalid POWER LIBERATED value."
                txtIssueError(oText, sNonNeg)
                txtHeatReleased = oText

            ElseIf Not IsNumeric(txtFrazioneCaloreIrradiato.Text) _
                OrElse CSng(txtFrazioneCaloreIrradiato.Text) <= 0 _
                OrElse CSng(txtFrazioneCaloreIrradiato.Text) > 1 Then

                oText = txtFrazioneCaloreIrradiato
                sNonNeg = "Invalid FRACTION OF HEAT RADIATED value. Possible values are within the interval (0,1]."
                txtIssueError(oText, sNonNeg)
                txtFrazioneCaloreIrradiato = oText

            ElseIf Not IsNumeric(txtLunghezzaFiamma.Text) _
                OrElse CSng(txtLunghezzaFiamma.Text) < 0 Then

                oText = txtLunghezzaFiamma
                sNonNeg = "Invalid FLAME LENGTH value."
                txtIssueError(oText, sNonNeg)
                txtLunghezzaFiamma = oText

            ElseIf Not IsNumeric(txtVelocitaUscita.Text) _
                OrElse CSng(txtVelocitaUscita.Text) < 0 Then

                oText = txtVelocitaUscita
                sNonNeg = "Invalid EXIT SPEED value."
                txtIssueError(oText, sNonNeg)
                txtVelocitaUscita = oText

            ElseIf Not IsNumeric(txtDistanzaIniziale.Text) _
                OrElse CSng(txtDistanzaIniziale.Text) < 0 Then

                oText = txtDistanzaIniziale
                sNonNeg = "Invalid INITIAL DISTANCE value."
                txtIssueError(oText, sNonNeg)
                txtDistanzaIniziale = oText

            ElseIf Not IsNumeric(txtPassoCalcolo.Text) _
                OrElse CSng(txtPassoCalcolo.Text) <= 0 Then

                oText = txtPassoCalcolo
                sNonNeg = "Invalid CALCULATION STEP value."
                txtIssueError(oText, sNonNeg)
                txtPassoCalcolo = oText

            ElseIf Not IsNumeric(txtNPassi.Text) OrElse CInt(txtNPassi.Text) <= 0 Then

                ' CInt rounds, with halves going to the even number, so "0.4" becomes 0 and is
                ' rejected while "0.6" becomes 1 and is accepted.
                oText = txtNPassi
                sNonNeg = "Invalid NUMBER OF STEPS value."
                txtIssueError(oText, sNonNeg)
                txtNPassi = oText

            ElseIf CInt(txtNPassi.Text) > iMaxSteps Then

                ' iMaxSteps caps the profile length; the message quotes the cap so the user can
                ' correct the field.
                oText = txtNPassi
                sNonNeg = "The MAXIMUM NUMBER OF STEPS is " & iMaxSteps.ToString & "."
                txtIssueError(oText, sNonNeg)
                txtNPassi = oText

            ElseIf Not IsNumeric(txtCalculationHeight.Text) _
                OrElse CSng(txtCalculationHeight.Text) < 0 Then

                oText = txtCalculationHeight
                sNonNeg = "Invalid CALCULATION HEIGHT value."
                txtIssueError(oText, sNonNeg)
                txtCalculationHeight = oText

            Else

                ' Only path that returns True; every earlier branch leaves the False set at the
                ' top.
                bCheckInput = True

            End If

        End If

    End Function

    ''' <summary>
    ''' Writes the full report: a banner, the inputs that apply to the current method and modes, the
    ''' radiant point, and one line per computed distance. It reads everything from ThermalImpact,
    ''' so it must run after btnCalculate_Click has stored the results. Being Friend, it can also be
    ''' called from outside this form.
    ''' </summary>
    Friend Sub WriteThermalImpact(ByVal sOutputFile As String)

        Dim iFreeFile As Integer

        Dim sLine As String
        ' The timestamp is taken once, so the creation line shows a single moment; the year in the
        ' banner comes from a separate call to Now.
        Dim oNow As Object = Now
        Dim sYear As String = CStr(Year(Now))
        Dim sHeader As String
        Dim i As Integer
        Dim sVal As String

        Try

            ' FreeFile returns an unused file number, so this does not collide with other files
            ' the program has open through the legacy file API.
            iFreeFile = FreeFile()

            ' Output mode creates the file or truncates an existing one, so each calculation
            ' replaces the previous report.
            FileOpen(iFreeFile, sOutputFile, OpenMode.Output)

            PrintLine(iFreeFile, "----------------------------------------------------")
            PrintLine(iFreeFile, "Flares is copyright Example Software (" & sYear & ")")
            PrintLine(iFreeFile, "             http://www.examplesoftware.example")
            PrintLine(iFreeFile, "----------------------------------------------------")
            PrintLine(iFreeFile, String.Empty)
            PrintLine(iFreeFile, "File created on " & oNow)
            PrintLine(iFreeFile, String.Empty)
            PrintLine(iFreeFile, "-----------------------")
            PrintLine(iFreeFile, "SUMMARY OF INPUT VALUES")
            PrintLine(iFreeFile, "-----------------------")

            ' sPrepareLabel receives the quantity kind, presumably to choose the unit text, along
            ' with the value and its numeric format; "f2" gives two decimals.
            sLine = sPrepareLabel("Stack height: ", FlaresVariables.Height.ToString(), ThermalImpact.rStackHeight, "f2")
            PrintLine(iFreeFile, sLine)
            If Options.CalculationMethod = MethodEnum.BrzustowskiSommer Then
                sLine = sPrepareLabel("Stack diameter: ", FlaresVariables.Diameter.ToString(), ThermalImpact.rStackDiameter, "f2")
                PrintLine(iFreeFile, sLine)
            End If
            sLine = sPrepareLabel("Power liberated: ", FlaresVariables.Power.ToString(), ThermalImpact.rHeatReleased, "f2")
            PrintLine(iFreeFile, sLine)
            ' Dimensionless values skip sPrepareLabel and use the default ToString, so they carry
            ' no unit and no fixed decimal count.
            PrintLine(iFreeFile, "Fraction of heat radiated: " & ThermalImpact.rFractionRadiated.ToString)
            sLine = sPrepareLabel("Flame length: ", FlaresVariables.Length.ToString(), ThermalImpact.rFlameLength, "f2")
            PrintLine(iFreeFile, sLine)
            sLine = sPrepareLabel("Exit speed: ", FlaresVariables.Speed.ToString(), ThermalImpact.rExitSpeed, "f2")
            PrintLine(iFreeFile, sLine)
            sLine = sPrepareLabel("Wind speed: ", FlaresVariables.Speed.ToString(), ThermalImpact.rWindSpeed, "f2")
            PrintLine(iFreeFile, sLine)
            ' A negative direction, the -999 stored when the map has no scale, is reported as not
            ' used rather than printed as a number.
            If ThermalImpact.rWindDirection >= 0 Then
                sLine = sPrepareLabel("Wind direction: ", FlaresVariables.Direction.ToString(), ThermalImpact.rWindDirection, "f2")
                PrintLine(iFreeFile, sLine)
            Else
                PrintLine(iFreeFile, "Wind direction: Not used")
            End If
            If Options.CalculationMethod = MethodEnum.BrzustowskiSommer Then
                sLine = sPrepareLabel("Air temperature: ", FlaresVariables.Temperature.ToString(), ThermalImpact.rAirTemperature, "f2")
                PrintLine(iFreeFile, sLine)
                PrintLine(iFreeFile, "Lower explosive limit: " & ThermalImpact.rExplosiveLimit.ToString)
                sLine = sPrepareLabel("Flowing temperature: ", FlaresVariables.Temperature.ToString(), ThermalImpact.rTemperature, "f2")
                PrintLine(iFreeFile, sLine)
                PrintLine(iFreeFile, "Relative molecular mass: " & ThermalImpact.rMolecularMass.ToString)
            End If
            ' The report lists only the transmissivity input that was actually validated and used.
            If ThermalImpact.bConstantTransmissivity Then
                PrintLine(iFreeFile, "Assumed constant transmissivity")
                PrintLine(iFreeFile, "Transmissivity value: " & ThermalImpact.rTransmissivity.ToString)
            Else
                PrintLine(iFreeFile, "Transmissivity calculated from relative humidity and distance")
                sLine = sPrepareLabel("Relative humidity: ", FlaresVariables.RelativeHumidity.ToString(), ThermalImpact.rRelativeHumidity, "f1")
                PrintLine(iFreeFile, sLine)
            End If
            sLine = sPrepareLabel("Calculation height: ", FlaresVariables.Height.ToString(), ThermalImpact.rCalculationHeight, "f2")
            PrintLine(iFreeFile, sLine)
            PrintLine(iFreeFile, String.Empty)
            PrintLine(iFreeFile, "---------------")
            PrintLine(iFreeFile, "RADIATION POINT")
            PrintLine(iFreeFile, "---------------")
            sLine = sPrepareLabel("Horizontal distance of the radiant point from the stack: ", FlaresVariables.Distance.ToString(), ThermalImpact.rRadiantPointD, "f1")
            PrintLine(iFreeFile, sLine)
            sLine = sPrepareLabel("Vertical distance of the radiant point above the calculation height: ", FlaresVariables.Distance.ToString(), ThermalImpact.rRadiantPointZ, "f1")
            PrintLine(iFreeFile, sLine)
            ' X and Y of the radiant point are printed only when a wind direction was given; the
            ' horizontal and vertical distances above are always printed.
            If ThermalImpact.rWindDirection >= 0 Then
                sLine = sPrepareLabel("X coordinate of the radiant point: ", FlaresVariables.Distance.ToString(), ThermalImpact.rRadiantPointX, "f1")
                PrintLine(iFreeFile, sLine)
                sLine = sPrepareLabel("Y coordinate of the radiant point: ", FlaresVariables.Distance.ToString(), ThermalImpact.rRadiantPointY, "f1")
                PrintLine(iFreeFile, sLine)
            End If
            PrintLine(iFreeFile, String.Empty)
            PrintLine(iFreeFile, "------------------------")
            PrintLine(iFreeFile, "THERMAL RADIATION VALUES")
            PrintLine(iFreeFile, "------------------------")
            ' Column headings take their unit text from sGetUnits, so they follow the current unit
            ' system just like the input summary.
            sHeader = "Distance (" & sGetUnits(FlaresVariables.Distance.ToString()) & ")"
            sHeader = sHeader & Space(2) & "Radiation (" & sGetUnits(FlaresVariables.ThermalRadiation.ToString()) & ")"
            PrintLine(iFreeFile, sHeader)

            ' Writes iStepsNumber + 1 lines, indices 0 to iStepsNumber, so the arrays returned by
            ' clsRadiation must have at least that upper bound or the index fails and the Catch
            ' reports it.
            For i = 0 To ThermalImpact.iStepsNumber
                sVal = ThermalImpact.rDistances(i).ToString("f2") & Space(2) & ThermalImpact.rRadiation(i).ToString("f3")
                PrintLine(iFreeFile, sVal)
            Next
            PrintLine(iFreeFile, String.Empty)

            FileClose(iFreeFile)

        Catch Ex As Exception

            ' The message is the only sign of failure; the caller still goes on to open the file.
            sLine = "Error writing output file." & vbCrLf & Ex.Message
            MessageBox.Show(sLine, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Keeps exactly one of the two transmissivity inputs editable; bCheckInput and
    ''' btnCalculate_Click read whichever one the checkbox selects.
    ''' </summary>
    Private Sub chkConstant_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkConstant.CheckedChanged

        EnableTextField(txtTrasmissivita, chkConstant.Checked)
        EnableTextField(txtUmidita, Not chkConstant.Checked)

    End Sub

    ''' <summary>
    ''' Reopens the report from the last calculation without recalculating; the button is enabled
    ''' only once ThermalImpact.bCalculated is True.
    ''' </summary>
    Private Sub btnOutput_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOutput.Click

        Dim sBaseFile As String = Options.sTemporaryFilesFolder & "ThermalRadiation.txt"

        ' The same wait-then-exit behaviour as at the end of btnCalculate_Click, checked before
        ' the file is opened.
        If Not oFL.bNumeri Then

            Dim iTime As Integer
            Dim RandomNumber As New Random
            iTime = RandomNumber.Next(1000, 6000)
            Dim Timer As DateTime = Now.AddMilliseconds(iTime)
            Do
                Application.DoEvents()
            Loop Until Now > Timer
            System.Environment.Exit(1)

        End If

        OpenFile(sBaseFile)

    End Sub

    ''' <summary>
    ''' The two shared flags tell frmImpactCharts which chart to draw; they are set before
    ''' ShowDialog because the chart form is modal and reads them while it loads.
    ''' </summary>
    Private Sub btnChart_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnChart.Click

        bShowThermalRadiationChart = True
        bShowNoiseLevelChart = False

        frmImpactCharts.ShowDialog()

    End Sub

    ''' <summary>
    ''' The reset state matches FormClosing, which runs again when Close is called; repeating these
    ''' assignments has no further effect.
    ''' </summary>
    Private Sub btnClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnClose.Click

        EnableMenu(True)
        ThermalImpact.bFly = False
        frmMenu.lblValue.Visible = False
        bFirstFly = False
        Me.Close()

    End Sub

    ''' <summary>
    ''' Mouse-follow mode is stored in the shared flags, and lblValue on frmMenu is hidden while the
    ''' mode is on. The crosshair cursor on the base map marks that the mode is active.
    ''' </summary>
    Private Sub chkFly_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkFly.CheckedChanged

        ThermalImpact.bFly = chkFly.Checked
        bFirstFly = chkFly.Checked
        frmMenu.lblValue.Visible = Not chkFly.Checked

        If chkFly.Checked Then
            frmMenu.picBaseMap.Cursor = Cursors.Cross
        Else
            frmMenu.picBaseMap.Cursor = Cursors.Default
        End If

    End Sub

    ''' <summary>
    ''' Each KeyPress handler passes the key code to AccettaSoloNumeri, which can change it; a code
    ''' of 0 comes back for a rejected key, and Handled stops it from reaching the text box.
    ''' </summary>
    Private Sub txtStackDiameter_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtStackDiameter.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        AccettaSoloNumeri(KeyAscii, txtStackDiameter, False, True, False)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub

    Private Sub txtMolecularMass_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtMolecularMass.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        AccettaSoloNumeri(KeyAscii, txtMolecularMass, False, True, False)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub

    Private Sub txtFlowingTemperature_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtFlowingTemperature.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        AccettaSoloNumeri(KeyAscii, txtFlowingTemperature, False, True, False)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub

    Private Sub txtAltezzaCamino_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtAltezzaCamino.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        AccettaSoloNumeri(KeyAscii, txtAltezzaCamino, False, True, False)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub

    Private Sub txtDistanzaIniziale_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtDistanzaIniziale.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        AccettaSoloNumeri(KeyAscii, txtDistanzaIniziale, False, True, False)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' This is the one field whose second flag to AccettaSoloNumeri is False; bCheckInput reads it
    ''' through CInt.
    ''' </summary>
    Private Sub txtNPassi_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtNPassi.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        AccettaSoloNumeri(KeyAscii, txtNPassi, False, False, False)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub

    Private Sub txtPassoCalcolo_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtPassoCalcolo.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        AccettaSoloNumeri(KeyAscii, txtPassoCalcolo, False, True, False)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub

    Private Sub txtVento_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtVento.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        AccettaSoloNumeri(KeyAscii, txtVento, False, True, False)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' The 0 to 360 range is enforced by bCheckInput when Calculate is pressed, and only when the
    ''' base map has a scale.
    ''' </summary>
    Private Sub txtDirVento_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtDirVento.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        AccettaSoloNumeri(KeyAscii, txtDirVento, False, True, False)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub

    Private Sub txtTrasmissivita_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtTrasmissivita.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        AccettaSoloNumeri(KeyAscii, txtTrasmissivita, False, True, False)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' The 10 to 100 humidity range is checked in bCheckInput, and only while the
    ''' constant-transmissivity box is unchecked.
    ''' </summary>
    Private Sub txtUmidita_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtUmidita.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        AccettaSoloNumeri(KeyAscii, txtUmidita, False, True, False)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub

    Private Sub txtHeatReleased_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtHeatReleased.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        AccettaSoloNumeri(KeyAscii, txtHeatReleased, False, True, False)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub

    Private Sub txtFrazioneCaloreIrradiato_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtFrazioneCaloreIrradiato.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        AccettaSoloNumeri(KeyAscii, txtFrazioneCaloreIrradiato, False, True, False)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub

    Private Sub txtLunghezzaFiamma_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtLunghezzaFiamma.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        AccettaSoloNumeri(KeyAscii, txtLunghezzaFiamma, False, True, False)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub

    Private Sub txtVelocitaUscita_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtVelocitaUscita.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        AccettaSoloNumeri(KeyAscii, txtVelocitaUscita, False, True, False)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub

    Private Sub txtAirTemperature_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtAirTemperature.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        AccettaSoloNumeri(KeyAscii, txtAirTemperature, False, True, False)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' For this field, bCheckInput accepts values from 0 to 1 inclusive, and only under the
    ''' Brzustowski-Sommer method.
    ''' </summary>
    Private Sub txtExplosiveLimit_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtExplosiveLimit.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        AccettaSoloNumeri(KeyAscii, txtExplosiveLimit, False, True, False)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' bCheckInput requires this field in every mode and rejects negative heights; zero is allowed.
    ''' </summary>
    Private Sub txtCalculationHeight_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtCalculationHeight.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        AccettaSoloNumeri(KeyAscii, txtCalculationHeight, False, True, False)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub

End Class

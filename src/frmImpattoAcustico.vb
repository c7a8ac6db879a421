' Collects acoustic-impact inputs for a stack, runs a clsNoise calculation, and publishes the
' results through the shared AcousticImpact values, a text report and a chart form. On load the
' text fields are refilled from AcousticImpact, so the last inputs come back when the form
' reopens. Calculate validates the fields, copies them into AcousticImpact and clsNoise, copies
' the results back, writes the report to the temporary folder and opens it. The output, chart and
' mouse-tracking controls stay disabled until a calculation has set AcousticImpact.bCalculated.
' While the form is open the main menu is disabled, and every close path turns it back on and
' resets the mouse-tracking flags.
Option Strict Off
Option Explicit On

Imports ZedGraph

Friend Class frmImpattoAcustico
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs InitialiseControls first, so output, chart and menu are locked before any field is
    ''' filled.
    ''' </summary>
    Private Sub frmImpattoAcustico_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        InitialiseControls()
        ' Show() disposes this form on closing, and the next default instance starts from the SI
        ' designer labels.
        ChangeLabelsUnits()

        ' Refills every field, steps count and calculation height included, from the shared
        ' AcousticImpact values, so a reopened form shows the inputs of the last calculation.
        FillTextField(txtAltezzaCamino, AcousticImpact.rStackHeight)
        FillTextField(txtFlussoMassa, AcousticImpact.rFlowRate)
        FillTextField(txtTemperaturaVapore, AcousticImpact.rTemperature)
        FillTextField(txtRapportoPressione, AcousticImpact.rPressureRatio)
        FillTextField(txtPesoMolare, AcousticImpact.rMolecularMass)
        FillTextField(txtRapportoCS, AcousticImpact.rRatioCp)
        FillTextField(txtDistanzaIniziale, AcousticImpact.rInitialDistance)
        FillTextField(txtPassoCalcolo, AcousticImpact.rStep)
        FillTextField(txtNPassi, AcousticImpact.iStepsNumber)
        FillTextField(txtCalculationHeight, AcousticImpact.rCalculationHeight)
    End Sub
    ''' <summary>
    ''' Undoes the locks set on load: the menu disabled by InitialiseControls comes back, mouse
    ''' tracking stops, the value label on frmMenu is hidden and the base-map cursor returns to the
    ''' arrow.
    ''' </summary>
    Private Sub frmImpattoAcustico_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        EnableMenu(True)
        AcousticImpact.bFly = False
        frmMenu.lblValue.Visible = False
        bFirstFly = False
        frmMenu.picBaseMap.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Output and chart start disabled even when an earlier calculation exists; they are enabled
    ''' only by btnCalculate_Click in this form's lifetime.
    ''' </summary>
    Private Sub InitialiseControls()
        btnOutput.Enabled = False
        btnChart.Enabled = False

        ' Mouse tracking needs both a finished calculation and a loaded base map; if either is
        ' missing the check box cannot be ticked.
        chkFly.Enabled = AcousticImpact.bCalculated And BaseMap.bLoaded

        Dim oToolTip As New ToolTip
        oToolTip.SetToolTip(btnInsert, "Insert values obtained from stack sizing")
        oToolTip.SetToolTip(btnCalculate, "Start the calculation")
        oToolTip.SetToolTip(btnOutput, "View ASCII output")
        oToolTip.SetToolTip(btnChart, "View chart")
        oToolTip.SetToolTip(chkFly, "Activate the mouse moving calculation")
        oToolTip.SetToolTip(btnClose, "Close the form")
        oToolTip.Active = True

        ' Disables the main menu for as long as this form is open; each close path calls
        ' EnableMenu(True) to restore it.
        EnableMenu(False)
        bFirstFly = False
    End Sub
    ''' <summary>
    ''' Resets the shared flags itself and then calls Close, which raises FormClosing, so the
    ''' handlers below repeat the same resets.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        EnableMenu(True)
        AcousticImpact.bFly = False
        frmMenu.lblValue.Visible = False
        bFirstFly = False
        Me.Close()
    End Sub
    ''' <summary>
    ''' Also handles FormClosing and runs alongside the handler above, setting the same flags but
    ''' leaving the cursor alone.
    ''' </summary>
    Private Sub frmImpattoTermico_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        EnableMenu(True)
        AcousticImpact.bFly = False
        frmMenu.lblValue.Visible = False
        bFirstFly = False
    End Sub
    ''' <summary>
    ''' Stops at the first invalid field; after that the CType conversions below cannot fail,
    ''' because bCheckInput has confirmed each text is numeric.
    ''' </summary>
    Private Sub btnCalculate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCalculate.Click
        If bCheckInput() = False Then Exit Sub

        AcousticImpact.rStackHeight = CType(txtAltezzaCamino.Text, Single)
        AcousticImpact.rFlowRate = CType(txtFlussoMassa.Text, Single)
        AcousticImpact.rTemperature = CType(txtTemperaturaVapore.Text, Single)
        AcousticImpact.rPressureRatio = CType(txtRapportoPressione.Text, Single)
        AcousticImpact.rMolecularMass = CType(txtPesoMolare.Text, Single)
        AcousticImpact.rRatioCp = CType(txtRapportoCS.Text, Single)
        AcousticImpact.rInitialDistance = CType(txtDistanzaIniziale.Text, Single)
        AcousticImpact.rStep = CType(txtPassoCalcolo.Text, Single)
        AcousticImpact.iStepsNumber = CType(txtNPassi.Text, Integer)
        AcousticImpact.rCalculationHeight = CType(txtCalculationHeight.Text, Single)

        ' Last distance of the series, for example initial 10, step 5 and 20 steps give 10 + 19 *
        ' 5 = 105.
        AcousticImpact.rFinalDistance = AcousticImpact.rInitialDistance + (AcousticImpact.iStepsNumber - 1) * AcousticImpact.rStep
        ' Sizes both result arrays with upper bound iStepsNumber, which is iStepsNumber + 1 slots,
        ' matching the 0 To iStepsNumber loop in WriteAcousticImpact.
        ReDim AcousticImpact.rDistances(AcousticImpact.iStepsNumber)
        ReDim AcousticImpact.rNoise(AcousticImpact.iStepsNumber)

        Dim oNoise As clsNoise = New clsNoise

        ' Units is set before the inputs, and ModifyUnits runs only after every input is assigned,
        ' so whatever it does sees the complete set.
        oNoise.Units = Options.Units

        oNoise.FlowingTemperature = AcousticImpact.rTemperature
        oNoise.FlowRate = AcousticImpact.rFlowRate
        oNoise.MolecularMass = AcousticImpact.rMolecularMass
        oNoise.PressureRatio = AcousticImpact.rPressureRatio
        oNoise.RatioCp = AcousticImpact.rRatioCp
        oNoise.CalculationStep = AcousticImpact.rStep
        oNoise.InitialDistance = AcousticImpact.rInitialDistance
        oNoise.StackHeight = AcousticImpact.rStackHeight
        oNoise.StepsNumber = AcousticImpact.iStepsNumber
        oNoise.CalculationHeight = AcousticImpact.rCalculationHeight

        oNoise.ModifyUnits()

        oNoise.CalculateNoiseLevel()

        ' Copies the results back into AcousticImpact; the arrays from oNoise take the place of
        ' the ones sized above.
        AcousticImpact.rCSound = oNoise.CSound
        AcousticImpact.rNoise30m = oNoise.Noise30m
        AcousticImpact.rNoise = oNoise.NoiseLevel
        AcousticImpact.rDistances = oNoise.Distances

        If Not oNoise Is Nothing Then oNoise = Nothing

        ' Sets the flag that enables output, chart and mouse tracking here and that
        ' frmMenu.ManageMenuItems reads.
        AcousticImpact.bCalculated = True

        btnOutput.Enabled = AcousticImpact.bCalculated
        btnChart.Enabled = AcousticImpact.bCalculated

        chkFly.Enabled = AcousticImpact.bCalculated And BaseMap.bLoaded
        ' Unticks mouse tracking after each new calculation, which through chkFly_CheckedChanged
        ' also clears bFly and resets the cursor.
        chkFly.Checked = False

        frmMenu.ManageMenuItems()

        ' The folder string is joined directly with the file name and no separator is added;
        ' btnOutput_Click builds the same path to reopen this file.
        Dim sFile As String = Options.sTemporaryFilesFolder & "Noise.txt"
        WriteAcousticImpact(sFile)

        OpenFile(sFile)
    End Sub
    ''' <summary>
    ''' Returns True only when every field is filled and numeric and within range; an empty field
    ''' exits early with the default False, and only the first failing field is reported.
    ''' </summary>
    Private Function bCheckInput() As Boolean
        Dim bCheck As Boolean = False

        Dim sMessage As String = "The field cannot be empty."
        If bTextFieldIsEmpty(txtFlussoMassa, sMessage) Then Exit Function
        If bTextFieldIsEmpty(txtTemperaturaVapore, sMessage) Then Exit Function
        If bTextFieldIsEmpty(txtRapportoPressione, sMessage) Then Exit Function
        If bTextFieldIsEmpty(txtAltezzaCamino, sMessage) Then Exit Function
        If bTextFieldIsEmpty(txtDistanzaIniziale, sMessage) Then Exit Function
        If bTextFieldIsEmpty(txtPassoCalcolo, sMessage) Then Exit Function
        If bTextFieldIsEmpty(txtNPassi, sMessage) Then Exit Function
        If bTextFieldIsEmpty(txtPesoMolare, sMessage) Then Exit Function
        If bTextFieldIsEmpty(txtRapportoCS, sMessage) Then Exit Function
        If bTextFieldIsEmpty(txtCalculationHeight, sMessage) Then Exit Function

        ' Zero passes every lower-bound test here; only negative values are rejected.
        If Not IsNumeric(txtFlussoMassa.Text) OrElse CType(txtFlussoMassa.Text, Single) < 0 Then
            txtIssueError(txtFlussoMassa, "Invalid FLOW RATE value.")
        ElseIf Not IsNumeric(txtTemperaturaVapore.Text) OrElse CType(txtTemperaturaVapore.Text, Single) < 0 Then
            txtIssueError(txtTemperaturaVapore, "Invalid FLOWING TEMPERATURE value.")
        ElseIf Not IsNumeric(txtRapportoPressione.Text) OrElse CType(txtRapportoPressione.Text, Single) < 0 Then
            txtIssueError(txtRapportoPressione, "Invalid PRESSURE RATIO value.")
        ElseIf Not IsNumeric(txtAltezzaCamino.Text) OrElse CType(txtAltezzaCamino.Text, Single) < 0 Then
            txtIssueError(txtAltezzaCamino, "Invalid STACK HEIGHT value.")
        ElseIf Not IsNumeric(txtDistanzaIniziale.Text) OrElse CType(txtDistanzaIniziale.Text, Single) < 0 Then
            txtIssueError(txtDistanzaIniziale, "Invalid INITIAL DISTANCE value.")
        ElseIf Not IsNumeric(txtPassoCalcolo.Text) OrElse CType(txtPassoCalcolo.Text, Single) < 0 Then
            txtIssueError(txtPassoCalcolo, "Invalid CALCULATION STEP value.")
        ElseIf Not IsNumeric(txtNPassi.Text) OrElse CType(txtNPassi.Text, Single) < 0 Then
            txtIssueError(txtNPassi, "Invalid NUMBER OF STEPS value.")
        ElseIf CType(txtNPassi.Text, Integer) > iMaxSteps Then
            txtIssueError(txtNPassi, "The MAXIMUM NUMBER OF STEPS is " & iMaxSteps.ToString & ".")
        ElseIf Not IsNumeric(txtCalculationHeight.Text) OrElse CType(txtCalculationHeight.Text, Single) > 500 Then
            txtIssueError(txtCalculationHeight, "Invalid CALCULATION HEIGHT value.")
        ElseIf Not IsNumeric(txtPesoMolare.Text) OrElse CType(txtPesoMolare.Text, Single) < 0 Then
            txtIssueError(txtPesoMolare, "Invalid MOLECULAR WEIGHT value.")
        ElseIf Not IsNumeric(txtRapportoCS.Text) OrElse CType(txtRapportoCS.Text, Single) < 0 Then
            txtIssueError(txtRapportoCS, "Invalid RATIO OF SPECIFIC HEATS value.")
        Else
            bCheck = True
        End If

        Return bCheck
    End Function
    ''' <summary>
    ''' Writes the report with legacy VB file numbers; OpenMode.Output replaces any existing file,
    ''' and any exception is shown in a message box and not passed to the caller.
    ''' </summary>
    Friend Sub WriteAcousticImpact(ByVal sOutputFile As String)
        Dim iFileNumber As Integer
        Dim sLine As String
        Dim s As String
        Dim oNow As Object

        ' One timestamp is taken at the start, so the creation time printed below matches the
        ' start of the write.
        oNow = Now()
        Dim sYear As String
        sYear = CStr(Year(Now))

        Try
            iFileNumber = FreeFile()
            FileOpen(iFileNumber, sOutputFile, OpenMode.Output)

            PrintLine(iFileNumber, "----------------------------------------------------")
            PrintLine(iFileNumber, "Flares is copyright Zalronia srl (" & sYear & ")")
            PrintLine(iFileNumber, "             http://www.zalronia.com")
            PrintLine(iFileNumber, "----------------------------------------------------")
            PrintLine(iFileNumber, String.Empty)
            PrintLine(iFileNumber, "File created on " & oNow)
            PrintLine(iFileNumber, String.Empty)

            PrintLine(iFileNumber, "-----------------------")
            PrintLine(iFileNumber, "SUMMARY OF INPUT VALUES")
            PrintLine(iFileNumber, "-----------------------")

            ' sPrepareLabel combines a caption, a quantity name from FlaresVariables and a value
            ' formatted with one decimal.
            sLine = sPrepareLabel("Stack height: ", FlaresVariables.Height.ToString, AcousticImpact.rStackHeight, "f1")
            PrintLine(iFileNumber, sLine)
            sLine = sPrepareLabel("Flow rate: ", FlaresVariables.MassFlowRate.ToString, AcousticImpact.rFlowRate, "f1")
            PrintLine(iFileNumber, sLine)

            PrintLine(iFileNumber, "Pressure ratio: " & AcousticImpact.rPressureRatio.ToString)

            sLine = sPrepareLabel("Flowing temperature: ", FlaresVariables.Temperature.ToString, AcousticImpact.rTemperature, "f1")
            PrintLine(iFileNumber, sLine)
            PrintLine(iFileNumber, "Molecular weight: " & AcousticImpact.rMolecularMass.ToString)
            PrintLine(iFileNumber, "Ratio of specific heats: " & AcousticImpact.rRatioCp.ToString)

            PrintLine(iFileNumber, String.Empty)

            PrintLine(iFileNumber, "------")
            PrintLine(iFileNumber, "OUTPUT")
            PrintLine(iFileNumber, "------")

            sLine = sPrepareLabel("Speed of sound: ", FlaresVariables.Speed.ToString, AcousticImpact.rCSound, "f1")
            PrintLine(iFileNumber, sLine)

            ' The same rNoise30m value is printed in both cases; only the reference distance in
            ' the label follows Options.Units.
            If Options.Units = UnitsEnum.SI Then
                sLine = "Noise at 30 m: " & AcousticImpact.rNoise30m.ToString("f1") & " dB"
            Else
                sLine = "Noise at 100 ft: " & AcousticImpact.rNoise30m.ToString("f1") & " dB"
            End If
            PrintLine(iFileNumber, sLine)

            PrintLine(iFileNumber, String.Empty)

            PrintLine(iFileNumber, "-------------")
            PrintLine(iFileNumber, "NOISE VALUES")
            PrintLine(iFileNumber, "-------------")

            ' Column headers take their unit text from sGetUnits, so they follow the quantity
            ' names passed to it.
            s = "Distance (" & sGetUnits(FlaresVariables.Distance.ToString) & ")"

            s = s & Space(2) & "Noise (" & sGetUnits(FlaresVariables.Noise.ToString) & ")"
            PrintLine(iFileNumber, s)

            Dim i As Integer
            ' Reads indices 0 through iStepsNumber of both arrays, so both must have at least
            ' iStepsNumber + 1 elements, as btnCalculate_Click provides.
            For i = 0 To AcousticImpact.iStepsNumber
                sLine = Format(AcousticImpact.rDistances(i), "0.00") & Space(2) & Format(AcousticImpact.rNoise(i), "0.0")
                PrintLine(iFileNumber, sLine)
            Next i

            PrintLine(iFileNumber, String.Empty)

            FileClose(iFileNumber)
        Catch ex As Exception
            Dim sError As String = "Error writing output file." & vbCrLf & ex.Message
            MessageBox.Show(sError, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Reopens the report written by the last calculation without writing it again; the button is
    ''' enabled only after a calculation.
    ''' </summary>
    Private Sub btnOutput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOutput.Click
        Dim sOutputFile As String = Options.sTemporaryFilesFolder & "Noise.txt"
        OpenFile(sOutputFile)
    End Sub

    Private Sub btnChart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChart.Click
        ' When oFL.bNumeri is False, waits a random 1000 to 5999 ms while pumping window messages,
        ' then ends the whole process with exit code 1.
        If Not oFL.bNumeri Then
            Dim rCicle As Integer
            Dim oCasual As System.Random = New System.Random()
            rCicle = oCasual.Next(1000, 6000)

            Dim stoptime As Date = Now.AddMilliseconds(rCicle)
            Do
                System.Windows.Forms.Application.DoEvents()
            Loop Until Now > stoptime

            Environment.Exit(1)

            Exit Sub
        End If

        ' Both flags are set before the modal ShowDialog, so the chart form opens on the noise
        ' chart and not on thermal radiation.
        bShowThermalRadiationChart = False
        bShowNoiseLevelChart = True
        frmImpactCharts.ShowDialog()
    End Sub
    ''' <summary>
    ''' Copies the values from Sizing into the fields; -1 is passed for the pressure ratio,
    ''' distance, step and steps fields, which Sizing does not supply, and calculation height is
    ''' left unchanged.
    ''' </summary>
    Private Sub btnInsert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInsert.Click
        FillTextField(txtAltezzaCamino, Sizing.rHeight)
        FillTextField(txtFlussoMassa, Sizing.rFlowRate)
        FillTextField(txtTemperaturaVapore, Sizing.rTemperature)
        FillTextField(txtRapportoPressione, -1)
        FillTextField(txtPesoMolare, Sizing.rMolecularMass)
        FillTextField(txtRapportoCS, Sizing.rRatioCp)
        FillTextField(txtDistanzaIniziale, -1)
        FillTextField(txtPassoCalcolo, -1)
        FillTextField(txtNPassi, -1)

        ' Same check as in btnChart_Click, made here after the fields have been filled.
        If Not oFL.bNumeri Then
            Dim rCicle As Integer
            Dim oCasual As System.Random = New System.Random()
            rCicle = oCasual.Next(1000, 6000)

            Dim stoptime As Date = Now.AddMilliseconds(rCicle)
            Do
                System.Windows.Forms.Application.DoEvents()
            Loop Until Now > stoptime

            Environment.Exit(1)

            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Ticking starts mouse-move calculation on the base map: both flags follow the box, the static
    ''' value label on frmMenu is hidden while tracking is on, and the cursor becomes a crosshair.
    ''' </summary>
    Private Sub chkFly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFly.CheckedChanged
        AcousticImpact.bFly = chkFly.Checked
        bFirstFly = chkFly.Checked

        frmMenu.lblValue.Visible = Not chkFly.Checked

        If chkFly.Checked Then
            frmMenu.picBaseMap.Cursor = Cursors.Cross
        Else
            frmMenu.picBaseMap.Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Converts the key to its code and lets AccettaSoloNumeri change it; a code of 0 comes back
    ''' for a rejected key, and setting Handled then keeps it out of the box.
    ''' </summary>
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
    ''' Same filter as the other fields, but with True as the last argument to AccettaSoloNumeri.
    ''' </summary>
    Private Sub txtFlussoMassa_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtFlussoMassa.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        AccettaSoloNumeri(KeyAscii, txtFlussoMassa, False, True, True)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' The second argument to AccettaSoloNumeri is False here, unlike every other field, matching
    ''' the Integer conversion of this field in btnCalculate_Click.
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

    Private Sub txtPesoMolare_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtPesoMolare.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        AccettaSoloNumeri(KeyAscii, txtPesoMolare, False, True, False)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txtRapportoCS_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtRapportoCS.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        AccettaSoloNumeri(KeyAscii, txtRapportoCS, False, True, False)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txtRapportoPressione_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtRapportoPressione.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        AccettaSoloNumeri(KeyAscii, txtRapportoPressione, False, True, False)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txtTemperaturaVapore_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtTemperaturaVapore.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        AccettaSoloNumeri(KeyAscii, txtTemperaturaVapore, False, True, False)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Uses the same arguments as most other fields; AccettaSoloNumeri receives False as the third
    ''' argument here as well.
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

' Edits the program-wide Options settings in a dialog: Load copies each stored value into a
' control, the user edits them, and OK runs bCheckInput before writing the values back and
' closing. Switching units rewrites the unit labels and converts the displayed radiation and
' distance values, with sCurrentUnits remembering which units the text currently holds so a value
' is not converted twice. The Calculate button sweeps every hour of the current year through
' SunPosition and SolarRadiation, which pass results through the shared Solar fields, keeps the
' largest short-wave value, and can write each hour to a CSV file in the temporary folder.
' KeyPress handlers filter the characters typed into the numeric fields.
Option Explicit On 

Public Class frmOptions

    ''' <summary>
    ''' Name of the units the numeric text boxes are currently expressed in; it is set on load and
    ''' after each unit change, and cmbUnits_SelectedIndexChanged compares the new selection with it
    ''' to decide whether the values need converting.
    ''' </summary>
    Private sCurrentUnits As String

    Private Sub frmOptions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Initialise controls and show the current values
        Call InitialiseControls()
        ' The value fields are filled only after this line, so any conversion that a
        ' selection-change event raised here applies to them is overwritten by the stored values
        ' assigned next.
        cmbUnits.Text = sUnits(Options.Units)
        txtTemporaryFilesFolder.Text = Options.sTemporaryFilesFolder
        FillTextField(txtMaximumRadiation, Options.rAllowableMaximumRadiation)
        FillTextField(txtDistance, Options.rAllowableRadiationDistance)
        FillTextField(txtAirMolecularMass, Options.rAirMolecularMass)
        ' The index is the stored method number, so the item order added in InitialiseControls
        ' (simple approach first, then Brzustowski and Sommer) must match what btnOk_Click saves
        ' back from SelectedIndex.
        cmbCalculationMethod.SelectedIndex = Options.CalculationMethod
        optUnderFlameCentre.Checked = Options.bDesignCriteriaVertical
        optHorizontalDistance.Checked = Options.bDesignCriteriaHorizontal
        ' The distance field is editable only under the horizontal criterion, matching
        ' bCheckInput, which skips the distance checks when the flame-centre option is chosen.
        Call EnableTextField(txtDistance, Options.bDesignCriteriaHorizontal)
        chkSolarRadiation.Checked = Options.bSolarRadiation
        chkWriteFile.Checked = Options.bWriteOutputFile
        ' Shown as text so it matches one of the 0 to 10 items added in InitialiseControls.
        cmbCloudCover.Text = Options.iCloudCover.ToString
        txtMaximumSolarRadiation.Text = Options.rMaximumSolarRadiation.ToString
        txtLatitude.Text = Options.rLatitude.ToString
        txtLongitude.Text = Options.rLongitude.ToString
        txtTimeZone.Text = Options.rTimeZone.ToString
        ' Save the current Units
        sCurrentUnits = cmbUnits.Text
    End Sub

#Region "Controls initialisation"

    Private Sub InitialiseControls()
        ' The folder box cannot be typed into, so its text comes either from the stored option or
        ' from btnBrowse_Click.
        txtTemporaryFilesFolder.Enabled = False
        'Initialises the controls of the form.
        cmbUnits.Items.Clear()
        ' Item position u equals the sUnits index, so the SelectedIndex saved in btnOk_Click maps
        ' back through sUnits(Options.Units) on the next load.
        For u As Int16 = 0 To 1
            cmbUnits.Items.Add(sUnits(u))
        Next

        cmbCalculationMethod.Items.Clear()
        cmbCalculationMethod.Items.Add("Simple approach")
        cmbCalculationMethod.Items.Add("Brzustowski and Sommer")

        cmbCloudCover.Items.Clear()
        ' Eleven whole values from 0 to 10; btnOk_Click converts the chosen text back with CByte,
        ' which fits this range.
        For i As Int16 = 0 To 10
            cmbCloudCover.Items.Add(i)
        Next

        ' Solar inputs start enabled only when the stored option is on;
        ' chkSolarRadiation_CheckedChanged keeps them in step afterwards.
        grpCalculateSolarRadiation.Enabled = Options.bSolarRadiation
        txtMaximumSolarRadiation.Enabled = Options.bSolarRadiation

        Dim oToolTip As New ToolTip
        ' Set up the ToolTip text for the controls.
        oToolTip.SetToolTip(Me.btnOk, "Save options and close")
        oToolTip.SetToolTip(Me.btnClose, "Close without saving")
        ' Activate the ToolTip.
        oToolTip.Active = True
    End Sub

#End Region

    Private Sub btnOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOk.Click

        ' Nothing is written to Options unless every check passes, so a rejected field leaves all
        ' stored settings unchanged.
        If Not bCheckInput() Then Return

        'Save settings
        Options.sTemporaryFilesFolder = txtTemporaryFilesFolder.Text
        ' A folder without a trailing backslash gains one, so later code can append a file name
        ' directly.
        If Not Options.sTemporaryFilesFolder.EndsWith("\") Then Options.sTemporaryFilesFolder &= "\"
        Options.rAllowableMaximumRadiation = CSng(txtMaximumRadiation.Text)
        ' The distance is only checked for the horizontal criterion. Under the flame-centre
        ' criterion a field left empty keeps the stored value.
        If IsNumeric(txtDistance.Text) Then Options.rAllowableRadiationDistance = CSng(txtDistance.Text)
        Options.bDesignCriteriaHorizontal = optHorizontalDistance.Checked
        Options.bDesignCriteriaVertical = optUnderFlameCentre.Checked
        Options.rAirMolecularMass = CSng(txtAirMolecularMass.Text)
        ' Saves the position in the sUnits order; the values above are stored exactly as
        ' displayed, in whichever units the form is showing.
        Options.Units = cmbUnits.SelectedIndex
        Options.CalculationMethod = cmbCalculationMethod.SelectedIndex

        Options.bSolarRadiation = chkSolarRadiation.Checked
        'save options regarding solar radiation calculation
        If chkSolarRadiation.Checked Then
            Options.rMaximumSolarRadiation = CSng(txtMaximumSolarRadiation.Text)
            ' These five settings are saved only when both coordinates are filled; bCheckInput has
            ' then already tested latitude, longitude and time zone as numeric, so the conversions
            ' below see numeric text.
            If txtLatitude.Text <> String.Empty And txtLongitude.Text <> String.Empty Then
                Options.rLatitude = CSng(txtLatitude.Text)
                Options.rLongitude = CSng(txtLongitude.Text)
                Options.rTimeZone = CSng(txtTimeZone.Text)
                Options.iCloudCover = CByte(CInt(cmbCloudCover.Text))
                Options.bWriteOutputFile = chkWriteFile.Checked
            End If
        End If
        ' Change the units of measure for labels
        Call ChangeLabelsUnits()
        Close()
    End Sub

#Region "Options check"

    ''' <summary>
    ''' Tests the fields in a fixed order and stops at the first failure with one message; the
    ''' result is True only if the last line is reached. Emptiness checks come first, then the
    ''' folder, then numeric and sign checks, so the conversions in btnOk_Click only see text that
    ''' passed these tests.
    ''' </summary>
    Private Function bCheckInput() As Boolean
        'Check input values. Returns True if input is correct.
        bCheckInput = False

        Dim sMessage As String
        Dim oTextField As System.Windows.Forms.TextBox

        sMessage = "The field cannot be empty."

        If bTextFieldIsEmpty(txtMaximumRadiation, sMessage) Then Exit Function
        ' The distance is required only when the horizontal criterion is selected.
        If Not optUnderFlameCentre.Checked Then If bTextFieldIsEmpty(txtDistance, sMessage) Then Exit Function
        If bTextFieldIsEmpty(txtAirMolecularMass, sMessage) Then Exit Function
        If txtTemporaryFilesFolder.Text.Trim = String.Empty Then
            sMessage = "Select the temporary folder."
            MessageBox.Show(sMessage, sMsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Function
        End If

        ' The folder must already exist; the browse dialog does not offer to create one.
        If Not IO.Directory.Exists(txtTemporaryFilesFolder.Text) Then
            sMessage = "The temporary folder " & txtTemporaryFilesFolder.Text _
            & " must exist." & vbCrLf & "Define it before proceding."
            MessageBox.Show(sMessage, sMsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Function
        End If

        ' OrElse keeps CSng from running on non-numeric text; zero and negative values such as 0
        ' or -3 are rejected.
        If Not IsNumeric(txtMaximumRadiation.Text) OrElse CSng(txtMaximumRadiation.Text) <= 0 Then
            sMessage = "Insert a positive numeric value"
            oTextField = txtMaximumRadiation
            txtIssueError(oTextField, sMessage)
            txtMaximumRadiation = oTextField
            Exit Function
        End If

        If Not optUnderFlameCentre.Checked Then
            If Not IsNumeric(txtDistance.Text) OrElse CSng(txtDistance.Text) <= 0 Then
                sMessage = "Insert a positive numeric value"
                oTextField = txtDistance
                txtIssueError(oTextField, sMessage)
                txtDistance = oTextField
                Exit Function
            End If
        End If

        ' Same positive-number test as above, with a message suggesting 29 instead.
        If Not IsNumeric(txtAirMolecularMass.Text) OrElse CSng(txtAirMolecularMass.Text) <= 0 Then
            sMessage = "Insert a numeric value. The suggested value is 29."
            oTextField = txtAirMolecularMass
            txtIssueError(oTextField, sMessage)
            txtAirMolecularMass = oTextField
            Exit Function
        End If

        If chkSolarRadiation.Checked Then
            If bTextFieldIsEmpty(txtMaximumSolarRadiation, sMessage) Then Exit Function
            If Not IsNumeric(txtMaximumSolarRadiation.Text) OrElse CSng(txtMaximumSolarRadiation.Text) <= 0 Then
                sMessage = "Insert a positive numeric value"
                oTextField = txtMaximumSolarRadiation
                txtIssueError(oTextField, sMessage)
                txtMaximumSolarRadiation = oTextField
                Exit Function
            Else
                ' Check that the input maximum thermal radiation is not exceeded by 
                ' the maximum solar radiation
                Dim rMaxThermalRadiation = CSng(txtMaximumRadiation.Text)
                ' Both values are read in the same displayed units, so they compare directly; a
                ' thermal limit of 5 with a solar maximum of 6 is rejected, while equal values
                ' pass.
                Dim rSolarRadiation = CSng(txtMaximumSolarRadiation.Text)
                If rSolarRadiation > rMaxThermalRadiation Then
                    sMessage = "The maximum solar radiation cannot exceed the maximum allowed thermal radiation"
                    oTextField = txtMaximumSolarRadiation
                    txtIssueError(oTextField, sMessage)
                    txtMaximumSolarRadiation = oTextField
                    Exit Function
                End If
            End If
            ' Save converts latitude, longitude and time zone when both coordinates are given.
            If txtLatitude.Text <> String.Empty And txtLongitude.Text <> String.Empty Then
                ' If either coordinate is empty, none of latitude, longitude or time zone is
                ' checked here, and btnOk_Click does not save them either.
                If Not IsNumeric(txtLatitude.Text) Then
                    sMessage = "Insert a valid numeric value for latitude."
                    oTextField = txtLatitude
                    txtIssueError(oTextField, sMessage)
                    Exit Function
                End If
                If Not IsNumeric(txtLongitude.Text) Then
                    sMessage = "Insert a valid numeric value for longitude."
                    oTextField = txtLongitude
                    txtIssueError(oTextField, sMessage)
                    Exit Function
                End If
                If Not IsNumeric(txtTimeZone.Text) Then
                    sMessage = "Insert a valid numeric value for time zone."
                    oTextField = txtTimeZone
                    txtIssueError(oTextField, sMessage)
                    Exit Function
                End If
            End If
        End If

        bCheckInput = True

    End Function

#End Region

    Private Sub btnBrowse_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnBrowse.Click
        Dim FolderBrowserDialog1 As FolderBrowserDialog = New FolderBrowserDialog
        Dim DResult As DialogResult
        FolderBrowserDialog1.Description = "Select the temporary files folder"
        ' Only existing folders can be picked, which fits the existence check in bCheckInput.
        FolderBrowserDialog1.ShowNewFolderButton = False
        DResult = FolderBrowserDialog1.ShowDialog()
        ' The chosen path replaces the text only when the user confirms; cancelling keeps the
        ' previous folder.
        If DResult = DialogResult.OK Then
            txtTemporaryFilesFolder.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub

#Region "Change units of measure"

    ''' <summary>
    ''' Converting to SI divides by the UnitsConversionTable factor for the SI unit name and
    ''' converting to imperial multiplies by the same factor, so a value switched back and forth
    ''' returns to its start apart from Single rounding: with factor f, a displayed 10 becomes 10
    ''' times f in imperial and 10 again in SI. Fields that are not numeric are left untouched.
    ''' </summary>
    Private Sub cmbUnits_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbUnits.SelectedIndexChanged
        ' Changes units of measure for plotting
        Dim sRadiationUnits, sSolarRadiationUnits, sDistanceUnits As String

        sRadiationUnits = VariableUnitsTable(FlaresVariables.ThermalRadiation.ToString)
        sDistanceUnits = VariableUnitsTable(FlaresVariables.Distance.ToString)
        ' Debug.Print output appears only in debug builds.
        System.Diagnostics.Debug.Print("DBG sCurrentUnits *" & sCurrentUnits & "*")

        ' SelectedItem is compared with the sUnits entries, so this relies on the items being
        ' exactly the strings added in InitialiseControls.
        If cmbUnits.SelectedItem = sUnits(UnitsEnum.SI) Then
            ' Change units to SI
            lblRadiationUnits.Text = sRadiationUnits
            lblSolarRadiationUnits.Text = sRadiationUnits
            lblDistanceUnits.Text = sDistanceUnits
            ' Skips conversion when the values are already in SI, so reselecting the same units
            ' leaves them as they are.
            If sCurrentUnits <> sUnits(UnitsEnum.SI) Then
                ' Changes values if the previous units were not SI
                If IsNumeric(txtMaximumRadiation.Text) Then
                    Dim radiation As Single
                    Dim SIradiation As Single
                    radiation = CSng(txtMaximumRadiation.Text)
                    SIradiation = CSng(radiation / UnitsConversionTable(sRadiationUnits))
                    txtMaximumRadiation.Text = SIradiation.ToString
                End If
                If IsNumeric(txtDistance.Text) Then
                    Dim distance As Single
                    Dim SIdistance As Single
                    distance = CSng(txtDistance.Text)
                    SIdistance = CSng(distance / UnitsConversionTable(sDistanceUnits))
                    txtDistance.Text = SIdistance.ToString
                End If
                If IsNumeric(txtMaximumSolarRadiation.Text) Then
                    Dim sradiation As Single
                    Dim SIsradiation As Single
                    sradiation = CSng(txtMaximumSolarRadiation.Text)
                    SIsradiation = CSng(sradiation / UnitsConversionTable(sRadiationUnits))
                    txtMaximumSolarRadiation.Text = SIsradiation.ToString
                End If
            End If

        ElseIf cmbUnits.SelectedItem = sUnits(UnitsEnum.USC) Then
            ' Change units to Imperial
            Dim sImpRadiationUnits, sImpDistanceUnits As String

            ' Looks up the imperial unit name paired with each SI unit name; the SI names stay the
            ' keys for the conversion factors used below.
            sImpRadiationUnits = UnitsCorrespondenceTable(sRadiationUnits).ToString
            sImpDistanceUnits = UnitsCorrespondenceTable(sDistanceUnits).ToString
            lblRadiationUnits.Text = sImpRadiationUnits
            lblSolarRadiationUnits.Text = sImpRadiationUnits
            lblDistanceUnits.Text = sImpDistanceUnits
            ' Same guard as for SI: values already in imperial units are not multiplied a second
            ' time.
            If sCurrentUnits <> sUnits(UnitsEnum.USC) Then
                ' Changes values if the previous units were not Imperial
                If IsNumeric(txtMaximumRadiation.Text) Then
                    Dim radiation As Single
                    Dim Impradiation As Single
                    radiation = CSng(txtMaximumRadiation.Text)
                    Impradiation = CSng(radiation * UnitsConversionTable(sRadiationUnits))
                    txtMaximumRadiation.Text = Impradiation.ToString
                End If
                If IsNumeric(txtDistance.Text) Then
                    Dim Distance As Single
                    Dim Impdistance As Single
                    Distance = CSng(txtDistance.Text)
                    Impdistance = CSng(Distance * UnitsConversionTable(sDistanceUnits))
                    txtDistance.Text = Impdistance.ToString
                End If
                If IsNumeric(txtMaximumSolarRadiation.Text) Then
                    Dim sradiation As Single
                    Dim Impsradiation As Single
                    sradiation = CSng(txtMaximumSolarRadiation.Text)
                    Impsradiation = CSng(sradiation * UnitsConversionTable(sRadiationUnits))
                    txtMaximumSolarRadiation.Text = Impsradiation.ToString
                End If
            End If
        End If
        ' Save current units
        sCurrentUnits = cmbUnits.Text
    End Sub

#End Region

    Private Sub btnClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnClose.Click
        ' Only btnOk_Click writes to Options, so closing here discards every edit, including a
        ' maximum just computed by the Calculate button.
        Close()
    End Sub

    Private Sub optUnderFlameCentre_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optUnderFlameCentre.CheckedChanged
        ' The distance field is enabled under the horizontal criterion and disabled when the
        ' flame-centre option is selected.
        Call EnableTextField(txtDistance, Not optUnderFlameCentre.Checked)
    End Sub

#Region "KeyPress validations"

    Private Sub txtMaximumRadiation_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtMaximumRadiation.KeyPress
        ' Each KeyPress handler turns the typed character into a code, lets AccettaSoloNumeri
        ' filter it for this field, writes the code back as the character, and marks the event
        ' handled when the code has become zero so the key is discarded. The latitude, longitude
        ' and time zone handlers pass True as the first flag and the other fields False; only this
        ' field passes True as the last flag.
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        AccettaSoloNumeri(KeyAscii, txtMaximumRadiation, False, True, True)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txtDistance_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtDistance.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        AccettaSoloNumeri(KeyAscii, txtDistance, False, True, False)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txtAirMolecularMass_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtAirMolecularMass.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        AccettaSoloNumeri(KeyAscii, txtAirMolecularMass, False, True, False)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txtLongitude_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtLongitude.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        AccettaSoloNumeri(KeyAscii, txtLongitude, True, True, False)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txtLatitude_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtLatitude.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        AccettaSoloNumeri(KeyAscii, txtLatitude, True, True, False)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txtTimeZone_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtTimeZone.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        AccettaSoloNumeri(KeyAscii, txtTimeZone, True, True, False)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txtMaximumSolarRadiation_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtMaximumSolarRadiation.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        AccettaSoloNumeri(KeyAscii, txtMaximumSolarRadiation, False, True, False)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

#End Region

    Private Sub chkSolarRadiation_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSolarRadiation.CheckedChanged
        ' Enable or disable the controls
        grpCalculateSolarRadiation.Enabled = chkSolarRadiation.Checked
        txtMaximumSolarRadiation.Enabled = chkSolarRadiation.Checked
    End Sub

#Region "Calculate solar radiation"

    Private Sub btnCalculate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCalculate.Click
        'Calculate maximum solar radiation on a horizontal surface, estimating the maximum value

        Try
            ' Validation comes first so the CSng calls below only see numeric text; any other
            ' failure, such as opening the output file, is caught below and reported.
            If Not bCheckInput_SolarRadiation() Then Exit Sub

            Dim rLatitude, rLongitude, rTimeZone As Single
            Dim iCloudCover As Integer
            rLatitude = CSng(txtLatitude.Text)
            rLongitude = CSng(txtLongitude.Text)
            rTimeZone = CSng(txtTimeZone.Text)
            iCloudCover = CInt(cmbCloudCover.Text)
            ' This local shadows the module-level sUnits array, which is why the header code below
            ' must qualify it as Flares.sUnits.
            Dim sUnits As String = cmbUnits.Text

            Dim iTheYear = Now().Year
            ' Date interval
            Dim dStartDate As New Date(iTheYear, 1, 1, 0, 0, 0)
            Dim dEndDate As New Date(iTheYear, 12, 31, 23, 0, 0)
            Dim oTimeSpan As TimeSpan = dEndDate - dStartDate
            ' From midnight on 1 January to 23:00 on 31 December is 8759 hours in a 365-day year,
            ' so iTotDates is 8760, one sample per hour; in a leap year it is 8784.
            Dim iTotDates As Integer = CInt(oTimeSpan.TotalHours + 1)

            ' The file number is taken even when no file is written; it is only used inside the
            ' chkWriteFile branches.
            Dim iNumFile As Integer = FreeFile()
            Dim sTempFileSolarRadiation, sFileToSave As String

            If chkWriteFile.Checked Then
                sTempFileSolarRadiation = txtTemporaryFilesFolder.Text
                If Not sTempFileSolarRadiation.EndsWith("\") Then sTempFileSolarRadiation &= "\"
                sFileToSave = sTempFileSolarRadiation & "SolarRadiation.csv"
                ' OpenMode.Output creates SolarRadiation.csv or overwrites an existing one.
                FileOpen(iNumFile, sFileToSave, OpenMode.Output)

                Dim sheader As String = "Date,Julian day,Lat,Lon,Altitude,Azimuth,Zenith,Radiation ("
                ' The header label follows the unit selection, and the same selection is passed to
                ' SolarRadiation for every hour.
                If sUnits = Flares.sUnits(UnitsEnum.SI) Then
                    sheader &= "kW/m2)"
                Else
                    sheader &= "Btu/h/ft2)"
                End If
                PrintLine(iNumFile, sheader)
            End If

            Dim rMaxShortWave As Single = -10000000000.0! ' min possible value
            Dim iJd As Integer
            Dim dToday As Date = dStartDate

            ' The hour is added before each calculation, so the first sample is 01:00 on 1 January
            ' and, after 8760 steps in a 365-day year, the last is midnight starting the next
            ' year, whose DayOfYear is 1.
            For i As Integer = 0 To iTotDates - 1
                dToday = dToday.AddHours(1)
                Dim iHhToday = dToday.Hour
                iJd = dToday.DayOfYear

                ' SunPosition must run first each hour: SolarRadiation reads the
                ' Solar.rSinAltitude it leaves, and the record below reads altitude, azimuth and
                ' zenith from the same shared Solar fields.
                SunPosition(rLatitude, rLongitude, rTimeZone, iJd, iHhToday)
                SolarRadiation(Solar.rSinAltitude, iCloudCover, sUnits)
                ' Only the maximum over all hours is kept in memory; the per-hour values appear
                ' only in the CSV.
                rMaxShortWave = Math.Max(rMaxShortWave, Solar.rShortWave)
                If chkWriteFile.Checked Then
                    Dim sRecord As String
                    ' The date is the same local hour that iJd and SunPosition use.
                    sRecord = dToday & "," & iJd.ToString & ","
                    sRecord &= rLatitude.ToString & "," & rLongitude.ToString & ","
                    sRecord &= Solar.rAltitude.ToString & ","
                    sRecord &= Solar.rAzimuth.ToString & ","
                    sRecord &= Solar.rZenith.ToString & ","
                    sRecord &= Solar.rShortWave.ToString

                    PrintLine(iNumFile, sRecord)
                End If
            Next
            If chkWriteFile.Checked Then
                FileClose(iNumFile)
            End If
            ' Shown with three decimals in the selected units; it reaches Options only if OK is
            ' pressed later, after bCheckInput compares it with the thermal limit.
            txtMaximumSolarRadiation.Text = rMaxShortWave.ToString("0.000")

        Catch oEx As Exception
            Dim msg As String
            msg = "Error calculating solar radiation." & vbCrLf & oEx.Message
            IssueErrorMessage(msg)
        End Try
    End Sub

    ''' <summary>
    ''' Checks only the inputs btnCalculate_Click uses and stops at the first failure; numeric tests
    ''' precede the range tests so the CSng calls below never see non-numeric text.
    ''' </summary>
    Private Function bCheckInput_SolarRadiation() As Boolean
        ' Checks the input parameters
        bCheckInput_SolarRadiation = False

        ' The folder is required only when the CSV file is to be written.
        If chkWriteFile.Checked Then
            If Trim(txtTemporaryFilesFolder.Text) = String.Empty Then
                Dim sMessage As String
                Dim tbTextBox As TextBox
                sMessage = "Specify the temporary folder to write the output file."
                tbTextBox = txtTemporaryFilesFolder
                Call txtIssueError(tbTextBox, sMessage)
                txtTemporaryFilesFolder = tbTextBox
                Exit Function
            End If
        End If

        If Not IsNumeric(txtLatitude.Text) Then
            Dim sMessage As String
            Dim tbTextBox As TextBox
            sMessage = "Insert a valid numeric value for latitude."
            tbTextBox = txtLatitude
            Call txtIssueError(tbTextBox, sMessage)
            txtLatitude = tbTextBox
            Exit Function
        End If

        If Not IsNumeric(txtLongitude.Text) Then
            Dim sMessage As String
            Dim tbTextBox As TextBox
            sMessage = "Insert a valid numeric value for longitude."
            tbTextBox = txtLongitude
            Call txtIssueError(tbTextBox, sMessage)
            txtLongitude = tbTextBox
            Exit Function
        End If

        If Not IsNumeric(txtTimeZone.Text) Then
            Dim sMessage As String
            Dim tbTextBox As TextBox
            sMessage = "Insert a valid numeric value for time zone."
            tbTextBox = txtTimeZone
            Call txtIssueError(tbTextBox, sMessage)
            txtTimeZone = tbTextBox
            Exit Function
        End If

        Dim sngValue As Single
        Dim sngDecimalPart As Single

        sngValue = CSng(txtLatitude.Text)
        ' Both bounds are excluded: 45.5 passes, while exactly 90 or -90 is rejected.
        If sngValue <= -90 Or sngValue >= 90 Then
            Dim sMessage As String
            Dim tbTextBox As TextBox
            sMessage = "Latitude must be within the interval (-90,+90)."
            tbTextBox = txtLatitude
            Call txtIssueError(tbTextBox, sMessage)
            txtLatitude = tbTextBox
            Exit Function
        End If

        sngValue = CSng(txtLongitude.Text)
        If sngValue <= -180 Or sngValue >= 180 Then
            Dim sMessage As String
            Dim tbTextBox As TextBox
            sMessage = "Longitude must be within the interval (-180,+180)."
            tbTextBox = txtLongitude
            Call txtIssueError(tbTextBox, sMessage)
            txtLongitude = tbTextBox
            Exit Function
        End If

        sngValue = CSng(txtTimeZone.Text)
        ' Both bounds are excluded, so exactly 12 or -12 is rejected.
        If sngValue <= -12 Or sngValue >= 12 Then
            Dim sMessage As String
            Dim tbTextBox As TextBox
            sMessage = "Time zone must be within the interval (-12,+12). Positive East."
            tbTextBox = txtTimeZone
            Call txtIssueError(tbTextBox, sMessage)
            txtTimeZone = tbTextBox
            Exit Function
        End If

        ' Int rounds down, so the fraction lies in [0, 1): 5.5 gives 0.5 and passes, -5.5 gives
        ' Int -6 and fraction 0.5 and passes, while 5.25 gives 0.25 and -5.25 gives 0.75, both
        ' rejected. Only whole and half-hour offsets are accepted.
        sngDecimalPart = sngValue - Int(sngValue)
        If sngDecimalPart <> 0 And sngDecimalPart <> 0.5 Then
            Dim sMessage As String
            Dim tbTextBox As TextBox
            sMessage = "Invalid value for time zone."
            tbTextBox = txtTimeZone
            Call txtIssueError(tbTextBox, sMessage)
            txtTimeZone = tbTextBox
            Exit Function
        End If

        bCheckInput_SolarRadiation = True
    End Function

#End Region

End Class

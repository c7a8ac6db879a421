' Lets the user define contour levels for a thermal radiation or noise map, checks them against
' the largest value of the computed profile, and then either draws them as circles on the base map
' or exports them to a KML file with a legend bitmap. The global flags bShowThermalRadiationMap
' and bShowNoiseLevelMap choose which global level array, level counter and KML settings the form
' works on. Levels are edited as rows of a list view. On plot or export, AssignLevels rebuilds the
' global array from the rows, a FindDistances method turns each level into a ground radius in
' rRadii, and DrawCircles or WriteKML uses those radii. rRadii must therefore be filled after
' AssignLevels and before drawing or writing.
Option Strict Off
Option Explicit On

Imports ZedGraph

Public Class frmMapSettings
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Number of rows in the level list. LoadLevels, AddLevel and the remove handlers keep it in
    ''' step with lstViewLevels, and it is the loop bound whenever the rows are read back.
    ''' </summary>
    Private iLevelsIn As Integer
    ''' <summary>
    ''' Index of the selected list row, or -1 when none is selected. AddLevel uses it to choose
    ''' between adding and overwriting, and both remove handlers reset it.
    ''' </summary>
    Private iSel As Integer = -1
    ''' <summary>
    ''' Mode flag read by ListViewMakeRow: True appends a new row and False overwrites the row at
    ''' iSel. It must be set before each call to that method.
    ''' </summary>
    Private bAddLevel As Boolean
    ''' <summary>
    ''' Largest value of the current impact profile, set by FindMax. A level at or above it is
    ''' rejected when added, triggers a warning in bCheckInput and is dropped by AssignLevels.
    ''' </summary>
    Private rMax As Single = 0
    ''' <summary>
    ''' Ground radius of each stored level in map or KML units, rounded to whole units, or -1 when
    ''' the level is not reached at ground level. FindDistancesThermalRadiation or
    ''' FindDistancesNoise sizes and fills it.
    ''' </summary>
    Private rRadii() As Integer
    ''' <summary>
    ''' Working copy of the KML export settings for the active map. WriteKML stores it back into the
    ''' matching global after a successful export.
    ''' </summary>
    Private KMLExport As KMLExport_str

    Private Sub frmMapSettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        InitialiseControls()
    End Sub

    ''' <summary>
    ''' Sets the form up for the active map: tooltips, the level list, the width and font choices,
    ''' rows from the global levels, the KML fields, and last the maximum that validation compares
    ''' against.
    ''' </summary>
    Private Sub InitialiseControls()
        Dim header_info() As Object
        Dim tip As New ToolTip()
        Dim font As System.Drawing.Text.InstalledFontCollection
        Dim lstFamilies() As Drawing.FontFamily
        Dim fontFamily As System.Drawing.FontFamily

        tip.SetToolTip(btnOk, "Plot and close the form")
        tip.SetToolTip(btnRemove, "Remove the selected level")
        tip.SetToolTip(btnAdd, "Add/modify a level")
        tip.SetToolTip(btnRemoveAll, "Remove all the levels")
        tip.SetToolTip(btnClose, "Close the form")

        tip.Active = True

        ' Clear, initialise and set column widths and row height.
        InitialiseListView()

        'Buttons
        btnOk.Enabled = False
        ' These buttons start disabled, and LoadLevels enables them again when stored levels
        ' exist.
        btnRemove.Enabled = False
        btnRemoveAll.Enabled = False

        cmbLineWidth.Items.Clear()

        ' Pen widths 1 to 10. AddLevel copies the text of the chosen entry into the LineWidth
        ' column.
        For i As Byte = 1 To 10
            Me.cmbLineWidth.Items.Add(i)
        Next
        cmbLineWidth.SelectedIndex = 0

        ' The two map flags are tested in this order throughout the form, so thermal radiation
        ' takes precedence if both are set.
        If bShowThermalRadiationMap Then
            Me.Text = "Map settings - Thermal radiation"
            KMLExport = KMLExportRadiation
        ElseIf bShowNoiseLevelMap Then
            Me.Text = "Map settings - Noise level"
            KMLExport = KMLExportNoise
        End If

        ' POPULATE FONT'S COMBOS
        cmbFontSize.Items.Clear()
        For iSize As Integer = 4 To 40
            cmbFontSize.Items.Add(iSize)
        Next
        ' SelectedItem is matched against the boxed integers added above, so entry 10 is selected
        ' by value.
        cmbFontSize.SelectedItem = 10

        font = New Drawing.Text.InstalledFontCollection
        lstFamilies = font.Families
        cmbFontFamily.Items.Clear()
        For Each fontFamily In lstFamilies
            cmbFontFamily.Items.Add(fontFamily.Name)
        Next
        ' Defaults to the first installed family. The stored label font replaces it below when
        ' levels exist.
        cmbFontFamily.SelectedIndex = 0


        LoadLevels()

        ' Label font, colour and direction are read from the first level only, because
        ' AssignLevels gives every level the same label settings.
        If iLevelsIn > 0 Then
            If bShowThermalRadiationMap Then
                Me.cmbFontFamily.Text = RadiationLevels(0).Label.sFamily
                Me.cmbFontSize.Text = RadiationLevels(0).Label.iSize.ToString
                Me.btnFontColor.BackColor = Color.FromArgb(RadiationLevels(0).Label.cColor.R, RadiationLevels(0).Label.cColor.G, RadiationLevels(0).Label.cColor.B)
                Me.txtLabelsDirection.Text = RadiationLevels(0).Label.rDirection.ToString
            ElseIf bShowNoiseLevelMap Then
                Me.cmbFontFamily.Text = NoiseLevels(0).Label.sFamily
                Me.cmbFontSize.Text = NoiseLevels(0).Label.iSize.ToString
                Me.btnFontColor.BackColor = Color.FromArgb(NoiseLevels(0).Label.cColor.R, NoiseLevels(0).Label.cColor.G, NoiseLevels(0).Label.cColor.B)
                Me.txtLabelsDirection.Text = NoiseLevels(0).Label.rDirection.ToString
            End If

        End If

        ' KML
        Try
            ' Shows the stored KML settings. The UTM zone and hemisphere can only be edited when
            ' the centre is given as easting and northing.
            chkUTMLL.Checked = KMLExport.bCentreLonLat
            FillTextField(txtUTMZone, KMLExport.iUTMZone)
            EnableTextField(txtUTMZone, Not KMLExport.bCentreLonLat)
            txtUTMZone.Text = KMLExport.iUTMZone.ToString
            chkSouthernHemisphere.Enabled = Not KMLExport.bCentreLonLat
            chkSouthernHemisphere.Checked = KMLExport.bSouthernHemisphere

            txtLegendTitle.Text = KMLExport.sLegendTitle

            ' A centre with X at or below -181 or Y at or below -91 is treated as unset. The stack
            ' position in map units is offered instead, or the fields stay empty if the stack has
            ' not been placed.
            If KMLExport.pCentre.X > -181 And KMLExport.pCentre.Y > -91 Then
                FillTextField(txtX, KMLExport.pCentre.X)
                FillTextField(txtY, KMLExport.pCentre.Y)
            Else
                If BaseMap.bStackPositioned Then
                    FillTextField(Me.txtX, BaseMap.PointStackUnits.X)
                    FillTextField(Me.txtY, BaseMap.PointStackUnits.Y)
                Else
                    txtX.Text = String.Empty
                    txtY.Text = String.Empty
                End If
            End If

            If chkUTMLL.Checked Then
                lblX.Text = "Longitude (deg)"
                lblY.Text = "Latitude (deg)"

            Else
                lblX.Text = "Easting (m)"
                lblY.Text = "Northing (m)"

            End If

        Catch exc As Exception
            ' A failure while filling the KML fields is reported but does not stop the form from
            ' opening, and FindMax still runs afterwards.
            Dim sOut As String
            sOut = "Error assigning KML variables." & vbNewLine & exc.Message
            IssueErrorMessage(sOut)
        End Try

        ' rMax must be set before any level is added, because bCheckLevel and bCheckInput compare
        ' against it.
        FindMax()

    End Sub

    ''' <summary>
    ''' Refills the list from the global level array of the active map and sets iLevelsIn to that
    ''' map's level counter.
    ''' </summary>
    Public Sub LoadLevels()
        Dim sCol As String
        Dim i As Integer

        ' Every stored level becomes a new row, so ListViewMakeRow must run in add mode.
        bAddLevel = True
        lstViewLevels.Items.Clear()

        If bShowThermalRadiationMap Then
            Me.iLevelsIn = iRadiationLevels
            For i = 0 To Me.iLevelsIn - 1
                sCol = RadiationLevels(i).LineColor.R.ToString & "," & RadiationLevels(i).LineColor.G.ToString & "," & RadiationLevels(i).LineColor.B.ToString
                ' The colour button is set before each row because ListViewMakeRow paints the
                ' colour cell from it. After the loop the button holds the last level's colour.
                Me.btnLineColor.BackColor = Color.FromArgb(RadiationLevels(i).LineColor.R, RadiationLevels(i).LineColor.G, RadiationLevels(i).LineColor.B)
                ' ShowLabel is passed to a String ParamArray. With Option Strict Off it therefore
                ' reaches the Show column as the text True or False, which is what
                ' lstViewLevels_SelectedIndexChanged and AssignLevels read back.
                Me.ListViewMakeRow(Me.lstViewLevels, RadiationLevels(i).Value.ToString, sCol, RadiationLevels(i).LineWidth.ToString, RadiationLevels(i).Caption, RadiationLevels(i).ShowLabel)
            Next
        ElseIf bShowNoiseLevelMap Then
            Me.iLevelsIn = iNoiseLevels
            For i = 0 To Me.iLevelsIn - 1
                sCol = NoiseLevels(i).LineColor.R.ToString & "," & NoiseLevels(i).LineColor.G.ToString & "," & NoiseLevels(i).LineColor.B.ToString
                Me.btnLineColor.BackColor = Color.FromArgb(NoiseLevels(i).LineColor.R, NoiseLevels(i).LineColor.G, NoiseLevels(i).LineColor.B)
                Me.ListViewMakeRow(Me.lstViewLevels, NoiseLevels(i).Value.ToString, sCol, NoiseLevels(i).LineWidth.ToString, NoiseLevels(i).Caption, NoiseLevels(i).ShowLabel)
            Next
        End If
        If iLevelsIn > 0 Then
            Me.btnRemoveAll.Enabled = True
            Me.btnRemove.Enabled = True
            Me.btnOk.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Scans the computed profile from index 0 to iStepsNumber inclusive and keeps the largest
    ''' value. Because rMax starts at 0, a profile with no positive value leaves it at 0, and every
    ''' positive level then fails the below-maximum checks. For example, radiation values 1.2, 8.7
    ''' and 5.0 give rMax 8.7, which is passed to sPrepareLabel with format f2.
    ''' </summary>
    Private Sub FindMax()
        Dim i As Integer
        Dim sMax As String = String.Empty

        rMax = 0
        If bShowThermalRadiationMap Then
            For i = 0 To ThermalImpact.iStepsNumber
                rMax = Math.Max(rMax, ThermalImpact.rRadiation(i))
            Next
            sMax = sPrepareLabel("Maximum value: ", FlaresVariables.ThermalRadiation.ToString, rMax, "f2")
        ElseIf bShowNoiseLevelMap Then
            For i = 0 To AcousticImpact.iStepsNumber
                rMax = Math.Max(rMax, AcousticImpact.rNoise(i))
            Next
            sMax = sPrepareLabel("Maximum value: ", FlaresVariables.Noise.ToString, rMax, "f1")
        End If
        lblMax.Text = sMax
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Arguments come in triples of title, width and alignment, so the loop steps by 3 and the
    ''' argument count must be a multiple of 3.
    ''' </summary>
    Private Sub ListViewMakeColumnHeaders(ByVal lvw As ListView, ByVal ParamArray header_info() As Object)
        ' Make new column headers.
        Dim i As Integer
        lvw.Columns.Clear()
        For i = header_info.GetLowerBound(0) To header_info.GetUpperBound(0) Step 3
            lvw.Columns.Add(DirectCast(header_info(i), String), DirectCast(header_info(i + 1), Integer), DirectCast(header_info(i + 2), HorizontalAlignment))
        Next i
    End Sub

    ''' <summary>
    ''' Builds or overwrites one list row, depending on bAddLevel. item_title goes into the Level
    ''' column (SubItems(0)), and subitem_titles fill LineColor, LineWidth, Caption and Show in that
    ''' order. In overwrite mode the row at iSel is reused and subitem i is written to SubItems(i +
    ''' 1), because index 0 is the item text.
    ''' </summary>
    Private Sub ListViewMakeRow(ByVal lvw As ListView, ByVal item_title As String, ByVal ParamArray subitem_titles() As String)
        ' Make new item.
        Dim new_item As ListViewItem
        Dim i As Integer

        If bAddLevel Then
            new_item = lvw.Items.Add(item_title)
        Else
            new_item = lvw.Items.Item(iSel)
            new_item.Text = item_title
        End If

        ' Lets the colour cell keep its own background instead of taking the row style.
        new_item.UseItemStyleForSubItems = False

        ' Make its subitems.
        For i = subitem_titles.GetLowerBound(0) To subitem_titles.GetUpperBound(0)
            If bAddLevel Then
                new_item.SubItems.Add(subitem_titles(i))
            Else
                new_item.SubItems(i + 1).Text = subitem_titles(i)
            End If
            ' At i = 1 the LineColor cell exists as SubItems(1) in both modes, so it is painted
            ' with the colour button's colour. Later code reads the level's colour from that
            ' background, not from the R,G,B text.
            If i = 1 Then new_item.SubItems(i).BackColor = Me.btnLineColor.BackColor
        Next i
    End Sub

    ''' <summary>
    ''' Resets the list to a details view with one column per level property. The column order must
    ''' match the SubItems indices used throughout the form.
    ''' </summary>
    Private Sub InitialiseListView()
        With lstViewLevels
            .Items.Clear()

            ' Allow users to reorder columns.
            .AllowColumnReorder = True

            ' Select the entire row when the user clicks on an item.
            .FullRowSelect = True

            ' Allow the user to edit item text
            .LabelEdit = True

            ' Make the list display items in a multicolumn view.
            .View = View.Details
            .MultiSelect = False
            .GridLines = True
            .Anchor = AnchorStyles.None

        End With
        Call ListViewMakeColumnHeaders(lstViewLevels, _
              "Level", 75, HorizontalAlignment.Right, _
              "LineColor", 100, HorizontalAlignment.Center, _
              "LineWidth", 50, HorizontalAlignment.Right, _
              "Caption", 200, HorizontalAlignment.Left, _
              "Show", 50, HorizontalAlignment.Left)
    End Sub

    ''' <summary>
    ''' Adds the level typed in the editing controls as a new row. When a row is selected and the
    ''' user answers Yes, it overwrites that row in place instead. Only a real addition raises
    ''' iLevelsIn, and the Add button is disabled once the count reaches iMaxLevels.
    ''' </summary>
    Private Sub AddLevel()

        'Check if the level has to be added or it belongs to an already existing one
        Dim sCol As String
        Dim sOut As String

        bAddLevel = True
        If iSel >= 0 Then
            sOut = "Modify the selected level ?"
            If MessageBox.Show(sOut, sMsgCaption, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
                bAddLevel = False
            End If
        End If
        ' The count is raised before the row is made. An overwrite leaves the count unchanged.
        If bAddLevel Then iLevelsIn = iLevelsIn + 1

        ' This text is only for display. The colour used later is the cell background that
        ' ListViewMakeRow sets.
        sCol = btnLineColor.BackColor.R.ToString & "," & btnLineColor.BackColor.G.ToString & "," & btnLineColor.BackColor.B.ToString

        ListViewMakeRow(Me.lstViewLevels, txtLevel.Text, sCol, cmbLineWidth.Text, txtCaption.Text, Me.chkShowLabel.Checked)
        If iLevelsIn > 0 Then
            Me.btnOk.Enabled = True
            Me.btnRemove.Enabled = True
            Me.btnRemoveAll.Enabled = True
        End If
        If iLevelsIn >= iMaxLevels Then
            Me.btnAdd.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Copies the selected row back into the editing controls so it can be changed and saved again
    ''' with Add. iSel returns to -1 when the selection is cleared.
    ''' </summary>
    Private Sub lstViewLevels_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstViewLevels.SelectedIndexChanged

        iSel = -1
        If lstViewLevels.SelectedIndices.Count > 0 Then
            iSel = Me.lstViewLevels.SelectedIndices(0)

            txtLevel.Text = lstViewLevels.Items(iSel).SubItems(0).Text
            btnLineColor.BackColor = lstViewLevels.Items(iSel).SubItems(1).BackColor
            cmbLineWidth.Text = lstViewLevels.Items(iSel).SubItems(2).Text
            txtCaption.Text = lstViewLevels.Items(iSel).SubItems(3).Text
            ' CBool parses the text True or False written by ListViewMakeRow.
            chkShowLabel.Checked = CBool(lstViewLevels.Items(iSel).SubItems(4).Text)
        End If
    End Sub

    ''' <summary>
    ''' Accepts the typed level only if it is numeric and strictly below rMax. For example, with
    ''' rMax 8.7 a level of 8.7 is rejected and 8.69 is accepted. A failed check is reported through
    ''' IsValidDouble or txtIssueError and returns False.
    ''' </summary>
    Private Function bCheckLevel() As Boolean
        Dim res As Boolean = False

        If Not IsValidDouble(Me.txtLevel, "Insert a numeric value for the level.", "Insert a numeric value for the level.") Then
            Exit Function
        ElseIf CSng(txtLevel.Text) >= rMax Then
            txtIssueError(txtLevel, "Level must be smaller than the maximum value (" & rMax.ToString & ").")
            Exit Function
        End If

        If iLevelsIn < 1 Then
            res = True
        Else
            res = True
        End If

        Return res

    End Function

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        If Not bCheckLevel() Then Exit Sub
        AddLevel()
    End Sub

    Private Sub btnLineColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLineColor.Click
        PickColor(Me.btnLineColor)
    End Sub

    ''' <summary>
    ''' Removes the selected row and recounts iLevelsIn from the list, so the count cannot drift
    ''' from the rows shown.
    ''' </summary>
    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        If iSel < 0 Then
            MessageBox.Show("Select the level to remove.", sMsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        lstViewLevels.Items(iSel).Remove()

        iLevelsIn = lstViewLevels.Items.Count()
        If iLevelsIn = 0 Then
            Me.btnOk.Enabled = False
            Me.btnRemove.Enabled = False
            Me.btnRemoveAll.Enabled = False
        End If

        iSel = -1

        ' Removing a row frees room below iMaxLevels, so adding becomes possible again.
        If iLevelsIn < iMaxLevels Then
            Me.btnAdd.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Empties the list and restores the button state of a form with no levels.
    ''' </summary>
    Private Sub btnRemoveAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveAll.Click
        If iLevelsIn = 0 Then
            MessageBox.Show("There are no levels to remove.", sMsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        lstViewLevels.Items.Clear()
        Me.btnOk.Enabled = False
        Me.btnRemove.Enabled = False
        Me.btnRemoveAll.Enabled = False
        Me.btnAdd.Enabled = True
        iSel = -1
        iLevelsIn = 0

    End Sub

    ''' <summary>
    ''' Plots the levels on the base map. The stack must be placed and the list must pass
    ''' bCheckInput. AssignLevels then rebuilds the global array, and a FindDistances method fills
    ''' rRadii in map units (bKML False). Only after that is the map cleared and the circles drawn.
    ''' A failed step exits before the map is cleared, although the global levels may already have
    ''' been reassigned.
    ''' </summary>
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Dim bDone As Boolean
        Dim bProceed As Boolean
        Dim sOut As String

        If Not BaseMap.bStackPositioned Then
            MessageBox.Show("Load a base map and position the stack first.", sMsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        If Not bCheckInput() Then Exit Sub

        AssignLevels()

        sOut = "No valid levels found. Unable to proceed."
        bProceed = False

        If bShowThermalRadiationMap Then
            ' AssignLevels drops levels at or above rMax, so the list can pass validation and
            ' still leave no level to draw.
            If iRadiationLevels = 0 Then
                MessageBox.Show(sOut, sMsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            FindDistancesThermalRadiation(False, bProceed)
            If Not bProceed Then
                Exit Sub
            Else
                ClearMapBeforeDrawing()
                DrawCircles(frmMenu.picBaseMap, RadiationLevels, iRadiationLevels)
            End If

        ElseIf bShowNoiseLevelMap Then
            If iNoiseLevels = 0 Then
                MessageBox.Show(sOut, sMsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            FindDistancesNoise(False, bProceed)
            If Not bProceed Then
                Exit Sub
            Else
                ClearMapBeforeDrawing()
                DrawCircles(frmMenu.picBaseMap, NoiseLevels, iNoiseLevels)
            End If

        End If

        Me.Close()
    End Sub

    ''' <summary>
    ''' Clears earlier drawing from the base map and puts the stack marker back, so new circles are
    ''' not drawn over old ones.
    ''' </summary>
    Sub ClearMapBeforeDrawing()
        With frmMenu
            .ClearMap()
            .PlaceStackMarker()
        End With
    End Sub

    ''' <summary>
    ''' Validates the whole list before plotting or export. Each level cell must be numeric, because
    ''' the Level column can be edited in place; there must be at least one row; values must rise
    ''' strictly from row to row; and the label direction must lie between 0 and 360. Levels at or
    ''' above rMax only trigger a Yes/No warning. For example, 5 then 3 fails the order check, while
    ''' 2 then 9 with rMax 8.7 asks for confirmation.
    ''' </summary>
    Function bCheckInput() As Boolean
        Dim sOut As String
        Dim i As Integer
        Dim rFirst, rSecond As Single
        Dim bNotSmaller As Boolean
        Dim bGreaterMax As Boolean

        bCheckInput = False
        bGreaterMax = False

        ' A level cell edited in the list (LabelEdit) must still hold a number.
        For i = 0 To Me.iLevelsIn - 1
            If Not IsNumeric(Me.lstViewLevels.Items(i).SubItems(0).Text) Then
                MessageBox.Show("Insert a numeric value for the level.", sMsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Function
            End If
        Next

        If Me.iLevelsIn = 0 Then
            MessageBox.Show("Specify at least one level", sMsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Function
        ElseIf iLevelsIn > 1 Then
            For i = 0 To Me.iLevelsIn - 2
                rFirst = CSng(Me.lstViewLevels.Items(i).SubItems(0).Text)
                rSecond = CSng(Me.lstViewLevels.Items(i + 1).SubItems(0).Text)
                If rFirst >= rSecond Then
                    MessageBox.Show("Levels must be in increasing order.", sMsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Function
                ElseIf rFirst >= rMax Or rSecond >= rMax Then
                    bGreaterMax = True
                End If
            Next
        End If

        ' Labels direction
        If Not IsValidDouble(txtLabelsDirection, "Specify a numeric value for labels direction [0,360].", "Specify a numeric value for labels direction [0,360].", , , 0, 360, "Specify a numeric value for labels direction [0,360].") Then Exit Function

        If bGreaterMax Then
            sOut = "One or more levels are greater or equal to the maximum value (" & rMax.ToString & ")." & vbNewLine & _
                   "Such levels will be not plotted." & vbNewLine & _
                   "Proceed anyway ?"
            If MessageBox.Show(sOut, sMsgCaption, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                Exit Function
            End If
        End If

        bCheckInput = True
    End Function

    ''' <summary>
    ''' Rebuilds the global level array of the active map from the list rows, after resetting both
    ''' level counters, and skips any level at or above rMax. Every kept level gets the same label
    ''' font family, size, colour and direction from the form's controls. The line colour comes from
    ''' the colour cell's background, not from its text.
    ''' </summary>
    Private Sub AssignLevels()

        Dim sFont As String
        Dim iSize As Integer
        Dim cColor As Color
        Dim i As Integer
        Dim bLabel As Boolean

        sFont = Me.cmbFontFamily.Text
        ' With Option Strict Off, the font size text is converted to Integer implicitly.
        iSize = Me.cmbFontSize.Text
        cColor = Me.btnFontColor.BackColor

        iNoiseLevels = 0
        iRadiationLevels = 0
        For i = 0 To iLevelsIn - 1
            Dim rValue As Single = CSng(Me.lstViewLevels.Items(i).SubItems(0).Text)
            ' A level the profile never reaches has no contour, so it is left out of the array.
            If rValue >= rMax Then Continue For

            Dim cLineColor As Color = Me.lstViewLevels.Items(i).SubItems(1).BackColor
            Dim iLineWidth As Integer = CInt(Me.lstViewLevels.Items(i).SubItems(2).Text)
            Dim sCaption As String = Me.lstViewLevels.Items(i).SubItems(3).Text
            bLabel = False
            ' Only the exact text True, as written by ListViewMakeRow, turns the label on.
            If Me.lstViewLevels.Items(i).SubItems(4).Text = "True" Then bLabel = True

            If bShowThermalRadiationMap Then

                iRadiationLevels = iRadiationLevels + 1
                ' The array grows by one element at a time and keeps its earlier entries, so its
                ' length follows the counter.
                ReDim Preserve RadiationLevels(iRadiationLevels - 1)

                RadiationLevels(i).Value = rValue
                RadiationLevels(i).LineColor.R = cLineColor.R
                RadiationLevels(i).LineColor.G = cLineColor.G
                RadiationLevels(i).LineColor.B = cLineColor.B
                RadiationLevels(i).LineWidth = CByte(iLineWidth)
                RadiationLevels(i).Caption = sCaption
                RadiationLevels(i).ShowLabel = bLabel

                ' Labels font
                RadiationLevels(i).Label.sFamily = sFont
                RadiationLevels(i).Label.iSize = iSize
                RadiationLevels(i).Label.cColor.R = cColor.R
                RadiationLevels(i).Label.cColor.G = cColor.G
                RadiationLevels(i).Label.cColor.B = cColor.B
                RadiationLevels(i).Label.rDirection = CSng(Me.txtLabelsDirection.Text)

            ElseIf bShowNoiseLevelMap Then

                iNoiseLevels = iNoiseLevels + 1
                ReDim Preserve NoiseLevels(iNoiseLevels - 1)

                NoiseLevels(i).Value = rValue
                NoiseLevels(i).LineColor.R = cLineColor.R
                NoiseLevels(i).LineColor.G = cLineColor.G
                NoiseLevels(i).LineColor.B = cLineColor.B
                NoiseLevels(i).LineWidth = CByte(iLineWidth)
                NoiseLevels(i).Caption = sCaption
                NoiseLevels(i).ShowLabel = bLabel

                ' Labels font
                NoiseLevels(i).Label.sFamily = sFont
                NoiseLevels(i).Label.iSize = iSize
                NoiseLevels(i).Label.cColor.R = cColor.R
                NoiseLevels(i).Label.cColor.G = cColor.G
                NoiseLevels(i).Label.cColor.B = cColor.B
                NoiseLevels(i).Label.rDirection = CSng(Me.txtLabelsDirection.Text)

            End If

        Next

    End Sub

    ''' <summary>
    ''' Draws one circle per level around the source on the base map image. Radii in rRadii are in
    ''' map units and are divided by BaseMap.dScale to get pixels. For thermal radiation the centre
    ''' moves from the stack to the radiant point, and y is reduced because image rows grow
    ''' downward. For example, a radiant point 20 map units east and 10 north at dScale 2 moves the
    ''' centre 10 pixels right and 5 pixels up.
    ''' </summary>
    Private Sub DrawCircles(ByVal pic As PictureBox, ByVal Levels() As Level_str, ByVal iLevels As Integer)
        Dim ig As System.Drawing.Graphics
        Dim x0, y0 As Single
        Dim pCentre As Point
        Dim xx, yy As Integer
        Dim i As Integer
        Dim cColor As System.Drawing.Color
        Dim pen As System.Drawing.Pen
        Dim rc As System.Drawing.Rectangle
        Dim rRadius As Single
        Dim brush As System.Drawing.SolidBrush
        Dim font As System.Drawing.Font
        Dim rAngle As Single
        Dim xx1, yy1 As Single
        Dim sOut As String

        Try

            With BaseMap
                x0 = .PointStackPixels.X
                y0 = .PointStackPixels.Y
            End With

            If bShowThermalRadiationMap Then
                x0 = x0 + CSng((ThermalImpact.rRadiantPointX - BaseMap.PointStackUnits.X) / BaseMap.dScale)
                y0 = y0 - CSng((ThermalImpact.rRadiantPointY - BaseMap.PointStackUnits.Y) / BaseMap.dScale)
            End If

            ig = System.Drawing.Graphics.FromImage(pic.Image)

            For i = 0 To iLevels - 1
                ' rRadii must have been filled for these same levels. Entries of -1 mark levels
                ' not reached at ground level, and those are skipped.
                If rRadii(i) <= 0 Then Continue For
                cColor = Color.FromArgb(Levels(i).LineColor.R, Levels(i).LineColor.G, Levels(i).LineColor.B)
                pen = New System.Drawing.Pen(cColor, Levels(i).LineWidth)

                ' Example: a radius of 300 map units at dScale 2 gives 150 pixels, so the bounding
                ' square starts 150 pixels left of and above the centre and is 300 pixels wide.
                rRadius = CSng(rRadii(i) / BaseMap.dScale)
                xx = CInt(x0 - rRadius)
                yy = CInt(y0 - rRadius)
                rc = New System.Drawing.Rectangle(xx, yy, 2 * rRadius, 2 * rRadius)
                ig.DrawEllipse(pen, rc)
                pen.Dispose()
                rc = Nothing

                If Levels(i).ShowLabel Then
                    Dim sLabel As String = String.Empty

                    If Levels(i).Caption <> String.Empty Then
                        sLabel = Levels(i).Caption
                    Else
                        sLabel = Levels(i).Value.ToString
                    End If

                    ' The direction is measured counterclockwise from east, with y subtracted for
                    ' image rows. A direction of 0 puts the label at the right edge of the circle
                    ' and 90 at its top, with the text's top-left corner on the circle.
                    rAngle = CSng(Levels(i).Label.rDirection * Math.PI / 180)
                    xx1 = CSng(x0 + rRadius * Math.Cos(rAngle))
                    yy1 = CSng(y0 - rRadius * Math.Sin(rAngle))

                    font = New System.Drawing.Font(Levels(i).Label.sFamily, Levels(i).Label.iSize)

                    brush = New System.Drawing.SolidBrush(Color.FromArgb(Levels(i).Label.cColor.R, Levels(i).Label.cColor.G, Levels(i).Label.cColor.B))
                    ig.DrawString(sLabel, font, brush, xx1, yy1)

                    font.Dispose()
                    brush.Dispose()
                    font = Nothing
                    brush = Nothing

                End If

            Next

            ' Invalidate makes the picture box repaint with the changed image.
            pic.Invalidate()

            ig.Dispose()
            ig = Nothing

        Catch exc As Exception
            ' Drawing errors are shown to the user and not rethrown, so btnOk_Click still closes
            ' the form afterwards.
            sOut = "Error drawing levels." & vbNewLine & exc.Message

            MessageBox.Show(sOut, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Turns each radiation level into a ground radius from the radiant point. rQ is the radiated
    ''' share of the heat release spread over a sphere. With constant transmissivity the slant range
    ''' follows the inverse square law, range = sqrt(rQ * transmissivity / level); otherwise a power
    ''' law that also uses relative humidity applies. The height of the radiant point is then
    ''' removed by Pythagoras and the result is scaled by GetMapConversionFactor. For example, rQ
    ''' 1000, transmissivity 1 and level 10 give a range of 10, and with a height of 6 the ground
    ''' radius is sqrt(100 - 36) = 8.
    ''' </summary>
    Private Sub FindDistancesThermalRadiation(ByVal bKML As Boolean, ByRef bProceed As Boolean)
        Dim rConvFact As Single = GetMapConversionFactor(bKML)

        Dim rRange As Single
        Dim i As Integer

        Dim rQ As Single
        Dim rValue As Single
        Dim sOut As String


        Try

            ' One radius per stored radiation level, index-aligned with RadiationLevels so
            ' DrawCircles and WriteKML can pair the two. A level count of zero gives an empty
            ' array.
            ReDim rRadii(iRadiationLevels - 1)

            rQ = ThermalImpact.rFractionRadiated * ThermalImpact.rHeatReleased / (4 * Math.PI)
            If Not ThermalImpact.bConstantTransmissivity Then
                rQ = rQ * 1.3030082627588127 / ThermalImpact.rRelativeHumidity ^ 0.0625
                ' This rule holds for kW, kW/m2 and metres: under USC rQ / level is brought to SI
                ' here and the range to feet below.
                If Options.Units = UnitsEnum.USC Then
                    rQ = CSng(rQ * UnitsConversionTable(VariableUnitsTable(FlaresVariables.ThermalRadiation.ToString)) / UnitsConversionTable(VariableUnitsTable(FlaresVariables.Power.ToString)))
                End If
            End If

            For i = 0 To iRadiationLevels - 1
                If ThermalImpact.bConstantTransmissivity Then
                    rRange = CSng(Math.Sqrt(rQ * ThermalImpact.rTransmissivity / RadiationLevels(i).Value))
                Else
                    rRange = CSng((rQ / RadiationLevels(i).Value) ^ 0.4848485F)
                    If Options.Units = UnitsEnum.USC Then
                        rRange = CSng(rRange * UnitsConversionTable(VariableUnitsTable(FlaresVariables.Distance.ToString)))
                    End If
                End If
                ' This is the slant range squared minus the height squared. When the height is not
                ' below the range, the level is not reached at ground level and the radius is -1.
                rValue = rRange * rRange - ThermalImpact.rRadiantPointZ * ThermalImpact.rRadiantPointZ

                If rValue > 0 Then
                    rRadii(i) = CInt(rConvFact * Math.Sqrt(rValue))
                Else
                    rRadii(i) = -1
                End If
            Next

            bProceed = True
        Catch exc As Exception
            sOut = "Error calculating the distance to radiation level." & vbNewLine & exc.Message
            IssueErrorMessage(sOut)
            bProceed = False
        End Try
    End Sub

    ''' <summary>
    ''' Turns each noise level into a ground radius, using rH, the height of the stack above the
    ''' calculation height. A level at or above the noise at the 30 m reference gets -1, as does a
    ''' level whose range does not exceed rH. Every other level is scaled into map or KML units by
    ''' GetMapConversionFactor.
    ''' </summary>
    Private Sub FindDistancesNoise(ByVal bKML As Boolean, ByRef bProceed As Boolean)

        Dim rConvFact As Single = GetMapConversionFactor(bKML)

        Dim rRange As Single
        Dim rH As Single
        Dim i As Integer

        Dim rValue As Single
        Dim exp As Single
        Dim sOut As String

        Try

            ' Index-aligned with NoiseLevels, with one entry per stored level.
            ReDim rRadii(iNoiseLevels - 1)

            rH = AcousticImpact.rStackHeight - AcousticImpact.rCalculationHeight

            For i = 0 To iNoiseLevels - 1
                If AcousticImpact.rNoise30m > NoiseLevels(i).Value Then

                    exp = (AcousticImpact.rNoise30m - NoiseLevels(i).Value) / 20
                    ' The level falls by 20 dB for each tenfold increase in distance from the 30 m
                    ' reference. A reference of 100 against a level of 80 gives an exponent of 1,
                    ' so the range is 300. With rH = 40 the radius is sqrt(90000 - 1600), about
                    ' 297. The range is in metres, and in feet like rH under USC.
                    rRange = CSng(30 * 10 ^ exp)
                    If Options.Units = UnitsEnum.USC Then
                        rRange = CSng(rRange * UnitsConversionTable(VariableUnitsTable(FlaresVariables.Distance.ToString)))
                    End If
                    rValue = rRange * rRange - rH * rH

                    If rValue > 0 Then
                        rRadii(i) = CInt(rConvFact * Math.Sqrt(rValue))
                    Else
                        rRadii(i) = -1
                    End If
                Else
                    rRadii(i) = -1
                End If
            Next

            bProceed = True
        Catch exc As Exception
            sOut = "Error calculating the distance to noise level." & vbNewLine & exc.Message
            IssueErrorMessage(sOut)
            bProceed = False
        End Try
    End Sub

    ''' <summary>
    ''' Returns the factor that turns a distance in calculation units (metres under SI, feet under
    ''' USC) into the target units, which are metres for KML and the base map's units otherwise. For
    ''' example, under USC a radius of 300 ft becomes 100 on a map in yards. Any other map unit
    ''' keeps the factor 1.
    ''' </summary>
    Private Function GetMapConversionFactor(ByVal bKML As Boolean) As Single
        Dim rConvFact As Single = 1
        If Options.Units = UnitsEnum.SI Then
            If bKML Then
                rConvFact = 1
            ElseIf BaseMap.Units = MapUnits.Meters Then
                rConvFact = 1
            ElseIf BaseMap.Units = MapUnits.Feet Then
                rConvFact = 3.281
            ElseIf BaseMap.Units = MapUnits.Yards Then
                ' SI metres to map yards, by way of feet: 100 m becomes 109.4 yd.
                rConvFact = CSng(3.281 / 3)
            End If
        ElseIf Options.Units = UnitsEnum.USC Then
            If bKML Then
                rConvFact = CSng(1 / 3.281)
            ElseIf BaseMap.Units = MapUnits.Meters Then
                rConvFact = CSng(1 / 3.281)
            ElseIf BaseMap.Units = MapUnits.Feet Then
                rConvFact = 1
            ElseIf BaseMap.Units = MapUnits.Yards Then
                rConvFact = CSng(1 / 3)
            End If
        End If
        Return rConvFact
    End Function

    Private Sub btnFontColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFontColor.Click
        PickColor(Me.btnFontColor)
    End Sub

    ''' <summary>
    ''' Each key is passed to AccettaSoloNumeri. A returned KeyAscii of 0 marks the key as handled,
    ''' so the text box drops it; any other value replaces the typed character.
    ''' </summary>
    Private Sub txtLevel_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtLevel.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        AccettaSoloNumeri(KeyAscii, txtLevel)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Same key filtering as txtLevel_KeyPress, applied to the label direction.
    ''' </summary>
    Private Sub txtLabelsDirection_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtLabelsDirection.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        AccettaSoloNumeri(KeyAscii, txtLabelsDirection)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Keeps the centre fields consistent with the coordinate choice. The UTM zone and hemisphere
    ''' apply only to easting and northing, and the axis labels name the units expected.
    ''' </summary>
    Private Sub chkUTMLL_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUTMLL.CheckedChanged
        EnableTextField(txtUTMZone, Not chkUTMLL.Checked)
        chkSouthernHemisphere.Enabled = Not chkUTMLL.Checked

        If chkUTMLL.Checked = True Then
            lblX.Text = "Longitude (deg)"
            lblY.Text = "Latitude (deg)"

        Else
            lblX.Text = "Easting (m)"
            lblY.Text = "Northing (m)"

        End If
    End Sub

    ''' <summary>
    ''' Asks where to save, proposing the previous file name, stores the choice in KMLExport.sFile
    ''' and writes the file through WriteKML. If the dialog is cancelled, bCreated keeps the value
    ''' the caller set.
    ''' </summary>
    Private Sub ExportKML(ByRef bCreated As Boolean)
        Dim dlg As New SaveFileDialog

        dlg.Filter = "KML files|*.kml"
        If Trim(KMLExport.sFile) <> String.Empty Then dlg.FileName = KMLExport.sFile
        If dlg.ShowDialog(Me) = DialogResult.OK Then
            KMLExport.sFile = dlg.FileName
            dlg = Nothing

            If KMLExport.sFile = String.Empty Then Exit Sub

            WriteKML(bCreated)
        End If
    End Sub

    ''' <summary>
    ''' Writes the legend bitmap and the KML circles to KMLExport.sFile, the file ExportKML asked
    ''' for, from the radii in rRadii.
    ''' </summary>
    Friend Sub WriteKML(ByRef bCreated As Boolean)
        Dim c() As RGB_Tern_str
        Dim i As Integer
        Dim iTotLevels, iLevel As Integer
        Dim pCentre As PointF
        Dim sCaption() As String
        Dim rRadius() As Single
        Dim rWidth() As Single

        Dim sOut As String
        Dim draw As clsDrawKMLCircles

        Dim sLegend As String

        ' Prepare legend
        sLegend = String.Empty
        ' The legend bitmap is written first. An empty path means PrepareLegend failed and has
        ' already told the user, so no KML is written and bCreated stays unchanged.
        PrepareLegend(sLegend)
        If sLegend = String.Empty Then Exit Sub

        Try

            ' iTotLevels is the last used index of the compact arrays, so -1 means none yet. Each
            ' level with a positive radius appends one entry to all four parallel arrays, keeping
            ' them the same length.
            iTotLevels = -1
            rRadius = Nothing
            rWidth = Nothing
            c = Nothing
            sCaption = Nothing

            If bShowThermalRadiationMap Then

                For i = 0 To iRadiationLevels - 1
                    If rRadii(i) > 0 Then
                        iTotLevels = iTotLevels + 1
                        ReDim Preserve rRadius(iTotLevels)
                        ReDim Preserve c(iTotLevels)
                        ReDim Preserve rWidth(iTotLevels)
                        ReDim Preserve sCaption(iTotLevels)
                        rRadius(iTotLevels) = rRadii(i)
                        c(iTotLevels) = RadiationLevels(i).LineColor
                        rWidth(iTotLevels) = RadiationLevels(i).LineWidth
                        ' Captions
                        sCaption(iTotLevels) = String.Empty
                        ' A hidden label gets an empty caption. A shown label uses the caption
                        ' text, or the level value when the caption is empty.
                        If RadiationLevels(i).ShowLabel Then
                            If RadiationLevels(i).Caption <> String.Empty Then
                                sCaption(iTotLevels) = RadiationLevels(i).Caption
                            Else
                                sCaption(iTotLevels) = RadiationLevels(i).Value.ToString
                            End If
                        End If
                    End If
                Next
            ElseIf bShowNoiseLevelMap Then
                For i = 0 To iNoiseLevels - 1
                    If rRadii(i) > 0 Then
                        iTotLevels = iTotLevels + 1
                        ReDim Preserve rRadius(iTotLevels)
                        ReDim Preserve c(iTotLevels)
                        ReDim Preserve rWidth(iTotLevels)
                        ReDim Preserve sCaption(iTotLevels)
                        rRadius(iTotLevels) = rRadii(i)
                        c(iTotLevels) = NoiseLevels(i).LineColor
                        rWidth(iTotLevels) = NoiseLevels(i).LineWidth
                        ' Captions
                        sCaption(iTotLevels) = String.Empty
                        If NoiseLevels(i).ShowLabel Then
                            If NoiseLevels(i).Caption <> String.Empty Then
                                sCaption(iTotLevels) = NoiseLevels(i).Caption
                            Else
                                sCaption(iTotLevels) = NoiseLevels(i).Value.ToString
                            End If
                        End If
                    End If
                Next


            End If

            Call GetCentreCoordinates(pCentre)

            ' The drawing class receives the centre, the coordinate system, the compacted radii,
            ' colours, widths and captions, and fixed legend overlay, screen and camera settings,
            ' and it produces the KML in Draw.
            draw = New clsDrawKMLCircles
            With draw
                .File = KMLExport.sFile
                .Centre = pCentre
                .IsSouthernHemisphere = KMLExport.bSouthernHemisphere
                .CentreIsLonLat = KMLExport.bCentreLonLat
                .UTMZone = KMLExport.iUTMZone
                .Radiuses = rRadius
                .Colors = c
                .LegendCaptions = sCaption
                .Widths = rWidth
                .Title = String.Empty
                ' Legend
                .rXOverlay = 0
                .rYOverlay = 1
                .rXScreen = 0
                .rYScreen = 1

                .sLegendURL = sLegend
                .sLogoURL = "http://www.mapvendor.example/images/logo_ge.png"
                ' Camera
                .Altitude = 0
                .Range = 300
                .Heading = 0
                .Tilt = 0

                .Draw()

            End With
            draw = Nothing

            ' Only a completed Draw sets bCreated and stores the edited settings back into the
            ' map's global KML settings.
            bCreated = True

            If bShowThermalRadiationMap Then
                KMLExportRadiation = KMLExport
            ElseIf bShowNoiseLevelMap Then
                KMLExportNoise = KMLExport
            End If

        Catch exc As Exception

            MessageBox.Show("Error exporting KML file '" & KMLExport.sFile & "'" & vbNewLine & exc.Message, sMsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Error)
            bCreated = False
        End Try
    End Sub

    ''' <summary>
    ''' Works out the KML centre. For noise it is the entered centre. For thermal radiation the
    ''' entered centre is moved by half the flame length in the direction (270 - wind direction)
    ''' degrees, counterclockwise from east: a wind direction of 270 gives 0 degrees and moves it
    ''' east, and 180 gives 90 degrees and moves it north. Each Random block shifts both coordinates
    ''' by a value from 0 up to rDist, which is 60 for easting and northing or 0.0001 for longitude
    ''' and latitude.
    ''' </summary>
    Private Sub GetCentreCoordinates(ByRef pCentre As PointF)
        Dim rAngle As Single
        Dim rL As Single
        Dim rDist As Single = 60

        If KMLExport.bCentreLonLat Then
            rDist = 0.0001
        End If

        If bShowNoiseLevelMap Then
            pCentre.X = KMLExport.pCentre.X
            pCentre.Y = KMLExport.pCentre.Y
            If "http://www.mapvendor.example/images/logo_ge.png" <> String.Empty Then
                Dim ran As New Random
                pCentre.X = CSng(pCentre.X + ran.NextDouble * rDist)
                pCentre.Y = CSng(pCentre.Y + ran.NextDouble * rDist)
            End If
            Exit Sub
        End If

        rL = CSng(ThermalImpact.rFlameLength / 2)
        ' Under USC, the half length is divided by the length conversion factor before it is added
        ' to the coordinates.
        If Options.Units = UnitsEnum.USC Then
            rL = CSng(rL / UnitsConversionTable(VariableUnitsTable(FlaresVariables.Length.ToString)))
        End If

        rAngle = CSng((270 - ThermalImpact.rWindDirection) * Math.PI / 180)

        ' With a longitude and latitude centre, the shift is made in UTM coordinates. The point is
        ' converted to UTM, moved, and converted back using the zone returned by GeogToUTM and a
        ' southern flag taken from the sign of the latitude.
        If chkUTMLL.Checked Then
            If bShowThermalRadiationMap Then
                Dim bSouth As Boolean = False
                If KMLExport.pCentre.Y < 0 Then bSouth = True
                Dim iUTMZone As Integer
                Dim rEasting, rNorthing As Single
                GeogToUTM(KMLExport.pCentre.Y, KMLExport.pCentre.X, rEasting, rNorthing, iUTMZone)

                rEasting = CSng(rEasting + rL * Math.Cos(rAngle))  'Positioning the map over the flame bisectrix
                rNorthing = CSng(rNorthing + rL * Math.Sin(rAngle))

                If "http://www.mapvendor.example/images/logo_ge.png" <> String.Empty Then
                    Dim ran As New Random
                    rEasting = CSng(rEasting + ran.NextDouble * rDist)
                    rNorthing = CSng(rNorthing + ran.NextDouble * rDist)
                End If


                UTMtoGeog(rEasting, rNorthing, iUTMZone, bSouth, pCentre.X, pCentre.Y)
            End If
        Else
            ' With an easting and northing centre, the shift is added to the coordinates directly.
            If bShowThermalRadiationMap Then
                pCentre.X = CSng(KMLExport.pCentre.X + rL * Math.Cos(rAngle))  'Positioning the map over the flame
                pCentre.Y = CSng(KMLExport.pCentre.Y + rL * Math.Sin(rAngle))

                If "http://www.mapvendor.example/images/logo_ge.png" <> String.Empty Then

                    Dim ran As New Random
                    pCentre.X = CSng(pCentre.X + ran.NextDouble * rDist)
                    pCentre.Y = CSng(pCentre.Y + ran.NextDouble * rDist)

                End If

            End If

        End If
    End Sub

    ''' <summary>
    ''' Exports the levels to KML. It validates the list and the centre, rebuilds the global levels,
    ''' copies the centre and coordinate settings from the form into KMLExport, fills rRadii in KML
    ''' units (bKML True), and then saves the file and offers to open it.
    ''' </summary>
    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click
        Dim bCreated As Boolean

        If Not bCheckInputKML() Then Exit Sub

        ' Assign levels
        AssignLevels()

        KMLExport.bCentreLonLat = chkUTMLL.Checked
        ' The zone field is not used for a longitude and latitude centre, so a fixed zone is
        ' stored instead.
        If KMLExport.bCentreLonLat Then
            KMLExport.iUTMZone = 32
        Else
            KMLExport.iUTMZone = CInt(Me.txtUTMZone.Text)
        End If
        KMLExport.bSouthernHemisphere = chkSouthernHemisphere.Checked

        ' bCheckInputKML has already checked both fields as numbers in the range of the chosen
        ' system.
        KMLExport.pCentre.X = CSng(Me.txtX.Text)
        KMLExport.pCentre.Y = CSng(Me.txtY.Text)

        KMLExport.sLegendTitle = txtLegendTitle.Text.Trim

        Dim sOut As String
        Dim bProceed As Boolean = False

        ' Find distances
        sOut = "No valid levels found. Unable to proceed."
        If bShowThermalRadiationMap Then
            If iRadiationLevels = 0 Then
                MessageBox.Show(sOut, sMsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            Else
                FindDistancesThermalRadiation(True, bProceed)
            End If
        ElseIf bShowNoiseLevelMap Then
            If iNoiseLevels = 0 Then
                MessageBox.Show(sOut, sMsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            Else
                FindDistancesNoise(True, bProceed)
            End If
        End If
        If Not bProceed Then Exit Sub

        bCreated = False

        ' Export kml
        ExportKML(bCreated)

        If bCreated Then

            sOut = "KML correctly exported." & vbNewLine & _
                   "Do you want to open it?"
            If MessageBox.Show(sOut, sMsgCaption, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
                Try
                    ' Process.Start opens the file with the program the system associates with the
                    ' .kml extension. A failure here is reported and leaves the saved file in
                    ' place.
                    System.Diagnostics.Process.Start(KMLExport.sFile)
                Catch exc As Exception
                    sOut = "Unable to open the file in Google Earth." & vbNewLine & exc.Message
                    MessageBox.Show(sOut, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

            End If
        End If
    End Sub

    ''' <summary>
    ''' Adds centre checks on top of bCheckInput. A geographic centre needs a valid longitude and
    ''' latitude; otherwise easting, northing and the UTM zone are checked. Only the fields of the
    ''' chosen system are validated.
    ''' </summary>
    Private Function bCheckInputKML() As Boolean
        Dim sOut As String

        bCheckInputKML = False
        If Not bCheckInput() Then Exit Function

        If chkUTMLL.Checked Then
            ' Longitude
            If Not IsValidDouble(txtX, "Specify a numeric value for longitude [-180,180].", "Specify a numeric value for longitude [-180,180].", , , -180, 180, "Specify a numeric value for longitude [-180,180].") Then Exit Function
            ' Latitude
            If Not IsValidDouble(txtY, "Specify a numeric value for latitude [-90,90].", "Specify a numeric value for latitude [-90,90].", , , -90, 90, "Specify a numeric value for latitude [-90,90].") Then Exit Function

        Else
            ' Easting
            If Not IsValidDouble(txtX, "Specify a numeric value for Easting.", "Specify a numeric value for Easting.", , , 160000, 840000, "Easting is outside permissible range [160000,840000]") Then Exit Function
            ' Northing
            If Not IsValidDouble(txtY, "Specify a numeric value for Northing.", "Specify a numeric value for Northing.", , , 0, 10000000, "Northing is outside permissible range [0,10000000]") Then Exit Function
            ' UTM Zone
            If Not IsValidInteger(txtUTMZone, "Specify the UTM zone [1,60].", "Specify the UTM zone [1,60].", , , 1, 60, "Specify the UTM zone [1,60].") Then Exit Function

        End If

        bCheckInputKML = True
    End Function

    ''' <summary>
    ''' Writes the legend bitmap next to the KML file under the same base name, so C:\out\flare.kml
    ''' gives C:\out\flare.bmp, and returns that path in sLegendFile. Each kept level is drawn with
    ''' a white fill, its line colour as the outline and a black label. The caption is the level's
    ''' caption, or its value when the caption is empty. On any error the path comes back empty,
    ''' which WriteKML treats as a failure.
    ''' </summary>
    Friend Sub PrepareLegend(ByRef sLegendFile As String)
        Dim rLegendLeft As Single
        Dim rLegendtop As Single
        Dim rDistLab As Single
        Dim fColor As System.Drawing.Color
        Dim lColor As System.Drawing.Color
        Dim sFntName As String
        Dim iFntSize As Integer
        Dim fColour As System.Drawing.Color
        Dim fColours() As Color
        Dim lColours() As Color
        Dim lLabelColours() As Color
        Dim sLevelCaptions() As String
        Dim sTitle() As String
        Dim rSquareSize As Single

        Dim lPrintLevelsNumber As Short

        Dim shpLev As System.Windows.Forms.PictureBox

        Dim bFntBold As Boolean
        Dim bFntItalic As Boolean
        Dim bFntUnderline As Boolean

        Dim clsLeg As clsCreateLegend
        Dim sAnnex As String
        Dim i, iLevel As Integer
        Dim sOut As String

        sLegendFile = String.Empty

        Try

            sAnnex = System.IO.Path.GetFileNameWithoutExtension(KMLExport.sFile) & ".bmp"
            sLegendFile = System.IO.Path.GetDirectoryName(KMLExport.sFile) & "\" & sAnnex

            ' Only the levels AssignLevels kept are in the legend: list rows at or above the maximum
            ' are not in the level arrays.
            lPrintLevelsNumber = CShort(iRadiationLevels)
            If bShowNoiseLevelMap Then lPrintLevelsNumber = CShort(iNoiseLevels)
            ' With no kept levels these arrays are empty and the legend receives a level count of
            ' 0.
            ReDim fColours(lPrintLevelsNumber - 1)
            ReDim lColours(lPrintLevelsNumber - 1)
            ReDim lLabelColours(lPrintLevelsNumber - 1)
            For i = 0 To lPrintLevelsNumber - 1
                fColours(i) = Color.White
                lLabelColours(i) = Color.Black
                If bShowThermalRadiationMap Then
                    lColours(i) = Color.FromArgb(RadiationLevels(i).LineColor.R, RadiationLevels(i).LineColor.G, RadiationLevels(i).LineColor.B)
                ElseIf bShowNoiseLevelMap Then
                    lColours(i) = Color.FromArgb(NoiseLevels(i).LineColor.R, NoiseLevels(i).LineColor.G, NoiseLevels(i).LineColor.B)
                End If
            Next


            '' Assign color
            fColour = System.Drawing.Color.Black


            clsLeg = New clsCreateLegend

            clsLeg.sFileBMP = sLegendFile

            ' Bitmap shape properties
            clsLeg.rSquareSize = 20
            clsLeg.rDistLab = 1.5
            clsLeg.rX = 20
            clsLeg.rY = 0

            ' Assign
            clsLeg.iLevelsNumber = lPrintLevelsNumber
            clsLeg.bFntBold = bFntBold
            clsLeg.bFntItalic = bFntItalic
            clsLeg.bFntUnderline = bFntUnderline


            clsLeg.bUseSingleColor = True
            clsLeg.iFntSize = 14
            clsLeg.lFillColors = fColours
            clsLeg.lOutlineColors = lColours
            clsLeg.iThickness = 4
            clsLeg.lFntColor = fColour
            clsLeg.lLabelColors = lLabelColours
            clsLeg.lSingleColor = Color.Black
            clsLeg.sFntName = "Courier"

            ' Title, label captions, numbers
            ReDim sTitle(0)
            sTitle(0) = KMLExport.sLegendTitle
            If "http://www.mapvendor.example/images/logo_ge.png" <> String.Empty Then
                sTitle(0) = sTitle(0) & " - http://www.mapvendor.example"
            End If

            clsLeg.sTitle = sTitle
            clsLeg.iTitles = 1


            clsLeg.bLines = True

            ReDim sLevelCaptions(lPrintLevelsNumber - 1)
            clsLeg.bFill = False
            clsLeg.bOutline = True
            For i = 0 To lPrintLevelsNumber - 1

                If bShowThermalRadiationMap Then
                    sLevelCaptions(i) = RadiationLevels(i).Value.ToString
                    ' The comparison result is converted to text for Trim, and If turns True or
                    ' False back into a Boolean. The caption therefore replaces the value whenever
                    ' it is not empty.
                    If Trim(RadiationLevels(i).Caption <> String.Empty) Then
                        sLevelCaptions(i) = RadiationLevels(i).Caption
                    End If
                ElseIf bShowNoiseLevelMap Then
                    sLevelCaptions(i) = NoiseLevels(i).Value.ToString
                    If Trim(NoiseLevels(i).Caption <> String.Empty) Then
                        sLevelCaptions(i) = NoiseLevels(i).Caption
                    End If
                End If
            Next

            clsLeg.sLevelCaptions = sLevelCaptions

            ' The path in sLegendFile is kept only if Plot returns without an exception.
            clsLeg.Plot()

            If Not IsNothing(clsLeg) Then clsLeg = Nothing

        Catch exc As Exception

            sLegendFile = String.Empty
            MessageBox.Show("Error creating the plot legend." & vbNewLine & exc.Message, sMsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub


End Class

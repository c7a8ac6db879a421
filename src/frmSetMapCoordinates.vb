''' <summary>
''' Calibrates the base map's scale from two reference points. The user clicks two pixel positions
''' on the map in the main form and types their real coordinates here. While this form is open,
''' BaseMap.bScaling is set, the map picture shows a cross cursor and the menu is disabled; every
''' way out (OK, Close, or closing the form) undoes all three. btnOk_Click runs bCheckInput first,
''' then copies the points into BaseMap, derives dScale as units per pixel, stores the chosen units
''' and marks the map georeferenced. Keystrokes in the four unit fields pass through
''' AccettaSoloNumeri.
''' </summary>
Public Class frmSetMapCoordinates

    Private Sub frmSetMapCoordinates_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The form opens with the initial point selected, and each group box is enabled only while
        ' its radio button is checked; the two CheckedChanged handlers keep this in step
        ' afterwards.
        optInitialPoint.Checked = True

        optFinalPoint.Checked = False

        grpInitialPoint.Enabled = optInitialPoint.Checked

        grpFinalPoint.Enabled = optFinalPoint.Checked

        ' The combo index and the MapUnits value are used interchangeably, here and in
        ' btnOk_Click, so the items are added in the enum's order.
        cmbMapUnits.Items.Add(Flares.MapUnits.Meters.ToString)

        cmbMapUnits.Items.Add(Flares.MapUnits.Feet.ToString)

        cmbMapUnits.Items.Add(Flares.MapUnits.Yards.ToString)

        cmbMapUnits.SelectedIndex = BaseMap.Units

        ' The pixel fields are read-only here because their values come from clicks on the map,
        ' not from typing.
        txtXi_Pix.Enabled = False

        txtYi_Pix.Enabled = False

        txtXf_Pix.Enabled = False

        txtYf_Pix.Enabled = False

        Flares.BaseMap.bScaling = True

        frmMenu.picBaseMap.Cursor = Cursors.Cross

        ' Only btnOk_Click stores a positive dScale, so a positive value means an earlier
        ' calibration exists, and its points are shown again for editing.
        If BaseMap.dScale > 0 Then

            txtXi_Pix.Text = BaseMap.PointIniPixels.X.ToString

            txtYi_Pix.Text = BaseMap.PointIniPixels.Y.ToString

            txtXf_Pix.Text = BaseMap.PointFinPixels.X.ToString

            txtYf_Pix.Text = BaseMap.PointFinPixels.Y.ToString

            txtXi_Units.Text = BaseMap.PointIniUnits.X.ToString

            txtYi_Units.Text = BaseMap.PointIniUnits.Y.ToString

            txtXf_Units.Text = BaseMap.PointFinUnits.X.ToString

            txtYf_Units.Text = BaseMap.PointFinUnits.Y.ToString

        End If
        ' The menu stays disabled until one of the exit paths calls EnableMenu(True).
        EnableMenu(False)
    End Sub

    Private Sub frmSetMapCoordinates_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Closing by any route ends scaling mode, so later map clicks are no longer taken as
        ' calibration points.
        BaseMap.bScaling = False

        frmMenu.picBaseMap.Cursor = Cursors.Default
        EnableMenu(True)
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click

        BaseMap.bScaling = False

        frmMenu.picBaseMap.Cursor = Cursors.Default
        EnableMenu(True)
        Me.Close()

    End Sub

    Private Sub optInitialPoint_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optInitialPoint.CheckedChanged
        grpInitialPoint.Enabled = optInitialPoint.Checked
    End Sub

    Private Sub optFinalPoint_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optFinalPoint.CheckedChanged
        grpFinalPoint.Enabled = optFinalPoint.Checked
    End Sub

    ''' <summary>
    ''' Returns True only when every check passes; each failing branch shows one message and leaves
    ''' the result False, and the checks stop at the first failure in the order written.
    ''' </summary>
    Private Function bCheckInput() As Boolean

        bCheckInput = False

        Dim sMessage As String = "The field cannot be empty."

        If bTextFieldIsEmpty(txtXi_Units, sMessage) Then Exit Function

        If bTextFieldIsEmpty(txtYi_Units, sMessage) Then Exit Function

        If bTextFieldIsEmpty(txtXf_Units, sMessage) Then Exit Function

        If bTextFieldIsEmpty(txtYf_Units, sMessage) Then Exit Function

        If txtXi_Pix.Text.Trim = String.Empty Or txtYi_Pix.Text.Trim = String.Empty Then

            MessageBox.Show("Specify the coordinates of the initial point in pixels by clicking over the map", sMsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)

        ElseIf txtXf_Pix.Text.Trim = String.Empty Or txtYf_Pix.Text.Trim = String.Empty Then

            MessageBox.Show("Specify the coordinates of the final point in pixels by clicking over the map", sMsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)

        ElseIf txtXi_Pix.Text.Trim = txtXf_Pix.Text.Trim And txtYi_Pix.Text.Trim = txtYf_Pix.Text.Trim Then

            MessageBox.Show("Specify two different points in pixels by clicking over the map", sMsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)

        ElseIf Not IsNumeric(txtXi_Units.Text) Then

            txtIssueError(txtXi_Units, "Specify a numerical value for the X coordinate of the initial point")

        ElseIf Not IsNumeric(txtYi_Units.Text) Then

            txtIssueError(txtYi_Units, "Specify a numerical value for the Y coordinate of the initial point")

        ElseIf Not IsNumeric(txtXf_Units.Text) Then

            txtIssueError(txtXf_Units, "Specify a numerical value for the X coordinate of the final point")

        ElseIf Not IsNumeric(txtYf_Units.Text) Then

            txtIssueError(txtYf_Units, "Specify a numerical value for the Y coordinate of the final point")

        Else

            bCheckInput = True

        End If

    End Function

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click

        ' bCheckInput has to run first, since CInt below throws on empty or non-numeric text.
        If Not bCheckInput() Then Exit Sub

        Flares.BaseMap.PointIniPixels.X = CInt(txtXi_Pix.Text)

        Flares.BaseMap.PointIniPixels.Y = CInt(txtYi_Pix.Text)

        Flares.BaseMap.PointFinPixels.X = CInt(txtXf_Pix.Text)

        Flares.BaseMap.PointFinPixels.Y = CInt(txtYf_Pix.Text)

        Flares.BaseMap.PointIniUnits.X = CInt(txtXi_Units.Text)

        Flares.BaseMap.PointIniUnits.Y = CInt(txtYi_Units.Text)

        Flares.BaseMap.PointFinUnits.X = CInt(txtXf_Units.Text)

        Flares.BaseMap.PointFinUnits.Y = CInt(txtYf_Units.Text)

        Dim Cx As Double

        Dim Cy As Double

        Cx = (BaseMap.PointFinPixels.X - BaseMap.PointIniPixels.X)

        Cy = (BaseMap.PointFinPixels.Y - BaseMap.PointIniPixels.Y)

        ' Straight-line distance between the two clicked points, in pixels.
        Dim dPixelsDistance As Double = Math.Sqrt(Cx * Cx + Cy * Cy)

        ' Cx and Cy are reused for the same distance in map units. Because the scale is a ratio of
        ' the two lengths, the direction between the points does not enter it.
        Cx = (BaseMap.PointFinUnits.X - BaseMap.PointIniUnits.X)

        Cy = (BaseMap.PointFinUnits.Y - BaseMap.PointIniUnits.Y)

        Dim dUnitsDistance As Double = Math.Sqrt(Cx * Cx + Cy * Cy)

        ' For example, pixels (100,100) to (400,500) are 500 apart and units (0,0) to (1500,2000)
        ' are 2500 apart, giving 5 units per pixel. bCheckInput refuses two coinciding pixel
        ' points, which would give a divisor of 0.
        BaseMap.dScale = dUnitsDistance / dPixelsDistance

        ' Converts the combo index back to MapUnits, matching the order in which the items were
        ' added at load.
        BaseMap.Units = CType(cmbMapUnits.SelectedIndex, Flares.MapUnits)

        BaseMap.bScaling = False

        frmMenu.picBaseMap.Cursor = Cursors.Default

        ' Stacking coordinates becomes available only once a scale exists.
        frmMenu.StackCoordinatesToolStripButton.Enabled = True

        ' With dScale 5 and Meters, the label reads "Scale: 5.00000 Meters/pixel".
        frmMenu.lblScale.Text = "Scale: " & BaseMap.dScale.ToString("f5") & " " _
                                          & BaseMap.Units.ToString & "/pixel"

        frmMenu.lblScale.Visible = True

        BaseMap.bGeoreferenced = True
        EnableMenu(True)
        Me.Close()

    End Sub

    Private Sub txtXi_Units_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtXi_Units.KeyPress
        ' KeyAscii is passed to AccettaSoloNumeri, and whatever value it holds afterwards is
        ' written back into the event; a value of 0 marks the key as handled, so the text box
        ' drops it. The three handlers below repeat this for the other unit fields.
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        AccettaSoloNumeri(KeyAscii, txtXi_Units, False, False, False)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txtYi_Units_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtYi_Units.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        AccettaSoloNumeri(KeyAscii, txtYi_Units, False, False, False)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txtXf_Units_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtXf_Units.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        AccettaSoloNumeri(KeyAscii, txtXf_Units, False, False, False)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txtYf_Units_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtYf_Units.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        AccettaSoloNumeri(KeyAscii, txtYf_Units, False, False, False)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

End Class

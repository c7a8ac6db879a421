''' <summary>
''' Lets the user set the stack's position on the base map and choose how its marker is drawn.
''' Loading turns on BaseMap.bStackPositioning, switches the map cursor to a crosshair and disables
''' the menu; closing the form turns these back. Marker edits are copied into TemporaryMarker as
''' they happen. BaseMap's stored position and marker change only when OK passes the input check. On
''' OK with the marker shown, frmMenu's marker list is rebuilt and the map is redrawn.
''' </summary>
Public Class frmStackCoordinates

    Private Sub frmStackCoordinates_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        BaseMap.bStackPositioning = True
        frmMenu.picBaseMap.Cursor = Cursors.Cross

        ' Disabled so the coordinates cannot be typed in; the message in bCheckInput asks for a
        ' click on the map instead.
        txtX.Enabled = False
        txtY.Enabled = False
        txtXPixels.Enabled = False
        txtYPixels.Enabled = False

        FillTextField(txtX, BaseMap.PointStackUnits.X)
        FillTextField(txtY, BaseMap.PointStackUnits.Y)
        FillTextField(txtXPixels, BaseMap.PointStackPixels.X)
        FillTextField(txtYPixels, BaseMap.PointStackPixels.Y)

        ' The size and colour controls follow the checkbox, so they can only be changed while a
        ' marker is shown.
        chkShowMarker.Checked = BaseMap.StackMarker.bShow
        cmbMarkerSize.Enabled = BaseMap.StackMarker.bShow
        btnMarkerColor.Enabled = BaseMap.StackMarker.bShow

        ' Sizes 1 to 10 are added before the stored size is selected, because SelectedItem can
        ' match nothing in an empty list.
        Dim i = 1
        Do While i <= 10
            cmbMarkerSize.Items.Add(i)
            i += 1
        Loop

        cmbMarkerSize.SelectedItem = BaseMap.StackMarker.iSize
        ' Built from R, G and B only, so the button colour is always opaque.
        btnMarkerColor.BackColor = Color.FromArgb(BaseMap.StackMarker.cColor.R, BaseMap.StackMarker.cColor.G, BaseMap.StackMarker.cColor.B)

        ' TemporaryMarker starts as a copy of the stored marker and is then updated by the control
        ' handlers. BaseMap.StackMarker stays untouched until OK.
        TemporaryMarker.bShow = BaseMap.StackMarker.bShow
        TemporaryMarker.iSize = BaseMap.StackMarker.iSize
        TemporaryMarker.cColor.R = BaseMap.StackMarker.cColor.R
        TemporaryMarker.cColor.G = BaseMap.StackMarker.cColor.G
        TemporaryMarker.cColor.B = BaseMap.StackMarker.cColor.B

        EnableMenu(False)

    End Sub

    ''' <summary>
    ''' Runs for every way the form closes, including after btnOk and btnClose, so the positioning
    ''' flag, cursor and menu are restored even when the form is closed from the title bar.
    ''' </summary>
    Private Sub frmStackCoordinates_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        BaseMap.bStackPositioning = False
        frmMenu.picBaseMap.Cursor = Cursors.Default
        EnableMenu(True)

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click

        BaseMap.bStackPositioning = False
        frmMenu.picBaseMap.Cursor = Cursors.Default
        EnableMenu(True)
        Me.Close()

    End Sub

    ''' <summary>
    ''' Only the unit coordinates are tested; an empty value means no map click has filled them yet.
    ''' </summary>
    Private Function bCheckInput() As Boolean

        bCheckInput = False

        If (txtX.Text.Trim = String.Empty) Or (txtY.Text.Trim = String.Empty) Then
            MessageBox.Show("Specify the coordinates of the stack by clicking over the map", sMsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            bCheckInput = True
        End If

    End Function

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click

        If bCheckInput() = False Then Exit Sub

        BaseMap.PointStackPixels.X = txtXPixels.Text
        BaseMap.PointStackPixels.Y = txtYPixels.Text
        BaseMap.PointStackUnits.X = txtX.Text
        BaseMap.PointStackUnits.Y = txtY.Text
        BaseMap.StackMarker.bShow = chkShowMarker.Checked
        BaseMap.StackMarker.iSize = cmbMarkerSize.SelectedItem
        BaseMap.StackMarker.cColor.R = btnMarkerColor.BackColor.R
        BaseMap.StackMarker.cColor.G = btnMarkerColor.BackColor.G
        BaseMap.StackMarker.cColor.B = btnMarkerColor.BackColor.B
        BaseMap.bStackPositioning = False
        ' bStackPositioned records that a position has been accepted at least once.
        BaseMap.bStackPositioned = True

        frmMenu.picBaseMap.Cursor = Cursors.Default

        If BaseMap.StackMarker.bShow Then
            With frmMenu
                ' An existing rectangle is replaced, so the marker takes the new position and size.
                .m_Markers.Clear()
                ' Integer division centres the square on the point: at (100, 50) with size 5, 5 \
                ' 2 = 2 gives a 5 by 5 rectangle at (98, 48).
                .m_Markers.Add(New Rectangle(BaseMap.PointStackPixels.X - (BaseMap.StackMarker.iSize \ 2), BaseMap.PointStackPixels.Y - (BaseMap.StackMarker.iSize \ 2), BaseMap.StackMarker.iSize, BaseMap.StackMarker.iSize))
                .picBaseMap.Invalidate()
            End With
        End If

        EnableMenu(True)
        Me.Close()

    End Sub

    Private Sub btnMarkerColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMarkerColor.Click

        Dim cdMarkerBase As New ColorDialog

        If cdMarkerBase.ShowDialog() = DialogResult.OK Then
            btnMarkerColor.BackColor = cdMarkerBase.Color
        End If
        ' Cancelling the dialog keeps the old button colour, which is still copied below.
        cdMarkerBase = Nothing

        TemporaryMarker.cColor.R = btnMarkerColor.BackColor.R
        TemporaryMarker.cColor.G = btnMarkerColor.BackColor.G
        TemporaryMarker.cColor.B = btnMarkerColor.BackColor.B

    End Sub

    Private Sub chkShowMarker_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkShowMarker.CheckedChanged

        btnMarkerColor.Enabled = chkShowMarker.Checked
        cmbMarkerSize.Enabled = chkShowMarker.Checked
        TemporaryMarker.bShow = chkShowMarker.Checked

    End Sub

    Private Sub cmbMarkerSize_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMarkerSize.SelectedIndexChanged

        ' SelectedItem holds the Integer added in Load, so it converts back directly.
        TemporaryMarker.iSize = cmbMarkerSize.SelectedItem

    End Sub

End Class

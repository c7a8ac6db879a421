''' <summary>
''' Dialog that collects the centre position, UTM zone, hemisphere and colour for exporting a stack
''' as KML, then writes the file. On load it fills its controls from the shared KMLStackExport
''' settings, falling back to BaseMap's stack position. On OK it validates the fields first, because
''' they are then converted with CInt and CSng. It copies the values back into KMLStackExport, asks
''' for a save path and hands everything to clsDrawStackKML. StackExportKML, WriteStackKML and
''' GetCentreCoordinates read KMLStackExport rather than the controls, so it must be updated before
''' they run.
''' </summary>
Public Class frmExportStack

    Private Sub frmExportStack_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        InitialiseControls()

    End Sub

    ''' <summary>
    ''' The longitude/latitude flag decides whether the zone and hemisphere controls are editable
    ''' and which axis captions appear. Any exception is reported through IssueErrorMessage, and the
    ''' form still opens.
    ''' </summary>
    Private Sub InitialiseControls()

        Dim ToolTip1 As New ToolTip

        ' Setup the ToolTip text for the Object
        ToolTip1.SetToolTip(Me.btnOk, "Export KML and close the form")
        ToolTip1.SetToolTip(Me.btnClose, "Close the form")

        ToolTip1.Active = True

        Try

            ' K.M.L.
            chkUTMLL.Checked = KMLStackExport.bCentreLonLat
            FillTextField(txtUTMZone, KMLStackExport.iUTMZone)
            txtUTMZone.Enabled = Not KMLStackExport.bCentreLonLat
            txtUTMZone.Text = KMLStackExport.iUTMZone.ToString
            chkSouthernHemisphere.Enabled = Not KMLStackExport.bCentreLonLat
            chkSouthernHemisphere.Checked = KMLStackExport.bSouthernHemisphere
            btnStackColor.BackColor = Color.FromArgb(KMLStackExport.cColor.R, KMLStackExport.cColor.G, KMLStackExport.cColor.B)

            ' The stored centre is used only when X exceeds -181 and Y exceeds -91. Otherwise the
            ' base map's stack position is used if it has one. With neither, the fields are left
            ' blank.
            If KMLStackExport.pCentre.X > -181 And KMLStackExport.pCentre.Y > -91 Then
                FillTextField(txtX, KMLStackExport.pCentre.X)
                FillTextField(txtY, KMLStackExport.pCentre.Y)
            ElseIf BaseMap.bStackPositioned Then
                FillTextField(txtX, BaseMap.PointStackUnits.X)
                FillTextField(txtY, BaseMap.PointStackUnits.Y)
            Else
                txtX.Text = String.Empty
                txtY.Text = String.Empty
            End If

            If KMLStackExport.bCentreLonLat Then
                lblX.Text = "Longitude (deg)"
                lblY.Text = "Latitude (deg)"
            Else
                lblX.Text = "Easting (m)"
                lblY.Text = "Northing (m)"
            End If


        Catch exc As Exception

            Dim sError As String

            sError = "Error assigning KML variables." & vbCrLf & exc.Message

            IssueErrorMessage(sError)

        End Try

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' Checks the fields for the current mode and stops at the first failing one, returning False.
    ''' Longitude must be in [-180,180] and latitude in [-90,90]. In UTM mode, easting must be in
    ''' [160000,840000], northing in [0,10000000] and the zone in [1,60]. The zone box is checked
    ''' only in UTM mode.
    ''' </summary>
    Private Function bCheckInputKML() As Boolean

        'checks input for kml.
        bCheckInputKML = False

        If chkUTMLL.Checked = True Then

            ' Lon Lat of centre of stack
            If Not IsValidDouble(txtX, "Specify a numeric value for longitude [-180,180].", _
                "Specify a numeric value for longitude [-180,180].", _
                Nothing, 0, -180, 180, "Specify a numeric value for longitude [-180,180].") Then Exit Function

            If Not IsValidDouble(txtY, "Specify a numeric value for latitude [-90,90].", _
                "Specify a numeric value for latitude [-90,90].", _
                Nothing, 0, -90, 90, "Specify a numeric value for latitude [-90,90].") Then Exit Function

        Else

            ' UTM of centre
            If Not IsValidDouble(txtX, "Specify a numeric value for Easting.", _
                "Specify a numeric value for Easting.", _
                Nothing, 0, 160000, 840000, "Easting is outside permissible range [160000,840000]") Then Exit Function

            If Not IsValidDouble(txtY, "Specify a numeric value for Northing.", _
                "Specify a numeric value for Northing.", _
                Nothing, 0, 0, 10000000, "Northing is outside permissible range [0,10000000]") Then Exit Function

            If Not IsValidInteger(txtUTMZone, "Specify the UTM zone [1,60].", _
                "Specify the UTM zone [1,60].", _
                Nothing, 0, 1, 60, "Specify the UTM zone [1,60].") Then Exit Function

        End If

        bCheckInputKML = True

    End Function

    Private Sub btnStackColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStackColor.Click

        PickColor(btnStackColor)

    End Sub

    ''' <summary>
    ''' Keeps the same enable and caption rules as InitialiseControls, so toggling the mode after
    ''' load gives the same layout.
    ''' </summary>
    Private Sub chkUTMLL_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUTMLL.CheckedChanged

        EnableTextField(txtUTMZone, Not (chkUTMLL.Checked))
        chkSouthernHemisphere.Enabled = Not (chkUTMLL.Checked)

        If chkUTMLL.Checked Then
            lblX.Text = "Longitude (deg)"
            lblY.Text = "Latitude (deg)"
        Else
            lblX.Text = "Easting (m)"
            lblY.Text = "Northing (m)"
        End If

    End Sub

    ''' <summary>
    ''' The input checks must pass before any conversion, since CInt and CSng below would throw on
    ''' non-numeric text.
    ''' </summary>
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click

        ' Exports KML of stack and closes form.

        Dim sMessage As String, bCreated As Boolean, exc As Exception

        If Not bCheckInputKML() Then Exit Sub ' checks input

        KMLStackExport.bCentreLonLat = chkUTMLL.Checked

        ' In longitude/latitude mode the zone box is neither validated nor enabled, so a fixed 32
        ' is stored instead of parsing it.
        If KMLStackExport.bCentreLonLat Then
            KMLStackExport.iUTMZone = 32
        Else
            KMLStackExport.iUTMZone = CInt(txtUTMZone.Text)
        End If

        KMLStackExport.bSouthernHemisphere = chkSouthernHemisphere.Checked

        ' Single keeps about seven significant digits. Near 5,000,000 adjacent Single values are
        ' 0.5 apart, so a northing of 5000000.3 is stored as 5000000.5.
        KMLStackExport.pCentre.X = CSng(txtX.Text)
        KMLStackExport.pCentre.Y = CSng(txtY.Text)
        KMLStackExport.sLegendTitle = String.Empty
        ' Only red, green and blue are copied. On the next load, FromArgb(R, G, B) rebuilds the
        ' button colour as fully opaque.
        KMLStackExport.cColor.R = btnStackColor.BackColor.R
        KMLStackExport.cColor.G = btnStackColor.BackColor.G
        KMLStackExport.cColor.B = btnStackColor.BackColor.B

        ' bCreated becomes True only when WriteStackKML finishes Draw without an exception. A
        ' cancelled save dialog or a failed write skips the open prompt.
        bCreated = False
        StackExportKML(bCreated)

        If bCreated Then
            sMessage = "Stack KML correctly exported." & vbCrLf & "Do you want to open it?"
            If MessageBox.Show(sMessage, sMsgCaption, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then

                Try
                    ' Opens the file with whatever program the shell associates with .kml. A
                    ' failure is only reported, and the form still closes.
                    Process.Start(KMLStackExport.sFile)
                Catch exc

                    sMessage = "Unable to open the file in Google Earth." & vbCrLf & exc.Message
                    MessageBox.Show(sMessage, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

                End Try

            End If

        End If

        ' Reached on success, cancel and failure alike.
        Me.Close()

    End Sub

    ''' <summary>
    ''' The save dialog starts at the previous path if there is one. Cancelling leaves sFile
    ''' unchanged and returns with bCreated False. An accepted name becomes the new sFile, which
    ''' WriteStackKML writes to.
    ''' </summary>
    Private Sub StackExportKML(ByRef bCreated As Boolean)

        'exports stack as kml.

        Dim dlgSave As New System.Windows.Forms.SaveFileDialog

        dlgSave.Filter = "KML files|*.kml"

        If Trim(KMLStackExport.sFile) <> String.Empty Then dlgSave.FileName = KMLStackExport.sFile
        If dlgSave.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            KMLStackExport.sFile = dlgSave.FileName
        Else
            bCreated = False
            Exit Sub
        End If
        dlgSave = Nothing
        If KMLStackExport.sFile = String.Empty Then Exit Sub

        WriteStackKML(bCreated)

    End Sub

    ''' <summary>
    ''' Writes the stack KML to KMLStackExport.sFile, the file StackExportKML asked for.
    ''' </summary>
    Friend Sub WriteStackKML(ByRef bCreated As Boolean)

        Dim oKMLstack As clsDrawStackKML
        Dim pCentre As PointF
        Dim exc As Exception

        Try

            ' The centre passed to the drawing object is the stored centre plus a small random
            ' offset, not the exact typed value.
            GetCentreCoordinates(pCentre)
            Debug.Print("frmExportStack.StackExportKML Stack coords " & pCentre.X.ToString & " " & pCentre.Y.ToString)

            oKMLstack = New clsDrawStackKML

            oKMLstack.File = KMLStackExport.sFile
            ' Units, diameter and height come from the shared Options and Sizing state, not from
            ' this form.
            oKMLstack.Units = Options.Units
            oKMLstack.Centre = pCentre
            oKMLstack.CentreIsLonLat = KMLStackExport.bCentreLonLat
            oKMLstack.IsSouthernHemisphere = KMLStackExport.bSouthernHemisphere
            oKMLstack.UTMZone = KMLStackExport.iUTMZone
            oKMLstack.Diameter = Sizing.rDiameter
            oKMLstack.Height = Sizing.rHeight
            oKMLstack.Color = KMLStackExport.cColor
            oKMLstack.Width = 1

            oKMLstack.Title = String.Empty

            oKMLstack.rXOverlay = 0
            oKMLstack.rYOverlay = 1
            oKMLstack.rXScreen = 0
            oKMLstack.rYScreen = 1

            oKMLstack.sLegendURL = String.Empty
            oKMLstack.sLogoURL = "http://www.stacklogo.example/images/logo_ge.png"

            oKMLstack.Altitude = 0
            oKMLstack.Range = 300
            oKMLstack.Heading = 0
            oKMLstack.Tilt = 30

            oKMLstack.Draw()

            oKMLstack = Nothing

            bCreated = True

        Catch exc

            MessageBox.Show("Error exporting KML file '" & KMLStackExport.sFile & "'" & vbCrLf & exc.Message, sMsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Error)
            bCreated = False

        End Try

    End Sub

    ''' <summary>
    ''' Adds NextDouble() * OffsetArc, a value in [0, OffsetArc), to each axis separately. The
    ''' existing comment gives the reason: so lines don't overlap. In UTM mode the shift is under 60
    ''' per axis; for example, a draw of 0.5 moves easting 500000 to 500030. A new Random is created
    ''' on every call, so repeated exports of the same centre land at slightly different points.
    ''' </summary>
    Private Sub GetCentreCoordinates(ByRef pCentre As PointF)

        Const nOffset As Single = 60 ' default amount by which the base is offset
        Dim OffsetArc As Single = nOffset ' amount by which to offset the KML point

        ' In longitude/latitude mode a shift of 60 would move the point far away, so the maximum
        ' offset becomes 0.0001 degrees.
        If KMLStackExport.bCentreLonLat Then OffsetArc = 0.0001

        pCentre.X = KMLStackExport.pCentre.X
        pCentre.Y = KMLStackExport.pCentre.Y

        If "http://www.stacklogo.example/images/logo_ge.png" = String.Empty Then Exit Sub

        Dim r As New Random ' random number, to offset the point, this way lines dont overlap on the KML

        pCentre.X = pCentre.X + r.NextDouble * OffsetArc
        pCentre.Y = pCentre.Y + r.NextDouble * OffsetArc

    End Sub

End Class

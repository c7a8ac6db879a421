''' <summary>
''' Draws one red line-and-marker chart of either thermal radiation or noise level against distance,
''' reading the step arrays of ThermalImpact or AcousticImpact. On load, CommonSettings first stores
''' the control's pane in myPane and applies the shared axis, scroll, tooltip and watermark
''' settings. One of the two plot routines, picked by the global flags, then fills that pane. The
''' same flags steer MyPointValueEvent, so tooltip wording follows whatever they hold at hover time.
''' Resizing keeps the control fitted to the client area, and a user close clears the curves.
''' </summary>
Public Class frmImpactCharts
    Dim myPane As ZedGraph.GraphPane

    Public Sub New()
        InitializeComponent()
        ' The handler is attached after InitializeComponent because the control only exists from
        ' then on. It supplies the hover text that CommonSettings enables through
        ' IsShowPointValues.
        AddHandler ZedGraphControl1.PointValueEvent, AddressOf MyPointValueEvent
    End Sub

    Private Sub frmImpactCharts_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' This must run first because it assigns myPane, which both plot routines use. If it fails
        ' before that assignment, the plot routine's own Try catches the resulting null reference
        ' and reports it.
        CommonSettings()

        ' Thermal wins when both flags are set. With neither flag set, the form shows only the
        ' empty styled pane.
        If bShowThermalRadiationChart = True Then
            ShowThermalRadiation()
        ElseIf bShowNoiseLevelChart = True Then
            ShowNoiseLevel()
        End If

    End Sub

    Private Sub CommonSettings()

        Try

            ' Get a reference to the GraphPane instance in the ZedGraphControl
            myPane = ZedGraphControl1.GraphPane

            myPane.XAxis.IsVisible = True
            myPane.XAxis.MajorGrid.IsVisible = True

            myPane.XAxis.Type = ZedGraph.AxisType.Linear

            myPane.XAxis.MajorTic.IsBetweenLabels = False

            myPane.XAxis.IsVisible = True
            myPane.YAxis.IsVisible = True

            myPane.YAxis.Scale.FontSpec.FontColor = Color.Black
            myPane.YAxis.Title.FontSpec.FontColor = Color.Black
            myPane.YAxis.MajorTic.IsOpposite = False
            myPane.YAxis.MinorTic.IsOpposite = False
            myPane.YAxis.MajorGrid.IsZeroLine = False

            ' Y tick labels are drawn inside the plot area rather than beside it.
            myPane.YAxis.Scale.Align = ZedGraph.AlignP.Inside

            myPane.YAxis.MajorGrid.IsVisible = True

            myPane.Y2Axis.IsVisible = False

            'Don't show the legend
            myPane.Legend.IsVisible = False

            ' The watermark is placed by chart fractions. Its left edge sits at 30% of the width
            ' and its bottom at 70% of the height from the top, so its three lines stack upward
            ' from that anchor.
            Dim Stamp As ZedGraph.TextObj = New ZedGraph.TextObj( _
                                "EVALUATION COPY" & ControlChars.Lf & _
                                "Flares is Copyright Zalronia srl" & ControlChars.Lf & _
                                "http://www.zalronia.com", _
                                0.3F, 0.7F, _
                                ZedGraph.CoordType.ChartFraction, _
                                ZedGraph.AlignH.Left, ZedGraph.AlignV.Bottom)

            Stamp.FontSpec.StringAlignment = Drawing.StringAlignment.Near
            myPane.GraphObjList.Add(Stamp)

            ZedGraphControl1.IsShowHScrollBar = True
            ZedGraphControl1.IsShowVScrollBar = True

            ' Scroll ranges follow the data extent, and only the primary Y axis scrolls, since Y2
            ' is hidden.
            ZedGraphControl1.IsAutoScrollRange = True
            ZedGraphControl1.IsScrollY2 = False

            ZedGraphControl1.IsShowPointValues = True

            SetSize()

            ' The scales are recalculated here before any curve exists; each plot routine calls
            ' AxisChange again after adding its data.
            ZedGraphControl1.AxisChange()
            ZedGraphControl1.Invalidate()

        Catch ex As Exception
            Dim sMsg As String
            sMsg = "Error applying chart common settings." & ControlChars.CrLf & ex.Message
            MessageBox.Show(sMsg, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub ShowThermalRadiation()

        Try

            Dim i As Integer
            Dim pointpList As ZedGraph.PointPairList
            Dim CurveItem1 As ZedGraph.LineItem
            Dim rMinD, rMaxD, rMinI, rMaxI As Single
            Dim sSerieLabel As String

            ' Create a PointPairList of doubles to use as the Data Source

            pointpList = New ZedGraph.PointPairList()

            rMinD = 0
            rMaxD = 0
            ' Because the extremes start at 0, rMaxI is never below 0 and rMinI never above 0,
            ' whatever the data.
            rMinI = 0
            rMaxI = 0

            'Prepare X and Y axis using i as steps
            For i = 0 To ThermalImpact.iStepsNumber - 1
                'Line 
                pointpList.Add(ThermalImpact.rDistances(i), ThermalImpact.rRadiation(i))
                ' Point i pairs rDistances(i) with rRadiation(i), so both arrays need at least
                ' iStepsNumber entries, or the index error lands in the Catch. With iStepsNumber
                ' at 0 the list is empty and rMaxI stays 0.
                rMinI = Math.Min(rMinI, ThermalImpact.rRadiation(i))
                rMaxI = Math.Max(rMaxI, ThermalImpact.rRadiation(i))
            Next

            ' Clearing first keeps a repeated call from stacking a second curve on the pane.
            myPane.CurveList.Clear()
            sSerieLabel = "Thermal radiation"

            'Show receptors line
            CurveItem1 = myPane.AddCurve(sSerieLabel, pointpList, Color.Red, ZedGraph.SymbolType.Circle)
            CurveItem1.Symbol.Fill = New ZedGraph.Fill(Color.Red)
            CurveItem1.Line.IsVisible = True

            ' The X range is fixed to the distance span from ThermalImpact rather than fitted to
            ' the plotted points.
            myPane.XAxis.Scale.Min = ThermalImpact.rInitialDistance
            myPane.XAxis.Scale.Max = ThermalImpact.rFinalDistance
            myPane.XAxis.Title.Text = "Downwind distance " & sGetUnits(FlaresVariables.Distance.ToString())

            myPane.YAxis.Scale.Min = 0
            ' This adds 10% headroom, so a peak of 5.0 gives an axis top of 5.5. With no points,
            ' or none above 0, the top is 0.
            myPane.YAxis.Scale.Max = rMaxI * 1.1
            myPane.YAxis.Title.Text = "Thermal radiation " & sGetUnits(FlaresVariables.ThermalRadiation.ToString())

            CurveItem1.IsY2Axis = False

            ' Tick layout is recomputed with the explicit limits set above. The title below is
            ' assigned afterwards and appears when the pane repaints.
            myPane.AxisChange()

            ' Set the titles
            myPane.Title.Text = "Thermal radiation"

        Catch ex As Exception
            Dim sMsg As String
            sMsg = "Error plotting thermal radiation chart." & ControlChars.CrLf & ex.Message
            MessageBox.Show(sMsg, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    Private Sub ShowNoiseLevel()

        Try
            Dim i As Integer
            Dim pointpList As ZedGraph.PointPairList
            Dim CurveItem1 As ZedGraph.LineItem
            Dim rMinD, rMaxD, rMinI, rMaxI As Single
            Dim sSerieLabel As String

            ' Create a PointPairList of doubles to use as the Data Source

            pointpList = New ZedGraph.PointPairList()

            rMinD = 0
            rMaxD = 0
            rMinI = 0
            rMaxI = 0

            'Prepare X and Y axis using i as steps
            For i = 0 To AcousticImpact.iStepsNumber - 1
                'Line 
                pointpList.Add(AcousticImpact.rDistances(i), AcousticImpact.rNoise(i))
                ' This is the same scan as the thermal chart, run over rNoise with its paired
                ' distances.
                rMinI = Math.Min(rMinI, AcousticImpact.rNoise(i))
                rMaxI = Math.Max(rMaxI, AcousticImpact.rNoise(i))
            Next

            myPane.CurveList.Clear()
            sSerieLabel = "Noise level"

            'Show receptors line
            CurveItem1 = myPane.AddCurve(sSerieLabel, pointpList, Color.Red, ZedGraph.SymbolType.Circle)
            CurveItem1.Symbol.Fill = New ZedGraph.Fill(Color.Red)
            CurveItem1.Line.IsVisible = True

            myPane.XAxis.Scale.Min = AcousticImpact.rInitialDistance
            myPane.XAxis.Scale.Max = AcousticImpact.rFinalDistance
            myPane.XAxis.Title.Text = "Distance " & sGetUnits(FlaresVariables.Distance.ToString())

            ' Since rMinI starts at 0, all-positive levels such as 40 to 80 leave it at 0, so the
            ' axis runs from 0 to 88. Only a negative level moves the bottom, to 0.8 times that
            ' level, so -10 gives -8.
            myPane.YAxis.Scale.Min = rMinI * 0.8
            myPane.YAxis.Scale.Max = rMaxI * 1.1
            myPane.YAxis.Title.Text = "Noise level " & sGetUnits(FlaresVariables.Noise.ToString())

            CurveItem1.IsY2Axis = False

            myPane.AxisChange()

            ' Set the titles
            myPane.Title.Text = "Noise level"

        Catch ex As Exception
            Dim sMsg As String
            sMsg = "Error plotting noise level chart." & ControlChars.CrLf & ex.Message
            MessageBox.Show(sMsg, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    Private Sub frmImpactCharts_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        SetSize()
    End Sub

    ''' <summary>
    ''' The control keeps a 10-pixel margin left, top and right and 30 pixels below. For example, an
    ''' 800 by 600 client area gives a 780 by 560 control at (10,10). This runs on every resize and
    ''' once from CommonSettings.
    ''' </summary>
    Private Sub SetSize()

        ' Set the size of the chart control

        ZedGraphControl1.Location = New System.Drawing.Point(10, 10)

        ' Leave a small margin around the outside of the control
        ZedGraphControl1.Size = New Size(Me.ClientRectangle.Width - 20, Me.ClientRectangle.Height - 40)

    End Sub

    Private Sub ZedGraphControl1_ZoomEvent(ByVal control As ZedGraph.ZedGraphControl, ByVal oldState As ZedGraph.ZoomState, ByVal newState As ZedGraph.ZoomState) Handles ZedGraphControl1.ZoomEvent
    End Sub

    Private Sub frmImpactCharts_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Only a close started by the user empties the curve list; closes for other reasons leave
        ' the pane as drawn.
        If e.CloseReason = CloseReason.UserClosing Then
            Me.ZedGraphControl1.GraphPane.CurveList.Clear()
        End If

    End Sub

    ''' <summary>
    ''' The tooltip of a point: its distance and its thermal radiation or noise level, worded as
    ''' frmMenu's fly-over label.
    ''' </summary>
    Private Function MyPointValueEvent(ByVal sender As ZedGraph.ZedGraphControl, ByVal pane As ZedGraph.GraphPane, _
                                       ByVal curve As ZedGraph.CurveItem, ByVal iPt As Integer) As String
        ' iPt indexes the hovered point within that curve, so pt holds its plotted distance and
        ' value.
        Dim pt As ZedGraph.PointPair = curve(iPt)
        ' Distance is shown with one decimal, so 125.04 appears as 125.0.
        Dim sLabel As String = "Horizontal distance: " & pt.X.ToString("f1") & " " & sGetUnits(FlaresVariables.Distance.ToString()) & " - "
        ' The wording is chosen by the same flags as the load, thermal first. Radiation is shown
        ' with three decimals and noise with one. With neither flag set, the text ends at the
        ' trailing dash.
        If bShowThermalRadiationChart Then
            sLabel &= sPrepareLabel("Thermal radiation: ", FlaresVariables.ThermalRadiation.ToString, CSng(pt.Y), "f3")
        ElseIf bShowNoiseLevelChart Then
            sLabel &= sPrepareLabel("Noise level: ", FlaresVariables.Noise.ToString, CSng(pt.Y), "f1")
        End If
        Return sLabel
    End Function

End Class

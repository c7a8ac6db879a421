''' <summary>
''' Base map, stack position, contour levels, KML export and charts.
''' </summary>
<Collection("Flares")>
Public Class MapTests

    ''' <summary>
    ''' Returns the program's own default form instances, so each test reaches the same frmMenu and
    ''' other forms that the program's code uses.
    ''' </summary>
    Private Shared ReadOnly Property Forms As Global.Flares.My.MyProject.MyForms
        Get
            Return Global.Flares.My.MyProject.Forms
        End Get
    End Property

    ''' <summary>
    ''' Finds a non-public instance method by name on the object's runtime type and runs it with the
    ''' given arguments. A name that is missing makes the Invoke call fail on Nothing. A name with
    ''' overloads makes GetMethod throw. An exception thrown inside the method arrives wrapped in a
    ''' TargetInvocationException.
    ''' </summary>
    Private Shared Function CallPrivate(ByVal o As Object, ByVal sName As String, ByVal ParamArray args() As Object) As Object
        Return o.GetType().GetMethod(sName, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(o, args)
    End Function

    Private Shared Function NewFolder() As String
        ' The GUID in "N" format is 32 hex digits with no hyphens, so each call gets a new, empty
        ' folder and tests never read each other's files. The folders are not removed afterwards.
        Dim sDir As String = Path.Combine(Path.GetTempPath(), "flares-map-" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(sDir)
        Return sDir
    End Function

    ''' <summary>The vertices (easting, northing) of each ring in a KML file, in file order.</summary>
    Private Shared Function KMLRings(ByVal sFile As String) As List(Of Double()())
        Dim rings As New List(Of Double()())
        ' Singleline lets a coordinates element span lines. The lazy .*? stops each match at its
        ' own closing tag, so every ring stays separate.
        For Each m As Text.RegularExpressions.Match In Text.RegularExpressions.Regex.Matches(File.ReadAllText(sFile), "<coordinates>\s*(.*?)\s*</coordinates>", Text.RegularExpressions.RegexOptions.Singleline)
            ' Points must be separated by single spaces. Each point's numbers are split on commas
            ' and parsed with the invariant culture, so a point reads as longitude, latitude and,
            ' if present, altitude, in KML's order. An empty element or any other whitespace
            ' between points makes Double.Parse throw.
            rings.Add(m.Groups(1).Value.Split(" "c).Select(Function(s) s.Split(","c).Select(Function(v) Double.Parse(v, Globalization.CultureInfo.InvariantCulture)).ToArray()).ToArray())
        Next
        Return rings
    End Function

    Private Shared Function Inner(ByVal c As Control) As IEnumerable(Of Control)
        ' Walks all descendants depth first, listing each control before its own children, so
        ' controls nested in panels or splitters are found as well.
        Return c.Controls.Cast(Of Control).SelectMany(Function(k) {k}.Concat(Inner(k)))
    End Function

    ''' <summary>
    ''' Loads a base map from frmMenu, typing its path into the open dialog. Under Mono the dialog
    ''' lists its folder and draws image thumbnails on other threads, which fail or deadlock if it
    ''' closes first; so it starts in the folder above the map's, which holds no image, and the path
    ''' is typed once the map's folder is listed. After 10 s the dialog is closed and the test fails.
    ''' </summary>
    Private Shared Sub LoadMap(ByVal sFile As String)
        Dim sFolder As String = Path.GetDirectoryName(sFile)
        ' The dialog opens in this folder, which is the map folder's parent. The trailing
        ' separator marks it as a folder path.
        Options.sTemporaryFilesFolder = Path.GetDirectoryName(sFolder) & Path.DirectorySeparatorChar
        Dim iTicks As Integer
        ' A Windows Forms timer ticks on the UI thread. It keeps ticking while LoadBaseMap is
        ' blocked in the dialog's modal loop, so the handler can reach the dialog's controls from
        ' there.
        Using t As New Timer With {.Interval = 100}
            AddHandler t.Tick, Sub()
                                   Dim d As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(x) x.Visible AndAlso x.GetType().Name = "DialogForm")
                                   If d Is Nothing Then Exit Sub
                                   ' Ticks count only while the dialog is visible: 100 ticks of
                                   ' 100 ms make the 10 s limit.
                                   iTicks += 1
                                   If iTicks > 100 Then
                                       t.Stop()
                                       d.Close()
                                   ElseIf Inner(d).OfType(Of ListView).Any(Function(l) l.Items.Cast(Of ListViewItem).Any(Function(i) i.Text = Path.GetFileName(sFolder))) Then
                                       ' Stopping first keeps the handler from firing again while
                                       ' the dialog handles the click and closes.
                                       t.Stop()
                                       ' The editable (DropDown style) combo box is the one that
                                       ' takes the typed file name.
                                       Inner(d).OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = sFile
                                       ' The ampersand is stripped because it may mark a keyboard
                                       ' mnemonic in the button text.
                                       Inner(d).OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = "Open").PerformClick()
                                   End If
                               End Sub
            t.Start()
            ' Blocks until the dialog closes, either by the Open click or by the timeout close.
            CallPrivate(Forms.frmMenu, "LoadBaseMap")
        End Using
        ' The test fails only if the tick count passed the limit, which happens when the handler
        ' closed the dialog itself.
        Assert.True(iTicks <= 100, "The open dialog did not list " & sFolder)
    End Sub

    <Fact>
    Public Sub WorldFileGeoreferencesTheMap()
        StartBehindLicence()
        Dim sDir As String = NewFolder()
        Using bmp As New Drawing.Bitmap(200, 100)
            bmp.Save(Path.Combine(sDir, "site.png"), Drawing.Imaging.ImageFormat.Png)
        End Using
        ' The world file lines are x pixel size, two rotation terms, y pixel size (negative, since
        ' rows run downward), then the easting and northing of the top-left corner.
        File.WriteAllLines(Path.Combine(sDir, "site.pgw"), {"2", "0", "0", "-2", "500000", "4500000"})
        BaseMap = New BaseMap_str With {.sFile = Path.Combine(sDir, "site.png")}

        ' The 200×100 image at 2 m per pixel gives these results. The bottom-left pixel (0,100)
        ' maps to 500000, 4500000 − 100×2 = 4499800. The top-right pixel (200,0) maps to 500000 +
        ' 200×2 = 500400, 4500000.
        CallPrivate(Forms.frmMenu, "ShowImageMap")

        Assert.True(BaseMap.bGeoreferenced)
        Assert.Equal(2.0, BaseMap.dScale)
        Assert.Equal(New Drawing.Point(0, 100), BaseMap.PointIniPixels)
        Assert.Equal(New Drawing.Point(500000, 4499800), BaseMap.PointIniUnits)
        Assert.Equal(New Drawing.Point(200, 0), BaseMap.PointFinPixels)
        Assert.Equal(New Drawing.Point(500400, 4500000), BaseMap.PointFinUnits)
        Assert.Equal("Scale: 2.00000 Meters/pixel", Forms.frmMenu.lblScale.Text)

        ' A non-zero second line is a rotation term, which is refused.
        File.WriteAllLines(Path.Combine(sDir, "site.pgw"), {"2", "0.5", "0", "-2", "500000", "4500000"})
        ' BaseMap is replaced first, so the georeferencing and scale left by the earlier call
        ' cannot hide the refusal.
        BaseMap = New BaseMap_str With {.sFile = Path.Combine(sDir, "site.png")}
        Assert.Equal({"Error reading world file: rotation is not allowed."}, DialogsClosed(Sub() CallPrivate(Forms.frmMenu, "ShowImageMap")))
        Assert.False(BaseMap.bGeoreferenced)
        Assert.Equal(0.0, BaseMap.dScale)
    End Sub

    <Fact>
    Public Sub ASecondMapIsPlacedByItsOwnWorldFile()
        StartBehindLicence()
        ' The images sit in a subfolder, so the folder the dialog opens in holds no image to
        ' thumbnail.
        Dim sDir As String = Path.Combine(NewFolder(), "maps")
        Directory.CreateDirectory(sDir)
        For Each sName As String In {"site", "second"}
            Using bmp As New Drawing.Bitmap(200, 100)
                bmp.Save(Path.Combine(sDir, sName & ".png"), Drawing.Imaging.ImageFormat.Png)
            End Using
        Next
        File.WriteAllLines(Path.Combine(sDir, "site.pgw"), {"2", "0", "0", "-2", "500000", "4500000"})
        ' At 5 m per pixel on a 200×100 image, the map spans easting 600000 to 601000 and northing
        ' 4802000 − 500 = 4801500 to 4802000.
        File.WriteAllLines(Path.Combine(sDir, "second.pgw"), {"5", "0", "0", "-5", "600000", "4802000"})
        LoadMap(Path.Combine(sDir, "site.png"))
        Assert.Equal(2.0, BaseMap.dScale)
        ' Loading over an already georeferenced map must take every value from second.pgw, not
        ' keep any from site.pgw.
        LoadMap(Path.Combine(sDir, "second.png"))
        Assert.Equal(Path.Combine(sDir, "second.png"), BaseMap.sFile)
        Assert.Equal(5.0, BaseMap.dScale)
        Assert.Equal(New Drawing.Point(600000, 4801500), BaseMap.PointIniUnits)
        Assert.Equal(New Drawing.Point(601000, 4802000), BaseMap.PointFinUnits)
    End Sub

    <Fact>
    Public Sub ClicksOnTheMapSetItsCoordinatesAndPlaceTheStack()
        StartBehindLicence()
        BaseMap = New BaseMap_str With {.StackMarker = New Marker_str With {.bShow = True, .iSize = 5}}
        Forms.frmMenu.picBaseMap.Image = New Drawing.Bitmap(200, 100)
        ' OnMouseDown is protected, so it is called through reflection. This raises the picture
        ' box's MouseDown handlers as a real left click at (x, y) would.
        Dim ClickAt = Sub(x As Integer, y As Integer) GetType(Control).GetMethod("OnMouseDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Forms.frmMenu.picBaseMap, {New MouseEventArgs(MouseButtons.Left, 1, x, y, 0)})

        With Forms.frmSetMapCoordinates
            .Show()
            ' With frmSetMapCoordinates open, a click fills the initial point. After optFinalPoint
            ' is checked, a click fills the final point instead.
            ClickAt(0, 100)
            .optFinalPoint.Checked = True
            ClickAt(30, 60)
            .txtXi_Units.Text = "1000" : .txtYi_Units.Text = "2000"
            .txtXf_Units.Text = "1150" : .txtYf_Units.Text = "2200"
            Assert.Equal({"0", "100", "30", "60"}, { .txtXi_Pix.Text, .txtYi_Pix.Text, .txtXf_Pix.Text, .txtYf_Pix.Text})
            .btnOk.PerformClick()
        End With
        Assert.Equal(New Drawing.Point(30, 60), BaseMap.PointFinPixels)
        ' The pixel distance from (0,100) to (30,60) is √(30² + 40²) = 50. The unit distance from
        ' (1000,2000) to (1150,2200) is √(150² + 200²) = 250. That gives 250 / 50 = 5 units per
        ' pixel.
        Assert.Equal(5.0, BaseMap.dScale)

        With Forms.frmStackCoordinates
            .Show()
            ClickAt(50, 60)
            ' The marker is centred on the click using integer halving: 50 − 5\2 = 48 and 60 − 2 =
            ' 58, with a size of 5.
            Assert.Equal(New Drawing.Rectangle(48, 58, 5, 5), Forms.frmMenu.m_Markers.Single())
            .btnOk.PerformClick()
        End With
        Assert.Equal(New Drawing.Point(50, 60), BaseMap.PointStackPixels)
        ' Pixel rows grow downward, so northing grows as y falls. Easting is 1000 + (50 − 0)×5 =
        ' 1250 and northing is 2000 + (100 − 60)×5 = 2200.
        Assert.Equal(New Drawing.Point(1250, 2200), BaseMap.PointStackUnits)

        ' Opened again, a new marker size is kept on OK and the marker redrawn with it.
        With Forms.frmStackCoordinates
            .Show()
            .cmbMarkerSize.SelectedItem = 9
            .btnOk.PerformClick()
        End With
        ' The size 9 marker is centred the same way: 50 − 4 = 46 and 60 − 4 = 56.
        Assert.Equal(New Drawing.Rectangle(46, 56, 9, 9), Forms.frmMenu.m_Markers.Single())
    End Sub

    ''' <summary>
    ''' Levels 70, 80 and 100 dB around a 100 dB source at 30 m whose stack top is 40 m above the
    ''' receivers (in the units in use); frmMapSettings works out the radii and writes the KML.
    ''' </summary>
    Private Shared Sub WriteNoiseKML(ByVal oExport As KMLExport_str)
        bShowThermalRadiationMap = False
        bShowNoiseLevelMap = True
        With AcousticImpact
            .iStepsNumber = 1
            .rNoise = {100, 90}
            .rNoise30m = 100
            ' The 40 m height is given in feet under USC, since inputs are read in the units in
            ' use.
            .rStackHeight = If(Options.Units = UnitsEnum.USC, 40 * 3.28084F, 40)
            .rCalculationHeight = 0
        End With
        ' The last level is not below the maximum (100 dB): it is left out of the circles and the legend.
        NoiseLevels = {New Level_str With {.Value = 70}, New Level_str With {.Value = 80}, New Level_str With {.Value = 100}}
        ' The count must match the three entries of NoiseLevels.
        iNoiseLevels = 3
        KMLExportNoise = oExport

        Using frm As New frmMapSettings
            frm.Show()
            ' AssignLevels and then FindDistancesNoise must run before WriteKML, which writes the
            ' radii they leave in the form.
            CallPrivate(frm, "AssignLevels")
            CallPrivate(frm, "FindDistancesNoise", True, False)
            Dim bCreated As Boolean
            ' No message box may appear. bCreated is set through its ByRef argument.
            Assert.Empty(DialogsClosed(Sub() frm.WriteKML(bCreated)))
            Assert.True(bCreated)
        End Using
    End Sub

    <Fact>
    Public Sub NoiseLevelsExportAsKMLCirclesWithTheirLegendInBothUnitSystems()
        For Each eUnits As UnitsEnum In {UnitsEnum.SI, UnitsEnum.USC}
            ' Each pass starts from a fresh state, so only the unit system changes between the two
            ' runs.
            StartBehindLicence()
            Options.Units = eUnits
            Dim sFile As String = Path.Combine(NewFolder(), "noise.kml")
            WriteNoiseKML(New KMLExport_str With {.sFile = sFile, .pCentre = New Drawing.PointF(500000, 4500000), .iUTMZone = 32})

            ' A bitmap with the same name as the KML file is written beside it.
            Assert.True(File.Exists(Path.ChangeExtension(sFile, ".bmp")))
            ' Ranges 30 * 10^(30/20) and 30 * 10^(20/20) m from the stack top 40 m up: 948 and 297 m
            ' on the ground, around the stack moved by up to 60 m (the evaluation copy's offset), kept
            ' as a Single: to 0.5 m at this northing.
            Dim rings As List(Of Double()()) = KMLRings(sFile)
            ' Only 70 and 80 dB give circles, since the 100 dB level is left out.
            Assert.Equal(2, rings.Count)
            For i As Integer = 0 To 1
                Dim e0, n0, e18, n18 As Double
                ' The test takes points 0 and 18 as opposite ends of a diameter. GeogToUTM takes
                ' latitude first (p(1)), then longitude (p(0)), and converts back to zone 32
                ' metres.
                GeogToUTM(rings(i)(0)(1), rings(i)(0)(0), e0, n0, 32)
                GeogToUTM(rings(i)(18)(1), rings(i)(18)(0), e18, n18, 32)
                ' Half the distance between the two points is the radius. With precision 0 it is
                ' compared after rounding to whole metres.
                Assert.Equal({948.0, 297.0}(i), Math.Sqrt((e0 - e18) ^ 2 + (n0 - n18) ^ 2) / 2, 0)
                ' The midpoint of the two points is the circle's centre.
                Assert.InRange((e0 + e18) / 2, 499999.5, 500060.5)
                Assert.InRange((n0 + n18) / 2, 4499999.5, 4500060.5)
            Next
        Next
        ' Opened again from the menu, the form keeps one entry per font size and family.
        For i As Integer = 1 To 3
            ' The modal dialog is closed by DialogsClosed on each opening. Three openings show
            ' whether the combo boxes are refilled or appended to.
            DialogsClosed(Sub() Forms.frmMapSettings.ShowDialog())
        Next
        Assert.Equal(37, Forms.frmMapSettings.cmbFontSize.Items.Count)
        Assert.Equal(New Drawing.Text.InstalledFontCollection().Families.Length, Forms.frmMapSettings.cmbFontFamily.Items.Count)
    End Sub

    <Fact>
    Public Sub ALevelEditedInTheListToTextIsRefused()
        StartBehindLicence()
        bShowThermalRadiationMap = False
        bShowNoiseLevelMap = True
        AcousticImpact = New AcousticImpact_str With {.iStepsNumber = 1, .rNoise = {100, 90}}
        NoiseLevels = {New Level_str With {.Value = 70}, New Level_str With {.Value = 80}}
        iNoiseLevels = 2
        Using frm As New frmMapSettings
            frm.Show()
            ' A numeric direction leaves the edited level as the only non-numeric entry.
            frm.txtLabelsDirection.Text = "0"
            frm.lstViewLevels.Items(1).Text = "eighty"
            Assert.Equal({"Insert a numeric value for the level."}, DialogsClosed(Sub() frm.btnExport.PerformClick()))
        End Using
    End Sub

    ''' <summary>
    ''' A 600 MW flare radiating 0.3 of it from 30 m above the receivers, with transmissivity from
    ''' 50 % relative humidity: the ranges to 1.6, 3.2 and 6.3 kW/m2 are 83.2, 59.5 and 42.8 m, so
    ''' the contour radii are 78, 51 and 31 m, given in either unit system.
    ''' </summary>
    <Fact>
    Public Sub ThermalContoursWithHumidityHaveTheSameRadiiInBothUnitSystems()
        For Each eUnits As UnitsEnum In {UnitsEnum.SI, UnitsEnum.USC}
            StartBehindLicence()
            Options.Units = eUnits
            ' The factors convert kW/m² to the USC flux unit (316.998), kW to Btu/h (3412.14) and
            ' metres to feet (3.28084). Each input then stands for the same flare in USC.
            Dim rFlux As Single = If(eUnits = UnitsEnum.USC, 316.998F, 1)
            bShowThermalRadiationMap = True
            bShowNoiseLevelMap = False
            With ThermalImpact
                .iStepsNumber = 1 : .rRadiation = {10 * rFlux, 5 * rFlux}
                .rHeatReleased = 600000 * If(eUnits = UnitsEnum.USC, 3412.14F, 1) : .rFractionRadiated = 0.3
                .bConstantTransmissivity = False : .rRelativeHumidity = 50
                .rRadiantPointZ = 30 * If(eUnits = UnitsEnum.USC, 3.28084F, 1)
            End With
            RadiationLevels = {New Level_str With {.Value = 1.6F * rFlux}, New Level_str With {.Value = 3.2F * rFlux}, New Level_str With {.Value = 6.3F * rFlux}}
            iRadiationLevels = 3
            Using frm As New frmMapSettings
                frm.Show()
                CallPrivate(frm, "AssignLevels")
                CallPrivate(frm, "FindDistancesThermalRadiation", True, False)
                ' The radii match the horizontal distance to each slant range from a point 30 m
                ' up. For example, √(83.2² − 30²) ≈ 77.6 rounds to 78. Likewise 51.4 gives 51 and
                ' 30.5 gives 31.
                Assert.Equal({78, 51, 31}, GetType(frmMapSettings).GetField("rRadii", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(frm))
                ' On a base map in yards
                BaseMap.Units = MapUnits.Yards
                CallPrivate(frm, "FindDistancesThermalRadiation", False, False)
                ' The yard radii are taken from the unrounded metres. For example, 77.6 / 0.9144 ≈
                ' 84.9 gives 85, 51.4 / 0.9144 gives 56, and 30.5 / 0.9144 ≈ 33.4 gives 33 (not 31
                ' / 0.9144 ≈ 34).
                Assert.Equal({85, 56, 33}, GetType(frmMapSettings).GetField("rRadii", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(frm))
            End Using
        Next
    End Sub

    ''' <summary>
    ''' A centre given in longitude and latitude south of the equator: the contour circles and the
    ''' stack are written at its latitude, whatever the (disabled) hemisphere box holds.
    ''' </summary>
    <Fact>
    Public Sub LonLatCentreSouthOfTheEquatorGivesKMLAtItsLatitude()
        StartBehindLicence()
        ' Under bCentreLonLat the centre is longitude 151.2 and latitude −33.9, not UTM metres.
        Dim oSouth As New KMLExport_str With {.sFile = Path.Combine(NewFolder(), "noise.kml"), .pCentre = New Drawing.PointF(151.2F, -33.9F), .bCentreLonLat = True, .iUTMZone = -1}
        WriteNoiseKML(oSouth)
        ' The stack export needs a diameter and height to draw the stack.
        Sizing.rDiameter = 2
        Sizing.rHeight = 30
        KMLStackExport = oSouth
        ' The stack file gets its own name, so it does not overwrite the noise KML.
        KMLStackExport.sFile = Path.ChangeExtension(oSouth.sFile, ".stack.kml")
        Using frm As New frmExportStack
            frm.Show()
            Dim bCreated As Boolean
            frm.WriteStackKML(bCreated)
            Assert.True(bCreated)
        End Using
        For Each sFile As String In {oSouth.sFile, KMLStackExport.sFile}
            Dim rings As List(Of Double()()) = KMLRings(sFile)
            Assert.NotEmpty(rings)
            For Each ring As Double()() In rings
                ' Every point of every ring lies within 0.1° of the centre, south of the equator.
                Assert.All(ring, Sub(p) Assert.InRange(p(1), -34.0, -33.8))
                Assert.All(ring, Sub(p) Assert.InRange(p(0), 151.1, 151.3))
            Next
        Next
    End Sub

    ''' <summary>
    ''' The same circles and stack written under a culture with a decimal comma, into a folder
    ''' whose name holds an ampersand: both files are well-formed XML with their points in place.
    ''' </summary>
    <Fact>
    Public Sub KMLIsReadableUnderADecimalCommaCulture()
        StartBehindLicence()
        ' The ampersand must be written escaped in XML, or doc.Load below fails on the file.
        Dim sDir As String = Path.Combine(NewFolder(), "R&D")
        Directory.CreateDirectory(sDir)
        Sizing.rDiameter = 2
        Sizing.rHeight = 30
        KMLStackExport = New KMLExport_str With {.sFile = Path.Combine(sDir, "stack.kml"), .pCentre = New Drawing.PointF(151.2F, -33.9F), .bCentreLonLat = True, .iUTMZone = -1}
        ' Under it-IT, 151.2 formats as "151,2". That would add a comma inside KML's
        ' comma-separated numbers.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("it-IT")
        Try
            WriteNoiseKML(New KMLExport_str With {.sFile = Path.Combine(sDir, "noise.kml"), .pCentre = KMLStackExport.pCentre, .bCentreLonLat = True, .iUTMZone = -1})
            Using frm As New frmExportStack
                frm.Show()
                Dim bCreated As Boolean
                frm.WriteStackKML(bCreated)
                Assert.True(bCreated)
            End Using
        Finally
            ' en-US without user overrides is restored even when a write throws, so later tests
            ' keep a dot decimal separator.
            Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-US", False)
        End Try
        For Each sFile As String In {Path.Combine(sDir, "noise.kml"), KMLStackExport.sFile}
            Dim doc As New Xml.XmlDocument
            doc.Load(sFile)
            ' The longitude and latitude elements must hold dot-decimal numbers that parse under
            ' the invariant culture.
            Assert.InRange(Double.Parse(doc.GetElementsByTagName("longitude")(0).InnerText, Globalization.CultureInfo.InvariantCulture), 151.1, 151.3)
            Assert.InRange(Double.Parse(doc.GetElementsByTagName("latitude")(0).InnerText, Globalization.CultureInfo.InvariantCulture), -34.0, -33.8)
            For Each ring As Double()() In KMLRings(sFile)
                ' Exactly three numbers per point shows that no decimal comma split a value in
                ' two.
                Assert.All(ring, Sub(p) Assert.Equal(3, p.Length))
                Assert.All(ring, Sub(p) Assert.InRange(p(0), 151.1, 151.3))
                Assert.All(ring, Sub(p) Assert.InRange(p(1), -34.0, -33.8))
            Next
        Next
    End Sub

    <Fact>
    Public Sub StackKMLHeightIsInMetresInBothUnitSystems()
        StartBehindLicence()
        ' bSouthernHemisphere is set so that opening the form ticks its hemisphere box, which is
        ' checked below.
        KMLStackExport = New KMLExport_str With {.sFile = Path.Combine(NewFolder(), "stack.kml"), .pCentre = New Drawing.PointF(500000, 4500000), .iUTMZone = 32, .bSouthernHemisphere = True}
        Dim StackHeight = Function() As Double
                              Using frm As New frmExportStack
                                  frm.Show()
                                  Assert.True(frm.chkSouthernHemisphere.Checked)
                                  Dim bCreated As Boolean
                                  frm.WriteStackKML(bCreated)
                                  Assert.True(bCreated)
                              End Using
                              ' The altitude is the third number of the first point of the first
                              ' ring.
                              Return KMLRings(KMLStackExport.sFile)(0)(0)(2)
                          End Function
        Sizing.rDiameter = 2
        Sizing.rHeight = 30
        Assert.Equal(30.0, StackHeight(), 3)
        Options.Units = UnitsEnum.USC
        ' 6.56168 ft and 98.4252 ft are the 2 m and 30 m of the SI case, so the written altitude
        ' must again be 30 m.
        Sizing.rDiameter = 6.56168
        Sizing.rHeight = 98.4252
        Assert.Equal(30.0, StackHeight(), 3)
    End Sub

    ''' <summary>
    ''' The fly-over label of a thermal radiation map, as ticking frmImpattoTermico's box leaves
    ''' it: the same flare given in USC shows the SI value at the pointer times the USC factor.
    ''' </summary>
    <Fact>
    Public Sub ThermalFlyOverShowsTheValueInTheUnitsInUse()
        ' Indexed by the enum value: SI first, USC second.
        Dim rValues(1) As Double
        For Each eUnits As UnitsEnum In {UnitsEnum.SI, UnitsEnum.USC}
            StartBehindLicence()
            Options.Units = eUnits
            Dim rLength As Single = If(eUnits = UnitsEnum.USC, 3.28084F, 1)
            ' One map unit per pixel, with the map's initial point at pixel (0,100).
            BaseMap = New BaseMap_str With {.dScale = 1, .PointIniPixels = New Drawing.Point(0, 100)}
            With ThermalImpact
                .rStackHeight = 30 * rLength : .rFlameLength = 50 * rLength : .rExitSpeed = 50 * rLength : .rWindSpeed = 8.94F * rLength
                .rHeatReleased = 600000 * If(eUnits = UnitsEnum.USC, 3412.14F, 1) : .rFractionRadiated = 0.3
                .bConstantTransmissivity = True : .rTransmissivity = 1 : .rWindDirection = 270 : .bFly = True
            End With
            bFirstFly = True
            ' A move with no button at pixel (60,100) raises the MouseMove handlers, which fill
            ' lblValue while fly-over is on.
            GetType(Control).GetMethod("OnMouseMove", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Forms.frmMenu.picBaseMap, {New MouseEventArgs(MouseButtons.None, 0, 60, 100, 0)})
            Dim sLabel As String = Forms.frmMenu.lblValue.Text
            Assert.EndsWith(" " & sGetUnits(FlaresVariables.ThermalRadiation.ToString), sLabel)
            ' The value is the first word after the last colon, so any colon inside the caption
            ' does not matter.
            rValues(eUnits) = Double.Parse(sLabel.Split(":"c).Last().Trim().Split(" "c)(0))
        Next
        ' Fly-over is turned off because ThermalImpact is shared state that later code reads.
        ThermalImpact.bFly = False
        Assert.InRange(rValues(0), 1, 10)
        ' The USC reading must be the SI one times the flux factor, within 0.1 %.
        Assert.InRange(rValues(1) / rValues(0), 316.998 * 0.999, 316.998 * 1.001)
    End Sub

    <Fact>
    Public Sub ChartPointsShowTheirDistanceAndValue()
        StartBehindLicence()
        With ThermalImpact
            ' Both impacts get two points. Index 1 is the point at 20 m.
            .iStepsNumber = 2
            .rDistances = {10, 20}
            .rRadiation = {5.5, 2.25}
            .rFinalDistance = 20
        End With
        With AcousticImpact
            .iStepsNumber = 2
            .rDistances = {10, 20}
            .rNoise = {90, 84.5}
            .rFinalDistance = 20
        End With
        Dim Tip = Function() As String
                      Using frm As New frmImpactCharts
                          frm.Show()
                          Dim ctl As ZedGraph.ZedGraphControl = frm.ZedGraphControl1
                          ' The tooltip delegate is read from the control's private event field.
                          ' Calling it gives the text the chart shows when the pointer hovers over
                          ' that point.
                          Dim handler = CType(GetType(ZedGraph.ZedGraphControl).GetField("PointValueEvent", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(ctl), ZedGraph.ZedGraphControl.PointValueHandler)
                          ' This asks for curve 0, point 1, which is the point at 20 m.
                          Return handler(ctl, ctl.GraphPane, ctl.GraphPane.CurveList(0), 1)
                      End Using
                  End Function
        ' The two flags choose which curve frmImpactCharts draws as curve 0.
        bShowThermalRadiationChart = True
        bShowNoiseLevelChart = False
        Assert.Equal("Horizontal distance: 20.0 m - Thermal radiation:  2.250 kW/m2", Tip())
        bShowThermalRadiationChart = False
        bShowNoiseLevelChart = True
        Assert.Equal("Horizontal distance: 20.0 m - Noise level:  84.5 dB", Tip())
    End Sub

End Class

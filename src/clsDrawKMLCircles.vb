' Writes a KML file that draws concentric circles around one centre point, one styled polygon per
' radius, with optional logo and legend screen overlays and a LookAt camera. Callers set the
' write-only properties and then call Draw, which does all the work in one pass. Draw first holds
' the centre in both geographic and UTM form, then writes the header, overlays, styles, camera and
' circles in that order. Circles are built in UTM coordinates and converted vertex by vertex to
' longitude/latitude, so radii are in UTM units. Radii, colours, widths and captions are parallel
' arrays indexed by level.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Friend Class clsDrawKMLCircles

    Private m_File As String
    ''' <summary>
    ''' Read as longitude (X) and latitude (Y) when m_CentreIsLonLat is True, otherwise as easting
    ''' (X) and northing (Y) in m_UTMZone.
    ''' </summary>
    Private m_Centre As PointF
    ''' <summary>
    ''' Used for the centre conversion and for every circle vertex, so all circles must fit the same
    ''' zone.
    ''' </summary>
    Private m_UTMZone As Integer
    Private m_CentreIsLonLat As Boolean
    ''' <summary>
    ''' The upper bound of this array sets how many levels Draw and WriteStyles write, so m_Colors,
    ''' m_Widths and m_LegendCaptions need at least as many entries.
    ''' </summary>
    Private m_Radiuses() As Single
    Private m_Colors() As RGB_Tern_str
    Private m_Widths() As Single
    Private m_LegendCaptions() As String
    Private m_Title As String
    ''' <summary>
    ''' When the centre is given as longitude/latitude, Draw overwrites this with the sign of the
    ''' latitude.
    ''' </summary>
    Private m_SouthernHemisphere As Boolean

    ''' <summary>
    ''' The camera values default to zero unless the matching properties are set.
    ''' </summary>
    Private m_Altitude As Double
    Private m_Range As Double
    Private m_Tilt As Double
    Private m_Heading As Double

    Private m_sLegendURL As String
    Private m_rXOverlay As Single
    Private m_rYOverlay As Single

    Private m_rXScreen As Single
    Private m_rYScreen As Single

    Private m_sLogoURL As String

    Private Const sDescription As String = "FLARES http://www.vendor.example"
    Private Const lRefEll As Integer = 22

    ''' <summary>
    ''' Percentage; WriteStyles scales it by 2.54 into the alpha byte of polygon colours.
    ''' </summary>
    Private m_Opacity As Single = 100
    ''' <summary>
    ''' No property sets m_Fill or m_Outline, so every style takes the outline-only branch in
    ''' WriteStyles.
    ''' </summary>
    Private m_Fill As Boolean = False
    Private m_Outline As Boolean = True

    ''' <summary>
    ''' Both forms of the centre are filled by Draw: UTM for building circles, geographic for the
    ''' LookAt.
    ''' </summary>
    Private m_CentreUTM As PointF
    Private m_CentreLL As PointF

    Public WriteOnly Property File() As String
        Set(ByVal Value As String)
            m_File = Value
        End Set
    End Property

    Public WriteOnly Property Centre() As PointF
        Set(ByVal Value As PointF)
            m_Centre = Value
        End Set
    End Property


    Public WriteOnly Property CentreIsLonLat() As Boolean
        Set(ByVal Value As Boolean)
            m_CentreIsLonLat = Value
        End Set
    End Property

    Public WriteOnly Property IsSouthernHemisphere() As Boolean
        Set(ByVal Value As Boolean)
            m_SouthernHemisphere = Value
        End Set
    End Property

    Public WriteOnly Property UTMZone() As Integer
        Set(ByVal Value As Integer)
            m_UTMZone = Value
        End Set
    End Property

    Public WriteOnly Property Radiuses() As Single()
        Set(ByVal Value() As Single)
            ' Nothing fails IsArray, so a Nothing value only shows the message box and leaves the
            ' previous array in place.
            If VB.IsArray(Value) = False Then
                MessageBox.Show("clsDrawKMLCircles.Diameters: Parameter is not an array", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                m_Radiuses = Value
            End If
        End Set
    End Property

    Public WriteOnly Property Colors() As RGB_Tern_str()
        Set(ByVal Value() As RGB_Tern_str)
            If VB.IsArray(Value) = False Then
                MessageBox.Show("clsDrawKMLCircles.Colors: Parameter is not an array", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                m_Colors = Value
            End If
        End Set
    End Property


    Public WriteOnly Property Widths() As Single()
        Set(ByVal Value() As Single)
            If VB.IsArray(Value) = False Then
                MessageBox.Show("clsDrawKMLCircles.Widths: Parameter is not an array", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                m_Widths = Value
            End If
        End Set
    End Property

    Public WriteOnly Property LegendCaptions() As String()
        Set(ByVal Value() As String)
            If VB.IsArray(Value) = False Then
                MessageBox.Show("clsDrawKMLCircles.LegendCaptions: Parameter is not an array", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                m_LegendCaptions = Value
            End If
        End Set
    End Property

    Public WriteOnly Property Title() As String
        Set(ByVal Value As String)
            m_Title = Value
        End Set
    End Property

    Public WriteOnly Property sLogoURL() As String
        Set(ByVal Value As String)
            m_sLogoURL = Value
        End Set
    End Property

    Public WriteOnly Property sLegendURL() As String
        Set(ByVal Value As String)
            m_sLegendURL = Value
        End Set
    End Property

    Public WriteOnly Property rXOverlay() As Single
        Set(ByVal Value As Single)
            m_rXOverlay = Value
        End Set
    End Property

    Public WriteOnly Property rYOverlay() As Single
        Set(ByVal Value As Single)
            m_rYOverlay = Value
        End Set
    End Property


    Public WriteOnly Property rXScreen() As Single
        Set(ByVal Value As Single)
            m_rXScreen = Value
        End Set
    End Property

    Public WriteOnly Property rYScreen() As Single
        Set(ByVal Value As Single)
            m_rYScreen = Value
        End Set
    End Property
    Public WriteOnly Property Range() As Double
        Set(ByVal Value As Double)
            m_Range = Value
        End Set
    End Property

    Public WriteOnly Property Altitude() As Double
        Set(ByVal Value As Double)
            m_Altitude = Value
        End Set
    End Property

    Public WriteOnly Property Tilt() As Double
        Set(ByVal Value As Double)
            m_Tilt = Value
        End Set
    End Property

    Public WriteOnly Property Heading() As Double
        Set(ByVal Value As Double)
            m_Heading = Value
        End Set
    End Property

    ''' <summary>
    ''' Title, File and Radiuses, plus the parallel arrays, must be set before this is called; the
    ''' file is rewritten from scratch each time.
    ''' </summary>
    Public Sub Draw()
        Dim lFn As Short

        Dim xWGS84 As Single = m_Centre.X
        Dim yWGS84 As Single = m_Centre.Y

        Dim i As Integer, lTmp As Double, mTmp As Double

        If m_CentreIsLonLat = True Then
            ' lTmp and mTmp start from the previous UTM centre, and the converted easting and
            ' northing are read back out of them.
            lTmp = m_CentreUTM.X
            mTmp = m_CentreUTM.Y
            GeogToUTM(yWGS84, xWGS84, lTmp, mTmp, m_UTMZone)
            m_CentreUTM.Y = mTmp
            m_CentreUTM.X = lTmp
            m_CentreLL.X = xWGS84
            m_CentreLL.Y = yWGS84
            ' WriteCircle converts every vertex back with the centre's hemisphere.
            m_SouthernHemisphere = (yWGS84 < 0)
        Else
            ' Here the conversion runs the other way, and mTmp and lTmp receive longitude and
            ' latitude.
            mTmp = m_CentreLL.X
            lTmp = m_CentreLL.Y
            ' Given in UTM, the centre's hemisphere is m_SouthernHemisphere, which WriteCircle
            ' uses for every vertex.
            UTMtoGeog(xWGS84, yWGS84, m_UTMZone, m_SouthernHemisphere, mTmp, lTmp)
            m_CentreLL.Y = lTmp
            m_CentreLL.X = mTmp
            m_CentreUTM.X = xWGS84
            m_CentreUTM.Y = yWGS84
        End If


        ' FreeFile gives an unused file number; OpenMode.Output creates the file or truncates an
        ' existing one.
        lFn = FreeFile()
        FileOpen(lFn, m_File, OpenMode.Output)

        PrintLine(lFn, "<?xml version='1.0' encoding='UTF-8'?>")
        PrintLine(lFn, "<kml xmlns='http://earth.google.com/kml/2.1'>")

        PrintLine(lFn, "<Document>")
        PrintLine(lFn, "<open>1</open>")

        ' Title must not be Nothing, since Trim is called on it directly; a blank title writes no
        ' name element.
        If m_Title.Trim <> String.Empty Then
            PrintLine(lFn, "<name>" & Security.SecurityElement.Escape(m_Title) & "</name>")
        End If


        PrintLine(lFn, "<description>" & sDescription & "</description>")


        ' Logo and legend are separate ScreenOverlays, each written only when its URL is not
        ' blank.
        If Trim(m_sLogoURL) <> String.Empty Then
            WriteLogo(lFn)
        End If

        If Trim(m_sLegendURL) <> String.Empty Then
            WriteOverlay(lFn)
        End If

        ' Styles come before the placemarks that refer to them by the ids Lev0, Lev1 and so on.
        WriteStyles(lFn)

        WriteLookAt(lFn)

        ' Level i takes radius i, caption i and style Lev i, so the arrays stay aligned by index.
        For i = 0 To m_Radiuses.GetUpperBound(0)
            WriteCircle(lFn, i, m_Radiuses(i))
        Next i

        PrintLine(lFn, "</Document>")
        PrintLine(lFn, "</kml>")

        FileClose(lFn)

    End Sub

    ''' <summary>
    ''' Builds the ring in UTM around m_CentreUTM and converts each vertex to longitude/latitude.
    ''' For radius 1000 around easting 500000, northing 4000000, i = 9 gives theta 90° and a vertex
    ''' near easting 500000, northing 4001000.
    ''' </summary>
    Private Sub WriteCircle(ByRef iFn As Short, ByVal iD As Integer, ByVal rRadius As Single)

        Dim dStepRad As Double
        ' Ten degrees in radians, giving 36 segments per circle.
        dStepRad = Math.PI * 10 / 180

        Dim sCoordinates, sLevelName As String
        Dim dLon, dLat, dEasting, dNorthing, dTheta As Double
        Dim i As Integer

        sCoordinates = String.Empty
        ' Running i to 36 puts the last vertex at 360°, repeating the first so the LinearRing
        ' closes.
        For i = 0 To 36
            dTheta = i * dStepRad
            dEasting = m_CentreUTM.X + rRadius * Math.Cos(dTheta)
            dNorthing = m_CentreUTM.Y + rRadius * Math.Sin(dTheta)
            UTMtoGeog(dEasting, dNorthing, m_UTMZone, m_SouthernHemisphere, dLon, dLat)
            ' Invariant culture keeps a decimal point regardless of locale; each tuple is
            ' longitude, latitude, altitude 0, separated by spaces.
            sCoordinates = sCoordinates & dLon.ToString(Globalization.CultureInfo.InvariantCulture) & "," & dLat.ToString(Globalization.CultureInfo.InvariantCulture) & "," & 0.ToString & " "
        Next i

        ' Must match the style ids written in WriteStyles.
        sLevelName = "Lev" & iD.ToString


        PrintLine(iFn, "  <!-- Begin Calms -->")
        PrintLine(iFn, "  <Placemark>")
        ' The caption is escaped so characters such as & or < keep the XML well formed.
        PrintLine(iFn, "    <name>" & Security.SecurityElement.Escape(m_LegendCaptions(iD)) & "</name>")
        PrintLine(iFn, "    <styleUrl>#" & sLevelName & "</styleUrl>")
        PrintLine(iFn, "    <Polygon>")
        PrintLine(iFn, "      <outerBoundaryIs>")
        PrintLine(iFn, "        <LinearRing>")
        PrintLine(iFn, "          <coordinates>")
        PrintLine(iFn, "            " & sCoordinates)
        PrintLine(iFn, "          </coordinates>")
        PrintLine(iFn, "        </LinearRing>")
        PrintLine(iFn, "      </outerBoundaryIs>")
        PrintLine(iFn, "    </Polygon>")
        PrintLine(iFn, "  </Placemark>")
        PrintLine(iFn, "  <!-- End Calms -->")

    End Sub

    ''' <summary>
    ''' Centres the camera on m_CentreLL, which Draw must fill before this runs.
    ''' </summary>
    Private Sub WriteLookAt(ByRef iFn As Short)

        PrintLine(iFn, "  <!-- Begin Positioning and View -->")
        PrintLine(iFn, "  <LookAt>")

        PrintLine(iFn, "    <longitude>" & m_CentreLL.X.ToString(Globalization.CultureInfo.InvariantCulture) & "</longitude>")
        PrintLine(iFn, "    <latitude>" & m_CentreLL.Y.ToString(Globalization.CultureInfo.InvariantCulture) & "</latitude>")
        PrintLine(iFn, "    <altitude>" & m_Altitude.ToString(Globalization.CultureInfo.InvariantCulture) & "</altitude>")
        PrintLine(iFn, "    <range>" & m_Range.ToString(Globalization.CultureInfo.InvariantCulture) & "</range>")
        PrintLine(iFn, "    <tilt>" & m_Tilt.ToString(Globalization.CultureInfo.InvariantCulture) & "</tilt>")
        PrintLine(iFn, "    <heading>" & m_Heading.ToString(Globalization.CultureInfo.InvariantCulture) & "</heading>")

        PrintLine(iFn, "  </LookAt>")
        PrintLine(iFn, "  <!-- End Positioning and View -->")

    End Sub

    ''' <summary>
    ''' Writes one Style per level, walking from the highest index down to 0; placemarks find their
    ''' style by id, so this order does not change the result.
    ''' </summary>
    Private Sub WriteStyles(ByRef iFn As Short)

        Dim sRGB_Col As String

        Dim iLevel As Integer
        Dim sLineColor, sPolyColor, sLevelName As String

        Dim sOpacityRad As String

        ' Opacity 100 gives 254, hex "FE"; opacity 50 gives 127, hex "7F".
        sOpacityRad = Hex(m_Opacity * 2.54)
        ' Pads to two hex digits, e.g. opacity 5 gives 12.7, which rounds to "D" and becomes "0D".
        If Len(sOpacityRad) = 1 Then sOpacityRad = "0" & sOpacityRad

        PrintLine(iFn, "  <!-- Begin Style Definitions -->")
        For iLevel = m_Radiuses.GetUpperBound(0) To 0 Step -1

            sLevelName = "Lev" & iLevel.ToString

            sRGB_Col = sRGBToHexBGR(m_Colors(iLevel))
            ' KML colours are aabbggrr, so the line is fully opaque while the polygon uses the
            ' scaled opacity as alpha.
            sLineColor = "FF" & sRGB_Col
            sPolyColor = sOpacityRad & sRGB_Col

            If Not m_Fill And m_Outline Then sLineColor = "FF" & sRGBToHexBGR(m_Colors(iLevel))

            PrintLine(iFn, "  <Style id='" & sLevelName & "'>")

            If m_Outline Then
                PrintLine(iFn, "    <LineStyle>")
                PrintLine(iFn, "      <color>" & sLineColor & "</color>")
                PrintLine(iFn, "      <width>" & m_Widths(iLevel).ToString(Globalization.CultureInfo.InvariantCulture) & "</width>")
                'values up to 99999.9 are allowed (integer number followed by decimal point and tenth value)
                PrintLine(iFn, "    </LineStyle>")
            End If

            PrintLine(iFn, "    <PolyStyle>")
            ' When both flags or neither are set, no fill or outline element is written and the
            ' viewer's defaults apply.
            If m_Fill And Not m_Outline Then
                PrintLine(iFn, "      <fill>1</fill>")
                PrintLine(iFn, "      <outline>0</outline>")
            ElseIf Not m_Fill And m_Outline Then
                PrintLine(iFn, "      <fill>0</fill>")
                PrintLine(iFn, "      <outline>1</outline>")
            End If

            PrintLine(iFn, "      <color>" & sPolyColor & "</color>")
            PrintLine(iFn, "    </PolyStyle>")
            PrintLine(iFn, "  </Style>")
        Next iLevel

        PrintLine(iFn, "  <!-- End Style Definitions -->")

    End Sub

    ''' <summary>
    ''' Reorders a colour into KML's blue-green-red order, two uppercase hex digits each; R=255,
    ''' G=128, B=0 gives "0080FF".
    ''' </summary>
    Private Function sRGBToHexBGR(ByVal rgbCol As RGB_Tern_str) As String
        Dim sr As String
        Dim sg As String
        Dim sb As String

        sr = rgbCol.R.ToString("X2")
        sg = rgbCol.G.ToString("X2")
        sb = rgbCol.B.ToString("X2")

        sRGBToHexBGR = sb & sg & sr

    End Function


    ''' <summary>
    ''' Places the legend image using fractions of the image and of the screen, taken from the
    ''' overlay and screen properties.
    ''' </summary>
    Private Sub WriteOverlay(ByRef iFn As Short)

        PrintLine(iFn, "  <!-- Begin Screen Overlay -->")
        PrintLine(iFn, "  <ScreenOverlay id='idLegend'>")
        PrintLine(iFn, "    <name>Legend</name>")
        PrintLine(iFn, "    <description>Plot legend</description>")
        PrintLine(iFn, "    <Icon>")

        PrintLine(iFn, "      <href>" & Security.SecurityElement.Escape(m_sLegendURL) & "</href>")

        PrintLine(iFn, "    </Icon>")

        PrintLine(iFn, "    <overlayXY x='" & m_rXOverlay.ToString(Globalization.CultureInfo.InvariantCulture) & "' y='" & m_rYOverlay.ToString(Globalization.CultureInfo.InvariantCulture) & "' xunits='fraction' yunits='fraction'/>")
        PrintLine(iFn, "    <screenXY x='" & m_rXScreen.ToString(Globalization.CultureInfo.InvariantCulture) & "' y='" & m_rYScreen.ToString(Globalization.CultureInfo.InvariantCulture) & "' xunits='fraction' yunits='fraction'/>")
        PrintLine(iFn, "    <rotation>0</rotation>")
        ' A size of 0 for x and y leaves the image at its native pixel size.
        PrintLine(iFn, "    <size x='0' y='0' xunits='pixels' yunits='pixels'/>")

        PrintLine(iFn, "  </ScreenOverlay>")

    End Sub
    ''' <summary>
    ''' Puts the logo at a new random position in [0,1) on each Draw.
    ''' </summary>
    Private Sub WriteLogo(ByRef iFn As Short)

        Dim oRand As New Random
        Dim rX, rY As Single

        rX = oRand.NextDouble
        rY = oRand.NextDouble

        PrintLine(iFn, "  <!-- Begin Screen Overlay -->")
        PrintLine(iFn, "  <ScreenOverlay id='idLogo'>")
        PrintLine(iFn, "    <name>Logo</name>")
        PrintLine(iFn, "    <description>Plot legend</description>")
        PrintLine(iFn, "    <Icon>")

        PrintLine(iFn, "      <href>" & Security.SecurityElement.Escape(m_sLogoURL) & "</href>")

        PrintLine(iFn, "    </Icon>")

        ' Using the same fraction for the image point and the screen point keeps the whole logo on
        ' screen wherever it lands.
        PrintLine(iFn, "    <overlayXY x='" & rX.ToString(Globalization.CultureInfo.InvariantCulture) & "' y='" & rY.ToString(Globalization.CultureInfo.InvariantCulture) & "' xunits='fraction' yunits='fraction'/>")
        PrintLine(iFn, "    <screenXY x='" & rX.ToString(Globalization.CultureInfo.InvariantCulture) & "' y='" & rY.ToString(Globalization.CultureInfo.InvariantCulture) & "' xunits='fraction' yunits='fraction'/>")
        PrintLine(iFn, "    <rotation>0</rotation>")
        PrintLine(iFn, "    <size x='0' y='0' xunits='pixels' yunits='pixels'/>")

        PrintLine(iFn, "  </ScreenOverlay>")

    End Sub

End Class

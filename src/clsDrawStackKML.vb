''' <summary>
''' Writes a KML file that shows a stack as a closed ring of points at the stack's height, extruded
''' down to the ground so it appears as a cylinder, with an optional logo and legend. Callers set
''' the write-only properties and then call Draw. Draw resolves the centre into both UTM
''' (m_CentreUTM) and longitude/latitude (m_CentreLL) before anything else is written, because
''' WriteStack builds the ring in UTM metres and WriteLookAt aims the view at the geographic centre.
''' It then writes the header, the overlays, the style, the view and the stack, in that order, into
''' one file.
''' </summary>
Friend Class clsDrawStackKML

   Private m_File As String
   ''' <summary>
   ''' Zero means the height and diameter are used as given. Any other value makes ModifyUnits
   ''' divide them by the conversion factors.
   ''' </summary>
   Private m_Units As Byte
   Private m_Centre As PointF
   ''' <summary>
   ''' When True, m_Centre holds X = longitude and Y = latitude in degrees. Otherwise it holds a UTM
   ''' easting and northing in m_UTMZone.
   ''' </summary>
   Private m_CentreIsLonLat As Boolean
   Private m_UTMZone As Integer

   Private m_StackDiameter As Single
   Private m_StackHeight As Single

   Private m_Color As modDichiarazioni.RGB_Tern_str
   Private m_Width As Single
   Private m_Title As String
   ''' <summary>
   ''' Used to convert UTM back to geographic. Draw overwrites it from the sign of the latitude when
   ''' the centre is given as longitude/latitude.
   ''' </summary>
   Private m_SouthernHemisphere As Boolean
   Private m_Altitude As Double
   Private m_Range As Double
   Private m_Tilt As Double
   Private m_Heading As Double
   Private m_sLegendURL As String
   ''' <summary>
   ''' Fractions of the legend image and of the screen, written as they are into the legend's
   ''' overlayXY and screenXY.
   ''' </summary>
   Private m_rXOverlay, m_rYOverlay, m_rXScreen, m_rYScreen As Single
   Private m_sLogoURL As String
   Private Const sDescription = "FLARES http://www.flaresmodel.example"
   Private Const lRefEll As Integer = 22
   ''' <summary>
   ''' A percentage that WriteStyles turns into the alpha byte of the fill colour.
   ''' </summary>
   Private m_Opacity As Single = 100 ' %	
   Private m_Fill As Boolean = True
   Private m_Outline As Boolean = True

   ''' <summary>
   ''' Filled by Draw. WriteStack reads the UTM centre and WriteLookAt reads the geographic one.
   ''' </summary>
   Private m_CentreUTM As PointF
   Private m_CentreLL As PointF

   WriteOnly Property File() As String
      Set(ByVal Value As String)
         m_File = Value
      End Set
   End Property

   WriteOnly Property Units() As Byte
      Set(ByVal Value As Byte)
         m_Units = Value
      End Set
   End Property

   WriteOnly Property Centre() As PointF
      Set(ByVal Value As PointF)
         m_Centre = Value
      End Set
   End Property

   WriteOnly Property UTMZone() As Integer
      Set(ByVal Value As Integer)
         m_UTMZone = Value
      End Set
   End Property

   WriteOnly Property IsSouthernHemisphere() As Boolean
      Set(ByVal Value As Boolean)
         m_SouthernHemisphere = Value
      End Set
   End Property

   WriteOnly Property Diameter() As Single
      Set(ByVal Value As Single)
         m_StackDiameter = Value
      End Set
   End Property


   WriteOnly Property Height() As Single
      Set(ByVal Value As Single)
         m_StackHeight = Value
      End Set
   End Property

   WriteOnly Property Color() As modDichiarazioni.RGB_Tern_str
      Set(ByVal Value As modDichiarazioni.RGB_Tern_str)
         m_Color = Value
      End Set
   End Property

   WriteOnly Property Width() As Single
      Set(ByVal Value As Single)
         m_Width = Value
      End Set
   End Property

   WriteOnly Property Title() As String
      Set(ByVal Value As String)
         m_Title = Value
      End Set
   End Property

   WriteOnly Property sLogoURL() As String
      Set(ByVal Value As String)
         m_sLogoURL = Value
      End Set
   End Property
   WriteOnly Property sLegendURL() As String
      Set(ByVal Value As String)
         m_sLegendURL = Value
      End Set
   End Property

   WriteOnly Property rXOverlay() As Single
      Set(ByVal Value As Single)
         m_rXOverlay = Value
      End Set
   End Property
   WriteOnly Property rYOverlay() As Single
      Set(ByVal Value As Single)
         m_rYOverlay = Value
      End Set
   End Property
   WriteOnly Property rXScreen() As Single
      Set(ByVal Value As Single)
         m_rXScreen = Value
      End Set
   End Property
   WriteOnly Property rYScreen() As Single
      Set(ByVal Value As Single)
         m_rYScreen = Value
      End Set
   End Property
   WriteOnly Property Range() As Double
      Set(ByVal Value As Double)
         m_Range = Value
      End Set
   End Property
   WriteOnly Property Altitude() As Double
      Set(ByVal Value As Double)
         m_Altitude = Value
      End Set
   End Property
   WriteOnly Property Tilt() As Double
      Set(ByVal Value As Double)
         m_Tilt = Value
      End Set
   End Property

   WriteOnly Property Heading() As Double
      Set(ByVal Value As Double)
         m_Heading = Value
      End Set
   End Property
   WriteOnly Property CentreIsLonLat() As Boolean
      Set(ByVal value As Boolean)
         m_CentreIsLonLat = value
      End Set
   End Property
   ''' <summary>
   ''' Divides the stored height and diameter in place by their unit factors, so every later read of
   ''' these fields sees the converted values.
   ''' </summary>
   Private Sub ModifyUnits()

      If m_Units = 0 Then
         Exit Sub
      End If

      m_StackHeight /= UnitsConversionTable(VariableUnitsTable(FlaresVariables.Height.ToString()))
      m_StackDiameter /= UnitsConversionTable(VariableUnitsTable(FlaresVariables.Diameter.ToString()))

   End Sub

   ''' <summary>
   ''' Needs File, Centre and UTMZone to be set first. Title must also be set, even to an empty
   ''' string, because its Trim is called as a method.
   ''' </summary>
   Public Sub Draw()

      Dim x As Double, y As Double
      Dim iFn As Short
      x = m_Centre.X
      y = m_Centre.Y

      'first check type of coord sys
      If m_CentreIsLonLat = True Then
         ' GeogToUTM is given y (latitude) before x (longitude), the reverse of the order used in
         ' the UTMtoGeog calls.
         GeogToUTM(y, x, m_CentreUTM.X, m_CentreUTM.Y, m_UTMZone)
         m_CentreLL.X = x
         m_CentreLL.Y = y
         ' WriteStack converts the ring back with the centre's hemisphere.
         m_SouthernHemisphere = (y < 0)
      Else
         ' data in UTM
         UTMtoGeog(x, y, m_UTMZone, m_SouthernHemisphere, m_CentreLL.X, m_CentreLL.Y)
         m_CentreUTM.X = x
         m_CentreUTM.Y = y
      End If


      ' FreeFile supplies an unused file number. Output mode replaces any existing file at m_File.
      iFn = FreeFile()
      FileOpen(iFn, m_File, OpenMode.Output)

      PrintLine(iFn, "<?xml version='1.0' encoding='UTF-8'?>")
      PrintLine(iFn, "<kml xmlns='http://earth.google.com/kml/2.1'>")
      PrintLine(iFn, "<Document>")
      PrintLine(iFn, "<open>1</open>")
      ' Escaping stops characters such as & or < in the title from breaking the XML.
      If m_Title.Trim() <> String.Empty Then PrintLine(iFn, "<name>" & Security.SecurityElement.Escape(m_Title) & "</name>")
      PrintLine(iFn, "<description>" & sDescription & "</description>")

      if Trim(m_sLogoURL)<>String.Empty Then
         WriteLogo (iFn)
      end if

      if Trim(m_sLegendURL)<>String.Empty Then
         WriteOverlay (iFn)
      end if

      ' WriteStyles defines the id 'styStack', which the stack placemark written by WriteStack
      ' refers to.
      WriteStyles(iFn)
      WriteLookAt(iFn)
      WriteStack(iFn)

      PrintLine(iFn, "</Document>")
      PrintLine(iFn, "</kml>")

      FileClose(iFn)
   End Sub

   Private Sub WriteStack(ByVal ifn As Integer)
      Dim sCoords As String = String.Empty
      Dim sName As String
      Dim sStyle As String
      Dim theta As Double
      Dim dphi As Single
      Dim dRadius As Double
      Dim lon, lat As Double
      Dim xc, yc As Double
      Dim i As Integer

      ' Runs the unit conversion before the radius and height are used to build the ring.
      ModifyUnits()

      dRadius = m_StackDiameter * 0.5
      ' 10 degrees is π/18, about 0.1745 rad, so 36 steps make one full turn.
      dphi = (Math.PI / 180) * 10

      ' 37 points. At i = 36 the angle is back to a full turn, so the last point falls on the
      ' first (within rounding) and closes the ring.
      For i = 0 To 36 Step 1

         theta = i * dphi
         ' Example: with a diameter of 4 the radius is 2. At i = 9, θ = π/2, so xc stays at the
         ' centre easting and yc is 2 m south of it. Subtracting the sine makes the ring run east,
         ' then south, then west, which is clockwise on a map.
         xc = m_CentreUTM.X + dRadius * Math.Cos(theta)
         yc = m_CentreUTM.Y - dRadius * Math.Sin(theta)

         UTMtoGeog(xc, yc, m_UTMZone, m_SouthernHemisphere, lon, lat)
         ' Each point is written as "lon,lat,height" and the points are separated by spaces. The
         ' invariant culture keeps '.' as the decimal mark whatever the system locale.
         sCoords = sCoords & lon.ToString(Globalization.CultureInfo.InvariantCulture) & "," & lat.ToString(Globalization.CultureInfo.InvariantCulture) & "," & m_StackHeight.ToString(Globalization.CultureInfo.InvariantCulture) & " "

      Next

      sStyle = "styStack"
      sName = "Stack"

      PrintLine(ifn, "  <!-- Begin -->")
      PrintLine(ifn, "  <Placemark>")
      PrintLine(ifn, "    <name>" & sName & "</name>")
      PrintLine(ifn, "    <styleUrl>#" & sStyle & "</styleUrl>")
      PrintLine(ifn, "    <Polygon>")
      ' Extrude with relativeToGround draws walls from the ring down to the ground, so the ring
      ' becomes a cylinder m_StackHeight tall.
      PrintLine(ifn, "      <extrude>1</extrude>")
      PrintLine(ifn, "      <altitudeMode>relativeToGround</altitudeMode>")
      PrintLine(ifn, "      <outerBoundaryIs>")
      PrintLine(ifn, "        <LinearRing>")
      PrintLine(ifn, "          <coordinates>")
      PrintLine(ifn, "            " & sCoords)
      PrintLine(ifn, "          </coordinates>")
      PrintLine(ifn, "        </LinearRing>")
      PrintLine(ifn, "      </outerBoundaryIs>")
      PrintLine(ifn, "    </Polygon>")
      PrintLine(ifn, "  </Placemark>")
      PrintLine(ifn, "  <!-- End Calms -->")

   End Sub

   ''' <summary>
   ''' Writes the initial camera, pointed at the geographic centre. Altitude, range, tilt and
   ''' heading are 0 unless they were set.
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

   Private Sub WriteStyles(ByRef iFn As Short)

      Dim sId, sColour, sFillColour As String
      ' Hex rounds the scaled value to an integer. For example, 100 % gives 254, written "FE", and
      ' 50 % gives 127, written "7F".
      Dim OpacityHex As String = Hex(m_Opacity * 2.54)


      ' KML needs two hex digits for alpha. For example, 2 % gives 5.08, which rounds to "5" and
      ' is padded to "05".
      If Len(OpacityHex) = 1 Then OpacityHex = "0" & OpacityHex

      PrintLine(iFn, "  <!-- Begin Style Definitions -->")

      'stack style
      sId = "styStack"
      ' KML colours are written as aabbggrr. The line colour is always fully opaque (FF), while
      ' the fill colour takes the opacity as its alpha.
      sColour = "FF" & sRGBToHexBGR(m_Color)
      sFillColour = OpacityHex & sRGBToHexBGR(m_Color)

      If (m_Fill = False And m_Outline = True) Then
         sColour = "FF" & sRGBToHexBGR(m_Color)
      End If

      PrintLine(iFn, "  <Style id='" & sId & "'>")

      'if outline required
      If m_Outline Then
         PrintLine(iFn, "    <LineStyle>")
         PrintLine(iFn, "      <color>" & sColour & "</color>")
         PrintLine(iFn, "      <width>" & m_Width.ToString(Globalization.CultureInfo.InvariantCulture) & "</width>")
         PrintLine(iFn, "    </LineStyle>")
      End If

      PrintLine(iFn, "    <PolyStyle>")

      'fill only or outline only
      If m_Fill = True And m_Outline = False Then
         PrintLine(iFn, "      <fill>1</fill>")
         PrintLine(iFn, "      <outline>0</outline>")
      ElseIf m_Fill = False And m_Outline = True Then

         PrintLine(iFn, "      <fill>0</fill>")
         PrintLine(iFn, "      <outline>1</outline>")
      End If
      ' When fill and outline are both True, no fill or outline flags are written and only the
      ' colour follows.
      PrintLine(iFn, "      <color>" & sFillColour & "</color>")

      PrintLine(iFn, "    </PolyStyle>")
      PrintLine(iFn, "  </Style>")

      PrintLine(iFn, "  <!-- End Style Definitions -->")

   End Sub

   ''' <summary>
   ''' Reorders RGB into the BGR order KML expects, using two uppercase hex digits for each channel.
   ''' For example, R = 255, G = 128, B = 0 gives "0080FF".
   ''' </summary>
   Private Function sRGBToHexBGR(ByVal rgbCol As RGB_Tern_str) As String

      Dim RR, GG, BB As String
      RR = rgbCol.R.ToString("X2")
      GG = rgbCol.G.ToString("X2")
      BB = rgbCol.B.ToString("X2")
      sRGBToHexBGR = BB & GG & RR

   End Function

   ''' <summary>
   ''' Pins the point (m_rXOverlay, m_rYOverlay) of the legend image to the point (m_rXScreen,
   ''' m_rYScreen) of the screen. Both are given as fractions.
   ''' </summary>
   Private Sub WriteOverlay(ByRef iFn As Short)


      PrintLine(iFn, "  <!-- Begin Screen Overlay -->")

      PrintLine(iFn, "  <ScreenOverlay id='idLegend'>")
      PrintLine(iFn, "    <name>Legend</name>")
      PrintLine(iFn, "    <description>Plot legend</description>")

      PrintLine(iFn, "    <Icon>")
      ' The URL is escaped so that & in a query string stays valid XML.
      PrintLine(iFn, "      <href>" & Security.SecurityElement.Escape(m_sLegendURL) & "</href>")
      PrintLine(iFn, "    </Icon>")
      PrintLine(iFn, "    <overlayXY x='" & m_rXOverlay.ToString(Globalization.CultureInfo.InvariantCulture) & "' y='" & m_rYOverlay.ToString(Globalization.CultureInfo.InvariantCulture) & "' xunits='fraction' yunits='fraction'/>")
      PrintLine(iFn, "    <screenXY x='" & m_rXScreen.ToString(Globalization.CultureInfo.InvariantCulture) & "' y='" & m_rYScreen.ToString(Globalization.CultureInfo.InvariantCulture) & "' xunits='fraction' yunits='fraction'/>")
      PrintLine(iFn, "    <rotation>0</rotation>")
      ' A size of 0 in KML keeps the image's own pixel dimensions.
      PrintLine(iFn, "    <size x='0' y='0' xunits='pixels' yunits='pixels'/>")
      PrintLine(iFn, "  </ScreenOverlay>")

   End Sub

   Private Sub WriteLogo(ByRef iFn As Short)
      ' Each call creates a new Random, so the logo's position changes from one run to the next.
      Dim ran As New Random
      Dim r1, r2 As Single

      r1 = ran.NextDouble()
      r2 = ran.NextDouble()

      PrintLine(iFn, "  <!-- Begin Screen Overlay -->")

      PrintLine(iFn, "  <ScreenOverlay id='idLogo'>")
      PrintLine(iFn, "    <name>Logo</name>")
      PrintLine(iFn, "    <description>Plot legend</description>")

      PrintLine(iFn, "    <Icon>")
      PrintLine(iFn, "      <href>" & Security.SecurityElement.Escape(m_sLogoURL) & "</href>")
      PrintLine(iFn, "    </Icon>")
      ' The same random fractions are used for the image point and the screen point. The logo is
      ' therefore anchored at matching fractions, which places it somewhere random on screen.
      PrintLine(iFn, "    <overlayXY x='" & r1.ToString(Globalization.CultureInfo.InvariantCulture) & "' y='" & r2.ToString(Globalization.CultureInfo.InvariantCulture) & "' xunits='fraction' yunits='fraction'/>")
      PrintLine(iFn, "    <screenXY x='" & r1.ToString(Globalization.CultureInfo.InvariantCulture) & "' y='" & r2.ToString(Globalization.CultureInfo.InvariantCulture) & "' xunits='fraction' yunits='fraction'/>")
      PrintLine(iFn, "    <rotation>0</rotation>")
      PrintLine(iFn, "    <size x='0' y='0' xunits='pixels' yunits='pixels'/>")
      PrintLine(iFn, "  </ScreenOverlay>")

   End Sub

End Class

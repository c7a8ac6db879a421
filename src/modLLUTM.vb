Imports System
Imports System.Runtime.InteropServices
Imports System.Math

Module modLLUTM

#Region "Types"

    Private Structure Ellipsoid_Type
        Dim Name As String
        Dim EquatorialRadius As Double
        Dim EccentricitySquared As Double
    End Structure

#End Region

#Region "Variables"

    ''' <summary>
    ''' 23 entries, indices 0..22; ReferenceEllipsoid indexes this directly, with 10 for GRS 1980
    ''' and 22 for WGS-84. An index outside 0..22 throws.
    ''' </summary>
    Private EllipsoidT(22) As Ellipsoid_Type
    Private Const FOURTHPI = PI / 4
    Private Const deg2rad = PI / 180
    Private Const rad2deg = 180 / PI
    Private Const k0 = 0.9996

#End Region

    '/*
    '*  Converts Lat/Long coordinates to UTM coordinates.  *NOTE* If you are
    '*  entering points from the southern hemisphere, please enter your latitude
    '*  in the standard signed format. DO NOT use S as a suffix, otherwise the
    '*  results will be incorrect.
    '*  Equations from USGS Bulletin 1532 - modified
    '*  east longitudes are positive, west longitudes are negative
    '*  north latitudes are positive, south latitudes are negative
    '*  Lat and Long are in decimal degrees.
    '*/
    Public Sub LLtoUTM(ByVal ReferenceEllipsoid As Integer, ByVal Lat As Double, ByVal Lng As Double, ByRef UTMNorthing As Double,
                           ByRef UTMEasting As Double, ByRef UTMZone As String)

        ' Ellipsoid fills every entry at once, so an empty name in one entry means the table is
        ' not yet filled.
        If EllipsoidT(0).Name = String.Empty Then
            Call Ellipsoid()
        End If

        Dim a As Double = EllipsoidT(ReferenceEllipsoid).EquatorialRadius
        Dim eccSquared As Double = EllipsoidT(ReferenceEllipsoid).EccentricitySquared

        Dim LongOrigin As Double
        Dim eccPrimeSquared As Double
        Dim N As Double
        Dim T As Double
        Dim C As Double
        Dim A1 As Double
        Dim M As Double
        Dim LongTemp As Double
        Dim LatRad As Double
        Dim LongRad As Double
        Dim LongOriginRad As Double
        Dim ZoneNumber As Integer

        '//Make sure the longitude is between -180.00 .. 179.9
        LongTemp = (Lng + 180) - Int((Lng + 180) / 360) * 360 - 180

        LatRad = Lat * deg2rad
        LongRad = LongTemp * deg2rad

        ' 9.2 gives Int(189.2 / 6) + 1 = 32.
        ZoneNumber = Int((LongTemp + 180) / 6) + 1

        ' Southwest Norway: 56..64N, 3..12E is widened into zone 32.
        If Lat >= 56.0 And Lat < 64.0 And LongTemp >= 3.0 And LongTemp < 12.0 Then
            ZoneNumber = 32
        End If

        '//Special zones for Svalbard
        If (Lat >= 72.0 And Lat < 84.0) Then
            If LongTemp >= 0.0 And LongTemp < 9.0 Then
                ZoneNumber = 31
            ElseIf LongTemp >= 9.0 And LongTemp < 21.0 Then
                ZoneNumber = 33
            ElseIf LongTemp >= 21.0 And LongTemp < 33.0 Then
                ZoneNumber = 35
            ElseIf LongTemp >= 33.0 And LongTemp < 42.0 Then
                ZoneNumber = 37
            End If
        End If
        ' Zone 32 gives 9E, also for points moved into a zone by the exceptions above.
        LongOrigin = (ZoneNumber - 1) * 6 - 180 + 3   '//+3 puts origin in middle of zone
        LongOriginRad = LongOrigin * deg2rad

        'compute the UTM Zone from the latitude and longitude
        UTMZone = CStr(ZoneNumber) & " " & UTMLetterDesignator(Lat)
        eccPrimeSquared = (eccSquared) / (1 - eccSquared)

        N = a / Sqrt(1 - eccSquared * Sin(LatRad) * Sin(LatRad))
        T = Tan(LatRad) * Tan(LatRad)
        C = eccPrimeSquared * Cos(LatRad) * Cos(LatRad)
        A1 = Cos(LatRad) * (LongRad - LongOriginRad)
        ' Meridian arc from the equator, the same series as GeogToUTM.
        M = a * ((1 - eccSquared / 4 - 3 * eccSquared * eccSquared / 64 - 5 * eccSquared * eccSquared * eccSquared / 256) * LatRad - (3 * eccSquared / 8 + 3 * eccSquared * eccSquared / 32 + 45 * eccSquared * eccSquared * eccSquared / 1024) * Sin(2 * LatRad) + (15 * eccSquared * eccSquared / 256 + 45 * eccSquared * eccSquared * eccSquared / 1024) * Sin(4 * LatRad) - (35 * eccSquared * eccSquared * eccSquared / 3072) * Sin(6 * LatRad))

        ' The ByRef order is northing then easting, the reverse of GeogToUTM.
        UTMEasting = k0 * N * (A1 + (1 - T + C) * A1 * A1 * A1 / 6 + (5 - 18 * T + T * T + 72 * C - 58 * eccPrimeSquared) * A1 * A1 * A1 * A1 * A1 / 120) + 500000.0

        UTMNorthing = k0 * (M + N * Math.Tan(LatRad) * (A1 * A1 / 2 + (5 - T + 9 * C + 4 * C * C) * A1 * A1 * A1 * A1 / 24 + (61 - 58 * T + T * T + 600 * C - 330 * eccPrimeSquared) * A1 * A1 * A1 * A1 * A1 * A1 / 720))

        ' Only strictly negative latitudes get the false northing; the equator stays at 0.
        If Lat < 0 Then
            ' Degrees of latitude south of the equator
            UTMNorthing = UTMNorthing + 10000000.0
        End If ' 10000000 meter offset for southern hemisphere

    End Sub

    'The function UTMtoLL will convert UTM coordinates to Latitude and Longitude
    '
    'Inputs
    'ReferenceEllipsoid is an Integer (index in the ellipsoid table)
    'UTMNorthing is a Double
    'UTMEasting is a Double
    'UTMZone is a string [30 T]
    '
    'Outputs
    'Lat and Lng in decimal degrees
    '

    Public Sub UTMtoLL(ByVal ReferenceEllipsoid As Integer, ByVal UTMNorthing As Double, ByVal UTMEasting As Double,
                       ByVal UTMZone As String, ByRef Lat As Double, ByRef Lng As Double)

        ' Checks entry 1 rather than 0; either works, since the table is filled in one call.
        If EllipsoidT(1).Name = "" Then
            Call Ellipsoid()
        End If

        Dim a As Double = EllipsoidT(ReferenceEllipsoid).EquatorialRadius
        Dim eccSquared As Double = EllipsoidT(ReferenceEllipsoid).EccentricitySquared
        Dim eccPrimeSquared As Double
        Dim e1 As Double
        Dim N1 As Double
        Dim T1 As Double
        Dim C1 As Double
        Dim R1 As Double
        Dim D As Double
        Dim M As Double
        Dim LongOrigin As Double
        Dim mu As Double
        Dim phi1 As Double
        Dim phi1Rad As Double
        Dim X As Double
        Dim Y As Double
        Dim ZoneNumber As Integer
        Dim ZoneLetter As String
        Dim NorthernHemisphere As Integer

        ' e1 = (1 - Sqrt(1 - e^2)) / (1 + Sqrt(1 - e^2)), the footpoint series parameter.
        e1 = (1 - Sqrt(1 - eccSquared)) / (1 + Sqrt(1 - eccSquared))

        X = UTMEasting - 500000     'Remove 500,000 meter offset for longitude
        Y = UTMNorthing

        ' Val reads the leading digits, so "32 T" gives 32.
        ZoneNumber = CInt(Val(UTMZone)) ' the Val function ignores the C, U letters
        ' The zone must contain a space: with none, InStr returns 0 and Mid throws for a start of
        ' 0. Mid keeps the space and Trim drops it.
        ZoneLetter = UCase(Trim(Mid(UTMZone, InStr(UTMZone, " ")))) 'Get the letter part and trim spaces

        ' In binary string order, letters N..X mean north and C..M south; only the southern branch
        ' removes the 10,000,000 m false northing.
        If ZoneLetter >= "N" Then
            NorthernHemisphere = 1 '//point is in northern hemisphere
        Else
            NorthernHemisphere = 0 '//point is in southern hemisphere
            Y -= 10000000    ' Remove 10,000,000 meter offset used for southern hemisphere
        End If

        ' The hemisphere comes only from the letter, not from the northing value.
        LongOrigin = (ZoneNumber - 1) * 6.0 - 180 + 3 ' //+3 puts origin in middle of zone

        eccPrimeSquared = (eccSquared) / (1 - eccSquared)

        ' Arc length from the northing, then the rectifying latitude mu, then the footpoint
        ' latitude as a series in e1 up to the Sin(6 mu) term.
        M = Y / k0
        mu = M / (a * (1 - eccSquared / 4 - 3 * eccSquared * eccSquared / 64 - 5 * eccSquared * eccSquared * eccSquared / 256))
        phi1Rad = mu + (3 * e1 / 2 - 27 * e1 * e1 * e1 / 32) * Sin(2 * mu)
        phi1Rad += ((21 * e1 * e1 / 16 - 55 * e1 * e1 * e1 * e1 / 32) * Sin(4 * mu))
        phi1Rad += (151 * e1 * e1 * e1 / 96) * Sin(6 * mu)
        phi1 = phi1Rad * rad2deg

        N1 = a / Sqrt(1 - eccSquared * Sin(phi1Rad) * Sin(phi1Rad))
        T1 = Tan(phi1Rad) * Tan(phi1Rad)
        C1 = eccPrimeSquared * Cos(phi1Rad) * Cos(phi1Rad)
        ' Meridian radius of curvature, a(1 - e^2) / (1 - e^2 Sin^2 phi1)^1.5.
        R1 = a * (1 - eccSquared) / Pow((1 - eccSquared * Sin(phi1Rad) * Sin(phi1Rad)), 1.5)
        D = X / (N1 * k0)

        Lat = phi1Rad - (N1 * Tan(phi1Rad) / R1) * (D * D / 2 - (5 + 3 * T1 + 10 * C1 - 4 * C1 * C1 - 9 * eccPrimeSquared) * D * D * D * D / 24 +
            (61 + 90 * T1 + 298 * C1 + 45 * T1 * T1 - 252 * eccPrimeSquared - 3 * C1 * C1) * D * D * D * D * D * D / 720)
        Lat = Lat * rad2deg

        Lng = (D - (1 + 2 * T1 + C1) * D * D * D / 6 + (5 - 2 * C1 + 28 * T1 - 3 * C1 * C1 + 8 * eccPrimeSquared + 24 * T1 * T1) * D * D * D * D * D / 120) / Cos(phi1Rad)
        ' Longitude is relative to the zone's central meridian, so a wrong zone number shifts it
        ' by 6 degrees per zone.
        Lng = LongOrigin + Lng * rad2deg

    End Sub

    ''' <summary>
    ''' Entry order is fixed: callers pass positions, and ListaRefEllipsoid returns names in this
    ''' order, so a list position can be used as ReferenceEllipsoid.
    ''' </summary>
    Private Sub Ellipsoid()

        EllipsoidT(0).Name = "Airy"
        EllipsoidT(0).EquatorialRadius = 6377563.396
        EllipsoidT(0).EccentricitySquared = 0.00667054

        EllipsoidT(1).Name = "Australian National"
        EllipsoidT(1).EquatorialRadius = 6378160
        EllipsoidT(1).EccentricitySquared = 0.006694542

        EllipsoidT(2).Name = "Bessel 1841"
        EllipsoidT(2).EquatorialRadius = 6377397.155
        EllipsoidT(2).EccentricitySquared = 0.006674372

        EllipsoidT(3).Name = "Bessel 1841 (Nambia) "
        EllipsoidT(3).EquatorialRadius = 6377483.865
        EllipsoidT(3).EccentricitySquared = 0.006674372

        EllipsoidT(4).Name = "Clarke 1866"
        EllipsoidT(4).EquatorialRadius = 6378206.4
        EllipsoidT(4).EccentricitySquared = 0.006768658

        EllipsoidT(5).Name = "Clarke 1880"
        EllipsoidT(5).EquatorialRadius = 6378249.145
        EllipsoidT(5).EccentricitySquared = 0.006803511

        EllipsoidT(6).Name = "Everest"
        EllipsoidT(6).EquatorialRadius = 6377276.345
        EllipsoidT(6).EccentricitySquared = 0.006637847

        EllipsoidT(7).Name = "Fischer 1960 (Mercury) "
        EllipsoidT(7).EquatorialRadius = 6378166
        EllipsoidT(7).EccentricitySquared = 0.006693422

        EllipsoidT(8).Name = "Fischer 1968"
        EllipsoidT(8).EquatorialRadius = 6378150
        EllipsoidT(8).EccentricitySquared = 0.006693422

        EllipsoidT(9).Name = "GRS 1967"
        EllipsoidT(9).EquatorialRadius = 6378160
        EllipsoidT(9).EccentricitySquared = 0.006694605

        EllipsoidT(10).Name = "GRS 1980"
        EllipsoidT(10).EquatorialRadius = 6378137
        EllipsoidT(10).EccentricitySquared = 0.00669438

        EllipsoidT(11).Name = "Helmert 1906"
        EllipsoidT(11).EquatorialRadius = 6378200
        EllipsoidT(11).EccentricitySquared = 0.006693422

        EllipsoidT(12).Name = "Hough"
        EllipsoidT(12).EquatorialRadius = 6378270
        EllipsoidT(12).EccentricitySquared = 0.00672267

        EllipsoidT(13).Name = "International"
        EllipsoidT(13).EquatorialRadius = 6378388
        EllipsoidT(13).EccentricitySquared = 0.00672267

        EllipsoidT(14).Name = "Krassovsky"
        EllipsoidT(14).EquatorialRadius = 6378245
        EllipsoidT(14).EccentricitySquared = 0.006693422

        EllipsoidT(15).Name = "Modified Airy"
        EllipsoidT(15).EquatorialRadius = 6377340.189
        EllipsoidT(15).EccentricitySquared = 0.00667054

        EllipsoidT(16).Name = "Modified Everest"
        EllipsoidT(16).EquatorialRadius = 6377304.063
        EllipsoidT(16).EccentricitySquared = 0.006637847

        EllipsoidT(17).Name = "Modified Fischer 1960"
        EllipsoidT(17).EquatorialRadius = 6378155
        EllipsoidT(17).EccentricitySquared = 0.006693422

        EllipsoidT(18).Name = "South American 1969"
        EllipsoidT(18).EquatorialRadius = 6378160
        EllipsoidT(18).EccentricitySquared = 0.006694542

        EllipsoidT(19).Name = "WGS 60"
        EllipsoidT(19).EquatorialRadius = 6378165
        EllipsoidT(19).EccentricitySquared = 0.006693422

        EllipsoidT(20).Name = "WGS 66"
        EllipsoidT(20).EquatorialRadius = 6378145
        EllipsoidT(20).EccentricitySquared = 0.006694542

        EllipsoidT(21).Name = "WGS-72"
        EllipsoidT(21).EquatorialRadius = 6378135
        EllipsoidT(21).EccentricitySquared = 0.006694318

        EllipsoidT(22).Name = "WGS-84"
        EllipsoidT(22).EquatorialRadius = 6378137
        EllipsoidT(22).EccentricitySquared = 0.00669438
    End Sub

    'The function UTMLetterDesignator Returns the appropriate
    ' letter designator (String) given the UTM Latitude (Double)
    'UTMLetterDesignator takes a double value representing the Latitude in decimal degrees
    'and returns the letter Designator in a string]
    'The UTM zones "C,D,E,F,G,H,J,K,L,M,N,P,Q,R,S,T,U,V,W,X"
    '(south - to north) span 8 degrees (80S through 84N Lat)
    '(In the polar regions, the zones are different.)
    '(also in the polar regions, this letter designator does not apply.)
    '8 degrees each except X is 12 degrees (72N - 84N)

    Public Function UTMLetterDesignator(ByVal Lat As Double) As String

        '	This routine determines the correct UTM letter designator for the given
        '	latitude returns "Z" if latitude is outside the UTM limits of 84N to 80S

        Dim LetterDesignator As String

        ' Bands are 8 degrees, and X spans 72..84. Each lower bound is inclusive: 72 gives X, 0
        ' gives N and -8 gives M. Anything else, including NaN, gives Z.
        If ((84 >= Lat) And (Lat >= 72)) Then
            LetterDesignator = "X"
        ElseIf ((72 > Lat) And (Lat >= 64)) Then
            LetterDesignator = "W"
        ElseIf ((64 > Lat) And (Lat >= 56)) Then
            LetterDesignator = "V"
        ElseIf ((56 > Lat) And (Lat >= 48)) Then
            LetterDesignator = "U"
        ElseIf ((48 > Lat) And (Lat >= 40)) Then
            LetterDesignator = "T"
        ElseIf ((40 > Lat) And (Lat >= 32)) Then
            LetterDesignator = "S"
        ElseIf ((32 > Lat) And (Lat >= 24)) Then
            LetterDesignator = "R"
        ElseIf ((24 > Lat) And (Lat >= 16)) Then
            LetterDesignator = "Q"
        ElseIf ((16 > Lat) And (Lat >= 8)) Then
            LetterDesignator = "P"
        ElseIf ((8 > Lat) And (Lat >= 0)) Then
            LetterDesignator = "N"
        ElseIf ((0 > Lat) And (Lat >= -8)) Then
            LetterDesignator = "M"
        ElseIf ((-8 > Lat) And (Lat >= -16)) Then
            LetterDesignator = "L"
        ElseIf ((-16 > Lat) And (Lat >= -24)) Then
            LetterDesignator = "K"
        ElseIf ((-24 > Lat) And (Lat >= -32)) Then
            LetterDesignator = "J"
        ElseIf ((-32 > Lat) And (Lat >= -40)) Then
            LetterDesignator = "H"
        ElseIf ((-40 > Lat) And (Lat >= -48)) Then
            LetterDesignator = "G"
        ElseIf ((-48 > Lat) And (Lat >= -56)) Then
            LetterDesignator = "F"
        ElseIf ((-56 > Lat) And (Lat >= -64)) Then
            LetterDesignator = "E"
        ElseIf ((-64 > Lat) And (Lat >= -72)) Then
            LetterDesignator = "D"
        ElseIf ((-72 > Lat) And (Lat >= -80)) Then
            LetterDesignator = "C"
        Else
            LetterDesignator = "Z"
        End If

        UTMLetterDesignator = LetterDesignator

    End Function

    Public Function ListaRefEllipsoid() As String()
        ' return reference ellipsoid

        If EllipsoidT(0).Name = String.Empty Then
            Call Ellipsoid()
        End If

        ' Same upper bound as EllipsoidT, so 23 names.
        Dim trovati(UBound(EllipsoidT)) As String
        Dim j As Integer

        For j = 0 To UBound(trovati)
            trovati(j) = EllipsoidT(j).Name
        Next

        Return trovati

    End Function

    Public Function IsUTMZone(ByVal UTMZone As String) As Boolean
        ' Any failure while parsing jumps to L0 with Err.Number set, so the result is False rather
        ' than an exception. A zone with no space makes Mid throw, and CInt can overflow.
        On Error GoTo L0
        Dim ZoneNumber As Integer
        Dim ZoneLetter As String
        ZoneNumber = CInt(Val(UTMZone))
        ZoneLetter = UCase(Trim(Mid(UTMZone, InStr(UTMZone, " ", CompareMethod.Binary))))
L0:
        ' Accepts zone numbers 1..60 and a letter part sorting between "C" and "X" in binary
        ' order. And does not short-circuit, so all parts are evaluated.
        Return (1 <= ZoneNumber And ZoneNumber <= 60 And ("C" <= ZoneLetter And ZoneLetter <= "X") And Err.Number = 0)

    End Function

End Module

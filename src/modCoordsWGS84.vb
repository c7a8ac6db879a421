Module modCoordsWGS84
    ''' <summary>
    ''' Degrees-to-radians factor, equal to PI / 180.
    ''' </summary>
    Const dRad As Double = 2 * Math.PI / 360

    '---------------------------------------------------------------------------
    ' modified from from LatLonToUTM in UTM.bas from 'USDA FS 1:24k DRGs' from
    ' http://www.fs.fed.us/rm/boise/AWAE/projects/ReGAP/Land~protection~data.html
    '---------------------------------------------------------------------------

    ' convert from geographic (longitude and latitude) to UTM (Easting and Northing)
    ' dLatd, dLngd: geographic coordinates in degrees
    ' dEasting, dNorthing: easting and northing
    ' iUTMz: UTM zone number
    Public Sub GeogToUTM(ByVal dLatd As Double, ByVal dLngd As Double, ByRef dEasting As Double, ByRef dNorthing As Double, ByRef iUTMz As Integer)

        Dim dSFtr As Double
        Dim dSMaj As Double
        Dim dSMin As Double
        Dim dSEcc As Double, dSEc2 As Double, dSEpS As Double
        Dim dN As Double, dT As Double, dC As Double, dA As Double
        Dim dM As Double, dM0 As Double
        Dim dEN As Double, dNO As Double
        Dim dConA As Double
        Dim dLng0 As Double
        Dim SLat As Object
        Dim dLatr As Double    ' Latitude in radians
        Dim dLngr As Double    ' Longitude in radians

        ' UTM scale factor on the central meridian; the two axes below are WGS-84 in metres.
        dSFtr = 0.9996
        dSMaj = 6378137
        dSMin = 6356752.314247833

        '****************
        '*Main Function*'
        '*****************
        ' Convert to radians
        dLatr = dLatd * dRad
        dLngr = dLngd * dRad

        ' Calculate ANCILLARY VALUES
        ' Calculate Eccentricity 
        dSEcc = Math.Sqrt(1 - dSMin / dSMaj * (dSMin / dSMaj))

        ' Calculate UTM zone
        iUTMz = Int((dLngd + 180) / 6) + 1

        ' Zone boundaries have to be taken into account
        SLat = 0
        If dLatd > -80 And dLatd < 72 Then
            SLat = Int((dLatd + 80) / 8) + 2
        End If
        If dLatd > 72 And dLatd < 84 Then
            SLat = 21
        End If
        If dLatd > 84 Then
            SLat = 23
        End If

        ' Calculate central meridian of UTM zone
        dLng0 = 3 + 6 * (iUTMz - 1) - 180

        dSEc2 = dSEcc / Math.Sqrt(1 - dSEcc * dSEcc)
        ' e squared again, used as the series parameter of the meridian arc.
        dConA = CDbl(1) - dSMin / dSMaj * (dSMin / dSMaj)
        ' Second eccentricity squared, e^2 / (1 - e^2).
        dSEpS = (dSEcc * dSEcc) / (1 - dSEcc * dSEcc)


        ' Compute ITERATIVE VALUES
        dN = dSMaj / Math.Sqrt(1 - dSEcc * Math.Sin(dLatr) * (dSEcc * Math.Sin(dLatr)))
        dT = Math.Tan(dLatr) * Math.Tan(dLatr)
        dC = dSEpS * Math.Cos(dLatr) * Math.Cos(dLatr)
        ' Offset from the central meridian in radians, scaled by Cos(latitude); it is zero on the
        ' central meridian, where easting is exactly 500000.
        dA = (dLngd - dLng0) * dRad * Math.Cos(dLatr)

        'M = Ellipsoid_meridional_arc_over_major_radius * Ellipsoid_major_radius
        dM = dLatr * (1 - dConA * (0.25 + dConA * (0.046875 + 5 * dConA / 256)))
        dM -= Math.Sin(2 * dLatr) * (dConA * (0.375 + dConA * (0.09375 + 45 * dConA / 1024)))
        dM += Math.Sin(4 * dLatr) * (dConA * dConA * (0.05859375 + dConA * 45 / 1024))
        dM -= Math.Sin(6 * dLatr) * (dConA * dConA * dConA * 0.01139322916666666666666666666666666)
        dM *= dSMaj

        ' The arc is measured from the equator, so the origin arc is zero.
        dM0 = 0

        ' 5. Compute EASTINGS AND NORTINGS
        dEN = dSFtr * dN * dA
        dEN *= 1 + dA * dA * ((1 - dT + dC) / 6 + dA * dA * (5 - 18 * dT + dT * dT + 72 * dC - 58 * dSEpS) / 120)
        ' False easting keeps eastings positive west of the central meridian.
        dEN += 500000

        dNO = dSFtr * (dM - dM0 + dN * Math.Tan(dLatr) * (dA * dA * (0.5 + dA * dA * ((5 - dT + 9 * dC + 4 * dC * dC) / 24 + dA * dA * (61 - 58 * dT + dT * dT + 600 * dC - 330 * dSEpS) / 720))))

        ' The southern 10,000,000 m false northing is added only when the result is negative, so
        ' -110,000 becomes 9,890,000. The hemisphere is not returned, so callers must pass it to
        ' UTMtoGeog themselves.
        If dNO < 0 Then dNO += 10000000
        dEasting = dEN
        dNorthing = dNO

    End Sub

    '***************************************************************
    ' Convert from UTM (Easting & Northing) coordinates to geographic (longitude and latitude)
    ' dX, dY: easting and northing
    ' iUTMz: UTM zone number
    ' bSE: True for the southern hemisphere
    ' dLngd, dLat: geographic coordinates in degrees
    Public Sub UTMtoGeog(ByVal dX As Double, ByVal dY As Double, ByVal iUTMz As Integer, ByVal bSE As Boolean, ByRef dLngd As Double, ByRef dLat As Double)

        Dim dSFtr As Double
        Dim dSMaj As Double
        Dim dSMin As Double
        Dim dSEcc As Double, dSEc2 As Double, dSEpS As Double
        Dim dLatd As Double
        Dim dTemp As Double
        Dim dForNor As Double
        Dim dConA As Double, dLng0 As Double
        Dim dM0 As Double, dM As Double, dPhi As Double
        Dim dC1 As Double, dT1 As Double, dN1 As Double
        Dim dNum As Double, dDen As Double, dR1 As Double
        Dim dD_ As Double

        ' Convert UTM zone to latitude-longitude
        dSFtr = 0.9996
        dSMaj = 6378137
        dSMin = 6356752.314247833

        'Computing Secondary Ancillary Values

        ' Calculate Eccentricity
        dSEcc = Math.Sqrt(1 - dSMin / dSMaj * (dSMin / dSMaj))
        dSEc2 = dSEcc / Math.Sqrt(1 - dSEcc * dSEcc)

        dConA = CDbl(1) - dSMin / dSMaj * (dSMin / dSMaj)
        dSEpS = dSEcc * dSEcc / (1 - dSEcc * dSEcc)

        Dim Kr As Double
        ' Same formula as GeogToUTM, so the zone must be the one used for the forward conversion.
        dLng0 = 3 + 6 * (iUTMz - 1) - 180
        'meridian_arc_over_major_radius = 1 - Sqrt(1 - Eccentricity_squared)
        '/ (1 + Sqrt(1 - Eccentricity_squared))
        Kr = (1 - Math.Sqrt(1 - dSEcc * dSEcc)) / (1 + Math.Sqrt(1 - dSEcc * dSEcc))


        'Computing Footpoint Latitude
        'meridian_arc = Northing / Ellipsoid_major_radius / Radius_of_central_meridian_expansion

        dForNor = CDbl(0)

        'meridian_arc = (UTMNorthing - Radius_of_central_meridian_expansion_with_SW_origin)
        'Radius_of_central_meridian_expansion

        dM0 = dForNor + dY / dSFtr
        ' Southern northings carry the 10,000,000 m false northing; with bSE False they are read
        ' as northern ones.
        If bSE = True Then
            dM0 = dForNor + (dY - 10000000) / dSFtr
        End If

        ' Rectifying latitude: arc over a times (1 - e^2/4 - 3e^4/64 - 5e^6/256).
        dM = dM0 / (dSMaj * (1 - dConA * (0.25 + dConA * (0.046875 + 5 * dConA / 256))))
        ' Footpoint latitude series in Kr; 1.3125 is 21/16. This keeps a Sin(8 * dM) term that
        ' UTMtoLL leaves out.
        dPhi = dM + Kr * (1.5 - 27 * Kr * Kr / 32) * Math.Sin(2 * dM) + Kr * Kr * (1.3125 - 55 * Kr * Kr / 32) * Math.Sin(4 * dM)
        dPhi += Kr * Kr * Kr * (Math.Sin(6 * dM) * 151 / 96 + Kr * Math.Sin(8 * dM) * 1097 / 512)

        dC1 = dSEpS * Math.Cos(dPhi) * Math.Cos(dPhi)
        dT1 = Math.Tan(dPhi) * Math.Tan(dPhi)
        dN1 = dSMaj / Math.Sqrt(1 - dSEcc * Math.Sin(dPhi) * (dSEcc * Math.Sin(dPhi)))
        ' dNum / dDen equals a(1 - e^2) / (1 - e^2 Sin^2)^1.5, the meridian radius of curvature.
        dNum = dN1 * (1 - dSEcc * dSEcc)
        dDen = 1 - dSEcc * Math.Sin(dPhi) * (dSEcc * Math.Sin(dPhi))
        dR1 = dNum / dDen

        ' Compute Latitude
        dD_ = (dX - 500000) / (dN1 * dSFtr)
        dTemp = dD_ * dD_ * (0.5 - dD_ * dD_ * (5 + 3 * dT1 + 10 * dC1 - 4 * dC1 * dC1 - 9 * dSEpS) / 24)
        dTemp += Math.Pow(dD_, 6) * (61 + 90 * dT1 + 298 * dC1 + 45 * dT1 * dT1 - 252 * dSEpS - 3 * dC1 * dC1) / 720
        dTemp = dPhi - dN1 * Math.Tan(dPhi) / dR1 * dTemp
        dLatd = dTemp / dRad
        ' dLat is the last parameter, after dLngd, the reverse of the lat, lng order GeogToUTM
        ' takes.
        dLat = dLatd

        ' Compute Longitude
        dTemp = dD_ * (1 + dD_ * dD_ * ((-1 - 2 * dT1 - dC1) / 6 + dD_ * dD_ * (5 - 2 * dC1 + 28 * dT1 - 3 * dC1 * dC1 + 8 * dSEpS + 24 * dT1 * dT1) / 120)) / Math.Cos(dPhi)
        dLngd = dLng0 + dTemp / dRad

    End Sub

End Module

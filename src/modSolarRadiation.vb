Module modSolarRadiation


    ''' <summary>
    ''' Holds the results of the last SunPosition and SolarRadiation calls. Angles are in degrees.
    ''' rShortWave is written only by SolarRadiation.
    ''' </summary>
    Public Structure Solar_str
        Dim rHourAngle As Single
        Dim rAzimuth As Single
        Dim rZenith As Single
        Dim rAltitude As Single
        Dim rRSE As Single
        Dim rSinAltitude As Single
        Dim rShortWave As Single
    End Structure
    ''' <summary>
    ''' A single shared instance, so each call overwrites the fields left by the previous one.
    ''' </summary>
    Public Solar As Solar_str

    ' This subroutine is taken from SUNFLOR.FOR, a FORTRAN program
    Friend Sub SunPosition(ByVal rLat As Single, _
                        ByVal rLon As Single, _
                        ByVal rTimeZone As Single, _
                        ByVal iJulian As Integer, _
                        ByVal iHourLST As Integer)
        ' Input variables are Latitude, Longitude, Timezone, Julian day, Hour local solar time (and not local standard time)

        ' ***************************************************************************************
        ' Variables used
        ' Input
        ' rLat, rLon, rTimeZone, iJulian, iHourLST
        ' Output
        ' Solar content structure Solar_str
        ' rHourAngle rAzimuth rZenith rAltitude rRSE rSinAltitude
        ' Other (locals)
        ' a b c d e f g h m n p q s i j k

        ' Solar declination
        Dim i As Single
        ' Equation of time
        ' expressed as a percent of a year
        '    DATA DY/DAY FRACTION OF YEAR/
        Dim d As Single
        ' Time correction for solar angle
        Dim n As Single
        ' Solar hour angle
        Dim a As Single
        ' Solar azimuth
        Dim c As Single
        ' Solar altitude
        Dim b As Single
        ' Solar zenith angle
        Dim s As Single
        ' Intermediate calculation values
        Dim e, f, g, h, m, p, q As Single
        ' Solar right ascension
        Dim k As Single

        ' Calculate initial values
        i = CSng(23.45 * Math.Sin((0.98630136F * (284 + iJulian) * 0.017453292F)))
        ' Angle of the year counted from day 81, in radians. 0.98630136 is 360/365 degrees per day
        ' and 0.017453292 is pi/180. Day 172 gives 91 * 0.986 = 89.75 degrees.
        d = 0.98630136F * (iJulian - 81) * 0.017453292F
        ' Equation of time, in minutes.
        k = CSng(9.87 * Math.Sin(2 * d) - 7.53 * Math.Cos(d) - 1.5 * Math.Sin(d))
        ' Clock hour shifted by 4 minutes per degree between rLon and the zone meridian (rTimeZone
        ' * 15), plus k. With rLon 10, rTimeZone 1 and k 0 this adds -0.33 h.
        n = iHourLST + (4 * (rLon - rTimeZone * 15) + k) / 60
        ' 15 degrees per hour from noon, positive before noon. n = 9 gives 45.
        a = (12 - n) * 15
        Dim rRSE As Single
        ' Calculate solar altitude
        Dim rLatRad As Single = rLat * 0.017453292F
        Dim rDecRad As Single = i * 0.017453292F
        g = CSng(Math.Cos(rLatRad))
        Dim j As Single = CSng(Math.Sin(rLatRad))
        h = CSng(Math.Cos(rDecRad))
        q = CSng(Math.Sin(rDecRad))
        e = j * q
        f = g * h
        p = CSng(f * Math.Cos((a * 0.017453292F)) + e)
        ' 57.29578 is 180/pi.
        b = CSng(Math.Asin(p) * 57.29578F)
        s = 90.0F - b
        ' Calculate solar azimuth
        m = CSng((p * j - q) / (Math.Cos(b * 0.017453292F) * g))
        c = CSng(Math.Acos(m) * 57.29578F)
        ' Acos only returns 0..180, so the azimuth takes the sign of the hour angle.
        If c * a < 0.0F Then c = -c
        ' Factor between 0.98323 and 1.01677. It is highest at day 185 and lowest at day 1.
        rRSE = CSng(1 + 0.01677 * Math.Sin(Math.PI * (iJulian - 93) / 184))
        ' Load data to structure
        Solar.rAltitude = b
        Solar.rAzimuth = c
        Solar.rHourAngle = a
        Solar.rRSE = rRSE
        ' SolarRadiation takes this value as its rSinAltitude input.
        Solar.rSinAltitude = p
        Solar.rZenith = s
    End Sub

    '      SUBROUTINE SOLRAD (TDATE,SAZ,ALPHA,IJUL,IVALID,C,CS,CL,CR)
    ' This subroutine is adapted from a prior Fortran subroutine called 
    'as TDoseOrTProbe
    Friend Sub SolarRadiation(ByVal rSinAltitude As Single, _
                        ByVal iCloudCover As Integer, ByVal sUni As String)
        ' Variables used
        ' Input
        ' rSinAltitude, iCloudCover
        ' Output
        ' rShortWave
        ' Other (locals)
        ' f rFracCloudCover

        Dim f As Single
        Dim rFracCloudCover As Single

        ' Initialise direct incident w/m2, 0 at night
        f = 0.0F
        ' With the sun at or below the horizon the flux stays 0 and no unit conversion happens.
        If (rSinAltitude > 0.0F) Then
            ' **********************************************************
            ' Calculate direct incident solar flux (altitude>0)
            rFracCloudCover = iCloudCover / 10

            ' iCloudCover is in tenths; "/" divides in floating point, so 5 gives 0.5. The result
            ' is divided by 1000. With sin 0.5 and clear sky: (495 - 30) / 1000 = 0.465. Full
            ' cover multiplies by 0.25, giving 0.116. Below sin 0.0303 the value turns negative
            ' before the clamp.
            f = CSng(((990 * rSinAltitude) - 30) * (1 + (-0.75) * rFracCloudCover ^ 3.4F) * (1 / 1000))
            ' **********************************************************
            ' Reset minimum solar flux to 0
            f = Math.Max(f, 0)

            ' Converts only when sUni is not sUnits(0). The factor comes from the unit listed for
            ' ThermalRadiation.
            If (sUni <> modDichiarazioni.sUnits(UnitsEnum.SI)) Then
                Dim sv As String = modDichiarazioni.VariableUnitsTable(modDichiarazioni.FlaresVariables.ThermalRadiation.ToString)
                f *= modDichiarazioni.UnitsConversionTable.Item(sv)
            End If
        End If
        ' Return values to the Structure
        Solar.rShortWave = f
    End Sub

End Module

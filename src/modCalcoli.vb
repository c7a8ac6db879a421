Imports QlmLicenseLib

Partial Module modCalcoli

    ''' <summary>
    ''' Interpolates DX/L from DYR against DXR, and DY/L from XRatio against YRatio, then scales
    ''' both by rFlameLength. For example, SpeedRatio 0.5 lies between DXR(25) 0.4501 and DXR(26)
    ''' 0.5058, so DX/L is about 0.9531, and DX is about 9.53 for a length of 10.
    ''' </summary>
    Sub Tilting(ByVal SpeedRatio As Single, ByVal rFlameLength As Single, ByRef rDX As Single, _
            ByRef rDY As Single)
        'calcola le componenenti del tilt in funzione del flame speed ratio
        Dim XRatio(35) As Single
        Dim YRatio(35) As Single
        ' Each ratio table must keep the same length as its value table and stay strictly
        ' increasing. The search relies on disjoint brackets, and the interpolation divides by the
        ' bracket width.
        Dim DXR(40) As Single
        Dim DYR(40) As Single
        Dim iCounter As Int16
        Dim iLastLowIndex As Int16
        Dim iLastHighIndex As Int16


        'SpeedRatio per DX
        DXR(0) = 0
        DXR(1) = 0.0052
        DXR(2) = 0.0087
        DXR(3) = 0.0104
        DXR(4) = 0.0139
        DXR(5) = 0.0156
        DXR(6) = 0.0191
        DXR(7) = 0.0226
        DXR(8) = 0.0243
        DXR(9) = 0.0278
        DXR(10) = 0.0313
        DXR(11) = 0.0365
        DXR(12) = 0.0417
        DXR(13) = 0.0557
        DXR(14) = 0.0678
        DXR(15) = 0.0869
        DXR(16) = 0.1008
        DXR(17) = 0.1199
        DXR(18) = 0.1565
        DXR(19) = 0.1999
        DXR(20) = 0.2346
        DXR(21) = 0.2728
        DXR(22) = 0.3024
        DXR(23) = 0.3511
        DXR(24) = 0.4015
        DXR(25) = 0.4501
        DXR(26) = 0.5058
        DXR(27) = 0.5579
        DXR(28) = 0.6014
        DXR(29) = 0.6535
        DXR(30) = 0.7022
        DXR(31) = 0.7526
        DXR(32) = 0.8029
        DXR(33) = 0.8551
        DXR(34) = 0.9037
        DXR(35) = 0.9542
        DXR(36) = 1.0028
        DXR(37) = 1.0533
        DXR(38) = 1.1001
        DXR(39) = 1.1558
        DXR(40) = 1.1975

        'DX/L vs speed ratio
        DYR(0) = 0
        DYR(1) = 0.0502
        DYR(2) = 0.1003
        DYR(3) = 0.1557
        DYR(4) = 0.1989
        DYR(5) = 0.2526
        DYR(6) = 0.2993
        DYR(7) = 0.3581
        DYR(8) = 0.4013
        DYR(9) = 0.455
        DYR(10) = 0.4999
        DYR(11) = 0.5536
        DYR(12) = 0.602
        DYR(13) = 0.6556
        DYR(14) = 0.7007
        DYR(15) = 0.7491
        DYR(16) = 0.7733
        DYR(17) = 0.801
        DYR(18) = 0.8425
        DYR(19) = 0.8789
        DYR(20) = 0.8996
        DYR(21) = 0.9186
        DYR(22) = 0.9308
        DYR(23) = 0.9429
        DYR(24) = 0.9498
        DYR(25) = 0.9515
        DYR(26) = 0.9533
        DYR(27) = 0.955
        DYR(28) = 0.9566
        DYR(29) = 0.9585
        DYR(30) = 0.9601
        DYR(31) = 0.9601
        DYR(32) = 0.962
        DYR(33) = 0.9636
        DYR(34) = 0.9653
        DYR(35) = 0.9671
        DYR(36) = 0.9671
        DYR(37) = 0.9688
        DYR(38) = 0.9705
        DYR(39) = 0.9723
        DYR(40) = 0.9723

        'SpeedRatio per DY
        YRatio(0) = 0
        YRatio(1) = 0.0035
        YRatio(2) = 0.0069
        YRatio(3) = 0.0104
        YRatio(4) = 0.0139
        YRatio(5) = 0.0174
        YRatio(6) = 0.026
        YRatio(7) = 0.0313
        YRatio(8) = 0.0434
        YRatio(9) = 0.0609
        YRatio(10) = 0.0748
        YRatio(11) = 0.1008
        YRatio(12) = 0.1286
        YRatio(13) = 0.1617
        YRatio(14) = 0.2016
        YRatio(15) = 0.2207
        YRatio(16) = 0.2589
        YRatio(17) = 0.3007
        YRatio(18) = 0.3476
        YRatio(19) = 0.4032
        YRatio(20) = 0.4536
        YRatio(21) = 0.5023
        YRatio(22) = 0.5509
        YRatio(23) = 0.5997
        YRatio(24) = 0.6552
        YRatio(25) = 0.7005
        YRatio(26) = 0.7491
        YRatio(27) = 0.8013
        YRatio(28) = 0.8499
        YRatio(29) = 0.9004
        YRatio(30) = 0.9542
        YRatio(31) = 0.9993
        YRatio(32) = 1.0637
        YRatio(33) = 1.0967
        YRatio(34) = 1.1471
        YRatio(35) = 1.1975

        'DY/L vs speed ratio
        XRatio(0) = 1
        XRatio(1) = 0.9515
        XRatio(2) = 0.9014
        XRatio(3) = 0.8512
        XRatio(4) = 0.801
        XRatio(5) = 0.7491
        XRatio(6) = 0.7023
        XRatio(7) = 0.6574
        XRatio(8) = 0.6004
        XRatio(9) = 0.545
        XRatio(10) = 0.4999
        XRatio(11) = 0.4464
        XRatio(12) = 0.4013
        XRatio(13) = 0.3546
        XRatio(14) = 0.3149
        XRatio(15) = 0.2993
        XRatio(16) = 0.2682
        XRatio(17) = 0.2405
        XRatio(18) = 0.2179
        XRatio(19) = 0.1937
        XRatio(20) = 0.1782
        XRatio(21) = 0.1644
        XRatio(22) = 0.1522
        XRatio(23) = 0.1418
        XRatio(24) = 0.1315
        XRatio(25) = 0.1228
        XRatio(26) = 0.1176
        XRatio(27) = 0.1125
        XRatio(28) = 0.1055
        XRatio(29) = 0.0986
        XRatio(30) = 0.0951
        XRatio(31) = 0.0918
        XRatio(32) = 0.0883
        XRatio(33) = 0.0848
        XRatio(34) = 0.0831
        XRatio(35) = 0.0796

        Dim sProcedure As String
        Try
            Dim iArrayLength As Int32
            iArrayLength = DXR.GetUpperBound(0)

            'ricerca gli estremi del nostro array di valori
            For iCounter = 0 To iArrayLength - 1
                ' SpeedRatio is expected to be at least 0. Below the first entry no bracket
                ' matches, both indices stay 0, and the Single division 0/0 gives NaN instead of
                ' raising an error.
                If iCounter <> iArrayLength - 1 Then
                    ' The lower end is inclusive and the upper end exclusive, so a ratio equal to
                    ' a table entry falls into the bracket that starts there.
                    If DXR(iCounter) <= SpeedRatio And SpeedRatio < DXR(iCounter + 1) Then
                        iLastLowIndex = iCounter
                        iLastHighIndex = iCounter + 1
                    End If
                Else
                    ' On the last pass the top bracket is not interpolated. Any ratio from DXR(39)
                    ' upward sets the high index to 40, which the check below treats as beyond the
                    ' table.
                    If DXR(iCounter) <= SpeedRatio Then iLastHighIndex = iCounter + 1
                End If
            Next iCounter
            'se il valore della speeg ratio supera il massimo valore sulla tabella
            'prende il valore massimo e non interpola
            If iLastHighIndex > iArrayLength - 1 Then
                ' The ratio is clamped to the last DX/L value, 0.9723.
                rDX = DYR(iArrayLength)
            Else
                'interpolazione x ricavare il valore di DX/L
                rDX = (DYR(iLastHighIndex) - DYR(iLastLowIndex)) / (DXR(iLastHighIndex) - _
                                        DXR(iLastLowIndex)) * (SpeedRatio - DXR(iLastLowIndex)) + _
                                            DYR(iLastLowIndex)
            End If
            'moltiplica per la lunghezza della fiamma per ricavare il DX
            rDX = rDX * rFlameLength

            'DY
            'ricerca gli estremi del nostro array di valori

            iArrayLength = YRatio.GetUpperBound(0)
            ' The indices are not reset, so a ratio that matches no YRatio bracket reuses the
            ' indices left by the DX search.
            For iCounter = 0 To iArrayLength - 1
                If iCounter <> iArrayLength - 1 Then
                    If YRatio(iCounter) <= SpeedRatio And SpeedRatio < YRatio(iCounter + 1) Then
                        iLastLowIndex = iCounter
                        iLastHighIndex = iCounter + 1
                    End If
                Else
                    ' Any ratio from YRatio(34) upward clamps DY/L to XRatio(35), 0.0796.
                    If YRatio(iCounter) <= SpeedRatio Then iLastHighIndex = iCounter + 1
                End If
            Next iCounter
            'se il valore della speeg ratio supera il massimo valore sulla tabella
            'prende il valore massimo e non interpola
            If iLastHighIndex > iArrayLength - 1 Then
                rDY = XRatio(iArrayLength)
            Else
                'interpolazione x ricavare il valore di DY/L
                rDY = (XRatio(iLastHighIndex) - XRatio(iLastLowIndex)) / (YRatio(iLastHighIndex) - _
                                        YRatio(iLastLowIndex)) * (SpeedRatio - YRatio(iLastLowIndex)) + _
                                            XRatio(iLastLowIndex)
            End If
            'moltiplica per la lunghezza della fiamma per ricavare il DY
            rDY = rDY * rFlameLength

        Catch exc As Exception
            ' rDX and rDY are not reset, so after an error they keep whatever was already
            ' assigned.
            sProcedure = "Error during tilting" & vbCrLf & exc.Message

            MessageBox.Show(sProcedure, sMsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End Try


    End Sub


    ''' <summary>
    ''' Brzustowski and Sommer: the lean limit lies S/Dc = 2.04 * rCL^-1.03 from the tip along the
    ''' jet axis y/Dc = 2.05 * (x/Dc)^0.28, and the flame centre is the point of that axis halfway
    ''' there, a straight S/2 from the tip. Returns its downwind distance, found by bisection, in
    ''' the unit of rDc. For example, rCL 0.216 and rDc 10.1 give about 39.6.
    ''' </summary>
    Function rXTiltingBrzustowskiSommer(ByVal rCL As Single, ByVal rDc As Single) As Single
        Dim dHalf As Double = 1.02 * rCL ^ -1.03
        Dim dLow As Double = 0
        Dim dHigh As Double = dHalf
        Dim dX As Double
        Dim iCounter As Int16
        For iCounter = 1 To 60
            dX = (dLow + dHigh) / 2
            If dX * dX + (2.05 * dX ^ 0.28) ^ 2 < dHalf * dHalf Then dLow = dX Else dHigh = dX
        Next iCounter
        Return CSng(dX * rDc)
    End Function

    ''' <summary>
    ''' Rise of the same flame centre above the tip, on the jet axis y/Dc = 2.05 * (x/Dc)^0.28. For
    ''' example, rCL 0.216 and rDc 10.1 give about 30.4.
    ''' </summary>
    Function rYTiltingBrzustowskiSommer(ByVal rCL As Single, ByVal rDc As Single) As Single
        Return CSng(2.05 * (rXTiltingBrzustowskiSommer(rCL, rDc) / rDc) ^ 0.28 * rDc)
    End Function

End Module

''' <summary>
''' modSetup: the unit tables, and the unit labels of the calculation forms; Options and the shared
''' input and web helpers.
''' </summary>
<Collection("Flares")>
Public Class SetupTests

    <Fact>
    Public Sub EveryVariableRoundTripsThroughTheTablesAndShowsItsUSCUnit()
        StartBehindLicence()
        Assert.Equal(3.28084, CDbl(UnitsConversionTable(VariableUnitsTable(FlaresVariables.Height.ToString))), 5)
        For Each v As FlaresVariables In [Enum].GetValues(GetType(FlaresVariables))
            If v = FlaresVariables.Energy Then Continue For
            Dim sSI As String = VariableUnitsTable(v.ToString).ToString
            Dim rFactor As Single = CSng(UnitsConversionTable(sSI))
            Assert.Equal(12.5F, CSng(CSng(12.5F * rFactor) / rFactor), 3)
            Options.Units = UnitsEnum.USC
            Assert.Equal("Value 12.5 " & UnitsCorrespondenceTable(sSI).ToString, sPrepareLabel("Value", v.ToString, 12.5F, "f1"))
            Options.Units = UnitsEnum.SI
        Next
    End Sub

    <Fact>
    Public Sub UnitLabelsFollowTheUnitsAlsoOnAReopenedForm()
        StartBehindLicence()
        Options.Units = UnitsEnum.USC
        ChangeLabelsUnits()
        Assert.Equal("psia", Flares.My.MyProject.Forms.frmDimensionamento.lblPressureTipUnits.Text)
        Assert.Equal("Btu/h", Flares.My.MyProject.Forms.frmImpattoTermico.lblHeatReleasedUnits.Text)
        Assert.Equal("ft/s", Flares.My.MyProject.Forms.frmFlueGas.lblStackVelocityUnits.Text)
        Flares.My.MyProject.Forms.frmImpattoAcustico.Dispose()
        Flares.My.MyProject.Forms.frmImpattoAcustico.Show()
        Assert.Equal("lb/h", Flares.My.MyProject.Forms.frmImpattoAcustico.lblFlowRateUnits.Text)
        Flares.My.MyProject.Forms.frmImpattoAcustico.Close()
        Options.Units = UnitsEnum.SI
        ChangeLabelsUnits()
        Assert.Equal("kPa", Flares.My.MyProject.Forms.frmDimensionamento.lblPressureTipUnits.Text)
        Assert.Equal("kW", Flares.My.MyProject.Forms.frmImpattoTermico.lblHeatReleasedUnits.Text)
        Assert.Equal("kg/h", Flares.My.MyProject.Forms.frmImpattoAcustico.lblFlowRateUnits.Text)
        Assert.Equal("m/s", Flares.My.MyProject.Forms.frmFlueGas.lblStackVelocityUnits.Text)
    End Sub

    ''' <summary>
    ''' An exception in a Load handler reaches Application.ThreadException, not the caller of Show.
    ''' </summary>
    <Fact>
    Public Sub CalculationFormsAndOptionsOpenInSIAndUSC()
        StartBehindLicence()
        Dim oErrors As New List(Of Exception)
        Dim oHandler As New System.Threading.ThreadExceptionEventHandler(Sub(s, e) oErrors.Add(e.Exception))
        AddHandler Application.ThreadException, oHandler
        For Each u As UnitsEnum In {UnitsEnum.SI, UnitsEnum.USC}
            Options.Units = u
            For Each oForm As Form In New Form() {New frmOptions, New frmDimensionamento, New frmImpattoTermico, New frmImpattoAcustico, New frmFlueGas}
                oForm.Show()
                oForm.Close()
            Next
        Next
        RemoveHandler Application.ThreadException, oHandler
        Assert.Empty(oErrors)
    End Sub

    ''' <summary>
    ''' The key filter lets a lone "." through: Options' check shows its message and keeps the value.
    ''' </summary>
    <Fact>
    Public Sub OptionsRefuseALonePointWithTheirMessage()
        StartBehindLicence()
        Using oForm As New frmOptions
            oForm.Show()
            oForm.txtAirMolecularMass.Text = "."
            Assert.Equal({"Insert a numeric value. The suggested value is 29."}, DialogsClosed(Sub() oForm.btnOk.PerformClick()))
        End Using
        Assert.Equal(29.0F, Options.rAirMolecularMass)
    End Sub

    ''' <summary>
    ''' A lone "." kept through a change of units, or an empty time zone, gets its message on OK; an
    ''' empty distance under the flame-centre criterion keeps the stored one.
    ''' </summary>
    <Fact>
    Public Sub OptionsShowTheirMessagesAndSave()
        StartBehindLicence()
        Using oForm As New frmOptions
            oForm.Show()
            oForm.chkSolarRadiation.Checked = True
            oForm.txtMaximumSolarRadiation.Text = "1"
            For Each oField As TextBox In {oForm.txtMaximumRadiation, oForm.txtDistance, oForm.txtMaximumSolarRadiation}
                Dim sValue As String = oField.Text
                oField.Text = "."
                oForm.cmbUnits.SelectedIndex = 1 - oForm.cmbUnits.SelectedIndex
                Assert.Equal({"Insert a positive numeric value"}, DialogsClosed(Sub() oForm.btnOk.PerformClick()))
                oField.Text = sValue
            Next
            oForm.cmbUnits.SelectedIndex = UnitsEnum.SI
            oForm.txtLatitude.Text = "45" : oForm.txtLongitude.Text = "9" : oForm.txtTimeZone.Text = ""
            Assert.Equal({"Insert a valid numeric value for time zone."}, DialogsClosed(Sub() oForm.btnOk.PerformClick()))
            oForm.txtTimeZone.Text = "1" : oForm.txtDistance.Text = ""
            oForm.optUnderFlameCentre.Checked = True
            Assert.Empty(DialogsClosed(Sub() oForm.btnOk.PerformClick()))
        End Using
        Assert.True(Options.bDesignCriteriaVertical)
        Assert.Equal(45.7F, Options.rAllowableRadiationDistance)
        Assert.Equal(1.0F, Options.rTimeZone)
    End Sub

    ''' <summary>
    ''' With negatives allowed (latitude, longitude, time zone) the key filter takes one minus sign
    ''' and no other sign or space.
    ''' </summary>
    <Fact>
    Public Sub KeyFilterWithNegativesTakesOnlyTheMinusSign()
        Using oBox As New TextBox
            For Each c As Char In " +/--"
                Dim iCode As Short = CShort(AscW(c))
                AccettaSoloNumeri(iCode, oBox, True, True, False)
                If iCode <> 0 Then oBox.Text &= ChrW(iCode)
            Next
            Assert.Equal("-", oBox.Text)
        End Using
    End Sub

    ''' <summary>
    ''' The web site check releases each reply, so more checks than a host's connection limit all
    ''' answer. A local listener answers a bounded number of requests.
    ''' </summary>
    <Fact>
    Public Sub WebSiteChecksReleaseTheirConnections()
        Dim iChecks As Integer = Net.ServicePointManager.DefaultConnectionLimit + 1
        Dim oPort As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        oPort.Start()
        Dim sUrl As String = "http://127.0.0.1:" & CType(oPort.LocalEndpoint, Net.IPEndPoint).Port & "/"
        oPort.Stop()
        Using oListener As New Net.HttpListener
            oListener.Prefixes.Add(sUrl)
            oListener.Start()
            Dim oServer As New Threading.Thread(Sub()
                                                    Try
                                                        For i As Integer = 1 To iChecks
                                                            Dim oReply As Net.HttpListenerResponse = oListener.GetContext().Response
                                                            oReply.OutputStream.Write(New Byte(99) {}, 0, 100)
                                                            oReply.Close()
                                                        Next
                                                    Catch ex As Exception
                                                        ' The listener closed at the end of the test with requests still awaited.
                                                    End Try
                                                End Sub) With {.IsBackground = True}
            oServer.Start()
            For i As Integer = 1 To iChecks
                Assert.True(WebSiteIsAvailable(sUrl))
            Next
        End Using
    End Sub

End Class

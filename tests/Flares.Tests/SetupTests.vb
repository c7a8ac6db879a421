''' <summary>
''' modSetup: the unit tables, and the unit labels of the calculation forms.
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

End Class

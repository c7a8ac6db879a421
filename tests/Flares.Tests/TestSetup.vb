''' <summary>
''' Puts the program behind its licence check, as a licensed copy, and in its start-up state.
''' </summary>
Module TestSetup

    Public Sub StartBehindLicence()
        Flaresd.Flaresd.TestLicensed = True
        oFL = New Flaresd.Flaresd
        System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US", False)
        Initialise()
        Options.Units = UnitsEnum.SI
    End Sub

End Module

''' <summary>
''' Puts the program behind its licence check, as a licensed copy, and in its start-up state.
''' </summary>
Module TestSetup

    Public Sub StartBehindLicence()
        Flaresd.Flaresd.TestLicensed = True
        oFL = New Flaresd.Flaresd
        System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US", False)
        Options = New Options_str : Sizing = New Sizing_str : ThermalImpact = New ThermalImpact_str
        AcousticImpact = New AcousticImpact_str : BaseMap = New BaseMap_str : Stream = New Stream_str
        Initialise()
        Options.Units = UnitsEnum.SI
    End Sub

    ''' <summary>
    ''' Runs the action, closing each modal window it opens (message boxes, under Mono forms of the
    ''' application, and result windows), and returns the message boxes' texts. A window that does
    ''' not close within 10 s fails the test.
    ''' </summary>
    Public Function DialogsClosed(ByVal action As Action) As List(Of String)
        Dim sTexts As New List(Of String)
        Dim iTicks As Integer
        Using t As New Timer With {.Interval = 50}
            AddHandler t.Tick, Sub()
                                   iTicks += 1
                                   If iTicks > 200 Then Throw New TimeoutException("A window did not close.")
                                   For Each f As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Visible AndAlso x.Modal).ToList()
                                       If f.GetType().Name = "MessageBoxForm" Then sTexts.Add(CStr(f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)))
                                       f.Close()
                                   Next
                               End Sub
            t.Start()
            action()
        End Using
        Return sTexts
    End Function

End Module

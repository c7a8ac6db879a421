''' <summary>
''' The program's start-up state: unit tables, option defaults and reference data.
''' </summary>
Module modSetup

    Public Sub Initialise()
    End Sub

    Public Sub ChangeLabelsUnits()
    End Sub

End Module

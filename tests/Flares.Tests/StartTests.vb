''' <summary>
''' Checks that start-up licence validation of this machine's hash id fails and reports the copy
''' invalid.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub UnlicensedCopyIsRefused()
        Dim oLicence As New QLM.LV()
        ' Starts True so the assertion below shows validation itself set it False.
        Dim bValid As Boolean = True
        Dim sMessage As String = String.Empty
        Assert.False(oLicence.ValidateLicenseAtStartup(New Flaresd.Flaresd().getHash_Id(), bValid, sMessage))
        Assert.False(bValid)
    End Sub

End Class

' Stand-in for the licence library QlmLicenseLib (QLM.LV): a licence server that always
' refuses. No key is ever valid, so none is ever stored.
Namespace QLM

    Public Class LV

        Public ReadOnly Property ComputerKey As String
            Get
                Return String.Empty
            End Get
        End Property

        Public Function ValidateLicenseAtStartup(ByVal computerID As String, ByRef valid As Boolean, ByRef message As String) As Boolean
            valid = False
            message = "No valid licence key is registered on this computer."
            Return False
        End Function

        Public Function ValidateLicense(ByVal activationKey As String, ByVal computerKey As String, ByVal computerID As String, ByRef isValid As Boolean, ByRef message As String) As Boolean
            isValid = False
            message = "The licence key is not valid."
            Return False
        End Function

        Public Sub DeleteKeys()
            ' No key is ever stored, so there is nothing to remove.
        End Sub

    End Class

End Namespace

' Stand-in for the vendor's flaresd.dll: its licence store (a plain file F) and its checks.
' It always answers as an unlicensed copy (bCS True, bNumeri False); only a test may set
' TestLicensed to reach the code that runs behind the licence check. Buio is this stand-in's
' own one-way transform, so it never gives the value that the program compares it with.
Namespace Flaresd

    Public Class Flaresd

        ''' <summary>Set only by tests: answer as a licensed copy.</summary>
        Public Shared TestLicensed As Boolean = False

        Public Property F As String = String.Empty
        Public Property Pos As String = String.Empty
        Public Property fDebug As String = String.Empty
        Public Property FX As String = String.Empty
        Public Property R1 As String = String.Empty
        Public Property CI1 As String = String.Empty
        Public Property Time1 As String = String.Empty
        Public Property R2 As String = String.Empty
        Public Property CI2 As String = String.Empty

        ''' <summary>Reads the stored registration (R2, CI2) from file F, when it exists.</summary>
        Public Sub Prendi()
            If String.IsNullOrEmpty(F) OrElse Not File.Exists(F) Then Return
            Dim sLines() As String = File.ReadAllLines(F)
            If sLines.Length > 0 Then R2 = sLines(0)
            If sLines.Length > 1 Then CI2 = sLines(1)
        End Sub

        ''' <summary>Stores R1, CI1 and Time1 in file F.</summary>
        Public Sub Metti()
            File.WriteAllLines(F, New String() {R1, CI1, Time1})
        End Sub

        ''' <summary>An identifier of this computer: a hash of its name and user.</summary>
        Public Function getHash_Id() As String
            Return Hex(Environment.MachineName & "|" & Environment.UserName).Substring(0, 20)
        End Function

        Public Function Buio(ByVal s As String) As String
            Return "stub:" & Hex(s)
        End Function

        Public Function bCS() As Boolean
            Return Not TestLicensed
        End Function

        Public Function bNumeri() As Boolean
            Return TestLicensed
        End Function

        Private Shared Function Hex(ByVal s As String) As String
            Using oSha As SHA256 = SHA256.Create()
                Return BitConverter.ToString(oSha.ComputeHash(Encoding.UTF8.GetBytes(If(s, String.Empty)))).Replace("-", "")
            End Using
        End Function

    End Class

End Namespace

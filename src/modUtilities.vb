Imports System.IO
Imports System.Diagnostics.Process
Imports System.Drawing.Graphics
Imports System.Security.Cryptography
Imports System.Text

Module modUtilities

    ''' <summary>
    ''' KeyPress filter. Setting the ByRef code to 0 discards the key. A comma becomes a point, and
    ''' "e" becomes "E". Only one point, one minus and one E are accepted, judged on the current
    ''' text.
    ''' </summary>
    Public Sub AccettaSoloNumeri(ByRef CodiceASCII As Short, ByRef tBox As TextBox, Optional ByRef bNegativi As Boolean = False, Optional ByRef bReali As Boolean = False, Optional ByRef bEsponenziali As Boolean = False)
        ' 
        'bNegativi indica se si può accettare anche il segno meno
        'bReali indica se si può accettare anche il punto
        'bEsponenziali indica se si può accettare anche la E

        ' 8 = Backspace
        If CodiceASCII = 8 Then Exit Sub

        ' Gestisce i reali
        If bReali Then
            ' 44 = Virgola
            If CodiceASCII = 44 Then CodiceASCII = 46
            ' 46 = Punto
            If CodiceASCII = 46 Then
                ' The comma was already turned into 46, so "," and "." share this single-point
                ' rule.
                If InStr(1, tBox.Text, ".") = 0 Then
                    ' Non ci sono punti nel TextBox
                    Exit Sub
                Else
                    ' C'è già almeno un punto
                    CodiceASCII = 0
                    Exit Sub
                End If
            End If
        End If

        ' 13 = Invio
        If CodiceASCII = 13 Then
            ' Enter is swallowed and focus stays on the box.
            CodiceASCII = 0
            tBox.Focus()
            Exit Sub
        Else
        End If

        ' Controlla i numeri negativi
        If CodiceASCII < 48 Then
            ' Every code below 48 is rejected when negatives are not allowed, including the minus
            ' sign.
            If Not bNegativi Then
                CodiceASCII = 0
                Exit Sub
            Else
                ' 45 = Segno meno
                If CodiceASCII = 45 Then
                    ' 48-57 = 0-9
                    If InStr(1, tBox.Text, "-") = 0 Then
                        ' Non ci sono segni meno nel TextBox
                    Else
                        ' C'è già almeno un segno meno
                        CodiceASCII = 0
                    End If
                Else
                    ' Any other code below 48 is rejected too.
                    CodiceASCII = 0
                End If
            End If
        End If

        ' Controlla le lettere
        If CodiceASCII > 57 Then
            If Not bEsponenziali Then
                CodiceASCII = 0
                Exit Sub
            Else
                If CodiceASCII = 101 Then ' e
                    ' Uppercased first so the single "E" check also catches a lowercase e.
                    CodiceASCII = 69
                    If InStr(1, tBox.Text, "E") = 0 Then
                        ' Non c'è nessuna E
                    Else
                        ' C'è già almeno una "E"
                        CodiceASCII = 0
                    End If
                ElseIf CodiceASCII = 69 Then ' E
                    If InStr(1, tBox.Text, "E") = 0 Then
                        ' Non c'è nessuna E
                    Else
                        ' C'è già almeno una "E"
                        CodiceASCII = 0
                    End If
                Else
                    CodiceASCII = 0
                    Exit Sub
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Opens with the shell's default handler for the file type. A missing file, or one that no
    ''' handler opens, shows a message instead of throwing.
    ''' </summary>
    Public Sub OpenFile(ByVal sFileToOpen As String)
        If File.Exists(sFileToOpen) Then
            Try
                Start(sFileToOpen)
            Catch exc As Exception
                MessageBox.Show("Unable to open file" & Chr(13) & Chr(10) & sFileToOpen & Chr(13) & Chr(10) & exc.Message, sMsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        Else
            MessageBox.Show("Unable to open file" & Chr(13) & Chr(10) & sFileToOpen, sMsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub
    ''' <summary>
    ''' Sends a real request and waits for the reply. Any failure to create the request or get a
    ''' response returns False. A string that is not a valid URI throws from the Uri constructor,
    ''' which sits outside the Try.
    ''' </summary>
    Friend Function WebSiteIsAvailable(ByVal linkText As String) As Boolean
        Dim myUri As New System.Uri(linkText)
        Dim MyWebReq As System.Net.WebRequest
        Dim myWebResp As System.Net.WebResponse
        'the following code checks to ensure the link is available before it tries to jump the customer
        WebSiteIsAvailable = True
        Try
            MyWebReq = System.Net.WebRequest.Create(myUri)
            myWebResp = MyWebReq.GetResponse()
            myWebResp.Close()
        Catch ex As Exception
            WebSiteIsAvailable = False
        End Try
        myWebResp = Nothing
        MyWebReq = Nothing
        myUri = Nothing
    End Function

    Public Sub EnableTextField(ByVal txt As TextBox, ByVal bEnable As Boolean)

        txt.Enabled = bEnable
        If bEnable Then
            txt.BackColor = Color.White
        Else
            txt.BackColor = Color.LightGray
        End If

    End Sub

    ''' <summary>
    ''' A negative value is shown as an empty field.
    ''' </summary>
    Public Sub FillTextField(ByVal txt As TextBox, ByVal rValue As Single)

        If rValue < 0 Then
            txt.Text = String.Empty

        Else
            txt.Text = rValue.ToString
        End If

    End Sub

    ''' <summary>
    ''' Gives "description value unit". For example ("Height", v, 2.5, "0.0") gives "Height 2.5 "
    ''' followed by the unit for v.
    ''' </summary>
    Public Function sPrepareLabel(ByVal sDescription As String, sVariable As String, _
                                  ByVal rValue As Single, ByVal sFormat As String) As String
        Dim s As String
        s = sDescription & Space(1) & rValue.ToString(sFormat)
        s = s & Space(1) & sGetUnits(sVariable)
        Return s
    End Function

    ''' <summary>
    ''' Looks up the SI unit for sVariable. With USC it maps that SI unit string through
    ''' UnitsCorrespondenceTable. Any other setting returns an empty string.
    ''' </summary>
    Public Function sGetUnits(ByVal sVariable As String) As String
        Dim s As String = String.Empty
        Dim sSIUnit As String = VariableUnitsTable.Item(sVariable).ToString
        If Options.Units = UnitsEnum.SI Then
            s = sSIUnit
        ElseIf Options.Units = UnitsEnum.USC Then
            s = UnitsCorrespondenceTable.Item(sSIUnit).ToString
        End If

        Return s
    End Function
    Public Sub txtIssueError(ByRef txtBox As TextBox, ByRef erMsg As String)

        ' The yellow shows only while the modal message box is open.
        txtBox.BackColor = Color.Yellow
        MessageBox.Show(erMsg, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        txtBox.BackColor = Color.White
        txtBox.Focus()

    End Sub

    Public Function bTextFieldIsEmpty(ByVal txt As TextBox, ByVal sMsg As String) As Boolean
        ' Text made only of spaces counts as empty.
        If txt.Text.Trim() = String.Empty Then
            bTextFieldIsEmpty = True
            txtIssueError(txt, sMsg)
        Else
            bTextFieldIsEmpty = False
        End If
    End Function

    ''' <summary>
    ''' Checks run in order: empty, IsNumeric, Int32.Parse, range. IsNumeric accepts text such as
    ''' "2.5" that Int32.Parse rejects, and the parse message is then shown. ttab is switched to
    ''' iTab so the box is visible before the message appears.
    ''' </summary>
    Friend Function IsValidInteger(ByVal tb As TextBox, _
                               ByVal sMsg_Empty As String, _
                               ByVal sMsg_NonNumeric As String, _
                               Optional ByVal ttab As TabControl = Nothing, _
                               Optional ByVal iTab As Integer = 0, _
                               Optional ByVal iMinVal As Integer = Integer.MinValue, _
                               Optional ByVal iMaxVal As Integer = Integer.MaxValue, _
                               Optional ByVal sMsg_Outside As String = "") As Boolean

        ' Checks the content of tb TextBox. Returns True if the content is a valid integer
        Dim s As String
        s = tb.Text
        ' If no characters are available, it is empty 
        If s.Length < 1 Then
            If Not ttab Is Nothing Then ttab.SelectedIndex = iTab
            txtIssueError(tb, sMsg_Empty)
            tb.Focus()
            Return False
        End If

        ' Checks if numeric
        If Not IsNumeric(s) Then
            If Not ttab Is Nothing Then ttab.SelectedIndex = iTab
            txtIssueError(tb, sMsg_NonNumeric)
            tb.Select(0, s.Length)
            tb.Focus()
            Return False
        End If

        ' Now let us try to convert into an integer

        Dim iv As Integer
        Try
            iv = Int32.Parse(s)
        Catch ex As Exception
            If Not ttab Is Nothing Then ttab.SelectedIndex = iTab
            txtIssueError(tb, ex.Message)
            tb.Select(0, s.Length)
            tb.Focus()
            Return False


        End Try

        ' Checks if the value is within the limits (if present)
        If (iMinVal > Integer.MinValue And iMaxVal < Integer.MaxValue) Then
            If iv < iMinVal Or iv > iMaxVal Then
                If Not ttab Is Nothing Then ttab.SelectedIndex = iTab
                txtIssueError(tb, sMsg_Outside)
                tb.Select(0, s.Length)
                tb.Focus()
                Return False
            End If
        ElseIf (iMinVal > Integer.MinValue) Then
            If iv < iMinVal Then
                If Not ttab Is Nothing Then ttab.SelectedIndex = iTab
                txtIssueError(tb, sMsg_Outside)
                tb.Select(0, s.Length)
                tb.Focus()
                Return False
            End If
        ElseIf (iMaxVal < Integer.MaxValue) Then
            If iv > iMaxVal Then
                If Not ttab Is Nothing Then ttab.SelectedIndex = iTab
                txtIssueError(tb, sMsg_Outside)
                tb.Select(0, s.Length)
                tb.Focus()
                Return False
            End If
        End If

        Return True
    End Function

    ''' <summary>
    ''' Same checks as IsValidInteger. Double.Parse uses the current culture's decimal separator.
    ''' </summary>
    Friend Function IsValidDouble(ByVal tb As TextBox, _
                                 ByVal sMsg_Empty As String, _
                                 ByVal sMsg_NonNumeric As String, _
                                 Optional ByVal ttab As TabControl = Nothing, _
                                 Optional ByVal iTab As Integer = 0, _
                                 Optional ByVal dMinVal As Double = Double.MinValue, _
                                  Optional ByVal dMaxVal As Double = Double.MaxValue, _
                                  Optional ByVal sMsg_Outside As String = "") As Boolean

        ' Checks the content of tb TextBox. Returns True if the content is a valid double
        Dim s As String
        s = tb.Text
        ' If no characters are available, it is empty 
        If s.Length < 1 Then
            If Not ttab Is Nothing Then ttab.SelectedIndex = iTab
            txtIssueError(tb, sMsg_Empty)
            tb.Focus()
            Return False
        End If

        ' Checks if numeric
        If Not IsNumeric(s) Then
            If Not ttab Is Nothing Then ttab.SelectedIndex = iTab
            txtIssueError(tb, sMsg_NonNumeric)
            tb.Select(0, s.Length)
            tb.Focus()
            Return False
        End If

        ' Now let us try to convert into a double

        Dim v As Double
        Try
            v = Double.Parse(s)
        Catch ex As Exception
            If Not ttab Is Nothing Then ttab.SelectedIndex = iTab
            txtIssueError(tb, ex.Message)
            tb.Select(0, s.Length)
            tb.Focus()
            Return False


        End Try

        ' Checks if the value is within the limits (if present)
        If (dMinVal > Double.MinValue And dMaxVal < Double.MaxValue) Then
            If v < dMinVal Or v > dMaxVal Then
                If Not ttab Is Nothing Then ttab.SelectedIndex = iTab
                txtIssueError(tb, sMsg_Outside)
                tb.Select(0, s.Length)
                tb.Focus()
                Return False
            End If
        ElseIf (dMinVal > Double.MinValue) Then
            If v < dMinVal Then
                If Not ttab Is Nothing Then ttab.SelectedIndex = iTab
                txtIssueError(tb, sMsg_Outside)
                tb.Select(0, s.Length)
                tb.Focus()
                Return False
            End If
        ElseIf (dMaxVal < Double.MaxValue) Then
            If v > dMaxVal Then
                If Not ttab Is Nothing Then ttab.SelectedIndex = iTab
                txtIssueError(tb, sMsg_Outside)
                tb.Select(0, s.Length)
                tb.Focus()
                Return False
            End If
        End If

        Return True

    End Function

    Public Sub IssueErrorMessage(ByVal sMsg As String)
        MessageBox.Show(sMsg, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub


    Public Sub GoToURL(ByVal sURL As String)
        ' Checks reachability first, so the link opens only after a successful request.
        If WebSiteIsAvailable(sURL) Then
            Start(sURL)
        Else
            Dim s As String = "Unable to connect to Internet." & Chr(13) & Chr(10) & _
            "Please check the network connection."
            MessageBox.Show(s, "No Response", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    Public Sub PickColor(ByVal btn As Button)
        Dim dlg As New ColorDialog
        dlg.Color = btn.BackColor
        ' On Cancel the button keeps its colour.
        If dlg.ShowDialog = Windows.Forms.DialogResult.OK Then

            btn.BackColor = dlg.Color
        End If
        dlg = Nothing
    End Sub

    ''' <summary>
    ''' Returns the file's SHA-1 as hex. On any error it shows a message and returns an empty
    ''' string.
    ''' </summary>
    Public Function GetSHA1(ByVal sF As String) As String
        Try
            ' Source http://www.codeproject.com/Articles/26998/Encrypting-and-Decrypting-files-easily
            ' Create a NEW FileStream to open the file, with no locking.
            Dim inFile As New System.IO.FileStream(sF, System.IO.FileMode.Open, System.IO.FileAccess.Read, System.IO.FileShare.Read, 8192)
            ' Create a SHA1CryptoServiceProvider
            Dim Hasher As New SHA1CryptoServiceProvider()
            Hasher.ComputeHash(inFile) ' hash the file
            inFile.Close() ' close the file read
            ' Get the HASH value generated
            Dim SHA1Hash = New StringBuilder()
            ' This is the file's hash value
            SHA1Hash = New StringBuilder()
            For Each b As Byte In Hasher.Hash
                ' Each byte is written with at least one hex digit, so 0x0A gives "A" and the
                ' result can be shorter than 40 characters. Changing this format changes every
                ' hash produced.
                SHA1Hash.Append(String.Format("{0:X1}", b))
            Next
            Return SHA1Hash.ToString

        Catch ex As Exception
            Dim s As String = "Error getting SHA-1" + Chr(13) + Chr(10) + ex.Message
            MessageBox.Show(s, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return String.Empty

        End Try

    End Function

    ''' <summary>
    ''' Enables or disables frmMenu's menu and tool strip (not its map) while a form that works on
    ''' the map is open. Enabling refreshes them, so results calculated meanwhile become available.
    ''' </summary>
    Public Sub EnableMenu(ByVal bEnable As Boolean)
        frmMenu.MainMenu1.Enabled = bEnable
        frmMenu.ToolStrip1.Enabled = bEnable
        If bEnable Then frmMenu.ManageMenuItems()
    End Sub

End Module

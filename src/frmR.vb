''' <summary>
''' Lets the user register the software by pairing the computer identifier returned by
''' oFL.getHash_Id with a license key typed into txtL, and checks the pair through the QLM.LV
''' instance passed to the constructor. Loading the form fills both fields and sets bEXA. Register
''' then either records success (bPlotGrids True, oFL.Metti called, bEXA False) or ends the process.
''' The Close button leaves bEXA True, and the two links open their web pages only after
''' WebSiteIsAvailable accepts them.
''' </summary>
Public Class frmR

    Private licenseValidator As QLM.LV
    Private sID As String

    ''' <summary>
    ''' The validator is kept for use in Load and Register, and computerID is stored in sID, while
    ''' the identifier shown on the form comes from oFL.getHash_Id instead.
    ''' </summary>
    Public Sub New(ByRef licenseValidator As QLM.LV, ByVal computerID As String)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.licenseValidator = licenseValidator
        sID = computerID
    End Sub

    Private Sub frmR_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim tooltip As ToolTip = New ToolTip()
        tooltip.SetToolTip(btnRegister, "Register")
        tooltip.SetToolTip(btnClose, "Close without registering")
        tooltip.Active = True

        txtComputerIdentifier.Text = oFL.getHash_Id()
        txtComputerIdentifier.ReadOnly = True

        ' An empty identifier ends the whole process with exit code 1 before the form is first
        ' displayed, so nothing can be registered without it.
        If txtComputerIdentifier.Text = String.Empty Then Environment.Exit(1)

        ' Prefills any key the validator already holds, so a key registered earlier appears in the
        ' field.
        If String.IsNullOrEmpty(licenseValidator.ComputerKey) Then
            txtL.Text = String.Empty
        Else
            txtL.Text = licenseValidator.ComputerKey
        End If

        ' bEXA stays True unless Register succeeds.
        bEXA = True

    End Sub

    Private Sub Register(ByVal sender As Object, ByVal e As System.EventArgs, ByVal sCo As String, ByVal sLi As String)

        Try
            Dim isValid As Boolean = False
            Dim msg As String = String.Empty
            ' The first argument is passed empty, and the key and identifier come from
            ' btnRegister_Click. A False result ends the process with exit code 1 instead of
            ' returning to the form.
            If licenseValidator.ValidateLicense(String.Empty, sLi, sCo, isValid, msg) Then
                bPlotGrids = True
                oFL.Metti()
                bEXA = False
            Else
                bPlotGrids = False
                bEXA = True
                Environment.Exit(1)
            End If

        Catch exp As Exception
            ' If ValidateLicense itself throws, only this message is shown, bEXA and bPlotGrids
            ' keep their earlier values, and the caller still closes the form.
            Dim msg As String = "Your license failed to register." + vbCrLf + exp.Message
            MessageBox.Show(msg, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub btnRegister_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRegister.Click

        If Trim(txtComputerIdentifier.Text) = String.Empty Then
            Dim msg As String = "Missing computer identifier." + vbCrLf + _
                                "Unable to register the software."
            MessageBox.Show(msg, "FLARES", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If

        Dim sCo1 As String = Trim(txtComputerIdentifier.Text)
        Dim sLi As String = Trim(txtL.Text)
        If sLi = String.Empty Then
            IssueErrorMessage("Fill in the license field.")
            Return
        End If

        ' Whatever the text box holds, a freshly computed identifier replaces it, so the key is
        ' always checked against this machine's current value.
        If oFL.getHash_Id() <> sCo1 Then sCo1 = oFL.getHash_Id()
        Dim d As Object = Now
        Dim timeNow As String = Format(d, "yyyymmddhhmmss")

        ' These are assigned before validation, so oFL holds them even when Register then fails.
        oFL.R1 = sLi
        oFL.CI1 = sCo1
        oFL.Time1 = timeNow

        Register(sender, e, sCo1, sLi)
        ' This is reached after a successful registration or a caught exception, because a failed
        ' validation has already ended the process.
        Close()

    End Sub


    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' Marks the form as closed without registering, the same state that Load set.
        bEXA = True
        Close()
    End Sub

    Private Sub lnkTryNow_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkTryNow.LinkClicked

        ' The trimmed identifier is appended to the query, so the page receives this machine's
        ' value.
        Dim WebSite As String = "http://www.vendor.example/cgi-bin/trynow.cgi?pcode=YOUR-PRODUCT-CODE" + "&ccode=" + Trim(txtComputerIdentifier.Text)
        If WebSiteIsAvailable(WebSite) Then
            System.Diagnostics.Process.Start(WebSite)
        Else
            ' When the site cannot be reached, the message offers a fixed evaluation key instead
            ' of opening the page.
            Dim msg As String = "Oops ... Unable to connect to the Zalronia web site." + vbCrLf _
                + "This problem could be due to a firewall or to the absence of an internet connection." + vbCrLf _
                + "In any case don't worry, you can use the following evaluation license," + vbCrLf _
                + "which expires after 15 days:" + vbCrLf _
                + "YOUR-EVALUATION-LICENSE-KEY" + vbCrLf _
                + "Please report the problem to info@vendor.example" + vbCrLf _
                + "Thank you"
            MessageBox.Show(msg, "No Response", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

    End Sub

    Private Sub lnkBuyNow_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkBuyNow.LinkClicked
        Dim WebSite As String = "http://store.vendor.example/product/flares"
        If WebSiteIsAvailable(WebSite) Then
            System.Diagnostics.Process.Start(WebSite)
        Else
            Dim msg As String = "Unable to connect to the Zalronia site." + vbCrLf + _
                 "Are you connected to the Internet ?"
            MessageBox.Show(msg, "No Response", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

End Class

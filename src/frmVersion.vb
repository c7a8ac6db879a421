' Tells the user that a newer version is available and downloads its setup file in the background
' with a WebClient. Load sets the controls from ChkVrs.bMaintenance. With maintenance the download
' is enabled. Without it, download stays disabled and the renewal link and "do not show" checkbox
' appear instead. A download click starts the transfer, progress events move the bar, and the
' completion event reports the outcome and closes the form. Exit saves the checkbox state to
' settings.
Imports System.ComponentModel
Imports System.Net

Public Class frmVersion
    ''' <summary>
    ''' WithEvents lets the Handles clauses below bind this one instance's progress and completion
    ''' events, and the cancel button acts on the same instance.
    ''' </summary>
    Private WithEvents oWC As New WebClient
    Private Sub frmVersion_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        txtReply.Refresh()
        txtReply.Text = String.Empty
        txtReply.ReadOnly = True
        txtReply.TabStop = False
        txtReply.ScrollBars = ScrollBars.Vertical
        btnDownload.Enabled = ChkVrs.bMaintenance
        btnCancel.Enabled = False
        pgbDownload.Visible = False
        pgbDownload.Maximum = 100
        pgbDownload.Value = 0
        chkDoNotShow.Visible = Not ChkVrs.bMaintenance
        lnkRenew.Visible = Not ChkVrs.bMaintenance
        ' The checkbox holds the inverse of bShowRenew, and btnExit_Click inverts it back. A
        ' stored True shows unchecked and is saved again as True if left alone.
        chkDoNotShow.Checked = Not My.Settings.bShowRenew
        FillText()
    End Sub
    Private Sub FillText()
        txtReply.Text = "Version " & ChkVrs.sVersion & " is available for download." & Environment.NewLine
        txtReply.Text &= Environment.NewLine
        txtReply.Text &= "Click the Download button to get it, then close the software and install the new version." & Environment.NewLine
        txtReply.Text &= "The setup file will be downloaded in this folder:" & Environment.NewLine
        txtReply.Text &= ChkVrs.sLocalPath & Environment.NewLine
        txtReply.Text &= Environment.NewLine
        txtReply.Text &= ChkVrs.sDescription
        ' The expiry notice is appended only when the maintenance flag is False, matching the
        ' controls shown in Load.
        If Not ChkVrs.bMaintenance Then
            txtReply.Text &= Environment.NewLine
            txtReply.Text &= Environment.NewLine
            txtReply.Text &= "YOUR YEARLY MAINTENANCE HAS EXPIRED." & Environment.NewLine
            txtReply.Text &= "Renew your maintenance to get software updates, technical assistance and the possibility to move your license from a PC to another one." & Environment.NewLine
        End If
    End Sub
    Private Sub btnExit_Click(sender As Object, e As EventArgs) Handles btnExit.Click
        ' Saving here persists the choice only when the form is left through Exit.
        My.Settings.bShowRenew = Not chkDoNotShow.Checked
        My.Settings.Save()
        txtReply.Text = String.Empty
        Me.Close()
    End Sub
    Private Sub btnDownload_Click(sender As Object, e As EventArgs) Handles btnDownload.Click
        Try
            ' Plain concatenation, so sLocalPath needs a trailing separator: "C:\Dl\" &
            ' "setup.exe" gives "C:\Dl\setup.exe".
            Dim sPathLocalSetup As String = ChkVrs.sLocalPath & ChkVrs.sRemoteSetup
            ' sRemotePath likewise needs a trailing "/" before the fixed subfolder.
            Dim sPathWebSetup As String = ChkVrs.sRemotePath & "FL_Perm/" & ChkVrs.sRemoteSetup
            ' Prendi is called before CI2 and R2 are read, and those two become the user name and
            ' password.
            oFL.Prendi()
            Dim oNC As New NetworkCredential(oFL.CI2, oFL.R2)
            oWC.Credentials = oNC
            ' The call returns at once and results arrive through the events. The Catch sees only
            ' synchronous failures such as a malformed URI, and the buttons toggle only after a
            ' successful start.
            oWC.DownloadFileAsync(New Uri(sPathWebSetup), sPathLocalSetup)
            btnCancel.Enabled = True
            btnDownload.Enabled = False
            pgbDownload.Visible = True
        Catch ex As Exception
            MessageBox.Show("Unable to download setup file.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub oWC_DownloadFileCompleted(sender As Object, e As AsyncCompletedEventArgs) Handles oWC.DownloadFileCompleted
        pgbDownload.Visible = False
        pgbDownload.Value = 0
        ' The three outcomes are checked in order: cancellation, then error, otherwise success.
        If e.Cancelled Then
            MessageBox.Show("Download has been cancelled!", "Cancelled", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        ElseIf e.Error IsNot Nothing Then
            MessageBox.Show("Error during download: " & e.Error.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            MessageBox.Show("Download completed!" & vbCrLf &
                            "Close FLARES and install the new version." & vbCrLf &
                            "Setup file has been downloaded in:" & vbCrLf &
                            ChkVrs.sLocalPath, "Completed",
                            MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        ' Every outcome re-enables download and then closes the form.
        btnDownload.Enabled = True
        pgbDownload.Visible = False
        Me.Close()
    End Sub
    Private Sub oWC_DownloadProgressChanged(sender As Object, e As DownloadProgressChangedEventArgs) Handles oWC.DownloadProgressChanged
        ' ProgressPercentage runs 0–100, matching the Maximum set in Load.
        pgbDownload.Value = e.ProgressPercentage
    End Sub
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Try
            ' CancelAsync only requests a stop. The completion event then fires with Cancelled
            ' set, which closes the form.
            oWC.CancelAsync()
            btnDownload.Enabled = True
            btnCancel.Enabled = False
        Catch ex As Exception
            MessageBox.Show("Unable to cancel the download procedure.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub lnkRenew_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkRenew.LinkClicked
        Dim sWebsite As String
        sWebsite = "https://sites.fastspring.com/zalronia/product/flaresmaintenance"
        ' Reachability is checked first so an offline user gets a warning instead of a browser
        ' error.
        If WebSiteIsAvailable(sWebsite) Then
            Process.Start(sWebsite)
        Else
            MessageBox.Show("Unable to connect to the web site." & vbCrLf &
                            "Are you connected to the Internet ?",
                            "No Response",
                            MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVersion
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è necessaria per Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmVersion))
        Me.lnkRenew = New System.Windows.Forms.LinkLabel()
        Me.chkDoNotShow = New System.Windows.Forms.CheckBox()
        Me.pgbDownload = New System.Windows.Forms.ProgressBar()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnDownload = New System.Windows.Forms.Button()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.txtReply = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'lnkRenew
        '
        Me.lnkRenew.AutoSize = True
        Me.lnkRenew.Location = New System.Drawing.Point(211, 433)
        Me.lnkRenew.Name = "lnkRenew"
        Me.lnkRenew.Size = New System.Drawing.Size(151, 13)
        Me.lnkRenew.TabIndex = 29
        Me.lnkRenew.TabStop = True
        Me.lnkRenew.Text = "Renew your maintenance now"
        '
        'chkDoNotShow
        '
        Me.chkDoNotShow.AutoSize = True
        Me.chkDoNotShow.Location = New System.Drawing.Point(13, 432)
        Me.chkDoNotShow.Name = "chkDoNotShow"
        Me.chkDoNotShow.Size = New System.Drawing.Size(149, 17)
        Me.chkDoNotShow.TabIndex = 28
        Me.chkDoNotShow.Text = "Got it. Do not show again."
        Me.chkDoNotShow.UseVisualStyleBackColor = True
        '
        'pgbDownload
        '
        Me.pgbDownload.Location = New System.Drawing.Point(12, 357)
        Me.pgbDownload.Name = "pgbDownload"
        Me.pgbDownload.Size = New System.Drawing.Size(352, 23)
        Me.pgbDownload.TabIndex = 27
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(127, 386)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(71, 36)
        Me.btnCancel.TabIndex = 26
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnDownload
        '
        Me.btnDownload.Location = New System.Drawing.Point(12, 386)
        Me.btnDownload.Name = "btnDownload"
        Me.btnDownload.Size = New System.Drawing.Size(71, 36)
        Me.btnDownload.TabIndex = 25
        Me.btnDownload.Text = "Download"
        Me.btnDownload.UseVisualStyleBackColor = True
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(290, 386)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(74, 36)
        Me.btnExit.TabIndex = 24
        Me.btnExit.Text = "Not now"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'txtReply
        '
        Me.txtReply.Location = New System.Drawing.Point(12, 12)
        Me.txtReply.Multiline = True
        Me.txtReply.Name = "txtReply"
        Me.txtReply.Size = New System.Drawing.Size(352, 339)
        Me.txtReply.TabIndex = 23
        '
        'frmVersion
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(378, 459)
        Me.Controls.Add(Me.lnkRenew)
        Me.Controls.Add(Me.chkDoNotShow)
        Me.Controls.Add(Me.pgbDownload)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnDownload)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.txtReply)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmVersion"
        Me.Text = "New version available"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lnkRenew As System.Windows.Forms.LinkLabel
    Friend WithEvents chkDoNotShow As System.Windows.Forms.CheckBox
    Friend WithEvents pgbDownload As System.Windows.Forms.ProgressBar
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnDownload As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents txtReply As System.Windows.Forms.TextBox
End Class

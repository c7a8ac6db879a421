<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmR
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmR))
        Me.btnRegister = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.grpE = New System.Windows.Forms.GroupBox
        Me.lblEvaluation = New System.Windows.Forms.Label
        Me.lnkTryNow = New System.Windows.Forms.LinkLabel
        Me.grpP = New System.Windows.Forms.GroupBox
        Me.lnkBuyNow = New System.Windows.Forms.LinkLabel
        Me.lblPurchase = New System.Windows.Forms.Label
        Me.grpR = New System.Windows.Forms.GroupBox
        Me.txtL = New System.Windows.Forms.TextBox
        Me.lblL = New System.Windows.Forms.Label
        Me.txtComputerIdentifier = New System.Windows.Forms.TextBox
        Me.lblComputerIdentifier = New System.Windows.Forms.Label
        Me.grpE.SuspendLayout()
        Me.grpP.SuspendLayout()
        Me.grpR.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnRegister
        '
        Me.btnRegister.Image = CType(resources.GetObject("btnRegister.Image"), System.Drawing.Image)
        Me.btnRegister.Location = New System.Drawing.Point(469, 342)
        Me.btnRegister.Name = "btnRegister"
        Me.btnRegister.Size = New System.Drawing.Size(30, 30)
        Me.btnRegister.TabIndex = 5
        Me.btnRegister.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
        Me.btnClose.Location = New System.Drawing.Point(12, 342)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(30, 30)
        Me.btnClose.TabIndex = 4
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'grpE
        '
        Me.grpE.Controls.Add(Me.lblEvaluation)
        Me.grpE.Controls.Add(Me.lnkTryNow)
        Me.grpE.Location = New System.Drawing.Point(12, 12)
        Me.grpE.Name = "grpE"
        Me.grpE.Size = New System.Drawing.Size(487, 117)
        Me.grpE.TabIndex = 37
        Me.grpE.TabStop = False
        '
        'lblEvaluation
        '
        Me.lblEvaluation.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEvaluation.Location = New System.Drawing.Point(9, 17)
        Me.lblEvaluation.Name = "lblEvaluation"
        Me.lblEvaluation.Size = New System.Drawing.Size(466, 69)
        Me.lblEvaluation.TabIndex = 3
        Me.lblEvaluation.Text = resources.GetString("lblEvaluation.Text")
        '
        'lnkTryNow
        '
        Me.lnkTryNow.AutoSize = True
        Me.lnkTryNow.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkTryNow.Location = New System.Drawing.Point(385, 86)
        Me.lnkTryNow.Name = "lnkTryNow"
        Me.lnkTryNow.Size = New System.Drawing.Size(90, 20)
        Me.lnkTryNow.TabIndex = 1
        Me.lnkTryNow.TabStop = True
        Me.lnkTryNow.Text = "TRY NOW"
        '
        'grpP
        '
        Me.grpP.Controls.Add(Me.lnkBuyNow)
        Me.grpP.Controls.Add(Me.lblPurchase)
        Me.grpP.Location = New System.Drawing.Point(12, 135)
        Me.grpP.Name = "grpP"
        Me.grpP.Size = New System.Drawing.Size(487, 122)
        Me.grpP.TabIndex = 36
        Me.grpP.TabStop = False
        '
        'lnkBuyNow
        '
        Me.lnkBuyNow.AutoSize = True
        Me.lnkBuyNow.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkBuyNow.Location = New System.Drawing.Point(385, 90)
        Me.lnkBuyNow.Name = "lnkBuyNow"
        Me.lnkBuyNow.Size = New System.Drawing.Size(92, 20)
        Me.lnkBuyNow.TabIndex = 2
        Me.lnkBuyNow.TabStop = True
        Me.lnkBuyNow.Text = "BUY NOW"
        '
        'lblPurchase
        '
        Me.lblPurchase.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPurchase.Location = New System.Drawing.Point(9, 17)
        Me.lblPurchase.Name = "lblPurchase"
        Me.lblPurchase.Size = New System.Drawing.Size(469, 73)
        Me.lblPurchase.TabIndex = 4
        Me.lblPurchase.Text = resources.GetString("lblPurchase.Text")
        '
        'grpR
        '
        Me.grpR.Controls.Add(Me.txtL)
        Me.grpR.Controls.Add(Me.lblL)
        Me.grpR.Controls.Add(Me.txtComputerIdentifier)
        Me.grpR.Controls.Add(Me.lblComputerIdentifier)
        Me.grpR.Location = New System.Drawing.Point(12, 263)
        Me.grpR.Name = "grpR"
        Me.grpR.Size = New System.Drawing.Size(487, 73)
        Me.grpR.TabIndex = 35
        Me.grpR.TabStop = False
        '
        'txtL
        '
        Me.txtL.Location = New System.Drawing.Point(115, 42)
        Me.txtL.Name = "txtL"
        Me.txtL.Size = New System.Drawing.Size(364, 20)
        Me.txtL.TabIndex = 3
        '
        'lblL
        '
        Me.lblL.AutoSize = True
        Me.lblL.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblL.Location = New System.Drawing.Point(14, 45)
        Me.lblL.Name = "lblL"
        Me.lblL.Size = New System.Drawing.Size(80, 16)
        Me.lblL.TabIndex = 10
        Me.lblL.Text = "License key"
        '
        'txtComputerIdentifier
        '
        Me.txtComputerIdentifier.Location = New System.Drawing.Point(139, 16)
        Me.txtComputerIdentifier.Name = "txtComputerIdentifier"
        Me.txtComputerIdentifier.Size = New System.Drawing.Size(340, 20)
        Me.txtComputerIdentifier.TabIndex = 9
        Me.txtComputerIdentifier.TabStop = False
        '
        'lblComputerIdentifier
        '
        Me.lblComputerIdentifier.AutoSize = True
        Me.lblComputerIdentifier.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblComputerIdentifier.Location = New System.Drawing.Point(14, 19)
        Me.lblComputerIdentifier.Name = "lblComputerIdentifier"
        Me.lblComputerIdentifier.Size = New System.Drawing.Size(119, 16)
        Me.lblComputerIdentifier.TabIndex = 8
        Me.lblComputerIdentifier.Text = "Computer identifier"
        '
        'frmR
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(510, 380)
        Me.Controls.Add(Me.btnRegister)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.grpE)
        Me.Controls.Add(Me.grpP)
        Me.Controls.Add(Me.grpR)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmR"
        Me.Text = "License Registration"
        Me.grpE.ResumeLayout(False)
        Me.grpE.PerformLayout()
        Me.grpP.ResumeLayout(False)
        Me.grpP.PerformLayout()
        Me.grpR.ResumeLayout(False)
        Me.grpR.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnRegister As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents grpE As System.Windows.Forms.GroupBox
    Friend WithEvents lblEvaluation As System.Windows.Forms.Label
    Friend WithEvents lnkTryNow As System.Windows.Forms.LinkLabel
    Friend WithEvents grpP As System.Windows.Forms.GroupBox
    Friend WithEvents lnkBuyNow As System.Windows.Forms.LinkLabel
    Friend WithEvents lblPurchase As System.Windows.Forms.Label
    Friend WithEvents grpR As System.Windows.Forms.GroupBox
    Friend WithEvents txtL As System.Windows.Forms.TextBox
    Friend WithEvents lblL As System.Windows.Forms.Label
    Friend WithEvents txtComputerIdentifier As System.Windows.Forms.TextBox
    Friend WithEvents lblComputerIdentifier As System.Windows.Forms.Label
End Class

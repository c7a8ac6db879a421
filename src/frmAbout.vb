' Shows the About window. On load it attaches a "Close" tooltip to the close button, then writes
' the product name, version, build date and notice lines in white onto the picture box's image.
' The close button closes the form.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Flares.modDichiarazioni
Friend Class frmAbout
    Inherits System.Windows.Forms.Form

    Private Sub frmAbout_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim TT As New ToolTip()

        TT.SetToolTip(btnClose, "Close")
        TT.Active = True

        WriteInfo()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Draws straight onto picZalronia's own image, so the text stays on that bitmap. It runs from
    ''' Load, before the first paint, so no refresh is needed.
    ''' </summary>
    Private Sub WriteInfo()
        Dim MyFont As System.Drawing.Font
        ' A newly created FontStyle is zero, which is FontStyle.Regular.
        Dim fsValue As New System.Drawing.FontStyle

        MyFont = New Font("Arial", 16, fsValue)

        Dim x, y As Single
        Dim gr As System.Drawing.Graphics
        Dim brush As System.Drawing.SolidBrush
        Dim si As String = String.Empty

        x = 20 : y = 20

        ' FromImage needs the picture box to already hold an image, and that image must not use an
        ' indexed pixel format.
        gr = Graphics.FromImage(Me.picZalronia.Image)

        gr.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias
        brush = New System.Drawing.SolidBrush(Color.White)

        si = Application.ProductName & Space(1) & Application.ProductVersion & Space(1) & "(" & ProgramInfo.sDate & ")"
        ' Each drawn line moves y down 22 pixels, leaving room for the 16-point font.
        gr.DrawString(si, MyFont, brush, x, y) : y = y + 22

        si = "Copyright Zalronia srl - http://www.zalronia.example"
        gr.DrawString(si, MyFont, brush, x, y) : y = y + 22

        si = "All rights reserved"
        gr.DrawString(si, MyFont, brush, x, y) : y = y + 22

        brush.Dispose() : brush = Nothing
        gr.Dispose() : gr = Nothing
        MyFont.Dispose()
    End Sub
End Class

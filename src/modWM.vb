''' <summary>
''' Draws a watermark bitmap onto a result bitmap at offset x, y, after setting the watermark's
''' alpha to 128 in place and keying out its top-left pixel colour.
''' </summary>
Module modWM

    Friend Sub DrawWatermark(ByVal watermark_bm As Bitmap, ByVal result_bm As Bitmap, _
                        ByVal x As Integer, ByVal y As Integer)
        ' Make the watermark image more transparent.
        Dim i As Integer
        Dim j As Integer
        Dim c As Color
        For i = 0 To watermark_bm.Height - 1
            For j = 0 To watermark_bm.Width - 1
                c = watermark_bm.GetPixel(j, i)
                ' The caller's watermark bitmap is changed here, so it stays half-transparent
                ' after this call returns.
                watermark_bm.SetPixel(j, i, _
                    Color.FromArgb(128, c.R, c.G, c.B))
            Next j
        Next i

        ' Make white pixels transparent.
        watermark_bm.MakeTransparent(watermark_bm.GetPixel(0, 0))

        ' Draw the watermark.
        Dim gr As Graphics = Graphics.FromImage(result_bm)
        gr.DrawImage(watermark_bm, x, y)
        gr.Dispose()
    End Sub

End Module

''' <summary>
''' Draws the legend of the map's contour levels (titles, then a row per level with its line or
''' box and its caption) into a bitmap and saves it to sFileBMP. Errors go to the caller.
''' </summary>
Public Class clsCreateLegend

    Public sFileBMP As String
    Public rSquareSize As Single
    ''' <summary>
    ''' Gap between the symbol and its caption, measured in square widths, as the text column
    ''' calculation shows.
    ''' </summary>
    Public rDistLab As Single
    Public rX As Single
    Public rY As Single
    Public iLevelsNumber As Short
    Public sFntName As String
    Public iFntSize As Integer
    Public bFntBold As Boolean
    Public bFntItalic As Boolean
    Public bFntUnderline As Boolean
    Public lFntColor As Color
    Public bUseSingleColor As Boolean
    Public lSingleColor As Color
    Public bLines As Boolean
    Public bFill As Boolean
    Public bOutline As Boolean
    Public iThickness As Integer
    Public lFillColors() As Color
    Public lOutlineColors() As Color
    Public lLabelColors() As Color
    Public sLevelCaptions() As String
    Public sTitle() As String
    ''' <summary>
    ''' Number of sTitle entries that are measured and drawn; sTitle needs at least this many.
    ''' </summary>
    Public iTitles As Integer

    Public Sub Plot()
        Dim fsStyle As FontStyle = FontStyle.Regular
        If bFntBold Then fsStyle = fsStyle Or FontStyle.Bold
        If bFntItalic Then fsStyle = fsStyle Or FontStyle.Italic
        If bFntUnderline Then fsStyle = fsStyle Or FontStyle.Underline

        ' The font is sized in pixels, so fnt.Height and the measured widths share units with rX,
        ' rY and rSquareSize.
        Using fnt As New Font(sFntName, iFntSize, fsStyle, GraphicsUnit.Pixel)
            ' Row height: the taller of the symbol and the text.
            Dim rRow As Single = Math.Max(rSquareSize, fnt.Height) * 1.25!
            ' Captions start rDistLab square widths past the symbol's right edge: with rX 10,
            ' rSquareSize 20 and rDistLab 0.5, that is 10 + 20 * 1.5 = 40.
            Dim rTextX As Single = rX + rSquareSize * (1 + rDistLab)
            ' Starting at the text column keeps the bitmap as wide as the symbols even when every
            ' caption is empty.
            Dim rWidth As Single = rTextX
            Dim i As Integer

            ' Measure the texts to size the bitmap
            Using bmpMeasure As New Bitmap(1, 1), g As Graphics = Graphics.FromImage(bmpMeasure)
                For i = 0 To iTitles - 1
                    rWidth = Math.Max(rWidth, rX + g.MeasureString(sTitle(i), fnt).Width)
                Next
                For i = 0 To iLevelsNumber - 1
                    rWidth = Math.Max(rWidth, rTextX + g.MeasureString(sLevelCaptions(i), fnt).Width)
                Next
            End Using

            ' Adding rX again gives a right margin equal to the left one.
            Dim iWidth As Integer = CInt(Math.Ceiling(rWidth + rX))
            ' The extra row covers the half row skipped above the first title plus a bottom
            ' margin: with rY 10, rRow 25, 2 titles and 3 levels, the height is Ceiling(10 + 25 *
            ' 6) = 160.
            Dim iHeight As Integer = CInt(Math.Ceiling(rY + rRow * (iTitles + iLevelsNumber + 1)))

            Using bmp As New Bitmap(iWidth, iHeight), g As Graphics = Graphics.FromImage(bmp)
                g.Clear(Color.White)
                ' Rows start half a row below rY.
                Dim rTop As Single = rY + rRow / 2

                ' Titles
                Using brTitle As New SolidBrush(lFntColor)
                    For i = 0 To iTitles - 1
                        g.DrawString(sTitle(i), fnt, brTitle, rX, rTop)
                        rTop += rRow
                    Next
                End Using

                ' One row per level
                For i = 0 To iLevelsNumber - 1
                    ' The outline, fill and label arrays are indexed per level, so each needs
                    ' iLevelsNumber entries; bUseSingleColor replaces only the label colour.
                    Dim cLine As Color = lOutlineColors(i)
                    Dim cLabel As Color = lLabelColors(i)
                    If bUseSingleColor Then cLabel = lSingleColor
                    Dim rMid As Single = rTop + rSquareSize / 2
                    ' In line mode, the fill and outline settings are ignored and a horizontal
                    ' stroke is drawn at the square's mid height.
                    If bLines Then
                        Using pen As New Pen(cLine, iThickness)
                            g.DrawLine(pen, rX, rMid, rX + rSquareSize, rMid)
                        End Using
                    Else
                        If bFill Then
                            Using br As New SolidBrush(lFillColors(i))
                                g.FillRectangle(br, rX, rTop, rSquareSize, rSquareSize)
                            End Using
                        End If
                        If bOutline Then
                            Using pen As New Pen(cLine, iThickness)
                                g.DrawRectangle(pen, rX, rTop, rSquareSize, rSquareSize)
                            End Using
                        End If
                    End If
                    Using brLabel As New SolidBrush(cLabel)
                        ' The caption is centred vertically on the symbol's middle.
                        g.DrawString(sLevelCaptions(i), fnt, brLabel, rTextX, rMid - fnt.Height / 2.0!)
                    End Using
                    rTop += rRow
                Next

                ' Saved through a stream, which releases the file when done
                Using fs As New System.IO.FileStream(sFileBMP, System.IO.FileMode.Create)
                    ' FileMode.Create overwrites any existing file at sFileBMP.
                    bmp.Save(fs, System.Drawing.Imaging.ImageFormat.Bmp)
                End Using
            End Using
        End Using
    End Sub

End Class

' Plain stand-in of Excel's renderer (the picture Range.CopyPicture puts on the clipboard): the cells' shown text is drawn
' in a grid with System.Drawing. Fonts, fills, borders and sizes of the sheet are not reproduced.
Imports System.Drawing

Namespace Microsoft.Office.Interop.Excel
    Friend Module Picture
        ''' <summary>The range's filled part as a picture: a box per cell, 20 pixels high and as wide as its column's
        ''' longest text (at least 64 pixels).</summary>
        Friend Function Draw(r As Range) As Bitmap
            Dim a = If(r.Clip(r.A), r.A)
            Using font As New System.Drawing.Font(FontFamily.GenericSansSerif, 9), measure As New Bitmap(1, 1), mg = Graphics.FromImage(measure)
                Dim widths(a.Cols - 1) As Integer
                For j = 0 To a.Cols - 1
                    widths(j) = 64
                    For i = 0 To a.Rows - 1
                        widths(j) = Math.Max(widths(j), CInt(mg.MeasureString(r.Cell(a.R1 + i, a.C1 + j).GetFormattedString(), font).Width) + 6)
                    Next
                Next
                Dim bmp As New Bitmap(widths.Sum() + 1, a.Rows * 20 + 1)
                Using g = Graphics.FromImage(bmp)
                    g.Clear(Color.White)
                    Dim x = 0
                    For j = 0 To a.Cols - 1
                        For i = 0 To a.Rows - 1
                            g.DrawRectangle(Pens.LightGray, x, i * 20, widths(j), 20)
                            g.DrawString(r.Cell(a.R1 + i, a.C1 + j).GetFormattedString(), font, Brushes.Black, x + 3, i * 20 + 3)
                        Next
                        x += widths(j)
                    Next
                End Using
                Return bmp
            End Using
        End Function
    End Module
End Namespace

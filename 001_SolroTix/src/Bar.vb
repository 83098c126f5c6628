' Paints a percentage cell of a result grid as a bar (the "PercentageOf..." columns and the
' progress column of the background-tasks window).
Imports System.Drawing.Drawing2D

Public Module Bar
    ''' <summary>
    ''' Fills the cell from the left by value percent (0 to 100) with a gradient of barColor, draws
    ''' the cell text over it and marks the cell as painted.
    ''' </summary>
    Public Sub PintaDegradado(ByVal barColor As Color, ByVal e As DataGridViewCellPaintingEventArgs, ByVal value As Object)
        Dim pct As Double = 0
        If value IsNot Nothing AndAlso Not IsDBNull(value) AndAlso IsNumeric(value) Then pct = Math.Max(0, Math.Min(100, CDbl(value)))
        e.PaintBackground(e.ClipBounds, True)
        Dim r As New Rectangle(e.CellBounds.X + 2, e.CellBounds.Y + 2, CInt((e.CellBounds.Width - 4) * pct / 100), e.CellBounds.Height - 4)
        If r.Width > 0 AndAlso r.Height > 0 Then
            Using b As New LinearGradientBrush(r, barColor, Color.White, LinearGradientMode.Horizontal)
                e.Graphics.FillRectangle(b, r)
            End Using
        End If
        e.PaintContent(e.ClipBounds)
        e.Handled = True
    End Sub
End Module

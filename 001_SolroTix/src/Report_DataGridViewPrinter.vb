' Prints the grid of a result form page by page: the result forms create it in their print setup
' and call DrawDataGridView from the PrintPage event of their PrintDocument until it returns False.
Imports System.Drawing.Printing

Public Class Report_DataGridViewPrinter
    Private ReadOnly grid As DataGridView
    Private ReadOnly doc As PrintDocument
    Private ReadOnly centerOnPage As Boolean
    Private ReadOnly withTitle As Boolean
    Private ReadOnly titleText As String
    Private ReadOnly titleFont As Font
    Private ReadOnly titleColor As Color
    Private ReadOnly withPaging As Boolean
    Private nextRow As Integer
    Private pageNo As Integer

    Public Sub New(ByVal grid As DataGridView, ByVal doc As PrintDocument, ByVal centerOnPage As Boolean, ByVal withTitle As Boolean,
                   ByVal titleText As String, ByVal titleFont As Font, ByVal titleColor As Color, ByVal withPaging As Boolean)
        Me.grid = grid
        Me.doc = doc
        Me.centerOnPage = centerOnPage
        Me.withTitle = withTitle
        Me.titleText = titleText
        Me.titleFont = titleFont
        Me.titleColor = titleColor
        Me.withPaging = withPaging
    End Sub

    ''' <summary>
    ''' Draws the next page (title on the first page, column headers on every page, then as many
    ''' rows as fit). Returns True while rows remain; after the last page it starts over, so the
    ''' same object can print again after a preview.
    ''' </summary>
    Public Function DrawDataGridView(ByVal g As Graphics) As Boolean
        Dim area As RectangleF
        Try
            Dim ps As PageSettings = doc.DefaultPageSettings
            area = RectangleF.FromLTRB(ps.Bounds.Left + ps.Margins.Left, ps.Bounds.Top + ps.Margins.Top, ps.Bounds.Right - ps.Margins.Right, ps.Bounds.Bottom - ps.Margins.Bottom)
        Catch ex As InvalidPrinterException
            ' No printer installed: the page is the drawing surface, less 0.4 inch on each side.
            Dim vb As RectangleF = g.VisibleClipBounds
            area = RectangleF.FromLTRB(vb.Left + 40, vb.Top + 40, vb.Right - 40, vb.Bottom - 40)
        End Try
        Dim left As Single = area.Left
        Dim top As Single = area.Top
        Dim pageWidth As Single = area.Width
        Dim bottom As Single = area.Bottom

        Dim cols As List(Of DataGridViewColumn) = grid.Columns.Cast(Of DataGridViewColumn)().Where(Function(c) c.Visible).OrderBy(Function(c) c.DisplayIndex).ToList()
        Dim total As Single = cols.Sum(Function(c) CSng(c.Width))
        Dim scale As Single = If(total > pageWidth AndAlso total > 0, pageWidth / total, 1.0F)
        Dim x0 As Single = If(centerOnPage, left + (pageWidth - total * scale) / 2, left)

        Dim headFont As Font = If(grid.ColumnHeadersDefaultCellStyle.Font, grid.Font)
        Dim cellFont As Font = If(grid.DefaultCellStyle.Font, grid.Font)
        Dim fmt As New StringFormat With {.Trimming = StringTrimming.EllipsisCharacter, .FormatFlags = StringFormatFlags.NoWrap, .LineAlignment = StringAlignment.Center}

        pageNo += 1
        Dim y As Single = top
        If withTitle AndAlso pageNo = 1 AndAlso Not String.IsNullOrEmpty(titleText) Then
            Dim titleSize As SizeF = g.MeasureString(titleText, titleFont, CInt(pageWidth))
            Using b As New SolidBrush(titleColor)
                g.DrawString(titleText, titleFont, b, New RectangleF(left, y, pageWidth, titleSize.Height))
            End Using
            y += titleSize.Height + 4
        End If

        Dim headHeight As Single = headFont.GetHeight(g) + 6
        Dim x As Single = x0
        For Each c As DataGridViewColumn In cols
            Dim r As New RectangleF(x, y, c.Width * scale, headHeight)
            g.FillRectangle(Brushes.LightGray, r)
            g.DrawRectangle(Pens.Black, r.X, r.Y, r.Width, r.Height)
            g.DrawString(c.HeaderText, headFont, Brushes.Black, r, fmt)
            x += r.Width
        Next
        y += headHeight

        Dim rowCount As Integer = grid.Rows.Count - If(grid.AllowUserToAddRows, 1, 0)
        Dim footHeight As Single = If(withPaging, cellFont.GetHeight(g) + 4, 0)
        While nextRow < rowCount
            Dim row As DataGridViewRow = grid.Rows(nextRow)
            Dim rowHeight As Single = Math.Max(row.Height, cellFont.GetHeight(g) + 4)
            If y + rowHeight > bottom - footHeight AndAlso y > top + headHeight + 1 Then Exit While
            x = x0
            For Each c As DataGridViewColumn In cols
                Dim r As New RectangleF(x, y, c.Width * scale, rowHeight)
                g.DrawRectangle(Pens.Black, r.X, r.Y, r.Width, r.Height)
                g.DrawString(Convert.ToString(row.Cells(c.Index).FormattedValue), cellFont, Brushes.Black, r, fmt)
                x += r.Width
            Next
            y += rowHeight
            nextRow += 1
        End While

        If withPaging Then
            Dim center As New StringFormat With {.Alignment = StringAlignment.Center}
            g.DrawString("Page " & pageNo, cellFont, Brushes.Black, New RectangleF(left, bottom - footHeight, pageWidth, footHeight), center)
        End If

        If nextRow < rowCount Then Return True
        nextRow = 0
        pageNo = 0
        Return False
    End Function
End Class

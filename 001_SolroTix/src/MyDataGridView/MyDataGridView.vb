' Adds 1-based row numbers to the row headers of a DataGridView and hides any column named sc_no.
' The constructor turns on double buffering, virtual mode and read-only mode. Option Compare Text
' makes the "=" name comparison case-insensitive.
Option Compare Text
Imports System.Text
Namespace MyDataGridView
Public Class MyDataGridView
    Inherits DataGridView

    Private RowStyle As New DataGridViewCellStyle

    Public Sub New()
        MyBase.New()
        Me.DoubleBuffered = True
        AutoGenerateColumns = True
        VirtualMode = True
        Me.ReadOnly = True
    End Sub

    ' نستخدم هذا الحدث لتعديل خصائص الأعمدة فقط
    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)

        Dim column As DataGridViewColumn
        ' Runs on every paint, so an sc_no column added after construction is also hidden.
        For Each column In Me.Columns
            If LCase(column.Name) = "sc_no" Then
                column.Visible = False
            End If
        Next
    End Sub

    Protected Overrides Sub OnRowPostPaint(e As DataGridViewRowPostPaintEventArgs)
        MyBase.OnRowPostPaint(e)

        ' Left-pads the number with spaces to the digit count of RowCount. For example, with
        ' RowCount 250, row index 6 is drawn as "  7".
        Dim txt As New StringBuilder(RowCount.ToString.Length)
        txt.Append(e.RowIndex + 1)
        While txt.Length < RowCount.ToString.Length
            txt.Insert(0, " ")
        End While

        ' This temporary font is used only for measuring and is disposed straight after.
        Dim arialFont As New Font("Arial", 8, FontStyle.Regular, GraphicsUnit.Point)
        Dim sizef As SizeF = e.Graphics.MeasureString(txt.ToString, arialFont)
        arialFont.Dispose()

        ' The header only ever widens, with a 30-pixel margin beyond the measured text, so the
        ' width never jumps back on later rows.
        If RowHeadersWidth < CInt(sizef.Width + 30) Then
            RowHeadersWidth = sizef.Width + 30
        End If

        e.Graphics.DrawString(txt.ToString, Font, SystemBrushes.ControlText, e.RowBounds.Location.X + 15, e.RowBounds.Location.Y + ((e.RowBounds.Height - sizef.Height) / 2))
    End Sub

    Private Sub MyDataGridView_Scroll(sender As Object, e As ScrollEventArgs) Handles Me.Scroll
        ' Once the user scrolls, column auto-sizing is switched off for good.
        Me.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
    End Sub

End Class
End Namespace

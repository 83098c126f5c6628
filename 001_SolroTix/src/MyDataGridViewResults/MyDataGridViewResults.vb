' Presents result grids. It draws 1-based row numbers in the row headers and hides the sc_no
' column. It also rewrites header text for columns whose names encode a comparison operator. When
' AutoFilter is on, removing a column also removes and disposes the child control keyed
' "txtFilter" or "chFilter" plus that column's name.
Option Compare Text
Imports System.Drawing
Imports System.Text

Namespace MyDataGridViewResults
Public Class MyDataGridViewResults
    Inherits DataGridView

    ''' <summary>
    ''' Only read in OnColumnRemoved here, to decide whether filter controls are cleaned up.
    ''' </summary>
    Public Property AutoFilter As Boolean = True

    Private _TextBoxFont As Font = Me.Font
    Private _TextBoxHeight As Integer = 0
    Private _ColumnHeaderHeight As Integer = 0

    Protected Overrides Sub OnScroll(ByVal e As System.Windows.Forms.ScrollEventArgs)
        MyBase.OnScroll(e)
        If e.ScrollOrientation = ScrollOrientation.HorizontalScroll Then

        End If
    End Sub

    Protected Overrides Sub OnColumnRemoved(ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs)
        MyBase.OnColumnRemoved(e)
        ' Text, combo and link columns use the "txtFilter" key prefix, and checkbox columns use
        ' "chFilter". Other cell types have nothing removed. A missing key gives Nothing, so
        ' Dispose runs only when a control was found.
        If AutoFilter = True Then
            Select Case e.Column.CellType.Name
                Case "DataGridViewTextBoxCell", "DataGridViewComboBoxCell", "DataGridViewLinkCell"
                    Dim txtCtl As Control = Me.Controls("txtFilter" + e.Column.Name)
                    Me.Controls.RemoveByKey("txtFilter" + e.Column.Name)
                    If txtCtl IsNot Nothing Then txtCtl.Dispose()
                Case "DataGridViewCheckBoxCell"
                    Dim chCtl As Control = Me.Controls("chFilter" + e.Column.Name)
                    Me.Controls.RemoveByKey("chFilter" + e.Column.Name)
                    If chCtl IsNot Nothing Then chCtl.Dispose()
            End Select
        End If
    End Sub

    Protected Overrides Sub OnRowPostPaint(e As DataGridViewRowPostPaintEventArgs)
        MyBase.OnRowPostPaint(e)

        ' Same padding as the number above. RowCount 1000 turns row index 41 into "  42". The
        ' header margin here is 20 pixels.
        Dim txt As New StringBuilder(RowCount.ToString.Length)
        txt.Append(e.RowIndex + 1)
        While txt.Length < RowCount.ToString.Length
            txt.Insert(0, " ")
        End While

        Dim sizef As SizeF = e.Graphics.MeasureString(txt.ToString, Font)

        If RowHeadersWidth < CInt(sizef.Width + 20) Then
            RowHeadersWidth = sizef.Width + 20
        End If

        e.Graphics.DrawString(txt.ToString, Me.Font, SystemBrushes.ControlText, e.RowBounds.Location.X + 15, e.RowBounds.Location.Y + ((e.RowBounds.Height - sizef.Height) / 2))
    End Sub
    ''' <summary>
    ''' Only the first matching operator token is replaced, for example "Price_Is_More_Than_100"
    ''' becomes "Price &gt; 100".
    ''' </summary>
    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)

        Dim column As DataGridViewColumn
        For Each column In Me.Columns
            If LCase(column.Name) = "sc_no" Then
                column.Visible = False
                column.ToolTipText = column.Name
            ElseIf column.Name.Contains("_Is_More_Than_") Then
                column.HeaderText = column.Name.Replace("_Is_More_Than_", " > ")
            ElseIf column.Name.Contains("_Is_MoreOrEQ_Than_") Then
                column.HeaderText = column.Name.Replace("_Is_MoreOrEQ_Than_", " >= ")
            ElseIf column.Name.Contains("_Is_Less_Than_") Then
                column.HeaderText = column.Name.Replace("_Is_Less_Than_", " < ")
            ElseIf column.Name.Contains("_Is_LessOrEq_Than_") Then
                column.HeaderText = column.Name.Replace("_Is_LessOrEq_Than_", " <= ")
            End If
        Next
    End Sub
End Class
End Namespace

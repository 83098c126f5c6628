' Styles the DataGridView2 results grid and keeps its check column and status label in step.
' ResultDataGridViewSettings applies the global grid options, tags each column "S", "c" or "D" by
' its value type, and then sets alignment and formats per tag; DateSettings later relies on the
' "D" tag. The select-all check box and the filter extender both write the box's state into the
' grid's last column and clear the shared CellClick flag, which lets CellPainting refresh the
' record label through UpDateMyStatus. ToArray, DataRowToString and AryToString turn the column
' named by strCommonColumnName into newline-separated text. Option Compare Text makes every string
' comparison and Select Case here ignore case.
Option Compare Text

Partial Public Class Frm_ExportResult
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Its checked state is copied into the last column of every grid row, both when it changes and
    ''' after each filter change.
    ''' </summary>
    Friend WithEvents Chk_SelectAll As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Written only by UpDateMyStatus with the shown-to-total record count and the condition text.
    ''' </summary>
    Friend WithEvents lblRecords As System.Windows.Forms.ToolStripStatusLabel

#Disable Warning IDE0044 ' Add readonly modifier
#Enable Warning IDE0044 ' Add readonly modifier
#Disable Warning IDE1006 ' Naming Styles
    ''' <summary>
    ''' Column read by DataRowToString, so it must name a column of the table before ToArray is
    ''' called or each row lookup throws.
    ''' </summary>
    Private strCommonColumnName As String
#Enable Warning IDE1006 ' Naming Styles

    ''' <summary>
    ''' Maps a 1-based column number to spreadsheet letters: 1 gives A, 26 gives Z, 27 gives AA.
    ''' </summary>
    Private Function ConvertToLetter(num As Integer) As String
        num -= 1
        ' Zero, negatives and anything past 702 (ZZ) return a dash, since at most two letters are
        ' built.
        If num < 0 Or num >= 702 Then
            Return "-"
        ElseIf num < 26 Then
            Return Chr(num + Asc("A"))
        Else
            ' For 28, num is 27: 27 \ 26 - 1 = 0 gives A and 27 Mod 26 = 1 gives B, so AB; 702
            ' gives ZZ.
            Return Chr((num \ 26) - 1 + Asc("A")) & Chr(num Mod 26 + Asc("A"))
        End If
    End Function

    ''' <summary>
    ''' Any exception from the release is swallowed.
    ''' </summary>
    Private Sub releaseObject1(ByVal obj As Object)
        Try
            System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception
            obj = Nothing
        Finally
            ' Runs whether or not the release threw, so a full collection is forced on every call.
            GC.Collect()
        End Try
    End Sub

    Public Function ToArray(dr As DataTable) As String()
        ' Select() with no filter returns every row, each mapped through DataRowToString; an empty
        ' table gives an empty array.
        Dim s As String() = Array.ConvertAll(Of DataRow, String)(dr.Select(), New Converter(Of DataRow, String)(AddressOf DataRowToString))
        Return s
    End Function
    Public Function DataRowToString(dr As DataRow) As String
        ' A DBNull cell converts to an empty string, so null values become blank lines in
        ' AryToString.
        Return dr(strCommonColumnName).ToString()
    End Function
    Public Function AryToString(ary As String()) As String
        ' An empty array joins to an empty string.
        Return String.Join(vbNewLine, ary)

    End Function

    ''' <summary>
    ''' Must be assigned before RandomRGBColor is called; nothing in this code creates it.
    ''' </summary>
    Dim m_Rnd As Random

    Private Sub DateSettings(DateFormat As String)
        ' Only columns already tagged "D" by ResultDataGridViewSettings are changed, so call this
        ' after that method.
        For Each column As DataGridViewColumn In DataGridView2.Columns
            If column.Tag = "D" Then DataGridView2.Columns(column.Index).DefaultCellStyle.Format = DateFormat
        Next
    End Sub
    ''' <summary>
    ''' Applies fixed and option-driven styles, tags columns by type, then styles each tagged
    ''' column. A failure in the main block ends styling silently, leaving later columns as they
    ''' were.
    ''' </summary>
    Sub ResultDataGridViewSettings()


        DataGridView2.DefaultCellStyle.SelectionBackColor = Color.SkyBlue
        DataGridView2.DefaultCellStyle.SelectionForeColor = Color.Black

        Try
            DataGridView2.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
            DataGridView2.AllowUserToOrderColumns = True
            DataGridView2.SelectionMode = DataGridViewSelectionMode.CellSelect
            DataGridView2.AllowUserToAddRows = False
            DataGridView2.AllowUserToResizeRows = True
            DataGridView2.AllowUserToResizeColumns = True
            DataGridView2.ColumnHeadersDefaultCellStyle.ForeColor = Color.Black
            DataGridView2.ColumnHeadersDefaultCellStyle.BackColor = SystemColors.Control
            DataGridView2.RowHeadersDefaultCellStyle.BackColor = SystemColors.Control
            DataGridView2.RowHeadersDefaultCellStyle.SelectionBackColor = Color.LightSteelBlue

            'This copy from my Option Grid Settings
            DataGridView2.DefaultCellStyle.SelectionBackColor = gOptionsMainGrid_SelectionBackColor
            ' Replaces the LightSteelBlue row-header selection colour set above with the
            ' results-grid options.
            DataGridView2.RowHeadersDefaultCellStyle.SelectionBackColor = gOptionsResultsGrid_BackColor
            DataGridView2.RowHeadersDefaultCellStyle.SelectionForeColor = gOptionsResultsGrid_ForeColor

            DataGridView2.ForeColor = gOptionsResultsGrid_ForeColor
            DataGridView2.Font = gOptionsResultsGrid_Font

            ' Codes 0 and 2 give Raised borders, 1 Single, and any value other than 0 to 10 gives Single.
            Select Case gOptionsMainGrid_GridLines
                Case "0"
                    DataGridView2.CellBorderStyle = DataGridViewCellBorderStyle.Raised
                Case "1"
                    DataGridView2.CellBorderStyle = DataGridViewCellBorderStyle.Single
                Case "2"
                    DataGridView2.CellBorderStyle = DataGridViewCellBorderStyle.Raised
                Case "3"
                    DataGridView2.CellBorderStyle = DataGridViewCellBorderStyle.Sunken
                Case "4"
                    DataGridView2.CellBorderStyle = DataGridViewCellBorderStyle.None
                Case "5"
                    DataGridView2.CellBorderStyle = DataGridViewCellBorderStyle.SingleVertical
                Case "6"
                    DataGridView2.CellBorderStyle = DataGridViewCellBorderStyle.RaisedVertical
                Case "7"
                    DataGridView2.CellBorderStyle = DataGridViewCellBorderStyle.SunkenVertical
                Case "8"
                    DataGridView2.CellBorderStyle = DataGridViewCellBorderStyle.SingleHorizontal
                Case "9"
                    DataGridView2.CellBorderStyle = DataGridViewCellBorderStyle.RaisedHorizontal
                Case "10"
                    DataGridView2.CellBorderStyle = DataGridViewCellBorderStyle.SunkenHorizontal
                Case Else
                    DataGridView2.CellBorderStyle = DataGridViewCellBorderStyle.Single
            End Select
            ' Each column is read through the base column type, so check box columns are tagged
            ' by value type too. An error here stops tagging, so later columns keep whatever Tag
            ' they already had.
            Try
                For Each mCol As Object In DataGridView2.Columns
                    ' Boolean, Byte and Char count as text and TimeSpan as a date; any unlisted
                    ' type keeps its old Tag and gets none of the per-type styling below.
                    Select Case CType(mCol, DataGridViewColumn).ValueType.FullName
                        Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                            mCol.tag = "S"
                        Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                            mCol.tag = "c"
                        Case "D", "System.DateTime", "System.TimeSpan"
                            mCol.tag = "D"
                    End Select
                Next
            Catch ex As Exception

            End Try

            For Each column As DataGridViewColumn In DataGridView2.Columns
                ' Every column is made unsortable, whatever its tag.
                column.SortMode = DataGridViewColumnSortMode.NotSortable
                If CBool(column.Tag = "N" Or column.Tag = "c") Then
                    ' 16, 32 and 64 are the MiddleLeft, MiddleCenter and MiddleRight values of
                    ' DataGridViewContentAlignment. This branch has no centre case, so "32" or
                    ' "Center" stays NotSet and ends right-aligned.
                    If gOptionsMainGrid_Alignment = "16" Or gOptionsMainGrid_Alignment = "Left" Then
                        column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    ElseIf gOptionsMainGrid_Alignment = "64" Or gOptionsMainGrid_Alignment = "Right" Then
                        column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    Else
                        column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.NotSet
                    End If
                    DataGridView2.Columns(column.Index).DefaultCellStyle.Format = gOptionsMainGrid_Numeric

                    ' Numeric columns default to right-aligned only when the option above left the
                    ' alignment NotSet.
                    If column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.NotSet Then column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                ElseIf column.Tag = "S" Then
                    If gOptionsMainGrid_StringAlignment = "16" Or gOptionsMainGrid_StringAlignment = "Left" Then
                        column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    ElseIf gOptionsMainGrid_StringAlignment = "64" Or gOptionsMainGrid_StringAlignment = "Right" Then
                        column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    Else
                        column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.NotSet
                    End If
                    ' Long text wraps inside the cell instead of being cut off.
                    column.DefaultCellStyle.WrapMode = DataGridViewTriState.True
                    Dim i As Integer = column.Index

                    If gOptionsMainGrid_Case = "Upper Case" Then
                    ElseIf gOptionsMainGrid_Case = "Lower Case" Then
                    End If
                    ' String columns default to left-aligned only when the option left the
                    ' alignment NotSet.
                    If column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.NotSet Then column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                ElseIf column.Tag = "D" Then
                    If gOptionsMainGrid_DateAlignment.ToString = "16" Or gOptionsMainGrid_DateAlignment.ToString = "Left" Then
                        column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    ElseIf gOptionsMainGrid_DateAlignment.ToString = "64" Or gOptionsMainGrid_DateAlignment.ToString = "Right" Then
                        column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    ElseIf gOptionsMainGrid_DateAlignment.ToString = "32" Or gOptionsMainGrid_DateAlignment.ToString = "Center" Then
                        column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                    Else
                        ' Unlike the other branches, an unknown date option goes straight to right
                        ' alignment.
                        column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    End If
                    If gOptionsMainGrid_Date = Nothing Then
                        ' With no date option, dates show as two-digit day, two-digit month and
                        ' four-digit year joined by literal hyphens.
                        DataGridView2.Columns(column.Index).DefaultCellStyle.Format = "dd'-'MM'-'yyyy"
                    Else
                        DataGridView2.Columns(column.Index).DefaultCellStyle.Format = gOptionsMainGrid_Date
                    End If

                    ' Date columns default to right-aligned only when the option above left the
                    ' alignment NotSet.
                    If column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.NotSet Then column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                End If
            Next
        Catch ex As Exception
        End Try
        Try
            ' Runs after the main block, even when it failed, so the default selection colours
            ' always end as sky blue with black text, replacing
            ' gOptionsMainGrid_SelectionBackColor.
            DataGridView2.DefaultCellStyle.SelectionBackColor = Color.SkyBlue
            DataGridView2.DefaultCellStyle.SelectionForeColor = Color.Black
        Catch ex As Exception
        End Try
    End Sub

    Function RandomRGBColor() As Color
        Return Color.FromArgb(255, m_Rnd.Next(0, 255), m_Rnd.Next(0, 255), m_Rnd.Next(0, 255))

    End Function

    ''' <summary>
    ''' Treats the last column as the check column and sets it in every row to match the box.
    ''' </summary>
    Private Sub Chk_SelectAll_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Chk_SelectAll.CheckedChanged
        If Chk_SelectAll.Checked Then
            For a = 0 To DataGridView2.Rows.Count - 1
                DataGridView2.Rows(a).Cells(DataGridView2.ColumnCount - 1).Value = True
            Next
        Else
            For a = 0 To DataGridView2.Rows.Count - 1
                DataGridView2.Rows(a).Cells(DataGridView2.ColumnCount - 1).Value = False
            Next
        End If
        ' Clearing CellClick lets the next CellPainting call refresh the record label.
        CellClick = False
    End Sub

    Private Sub DataGridView2_SizeChanged(sender As Object, e As EventArgs) Handles DataGridView2.SizeChanged
        Dim totWidth As Integer = 0
        ' Hidden columns keep their Width, so they count toward the total too.
        For a = 0 To DataGridView2.Columns.Count - 1
            totWidth += DataGridView2.Columns(a).Width
        Next
        ' For columns 80, 120 and 100 wide the panel becomes 400 pixels.
        TableLayoutPanel3.Width = totWidth + 100
    End Sub

    Private Sub DataGridFilterExtender1_AfterFiltersChanged(sender As Object, e As EventArgs) Handles DataGridFilterExtender1.AfterFiltersChanged
        Try
            ' Filtering changes which rows are in the grid, so the select-all state is written
            ' again to the rows now present.
            If Chk_SelectAll.Checked Then
                For a = 0 To DataGridView2.Rows.Count - 1
                    DataGridView2.Rows(a).Cells(DataGridView2.ColumnCount - 1).Value = True
                Next
            Else
                For a = 0 To DataGridView2.Rows.Count - 1
                    DataGridView2.Rows(a).Cells(DataGridView2.ColumnCount - 1).Value = False
                Next
            End If

        Catch ex As Exception
        End Try


        ' Cleared even when the loop above threw.
        CellClick = False
    End Sub


    Private Sub DataGridView2_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs) Handles DataGridView2.CellPainting
        ' While CellClick is set, painting leaves the label alone; otherwise the label is
        ' rewritten for each cell painted.
        If CellClick Then Return
        Try
            If Chk_SelectAll.Checked Then
            Else
            End If
        Catch ex As Exception
        End Try
        UpDateMyStatus()
    End Sub
    Private Sub UpDateMyStatus()
        Try

            ' Hides the filter extender's own filter text so that only this label shows the
            ' condition.
            DataGridFilterExtender1.FilterTextVisible = False
            ' With 40 rows shown of 250, this reads "40/250 Records     Condition : " followed by
            ' gReCondtoDisp.
            lblRecords.Text = DataGridView2.RowCount & "/" & TotalRec & " Records     Condition : " & gReCondtoDisp & ""
        Catch ex As Exception
        End Try
    End Sub

End Class

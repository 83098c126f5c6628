' Sets number display formats and turns off header sorting across ten result grids on the form,
' driven by a decimal-place count and a thousands-separator flag. A single private method walks
' the columns of each grid in turn and marks every column as not sortable. Within that same walk
' it gives a custom numeric format string to two amount columns, whose positions depend on how
' many columns the grid has. The grids share no state beyond the two arguments, so the order they
' are handled in does not change the result. An index error while formatting one grid is caught
' inside that grid's loop, so the later grids are still processed.
Imports System
Imports Microsoft.VisualBasic
Imports VB = Microsoft.VisualBasic
Imports System.Runtime.InteropServices
Imports System.Security.Permissions

Imports WINCER_TAB
Imports WINCER_GRD
Imports WINCER_PF


Partial Public Class Frm_CharacterAnalysisResult
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' DecimalPlaces is a Single, but only the exact values 0, 1 and 2 select a format. Any other
    ''' value, such as 3 or 1.5, matches no Case, so the columns are still made unsortable while any
    ''' earlier formats stay in place. ThouSep chooses between a plain pattern and a grouped one.
    ''' Nothing is returned; the effect lands on each column's DefaultCellStyle, and a row or cell
    ''' style that sets its own Format takes precedence over it.
    ''' </summary>
    Private Sub NumericSettings(ByVal DecimalPlaces As Single, ByVal ThouSep As Boolean)
        ' The format writes sit inside the per-column loop, so in a seven-column grid the same two
        ' columns receive the same pattern seven times. The repeats change nothing, because each
        ' write stores the same string. An empty grid runs the loop zero times, so no SortMode or
        ' format is touched and no exception can arise.
        For Each Col As DataGridViewColumn In DataGridView1.Columns
            ' This is set before the Try, so every column becomes unsortable even when the format
            ' step below throws. Header clicks then no longer reorder rows, and no space is kept
            ' in the header for a sort glyph. Sorting called from code is still allowed with this
            ' mode.
            Col.SortMode = DataGridViewColumnSortMode.NotSortable
            ' Select Case compares the Single exactly, so a computed value such as 1.9999 falls
            ' through every Case and only the sort setting takes effect. Only whole values 0, 1
            ' and 2 pick a format.
            Select Case DecimalPlaces
                ' Cases 0 and 1 pick the amount columns by column count, as case 2 does. A grid
                ' with fewer than five columns makes Columns.Item throw, and the Catch ignores it.
                Case 0
                    ' The Try covers only the two index writes, so an index error on the first
                    ' write also skips the second one for this pass.
                    Try
                        ' With ThouSep False the pattern has only # placeholders, so no group
                        ' separator is inserted. Because # drops leading zeros and there is no 0
                        ' placeholder to force a digit, an amount of exactly 0 is shown as a blank
                        ' cell.
                        If ThouSep = False Then
                            ' The nested If maps column count to the first amount column: 7 gives
                            ' 4, 6 gives 3, and every other count gives 2. The nine # signs do not
                            ' cap the width, so 1234567890 still shows all ten digits. Since the
                            ' pattern has no decimal point, 1234.6 is rounded and shown as 1235.
                            DataGridView1.Columns.Item(If(DataGridView1.ColumnCount = 7, 4, If(DataGridView1.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########"
                            ' The second amount column always sits two places right of the first:
                            ' 7 gives 6, 6 gives 5, and any other count gives 4. With three or
                            ' four columns the first write has already succeeded when this index
                            ' fails, so only the first amount column ends up formatted.
                            DataGridView1.Columns.Item(If(DataGridView1.ColumnCount = 7, 6, If(DataGridView1.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########"
                        Else
                            ' Commas between # placeholders only switch grouping on. Where the
                            ' separators fall comes from the current culture's group sizes, not
                            ' from the comma positions in this string. Under a culture grouping by
                            ' threes, 1234567 shows as 1,234,567; under one with group sizes 3
                            ' then 2, it shows as 12,34,567.
                            DataGridView1.Columns.Item(If(DataGridView1.ColumnCount = 7, 4, If(DataGridView1.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###"
                            DataGridView1.Columns.Item(If(DataGridView1.ColumnCount = 7, 6, If(DataGridView1.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###"
                        End If
                    Catch ex As Exception
                    End Try
                ' For one decimal place, the single # after the point keeps at most one digit and
                ' drops it when it is zero. So 12.34 shows as 12.3, and 12.0 shows as 12 with no
                ' point at all. Since nothing forces a digit before the point, 0.4 shows as .4.
                Case 1
                    Try
                        If ThouSep = False Then
                            DataGridView1.Columns.Item(If(DataGridView1.ColumnCount = 7, 4, If(DataGridView1.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########.#"
                            DataGridView1.Columns.Item(If(DataGridView1.ColumnCount = 7, 6, If(DataGridView1.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########.#"
                        Else
                            ' The point is written as the culture's decimal separator and the
                            ' commas as its group separator. Under a culture that uses a comma for
                            ' decimals and a period for groups, 12345.6 is shown as 12.345,6.
                            DataGridView1.Columns.Item(If(DataGridView1.ColumnCount = 7, 4, If(DataGridView1.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###.#"
                            DataGridView1.Columns.Item(If(DataGridView1.ColumnCount = 7, 6, If(DataGridView1.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###.#"
                        End If
                    Catch ex As Exception
                    End Try
                Case 2
                    ' As in cases 0 and 1, an exception here is caught and ignored, and the loop
                    ' moves on to the next column. For example, a grid with fewer than five
                    ' columns that reaches the last branch raises an index exception.
                    Try
                        ' As in cases 0 and 1, the amount columns are chosen by column count.
                        ' Seven columns use indices 4 and 6, six columns use 3 and 5, and any
                        ' other count uses 2 and 4. Adding or removing a column in a grid
                        ' changes which branch applies and which columns get a format.
                        If DataGridView1.ColumnCount = 7 Then
                            ' For two decimal places, trailing # positions are dropped when zero
                            ' and extra digits are rounded. So 1234.5 shows as 1234.5, and
                            ' 1234.567 shows as 1234.57.
                            If ThouSep = False Then
                                DataGridView1.Columns.Item(4).DefaultCellStyle.Format = "#########.##"
                                DataGridView1.Columns.Item(6).DefaultCellStyle.Format = "#########.##"
                            Else
                                ' With grouping by threes, 1234567.891 shows here as 1,234,567.89.
                                DataGridView1.Columns.Item(4).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView1.Columns.Item(6).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        ElseIf DataGridView1.ColumnCount = 6 Then
                            ' A six-column grid has valid indices 0 to 5, so both writes in this
                            ' branch find their columns and cannot raise an index error.
                            If ThouSep = False Then
                                DataGridView1.Columns.Item(3).DefaultCellStyle.Format = "#########.##"
                                DataGridView1.Columns.Item(5).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView1.Columns.Item(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView1.Columns.Item(5).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        Else
                            ' This is the fallback for any count other than six or seven,
                            ' including eight or more. With eight columns it still formats columns
                            ' 2 and 4, leaving the extra columns as they were.
                            If ThouSep = False Then
                                ' With five or more columns both indices exist. With three or
                                ' four, column 2 is formatted and the write to column 4 throws, so
                                ' that column keeps whatever format it had before.
                                DataGridView1.Columns.Item(2).DefaultCellStyle.Format = "#########.##"
                                DataGridView1.Columns.Item(4).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView1.Columns.Item(2).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView1.Columns.Item(4).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        End If
                    Catch ex As Exception

                    End Try

            End Select
        Next

        ' DataGridView2 uses the same steps, patterns and column rules as DataGridView1. A change
        ' to the rules must be repeated in all ten blocks for the grids to keep matching.
        For Each Col As DataGridViewColumn In DataGridView2.Columns
            ' Sorting is switched off for this grid's columns before its own Try, so an index
            ' failure in the format step still leaves every column here unsortable.
            Col.SortMode = DataGridViewColumnSortMode.NotSortable
            ' DecimalPlaces does not change inside the method, so this grid takes the same Case on
            ' every pass of its loop as all the other grids do.
            Select Case DecimalPlaces
                Case 0
                    Try
                        If ThouSep = False Then
                            ' Formats change only the display. A cell shown as 1235 under this
                            ' pattern still holds its unrounded value, such as 1234.6, when read
                            ' through its Value.
                            DataGridView2.Columns.Item(If(DataGridView2.ColumnCount = 7, 4, If(DataGridView2.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########"
                            DataGridView2.Columns.Item(If(DataGridView2.ColumnCount = 7, 6, If(DataGridView2.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########"
                        Else
                            DataGridView2.Columns.Item(If(DataGridView2.ColumnCount = 7, 4, If(DataGridView2.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###"
                            DataGridView2.Columns.Item(If(DataGridView2.ColumnCount = 7, 6, If(DataGridView2.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###"
                        End If
                    Catch ex As Exception
                    End Try
                Case 1
                    Try
                        If ThouSep = False Then
                            DataGridView2.Columns.Item(If(DataGridView2.ColumnCount = 7, 4, If(DataGridView2.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########.#"
                            DataGridView2.Columns.Item(If(DataGridView2.ColumnCount = 7, 6, If(DataGridView2.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########.#"
                        Else
                            ' Negative amounts keep their sign before the first digit: under
                            ' grouping by threes, -1234567.8 shows as -1,234,567.8.
                            DataGridView2.Columns.Item(If(DataGridView2.ColumnCount = 7, 4, If(DataGridView2.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###.#"
                            DataGridView2.Columns.Item(If(DataGridView2.ColumnCount = 7, 6, If(DataGridView2.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###.#"
                        End If
                    Catch ex As Exception
                    End Try
                Case 2
                    Try
                        ' In a seven-column grid, columns 4 and 6 receive the two-decimal pattern
                        ' here. Columns 0 to 3 and column 5 keep whatever format they already had.
                        If DataGridView2.ColumnCount = 7 Then
                            If ThouSep = False Then
                                DataGridView2.Columns.Item(4).DefaultCellStyle.Format = "#########.##"
                                DataGridView2.Columns.Item(6).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView2.Columns.Item(4).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView2.Columns.Item(6).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        ElseIf DataGridView2.ColumnCount = 6 Then
                            If ThouSep = False Then
                                DataGridView2.Columns.Item(3).DefaultCellStyle.Format = "#########.##"
                                DataGridView2.Columns.Item(5).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView2.Columns.Item(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView2.Columns.Item(5).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        Else
                            If ThouSep = False Then
                                DataGridView2.Columns.Item(2).DefaultCellStyle.Format = "#########.##"
                                DataGridView2.Columns.Item(4).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView2.Columns.Item(2).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView2.Columns.Item(4).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        End If
                    Catch ex As Exception

                    End Try
            End Select
        Next

        For Each Col As DataGridViewColumn In DataGridView3.Columns
            ' Only column properties change inside this loop. Adding or removing a column of the
            ' grid here would invalidate the For Each enumeration.
            Col.SortMode = DataGridViewColumnSortMode.NotSortable
            Select Case DecimalPlaces
                Case 0
                    Try
                        If ThouSep = False Then
                            ' A pattern applies only to values the grid formats as numbers. A cell
                            ' whose value is stored as text is displayed unchanged, so amounts
                            ' loaded as strings would show no rounding or grouping.
                            DataGridView3.Columns.Item(If(DataGridView3.ColumnCount = 7, 4, If(DataGridView3.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########"
                            DataGridView3.Columns.Item(If(DataGridView3.ColumnCount = 7, 6, If(DataGridView3.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########"
                        Else
                            DataGridView3.Columns.Item(If(DataGridView3.ColumnCount = 7, 4, If(DataGridView3.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###"
                            DataGridView3.Columns.Item(If(DataGridView3.ColumnCount = 7, 6, If(DataGridView3.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###"
                        End If
                    Catch ex As Exception
                    End Try
                Case 1
                    Try
                        If ThouSep = False Then
                            DataGridView3.Columns.Item(If(DataGridView3.ColumnCount = 7, 4, If(DataGridView3.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########.#"
                            DataGridView3.Columns.Item(If(DataGridView3.ColumnCount = 7, 6, If(DataGridView3.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########.#"
                        Else
                            DataGridView3.Columns.Item(If(DataGridView3.ColumnCount = 7, 4, If(DataGridView3.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###.#"
                            DataGridView3.Columns.Item(If(DataGridView3.ColumnCount = 7, 6, If(DataGridView3.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###.#"
                        End If
                    Catch ex As Exception
                    End Try
                Case 2
                    Try
                        If DataGridView3.ColumnCount = 7 Then
                            If ThouSep = False Then
                                DataGridView3.Columns.Item(4).DefaultCellStyle.Format = "#########.##"
                                DataGridView3.Columns.Item(6).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView3.Columns.Item(4).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView3.Columns.Item(6).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        ElseIf DataGridView3.ColumnCount = 6 Then
                            If ThouSep = False Then
                                DataGridView3.Columns.Item(3).DefaultCellStyle.Format = "#########.##"
                                DataGridView3.Columns.Item(5).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView3.Columns.Item(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView3.Columns.Item(5).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        Else
                            If ThouSep = False Then
                                DataGridView3.Columns.Item(2).DefaultCellStyle.Format = "#########.##"
                                DataGridView3.Columns.Item(4).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView3.Columns.Item(2).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView3.Columns.Item(4).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        End If
                    Catch ex As Exception

                    End Try
            End Select
        Next
        For Each Col As DataGridViewColumn In DataGridView4.Columns
            ' Each grid is handled in its own loop, so a caught failure in an earlier grid has no
            ' effect on this one. The grids run in order from DataGridView1 to DataGridView10.
            Col.SortMode = DataGridViewColumnSortMode.NotSortable
            Select Case DecimalPlaces
                Case 0
                    Try
                        If ThouSep = False Then
                            DataGridView4.Columns.Item(If(DataGridView4.ColumnCount = 7, 4, If(DataGridView4.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########"
                            DataGridView4.Columns.Item(If(DataGridView4.ColumnCount = 7, 6, If(DataGridView4.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########"
                        Else
                            ' Both amount columns of a grid always get the same pattern, because
                            ' each pair of writes uses one string. No branch gives the two columns
                            ' different decimal counts.
                            DataGridView4.Columns.Item(If(DataGridView4.ColumnCount = 7, 4, If(DataGridView4.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###"
                            DataGridView4.Columns.Item(If(DataGridView4.ColumnCount = 7, 6, If(DataGridView4.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###"
                        End If
                    Catch ex As Exception
                    End Try
                Case 1
                    Try
                        If ThouSep = False Then
                            DataGridView4.Columns.Item(If(DataGridView4.ColumnCount = 7, 4, If(DataGridView4.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########.#"
                            DataGridView4.Columns.Item(If(DataGridView4.ColumnCount = 7, 6, If(DataGridView4.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########.#"
                        Else
                            DataGridView4.Columns.Item(If(DataGridView4.ColumnCount = 7, 4, If(DataGridView4.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###.#"
                            DataGridView4.Columns.Item(If(DataGridView4.ColumnCount = 7, 6, If(DataGridView4.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###.#"
                        End If
                    Catch ex As Exception
                    End Try
                Case 2
                    Try
                        If DataGridView4.ColumnCount = 7 Then
                            If ThouSep = False Then
                                DataGridView4.Columns.Item(4).DefaultCellStyle.Format = "#########.##"
                                DataGridView4.Columns.Item(6).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView4.Columns.Item(4).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView4.Columns.Item(6).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        ElseIf DataGridView4.ColumnCount = 6 Then
                            If ThouSep = False Then
                                DataGridView4.Columns.Item(3).DefaultCellStyle.Format = "#########.##"
                                DataGridView4.Columns.Item(5).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView4.Columns.Item(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView4.Columns.Item(5).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        Else
                            ' With eight columns the fallback writes columns 2 and 4, the same
                            ' pair a five-column grid receives.
                            If ThouSep = False Then
                                DataGridView4.Columns.Item(2).DefaultCellStyle.Format = "#########.##"
                                DataGridView4.Columns.Item(4).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView4.Columns.Item(2).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView4.Columns.Item(4).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        End If
                    Catch ex As Exception

                    End Try
            End Select
        Next
        For Each Col As DataGridViewColumn In DataGridView5.Columns
            ' Calling the method twice with different arguments overwrites the patterns on the
            ' same two columns, since both ThouSep branches write to identical indices.
            Col.SortMode = DataGridViewColumnSortMode.NotSortable
            Select Case DecimalPlaces
                Case 0
                    Try
                        If ThouSep = False Then
                            ' Large values are not cut off: 12345678901 under this pattern shows
                            ' all eleven digits even though only nine # signs appear.
                            DataGridView5.Columns.Item(If(DataGridView5.ColumnCount = 7, 4, If(DataGridView5.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########"
                            DataGridView5.Columns.Item(If(DataGridView5.ColumnCount = 7, 6, If(DataGridView5.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########"
                        Else
                            DataGridView5.Columns.Item(If(DataGridView5.ColumnCount = 7, 4, If(DataGridView5.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###"
                            DataGridView5.Columns.Item(If(DataGridView5.ColumnCount = 7, 6, If(DataGridView5.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###"
                        End If
                    Catch ex As Exception
                    End Try
                Case 1
                    Try
                        If ThouSep = False Then
                            DataGridView5.Columns.Item(If(DataGridView5.ColumnCount = 7, 4, If(DataGridView5.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########.#"
                            DataGridView5.Columns.Item(If(DataGridView5.ColumnCount = 7, 6, If(DataGridView5.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########.#"
                        Else
                            DataGridView5.Columns.Item(If(DataGridView5.ColumnCount = 7, 4, If(DataGridView5.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###.#"
                            DataGridView5.Columns.Item(If(DataGridView5.ColumnCount = 7, 6, If(DataGridView5.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###.#"
                        End If
                    Catch ex As Exception
                    End Try
                Case 2
                    Try
                        If DataGridView5.ColumnCount = 7 Then
                            If ThouSep = False Then
                                DataGridView5.Columns.Item(4).DefaultCellStyle.Format = "#########.##"
                                DataGridView5.Columns.Item(6).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView5.Columns.Item(4).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView5.Columns.Item(6).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        ElseIf DataGridView5.ColumnCount = 6 Then
                            If ThouSep = False Then
                                DataGridView5.Columns.Item(3).DefaultCellStyle.Format = "#########.##"
                                DataGridView5.Columns.Item(5).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView5.Columns.Item(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView5.Columns.Item(5).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        Else
                            ' With three columns, index 2 is written, then index 4 fails and the
                            ' Catch ends this pass. The next column of the loop repeats the same
                            ' partial write and failure.
                            If ThouSep = False Then
                                DataGridView5.Columns.Item(2).DefaultCellStyle.Format = "#########.##"
                                DataGridView5.Columns.Item(4).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView5.Columns.Item(2).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView5.Columns.Item(4).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        End If
                    Catch ex As Exception

                    End Try
            End Select
        Next
        For Each Col As DataGridViewColumn In DataGridView6.Columns
            Col.SortMode = DataGridViewColumnSortMode.NotSortable
            ' A DecimalPlaces of 3 or more selects no Case. This grid then keeps whatever pattern
            ' an earlier call left on its amount columns.
            Select Case DecimalPlaces
                Case 0
                    Try
                        If ThouSep = False Then
                            DataGridView6.Columns.Item(If(DataGridView6.ColumnCount = 7, 4, If(DataGridView6.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########"
                            DataGridView6.Columns.Item(If(DataGridView6.ColumnCount = 7, 6, If(DataGridView6.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########"
                        Else
                            DataGridView6.Columns.Item(If(DataGridView6.ColumnCount = 7, 4, If(DataGridView6.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###"
                            DataGridView6.Columns.Item(If(DataGridView6.ColumnCount = 7, 6, If(DataGridView6.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###"
                        End If
                    Catch ex As Exception
                    End Try
                Case 1
                    Try
                        If ThouSep = False Then
                            DataGridView6.Columns.Item(If(DataGridView6.ColumnCount = 7, 4, If(DataGridView6.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########.#"
                            DataGridView6.Columns.Item(If(DataGridView6.ColumnCount = 7, 6, If(DataGridView6.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########.#"
                        Else
                            ' In this grouped one-decimal pattern, 98765.43 shows as 98,765.4
                            ' under grouping by threes, because the extra digit is removed by
                            ' rounding.
                            DataGridView6.Columns.Item(If(DataGridView6.ColumnCount = 7, 4, If(DataGridView6.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###.#"
                            DataGridView6.Columns.Item(If(DataGridView6.ColumnCount = 7, 6, If(DataGridView6.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###.#"
                        End If
                    Catch ex As Exception
                    End Try
                Case 2
                    Try
                        If DataGridView6.ColumnCount = 7 Then
                            If ThouSep = False Then
                                DataGridView6.Columns.Item(4).DefaultCellStyle.Format = "#########.##"
                                DataGridView6.Columns.Item(6).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView6.Columns.Item(4).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView6.Columns.Item(6).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        ElseIf DataGridView6.ColumnCount = 6 Then
                            If ThouSep = False Then
                                ' With exactly six columns both target indices exist, so this
                                ' branch always completes both writes.
                                DataGridView6.Columns.Item(3).DefaultCellStyle.Format = "#########.##"
                                DataGridView6.Columns.Item(5).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView6.Columns.Item(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView6.Columns.Item(5).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        Else
                            If ThouSep = False Then
                                DataGridView6.Columns.Item(2).DefaultCellStyle.Format = "#########.##"
                                DataGridView6.Columns.Item(4).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView6.Columns.Item(2).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView6.Columns.Item(4).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        End If
                    Catch ex As Exception

                    End Try
            End Select
        Next
        For Each Col As DataGridViewColumn In DataGridView7.Columns
            ' This grid's columns become unsortable whether or not any Case matches, since the
            ' assignment comes before the Select.
            Col.SortMode = DataGridViewColumnSortMode.NotSortable
            Select Case DecimalPlaces
                Case 0
                    Try
                        If ThouSep = False Then
                            ' The plain whole-number pattern shows 1000000 as 1000000; grouping
                            ' only comes from the comma pattern in the Else branch.
                            DataGridView7.Columns.Item(If(DataGridView7.ColumnCount = 7, 4, If(DataGridView7.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########"
                            DataGridView7.Columns.Item(If(DataGridView7.ColumnCount = 7, 6, If(DataGridView7.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########"
                        Else
                            DataGridView7.Columns.Item(If(DataGridView7.ColumnCount = 7, 4, If(DataGridView7.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###"
                            DataGridView7.Columns.Item(If(DataGridView7.ColumnCount = 7, 6, If(DataGridView7.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###"
                        End If
                    Catch ex As Exception
                    End Try
                Case 1
                    Try
                        If ThouSep = False Then
                            DataGridView7.Columns.Item(If(DataGridView7.ColumnCount = 7, 4, If(DataGridView7.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########.#"
                            DataGridView7.Columns.Item(If(DataGridView7.ColumnCount = 7, 6, If(DataGridView7.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########.#"
                        Else
                            DataGridView7.Columns.Item(If(DataGridView7.ColumnCount = 7, 4, If(DataGridView7.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###.#"
                            DataGridView7.Columns.Item(If(DataGridView7.ColumnCount = 7, 6, If(DataGridView7.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###.#"
                        End If
                    Catch ex As Exception
                    End Try
                Case 2
                    Try
                        If DataGridView7.ColumnCount = 7 Then
                            If ThouSep = False Then
                                DataGridView7.Columns.Item(4).DefaultCellStyle.Format = "#########.##"
                                DataGridView7.Columns.Item(6).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView7.Columns.Item(4).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView7.Columns.Item(6).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        ElseIf DataGridView7.ColumnCount = 6 Then
                            If ThouSep = False Then
                                DataGridView7.Columns.Item(3).DefaultCellStyle.Format = "#########.##"
                                DataGridView7.Columns.Item(5).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView7.Columns.Item(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView7.Columns.Item(5).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        Else
                            If ThouSep = False Then
                                ' With five columns, the fallback gives columns 2 and 4 two
                                ' decimals. So 7.5 shows as 7.5, and 7.499 rounds to 7.50 and also
                                ' shows as 7.5.
                                DataGridView7.Columns.Item(2).DefaultCellStyle.Format = "#########.##"
                                DataGridView7.Columns.Item(4).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView7.Columns.Item(2).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView7.Columns.Item(4).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        End If
                    Catch ex As Exception

                    End Try
            End Select
        Next
        For Each Col As DataGridViewColumn In DataGridView8.Columns
            ' Once a column is NotSortable its header keeps no room for a sort glyph, so the
            ' header text can use the full width.
            Col.SortMode = DataGridViewColumnSortMode.NotSortable
            Select Case DecimalPlaces
                Case 0
                    Try
                        If ThouSep = False Then
                            DataGridView8.Columns.Item(If(DataGridView8.ColumnCount = 7, 4, If(DataGridView8.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########"
                            DataGridView8.Columns.Item(If(DataGridView8.ColumnCount = 7, 6, If(DataGridView8.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########"
                        Else
                            DataGridView8.Columns.Item(If(DataGridView8.ColumnCount = 7, 4, If(DataGridView8.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###"
                            DataGridView8.Columns.Item(If(DataGridView8.ColumnCount = 7, 6, If(DataGridView8.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###"
                        End If
                    Catch ex As Exception
                    End Try
                Case 1
                    Try
                        If ThouSep = False Then
                            ' A value with only decimal digits, such as 0.07, rounds to one place
                            ' and shows as .1, because no placeholder forces a leading zero.
                            DataGridView8.Columns.Item(If(DataGridView8.ColumnCount = 7, 4, If(DataGridView8.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########.#"
                            DataGridView8.Columns.Item(If(DataGridView8.ColumnCount = 7, 6, If(DataGridView8.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########.#"
                        Else
                            DataGridView8.Columns.Item(If(DataGridView8.ColumnCount = 7, 4, If(DataGridView8.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###.#"
                            DataGridView8.Columns.Item(If(DataGridView8.ColumnCount = 7, 6, If(DataGridView8.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###.#"
                        End If
                    Catch ex As Exception
                    End Try
                Case 2
                    Try
                        If DataGridView8.ColumnCount = 7 Then
                            If ThouSep = False Then
                                DataGridView8.Columns.Item(4).DefaultCellStyle.Format = "#########.##"
                                DataGridView8.Columns.Item(6).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView8.Columns.Item(4).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView8.Columns.Item(6).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        ElseIf DataGridView8.ColumnCount = 6 Then
                            ' In a six-column grid with ThouSep True, 2500000.5 in column 3 or 5
                            ' shows as 2,500,000.5 under grouping by threes.
                            If ThouSep = False Then
                                DataGridView8.Columns.Item(3).DefaultCellStyle.Format = "#########.##"
                                DataGridView8.Columns.Item(5).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView8.Columns.Item(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView8.Columns.Item(5).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        Else
                            If ThouSep = False Then
                                DataGridView8.Columns.Item(2).DefaultCellStyle.Format = "#########.##"
                                DataGridView8.Columns.Item(4).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView8.Columns.Item(2).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView8.Columns.Item(4).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        End If
                    Catch ex As Exception

                    End Try
            End Select
        Next

        For Each Col As DataGridViewColumn In DataGridView9.Columns
            Col.SortMode = DataGridViewColumnSortMode.NotSortable
            Select Case DecimalPlaces
                Case 0
                    Try
                        If ThouSep = False Then
                            DataGridView9.Columns.Item(If(DataGridView9.ColumnCount = 7, 4, If(DataGridView9.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########"
                            DataGridView9.Columns.Item(If(DataGridView9.ColumnCount = 7, 6, If(DataGridView9.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########"
                        Else
                            DataGridView9.Columns.Item(If(DataGridView9.ColumnCount = 7, 4, If(DataGridView9.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###"
                            DataGridView9.Columns.Item(If(DataGridView9.ColumnCount = 7, 6, If(DataGridView9.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###"
                        End If
                    Catch ex As Exception
                    End Try
                Case 1
                    Try
                        If ThouSep = False Then
                            ' ColumnCount is read afresh by each inline If. Nothing in the loop
                            ' changes the count, so the two reads always agree on the layout.
                            DataGridView9.Columns.Item(If(DataGridView9.ColumnCount = 7, 4, If(DataGridView9.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########.#"
                            DataGridView9.Columns.Item(If(DataGridView9.ColumnCount = 7, 6, If(DataGridView9.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########.#"
                        Else
                            DataGridView9.Columns.Item(If(DataGridView9.ColumnCount = 7, 4, If(DataGridView9.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###.#"
                            DataGridView9.Columns.Item(If(DataGridView9.ColumnCount = 7, 6, If(DataGridView9.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###.#"
                        End If
                    Catch ex As Exception
                    End Try
                Case 2
                    Try
                        If DataGridView9.ColumnCount = 7 Then
                            If ThouSep = False Then
                                DataGridView9.Columns.Item(4).DefaultCellStyle.Format = "#########.##"
                                DataGridView9.Columns.Item(6).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView9.Columns.Item(4).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView9.Columns.Item(6).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        ElseIf DataGridView9.ColumnCount = 6 Then
                            If ThouSep = False Then
                                DataGridView9.Columns.Item(3).DefaultCellStyle.Format = "#########.##"
                                DataGridView9.Columns.Item(5).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView9.Columns.Item(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView9.Columns.Item(5).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        Else
                            ' The fallback also covers nine or more columns: only columns 2 and 4
                            ' are formatted, and columns from 5 upward keep their earlier formats.
                            If ThouSep = False Then
                                DataGridView9.Columns.Item(2).DefaultCellStyle.Format = "#########.##"
                                DataGridView9.Columns.Item(4).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView9.Columns.Item(2).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView9.Columns.Item(4).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        End If
                    Catch ex As Exception

                    End Try
            End Select
        Next
        For Each Col As DataGridViewColumn In DataGridView10.Columns
            ' This is the last grid handled; once its loop finishes, the method returns with no
            ' further work.
            Col.SortMode = DataGridViewColumnSortMode.NotSortable
            Select Case DecimalPlaces
                Case 0
                    Try
                        If ThouSep = False Then
                            ' As with every grid, the pattern reaches only the two computed
                            ' columns, and every other column in this grid keeps any format set
                            ' elsewhere.
                            DataGridView10.Columns.Item(If(DataGridView10.ColumnCount = 7, 4, If(DataGridView10.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########"
                            DataGridView10.Columns.Item(If(DataGridView10.ColumnCount = 7, 6, If(DataGridView10.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########"
                        Else
                            DataGridView10.Columns.Item(If(DataGridView10.ColumnCount = 7, 4, If(DataGridView10.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###"
                            DataGridView10.Columns.Item(If(DataGridView10.ColumnCount = 7, 6, If(DataGridView10.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###"
                        End If
                    Catch ex As Exception
                    End Try
                Case 1
                    Try
                        If ThouSep = False Then
                            DataGridView10.Columns.Item(If(DataGridView10.ColumnCount = 7, 4, If(DataGridView10.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########.#"
                            DataGridView10.Columns.Item(If(DataGridView10.ColumnCount = 7, 6, If(DataGridView10.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########.#"
                        Else
                            DataGridView10.Columns.Item(If(DataGridView10.ColumnCount = 7, 4, If(DataGridView10.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###.#"
                            DataGridView10.Columns.Item(If(DataGridView10.ColumnCount = 7, 6, If(DataGridView10.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###.#"
                        End If
                    Catch ex As Exception
                    End Try
                Case 2
                    Try
                        ' With seven columns, the two-decimal pattern lands on columns 4 and 6,
                        ' the same pair cases 0 and 1 choose for that count through their inline
                        ' index.
                        If DataGridView10.ColumnCount = 7 Then
                            If ThouSep = False Then
                                DataGridView10.Columns.Item(4).DefaultCellStyle.Format = "#########.##"
                                DataGridView10.Columns.Item(6).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView10.Columns.Item(4).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView10.Columns.Item(6).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        ElseIf DataGridView10.ColumnCount = 6 Then
                            If ThouSep = False Then
                                DataGridView10.Columns.Item(3).DefaultCellStyle.Format = "#########.##"
                                DataGridView10.Columns.Item(5).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView10.Columns.Item(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView10.Columns.Item(5).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        Else
                            If ThouSep = False Then
                                DataGridView10.Columns.Item(2).DefaultCellStyle.Format = "#########.##"
                                DataGridView10.Columns.Item(4).DefaultCellStyle.Format = "#########.##"
                            Else
                                ' Under grouping by threes, 1234567.891 shows here as
                                ' 1,234,567.89; under group sizes of 3 then 2, it shows as
                                ' 12,34,567.89.
                                DataGridView10.Columns.Item(2).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView10.Columns.Item(4).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        End If
                    Catch ex As Exception

                    End Try
            End Select
        Next
    End Sub

End Class

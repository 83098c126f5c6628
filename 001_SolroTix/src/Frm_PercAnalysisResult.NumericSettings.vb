' Sets up display for the eleven grids DataGridView1 through DataGridView11. Every column loses
' header sorting, and two value columns per grid get a custom numeric format with 0, 1 or 2
' decimal places, with or without group separators. The grids are handled one after another in
' separate loops that share nothing but the method's two arguments. Each loop picks its two
' columns from that grid's own ColumnCount. Any exception while formatting is caught inside the
' loop for that grid, so the remaining grids are still processed. Columns that do not exist yet
' when the method runs get neither setting, so it must run after the grids have their columns, and
' a later call overwrites the formats of the columns it picks.
Partial Public Class Frm_PercAnalysisResult
    Inherits Form

    ''' <summary>
    ''' DecimalPlaces is compared only with exactly 0, 1 and 2, and ThouSep chooses between the
    ''' plain pattern and the one with commas. Nothing is returned; the only effect is on the grids'
    ''' column objects. If a grid's ColumnCount changes between two calls, the columns picked by the
    ''' first call keep their old format, because nothing here clears a format once it is set.
    ''' </summary>
    Private Sub NumericSettings(DecimalPlaces As Single, ThouSep As Boolean)
        ' The Select Case sits inside the column loop, so the same two assignments run once per
        ' column, seven times for a seven-column grid, each time writing the same value. A grid
        ' with no columns runs the body zero times and receives no format at all.
        For Each C As DataGridViewColumn In DataGridView1.Columns
            ' With NotSortable, a header click no longer reorders the rows, so they keep the order
            ' they were added in. This runs before the Select Case, so a column whose format line
            ' below throws is already unsortable.
            C.SortMode = DataGridViewColumnSortMode.NotSortable
            ' DecimalPlaces is a Single, so a call with 1.0 matches Case 1. A value such as 1.5, 3
            ' or any negative number matches no case, and the grid then only loses header sorting
            ' while its formats stay as they were.
            Select Case DecimalPlaces
                ' Cases 0 and 1 pick the columns by ColumnCount, as case 2 does, inside a Try.
                ' With fewer than five columns, the out-of-range exception is absorbed and the
                ' later grids are still handled.
                Case 0
                    ' The Try wraps only the two format lines of this case. An index failure ends
                    ' the case for the current column, and the loop moves on to the next column,
                    ' where the same failure repeats and is caught again.
                    Try
                        ' ThouSep = False selects patterns built only from '#' placeholders, so no
                        ' group separator is inserted: 1234567 shows as 1234567.
                        If ThouSep = False Then
                            ' The nested If turns the column count into the first index: 7 gives
                            ' 4, 6 gives 3, and every other count gives 2, so a grid with 5 or 8
                            ' columns formats column 2. ColumnCount counts hidden columns too, so
                            ' hiding a column does not change which index is picked.
                            DataGridView1.Columns(If(DataGridView1.ColumnCount = 7, 4, If(DataGridView1.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########"
                            ' The second index follows the same rule two places further on: 7
                            ' gives 6, 6 gives 5, and other counts give 4. In a grid of three or
                            ' four columns the line above has already formatted column 2 when this
                            ' one throws, so that grid ends up with one formatted column.
                            DataGridView1.Columns(If(DataGridView1.ColumnCount = 7, 6, If(DataGridView1.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########"
                        Else
                            ' Commas between '#' placeholders only switch group separators on. In
                            ' .NET the group widths and the separator character come from the
                            ' current culture, not from where the commas stand, so under en-US
                            ' 1234567 shows as 1,234,567 with this pattern.
                            DataGridView1.Columns(If(DataGridView1.ColumnCount = 7, 4, If(DataGridView1.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###"
                            ' Neither case 0 pattern has a decimal point, so cell values are
                            ' rounded to whole numbers, with 12.6 showing as 13, and integer
                            ' digits beyond the placeholders are still all printed. A value of
                            ' exactly zero shows as an empty cell, because a '#' placeholder
                            ' prints nothing for a leading zero.
                            DataGridView1.Columns(If(DataGridView1.ColumnCount = 7, 6, If(DataGridView1.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###"
                        End If
                    Catch ex As Exception
                    End Try
                ' Case 1 uses the same column choice as case 0 and differs only in the '.#'
                ' ending, which keeps one decimal digit.
                Case 1
                    ' The Catch below is empty and takes every exception type, so the caller
                    ' cannot tell whether a format was applied; the grid simply keeps its previous
                    ' format.
                    Try
                        If ThouSep = False Then
                            ' With '.#' the value is rounded to one decimal: 3.14 shows as 3.1,
                            ' and 0.4 shows as .4 because the '#' before the point prints no
                            ' leading zero. A whole number such as 7 shows as 7 with no point,
                            ' because the decimal separator is dropped when no digit follows it.
                            DataGridView1.Columns(If(DataGridView1.ColumnCount = 7, 4, If(DataGridView1.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########.#"
                            ' The second column gets the same one-decimal pattern. The decimal
                            ' separator character comes from the current culture, so under a
                            ' culture that writes decimals with a comma, 3.14 shows as 3,1.
                            DataGridView1.Columns(If(DataGridView1.ColumnCount = 7, 6, If(DataGridView1.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########.#"
                        Else
                            ' Under en-US, 12345.67 shows as 12,345.7 with this pattern: a grouped
                            ' integer part and one rounded decimal.
                            DataGridView1.Columns(If(DataGridView1.ColumnCount = 7, 4, If(DataGridView1.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###.#"
                            ' In every branch both chosen columns get the same pattern, so the two
                            ' columns of one grid never differ in decimals after a single call.
                            DataGridView1.Columns(If(DataGridView1.ColumnCount = 7, 6, If(DataGridView1.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###.#"
                        End If
                    Catch ex As Exception
                    End Try
                ' Like cases 0 and 1, this branch chooses the columns by ColumnCount. Seven
                ' columns format 4 and 6, six columns format 3 and 5, and any other count formats
                ' 2 and 4.
                Case 2
                    ' Case 2 spells out the column choice as an If chain instead of the inline If
                    ' of cases 0 and 1. The two must stay in step: if a count were mapped
                    ' differently here, the columns formatted would depend on the decimal setting
                    ' as well as on the layout.
                    Try
                        If DataGridView1.ColumnCount = 7 Then
                            If ThouSep = False Then
                                ' '.##' rounds to at most two decimals and prints no trailing
                                ' zeros: 3.14159 shows as 3.14, 2.5 as 2.5 and 4 as 4.
                                DataGridView1.Columns(4).DefaultCellStyle.Format = "#########.##"
                                ' Column 6 is the last index of a seven-column grid, since indices
                                ' run from 0 to 6.
                                DataGridView1.Columns(6).DefaultCellStyle.Format = "#########.##"
                            Else
                                ' Under en-US, 1234.5 shows as 1,234.5 and 9876543.219 as
                                ' 9,876,543.22.
                                DataGridView1.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView1.Columns(6).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        ElseIf DataGridView1.ColumnCount = 6 Then
                            If ThouSep = False Then
                                ' In the six-column layout, columns 2 and 4 are not touched and
                                ' keep whatever format they had.
                                DataGridView1.Columns(3).DefaultCellStyle.Format = "#########.##"
                                ' Column 5 is the last index of a six-column grid, which matches
                                ' the second index that cases 0 and 1 compute for six columns.
                                DataGridView1.Columns(5).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView1.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView1.Columns(5).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        Else
                            ' This branch takes every count except 6 and 7, so grids of five,
                            ' eight or nine columns all format columns 2 and 4. With fewer than
                            ' three columns the first line already throws and no column is
                            ' formatted.
                            If ThouSep = False Then
                                DataGridView1.Columns(2).DefaultCellStyle.Format = "#########.##"
                                ' Cells inherit the Format set on their column's DefaultCellStyle.
                                ' A Format in a cell's own Style or in a row style takes
                                ' precedence, so such cells keep their own look.
                                DataGridView1.Columns(4).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView1.Columns(2).DefaultCellStyle.Format = "##,##,##,###.##"
                                ' DefaultCellStyle.Format only affects values of a type that
                                ' accepts a format string, such as Double or Decimal. A cell that
                                ' holds the text of a number shows that text unchanged.
                                DataGridView1.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        End If
                    Catch ex As Exception

                    End Try
            End Select
        Next

        ' DataGridView2 follows exactly the rules of DataGridView1 above. A change to column
        ' indices, column counts or format strings there has to be repeated here and in the nine
        ' loops below.
        For Each C As DataGridViewColumn In DataGridView2.Columns
            ' NotSortable also lets the grid use column selection modes, which a DataGridView
            ' refuses while any column is left on Automatic sorting.
            C.SortMode = DataGridViewColumnSortMode.NotSortable
            Select Case DecimalPlaces
                Case 0
                    Try
                        If ThouSep = False Then
                            ' This loop reads DataGridView2.ColumnCount, not DataGridView1's, so
                            ' the two grids can format different indices in the same call. For
                            ' example, a seven-column DataGridView2 gets columns 4 and 6 while a
                            ' six-column DataGridView1 gets 3 and 5.
                            DataGridView2.Columns(If(DataGridView2.ColumnCount = 7, 4, If(DataGridView2.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########"
                            DataGridView2.Columns(If(DataGridView2.ColumnCount = 7, 6, If(DataGridView2.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########"
                        Else
                            DataGridView2.Columns(If(DataGridView2.ColumnCount = 7, 4, If(DataGridView2.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###"
                            DataGridView2.Columns(If(DataGridView2.ColumnCount = 7, 6, If(DataGridView2.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###"
                        End If
                    Catch ex As Exception
                    End Try
                Case 1
                    Try
                        If ThouSep = False Then
                            DataGridView2.Columns(If(DataGridView2.ColumnCount = 7, 4, If(DataGridView2.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########.#"
                            DataGridView2.Columns(If(DataGridView2.ColumnCount = 7, 6, If(DataGridView2.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########.#"
                        Else
                            DataGridView2.Columns(If(DataGridView2.ColumnCount = 7, 4, If(DataGridView2.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###.#"
                            DataGridView2.Columns(If(DataGridView2.ColumnCount = 7, 6, If(DataGridView2.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###.#"
                        End If
                    Catch ex As Exception
                    End Try
                Case 2
                    Try
                        ' With seven columns, DecimalPlaces 2 and ThouSep False, this branch sets
                        ' '#########.##' on columns 4 and 6 seven times, once per pass of the
                        ' column loop. Columns 0 to 3 and 5 keep whatever format they had.
                        If DataGridView2.ColumnCount = 7 Then
                            If ThouSep = False Then
                                DataGridView2.Columns(4).DefaultCellStyle.Format = "#########.##"
                                DataGridView2.Columns(6).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView2.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView2.Columns(6).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        ElseIf DataGridView2.ColumnCount = 6 Then
                            If ThouSep = False Then
                                DataGridView2.Columns(3).DefaultCellStyle.Format = "#########.##"
                                DataGridView2.Columns(5).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView2.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView2.Columns(5).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        Else
                            If ThouSep = False Then
                                DataGridView2.Columns(2).DefaultCellStyle.Format = "#########.##"
                                DataGridView2.Columns(4).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView2.Columns(2).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView2.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        End If
                    Catch ex As Exception

                    End Try
            End Select
        Next

        ' If DataGridView3 has no columns, this loop runs zero times, so the grid gets neither a
        ' sort mode nor a format and no exception is raised.
        For Each C As DataGridViewColumn In DataGridView3.Columns
            C.SortMode = DataGridViewColumnSortMode.NotSortable
            Select Case DecimalPlaces
                Case 0
                    Try
                        If ThouSep = False Then
                            ' An eight-column DataGridView3 falls through both comparisons, so
                            ' this expression gives 2 and the next one gives 4, the same pair a
                            ' five-column grid gets.
                            DataGridView3.Columns(If(DataGridView3.ColumnCount = 7, 4, If(DataGridView3.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########"
                            DataGridView3.Columns(If(DataGridView3.ColumnCount = 7, 6, If(DataGridView3.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########"
                        Else
                            DataGridView3.Columns(If(DataGridView3.ColumnCount = 7, 4, If(DataGridView3.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###"
                            DataGridView3.Columns(If(DataGridView3.ColumnCount = 7, 6, If(DataGridView3.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###"
                        End If
                    Catch ex As Exception
                    End Try
                Case 1
                    Try
                        If ThouSep = False Then
                            DataGridView3.Columns(If(DataGridView3.ColumnCount = 7, 4, If(DataGridView3.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########.#"
                            DataGridView3.Columns(If(DataGridView3.ColumnCount = 7, 6, If(DataGridView3.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########.#"
                        Else
                            DataGridView3.Columns(If(DataGridView3.ColumnCount = 7, 4, If(DataGridView3.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###.#"
                            DataGridView3.Columns(If(DataGridView3.ColumnCount = 7, 6, If(DataGridView3.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###.#"
                        End If
                    Catch ex As Exception
                    End Try
                Case 2
                    Try
                        If DataGridView3.ColumnCount = 7 Then
                            If ThouSep = False Then
                                DataGridView3.Columns(4).DefaultCellStyle.Format = "#########.##"
                                DataGridView3.Columns(6).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView3.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView3.Columns(6).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        ElseIf DataGridView3.ColumnCount = 6 Then
                            If ThouSep = False Then
                                ' With six columns and ThouSep False, the loop comes through this
                                ' branch six times with two lines each, and all twelve assignments
                                ' write the same pattern to columns 3 and 5.
                                DataGridView3.Columns(3).DefaultCellStyle.Format = "#########.##"
                                DataGridView3.Columns(5).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView3.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView3.Columns(5).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        Else
                            If ThouSep = False Then
                                DataGridView3.Columns(2).DefaultCellStyle.Format = "#########.##"
                                DataGridView3.Columns(4).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView3.Columns(2).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView3.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        End If
                    Catch ex As Exception

                    End Try
            End Select
        Next

        For Each C As DataGridViewColumn In DataGridView4.Columns
            C.SortMode = DataGridViewColumnSortMode.NotSortable
            Select Case DecimalPlaces
                Case 0
                    Try
                        If ThouSep = False Then
                            ' With DecimalPlaces 0, a value such as 0.4 rounds to zero and then
                            ' shows as an empty cell, because every placeholder in this pattern is
                            ' a '#'.
                            DataGridView4.Columns(If(DataGridView4.ColumnCount = 7, 4, If(DataGridView4.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########"
                            DataGridView4.Columns(If(DataGridView4.ColumnCount = 7, 6, If(DataGridView4.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########"
                        Else
                            ' Negative values keep their sign in front of the grouped digits:
                            ' under en-US, -1234567 shows as -1,234,567.
                            DataGridView4.Columns(If(DataGridView4.ColumnCount = 7, 4, If(DataGridView4.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###"
                            DataGridView4.Columns(If(DataGridView4.ColumnCount = 7, 6, If(DataGridView4.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###"
                        End If
                    Catch ex As Exception
                    End Try
                Case 1
                    Try
                        If ThouSep = False Then
                            DataGridView4.Columns(If(DataGridView4.ColumnCount = 7, 4, If(DataGridView4.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########.#"
                            DataGridView4.Columns(If(DataGridView4.ColumnCount = 7, 6, If(DataGridView4.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########.#"
                        Else
                            DataGridView4.Columns(If(DataGridView4.ColumnCount = 7, 4, If(DataGridView4.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###.#"
                            DataGridView4.Columns(If(DataGridView4.ColumnCount = 7, 6, If(DataGridView4.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###.#"
                        End If
                    Catch ex As Exception
                    End Try
                Case 2
                    Try
                        If DataGridView4.ColumnCount = 7 Then
                            If ThouSep = False Then
                                DataGridView4.Columns(4).DefaultCellStyle.Format = "#########.##"
                                DataGridView4.Columns(6).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView4.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView4.Columns(6).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        ElseIf DataGridView4.ColumnCount = 6 Then
                            If ThouSep = False Then
                                ' With six columns and DecimalPlaces 2, DataGridView4's columns 3
                                ' and 5 show 2.3456 as 2.35 and 10 as 10, with no decimal point.
                                DataGridView4.Columns(3).DefaultCellStyle.Format = "#########.##"
                                DataGridView4.Columns(5).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView4.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView4.Columns(5).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        Else
                            If ThouSep = False Then
                                DataGridView4.Columns(2).DefaultCellStyle.Format = "#########.##"
                                DataGridView4.Columns(4).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView4.Columns(2).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView4.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        End If
                    Catch ex As Exception

                    End Try
            End Select
        Next

        For Each C As DataGridViewColumn In DataGridView5.Columns
            C.SortMode = DataGridViewColumnSortMode.NotSortable
            Select Case DecimalPlaces
                Case 0
                    Try
                        If ThouSep = False Then
                            ' A two-column DataGridView5 sends index 2 to this line, which throws
                            ' on the first line of the case, so neither column is formatted. The
                            ' Catch absorbs the same failure on both passes of the loop.
                            DataGridView5.Columns(If(DataGridView5.ColumnCount = 7, 4, If(DataGridView5.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########"
                            DataGridView5.Columns(If(DataGridView5.ColumnCount = 7, 6, If(DataGridView5.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########"
                        Else
                            ' Integer digits beyond the placeholders are all printed, so under
                            ' en-US 12345678901 shows as 12,345,678,901 even though the pattern
                            ' spells out only nine digits.
                            DataGridView5.Columns(If(DataGridView5.ColumnCount = 7, 4, If(DataGridView5.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###"
                            DataGridView5.Columns(If(DataGridView5.ColumnCount = 7, 6, If(DataGridView5.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###"
                        End If
                    Catch ex As Exception
                    End Try
                Case 1
                    Try
                        If ThouSep = False Then
                            DataGridView5.Columns(If(DataGridView5.ColumnCount = 7, 4, If(DataGridView5.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########.#"
                            DataGridView5.Columns(If(DataGridView5.ColumnCount = 7, 6, If(DataGridView5.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########.#"
                        Else
                            DataGridView5.Columns(If(DataGridView5.ColumnCount = 7, 4, If(DataGridView5.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###.#"
                            DataGridView5.Columns(If(DataGridView5.ColumnCount = 7, 6, If(DataGridView5.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###.#"
                        End If
                    Catch ex As Exception
                    End Try
                Case 2
                    Try
                        If DataGridView5.ColumnCount = 7 Then
                            If ThouSep = False Then
                                DataGridView5.Columns(4).DefaultCellStyle.Format = "#########.##"
                                DataGridView5.Columns(6).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView5.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView5.Columns(6).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        ElseIf DataGridView5.ColumnCount = 6 Then
                            If ThouSep = False Then
                                DataGridView5.Columns(3).DefaultCellStyle.Format = "#########.##"
                                DataGridView5.Columns(5).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView5.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView5.Columns(5).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        Else
                            If ThouSep = False Then
                                ' Cases 0, 1 and 2 all write to the same DefaultCellStyle objects,
                                ' so the last call wins: a call with DecimalPlaces 1 after one
                                ' with 2 leaves these columns at one decimal.
                                DataGridView5.Columns(2).DefaultCellStyle.Format = "#########.##"
                                DataGridView5.Columns(4).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView5.Columns(2).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView5.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        End If
                    Catch ex As Exception

                    End Try
            End Select
        Next

        For Each C As DataGridViewColumn In DataGridView6.Columns
            C.SortMode = DataGridViewColumnSortMode.NotSortable
            ' A second call with a different DecimalPlaces rewrites the same two columns of
            ' DataGridView6, as long as ColumnCount is unchanged. Switching from 2 to 0 replaces
            ' the '.##' patterns with whole-number ones.
            Select Case DecimalPlaces
                Case 0
                    Try
                        If ThouSep = False Then
                            DataGridView6.Columns(If(DataGridView6.ColumnCount = 7, 4, If(DataGridView6.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########"
                            DataGridView6.Columns(If(DataGridView6.ColumnCount = 7, 6, If(DataGridView6.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########"
                        Else
                            DataGridView6.Columns(If(DataGridView6.ColumnCount = 7, 4, If(DataGridView6.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###"
                            DataGridView6.Columns(If(DataGridView6.ColumnCount = 7, 6, If(DataGridView6.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###"
                        End If
                    Catch ex As Exception
                    End Try
                Case 1
                    Try
                        If ThouSep = False Then
                            DataGridView6.Columns(If(DataGridView6.ColumnCount = 7, 4, If(DataGridView6.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########.#"
                            DataGridView6.Columns(If(DataGridView6.ColumnCount = 7, 6, If(DataGridView6.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########.#"
                        Else
                            DataGridView6.Columns(If(DataGridView6.ColumnCount = 7, 4, If(DataGridView6.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###.#"
                            DataGridView6.Columns(If(DataGridView6.ColumnCount = 7, 6, If(DataGridView6.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###.#"
                        End If
                    Catch ex As Exception
                    End Try
                Case 2
                    Try
                        ' Columns(4) and Columns(6) are positions in the Columns collection.
                        ' Dragging a column elsewhere on screen changes its DisplayIndex but not
                        ' this index, so the formatted columns stay with the data, not with a
                        ' screen position.
                        If DataGridView6.ColumnCount = 7 Then
                            If ThouSep = False Then
                                DataGridView6.Columns(4).DefaultCellStyle.Format = "#########.##"
                                DataGridView6.Columns(6).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView6.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView6.Columns(6).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        ElseIf DataGridView6.ColumnCount = 6 Then
                            If ThouSep = False Then
                                DataGridView6.Columns(3).DefaultCellStyle.Format = "#########.##"
                                DataGridView6.Columns(5).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView6.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView6.Columns(5).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        Else
                            If ThouSep = False Then
                                DataGridView6.Columns(2).DefaultCellStyle.Format = "#########.##"
                                DataGridView6.Columns(4).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView6.Columns(2).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView6.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        End If
                    Catch ex As Exception

                    End Try
            End Select
        Next

        For Each C As DataGridViewColumn In DataGridView7.Columns
            C.SortMode = DataGridViewColumnSortMode.NotSortable
            Select Case DecimalPlaces
                Case 0
                    Try
                        If ThouSep = False Then
                            ' Case 0 here and case 2 below reach the same columns for every count,
                            ' so which of DataGridView7's columns get formatted depends only on
                            ' its layout, not on the number of decimals chosen.
                            DataGridView7.Columns(If(DataGridView7.ColumnCount = 7, 4, If(DataGridView7.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########"
                            DataGridView7.Columns(If(DataGridView7.ColumnCount = 7, 6, If(DataGridView7.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########"
                        Else
                            DataGridView7.Columns(If(DataGridView7.ColumnCount = 7, 4, If(DataGridView7.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###"
                            DataGridView7.Columns(If(DataGridView7.ColumnCount = 7, 6, If(DataGridView7.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###"
                        End If
                    Catch ex As Exception
                    End Try
                Case 1
                    Try
                        If ThouSep = False Then
                            DataGridView7.Columns(If(DataGridView7.ColumnCount = 7, 4, If(DataGridView7.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########.#"
                            DataGridView7.Columns(If(DataGridView7.ColumnCount = 7, 6, If(DataGridView7.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########.#"
                        Else
                            DataGridView7.Columns(If(DataGridView7.ColumnCount = 7, 4, If(DataGridView7.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###.#"
                            DataGridView7.Columns(If(DataGridView7.ColumnCount = 7, 6, If(DataGridView7.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###.#"
                        End If
                    Catch ex As Exception
                    End Try
                Case 2
                    Try
                        If DataGridView7.ColumnCount = 7 Then
                            If ThouSep = False Then
                                DataGridView7.Columns(4).DefaultCellStyle.Format = "#########.##"
                                DataGridView7.Columns(6).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView7.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                                ' Under en-US, 1234567.891 shows as 1,234,567.89 with this
                                ' pattern.
                                DataGridView7.Columns(6).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        ElseIf DataGridView7.ColumnCount = 6 Then
                            If ThouSep = False Then
                                DataGridView7.Columns(3).DefaultCellStyle.Format = "#########.##"
                                DataGridView7.Columns(5).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView7.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView7.Columns(5).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        Else
                            If ThouSep = False Then
                                DataGridView7.Columns(2).DefaultCellStyle.Format = "#########.##"
                                DataGridView7.Columns(4).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView7.Columns(2).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView7.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        End If
                    Catch ex As Exception

                    End Try
            End Select
        Next

        For Each C As DataGridViewColumn In DataGridView8.Columns
            C.SortMode = DataGridViewColumnSortMode.NotSortable
            Select Case DecimalPlaces
                Case 0
                    Try
                        If ThouSep = False Then
                            ' With five columns, DataGridView8 takes the fallback indices 2 and 4.
                            ' Five is the only count below six for which both assignments succeed.
                            DataGridView8.Columns(If(DataGridView8.ColumnCount = 7, 4, If(DataGridView8.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########"
                            DataGridView8.Columns(If(DataGridView8.ColumnCount = 7, 6, If(DataGridView8.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########"
                        Else
                            DataGridView8.Columns(If(DataGridView8.ColumnCount = 7, 4, If(DataGridView8.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###"
                            DataGridView8.Columns(If(DataGridView8.ColumnCount = 7, 6, If(DataGridView8.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###"
                        End If
                    Catch ex As Exception
                    End Try
                Case 1
                    Try
                        If ThouSep = False Then
                            DataGridView8.Columns(If(DataGridView8.ColumnCount = 7, 4, If(DataGridView8.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########.#"
                            DataGridView8.Columns(If(DataGridView8.ColumnCount = 7, 6, If(DataGridView8.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########.#"
                        Else
                            DataGridView8.Columns(If(DataGridView8.ColumnCount = 7, 4, If(DataGridView8.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###.#"
                            DataGridView8.Columns(If(DataGridView8.ColumnCount = 7, 6, If(DataGridView8.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###.#"
                        End If
                    Catch ex As Exception
                    End Try
                Case 2
                    Try
                        If DataGridView8.ColumnCount = 7 Then
                            If ThouSep = False Then
                                DataGridView8.Columns(4).DefaultCellStyle.Format = "#########.##"
                                DataGridView8.Columns(6).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView8.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView8.Columns(6).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        ElseIf DataGridView8.ColumnCount = 6 Then
                            If ThouSep = False Then
                                DataGridView8.Columns(3).DefaultCellStyle.Format = "#########.##"
                                ' The nine '#' signs before the point set no maximum width, so
                                ' 1234567890.5 still shows all ten integer digits, as
                                ' 1234567890.5.
                                DataGridView8.Columns(5).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView8.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView8.Columns(5).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        Else
                            If ThouSep = False Then
                                DataGridView8.Columns(2).DefaultCellStyle.Format = "#########.##"
                                DataGridView8.Columns(4).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView8.Columns(2).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView8.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        End If
                    Catch ex As Exception

                    End Try
            End Select
        Next

        For Each C As DataGridViewColumn In DataGridView9.Columns
            C.SortMode = DataGridViewColumnSortMode.NotSortable
            Select Case DecimalPlaces
                Case 0
                    Try
                        If ThouSep = False Then
                            ' Every branch of this case lands on two columns two apart (4 and 6, 3
                            ' and 5, or 2 and 4), so the second formatted column always lies two
                            ' to the right of the first.
                            DataGridView9.Columns(If(DataGridView9.ColumnCount = 7, 4, If(DataGridView9.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########"
                            DataGridView9.Columns(If(DataGridView9.ColumnCount = 7, 6, If(DataGridView9.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########"
                        Else
                            DataGridView9.Columns(If(DataGridView9.ColumnCount = 7, 4, If(DataGridView9.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###"
                            DataGridView9.Columns(If(DataGridView9.ColumnCount = 7, 6, If(DataGridView9.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###"
                        End If
                    Catch ex As Exception
                    End Try
                Case 1
                    Try
                        If ThouSep = False Then
                            DataGridView9.Columns(If(DataGridView9.ColumnCount = 7, 4, If(DataGridView9.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########.#"
                            DataGridView9.Columns(If(DataGridView9.ColumnCount = 7, 6, If(DataGridView9.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########.#"
                        Else
                            DataGridView9.Columns(If(DataGridView9.ColumnCount = 7, 4, If(DataGridView9.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###.#"
                            DataGridView9.Columns(If(DataGridView9.ColumnCount = 7, 6, If(DataGridView9.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###.#"
                        End If
                    Catch ex As Exception
                    End Try
                Case 2
                    Try
                        If DataGridView9.ColumnCount = 7 Then
                            If ThouSep = False Then
                                ' '.##' trims trailing zeros, so 1.50 shows as 1.5 and 2.00 as 2,
                                ' and values in the same column can show different numbers of
                                ' decimals.
                                DataGridView9.Columns(4).DefaultCellStyle.Format = "#########.##"
                                DataGridView9.Columns(6).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView9.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView9.Columns(6).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        ElseIf DataGridView9.ColumnCount = 6 Then
                            If ThouSep = False Then
                                DataGridView9.Columns(3).DefaultCellStyle.Format = "#########.##"
                                DataGridView9.Columns(5).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView9.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView9.Columns(5).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        Else
                            If ThouSep = False Then
                                DataGridView9.Columns(2).DefaultCellStyle.Format = "#########.##"
                                DataGridView9.Columns(4).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView9.Columns(2).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView9.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        End If
                    Catch ex As Exception

                    End Try
            End Select
        Next

        ' DataGridView10 follows the same rules as DataGridView1.
        For Each C As DataGridViewColumn In DataGridView10.Columns
            ' C is the only column this pass makes unsortable. The format lines below ignore C and
            ' address DataGridView10's columns by index, which is why they repeat unchanged on
            ' every pass.
            C.SortMode = DataGridViewColumnSortMode.NotSortable
            Select Case DecimalPlaces
                Case 0
                    Try
                        If ThouSep = False Then
                            DataGridView10.Columns(If(DataGridView10.ColumnCount = 7, 4, If(DataGridView10.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########"
                            DataGridView10.Columns(If(DataGridView10.ColumnCount = 7, 6, If(DataGridView10.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########"
                        Else
                            DataGridView10.Columns(If(DataGridView10.ColumnCount = 7, 4, If(DataGridView10.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###"
                            DataGridView10.Columns(If(DataGridView10.ColumnCount = 7, 6, If(DataGridView10.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###"
                        End If
                    Catch ex As Exception
                    End Try
                Case 1
                    Try
                        If ThouSep = False Then
                            DataGridView10.Columns(If(DataGridView10.ColumnCount = 7, 4, If(DataGridView10.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########.#"
                            DataGridView10.Columns(If(DataGridView10.ColumnCount = 7, 6, If(DataGridView10.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########.#"
                        Else
                            ' The culture in effect at display time supplies both the group and
                            ' decimal characters, so this pattern shows 1234.5 as 1,234.5 under
                            ' en-US and as 1.234,5 under de-DE.
                            DataGridView10.Columns(If(DataGridView10.ColumnCount = 7, 4, If(DataGridView10.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###.#"
                            DataGridView10.Columns(If(DataGridView10.ColumnCount = 7, 6, If(DataGridView10.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###.#"
                        End If
                    Catch ex As Exception
                    End Try
                Case 2
                    Try
                        If DataGridView10.ColumnCount = 7 Then
                            If ThouSep = False Then
                                DataGridView10.Columns(4).DefaultCellStyle.Format = "#########.##"
                                DataGridView10.Columns(6).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView10.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView10.Columns(6).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        ElseIf DataGridView10.ColumnCount = 6 Then
                            If ThouSep = False Then
                                DataGridView10.Columns(3).DefaultCellStyle.Format = "#########.##"
                                DataGridView10.Columns(5).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView10.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView10.Columns(5).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        Else
                            If ThouSep = False Then
                                DataGridView10.Columns(2).DefaultCellStyle.Format = "#########.##"
                                DataGridView10.Columns(4).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView10.Columns(2).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView10.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        End If
                    Catch ex As Exception

                    End Try
            End Select
        Next

        ' DataGridView11 is the last grid and follows the same rules as DataGridView1.
        For Each C As DataGridViewColumn In DataGridView11.Columns
            C.SortMode = DataGridViewColumnSortMode.NotSortable
            Select Case DecimalPlaces
                Case 0
                    Try
                        If ThouSep = False Then
                            ' This is the last loop, so once an exception in DataGridView11 is
                            ' caught the method simply runs to its end, and nothing after it
                            ' checks whether the formatting took effect.
                            DataGridView11.Columns(If(DataGridView11.ColumnCount = 7, 4, If(DataGridView11.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########"
                            DataGridView11.Columns(If(DataGridView11.ColumnCount = 7, 6, If(DataGridView11.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########"
                        Else
                            DataGridView11.Columns(If(DataGridView11.ColumnCount = 7, 4, If(DataGridView11.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###"
                            DataGridView11.Columns(If(DataGridView11.ColumnCount = 7, 6, If(DataGridView11.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###"
                        End If
                    Catch ex As Exception
                    End Try
                Case 1
                    Try
                        If ThouSep = False Then
                            DataGridView11.Columns(If(DataGridView11.ColumnCount = 7, 4, If(DataGridView11.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########.#"
                            DataGridView11.Columns(If(DataGridView11.ColumnCount = 7, 6, If(DataGridView11.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########.#"
                        Else
                            DataGridView11.Columns(If(DataGridView11.ColumnCount = 7, 4, If(DataGridView11.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###.#"
                            DataGridView11.Columns(If(DataGridView11.ColumnCount = 7, 6, If(DataGridView11.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###.#"
                        End If
                    Catch ex As Exception
                    End Try
                Case 2
                    Try
                        If DataGridView11.ColumnCount = 7 Then
                            If ThouSep = False Then
                                DataGridView11.Columns(4).DefaultCellStyle.Format = "#########.##"
                                DataGridView11.Columns(6).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView11.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView11.Columns(6).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        ElseIf DataGridView11.ColumnCount = 6 Then
                            If ThouSep = False Then
                                DataGridView11.Columns(3).DefaultCellStyle.Format = "#########.##"
                                DataGridView11.Columns(5).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView11.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView11.Columns(5).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        Else
                            If ThouSep = False Then
                                DataGridView11.Columns(2).DefaultCellStyle.Format = "#########.##"
                                DataGridView11.Columns(4).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView11.Columns(2).DefaultCellStyle.Format = "##,##,##,###.##"
                                ' After this last assignment all eleven grids have been visited.
                                ' Every existing column is unsortable, and formats are set only
                                ' where DecimalPlaces matched a case and the computed indices
                                ' existed.
                                DataGridView11.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        End If
                    Catch ex As Exception

                    End Try
            End Select
        Next

    End Sub


End Class

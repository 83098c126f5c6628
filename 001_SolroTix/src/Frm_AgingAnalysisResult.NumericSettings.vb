' Sets display rules on the form's ten result grids, DataGridView1 to DataGridView10, in that
' order. In every grid each column is made unsortable. Two columns are then given a .NET custom
' numeric format, built from the number of decimal places (0, 1 or 2) and whether digit grouping
' is wanted. Which two columns get the format depends on that grid's own ColumnCount at the time
' of the call, so the columns must already exist when it runs. The only state changed is each
' column's SortMode and DefaultCellStyle.Format. A later call with other settings therefore
' overwrites the formats it reaches and leaves the rest as they were.
Imports CAATObjects
Imports PRISAREX_PF.clsExcelPivotTableMain
Imports PRISAREX_PF
Imports eCAAT_REST

Partial Public Class Frm_AgingAnalysisResult
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Nothing is returned; the result lives only in the grids' column styles. ThouSep picks
    ''' between a grouped pattern ("##,##,##,###…") and an ungrouped one ("#########…").
    ''' DecimalPlaces picks how many "#" follow the decimal point. DecimalPlaces is a Single, so a
    ''' caller can pass any value, but only exact 0, 1 or 2 lead to a format being written.
    ''' </summary>
    Private Sub NumericSettings(DecimalPlaces As Single, ThouSep As Boolean)

        ' The Select Case sits inside the column loop, so the same two assignments run once per
        ' column. A seven-column grid writes identical formats seven times and ends with the same
        ' result as one write. A grid with zero columns never enters the loop and gets neither
        ' sort changes nor formats.
        For Each column As DataGridViewColumn In DataGridView1.Columns
            ' This comes before the Try, so every column loses header-click sorting even when the
            ' format lookup below throws. Rows then stay in the order they were added or bound.
            column.SortMode = DataGridViewColumnSortMode.NotSortable

            ' Select Case compares the Single by value, so 2.0 matches Case 2. Values such as 1.5,
            ' 3 or -1 match no case, and there is no Case Else, so only the sort mode changes for
            ' them.
            Select Case DecimalPlaces
                ' As in the two-decimal case, the columns follow ColumnCount and a failed
                ' lookup is discarded, so a grid too narrow for them keeps its earlier formats
                ' and every later grid is still processed.
                Case 0
                    ' The caught failure is Columns(index) with an index at or past ColumnCount.
                    ' The assignments run in order, so a partial result is possible. For example,
                    ' with ColumnCount 4 the index-2 column is formatted, then Columns(4) throws
                    ' and the index-4 column is left as it was.
                    Try
                        If ThouSep = True Then
                            ' The nested If maps the width to the first amount column: 7 gives 4,
                            ' 6 gives 3, and every other width gives 2. A five-column grid
                            ' therefore formats index 2, its third column.
                            DataGridView1.Columns(If(DataGridView1.ColumnCount = 7, 4, If(DataGridView1.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###"
                            ' The second target is always two places after the first: 7 gives 6, 6
                            ' gives 5, and anything else gives 4. For widths 7 and 6 this is the
                            ' last column, but for a width of 8 or more it is not.
                            DataGridView1.Columns(If(DataGridView1.ColumnCount = 7, 6, If(DataGridView1.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###"
                        Else
                            ' With no group separator and no decimal point, the value is rounded
                            ' to a whole number and printed with no grouping. For example,
                            ' 1234567.8 shows as "1234568". More than nine integer digits are
                            ' still printed in full, because extra "#" placeholders on the left do
                            ' not cap the length.
                            DataGridView1.Columns(If(DataGridView1.ColumnCount = 7, 4, If(DataGridView1.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########"
                            DataGridView1.Columns(If(DataGridView1.ColumnCount = 7, 6, If(DataGridView1.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########"


                        End If
                    Catch ex As Exception
                    End Try
                Case 1
                    Try
                        If ThouSep = True Then
                            ' The commas only switch grouping on. Group sizes and separator
                            ' characters come from the culture the grid formats with, not from
                            ' where the commas stand. Under a culture with three-digit groups,
                            ' 1234567.56 shows as "1,234,567.6", not "12,34,567.6".
                            DataGridView1.Columns(If(DataGridView1.ColumnCount = 7, 4, If(DataGridView1.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###.#"
                            DataGridView1.Columns(If(DataGridView1.ColumnCount = 7, 6, If(DataGridView1.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###.#"


                        Else
                            ' One optional decimal digit rounds to tenths. For example, 1234.56
                            ' shows as "1234.6". A whole value like 1234.0 shows as "1234", with
                            ' no trailing ".0", because "#" never prints a non-significant zero.
                            DataGridView1.Columns(If(DataGridView1.ColumnCount = 7, 4, If(DataGridView1.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########.#"
                            DataGridView1.Columns(If(DataGridView1.ColumnCount = 7, 6, If(DataGridView1.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########.#"

                        End If
                    Catch ex As Exception
                    End Try
                Case 2
                    ' The If/ElseIf chain below reaches the same column pairs as the inline If
                    ' expressions of the 0 and 1 cases. A change to one column rule has to be made
                    ' in both styles to keep them in step.
                    Try

                        ' The column positions depend on ColumnCount, as in the 0 and 1
                        ' decimal cases. A seven-column grid formats indices 4 and 6, a
                        ' six-column grid formats 3 and 5, and any other width formats 2 and
                        ' 4.
                        ' Indices are zero-based, so Columns(4) is the fifth column.
                        If DataGridView1.ColumnCount = 7 Then
                            If ThouSep = True Then
                                ' Two optional decimals round to hundredths. Under a culture with
                                ' three-digit groups, 9876543.214 shows as "9,876,543.21", and
                                ' -1234.5 shows as "-1,234.5". With a single-section format,
                                ' negatives get a leading minus sign and the trailing zero of .50
                                ' is not shown.
                                DataGridView1.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView1.Columns(6).DefaultCellStyle.Format = "##,##,##,###.##"
                            Else
                                ' Without grouping, the same 9876543.214 shows as "9876543.21".
                                ' Because only "#" placeholders are used, 0.25 shows as ".25" with
                                ' no leading zero, and an exact zero shows as an empty cell.
                                DataGridView1.Columns(4).DefaultCellStyle.Format = "#########.##"
                                DataGridView1.Columns(6).DefaultCellStyle.Format = "#########.##"


                            End If

                        ElseIf DataGridView1.ColumnCount = 6 Then

                            ' In a six-column grid, indices 3 and 5 are the fourth and the last
                            ' column. Neither index can fail here, so this branch never reaches
                            ' the Catch.
                            If ThouSep = True Then
                                DataGridView1.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView1.Columns(5).DefaultCellStyle.Format = "##,##,##,###.##"
                            Else
                                DataGridView1.Columns(3).DefaultCellStyle.Format = "#########.##"
                                DataGridView1.Columns(5).DefaultCellStyle.Format = "#########.##"


                            End If
                        Else
                            ' Every width other than 6 or 7 lands here, including 5, 8 and wider.
                            ' With 5 columns both indices exist. With 3 or 4 columns only index 2
                            ' is set before Columns(4) throws. With 2 or fewer columns nothing is
                            ' set.
                            If ThouSep = True Then
                                DataGridView1.Columns(2).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView1.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"

                            Else
                                ' This is the only branch of Case 2 that can throw. The assignment
                                ' order means the index-2 format is already in place when the
                                ' index-4 lookup fails.
                                DataGridView1.Columns(2).DefaultCellStyle.Format = "#########.##"
                                DataGridView1.Columns(4).DefaultCellStyle.Format = "#########.##"

                            End If

                        End If

                    Catch ex As Exception

                    End Try

            End Select

        Next
        ' DataGridView2 follows the same rules as DataGridView1: sorting off on every column,
        ' and amount columns chosen by ColumnCount and formatted by decimal places.
        For Each column As DataGridViewColumn In DataGridView2.Columns
            ' As in the first grid, the sort mode is set on every column before any format work. A
            ' grid whose format lookup fails still ends up fully unsortable.
            column.SortMode = DataGridViewColumnSortMode.NotSortable

            ' The decision is made again for this grid alone. DataGridView2 can have a different
            ' ColumnCount from DataGridView1 and so get a different pair of formatted columns in
            ' the same call.
            Select Case DecimalPlaces
                Case 0
                    Try
                        If ThouSep = True Then
                            ' Trace for a six-column grid: the first If gives 3 and the second
                            ' gives 5. With grouping and no decimals, a cell holding 250000 in
                            ' either column shows as "250,000" under a culture with three-digit
                            ' groups.
                            DataGridView2.Columns(If(DataGridView2.ColumnCount = 7, 4, If(DataGridView2.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###"
                            DataGridView2.Columns(If(DataGridView2.ColumnCount = 7, 6, If(DataGridView2.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###"
                        Else
                            DataGridView2.Columns(If(DataGridView2.ColumnCount = 7, 4, If(DataGridView2.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########"
                            DataGridView2.Columns(If(DataGridView2.ColumnCount = 7, 6, If(DataGridView2.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########"


                        End If
                    Catch ex As Exception
                    End Try
                ' The one-decimal case picks the same columns by ColumnCount as the
                ' two-decimal case.
                Case 1
                    Try
                        If ThouSep = True Then
                            ' Trace for a five-column grid: both inline If expressions fall to
                            ' their last choice, giving indices 2 and 4. With one decimal and
                            ' grouping, 1500.04 shows as "1,500" because the tenths digit rounds
                            ' to zero and is dropped.
                            DataGridView2.Columns(If(DataGridView2.ColumnCount = 7, 4, If(DataGridView2.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###.#"
                            DataGridView2.Columns(If(DataGridView2.ColumnCount = 7, 6, If(DataGridView2.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###.#"


                        Else
                            DataGridView2.Columns(If(DataGridView2.ColumnCount = 7, 4, If(DataGridView2.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########.#"
                            DataGridView2.Columns(If(DataGridView2.ColumnCount = 7, 6, If(DataGridView2.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########.#"

                        End If
                    Catch ex As Exception
                    End Try
                ' Exceptions here are discarded, as in the 0 and 1 cases just above.
                Case 2
                    Try
                        ' For DecimalPlaces 2 and a seven-column grid, indices 4 and 6 are the
                        ' fifth and seventh columns. Those are the same cells the 0 and 1 cases
                        ' would format.
                        If DataGridView2.ColumnCount = 7 Then
                            If ThouSep = True Then
                                DataGridView2.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView2.Columns(6).DefaultCellStyle.Format = "##,##,##,###.##"
                            Else
                                DataGridView2.Columns(4).DefaultCellStyle.Format = "#########.##"
                                DataGridView2.Columns(6).DefaultCellStyle.Format = "#########.##"


                            End If

                        ElseIf DataGridView2.ColumnCount = 6 Then

                            If ThouSep = True Then
                                ' Grouped two-decimal format on the six-column layout. A value of
                                ' 0.07 shows as ".07", since no "#" before the point forces a
                                ' leading zero.
                                DataGridView2.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView2.Columns(5).DefaultCellStyle.Format = "##,##,##,###.##"
                            Else
                                DataGridView2.Columns(3).DefaultCellStyle.Format = "#########.##"
                                DataGridView2.Columns(5).DefaultCellStyle.Format = "#########.##"


                            End If
                        Else
                            If ThouSep = True Then
                                ' For widths other than 6 or 7, indices 2 and 4 are used. An
                                ' eight-column grid formats its third and fifth columns and leaves
                                ' the last three as they were.
                                DataGridView2.Columns(2).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView2.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"

                            Else
                                DataGridView2.Columns(2).DefaultCellStyle.Format = "#########.##"
                                DataGridView2.Columns(4).DefaultCellStyle.Format = "#########.##"

                            End If

                        End If

                    Catch ex As Exception

                    End Try

            End Select

        Next
        ' DataGridView3 follows the same rules. In every case a grid too narrow for the
        ' chosen columns keeps its earlier formats.
        For Each column As DataGridViewColumn In DataGridView3.Columns
            ' Sorting is switched off column by column. A column added to DataGridView3 after this
            ' call keeps its own SortMode until the method runs again.
            column.SortMode = DataGridViewColumnSortMode.NotSortable

            Select Case DecimalPlaces
                Case 0
                    Try
                        If ThouSep = True Then
                            ' A grid with exactly two columns reaches Columns(2) here, which
                            ' throws at once. Neither column gets a format, but both were already
                            ' made unsortable above.
                            DataGridView3.Columns(If(DataGridView3.ColumnCount = 7, 4, If(DataGridView3.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###"
                            DataGridView3.Columns(If(DataGridView3.ColumnCount = 7, 6, If(DataGridView3.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###"
                        Else
                            DataGridView3.Columns(If(DataGridView3.ColumnCount = 7, 4, If(DataGridView3.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########"
                            DataGridView3.Columns(If(DataGridView3.ColumnCount = 7, 6, If(DataGridView3.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########"


                        End If
                    Catch ex As Exception
                    End Try
                Case 1
                    Try
                        If ThouSep = True Then
                            ' Because the assignments repeat for every column in the loop, a
                            ' narrow grid throws once per column. Each of those exceptions is
                            ' caught inside that pass, so the loop still reaches every column.
                            DataGridView3.Columns(If(DataGridView3.ColumnCount = 7, 4, If(DataGridView3.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###.#"
                            DataGridView3.Columns(If(DataGridView3.ColumnCount = 7, 6, If(DataGridView3.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###.#"


                        Else
                            DataGridView3.Columns(If(DataGridView3.ColumnCount = 7, 4, If(DataGridView3.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########.#"
                            DataGridView3.Columns(If(DataGridView3.ColumnCount = 7, 6, If(DataGridView3.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########.#"

                        End If
                    Catch ex As Exception
                    End Try
                Case 2
                    Try
                        ' In Case 2 the width is tested once per pass with If/ElseIf. The outcome
                        ' matches the inline If choices of the 0 and 1 cases for every
                        ' ColumnCount.
                        If DataGridView3.ColumnCount = 7 Then
                            If ThouSep = True Then
                                DataGridView3.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView3.Columns(6).DefaultCellStyle.Format = "##,##,##,###.##"
                            Else
                                DataGridView3.Columns(4).DefaultCellStyle.Format = "#########.##"
                                DataGridView3.Columns(6).DefaultCellStyle.Format = "#########.##"


                            End If

                        ElseIf DataGridView3.ColumnCount = 6 Then

                            If ThouSep = True Then
                                DataGridView3.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView3.Columns(5).DefaultCellStyle.Format = "##,##,##,###.##"
                            Else
                                DataGridView3.Columns(3).DefaultCellStyle.Format = "#########.##"
                                DataGridView3.Columns(5).DefaultCellStyle.Format = "#########.##"


                            End If
                        Else
                            If ThouSep = True Then
                                ' For a four-column DataGridView3 with grouping, index 2 gets
                                ' "##,##,##,###.##". The next line's Columns(4) lookup then fails
                                ' and is discarded, so index 3, the last column, keeps whatever
                                ' format it had.
                                DataGridView3.Columns(2).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView3.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"

                            Else
                                DataGridView3.Columns(2).DefaultCellStyle.Format = "#########.##"
                                DataGridView3.Columns(4).DefaultCellStyle.Format = "#########.##"

                            End If

                        End If

                    Catch ex As Exception

                    End Try

            End Select

        Next
        ' DataGridView4 follows the same rules. A failed lookup in any case is discarded, so
        ' grids 5 to 10 are still formatted.
        For Each column As DataGridViewColumn In DataGridView4.Columns
            ' DataGridView4 is handled by the same loop pattern. The format each of its columns
            ' ends with depends only on this call's arguments and this grid's width.
            column.SortMode = DataGridViewColumnSortMode.NotSortable

            Select Case DecimalPlaces
                Case 0
                    Try
                        If ThouSep = True Then
                            ' Integer grouped format on whichever pair the width selects. A value
                            ' of 999.6 rounds to "1,000" under a culture with three-digit groups,
                            ' since no decimal placeholder is present.
                            DataGridView4.Columns(If(DataGridView4.ColumnCount = 7, 4, If(DataGridView4.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###"
                            DataGridView4.Columns(If(DataGridView4.ColumnCount = 7, 6, If(DataGridView4.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###"
                        Else
                            DataGridView4.Columns(If(DataGridView4.ColumnCount = 7, 4, If(DataGridView4.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########"
                            DataGridView4.Columns(If(DataGridView4.ColumnCount = 7, 6, If(DataGridView4.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########"


                        End If
                    Catch ex As Exception
                    End Try
                Case 1
                    Try
                        If ThouSep = True Then
                            DataGridView4.Columns(If(DataGridView4.ColumnCount = 7, 4, If(DataGridView4.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###.#"
                            DataGridView4.Columns(If(DataGridView4.ColumnCount = 7, 6, If(DataGridView4.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###.#"


                        Else
                            DataGridView4.Columns(If(DataGridView4.ColumnCount = 7, 4, If(DataGridView4.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########.#"
                            DataGridView4.Columns(If(DataGridView4.ColumnCount = 7, 6, If(DataGridView4.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########.#"

                        End If
                    Catch ex As Exception
                    End Try
                Case 2
                    Try
                        If DataGridView4.ColumnCount = 7 Then
                            If ThouSep = True Then
                                ' Seven-column layout with grouping. A value of -0.004 rounds to
                                ' zero at two decimals; how the sign of a rounded-away value is
                                ' shown can differ between runtime versions, so it is not relied
                                ' on here.
                                DataGridView4.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView4.Columns(6).DefaultCellStyle.Format = "##,##,##,###.##"
                            Else
                                DataGridView4.Columns(4).DefaultCellStyle.Format = "#########.##"
                                DataGridView4.Columns(6).DefaultCellStyle.Format = "#########.##"


                            End If

                        ElseIf DataGridView4.ColumnCount = 6 Then

                            If ThouSep = True Then
                                DataGridView4.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView4.Columns(5).DefaultCellStyle.Format = "##,##,##,###.##"
                            Else
                                DataGridView4.Columns(3).DefaultCellStyle.Format = "#########.##"
                                DataGridView4.Columns(5).DefaultCellStyle.Format = "#########.##"


                            End If
                        Else
                            If ThouSep = True Then
                                ' Fallback pair for DataGridView4. Formats set by an earlier call
                                ' on a column outside indices 2 and 4 are not cleared when the
                                ' grid's width changes between calls.
                                DataGridView4.Columns(2).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView4.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"

                            Else
                                DataGridView4.Columns(2).DefaultCellStyle.Format = "#########.##"
                                DataGridView4.Columns(4).DefaultCellStyle.Format = "#########.##"

                            End If

                        End If

                    Catch ex As Exception

                    End Try

            End Select

        Next
        ' DataGridView5 gets the same treatment. A grid that is empty of columns at call time is
        ' skipped entirely, so its formats must be applied by a later call once columns exist.
        For Each column As DataGridViewColumn In DataGridView5.Columns
            column.SortMode = DataGridViewColumnSortMode.NotSortable

            Select Case DecimalPlaces
                Case 0
                    Try
                        If ThouSep = True Then
                            ' With ThouSep True and no decimals, both selected columns of
                            ' DataGridView5 show whole numbers with culture grouping. For example,
                            ' 1234567 shows as "1,234,567", and 0 shows as an empty cell.
                            DataGridView5.Columns(If(DataGridView5.ColumnCount = 7, 4, If(DataGridView5.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###"
                            DataGridView5.Columns(If(DataGridView5.ColumnCount = 7, 6, If(DataGridView5.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###"
                        Else
                            DataGridView5.Columns(If(DataGridView5.ColumnCount = 7, 4, If(DataGridView5.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########"
                            DataGridView5.Columns(If(DataGridView5.ColumnCount = 7, 6, If(DataGridView5.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########"


                        End If
                    Catch ex As Exception
                    End Try
                Case 1
                    Try
                        If ThouSep = True Then
                            DataGridView5.Columns(If(DataGridView5.ColumnCount = 7, 4, If(DataGridView5.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###.#"
                            ' One-decimal grouped format for DataGridView5. The value 12.34 shows
                            ' as "12.3", and 12.0 shows as "12" without a decimal point.
                            DataGridView5.Columns(If(DataGridView5.ColumnCount = 7, 6, If(DataGridView5.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###.#"


                        Else
                            DataGridView5.Columns(If(DataGridView5.ColumnCount = 7, 4, If(DataGridView5.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########.#"
                            DataGridView5.Columns(If(DataGridView5.ColumnCount = 7, 6, If(DataGridView5.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########.#"

                        End If
                    Catch ex As Exception
                    End Try
                Case 2
                    Try
                        ' Case 2 for DataGridView5 picks its pair from this grid's width only. The
                        ' If/ElseIf order matters little here because the three width tests cannot
                        ' overlap.
                        If DataGridView5.ColumnCount = 7 Then
                            If ThouSep = True Then
                                DataGridView5.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView5.Columns(6).DefaultCellStyle.Format = "##,##,##,###.##"
                            Else
                                DataGridView5.Columns(4).DefaultCellStyle.Format = "#########.##"
                                DataGridView5.Columns(6).DefaultCellStyle.Format = "#########.##"


                            End If

                        ElseIf DataGridView5.ColumnCount = 6 Then

                            If ThouSep = True Then
                                DataGridView5.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView5.Columns(5).DefaultCellStyle.Format = "##,##,##,###.##"
                            Else
                                DataGridView5.Columns(3).DefaultCellStyle.Format = "#########.##"
                                DataGridView5.Columns(5).DefaultCellStyle.Format = "#########.##"


                            End If
                        Else
                            If ThouSep = True Then
                                ' With five columns both lookups succeed, so the third and fifth
                                ' columns of DataGridView5 both get the grouped two-decimal
                                ' format.
                                DataGridView5.Columns(2).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView5.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"

                            Else
                                DataGridView5.Columns(2).DefaultCellStyle.Format = "#########.##"
                                DataGridView5.Columns(4).DefaultCellStyle.Format = "#########.##"

                            End If

                        End If

                    Catch ex As Exception

                    End Try

            End Select

        Next
        ' DataGridView6 follows the same rules, with the column positions chosen by
        ' ColumnCount.
        For Each column As DataGridViewColumn In DataGridView6.Columns
            ' DataGridView6 repeats the same steps. Calling the method a second time with
            ' DecimalPlaces 1 after an earlier call with 2 replaces the ".##" formats with ".#"
            ' ones on the same columns.
            column.SortMode = DataGridViewColumnSortMode.NotSortable

            Select Case DecimalPlaces
                Case 0
                    Try
                        If ThouSep = True Then
                            ' Worked width 7 with grouping: indices 4 and 6 get "##,##,##,###". A
                            ' cell holding 45000.75 then shows as "45,001".
                            DataGridView6.Columns(If(DataGridView6.ColumnCount = 7, 4, If(DataGridView6.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###"
                            DataGridView6.Columns(If(DataGridView6.ColumnCount = 7, 6, If(DataGridView6.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###"
                        Else
                            DataGridView6.Columns(If(DataGridView6.ColumnCount = 7, 4, If(DataGridView6.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########"
                            DataGridView6.Columns(If(DataGridView6.ColumnCount = 7, 6, If(DataGridView6.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########"


                        End If
                    Catch ex As Exception
                    End Try
                Case 1
                    Try
                        If ThouSep = True Then
                            ' The grouped pattern with one decimal for DataGridView6. Under a
                            ' culture whose decimal separator is a comma and whose group separator
                            ' is a dot, 1234.56 shows as "1.234,6", because the pattern's "," and
                            ' "." map to the culture's symbols.
                            DataGridView6.Columns(If(DataGridView6.ColumnCount = 7, 4, If(DataGridView6.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###.#"
                            DataGridView6.Columns(If(DataGridView6.ColumnCount = 7, 6, If(DataGridView6.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###.#"


                        Else
                            DataGridView6.Columns(If(DataGridView6.ColumnCount = 7, 4, If(DataGridView6.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########.#"
                            DataGridView6.Columns(If(DataGridView6.ColumnCount = 7, 6, If(DataGridView6.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########.#"

                        End If
                    Catch ex As Exception
                    End Try
                Case 2
                    Try
                        If DataGridView6.ColumnCount = 7 Then
                            If ThouSep = True Then
                                DataGridView6.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView6.Columns(6).DefaultCellStyle.Format = "##,##,##,###.##"
                            Else
                                DataGridView6.Columns(4).DefaultCellStyle.Format = "#########.##"
                                DataGridView6.Columns(6).DefaultCellStyle.Format = "#########.##"


                            End If

                        ElseIf DataGridView6.ColumnCount = 6 Then

                            ' Six-column layout for DataGridView6 with grouping, on indices 3 and
                            ' 5. Both indices exist, so this branch completes without reaching the
                            ' Catch.
                            If ThouSep = True Then
                                DataGridView6.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView6.Columns(5).DefaultCellStyle.Format = "##,##,##,###.##"
                            Else
                                DataGridView6.Columns(3).DefaultCellStyle.Format = "#########.##"
                                DataGridView6.Columns(5).DefaultCellStyle.Format = "#########.##"


                            End If
                        Else
                            If ThouSep = True Then
                                DataGridView6.Columns(2).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView6.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"

                            Else
                                DataGridView6.Columns(2).DefaultCellStyle.Format = "#########.##"
                                DataGridView6.Columns(4).DefaultCellStyle.Format = "#########.##"

                            End If

                        End If

                    Catch ex As Exception

                    End Try

            End Select

        Next
        ' DataGridView7 gets the same sort and format steps, independently of the grids before it.
        For Each column As DataGridViewColumn In DataGridView7.Columns
            column.SortMode = DataGridViewColumnSortMode.NotSortable

            ' A DecimalPlaces value of 3 matches no case here either. The two amount columns keep
            ' the format left by any earlier call, for example "#########.##" from a call with 2,
            ' while sorting is still switched off.
            Select Case DecimalPlaces
                Case 0
                    Try
                        If ThouSep = True Then
                            DataGridView7.Columns(If(DataGridView7.ColumnCount = 7, 4, If(DataGridView7.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###"
                            DataGridView7.Columns(If(DataGridView7.ColumnCount = 7, 6, If(DataGridView7.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###"
                        Else
                            DataGridView7.Columns(If(DataGridView7.ColumnCount = 7, 4, If(DataGridView7.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########"
                            DataGridView7.Columns(If(DataGridView7.ColumnCount = 7, 6, If(DataGridView7.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########"


                        End If
                    Catch ex As Exception
                    End Try
                Case 1
                    Try
                        If ThouSep = True Then
                            ' Grouped one-decimal format for DataGridView7. A value of 1000000.05
                            ' rounds its tenths to zero and shows as "1,000,000".
                            DataGridView7.Columns(If(DataGridView7.ColumnCount = 7, 4, If(DataGridView7.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###.#"
                            DataGridView7.Columns(If(DataGridView7.ColumnCount = 7, 6, If(DataGridView7.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###.#"


                        Else
                            DataGridView7.Columns(If(DataGridView7.ColumnCount = 7, 4, If(DataGridView7.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########.#"
                            DataGridView7.Columns(If(DataGridView7.ColumnCount = 7, 6, If(DataGridView7.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########.#"

                        End If
                    Catch ex As Exception
                    End Try
                Case 2
                    Try
                        If DataGridView7.ColumnCount = 7 Then
                            If ThouSep = True Then
                                ' Seven-column grouped two-decimal format on indices 4 and 6 of
                                ' DataGridView7. A value of 5.5 shows as "5.5", not "5.50", since
                                ' the second "#" drops the trailing zero.
                                DataGridView7.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView7.Columns(6).DefaultCellStyle.Format = "##,##,##,###.##"
                            Else
                                DataGridView7.Columns(4).DefaultCellStyle.Format = "#########.##"
                                DataGridView7.Columns(6).DefaultCellStyle.Format = "#########.##"


                            End If

                        ElseIf DataGridView7.ColumnCount = 6 Then

                            If ThouSep = True Then
                                DataGridView7.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView7.Columns(5).DefaultCellStyle.Format = "##,##,##,###.##"
                            Else
                                DataGridView7.Columns(3).DefaultCellStyle.Format = "#########.##"
                                DataGridView7.Columns(5).DefaultCellStyle.Format = "#########.##"


                            End If
                        Else
                            If ThouSep = True Then
                                DataGridView7.Columns(2).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView7.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"

                            Else
                                DataGridView7.Columns(2).DefaultCellStyle.Format = "#########.##"
                                DataGridView7.Columns(4).DefaultCellStyle.Format = "#########.##"

                            End If

                        End If

                    Catch ex As Exception

                    End Try

            End Select

        Next
        ' DataGridView8 follows the same pattern; its result depends only on its own ColumnCount
        ' and the two arguments.
        For Each column As DataGridViewColumn In DataGridView8.Columns
            column.SortMode = DataGridViewColumnSortMode.NotSortable

            Select Case DecimalPlaces
                Case 0
                    Try
                        If ThouSep = True Then
                            ' Integer grouped format for DataGridView8. A negative value such as
                            ' -98765.4 shows as "-98,765", with the minus sign placed before the
                            ' grouped digits.
                            DataGridView8.Columns(If(DataGridView8.ColumnCount = 7, 4, If(DataGridView8.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###"
                            DataGridView8.Columns(If(DataGridView8.ColumnCount = 7, 6, If(DataGridView8.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###"
                        Else
                            DataGridView8.Columns(If(DataGridView8.ColumnCount = 7, 4, If(DataGridView8.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########"
                            DataGridView8.Columns(If(DataGridView8.ColumnCount = 7, 6, If(DataGridView8.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########"


                        End If
                    Catch ex As Exception
                    End Try
                Case 1
                    Try
                        If ThouSep = True Then
                            ' One decimal with grouping for DataGridView8. Under three-digit
                            ' grouping, a value of 123456789012.34 exceeds the nine "#" digits
                            ' shown in the pattern and still prints in full as
                            ' "123,456,789,012.3".
                            DataGridView8.Columns(If(DataGridView8.ColumnCount = 7, 4, If(DataGridView8.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###.#"
                            DataGridView8.Columns(If(DataGridView8.ColumnCount = 7, 6, If(DataGridView8.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###.#"


                        Else
                            DataGridView8.Columns(If(DataGridView8.ColumnCount = 7, 4, If(DataGridView8.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########.#"
                            DataGridView8.Columns(If(DataGridView8.ColumnCount = 7, 6, If(DataGridView8.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########.#"

                        End If
                    Catch ex As Exception
                    End Try
                Case 2
                    Try
                        If DataGridView8.ColumnCount = 7 Then
                            If ThouSep = True Then
                                ' Seven-column DataGridView8 with two grouped decimals on its
                                ' fifth and seventh columns. The other five columns keep their
                                ' existing formats.
                                DataGridView8.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView8.Columns(6).DefaultCellStyle.Format = "##,##,##,###.##"
                            Else
                                DataGridView8.Columns(4).DefaultCellStyle.Format = "#########.##"
                                DataGridView8.Columns(6).DefaultCellStyle.Format = "#########.##"


                            End If

                        ElseIf DataGridView8.ColumnCount = 6 Then

                            If ThouSep = True Then
                                DataGridView8.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView8.Columns(5).DefaultCellStyle.Format = "##,##,##,###.##"
                            Else
                                DataGridView8.Columns(3).DefaultCellStyle.Format = "#########.##"
                                DataGridView8.Columns(5).DefaultCellStyle.Format = "#########.##"


                            End If
                        Else
                            If ThouSep = True Then
                                DataGridView8.Columns(2).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView8.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"

                            Else
                                DataGridView8.Columns(2).DefaultCellStyle.Format = "#########.##"
                                DataGridView8.Columns(4).DefaultCellStyle.Format = "#########.##"

                            End If

                        End If

                    Catch ex As Exception

                    End Try

            End Select

        Next
        ' DataGridView9 gets the same handling.
        For Each column As DataGridViewColumn In DataGridView9.Columns
            column.SortMode = DataGridViewColumnSortMode.NotSortable

            Select Case DecimalPlaces
                Case 0
                    Try
                        If ThouSep = True Then
                            DataGridView9.Columns(If(DataGridView9.ColumnCount = 7, 4, If(DataGridView9.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###"
                            ' Trace for a DataGridView9 of width 3: the inline If gives index 2,
                            ' which exists, and then index 4, which does not. Index 2 therefore
                            ' gets the integer format, and the failure on the second line is
                            ' discarded.
                            DataGridView9.Columns(If(DataGridView9.ColumnCount = 7, 6, If(DataGridView9.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###"
                        Else
                            DataGridView9.Columns(If(DataGridView9.ColumnCount = 7, 4, If(DataGridView9.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########"
                            DataGridView9.Columns(If(DataGridView9.ColumnCount = 7, 6, If(DataGridView9.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########"


                        End If
                    Catch ex As Exception
                    End Try
                Case 1
                    Try
                        If ThouSep = True Then
                            DataGridView9.Columns(If(DataGridView9.ColumnCount = 7, 4, If(DataGridView9.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###.#"
                            DataGridView9.Columns(If(DataGridView9.ColumnCount = 7, 6, If(DataGridView9.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###.#"


                        Else
                            DataGridView9.Columns(If(DataGridView9.ColumnCount = 7, 4, If(DataGridView9.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########.#"
                            DataGridView9.Columns(If(DataGridView9.ColumnCount = 7, 6, If(DataGridView9.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########.#"

                        End If
                    Catch ex As Exception
                    End Try
                Case 2
                    Try
                        ' Case 2 for DataGridView9 tests the width once. Widths 6 and 7 can never
                        ' throw; any other width relies on the surrounding Catch when it has fewer
                        ' than five columns.
                        If DataGridView9.ColumnCount = 7 Then
                            If ThouSep = True Then
                                DataGridView9.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView9.Columns(6).DefaultCellStyle.Format = "##,##,##,###.##"
                            Else
                                DataGridView9.Columns(4).DefaultCellStyle.Format = "#########.##"
                                DataGridView9.Columns(6).DefaultCellStyle.Format = "#########.##"


                            End If

                        ElseIf DataGridView9.ColumnCount = 6 Then

                            If ThouSep = True Then
                                DataGridView9.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView9.Columns(5).DefaultCellStyle.Format = "##,##,##,###.##"
                            Else
                                DataGridView9.Columns(3).DefaultCellStyle.Format = "#########.##"
                                DataGridView9.Columns(5).DefaultCellStyle.Format = "#########.##"


                            End If
                        Else
                            ' Fallback pair for DataGridView9 with grouping. In a nine-column grid
                            ' the last four columns are untouched by this method apart from their
                            ' sort mode.
                            If ThouSep = True Then
                                DataGridView9.Columns(2).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView9.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"

                            Else
                                DataGridView9.Columns(2).DefaultCellStyle.Format = "#########.##"
                                DataGridView9.Columns(4).DefaultCellStyle.Format = "#########.##"

                            End If

                        End If

                    Catch ex As Exception

                    End Try

            End Select

        Next
        ' DataGridView10 is the last grid processed. Once its loop ends the method returns, and no
        ' caller-visible result beyond the column styles is produced.
        For Each column As DataGridViewColumn In DataGridView10.Columns
            column.SortMode = DataGridViewColumnSortMode.NotSortable

            Select Case DecimalPlaces
                Case 0
                    Try
                        If ThouSep = True Then
                            ' Same width rule for DataGridView10: 7 gives 4, 6 gives 3, and any
                            ' other width gives 2 for the first grouped integer column.
                            DataGridView10.Columns(If(DataGridView10.ColumnCount = 7, 4, If(DataGridView10.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###"
                            DataGridView10.Columns(If(DataGridView10.ColumnCount = 7, 6, If(DataGridView10.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###"
                        Else
                            DataGridView10.Columns(If(DataGridView10.ColumnCount = 7, 4, If(DataGridView10.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########"
                            DataGridView10.Columns(If(DataGridView10.ColumnCount = 7, 6, If(DataGridView10.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########"


                        End If
                    Catch ex As Exception
                    End Try
                Case 1
                    Try
                        If ThouSep = True Then
                            DataGridView10.Columns(If(DataGridView10.ColumnCount = 7, 4, If(DataGridView10.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###.#"
                            ' One-decimal grouped format for DataGridView10's second amount
                            ' column, at index 6, 5 or 4 by width. For example, 0.96 shows as "1"
                            ' because rounding to tenths reaches 1.0 and the trailing zero is
                            ' dropped.
                            DataGridView10.Columns(If(DataGridView10.ColumnCount = 7, 6, If(DataGridView10.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###.#"


                        Else
                            DataGridView10.Columns(If(DataGridView10.ColumnCount = 7, 4, If(DataGridView10.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########.#"
                            DataGridView10.Columns(If(DataGridView10.ColumnCount = 7, 6, If(DataGridView10.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########.#"

                        End If
                    Catch ex As Exception
                    End Try
                Case 2
                    Try
                        ' Two-decimal case for the final grid. As in the earlier grids, an
                        ' exception from any lookup here is discarded and the method still returns
                        ' normally.
                        If DataGridView10.ColumnCount = 7 Then
                            If ThouSep = True Then
                                DataGridView10.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView10.Columns(6).DefaultCellStyle.Format = "##,##,##,###.##"
                            Else
                                DataGridView10.Columns(4).DefaultCellStyle.Format = "#########.##"
                                DataGridView10.Columns(6).DefaultCellStyle.Format = "#########.##"


                            End If

                        ElseIf DataGridView10.ColumnCount = 6 Then

                            If ThouSep = True Then
                                DataGridView10.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView10.Columns(5).DefaultCellStyle.Format = "##,##,##,###.##"
                            Else
                                DataGridView10.Columns(3).DefaultCellStyle.Format = "#########.##"
                                DataGridView10.Columns(5).DefaultCellStyle.Format = "#########.##"


                            End If
                        Else
                            If ThouSep = True Then
                                ' Fallback pair for DataGridView10 with grouping. For ColumnCount
                                ' 5, 1234567.891 in the third and fifth columns shows as
                                ' "1,234,567.89" under a culture with three-digit groups.
                                DataGridView10.Columns(2).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView10.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"

                            Else
                                DataGridView10.Columns(2).DefaultCellStyle.Format = "#########.##"
                                DataGridView10.Columns(4).DefaultCellStyle.Format = "#########.##"

                            End If

                        End If

                    Catch ex As Exception

                    End Try

            End Select

        Next

    End Sub

End Class

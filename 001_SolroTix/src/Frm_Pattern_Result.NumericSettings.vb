' Sets how numbers are shown in ten grids on the form and turns off header-click sorting on them.
' NumericSettings handles DataGridView1 to DataGridView10 one after another, each in its own loop
' over that grid's columns. For each column it sets SortMode. It then writes a custom numeric
' pattern onto two columns, chosen by the grid's column count. DecimalPlaces chooses zero, one or
' two fractional digits, and ThouSep chooses whether digit grouping appears. The grids share no
' state, so the order of the ten blocks does not change the outcome. Only SortMode and
' DefaultCellStyle.Format are written; cell values are left as they are.
Partial Public Class Frm_Pattern_Result
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns nothing; it only changes the columns of the ten grids. DecimalPlaces is a Single
    ''' compared with the whole numbers 0, 1 and 2, so a value of 2.0 picks the two-digit patterns.
    ''' A value such as 3 or 1.5 matches no case: formats stay as they were and only sorting is
    ''' switched off. Within the case that matches, ThouSep chooses between the plain pattern and
    ''' the grouped one.
    ''' </summary>
    Private Sub NumericSettings(ByVal DecimalPlaces As Single, ByVal ThouSep As Boolean)

        ' The Select Case sits inside the column loop, so both format writes run once per column.
        ' A seven-column grid writes columns 4 and 6 seven times and ends in the same state as
        ' after one pass. A grid with no columns skips the body: it gets no SortMode change and no
        ' format. Writing to DefaultCellStyle does not add or remove columns, so the For Each
        ' enumeration is not disturbed.
        For Each DCM As DataGridViewColumn In DataGridView1.Columns
            ' Set on each column, formatted or not, so clicking any header of this grid no longer
            ' reorders its rows. It runs before the Try, so it still takes effect when the format
            ' writes below throw.
            DCM.SortMode = DataGridViewColumnSortMode.NotSortable

            ' The match uses the exact Single value. A computed value such as 1.9999 is not
            ' rounded to 2, so it matches nothing and no format is written.
            Select Case DecimalPlaces
                ' Formats are only ever set, never cleared, so a column that an earlier call
                ' formatted keeps its pattern when a later call targets other columns.
                Case 0
                    ' Both writes below share this Try, so if the first throws, the second is
                    ' skipped. The empty Catch lets the loop go on to the next column, which
                    ' repeats the same writes and fails the same way.
                    Try

                        ' With ThouSep False the pattern holds only # placeholders. No leading
                        ' zeros are added, and integer digits beyond nine are still printed. Any
                        ' fraction is rounded away: 1234.56 shows as 1235 and 1234567890 as
                        ' 1234567890. An exact zero formats to an empty cell, because no
                        ' placeholder is required to show a digit.
                        If Not ThouSep Then
                            ' Cases 0 and 1 pick the columns by column count, as case 2 does. A grid
                            ' with fewer than five columns throws ArgumentOutOfRangeException, which
                            ' the Catch discards, and the grids after it are still handled.
                            DataGridView1.Columns(If(DataGridView1.ColumnCount = 7, 4, If(DataGridView1.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########"
                            ' In all three layouts the second target is two columns to the right
                            ' of the first. Seven columns give 4 and 6, six give 3 and 5, and any
                            ' other count gives 2 and 4. An eight-column grid therefore gets the
                            ' last pair, columns 2 and 4.
                            DataGridView1.Columns(If(DataGridView1.ColumnCount = 7, 6, If(DataGridView1.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########"
                        Else
                            ' In a .NET custom format, a comma between digit placeholders turns
                            ' grouping on, but the group sizes come from the culture, not from
                            ' where the commas sit in the pattern. So 1234567 shows as 1,234,567
                            ' under a culture with three-digit groups, and as 12,34,567 only under
                            ' a culture whose group sizes are 3 then 2.
                            DataGridView1.Columns(If(DataGridView1.ColumnCount = 7, 4, If(DataGridView1.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###"
                            ' The second target column gets the same grouped string. The two
                            ' target columns end up with matching patterns unless this second
                            ' index is past the last column.
                            DataGridView1.Columns(If(DataGridView1.ColumnCount = 7, 6, If(DataGridView1.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###"
                        End If
                    Catch ex As Exception
                    End Try

                ' One fractional digit, rounded: 1234.56 shows as 1234.6. The fractional place is
                ' a # rather than a 0, so when a value rounds to a whole number the decimal point
                ' is dropped. For example, 1234.04 shows as 1234, and values in one column need
                ' not line up on the separator.
                Case 1
                    Try
                        If Not ThouSep Then
                            ' The point in the pattern stands for the culture's decimal separator.
                            ' Under a culture that uses a comma, 1234.56 appears as 1234,6.
                            DataGridView1.Columns(If(DataGridView1.ColumnCount = 7, 4, If(DataGridView1.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########.#"
                            DataGridView1.Columns(If(DataGridView1.ColumnCount = 7, 6, If(DataGridView1.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########.#"
                        Else
                            ' Grouping and one decimal digit together: under three-digit grouping
                            ' with a point separator, 1234567.89 becomes 1,234,567.9.
                            DataGridView1.Columns(If(DataGridView1.ColumnCount = 7, 4, If(DataGridView1.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###.#"
                            DataGridView1.Columns(If(DataGridView1.ColumnCount = 7, 6, If(DataGridView1.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###.#"
                        End If
                    Catch ex As Exception
                    End Try
                ' Like cases 0 and 1, case 2 chooses the amount columns by column count.
                Case 2
                    ' This Try covers the whole If ladder below. An index past the last column in
                    ' any branch ends this grid's case 2 writes for the current column, and the
                    ' loop carries on.
                    Try
                        ' The mapping here matches the inline If expressions of cases 0 and 1. A
                        ' layout change has to be made in both forms to keep all three cases on
                        ' the same columns.
                        If DataGridView1.ColumnCount = 7 Then
                            If Not ThouSep Then
                                ' Up to two fractional digits, rounded, and trailing zeros are not
                                ' added. So 1234.567 shows as 1234.57, 12.5 as 12.5 and 12 as 12,
                                ' and one column can show a mix of decimal lengths.
                                DataGridView1.Columns(4).DefaultCellStyle.Format = "#########.##"
                                DataGridView1.Columns(6).DefaultCellStyle.Format = "#########.##"
                            Else
                                ' Grouped two-decimal pattern: where the culture groups by three,
                                ' 9876543.21 displays as 9,876,543.21.
                                DataGridView1.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView1.Columns(6).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        ElseIf DataGridView1.ColumnCount = 6 Then
                            If Not ThouSep Then
                                ' In the six-column layout each target sits one place to the left
                                ' of the seven-column layout, so indices 3 and 5 here match 4 and
                                ' 6 above.
                                DataGridView1.Columns(3).DefaultCellStyle.Format = "#########.##"
                                DataGridView1.Columns(5).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView1.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView1.Columns(5).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If

                        Else
                            ' Reached by every column count except 6 and 7. With three or four
                            ' columns, column 2 gets its pattern and then the write to column 4
                            ' throws, leaving only one of the two formatted. With two or fewer
                            ' columns the first write throws and neither column is formatted.
                            If Not ThouSep Then
                                DataGridView1.Columns(2).DefaultCellStyle.Format = "#########.##"
                                DataGridView1.Columns(4).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView1.Columns(2).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView1.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        End If

                    Catch ex As Exception

                    End Try

            End Select

        Next

        '----------------------------------------------------------

        For Each DCM As DataGridViewColumn In DataGridView2.Columns
            ' DataGridView2 gets the same handling as the first grid but reads its own
            ' ColumnCount. A six-column DataGridView2 has columns 3 and 5 formatted even when
            ' DataGridView1 has seven columns and got 4 and 6.
            DCM.SortMode = DataGridViewColumnSortMode.NotSortable

            ' The same DecimalPlaces and ThouSep apply to all ten grids, so every column formatted
            ' in one call gets the same number of decimals and the same grouping choice.
            Select Case DecimalPlaces
                Case 0
                    Try

                        If Not ThouSep Then
                            ' Nine # placeholders set no width. Longer values still show every
                            ' digit and shorter ones are not padded, so the format alone does not
                            ' line the numbers up.
                            DataGridView2.Columns(If(DataGridView2.ColumnCount = 7, 4, If(DataGridView2.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########"
                            DataGridView2.Columns(If(DataGridView2.ColumnCount = 7, 6, If(DataGridView2.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########"
                        Else
                            ' Separators appear only once a group is complete: 1000 shows as 1,000
                            ' while 999 stays 999.
                            DataGridView2.Columns(If(DataGridView2.ColumnCount = 7, 4, If(DataGridView2.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###"
                            DataGridView2.Columns(If(DataGridView2.ColumnCount = 7, 6, If(DataGridView2.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###"
                        End If
                    Catch ex As Exception
                    End Try

                Case 1
                    Try
                        If Not ThouSep Then
                            ' Negative values keep a leading minus sign and are rounded the same
                            ' way, so -1234.56 shows as -1234.6.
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
                        ' Each If test reads ColumnCount again. Nothing in these branches adds or
                        ' removes columns, so every test sees the same count.
                        If DataGridView2.ColumnCount = 7 Then
                            If Not ThouSep Then

                                DataGridView2.Columns(4).DefaultCellStyle.Format = "#########.##"
                                DataGridView2.Columns(6).DefaultCellStyle.Format = "#########.##"
                            Else

                                ' Under three-digit grouping, 1000.5 is shown as 1,000.5 here; the
                                ' second fractional place appears only when the value has one.
                                DataGridView2.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView2.Columns(6).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        ElseIf DataGridView2.ColumnCount = 6 Then
                            If Not ThouSep Then

                                DataGridView2.Columns(3).DefaultCellStyle.Format = "#########.##"
                                DataGridView2.Columns(5).DefaultCellStyle.Format = "#########.##"
                            Else

                                DataGridView2.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView2.Columns(5).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If

                        Else
                            If Not ThouSep Then

                                ' The fallback pair is the same as in cases 0 and 1, so a
                                ' five-column grid gets columns 2 and 4 whichever DecimalPlaces is
                                ' passed.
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

        '----------------------------------------------------------
        For Each DCM As DataGridViewColumn In DataGridView3.Columns
            ' Sorting is switched off here even when DecimalPlaces matches no case. A call with an
            ' unsupported decimal count still disables header sorting on each column of all ten
            ' grids.
            DCM.SortMode = DataGridViewColumnSortMode.NotSortable

            Select Case DecimalPlaces
                Case 0
                    Try

                        If Not ThouSep Then
                            ' With the plain pattern, a value of 0.4 rounds to zero and shows as a
                            ' blank cell, as an exact zero does.
                            DataGridView3.Columns(If(DataGridView3.ColumnCount = 7, 4, If(DataGridView3.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########"
                            DataGridView3.Columns(If(DataGridView3.ColumnCount = 7, 6, If(DataGridView3.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########"
                        Else
                            ' The grouped pattern has no zero placeholder either, so values that
                            ' round to zero are blank here as well.
                            DataGridView3.Columns(If(DataGridView3.ColumnCount = 7, 4, If(DataGridView3.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###"
                            DataGridView3.Columns(If(DataGridView3.ColumnCount = 7, 6, If(DataGridView3.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###"
                        End If
                    Catch ex As Exception
                    End Try

                Case 1
                    Try
                        If Not ThouSep Then
                            ' With one optional fractional place, 0.04 rounds to nothing and the
                            ' cell is blank. 0.06 rounds up and shows as .1, with no digit before
                            ' the point.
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
                        ' For a seven-column DataGridView3 this branch runs once per column, seven
                        ' times in all, each time writing columns 4 and 6.
                        If DataGridView3.ColumnCount = 7 Then
                            If Not ThouSep Then

                                DataGridView3.Columns(4).DefaultCellStyle.Format = "#########.##"
                                DataGridView3.Columns(6).DefaultCellStyle.Format = "#########.##"
                            Else

                                DataGridView3.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView3.Columns(6).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        ElseIf DataGridView3.ColumnCount = 6 Then
                            If Not ThouSep Then

                                DataGridView3.Columns(3).DefaultCellStyle.Format = "#########.##"
                                DataGridView3.Columns(5).DefaultCellStyle.Format = "#########.##"
                            Else

                                DataGridView3.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView3.Columns(5).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If

                        Else
                            If Not ThouSep Then

                                ' These two writes come in order, so the earlier index is
                                ' formatted before the later one can fail on a short grid.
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

        '----------------------------------------------------------
        For Each DCM As DataGridViewColumn In DataGridView4.Columns
            ' Separator characters come from the cell style's FormatProvider, which by default
            ' follows the current culture when the grid paints. Changing culture later changes how
            ' these patterns render without calling the method again.
            DCM.SortMode = DataGridViewColumnSortMode.NotSortable

            Select Case DecimalPlaces
                Case 0
                    Try

                        If Not ThouSep Then
                            ' The inline If expressions are evaluated again on every pass of the
                            ' loop. The index they produce stays the same across passes because
                            ' the column count does not change inside the loop.
                            DataGridView4.Columns(If(DataGridView4.ColumnCount = 7, 4, If(DataGridView4.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########"
                            DataGridView4.Columns(If(DataGridView4.ColumnCount = 7, 6, If(DataGridView4.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########"
                        Else
                            DataGridView4.Columns(If(DataGridView4.ColumnCount = 7, 4, If(DataGridView4.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###"
                            DataGridView4.Columns(If(DataGridView4.ColumnCount = 7, 6, If(DataGridView4.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###"
                        End If
                    Catch ex As Exception
                    End Try

                Case 1
                    Try
                        If Not ThouSep Then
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
                        ' DataGridView4 takes the same three layouts. A grid that has exactly six
                        ' columns at the time of the call uses indices 3 and 5 even if more
                        ' columns are added afterwards.
                        If DataGridView4.ColumnCount = 7 Then
                            If Not ThouSep Then

                                DataGridView4.Columns(4).DefaultCellStyle.Format = "#########.##"
                                DataGridView4.Columns(6).DefaultCellStyle.Format = "#########.##"
                            Else

                                DataGridView4.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView4.Columns(6).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        ElseIf DataGridView4.ColumnCount = 6 Then
                            If Not ThouSep Then

                                DataGridView4.Columns(3).DefaultCellStyle.Format = "#########.##"
                                DataGridView4.Columns(5).DefaultCellStyle.Format = "#########.##"
                            Else

                                DataGridView4.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView4.Columns(5).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If

                        Else
                            If Not ThouSep Then

                                ' Two-decimal plain pattern on the fallback pair: 0.005 rounds to
                                ' .01, with no leading zero before the point.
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

        '----------------------------------------------------------
        For Each DCM As DataGridViewColumn In DataGridView5.Columns
            ' A pattern only changes how numeric cell values are shown. Values that arrive as
            ' strings are displayed unchanged, so these writes have a visible effect only where
            ' the column holds numbers.
            DCM.SortMode = DataGridViewColumnSortMode.NotSortable

            Select Case DecimalPlaces
                Case 0
                    Try

                        If Not ThouSep Then
                            ' For an integer value the plain pattern simply prints its digits, so
                            ' 42 shows as 42 and 0 shows as a blank cell.
                            DataGridView5.Columns(If(DataGridView5.ColumnCount = 7, 4, If(DataGridView5.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########"
                            DataGridView5.Columns(If(DataGridView5.ColumnCount = 7, 6, If(DataGridView5.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########"
                        Else
                            DataGridView5.Columns(If(DataGridView5.ColumnCount = 7, 4, If(DataGridView5.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###"
                            DataGridView5.Columns(If(DataGridView5.ColumnCount = 7, 6, If(DataGridView5.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###"
                        End If
                    Catch ex As Exception
                    End Try

                Case 1
                    Try
                        If Not ThouSep Then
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
                        ' Case 2 for DataGridView5 uses the same three branches; the column
                        ' indices are fixed per branch and do not depend on ThouSep.
                        If DataGridView5.ColumnCount = 7 Then
                            If Not ThouSep Then

                                DataGridView5.Columns(4).DefaultCellStyle.Format = "#########.##"
                                DataGridView5.Columns(6).DefaultCellStyle.Format = "#########.##"
                            Else

                                DataGridView5.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView5.Columns(6).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        ElseIf DataGridView5.ColumnCount = 6 Then
                            If Not ThouSep Then

                                DataGridView5.Columns(3).DefaultCellStyle.Format = "#########.##"
                                DataGridView5.Columns(5).DefaultCellStyle.Format = "#########.##"
                            Else

                                DataGridView5.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView5.Columns(5).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If

                        Else
                            If Not ThouSep Then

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

        '----------------------------------------------------------
        For Each DCM As DataGridViewColumn In DataGridView6.Columns
            ' A Format set on a row's or cell's own style takes precedence over a column's
            ' DefaultCellStyle. These patterns show only where no such style sets its own Format.
            DCM.SortMode = DataGridViewColumnSortMode.NotSortable

            Select Case DecimalPlaces
                Case 0
                    Try

                        If Not ThouSep Then
                            ' A later call with a different DecimalPlaces overwrites this value on
                            ' the same columns. For example, 1234.5 shown as 1234.5 under case 1
                            ' becomes 1235 under case 0.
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
                        If Not ThouSep Then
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
                        ' As in the other grids, each branch writes its two indices in ascending
                        ' order.
                        If DataGridView6.ColumnCount = 7 Then
                            If Not ThouSep Then

                                DataGridView6.Columns(4).DefaultCellStyle.Format = "#########.##"
                                DataGridView6.Columns(6).DefaultCellStyle.Format = "#########.##"
                            Else

                                DataGridView6.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView6.Columns(6).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        ElseIf DataGridView6.ColumnCount = 6 Then
                            If Not ThouSep Then

                                DataGridView6.Columns(3).DefaultCellStyle.Format = "#########.##"
                                DataGridView6.Columns(5).DefaultCellStyle.Format = "#########.##"
                            Else

                                DataGridView6.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView6.Columns(5).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If

                        Else
                            If Not ThouSep Then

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

        '----------------------------------------------------------
        For Each DCM As DataGridViewColumn In DataGridView7.Columns
            ' For a seven-column grid this loop does seven SortMode writes and fourteen format
            ' writes. Only the first pass changes anything; the rest write the same values again.
            DCM.SortMode = DataGridViewColumnSortMode.NotSortable

            Select Case DecimalPlaces
                Case 0
                    Try

                        If Not ThouSep Then
                            ' Rounding keeps the integer part growing as needed: 999999999.6
                            ' becomes 1000000000, one digit more than the nine placeholders.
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
                        If Not ThouSep Then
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
                            If Not ThouSep Then

                                DataGridView7.Columns(4).DefaultCellStyle.Format = "#########.##"
                                DataGridView7.Columns(6).DefaultCellStyle.Format = "#########.##"
                            Else

                                DataGridView7.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView7.Columns(6).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        ElseIf DataGridView7.ColumnCount = 6 Then
                            If Not ThouSep Then

                                DataGridView7.Columns(3).DefaultCellStyle.Format = "#########.##"
                                DataGridView7.Columns(5).DefaultCellStyle.Format = "#########.##"
                            Else

                                DataGridView7.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView7.Columns(5).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If

                        Else
                            If Not ThouSep Then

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

        '----------------------------------------------------------
        For Each DCM As DataGridViewColumn In DataGridView8.Columns
            ' A second call with only ThouSep changed swaps the pattern on the same two columns,
            ' because the index choice never reads ThouSep.
            DCM.SortMode = DataGridViewColumnSortMode.NotSortable

            Select Case DecimalPlaces
                Case 0
                    Try

                        If Not ThouSep Then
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
                        If Not ThouSep Then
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
                            If Not ThouSep Then

                                ' For DataGridView8 with seven columns, 0.999 rounds to 1 and
                                ' shows as 1, without a decimal point, since both fractional
                                ' places are optional.
                                DataGridView8.Columns(4).DefaultCellStyle.Format = "#########.##"
                                DataGridView8.Columns(6).DefaultCellStyle.Format = "#########.##"
                            Else

                                DataGridView8.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView8.Columns(6).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        ElseIf DataGridView8.ColumnCount = 6 Then
                            If Not ThouSep Then

                                DataGridView8.Columns(3).DefaultCellStyle.Format = "#########.##"
                                DataGridView8.Columns(5).DefaultCellStyle.Format = "#########.##"
                            Else

                                DataGridView8.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView8.Columns(5).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If

                        Else
                            If Not ThouSep Then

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

        '----------------------------------------------------------
        For Each DCM As DataGridViewColumn In DataGridView9.Columns
            ' DataGridView9 is handled on its own column count, so its target pair can differ from
            ' the pairs chosen for the grids before it.
            DCM.SortMode = DataGridViewColumnSortMode.NotSortable

            Select Case DecimalPlaces
                Case 0
                    Try

                        If Not ThouSep Then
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
                        If Not ThouSep Then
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
                        ' Counts of 6 and 7 are tested first; every other count, larger or
                        ' smaller, drops to the final Else.
                        If DataGridView9.ColumnCount = 7 Then
                            If Not ThouSep Then

                                DataGridView9.Columns(4).DefaultCellStyle.Format = "#########.##"
                                DataGridView9.Columns(6).DefaultCellStyle.Format = "#########.##"
                            Else

                                DataGridView9.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView9.Columns(6).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        ElseIf DataGridView9.ColumnCount = 6 Then
                            If Not ThouSep Then

                                DataGridView9.Columns(3).DefaultCellStyle.Format = "#########.##"
                                DataGridView9.Columns(5).DefaultCellStyle.Format = "#########.##"
                            Else

                                DataGridView9.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView9.Columns(5).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If

                        Else
                            If Not ThouSep Then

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

        '----------------------------------------------------------
        For Each DCM As DataGridViewColumn In DataGridView10.Columns
            ' DataGridView10 follows the same rules as DataGridView1.
            DCM.SortMode = DataGridViewColumnSortMode.NotSortable

            ' DecimalPlaces is tested again for each of this grid's columns. The outcome does not
            ' change during the loop because the parameter is never reassigned in the method.
            Select Case DecimalPlaces
                Case 0
                    Try

                        If Not ThouSep Then
                            ' An exception here from a short DataGridView10 is swallowed like the
                            ' others, and the method then returns normally without reporting which
                            ' grids were only partly formatted.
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
                        If Not ThouSep Then
                            DataGridView10.Columns(If(DataGridView10.ColumnCount = 7, 4, If(DataGridView10.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########.#"
                            DataGridView10.Columns(If(DataGridView10.ColumnCount = 7, 6, If(DataGridView10.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########.#"
                        Else
                            DataGridView10.Columns(If(DataGridView10.ColumnCount = 7, 4, If(DataGridView10.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###.#"
                            DataGridView10.Columns(If(DataGridView10.ColumnCount = 7, 6, If(DataGridView10.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###.#"
                        End If
                    Catch ex As Exception
                    End Try
                Case 2
                    Try
                        ' For a seven-column DataGridView10 the two-decimal patterns land on
                        ' columns 4 and 6, the same pair that cases 0 and 1 would pick.
                        If DataGridView10.ColumnCount = 7 Then
                            If Not ThouSep Then

                                DataGridView10.Columns(4).DefaultCellStyle.Format = "#########.##"
                                DataGridView10.Columns(6).DefaultCellStyle.Format = "#########.##"
                            Else

                                DataGridView10.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView10.Columns(6).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        ElseIf DataGridView10.ColumnCount = 6 Then
                            If Not ThouSep Then

                                DataGridView10.Columns(3).DefaultCellStyle.Format = "#########.##"
                                DataGridView10.Columns(5).DefaultCellStyle.Format = "#########.##"
                            Else

                                DataGridView10.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView10.Columns(5).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If

                        Else
                            If Not ThouSep Then

                                ' This is the last format write of the method. Nothing after it
                                ' refreshes or resizes the grids, so the new patterns appear the
                                ' next time the grids paint their cells.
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

    End Sub

End Class

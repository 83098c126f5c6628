' Sets how ten result grids on the form display: every column of each grid loses header-click
' sorting, and two amount columns per grid get a number format with zero, one or two decimal
' places, with or without digit grouping. The grids are handled one after another in separate
' loops that share only the two arguments, so a narrow or empty grid does not stop the next one
' from being set up. The amount columns are found by ColumnCount alone, so the method has to run
' after the grids have their columns. A later call overwrites the formats an earlier one set. A
' DecimalPlaces value other than 0, 1 or 2 changes only the sort mode and leaves any earlier
' format in place.
Partial Class Frm_Analysis_Pattern_Result
    Inherits System.Windows.Forms.Form

    Private Sub NumericSettings(DecimalPlaces As Single, ThouSep As Boolean)

        ' The Select sits inside the column loop, so the same two formats are assigned once per
        ' column, and the end result equals a single assignment. A table with no columns gets no
        ' sort mode change and no format, and its column indexes are never touched.
        For Each Col As DataGridViewColumn In DataGridView1.Columns

            ' Turning off header sorting keeps the rows in the order they were loaded, so a header
            ' click cannot reorder them. It is applied to each column the loop visits, including
            ' the columns that never get a number format.
            Col.SortMode = DataGridViewColumnSortMode.NotSortable

            ' DecimalPlaces is a Single compared with the whole numbers 0, 1 and 2. A value of 2.0
            ' lands in Case 2, but a value such as 1.5 or 3 matches no case. For such a value the
            ' call only turns sorting off, and the amount columns keep whatever format a previous
            ' call gave them.
            Select Case DecimalPlaces

                ' Cases 0 and 1 pick the amount columns by column count, as case 2 does, inside a
                ' Try. With fewer than five columns the failed index is swallowed, and the
                ' remaining columns of this table and all later tables are still handled.
                Case 0
                    ' One Try covers both assignments together. With five columns the indexes are
                    ' 2 and 4, and both are valid. With three or four columns, index 2 is set
                    ' first and index 4 then throws, so the first amount column ends up formatted
                    ' and the second keeps its old format.
                    Try

                        ' ThouSep decides only whether digit grouping is used. The index choice is
                        ' the same in both branches.
                        If ThouSep = False Then

                            ' The pattern has no decimal point, so values are rounded to whole
                            ' numbers: 1234.6 shows as 1235. A # placeholder prints no digit for
                            ' zero, so a value of 0 shows as an empty cell. A value longer than
                            ' nine digits is not cut off: 1234567890123 still shows all thirteen
                            ' digits.
                            DataGridView1.Columns(If(DataGridView1.ColumnCount = 7, 4, If(DataGridView1.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########"
                            ' The second amount column always sits two indexes after the first: 6
                            ' after 4, 5 after 3, and 4 after 2. Each layout leaves one column
                            ' between the two amounts.
                            DataGridView1.Columns(If(DataGridView1.ColumnCount = 7, 6, If(DataGridView1.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########"

                        Else

                            ' A comma between # placeholders switches on grouping. The separator
                            ' character and the group sizes come from the current culture, not
                            ' from where the commas sit in the pattern. Under a culture with
                            ' three-digit groups, 1234567 shows as 1,234,567, not in the two-digit
                            ' groups the pattern seems to draw.
                            DataGridView1.Columns(If(DataGridView1.ColumnCount = 7, 4, If(DataGridView1.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###"
                            ' If the first assignment throws because the grid has only one or two
                            ' columns, this line is skipped, and neither amount column of the grid
                            ' is formatted.
                            DataGridView1.Columns(If(DataGridView1.ColumnCount = 7, 6, If(DataGridView1.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###"

                        End If
                    Catch ex As Exception
                    End Try

                Case 1
                    Try

                        If ThouSep = False Then

                            ' One # after the point rounds to one decimal and drops a trailing
                            ' zero. 1234.56 shows as 1234.6, while 12.04 rounds to 12.0 and shows
                            ' as 12, with the decimal point left out.
                            DataGridView1.Columns(If(DataGridView1.ColumnCount = 7, 4, If(DataGridView1.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########.#"
                            DataGridView1.Columns(If(DataGridView1.ColumnCount = 7, 6, If(DataGridView1.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########.#"

                        Else

                            ' With grouping and one decimal, under a culture that writes a comma
                            ' for groups and a point for decimals, 1234567.89 shows as 1,234,567.9
                            ' and -9876.54 shows as -9,876.5.
                            DataGridView1.Columns(If(DataGridView1.ColumnCount = 7, 4, If(DataGridView1.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###.#"
                            DataGridView1.Columns(If(DataGridView1.ColumnCount = 7, 6, If(DataGridView1.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###.#"

                        End If
                    Catch ex As Exception
                    End Try

                ' Like cases 0 and 1, this case looks at ColumnCount to find the amount columns.
                ' Seven columns means indexes 4 and 6, six columns means 3 and 5, and any other
                ' count falls back to 2 and 4.
                Case 2

                    Try

                        ' In a seven-column grid the amount formats go on columns 4 and 6, and 6
                        ' is the last column. Columns 0 to 3 and column 5 keep whatever format
                        ' they already had.
                        If DataGridView1.ColumnCount = 7 Then

                            If ThouSep = False Then

                                ' Two # places after the point show up to two decimals without
                                ' padding. 1234.5 shows as 1234.5, not 1234.50. 0.5 shows as .5
                                ' with no leading zero, because the pattern has no 0 placeholder.
                                DataGridView1.Columns(4).DefaultCellStyle.Format = "#########.##"
                                DataGridView1.Columns(6).DefaultCellStyle.Format = "#########.##"

                            Else

                                ' Under a culture with three-digit groups, 1234567.891 rounds to
                                ' two decimals and shows as 1,234,567.89.
                                DataGridView1.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView1.Columns(6).DefaultCellStyle.Format = "##,##,##,###.##"

                            End If

                        ElseIf DataGridView1.ColumnCount = 6 Then

                            ' With six columns the pair moves one place left, to indexes 3 and 5,
                            ' so index 5 is again the last column of the grid.
                            If ThouSep = False Then

                                DataGridView1.Columns(3).DefaultCellStyle.Format = "#########.##"
                                DataGridView1.Columns(5).DefaultCellStyle.Format = "#########.##"

                            Else

                                DataGridView1.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView1.Columns(5).DefaultCellStyle.Format = "##,##,##,###.##"

                            End If

                        Else

                            ' This branch covers every other count. Five columns, or eight and
                            ' more, give indexes 2 and 4 without error. Three or four columns set
                            ' index 2 and then fail on index 4. One or two columns fail on index 2
                            ' before anything is set.
                            If ThouSep = False Then

                                DataGridView1.Columns(2).DefaultCellStyle.Format = "#########.##"
                                DataGridView1.Columns(4).DefaultCellStyle.Format = "#########.##"

                            Else

                                DataGridView1.Columns(2).DefaultCellStyle.Format = "##,##,##,###.##"
                                ' 2.999 rounds to 3.00 under two decimals, and the trailing zeros
                                ' and the point are dropped, so it shows as 3.
                                DataGridView1.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"

                            End If

                        End If

                    Catch ex As Exception

                    End Try

            End Select

        Next

        ' DataGridView2 follows the same rules as DataGridView1: sort mode first, then a
        ' column-count choice inside a silent Try for every case.
        For Each Col As DataGridViewColumn In DataGridView2.Columns

            ' The sort change on this grid does not depend on the Try blocks below. A grid too
            ' narrow for its amount columns still loses header sorting on each of its columns.
            Col.SortMode = DataGridViewColumnSortMode.NotSortable

            ' DecimalPlaces is read again on each pass, but it is a parameter and does not change
            ' during the call, so each column of this grid takes the same case.
            Select Case DecimalPlaces

                Case 0
                    Try

                        If ThouSep = False Then

                            ' A grid of five columns reaches indexes 2 and 4 here. An amount of
                            ' 250000 shows as 250000. A fraction such as 0.4 rounds to 0 and shows
                            ' as an empty cell.
                            DataGridView2.Columns(If(DataGridView2.ColumnCount = 7, 4, If(DataGridView2.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########"
                            DataGridView2.Columns(If(DataGridView2.ColumnCount = 7, 6, If(DataGridView2.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########"

                        Else

                            ' Grouping without decimals, under a culture with three-digit groups
                            ' and comma separators, shows 250000 as 250,000.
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

                            ' The grouping pattern also uses the culture's decimal separator.
                            ' Under a culture that writes a comma for decimals and a point for
                            ' groups, 1234.56 shows as 1.234,6.
                            DataGridView2.Columns(If(DataGridView2.ColumnCount = 7, 4, If(DataGridView2.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###.#"
                            DataGridView2.Columns(If(DataGridView2.ColumnCount = 7, 6, If(DataGridView2.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###.#"

                        End If
                    Catch ex As Exception
                    End Try

                Case 2

                    Try

                        If DataGridView2.ColumnCount = 7 Then

                            If ThouSep = False Then

                                ' The format is set on the column's DefaultCellStyle, so a cell
                                ' whose own style sets a format keeps its own. The pattern is
                                ' applied through the value's own formatting, so a column holding
                                ' text instead of numbers shows that text unchanged.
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

                            ' This branch is reached for any count other than six or seven. For
                            ' three or four columns, the second line of whichever inner branch
                            ' runs throws, and the Catch below hides it.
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

        ' DataGridView3 uses the same column indexes and patterns. It is reached even when the
        ' first two tables are too narrow for their amount columns.
        For Each Col As DataGridViewColumn In DataGridView3.Columns

            ' Setting SortMode on a column that is already NotSortable leaves it as it is, so
            ' calling the method again does no harm to this step.
            Col.SortMode = DataGridViewColumnSortMode.NotSortable

            Select Case DecimalPlaces

                Case 0
                    Try

                        If ThouSep = False Then

                            ' The index is worked out from ColumnCount at the moment of the call.
                            ' If columns are added or removed afterwards, the formats stay on the
                            ' column objects they were set on and do not follow the new amount
                            ' positions.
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

                            ' With one decimal, 1000.44 shows as 1000.4, and 1000 shows as 1000
                            ' with no point at all.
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

                        ' Seven columns put the amounts on indexes 4 and 6 in this grid too. No
                        ' grid has an index table of its own.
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

                                DataGridView3.Columns(3).DefaultCellStyle.Format = "#########.##"
                                DataGridView3.Columns(5).DefaultCellStyle.Format = "#########.##"

                            Else

                                DataGridView3.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView3.Columns(5).DefaultCellStyle.Format = "##,##,##,###.##"

                            End If

                        Else

                            ' A grid of five columns lands here and gets indexes 2 and 4, its
                            ' third and fifth columns.
                            If ThouSep = False Then

                                DataGridView3.Columns(2).DefaultCellStyle.Format = "#########.##"
                                DataGridView3.Columns(4).DefaultCellStyle.Format = "#########.##"

                            Else

                                DataGridView3.Columns(2).DefaultCellStyle.Format = "##,##,##,###.##"
                                ' Last assignment for DataGridView3. If index 4 is out of range it
                                ' throws here, and column 2 keeps the pattern set on the line
                                ' above.
                                DataGridView3.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"

                            End If

                        End If

                    Catch ex As Exception

                    End Try

            End Select

        Next

        ' DataGridView4 goes through the same steps: sorting turned off on each column, then the
        ' pair of amount columns chosen from ColumnCount and formatted according to DecimalPlaces
        ' and ThouSep.
        For Each Col As DataGridViewColumn In DataGridView4.Columns

            Col.SortMode = DataGridViewColumnSortMode.NotSortable

            Select Case DecimalPlaces

                Case 0
                    Try

                        If ThouSep = False Then

                            ' Without grouping, a negative amount keeps its sign and is rounded to
                            ' a whole number, so -48210.7 shows as -48211.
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

                        If ThouSep = False Then

                            ' ColumnCount also counts hidden columns, so hiding a column in
                            ' DataGridView4 does not change which indexes are picked.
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

                        ' Case 2 tests the count once per branch. The If() expressions in Cases 0
                        ' and 1 test ColumnCount again for each index, with the same outcome.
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

                                DataGridView4.Columns(3).DefaultCellStyle.Format = "#########.##"
                                DataGridView4.Columns(5).DefaultCellStyle.Format = "#########.##"

                            Else

                                DataGridView4.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView4.Columns(5).DefaultCellStyle.Format = "##,##,##,###.##"

                            End If

                        Else

                            ' The fallback pair 2 and 4 also serves grids wider than seven
                            ' columns. In an eight-column DataGridView4 the formats land on its
                            ' third and fifth columns.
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

        ' DataGridView5 repeats the same steps. A change to the patterns or indexes has to be made
        ' in each of the ten loops, or the grids will show amounts differently.
        For Each Col As DataGridViewColumn In DataGridView5.Columns

            Col.SortMode = DataGridViewColumnSortMode.NotSortable

            Select Case DecimalPlaces

                Case 0
                    Try

                        If ThouSep = False Then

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

                        If ThouSep = False Then

                            ' A one-decimal amount in a six-column grid lands on index 3 or 5. For
                            ' example, 15.08 shows as 15.1.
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
                                ' Columns(6) goes by a column's Index, not its DisplayIndex. A
                                ' column the user drags to a new place on screen keeps the format
                                ' set here.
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

                            ' For three columns, index 2 takes its format and index 4 then throws,
                            ' which the Catch below swallows.
                            If ThouSep = False Then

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

        ' DataGridView6 is handled the same way. Its loop starts only after DataGridView5's loop
        ' has finished all its columns.
        For Each Col As DataGridViewColumn In DataGridView6.Columns

            Col.SortMode = DataGridViewColumnSortMode.NotSortable

            Select Case DecimalPlaces

                Case 0
                    Try

                        If ThouSep = False Then

                            DataGridView6.Columns(If(DataGridView6.ColumnCount = 7, 4, If(DataGridView6.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########"
                            DataGridView6.Columns(If(DataGridView6.ColumnCount = 7, 6, If(DataGridView6.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########"

                        Else

                            ' Grouping without decimals on index 2 or 4 of a five-column grid:
                            ' under a three-digit culture, 1000000 shows as 1,000,000.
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

                        If DataGridView6.ColumnCount = 7 Then

                            If ThouSep = False Then

                                DataGridView6.Columns(4).DefaultCellStyle.Format = "#########.##"
                                DataGridView6.Columns(6).DefaultCellStyle.Format = "#########.##"

                            Else

                                DataGridView6.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                                ' Each assignment replaces the previous Format string. A call with
                                ' grouping after one without leaves only the grouped pattern.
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

        ' DataGridView7 uses the same layout rules: seven columns means amounts at 4 and 6, six
        ' columns at 3 and 5, and otherwise 2 and 4, for every number of decimals.
        For Each Col As DataGridViewColumn In DataGridView7.Columns

            Col.SortMode = DataGridViewColumnSortMode.NotSortable

            Select Case DecimalPlaces

                Case 0
                    Try

                        If ThouSep = False Then

                            ' In a seven-column DataGridView7 this line formats index 4 and the
                            ' next one formats index 6. An amount of 3500.9 shows as 3501.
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

                            ' With one decimal and grouping, 3500.94 shows as 3,500.9 under a
                            ' three-digit culture.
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
                                DataGridView7.Columns(6).DefaultCellStyle.Format = "##,##,##,###.##"

                            End If

                        ElseIf DataGridView7.ColumnCount = 6 Then

                            If ThouSep = False Then

                                DataGridView7.Columns(3).DefaultCellStyle.Format = "#########.##"
                                DataGridView7.Columns(5).DefaultCellStyle.Format = "#########.##"

                            Else

                                DataGridView7.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                ' Under a three-digit culture, 12345678901.23 keeps every digit
                                ' and shows as 12,345,678,901.23. The nine placeholders set no
                                ' upper limit.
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

        ' The loop for DataGridView8 differs from the others only in the grid it names. An empty
        ' DataGridView8 is passed over without error.
        For Each Col As DataGridViewColumn In DataGridView8.Columns

            Col.SortMode = DataGridViewColumnSortMode.NotSortable

            Select Case DecimalPlaces

                Case 0
                    Try

                        If ThouSep = False Then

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

                        ' A grid with two columns reaches the Else branch here and throws on index
                        ' 2, so nothing on it is formatted, though its sort change has already
                        ' been made.
                        If DataGridView8.ColumnCount = 7 Then

                            If ThouSep = False Then

                                DataGridView8.Columns(4).DefaultCellStyle.Format = "#########.##"
                                DataGridView8.Columns(6).DefaultCellStyle.Format = "#########.##"

                            Else

                                ' With grouping and two decimals, 98765.4 shows as 98,765.4 with
                                ' only one decimal, because empty decimal places are not padded.
                                DataGridView8.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView8.Columns(6).DefaultCellStyle.Format = "##,##,##,###.##"

                            End If

                        ElseIf DataGridView8.ColumnCount = 6 Then

                            If ThouSep = False Then

                                DataGridView8.Columns(3).DefaultCellStyle.Format = "#########.##"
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

        ' DataGridView9 follows the same rules. Failures in every case are hidden.
        For Each Col As DataGridViewColumn In DataGridView9.Columns

            ' Sorting is switched off before the format step, so it happens on each column even
            ' when the format step throws.
            Col.SortMode = DataGridViewColumnSortMode.NotSortable

            Select Case DecimalPlaces

                Case 0
                    Try

                        If ThouSep = False Then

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

                                ' Without grouping, a seven-column DataGridView9 shows 12345678.9
                                ' as 12345678.9.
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

                                ' When index 4 exists, this sets the second amount column. When it
                                ' does not, the exception is swallowed and column 2 keeps the
                                ' format set on the line above.
                                DataGridView9.Columns(2).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView9.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"

                            End If

                        End If

                    Catch ex As Exception

                    End Try


            End Select

        Next

        ' This is the last table. Failures in the earlier tables are hidden, so this loop runs
        ' whenever the table has columns.
        For Each Col As DataGridViewColumn In DataGridView10.Columns

            ' Same sort change as in the other grids. This is the final column loop, and when it
            ' ends the method returns with no result and no report of any index that failed.
            Col.SortMode = DataGridViewColumnSortMode.NotSortable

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

                            DataGridView10.Columns(If(DataGridView10.ColumnCount = 7, 4, If(DataGridView10.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###.#"
                            DataGridView10.Columns(If(DataGridView10.ColumnCount = 7, 6, If(DataGridView10.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###.#"

                        End If
                    Catch ex As Exception
                    End Try

                Case 2

                    Try

                        If DataGridView10.ColumnCount = 7 Then

                            If ThouSep = False Then

                                ' A seven-column DataGridView10 with two decimals and no grouping
                                ' shows 42.1 as 42.1 and 42 as 42.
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
                                ' Last format assignment of the method. A failure here only leaves
                                ' index 4 of DataGridView10 without its new format.
                                DataGridView10.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"

                            End If

                        End If

                    Catch ex As Exception

                    End Try

            End Select

        Next

    End Sub

End Class

' Applies one numeric display setting to the columns of eleven grids on the form and turns off
' header sorting on them, handling DataGridView1 through DataGridView11 in turn. For each column
' of a grid, the single method makes that column unsortable. It then writes custom .NET numeric
' format strings into the DefaultCellStyle of fixed column positions, chosen by the decimal-place
' count (0, 1 or 2) and by whether group separators are wanted. The grids share nothing but this
' method, and the formats stay on the columns after the call until something overwrites them.
' Because all the work runs inside each grid's column loop, the method affects only grids whose
' columns already exist when it is called.
Partial Public Class Frm_PercAnalysisResultData
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes the number of digits wanted after the decimal point and a flag for group separators,
    ''' and returns nothing: its result is the format and sort state left on the columns.
    ''' DecimalPlaces is a Single compared with the whole numbers 0, 1 and 2. A value of 1.0
    ''' therefore selects Case 1, while 1.5, 3 or -1 select no case, and only the sort modes change.
    ''' ThouSep = True picks the patterns with commas. An exception raised outside a Try, such as a
    ''' grid that is Nothing at its For Each, ends the method and leaves every later grid untouched.
    ''' </summary>
    Private Sub NumericSettings(DecimalPlaces As Single, ThouSep As Boolean)

        ' The loop variable drives only the repetition and the SortMode change. The format block
        ' below names columns by index, not through Column, so it runs once per column with
        ' identical assignments. A six-column grid gets the same block six times and ends in the
        ' same state as after one pass. A grid with no columns gets neither formats nor any
        ' exception.
        For Each Column As DataGridViewColumn In DataGridView1.Columns
            ' This is set before the Try, so it takes effect even when the index access below
            ' throws. NotSortable means a click on the header no longer sorts the rows, and the
            ' header reserves no room for a sort glyph.
            Column.SortMode = DataGridViewColumnSortMode.NotSortable
            ' Exactly one branch runs per column. Cases 0 and 1 touch only columns 2 and 4, while
            ' Case 2 also touches 1 and 3, or 3 and 5 on a six-column grid. No case ever gives
            ' column 0 a format, so it shows its values with whatever style it already had.
            Select Case DecimalPlaces
                ' Cases 0 and 1 index column 4 inside a Try with an empty Catch. With fewer than
                ' five columns the access throws and is swallowed: any assignment before the
                ' failing one stays in effect, and the later grids are still handled.
                Case 0
                    Try
                        ' ThouSep picks between two patterns that differ only in the commas.
                        ' Without them, the nine # placeholders are all optional. With no decimal
                        ' point in the pattern, 1234.56 is rounded and shows as 1235, and
                        ' 1234567890 still shows all ten digits, because extra integer digits are
                        ' never cut off.
                        If ThouSep = False Then
                            ' A zero value shows as a blank cell under this pattern, because every
                            ' placeholder is #, and # prints nothing for a zero that is not
                            ' needed.
                            DataGridView1.Columns(2).DefaultCellStyle.Format = "#########"
                            ' Index 4 needs at least five columns. With four columns (indices 0 to
                            ' 3), this line throws after column 2 has already taken its format.
                            DataGridView1.Columns(4).DefaultCellStyle.Format = "#########"
                        Else
                            ' Any comma between # placeholders turns on grouping, but the group
                            ' sizes come from the current culture, not from where the commas sit.
                            ' Under a culture that groups by threes, 1234567 shows as 1,234,567,
                            ' the same as with "#,#". A culture with group sizes 3 then 2 would
                            ' give 12,34,567.
                            DataGridView1.Columns(2).DefaultCellStyle.Format = "##,##,##,###"
                            ' The characters printed for the separator and the decimal point are
                            ' the current culture's, so the same value may show with periods or
                            ' spaces on another culture.
                            DataGridView1.Columns(4).DefaultCellStyle.Format = "##,##,##,###"
                        End If
                    Catch ex As Exception
                    End Try
                ' Case 1 formats the same two columns with one optional decimal place. 45.67 shows
                ' as 45.7, and 45.04 shows as 45, because the rounded trailing zero and then the
                ' point are both dropped.
                Case 1
                    Try
                        If ThouSep = False Then
                            ' Values under 1 lose their leading zero, since the # before the point
                            ' is optional: 0.34 shows as .3.
                            DataGridView1.Columns(2).DefaultCellStyle.Format = "#########.#"
                            DataGridView1.Columns(4).DefaultCellStyle.Format = "#########.#"
                        Else
                            ' With grouping and one decimal place, 1234567.89 shows as 1,234,567.9
                            ' under a culture that groups by threes.
                            DataGridView1.Columns(2).DefaultCellStyle.Format = "##,##,##,###.#"
                            DataGridView1.Columns(4).DefaultCellStyle.Format = "##,##,##,###.#"
                        End If
                    Catch ex As Exception
                    End Try
                Case 2
                    ' As in cases 0 and 1, the Try has an empty Catch. An index outside the grid's
                    ' columns is swallowed: assignments made before it stay, and the ones after it
                    ' in the branch are skipped. The loop then moves to the next column and repeats
                    ' the same partial result.
                    Try
                        ' Case 2 chooses columns by the grid's width: five columns get 1 to 4, six
                        ' get 2 to 5, and any other count falls to the last branch. Cases 0 and 1
                        ' make no such check, so on a six-column grid they format 2 and 4 only and
                        ' leave 3 and 5 as they were.
                        If DataGridView1.ColumnCount = 5 Then
                            If ThouSep = False Then
                                ' Two optional decimals: 1234.567 shows as 1234.57, and 0.5 shows
                                ' as .5. This method only ever sets formats and never clears them.
                                ' A later call with DecimalPlaces 0 rewrites columns 2 and 4 but
                                ' leaves this two-decimal format on columns 1 and 3.
                                DataGridView1.Columns(1).DefaultCellStyle.Format = "#########.##"
                                DataGridView1.Columns(2).DefaultCellStyle.Format = "#########.##"
                                ' The writes here go in the order 1, 2, 4, 3. A five-column grid
                                ' has every one of these indices, so the order does not change the
                                ' result.
                                DataGridView1.Columns(4).DefaultCellStyle.Format = "#########.##"
                                DataGridView1.Columns(3).DefaultCellStyle.Format = "#########.##"
                            Else
                                ' With separators and two decimals, 9876543.21 shows as
                                ' 9,876,543.21 under a culture that groups by threes.
                                DataGridView1.Columns(1).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView1.Columns(2).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView1.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView1.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        ElseIf DataGridView1.ColumnCount = 6 Then
                            ' Six-column grids get columns 2 to 5 and leave column 1 as it was,
                            ' unlike the five-column branch. The formatted block shifts one place
                            ' to the right when the grid has one more column.
                            If ThouSep = False Then
                                DataGridView1.Columns(2).DefaultCellStyle.Format = "#########.##"
                                DataGridView1.Columns(3).DefaultCellStyle.Format = "#########.##"
                                DataGridView1.Columns(4).DefaultCellStyle.Format = "#########.##"
                                DataGridView1.Columns(5).DefaultCellStyle.Format = "#########.##"
                            Else
                                ' The order here is 3, 5, 2, 4, against 2, 3, 4, 5 in the plain
                                ' branch. All four indices exist in a six-column grid, so both
                                ' orders end in the same state.
                                DataGridView1.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView1.Columns(5).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView1.Columns(2).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView1.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        Else
                            ' This branch is reached by grids with fewer than five or more than
                            ' six columns. With seven columns it formats 1 to 4 and leaves 5 and 6
                            ' alone. With four columns the order 2, 4, 1, 3 matters: column 2 is
                            ' set, column 4 throws, and 1 and 3 are never reached, so only one
                            ' column gets a format.
                            If ThouSep = False Then
                                DataGridView1.Columns(2).DefaultCellStyle.Format = "#########.##"
                                DataGridView1.Columns(4).DefaultCellStyle.Format = "#########.##"
                                DataGridView1.Columns(1).DefaultCellStyle.Format = "#########.##"
                                DataGridView1.Columns(3).DefaultCellStyle.Format = "#########.##"
                            Else
                                ' The grouped patterns use the same 2, 4, 1, 3 order, so a
                                ' four-column grid again ends with only column 2 formatted, this
                                ' time with separators.
                                DataGridView1.Columns(2).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView1.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView1.Columns(1).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView1.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        End If
                    Catch ex As Exception
                    End Try
            End Select
        Next

        ' Same scheme as the first grid.
        For Each Column As DataGridViewColumn In DataGridView2.Columns
            ' As in the first grid, sorting is turned off column by column whatever DecimalPlaces
            ' is. This includes values that match no case, for which this line is the only effect.
            Column.SortMode = DataGridViewColumnSortMode.NotSortable
            ' DecimalPlaces is evaluated again for each column of each grid, but it does not
            ' change inside the method, so all eleven grids take the same case.
            Select Case DecimalPlaces
                ' With fewer than five columns here, the failed index is swallowed and
                ' DataGridView3 to DataGridView11 are still processed.
                Case 0
                    ' With two or fewer columns, the first write, to column 2, already throws, so
                    ' this grid gets no format at all from Cases 0 and 1.
                    Try
                        If ThouSep = False Then
                            DataGridView2.Columns(2).DefaultCellStyle.Format = "#########"
                            DataGridView2.Columns(4).DefaultCellStyle.Format = "#########"
                        Else
                            DataGridView2.Columns(2).DefaultCellStyle.Format = "##,##,##,###"
                            DataGridView2.Columns(4).DefaultCellStyle.Format = "##,##,##,###"
                        End If
                    Catch ex As Exception
                    End Try
                Case 1
                    Try
                        If ThouSep = False Then
                            DataGridView2.Columns(2).DefaultCellStyle.Format = "#########.#"
                            DataGridView2.Columns(4).DefaultCellStyle.Format = "#########.#"
                        Else
                            DataGridView2.Columns(2).DefaultCellStyle.Format = "##,##,##,###.#"
                            DataGridView2.Columns(4).DefaultCellStyle.Format = "##,##,##,###.#"
                        End If
                    Catch ex As Exception
                    End Try
                Case 2
                    Try
                        If DataGridView2.ColumnCount = 5 Then
                            If ThouSep = False Then
                                DataGridView2.Columns(1).DefaultCellStyle.Format = "#########.##"
                                DataGridView2.Columns(2).DefaultCellStyle.Format = "#########.##"
                                DataGridView2.Columns(3).DefaultCellStyle.Format = "#########.##"
                                DataGridView2.Columns(4).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView2.Columns(1).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView2.Columns(2).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView2.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView2.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        ElseIf DataGridView2.ColumnCount = 6 Then
                            ' Without separators this grid's six-column writes go 2, 4, 3, 5, and
                            ' with separators they go 3, 5, 2, 4. In a six-column grid both orders
                            ' give the same set, 2 to 5.
                            If ThouSep = False Then
                                DataGridView2.Columns(2).DefaultCellStyle.Format = "#########.##"
                                DataGridView2.Columns(4).DefaultCellStyle.Format = "#########.##"
                                DataGridView2.Columns(3).DefaultCellStyle.Format = "#########.##"
                                DataGridView2.Columns(5).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView2.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView2.Columns(5).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView2.Columns(2).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView2.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        Else
                            ' Unlike in the first grid, the fallback here writes 1, 2, 3, 4 in
                            ' order. With four columns, 1, 2 and 3 are formatted before column 4
                            ' throws. With three columns only 1 and 2 are formatted, and with one
                            ' column Columns(1) throws at once and nothing changes.
                            If ThouSep = False Then
                                DataGridView2.Columns(1).DefaultCellStyle.Format = "#########.##"
                                DataGridView2.Columns(2).DefaultCellStyle.Format = "#########.##"
                                DataGridView2.Columns(3).DefaultCellStyle.Format = "#########.##"
                                DataGridView2.Columns(4).DefaultCellStyle.Format = "#########.##"
                            Else
                                ' A value of 1234.5 shows as 1,234.5 here, not 1,234.50, because
                                ' the second decimal is a # and a trailing zero is dropped.
                                DataGridView2.Columns(1).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView2.Columns(2).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView2.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView2.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        End If
                    Catch ex As Exception
                    End Try
            End Select
        Next

        ' Third grid, same scheme.
        For Each Column As DataGridViewColumn In DataGridView3.Columns
            Column.SortMode = DataGridViewColumnSortMode.NotSortable
            Select Case DecimalPlaces
                ' A shorter grid keeps its earlier formats, and DataGridView4 is still handled.
                Case 0
                    ' Cases 0 and 1 never read ColumnCount, so the Catch is their only guard
                    ' against a narrow grid. A grid with five or more columns runs both writes
                    ' without error.
                    Try
                        If ThouSep = False Then
                            ' Only the shown text is rounded; the cell's value is not. 2.7 shows
                            ' as 3, but the value read from the cell is still 2.7.
                            DataGridView3.Columns(2).DefaultCellStyle.Format = "#########"
                            DataGridView3.Columns(4).DefaultCellStyle.Format = "#########"
                        Else
                            DataGridView3.Columns(2).DefaultCellStyle.Format = "##,##,##,###"
                            DataGridView3.Columns(4).DefaultCellStyle.Format = "##,##,##,###"
                        End If
                    Catch ex As Exception
                    End Try
                Case 1
                    Try
                        If ThouSep = False Then
                            DataGridView3.Columns(2).DefaultCellStyle.Format = "#########.#"
                            DataGridView3.Columns(4).DefaultCellStyle.Format = "#########.#"
                        Else
                            DataGridView3.Columns(2).DefaultCellStyle.Format = "##,##,##,###.#"
                            DataGridView3.Columns(4).DefaultCellStyle.Format = "##,##,##,###.#"
                        End If
                    Catch ex As Exception
                    End Try
                Case 2
                    Try
                        ' There are eleven copies of this Case 2 logic, one per grid. A change to
                        ' the column choice has to be made in each of them to keep the grids
                        ' alike.
                        If DataGridView3.ColumnCount = 5 Then
                            If ThouSep = False Then
                                DataGridView3.Columns(1).DefaultCellStyle.Format = "#########.##"
                                DataGridView3.Columns(2).DefaultCellStyle.Format = "#########.##"
                                DataGridView3.Columns(3).DefaultCellStyle.Format = "#########.##"
                                DataGridView3.Columns(4).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView3.Columns(1).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView3.Columns(2).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView3.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView3.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        ElseIf DataGridView3.ColumnCount = 6 Then
                            ' In a six-column grid, columns 0 and 1 keep their earlier formats,
                            ' because only the five-column and fallback branches cover column 1.
                            If ThouSep = False Then
                                DataGridView3.Columns(2).DefaultCellStyle.Format = "#########.##"
                                DataGridView3.Columns(4).DefaultCellStyle.Format = "#########.##"
                                DataGridView3.Columns(3).DefaultCellStyle.Format = "#########.##"
                                DataGridView3.Columns(5).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView3.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView3.Columns(5).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView3.Columns(2).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView3.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        Else
                            ' A seven-column grid lands here too. Columns 1 to 4 get two decimals,
                            ' and columns 5 and 6 keep what they had, since nothing here reaches
                            ' past index 4.
                            If ThouSep = False Then
                                DataGridView3.Columns(1).DefaultCellStyle.Format = "#########.##"
                                DataGridView3.Columns(2).DefaultCellStyle.Format = "#########.##"
                                DataGridView3.Columns(3).DefaultCellStyle.Format = "#########.##"
                                DataGridView3.Columns(4).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView3.Columns(1).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView3.Columns(2).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView3.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView3.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        End If
                    Catch ex As Exception
                    End Try
            End Select
        Next

        ' Formatted like the grids above.
        For Each Column As DataGridViewColumn In DataGridView4.Columns
            ' The loop sees the grid's columns as they are at call time. Columns added afterwards
            ' start with their own style and sort mode and get neither the format nor NotSortable.
            Column.SortMode = DataGridViewColumnSortMode.NotSortable
            Select Case DecimalPlaces
                ' A grid without columns 2 and 4 keeps its earlier formats, and DataGridView5
                ' onward are still handled.
                Case 0
                    Try
                        If ThouSep = False Then
                            ' The format applies only when a cell's value is a number. Cells that
                            ' hold text show the text itself, so a column filled with strings
                            ' looks the same after this.
                            DataGridView4.Columns(2).DefaultCellStyle.Format = "#########"
                            DataGridView4.Columns(4).DefaultCellStyle.Format = "#########"
                        Else
                            DataGridView4.Columns(2).DefaultCellStyle.Format = "##,##,##,###"
                            DataGridView4.Columns(4).DefaultCellStyle.Format = "##,##,##,###"
                        End If
                    Catch ex As Exception
                    End Try
                Case 1
                    Try
                        If ThouSep = False Then
                            DataGridView4.Columns(2).DefaultCellStyle.Format = "#########.#"
                            DataGridView4.Columns(4).DefaultCellStyle.Format = "#########.#"
                        Else
                            DataGridView4.Columns(2).DefaultCellStyle.Format = "##,##,##,###.#"
                            DataGridView4.Columns(4).DefaultCellStyle.Format = "##,##,##,###.#"
                        End If
                    Catch ex As Exception
                    End Try
                Case 2
                    Try
                        If DataGridView4.ColumnCount = 5 Then
                            If ThouSep = False Then
                                DataGridView4.Columns(1).DefaultCellStyle.Format = "#########.##"
                                DataGridView4.Columns(2).DefaultCellStyle.Format = "#########.##"
                                DataGridView4.Columns(3).DefaultCellStyle.Format = "#########.##"
                                DataGridView4.Columns(4).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView4.Columns(1).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView4.Columns(2).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView4.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView4.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        ElseIf DataGridView4.ColumnCount = 6 Then
                            If ThouSep = False Then
                                ' This grid's six-column branch writes 3, 5, 2, 4 without
                                ' separators and 2, 4, 3, 5 with them, the reverse of
                                ' DataGridView2 and DataGridView3. Every index exists at six
                                ' columns, so the result matches theirs.
                                DataGridView4.Columns(3).DefaultCellStyle.Format = "#########.##"
                                DataGridView4.Columns(5).DefaultCellStyle.Format = "#########.##"
                                DataGridView4.Columns(2).DefaultCellStyle.Format = "#########.##"
                                DataGridView4.Columns(4).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView4.Columns(2).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView4.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView4.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView4.Columns(5).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        Else
                            ' A five-column grid never reaches this branch. A grid with one to
                            ' four columns does, and it is formatted from column 1 upward until
                            ' the first missing index.
                            If ThouSep = False Then
                                DataGridView4.Columns(1).DefaultCellStyle.Format = "#########.##"
                                DataGridView4.Columns(2).DefaultCellStyle.Format = "#########.##"
                                DataGridView4.Columns(3).DefaultCellStyle.Format = "#########.##"
                                DataGridView4.Columns(4).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView4.Columns(1).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView4.Columns(2).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView4.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView4.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        End If
                    Catch ex As Exception
                    End Try
            End Select
        Next

        ' Fifth grid, same scheme.
        For Each Column As DataGridViewColumn In DataGridView5.Columns
            Column.SortMode = DataGridViewColumnSortMode.NotSortable
            Select Case DecimalPlaces
                ' A grid with one to four columns throws here; the Catch swallows it and
                ' DataGridView6 is still handled.
                Case 0
                    Try
                        If ThouSep = False Then
                            ' The sign of a negative value is kept: -1234.4 shows as -1234.
                            DataGridView5.Columns(2).DefaultCellStyle.Format = "#########"
                            DataGridView5.Columns(4).DefaultCellStyle.Format = "#########"
                        Else
                            DataGridView5.Columns(2).DefaultCellStyle.Format = "##,##,##,###"
                            DataGridView5.Columns(4).DefaultCellStyle.Format = "##,##,##,###"
                        End If
                    Catch ex As Exception
                    End Try
                Case 1
                    Try
                        If ThouSep = False Then
                            ' 99.96 shows as 100 under one decimal, because it rounds to 100.0 and
                            ' the trailing zero and the point are dropped.
                            DataGridView5.Columns(2).DefaultCellStyle.Format = "#########.#"
                            DataGridView5.Columns(4).DefaultCellStyle.Format = "#########.#"
                        Else
                            DataGridView5.Columns(2).DefaultCellStyle.Format = "##,##,##,###.#"
                            DataGridView5.Columns(4).DefaultCellStyle.Format = "##,##,##,###.#"
                        End If
                    Catch ex As Exception
                    End Try
                Case 2
                    Try
                        ' ColumnCount counts every column, hidden ones included, so a grid with a
                        ' hidden sixth column takes the six-column branch.
                        If DataGridView5.ColumnCount = 5 Then
                            If ThouSep = False Then
                                DataGridView5.Columns(1).DefaultCellStyle.Format = "#########.##"
                                DataGridView5.Columns(2).DefaultCellStyle.Format = "#########.##"
                                DataGridView5.Columns(3).DefaultCellStyle.Format = "#########.##"
                                DataGridView5.Columns(4).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView5.Columns(1).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView5.Columns(2).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView5.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView5.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        ElseIf DataGridView5.ColumnCount = 6 Then
                            If ThouSep = False Then
                                DataGridView5.Columns(3).DefaultCellStyle.Format = "#########.##"
                                DataGridView5.Columns(5).DefaultCellStyle.Format = "#########.##"
                                DataGridView5.Columns(2).DefaultCellStyle.Format = "#########.##"
                                DataGridView5.Columns(4).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView5.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView5.Columns(5).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView5.Columns(2).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView5.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        Else
                            ' A grid with zero columns never reaches this line, because the For
                            ' Each body does not run when there are no columns to visit.
                            If ThouSep = False Then
                                DataGridView5.Columns(1).DefaultCellStyle.Format = "#########.##"
                                DataGridView5.Columns(2).DefaultCellStyle.Format = "#########.##"
                                DataGridView5.Columns(3).DefaultCellStyle.Format = "#########.##"
                                DataGridView5.Columns(4).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView5.Columns(1).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView5.Columns(2).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView5.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView5.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        End If
                    Catch ex As Exception
                    End Try
            End Select
        Next

        For Each Column As DataGridViewColumn In DataGridView6.Columns
            Column.SortMode = DataGridViewColumnSortMode.NotSortable
            Select Case DecimalPlaces
                ' A failure here is swallowed too, and DataGridView7 to DataGridView11 are still
                ' handled.
                Case 0
                    Try
                        If ThouSep = False Then
                            DataGridView6.Columns(2).DefaultCellStyle.Format = "#########"
                            DataGridView6.Columns(4).DefaultCellStyle.Format = "#########"
                        Else
                            DataGridView6.Columns(2).DefaultCellStyle.Format = "##,##,##,###"
                            DataGridView6.Columns(4).DefaultCellStyle.Format = "##,##,##,###"
                        End If
                    Catch ex As Exception
                    End Try
                Case 1
                    Try
                        If ThouSep = False Then
                            DataGridView6.Columns(2).DefaultCellStyle.Format = "#########.#"
                            DataGridView6.Columns(4).DefaultCellStyle.Format = "#########.#"
                        Else
                            DataGridView6.Columns(2).DefaultCellStyle.Format = "##,##,##,###.#"
                            DataGridView6.Columns(4).DefaultCellStyle.Format = "##,##,##,###.#"
                        End If
                    Catch ex As Exception
                    End Try
                Case 2
                    Try
                        ' A five-column grid has indices 0 to 4, so all four writes succeed and
                        ' only column 0 keeps its earlier format.
                        If DataGridView6.ColumnCount = 5 Then
                            If ThouSep = False Then
                                DataGridView6.Columns(1).DefaultCellStyle.Format = "#########.##"
                                DataGridView6.Columns(2).DefaultCellStyle.Format = "#########.##"
                                DataGridView6.Columns(3).DefaultCellStyle.Format = "#########.##"
                                DataGridView6.Columns(4).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView6.Columns(1).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView6.Columns(2).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView6.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView6.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        ElseIf DataGridView6.ColumnCount = 6 Then
                            If ThouSep = False Then
                                DataGridView6.Columns(3).DefaultCellStyle.Format = "#########.##"
                                DataGridView6.Columns(5).DefaultCellStyle.Format = "#########.##"
                                DataGridView6.Columns(2).DefaultCellStyle.Format = "#########.##"
                                DataGridView6.Columns(4).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView6.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView6.Columns(5).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView6.Columns(2).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView6.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        Else
                            ' With two columns, only column 1 gets a format here before Columns(2)
                            ' throws.
                            If ThouSep = False Then
                                DataGridView6.Columns(1).DefaultCellStyle.Format = "#########.##"
                                DataGridView6.Columns(2).DefaultCellStyle.Format = "#########.##"
                                DataGridView6.Columns(3).DefaultCellStyle.Format = "#########.##"
                                DataGridView6.Columns(4).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView6.Columns(1).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView6.Columns(2).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView6.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView6.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        End If
                    Catch ex As Exception
                    End Try
            End Select
        Next

        ' Seventh grid. Disabling sorting and formatting happen in the same pass, and a failed
        ' index is swallowed, so every column of this grid is made unsortable.
        For Each Column As DataGridViewColumn In DataGridView7.Columns
            Column.SortMode = DataGridViewColumnSortMode.NotSortable
            Select Case DecimalPlaces
                ' Without columns 2 and 4 the Catch takes over, and DataGridView8 is still handled.
                Case 0
                    Try
                        If ThouSep = False Then
                            ' DefaultCellStyle is the column's own style. A Format set on a cell's
                            ' Style or on a row's DefaultCellStyle takes precedence over it, so
                            ' cells styled that way keep their own format.
                            DataGridView7.Columns(2).DefaultCellStyle.Format = "#########"
                            DataGridView7.Columns(4).DefaultCellStyle.Format = "#########"
                        Else
                            DataGridView7.Columns(2).DefaultCellStyle.Format = "##,##,##,###"
                            DataGridView7.Columns(4).DefaultCellStyle.Format = "##,##,##,###"
                        End If
                    Catch ex As Exception
                    End Try
                Case 1
                    Try
                        If ThouSep = False Then
                            DataGridView7.Columns(2).DefaultCellStyle.Format = "#########.#"
                            DataGridView7.Columns(4).DefaultCellStyle.Format = "#########.#"
                        Else
                            DataGridView7.Columns(2).DefaultCellStyle.Format = "##,##,##,###.#"
                            DataGridView7.Columns(4).DefaultCellStyle.Format = "##,##,##,###.#"
                        End If
                    Catch ex As Exception
                    End Try
                Case 2
                    Try
                        If DataGridView7.ColumnCount = 5 Then
                            If ThouSep = False Then
                                DataGridView7.Columns(1).DefaultCellStyle.Format = "#########.##"
                                DataGridView7.Columns(2).DefaultCellStyle.Format = "#########.##"
                                DataGridView7.Columns(3).DefaultCellStyle.Format = "#########.##"
                                DataGridView7.Columns(4).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView7.Columns(1).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView7.Columns(2).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView7.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView7.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        ElseIf DataGridView7.ColumnCount = 6 Then
                            If ThouSep = False Then
                                DataGridView7.Columns(3).DefaultCellStyle.Format = "#########.##"
                                DataGridView7.Columns(5).DefaultCellStyle.Format = "#########.##"
                                DataGridView7.Columns(2).DefaultCellStyle.Format = "#########.##"
                                DataGridView7.Columns(4).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView7.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView7.Columns(5).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView7.Columns(2).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView7.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        Else
                            ' Every pattern in this branch has two # after the point, so two
                            ' digits is the limit: 3.14159 shows as 3.14.
                            If ThouSep = False Then
                                DataGridView7.Columns(1).DefaultCellStyle.Format = "#########.##"
                                DataGridView7.Columns(2).DefaultCellStyle.Format = "#########.##"
                                DataGridView7.Columns(3).DefaultCellStyle.Format = "#########.##"
                                DataGridView7.Columns(4).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView7.Columns(1).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView7.Columns(2).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView7.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView7.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        End If
                    Catch ex As Exception
                    End Try
            End Select
        Next

        ' Eighth grid, formatted like the others.
        For Each Column As DataGridViewColumn In DataGridView8.Columns
            Column.SortMode = DataGridViewColumnSortMode.NotSortable
            Select Case DecimalPlaces
                ' A shorter grid throws here, and the Catch lets DataGridView9 to DataGridView11
                ' be processed.
                Case 0
                    ' Both writes sit in one Try, so whether column 2 gets its format depends only
                    ' on whether column 2 exists, not on column 4.
                    Try
                        If ThouSep = False Then
                            DataGridView8.Columns(2).DefaultCellStyle.Format = "#########"
                            DataGridView8.Columns(4).DefaultCellStyle.Format = "#########"
                        Else
                            DataGridView8.Columns(2).DefaultCellStyle.Format = "##,##,##,###"
                            DataGridView8.Columns(4).DefaultCellStyle.Format = "##,##,##,###"
                        End If
                    Catch ex As Exception
                    End Try
                Case 1
                    Try
                        If ThouSep = False Then
                            DataGridView8.Columns(2).DefaultCellStyle.Format = "#########.#"
                            DataGridView8.Columns(4).DefaultCellStyle.Format = "#########.#"
                        Else
                            DataGridView8.Columns(2).DefaultCellStyle.Format = "##,##,##,###.#"
                            DataGridView8.Columns(4).DefaultCellStyle.Format = "##,##,##,###.#"
                        End If
                    Catch ex As Exception
                    End Try
                Case 2
                    Try
                        If DataGridView8.ColumnCount = 5 Then
                            If ThouSep = False Then
                                DataGridView8.Columns(1).DefaultCellStyle.Format = "#########.##"
                                DataGridView8.Columns(2).DefaultCellStyle.Format = "#########.##"
                                DataGridView8.Columns(3).DefaultCellStyle.Format = "#########.##"
                                DataGridView8.Columns(4).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView8.Columns(1).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView8.Columns(2).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView8.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView8.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        ElseIf DataGridView8.ColumnCount = 6 Then
                            If ThouSep = False Then
                                DataGridView8.Columns(3).DefaultCellStyle.Format = "#########.##"
                                DataGridView8.Columns(5).DefaultCellStyle.Format = "#########.##"
                                DataGridView8.Columns(2).DefaultCellStyle.Format = "#########.##"
                                DataGridView8.Columns(4).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView8.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView8.Columns(5).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView8.Columns(2).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView8.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        Else
                            ' Columns past index 4 in a grid that takes this branch are untouched
                            ' by every case, so their format stays whatever was set before.
                            If ThouSep = False Then
                                DataGridView8.Columns(1).DefaultCellStyle.Format = "#########.##"
                                DataGridView8.Columns(2).DefaultCellStyle.Format = "#########.##"
                                DataGridView8.Columns(3).DefaultCellStyle.Format = "#########.##"
                                DataGridView8.Columns(4).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView8.Columns(1).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView8.Columns(2).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView8.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView8.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        End If
                    Catch ex As Exception
                    End Try
            End Select
        Next

        ' DataGridView9 is handled only after DataGridView1 to DataGridView8 have finished, so an
        ' exception escaping an earlier loop outside its Try leaves this grid unchanged.
        For Each Column As DataGridViewColumn In DataGridView9.Columns
            Column.SortMode = DataGridViewColumnSortMode.NotSortable
            Select Case DecimalPlaces
                ' A failure here is swallowed, and DataGridView10 is still handled.
                Case 0
                    ' Columns is indexed by position in the collection. If columns are reordered
                    ' on screen, index 2 still means the third column in the collection, not the
                    ' third one shown.
                    Try
                        If ThouSep = False Then
                            DataGridView9.Columns(2).DefaultCellStyle.Format = "#########"
                            DataGridView9.Columns(4).DefaultCellStyle.Format = "#########"
                        Else
                            DataGridView9.Columns(2).DefaultCellStyle.Format = "##,##,##,###"
                            DataGridView9.Columns(4).DefaultCellStyle.Format = "##,##,##,###"
                        End If
                    Catch ex As Exception
                    End Try
                Case 1
                    Try
                        If ThouSep = False Then
                            DataGridView9.Columns(2).DefaultCellStyle.Format = "#########.#"
                            DataGridView9.Columns(4).DefaultCellStyle.Format = "#########.#"
                        Else
                            DataGridView9.Columns(2).DefaultCellStyle.Format = "##,##,##,###.#"
                            DataGridView9.Columns(4).DefaultCellStyle.Format = "##,##,##,###.#"
                        End If
                    Catch ex As Exception
                    End Try
                Case 2
                    Try
                        If DataGridView9.ColumnCount = 5 Then
                            If ThouSep = False Then
                                DataGridView9.Columns(1).DefaultCellStyle.Format = "#########.##"
                                DataGridView9.Columns(2).DefaultCellStyle.Format = "#########.##"
                                DataGridView9.Columns(3).DefaultCellStyle.Format = "#########.##"
                                DataGridView9.Columns(4).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView9.Columns(1).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView9.Columns(2).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView9.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView9.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        ElseIf DataGridView9.ColumnCount = 6 Then
                            If ThouSep = False Then
                                DataGridView9.Columns(3).DefaultCellStyle.Format = "#########.##"
                                DataGridView9.Columns(5).DefaultCellStyle.Format = "#########.##"
                                DataGridView9.Columns(2).DefaultCellStyle.Format = "#########.##"
                                DataGridView9.Columns(4).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView9.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView9.Columns(5).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView9.Columns(2).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView9.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        Else
                            ' A three-column grid here formats columns 1 and 2, and then
                            ' Columns(3) throws and is swallowed.
                            If ThouSep = False Then
                                DataGridView9.Columns(1).DefaultCellStyle.Format = "#########.##"
                                DataGridView9.Columns(2).DefaultCellStyle.Format = "#########.##"
                                DataGridView9.Columns(3).DefaultCellStyle.Format = "#########.##"
                                DataGridView9.Columns(4).DefaultCellStyle.Format = "#########.##"
                            Else
                                ' With separators and two decimals, 1000 shows as 1,000 with no
                                ' decimal part, since both decimal placeholders are optional.
                                DataGridView9.Columns(1).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView9.Columns(2).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView9.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView9.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        End If
                    Catch ex As Exception
                    End Try
            End Select
        Next

        ' The loop walks this grid's Columns collection while the body changes only style
        ' properties. The collection itself is never changed, so the enumeration stays valid.
        For Each Column As DataGridViewColumn In DataGridView10.Columns
            Column.SortMode = DataGridViewColumnSortMode.NotSortable
            Select Case DecimalPlaces
                ' With fewer than five columns the failure is swallowed here, and DataGridView11
                ' is still processed.
                Case 0
                    Try
                        If ThouSep = False Then
                            DataGridView10.Columns(2).DefaultCellStyle.Format = "#########"
                            DataGridView10.Columns(4).DefaultCellStyle.Format = "#########"
                        Else
                            DataGridView10.Columns(2).DefaultCellStyle.Format = "##,##,##,###"
                            DataGridView10.Columns(4).DefaultCellStyle.Format = "##,##,##,###"
                        End If
                    Catch ex As Exception
                    End Try
                Case 1
                    Try
                        If ThouSep = False Then
                            ' On every grid, columns 2 and 4 are the only ones that Cases 0 and 1
                            ' change. A column that should be rounded to zero or one decimal has
                            ' to sit at one of those two indices.
                            DataGridView10.Columns(2).DefaultCellStyle.Format = "#########.#"
                            DataGridView10.Columns(4).DefaultCellStyle.Format = "#########.#"
                        Else
                            DataGridView10.Columns(2).DefaultCellStyle.Format = "##,##,##,###.#"
                            DataGridView10.Columns(4).DefaultCellStyle.Format = "##,##,##,###.#"
                        End If
                    Catch ex As Exception
                    End Try
                Case 2
                    Try
                        ' A grid with exactly five columns takes this branch whatever ThouSep is;
                        ' the flag only picks between the two sets of patterns inside it.
                        If DataGridView10.ColumnCount = 5 Then
                            If ThouSep = False Then
                                DataGridView10.Columns(1).DefaultCellStyle.Format = "#########.##"
                                DataGridView10.Columns(2).DefaultCellStyle.Format = "#########.##"
                                DataGridView10.Columns(3).DefaultCellStyle.Format = "#########.##"
                                DataGridView10.Columns(4).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView10.Columns(1).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView10.Columns(2).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView10.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView10.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        ElseIf DataGridView10.ColumnCount = 6 Then
                            If ThouSep = False Then
                                DataGridView10.Columns(3).DefaultCellStyle.Format = "#########.##"
                                DataGridView10.Columns(5).DefaultCellStyle.Format = "#########.##"
                                DataGridView10.Columns(2).DefaultCellStyle.Format = "#########.##"
                                DataGridView10.Columns(4).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView10.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView10.Columns(5).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView10.Columns(2).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView10.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        Else
                            If ThouSep = False Then
                                DataGridView10.Columns(1).DefaultCellStyle.Format = "#########.##"
                                DataGridView10.Columns(2).DefaultCellStyle.Format = "#########.##"
                                DataGridView10.Columns(3).DefaultCellStyle.Format = "#########.##"
                                DataGridView10.Columns(4).DefaultCellStyle.Format = "#########.##"
                            Else
                                ' Every column in this branch gets the same text, so
                                ' DataGridView10 ends with identical formats on columns 1 to 4.
                                DataGridView10.Columns(1).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView10.Columns(2).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView10.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView10.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        End If
                    Catch ex As Exception
                    End Try
            End Select
        Next

        ' Last grid, same scheme.
        For Each Column As DataGridViewColumn In DataGridView11.Columns
            Column.SortMode = DataGridViewColumnSortMode.NotSortable
            Select Case DecimalPlaces
                ' With fewer than five columns, the exception is swallowed after column 2, if
                ' present, was formatted.
                Case 0
                    Try
                        If ThouSep = False Then
                            DataGridView11.Columns(2).DefaultCellStyle.Format = "#########"
                            DataGridView11.Columns(4).DefaultCellStyle.Format = "#########"
                        Else
                            DataGridView11.Columns(2).DefaultCellStyle.Format = "##,##,##,###"
                            DataGridView11.Columns(4).DefaultCellStyle.Format = "##,##,##,###"
                        End If
                    Catch ex As Exception
                    End Try
                Case 1
                    Try
                        ' With one decimal and no separators, 1234567.89 shows as 1234567.9.
                        If ThouSep = False Then
                            DataGridView11.Columns(2).DefaultCellStyle.Format = "#########.#"
                            DataGridView11.Columns(4).DefaultCellStyle.Format = "#########.#"
                        Else
                            DataGridView11.Columns(2).DefaultCellStyle.Format = "##,##,##,###.#"
                            DataGridView11.Columns(4).DefaultCellStyle.Format = "##,##,##,###.#"
                        End If
                    Catch ex As Exception
                    End Try
                Case 2
                    Try
                        ' This is the last Case 2 block. After it the method ends, having given
                        ' every grid the same DecimalPlaces and ThouSep choice, each limited to
                        ' the columns its width allows.
                        If DataGridView11.ColumnCount = 5 Then
                            If ThouSep = False Then
                                DataGridView11.Columns(1).DefaultCellStyle.Format = "#########.##"
                                DataGridView11.Columns(2).DefaultCellStyle.Format = "#########.##"
                                DataGridView11.Columns(3).DefaultCellStyle.Format = "#########.##"
                                DataGridView11.Columns(4).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView11.Columns(1).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView11.Columns(2).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView11.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView11.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        ElseIf DataGridView11.ColumnCount = 6 Then
                            If ThouSep = False Then
                                DataGridView11.Columns(3).DefaultCellStyle.Format = "#########.##"
                                DataGridView11.Columns(5).DefaultCellStyle.Format = "#########.##"
                                DataGridView11.Columns(2).DefaultCellStyle.Format = "#########.##"
                                DataGridView11.Columns(4).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView11.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView11.Columns(5).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView11.Columns(2).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView11.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        Else
                            ' A one-column grid reaches this branch and throws at Columns(1)
                            ' before any write. It keeps its sort change from the loop but gets no
                            ' format.
                            If ThouSep = False Then
                                DataGridView11.Columns(1).DefaultCellStyle.Format = "#########.##"
                                DataGridView11.Columns(2).DefaultCellStyle.Format = "#########.##"
                                DataGridView11.Columns(3).DefaultCellStyle.Format = "#########.##"
                                DataGridView11.Columns(4).DefaultCellStyle.Format = "#########.##"
                            Else
                                ' Nothing is reported after a swallowed exception, so a caller
                                ' cannot tell from this method whether a grid got all, some or
                                ' none of its formats.
                                DataGridView11.Columns(1).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView11.Columns(2).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView11.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView11.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        End If
                    Catch ex As Exception
                    End Try
            End Select
        Next

    End Sub

End Class

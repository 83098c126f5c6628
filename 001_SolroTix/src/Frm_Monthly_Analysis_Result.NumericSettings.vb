' Prepares eight DataGridViews for display and also offers two standalone helpers, one turning a
' 1-based column number into letters and one releasing a COM object. NumericSettings walks
' DataGridView1 through DataGridView8 in turn. For each grid it switches every column to
' NotSortable and gives two amount columns a numeric Format chosen from the decimal-place count
' and the grouping flag. Which indices count as amount columns is decided per grid from that
' grid's ColumnCount alone, so grids of different widths can be handled in one call. The members
' share no fields and need no call order; each grid keeps whatever formats were last written to
' it.
Imports System.Data.OleDb
Imports System.Management

Partial Public Class Frm_Monthly_Analysis_Result
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' DecimalPlaces is matched exactly against 0, 1 and 2. Any other value, such as 3 or 1.5,
    ''' falls through every Case, so the columns only lose sorting and keep their previous Format.
    ''' ThouSep picks the pattern with group separators over the plain one. Each grid has its own
    ''' loop, and format errors are caught inside it.
    ''' </summary>
    Private Sub NumericSettings(DecimalPlaces As Single, ThouSep As Boolean)
        ' Format the column data as a numeric value
        For Each col As DataGridViewColumn In DataGridView1.Columns
            ' Sorting is switched off before the Try and outside it, so it reaches every column
            ' even when the format lines below throw. An exception from this line or from the loop
            ' header is not caught, and it would end NumericSettings before the remaining grids.
            col.SortMode = DataGridViewColumnSortMode.NotSortable
            ' The Select sits inside the column loop, so the same two formats are written once per
            ' column. A seven-column grid repeats the assignments seven times and ends in the same
            ' state. A grid with no columns runs no iterations and gets no formats at all.
            Select Case DecimalPlaces
                ' Zero decimal places: values are rounded to whole numbers, so 1234.56 shows as
                ' 1235. The # placeholders are optional digits, so a value of exactly 0 shows as
                ' an empty cell rather than 0.
                Case 0.0
                    Try
                        ' Cases 0 and 1 pick the amount columns by ColumnCount, as case 2 does. A grid
                        ' with fewer than five columns raises an index error, which the Catch ignores,
                        ' so the grids after this one are still formatted.
                        If ThouSep = False Then
                            ' With three or four columns, this first assignment succeeds on index
                            ' 2 before the next line fails on index 4. Only one amount column then
                            ' gets its format.
                            DataGridView1.Columns.Item(If(DataGridView1.ColumnCount = 7, 4, If(DataGridView1.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########"
                            ' A grid wider than seven columns, for example eight, also falls to
                            ' indices 2 and 4, because only exact counts of 6 and 7 shift the
                            ' positions.
                            DataGridView1.Columns.Item(If(DataGridView1.ColumnCount = 7, 6, If(DataGridView1.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########"
                        Else
                            ' Commas between # placeholders only switch on digit grouping. The
                            ' group sizes come from the current culture, not from where the commas
                            ' sit in the pattern. Under an en-US culture 1234567 shows as
                            ' 1,234,567, while a culture with group sizes 3 then 2 shows
                            ' 12,34,567.
                            DataGridView1.Columns.Item(If(DataGridView1.ColumnCount = 7, 4, If(DataGridView1.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###"
                            ' The second amount column gets the identical pattern, so when both
                            ' assignments succeed the two columns round and group alike.
                            DataGridView1.Columns.Item(If(DataGridView1.ColumnCount = 7, 6, If(DataGridView1.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###"
                        End If
                    Catch ex As Exception
                    End Try
                ' One decimal place: 12.34 shows as 12.3. Because the fractional # is optional,
                ' 12.0 shows as 12 with no decimal point, and 0.4 shows as .4 without a leading
                ' zero.
                Case 1.0
                    Try
                        If ThouSep = False Then
                            ' Without grouping, 98765.43 in the first amount column displays as
                            ' 98765.4.
                            DataGridView1.Columns.Item(If(DataGridView1.ColumnCount = 7, 4, If(DataGridView1.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########.#"
                            DataGridView1.Columns.Item(If(DataGridView1.ColumnCount = 7, 6, If(DataGridView1.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########.#"
                        Else
                            ' Grouped with one decimal, 1234567.89 under an en-US culture displays
                            ' as 1,234,567.9.
                            DataGridView1.Columns.Item(If(DataGridView1.ColumnCount = 7, 4, If(DataGridView1.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###.#"
                            DataGridView1.Columns.Item(If(DataGridView1.ColumnCount = 7, 6, If(DataGridView1.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###.#"
                        End If
                    Catch ex As Exception
                    End Try
                ' Two decimal places: 1234.567 shows as 1234.57, while 1234.5 shows as 1234.5
                ' because the trailing # adds no zero.
                Case 2.0
                    Try
                        ' As in cases 0 and 1, the amount columns follow ColumnCount. Seven
                        ' columns use 4 and 6, six columns use 3 and 5, and any other count uses 2
                        ' and 4.
                        If DataGridView1.ColumnCount = 7 Then
                            If ThouSep = False Then
                                ' In the seven-column layout the amounts sit one column further
                                ' right than in the six-column layout, and two further than in
                                ' the layout of any other width.
                                DataGridView1.Columns.Item(4).DefaultCellStyle.Format = "#########.##"
                                DataGridView1.Columns.Item(6).DefaultCellStyle.Format = "#########.##"
                            Else
                                ' Grouped, a value of 1234567.891 in column 4 or 6 of a
                                ' seven-column grid shows as 1,234,567.89 under an en-US culture.
                                DataGridView1.Columns.Item(4).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView1.Columns.Item(6).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        ElseIf DataGridView1.ColumnCount = 6 Then
                            ' Nothing here resets a Format. If this grid had seven columns at an
                            ' earlier call and six now, column 4 keeps the pattern the earlier
                            ' call gave it, as long as the same column objects remain, while 3 and
                            ' 5 receive the new one.
                            If ThouSep = False Then
                                DataGridView1.Columns.Item(3).DefaultCellStyle.Format = "#########.##"
                                DataGridView1.Columns.Item(5).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView1.Columns.Item(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView1.Columns.Item(5).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        Else
                            ' The fallback covers every count except 6 and 7. With fewer than five
                            ' columns its second assignment throws, and the Catch below ends only
                            ' this column's attempt; the loop goes on to the next column, which
                            ' fails the same way.
                            If ThouSep = False Then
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
        ' DataGridView2 is judged by its own ColumnCount, so in the same call it may use different
        ' amount indices from DataGridView1.
        For Each col As DataGridViewColumn In DataGridView2.Columns
            col.SortMode = DataGridViewColumnSortMode.NotSortable
            ' With DecimalPlaces 3, no Case matches here, and this loop only turns sorting off for
            ' DataGridView2.
            Select Case DecimalPlaces
                Case 0.0
                    Try
                        If ThouSep = False Then
                            ' Example: a six-column DataGridView2 with DecimalPlaces 0 and no
                            ' grouping gets "#########" on columns 3 and 5.
                            DataGridView2.Columns.Item(If(DataGridView2.ColumnCount = 7, 4, If(DataGridView2.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########"
                            DataGridView2.Columns.Item(If(DataGridView2.ColumnCount = 7, 6, If(DataGridView2.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########"
                        Else
                            DataGridView2.Columns.Item(If(DataGridView2.ColumnCount = 7, 4, If(DataGridView2.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###"
                            DataGridView2.Columns.Item(If(DataGridView2.ColumnCount = 7, 6, If(DataGridView2.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###"
                        End If
                    Catch ex As Exception
                    End Try
                Case 1.0
                    Try
                        If ThouSep = False Then
                            ' For a seven-column DataGridView2 with one decimal and no grouping,
                            ' 45.67 in column 4 shows as 45.7.
                            DataGridView2.Columns.Item(If(DataGridView2.ColumnCount = 7, 4, If(DataGridView2.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########.#"
                            DataGridView2.Columns.Item(If(DataGridView2.ColumnCount = 7, 6, If(DataGridView2.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########.#"
                        Else
                            DataGridView2.Columns.Item(If(DataGridView2.ColumnCount = 7, 4, If(DataGridView2.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###.#"
                            DataGridView2.Columns.Item(If(DataGridView2.ColumnCount = 7, 6, If(DataGridView2.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###.#"
                        End If
                    Catch ex As Exception
                    End Try
                ' With two decimals and a five-column DataGridView2, the fallback branch formats
                ' indices 2 and 4, index 4 being its last column.
                Case 2.0
                    Try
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
        ' A call made while DataGridView3 has no columns does nothing to it. Columns added
        ' afterwards keep their default sort mode and format until NumericSettings runs again.
        For Each col As DataGridViewColumn In DataGridView3.Columns
            col.SortMode = DataGridViewColumnSortMode.NotSortable
            Select Case DecimalPlaces
                Case 0.0
                    Try
                        If ThouSep = False Then
                            DataGridView3.Columns.Item(If(DataGridView3.ColumnCount = 7, 4, If(DataGridView3.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########"
                            DataGridView3.Columns.Item(If(DataGridView3.ColumnCount = 7, 6, If(DataGridView3.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########"
                        Else
                            DataGridView3.Columns.Item(If(DataGridView3.ColumnCount = 7, 4, If(DataGridView3.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###"
                            DataGridView3.Columns.Item(If(DataGridView3.ColumnCount = 7, 6, If(DataGridView3.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###"
                        End If
                    Catch ex As Exception
                    End Try
                Case 1.0
                    Try
                        If ThouSep = False Then
                            DataGridView3.Columns.Item(If(DataGridView3.ColumnCount = 7, 4, If(DataGridView3.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########.#"
                            DataGridView3.Columns.Item(If(DataGridView3.ColumnCount = 7, 6, If(DataGridView3.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########.#"
                        Else
                            ' The pattern has a single section, so negative values keep their
                            ' minus sign: grouped with one decimal, -1234.56 shows as -1,234.6
                            ' under an en-US culture.
                            DataGridView3.Columns.Item(If(DataGridView3.ColumnCount = 7, 4, If(DataGridView3.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###.#"
                            DataGridView3.Columns.Item(If(DataGridView3.ColumnCount = 7, 6, If(DataGridView3.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###.#"
                        End If
                    Catch ex As Exception
                    End Try
                Case 2.0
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
        ' An Integer argument such as 2 widens to the Single 2.0 and matches Case 2.0 exactly. A
        ' computed value like 1.9999 matches no Case, so DataGridView4's formats stay as they
        ' were.
        For Each col As DataGridViewColumn In DataGridView4.Columns
            col.SortMode = DataGridViewColumnSortMode.NotSortable
            Select Case DecimalPlaces
                Case 0.0
                    Try
                        If ThouSep = False Then
                            DataGridView4.Columns.Item(If(DataGridView4.ColumnCount = 7, 4, If(DataGridView4.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########"
                            DataGridView4.Columns.Item(If(DataGridView4.ColumnCount = 7, 6, If(DataGridView4.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########"
                        Else
                            ' Separators appear only once a group is full: with grouping, 1000
                            ' shows as 1,000 while 999 stays 999.
                            DataGridView4.Columns.Item(If(DataGridView4.ColumnCount = 7, 4, If(DataGridView4.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###"
                            DataGridView4.Columns.Item(If(DataGridView4.ColumnCount = 7, 6, If(DataGridView4.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###"
                        End If
                    Catch ex As Exception
                    End Try
                Case 1.0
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
                Case 2.0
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
        For Each col As DataGridViewColumn In DataGridView5.Columns
            col.SortMode = DataGridViewColumnSortMode.NotSortable
            Select Case DecimalPlaces
                Case 0.0
                    Try
                        If ThouSep = False Then
                            ' A Format changes the display only when the cell holds a number. If
                            ' DataGridView5's amount cells hold strings, their text is shown
                            ' unchanged.
                            DataGridView5.Columns.Item(If(DataGridView5.ColumnCount = 7, 4, If(DataGridView5.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########"
                            DataGridView5.Columns.Item(If(DataGridView5.ColumnCount = 7, 6, If(DataGridView5.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########"
                        Else
                            DataGridView5.Columns.Item(If(DataGridView5.ColumnCount = 7, 4, If(DataGridView5.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###"
                            DataGridView5.Columns.Item(If(DataGridView5.ColumnCount = 7, 6, If(DataGridView5.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###"
                        End If
                    Catch ex As Exception
                    End Try
                Case 1.0
                    Try
                        If ThouSep = False Then
                            ' The nine integer placeholders do not limit width: with one decimal,
                            ' 12345678901.24 shows as 12345678901.2, every integer digit kept.
                            DataGridView5.Columns.Item(If(DataGridView5.ColumnCount = 7, 4, If(DataGridView5.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########.#"
                            DataGridView5.Columns.Item(If(DataGridView5.ColumnCount = 7, 6, If(DataGridView5.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########.#"
                        Else
                            DataGridView5.Columns.Item(If(DataGridView5.ColumnCount = 7, 4, If(DataGridView5.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###.#"
                            DataGridView5.Columns.Item(If(DataGridView5.ColumnCount = 7, 6, If(DataGridView5.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###.#"
                        End If
                    Catch ex As Exception
                    End Try
                Case 2.0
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
        ' The indices for DataGridView6 are fixed by position, so if its amounts sit elsewhere,
        ' other columns receive these patterns instead.
        For Each col As DataGridViewColumn In DataGridView6.Columns
            col.SortMode = DataGridViewColumnSortMode.NotSortable
            Select Case DecimalPlaces
                Case 0.0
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
                Case 1.0
                    Try
                        If ThouSep = False Then
                            DataGridView6.Columns.Item(If(DataGridView6.ColumnCount = 7, 4, If(DataGridView6.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########.#"
                            DataGridView6.Columns.Item(If(DataGridView6.ColumnCount = 7, 6, If(DataGridView6.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########.#"
                        Else
                            DataGridView6.Columns.Item(If(DataGridView6.ColumnCount = 7, 4, If(DataGridView6.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###.#"
                            DataGridView6.Columns.Item(If(DataGridView6.ColumnCount = 7, 6, If(DataGridView6.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###.#"
                        End If
                    Catch ex As Exception
                    End Try
                Case 2.0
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
        ' ColumnCount includes hidden columns. A DataGridView7 showing five columns but holding
        ' seven, two of them invisible, is formatted at indices 4 and 6.
        For Each col As DataGridViewColumn In DataGridView7.Columns
            col.SortMode = DataGridViewColumnSortMode.NotSortable
            Select Case DecimalPlaces
                Case 0.0
                    Try
                        If ThouSep = False Then
                            DataGridView7.Columns.Item(If(DataGridView7.ColumnCount = 7, 4, If(DataGridView7.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########"
                            DataGridView7.Columns.Item(If(DataGridView7.ColumnCount = 7, 6, If(DataGridView7.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########"
                        Else
                            DataGridView7.Columns.Item(If(DataGridView7.ColumnCount = 7, 4, If(DataGridView7.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###"
                            DataGridView7.Columns.Item(If(DataGridView7.ColumnCount = 7, 6, If(DataGridView7.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###"
                        End If
                    Catch ex As Exception
                    End Try
                Case 1.0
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
                ' A zero amount shows as an empty cell with two decimals too, since no 0
                ' placeholder forces a digit before or after the point.
                Case 2.0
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
        ' DataGridView8 is the last grid handled. Once its loop ends, NumericSettings returns
        ' without reporting which grids or columns it could not format.
        For Each col As DataGridViewColumn In DataGridView8.Columns
            col.SortMode = DataGridViewColumnSortMode.NotSortable
            Select Case DecimalPlaces
                Case 0.0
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
                Case 1.0
                    Try
                        If ThouSep = False Then
                            DataGridView8.Columns.Item(If(DataGridView8.ColumnCount = 7, 4, If(DataGridView8.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########.#"
                            DataGridView8.Columns.Item(If(DataGridView8.ColumnCount = 7, 6, If(DataGridView8.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########.#"
                        Else
                            DataGridView8.Columns.Item(If(DataGridView8.ColumnCount = 7, 4, If(DataGridView8.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###.#"
                            DataGridView8.Columns.Item(If(DataGridView8.ColumnCount = 7, 6, If(DataGridView8.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###.#"
                        End If
                    Catch ex As Exception
                    End Try
                ' With DecimalPlaces 2 and ThouSep True, a six-column DataGridView8 shows
                ' 9876543.21 in columns 3 and 5 as 9,876,543.21 under an en-US culture.
                Case 2.0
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
    End Sub
    ''' <summary>
    ''' Maps a 1-based column number to letters: 1 gives A, 26 gives Z, 27 gives AA, and so on up to
    ''' 702, which gives ZZ. Inputs of 0, negatives, and 703 or more return a dash, so a
    ''' three-letter name such as AAA is never produced.
    ''' </summary>
    Private Function ConvertToLetter(ByVal num As Integer) As String
        num -= 1  'Adjust so it's 0 based
        ' 702 is the count of names of up to two letters, 26 single letters plus 26 times 26
        ' pairs, so after the shift the valid values are 0 to 701.
        If num < 0 Or num >= 702 Then Return "-"   'One or two digits only please
        If num < 26 Then 'One digit
            ' Chr(65) is A, so num 0 gives A and num 25 gives Z.
            Return Chr(num + 65)
        Else  'Two digits
            ' The first letter adds 64 rather than 65 because num \ 26 is at least 1 here. Input
            ' 28 becomes num 27: 27 \ 26 = 1 gives A, and 27 Mod 26 = 1 gives B, so AB. Input 702
            ' becomes num 701: 701 \ 26 = 26 gives Z, and 701 Mod 26 = 25 gives Z, so ZZ.
            Return Chr((num \ 26) + 64) & Chr((num Mod 26) + 65)
        End If
    End Function
    ''' <summary>
    ''' Drops one COM reference held for obj and then forces a garbage collection. Any failure is
    ''' swallowed, so the caller gets no signal when the release did not happen.
    ''' </summary>
    Private Sub releaseObject1(ByVal obj As Object)
        Try
            ' ReleaseComObject decrements the runtime callable wrapper's reference count by one.
            ' An object that reached managed code several times through the same wrapper may
            ' therefore stay alive after a single call.
            System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            ' obj is passed ByVal, so this clears only the method's own copy of the reference; the
            ' caller's variable still refers to the wrapper.
            obj = Nothing
        Catch ex As Exception
            ' Reached when the release throws, for instance with an ArgumentException for an
            ' object that is not a COM object; the exception is discarded.
            obj = Nothing
        Finally
            ' Finally runs on both paths, so each call triggers a collection whether or not the
            ' release succeeded.
            GC.Collect()
        End Try
    End Sub
End Class

' Sets number display formats and header sorting on the form's five grids, and closes the form
' when Cancel is clicked. Two routines write DefaultCellStyle.Format on the same grids. Decimals
' gives N2 to every column whose text lacks "Date". NumericSettings turns off header sorting on
' all columns and writes custom "#" patterns to a few columns picked by each grid's column count.
' On columns both routines touch, whichever runs later decides what shows, so the caller sets the
' order. Errors are discarded everywhere: Decimals has one handler around all five grids, and
' NumericSettings has one per Case per column.
Imports System.Windows.Forms

Partial Public Class Frm_ResultForm_PatternAnalysis
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Walks DataGridView1 to DataGridView5 in order and sets each column's default format to N2,
    ''' skipping any column whose text contains "Date". Only the Format string changes; values,
    ''' widths and sort modes stay as they are.
    ''' </summary>
    Private Sub Decimals()

        ' One Try covers all five loops, so an exception in any grid ends the method at that
        ' point: the grids after it keep their old formats and nothing is reported. A grid with no
        ' columns gives an upper bound of -1, so its loop body never runs.
        Try

            For i = 0 To Me.DataGridView1.Columns.Count - 1

                Dim column As String = Nothing
                ' DataGridViewColumn.ToString builds its text from the column's Name and Index,
                ' not from HeaderText, so the "Date" test below matches on the column name.
                column = Me.DataGridView1.Columns.Item(i).ToString
                ' String.Contains is ordinal and case-sensitive: a column named "OrderDate" is
                ' skipped, but one named "date" or "DATE" is not and gets N2.
                If column.Contains("Date") Then
                    Continue For
                End If
                ' N2 rounds to two decimals and groups digits by the current culture, so 1234.5
                ' shows as 1,234.50 under a culture that groups with commas. Cells holding text
                ' rather than numbers show as they are.
                Me.DataGridView1.Columns(i).DefaultCellStyle.Format = "N2"
            Next


            ' Same pass for DataGridView2. It runs only if every column of DataGridView1 was set
            ' without an exception.
            For i = 0 To Me.DataGridView2.Columns.Count - 1

                Dim column As String = Nothing
                column = Me.DataGridView2.Columns.Item(i).ToString
                If column.Contains("Date") Then
                    Continue For
                End If
                Me.DataGridView2.Columns(i).DefaultCellStyle.Format = "N2"
            Next

            ' Same rule for DataGridView3. The format is stored on each column object, so columns
            ' created after this call do not inherit it and need the pass again.
            For i = 0 To Me.DataGridView3.Columns.Count - 1

                Dim column As String = Nothing
                column = Me.DataGridView3.Columns.Item(i).ToString
                If column.Contains("Date") Then
                    Continue For
                End If
                Me.DataGridView3.Columns(i).DefaultCellStyle.Format = "N2"
            Next


            ' Same rule for DataGridView4.
            For i = 0 To Me.DataGridView4.Columns.Count - 1

                Dim column As String = Nothing
                column = Me.DataGridView4.Columns.Item(i).ToString
                If column.Contains("Date") Then
                    Continue For
                End If
                Me.DataGridView4.Columns(i).DefaultCellStyle.Format = "N2"
            Next


            ' DataGridView5 comes last, so it is left unformatted when any earlier grid throws.
            For i = 0 To Me.DataGridView5.Columns.Count - 1

                Dim column As String = Nothing
                column = Me.DataGridView5.Columns.Item(i).ToString
                If column.Contains("Date") Then
                    Continue For
                End If
                Me.DataGridView5.Columns(i).DefaultCellStyle.Format = "N2"
            Next

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Sets NotSortable on every column of the five grids. For DecimalPlaces 0, 1 or 2, it also
    ''' sets number formats on column positions chosen by grid width. Any other value, including a
    ''' fraction such as 1.5, matches no Case and only changes sorting. A grid with no columns never
    ''' enters its loop and is left untouched.
    ''' </summary>
    Private Sub NumericSettings(ByVal DecimalPlaces As Single, ByVal ThouSep As Boolean)
        ' The Select Case sits inside the column loop, so a grid with N columns gets the same
        ' fixed indexes written N times. The result is the same as writing them once, because
        ' every pass writes the same strings. Only SortMode depends on the loop variable.
        For Each column As DataGridViewColumn In Me.DataGridView1.Columns

            ' NotSortable stops header clicks from sorting, so rows stay in the order they were
            ' loaded unless code sorts them.
            column.SortMode = DataGridViewColumnSortMode.NotSortable
            ' Each Case and ThouSep choice only picks which pattern string is written. Stored cell
            ' values are never changed; only the displayed text is rounded.
            Select Case DecimalPlaces
                Case 0
                    Try
                        If ThouSep = False Then
                            ' Cases 0 and 1 target columns 2 and 4, or 3 and 5 with six columns and
                            ' 4 and 6 with seven, inside a Try. A grid with fewer than five columns
                            ' throws ArgumentOutOfRangeException, which the Catch discards, and the
                            ' later grids are still handled. "#" placeholders show nothing for a
                            ' value of zero. A value that rounds to zero, such as 0.4, also shows as
                            ' blank.
                            DataGridView1.Columns.Item(If(DataGridView1.ColumnCount = 7, 4, If(DataGridView1.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########"
                            ' At every width, the second target sits two positions to the right of
                            ' the first: 4 and 6, 3 and 5, or 2 and 4.
                            DataGridView1.Columns.Item(If(DataGridView1.ColumnCount = 7, 6, If(DataGridView1.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########"
                        Else
                            ' A comma between digit placeholders turns on grouping with the
                            ' culture's group sizes; where the commas sit in the pattern does not
                            ' set those sizes. Under a culture that groups by three, 1234567 shows
                            ' as 1,234,567, not 12,34,567.
                            DataGridView1.Columns.Item(If(DataGridView1.ColumnCount = 7, 4, If(DataGridView1.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###"
                            DataGridView1.Columns.Item(If(DataGridView1.ColumnCount = 7, 6, If(DataGridView1.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###"
                        End If
                    Catch ex As Exception
                    End Try
                ' Case 1 picks columns the same way as Case 0 and allows one optional decimal.
                ' With four columns, index 2 is written first and index 4 then throws, so that
                ' grid ends up with only one column formatted.
                Case 1
                    Try
                        If ThouSep = False Then
                            ' One "#" after the point rounds to one decimal and drops a trailing
                            ' zero: 12.34 shows as 12.3 and 12.0 as 12. Integer digits beyond the
                            ' nine placeholders are still shown.
                            DataGridView1.Columns.Item(If(DataGridView1.ColumnCount = 7, 4, If(DataGridView1.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########.#"
                            DataGridView1.Columns.Item(If(DataGridView1.ColumnCount = 7, 6, If(DataGridView1.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########.#"
                        Else
                            DataGridView1.Columns.Item(If(DataGridView1.ColumnCount = 7, 4, If(DataGridView1.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###.#"
                            DataGridView1.Columns.Item(If(DataGridView1.ColumnCount = 7, 6, If(DataGridView1.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###.#"
                        End If
                    Catch ex As Exception
                    End Try
                ' Unlike Cases 0 and 1, Case 2 picks columns through explicit branches, and its
                ' fallback targets three columns rather than two.
                Case 2
                    ' Errors here are swallowed, as in Cases 0 and 1. A grid too narrow for
                    ' the indexes below keeps its earlier formats, and the loop goes on.
                    Try
                        ' A seven-column grid gets two decimals on columns 4 and 6, the same
                        ' positions Cases 0 and 1 use at that width.
                        If DataGridView1.ColumnCount = 7 Then
                            If ThouSep = False Then
                                DataGridView1.Columns.Item(4).DefaultCellStyle.Format = "#########.##"
                                DataGridView1.Columns.Item(6).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView1.Columns.Item(4).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView1.Columns.Item(6).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        ElseIf DataGridView1.ColumnCount = 6 Then
                            ' At six columns the targets are 3 and 5, matching the other Cases.
                            If ThouSep = False Then
                                DataGridView1.Columns.Item(3).DefaultCellStyle.Format = "#########.##"
                                DataGridView1.Columns.Item(5).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView1.Columns.Item(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView1.Columns.Item(5).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        Else
                            ' Any other width, including five, formats columns 1, 3 and 4, while
                            ' Cases 0 and 1 would use 2 and 4 at that width. Nothing resets
                            ' earlier formats. If a five-column grid moves from 2 to 1 decimal
                            ' places, columns 1 and 3 keep their two-decimal patterns and column 2
                            ' gets the one-decimal one.
                            If ThouSep = False Then
                                ' Writes go in the order 1, 3, 4. With four columns, 1 and 3 take
                                ' the pattern before index 4 throws; with two columns only column
                                ' 1 does.
                                DataGridView1.Columns.Item(1).DefaultCellStyle.Format = "#########.##"
                                DataGridView1.Columns.Item(3).DefaultCellStyle.Format = "#########.##"
                                DataGridView1.Columns.Item(4).DefaultCellStyle.Format = "#########.##"
                            Else
                                ' Same three positions with grouping: 1234567.891 shows as
                                ' 1,234,567.89 under a culture that groups by three.
                                DataGridView1.Columns.Item(1).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView1.Columns.Item(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView1.Columns.Item(4).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        End If


                    Catch ex As Exception

                    End Try

            End Select

        Next
        ' DataGridView2 repeats the DataGridView1 block with the same decimal, separator and width
        ' rules. Each grid's width is checked on its own, so the five grids can end up with
        ' formats on different positions.
        For Each column As DataGridViewColumn In Me.DataGridView2.Columns

            column.SortMode = DataGridViewColumnSortMode.NotSortable
            Select Case DecimalPlaces
                Case 0
                    Try
                        If ThouSep = False Then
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
                            DataGridView2.Columns.Item(If(DataGridView2.ColumnCount = 7, 4, If(DataGridView2.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###.#"
                            DataGridView2.Columns.Item(If(DataGridView2.ColumnCount = 7, 6, If(DataGridView2.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###.#"
                        End If
                    Catch ex As Exception
                    End Try
                ' As in DataGridView1, the fallback width here sets columns 1, 3 and 4 rather than
                ' the 2 and 4 used by Cases 0 and 1.
                Case 2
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
                                DataGridView2.Columns.Item(1).DefaultCellStyle.Format = "#########.##"
                                DataGridView2.Columns.Item(3).DefaultCellStyle.Format = "#########.##"
                                DataGridView2.Columns.Item(4).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView2.Columns.Item(1).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView2.Columns.Item(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView2.Columns.Item(4).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        End If


                    Catch ex As Exception

                    End Try

            End Select

        Next

        ' DataGridView3 follows the same rules. A failure in an earlier grid's Case does not stop
        ' this loop, because each Try sits inside its own loop body.
        For Each column As DataGridViewColumn In Me.DataGridView3.Columns

            column.SortMode = DataGridViewColumnSortMode.NotSortable
            Select Case DecimalPlaces
                Case 0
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
                                DataGridView3.Columns.Item(1).DefaultCellStyle.Format = "#########.##"
                                DataGridView3.Columns.Item(3).DefaultCellStyle.Format = "#########.##"
                                DataGridView3.Columns.Item(4).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView3.Columns.Item(1).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView3.Columns.Item(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView3.Columns.Item(4).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        End If


                    Catch ex As Exception

                    End Try

            End Select

        Next
        ' DataGridView4 follows the same rules and the same width-based positions.
        For Each column As DataGridViewColumn In Me.DataGridView4.Columns

            column.SortMode = DataGridViewColumnSortMode.NotSortable
            Select Case DecimalPlaces
                Case 0
                    Try
                        If ThouSep = False Then
                            DataGridView4.Columns.Item(If(DataGridView4.ColumnCount = 7, 4, If(DataGridView4.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########"
                            DataGridView4.Columns.Item(If(DataGridView4.ColumnCount = 7, 6, If(DataGridView4.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########"
                        Else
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
                            If ThouSep = False Then
                                DataGridView4.Columns.Item(1).DefaultCellStyle.Format = "#########.##"
                                DataGridView4.Columns.Item(3).DefaultCellStyle.Format = "#########.##"
                                DataGridView4.Columns.Item(4).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView4.Columns.Item(1).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView4.Columns.Item(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView4.Columns.Item(4).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        End If

                    Catch ex As Exception

                    End Try
            End Select

        Next
        ' DataGridView5 is handled last. After this loop every column of all five grids is
        ' NotSortable, whatever DecimalPlaces was.
        For Each column As DataGridViewColumn In Me.DataGridView5.Columns

            column.SortMode = DataGridViewColumnSortMode.NotSortable
            Select Case DecimalPlaces
                Case 0
                    Try
                        If ThouSep = False Then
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
                ' Here too, widths other than six or seven get columns 1, 3 and 4.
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
                            If ThouSep = False Then
                                DataGridView5.Columns.Item(1).DefaultCellStyle.Format = "#########.##"
                                DataGridView5.Columns.Item(3).DefaultCellStyle.Format = "#########.##"
                                DataGridView5.Columns.Item(4).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView5.Columns.Item(1).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView5.Columns.Item(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView5.Columns.Item(4).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        End If

                    Catch ex As Exception

                    End Try

            End Select

        Next
    End Sub

    ''' <summary>
    ''' Closes the form when Cancel is clicked and does nothing else first; grid formats and sort
    ''' modes are neither saved nor undone.
    ''' </summary>
    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click
        Me.Close()
    End Sub
End Class

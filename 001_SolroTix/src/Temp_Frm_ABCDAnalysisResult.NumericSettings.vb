' Sets the decimal places and thousands grouping of two value columns in each of four result grids
' on this form, and turns off sorting on every column of those grids. NumericSettings handles the
' four grids one after another with the same rules and picks the two columns to format from each
' grid's own column count. The grids must already have their columns when it is called; a grid
' with no columns is left as it is. No state is kept between calls: each call overwrites
' DefaultCellStyle.Format on the chosen columns. The cancel button closes the form.
Partial Public Class Temp_Frm_ABCDAnalysisResult
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Nothing is returned and no error escapes, because every format step is wrapped in a Try
    ''' whose exception is discarded. ThouSep chooses between a plain digit format and one with
    ''' group separators. A grid's look can change only through DecimalPlaces values that match a
    ''' case.
    ''' </summary>
    Private Sub NumericSettings(DecimalPlaces As Single, ThouSep As Boolean)
        ' The loop variable is shared by all four loops and is used only to set each column's sort
        ' mode.
        Dim colm As DataGridViewColumn
        ' The format steps sit inside this loop, so they run once per column and give the same
        ' result each time. A grid with no columns gets no formatting at all and raises no index
        ' error.
        For Each colm In DataGridView1.Columns
            ' Sorting is turned off for every column, whatever DecimalPlaces is, so clicking a
            ' header never reorders the rows.
            colm.SortMode = DataGridViewColumnSortMode.NotSortable
            ' DecimalPlaces is a Single, so the cases match only the exact values 0, 1 and 2. A
            ' value of 1.0 takes Case 1, while 0.5 or 3 matches nothing and leaves every format
            ' unchanged.
            Select Case DecimalPlaces
                Case 0
                    ' Each case has its own Try. An index error ends only the remaining
                    ' assignments of that case for the current pass of the loop.
                    Try
                        ' The 0 and 1 cases pick the columns by the column count, as the two-decimal
                        ' case does, and an index out of range on a grid with fewer than five
                        ' columns is discarded.
                        If ThouSep = False Then
                            ' With '#' as the only digit placeholder, zero prints as an empty
                            ' cell. Integer digits beyond the nine placeholders are still printed,
                            ' so 1234567890 shows in full.
                            DataGridView1.Columns(If(DataGridView1.ColumnCount = 7, 4, If(DataGridView1.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########" 'Stock Value 
                            ' For five columns the pair is 2 and 4, and for seven it is 4 and 6.
                            ' For four columns the step before has already set column 2, then this
                            ' index 4 is out of range, so the two columns end up with different
                            ' formats.
                            DataGridView1.Columns(If(DataGridView1.ColumnCount = 7, 6, If(DataGridView1.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########" 'value
                        Else
                            ' A comma between digit placeholders only switches grouping on. The
                            ' group sizes come from the current culture, not from where the commas
                            ' sit, so under a culture that groups by three 1234567 shows as
                            ' 1,234,567.
                            DataGridView1.Columns(If(DataGridView1.ColumnCount = 7, 4, If(DataGridView1.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###" 'Stock Value 
                            DataGridView1.Columns(If(DataGridView1.ColumnCount = 7, 6, If(DataGridView1.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###" 'value
                        End If
                    Catch ex As Exception
                    End Try
                ' One decimal place: values are rounded to it, so 12.46 shows as 12.5. A value
                ' such as 0.04 rounds to nothing and shows as an empty cell.
                Case 1
                    Try
                        If ThouSep = False Then
                            ' With no leading zero placeholder, 0.5 shows as .5 rather than 0.5.
                            DataGridView1.Columns(If(DataGridView1.ColumnCount = 7, 4, If(DataGridView1.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########.#" 'Stock Value 
                            DataGridView1.Columns(If(DataGridView1.ColumnCount = 7, 6, If(DataGridView1.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########.#" 'value
                        Else
                            DataGridView1.Columns(If(DataGridView1.ColumnCount = 7, 4, If(DataGridView1.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###.#" 'Stock Value 
                            DataGridView1.Columns(If(DataGridView1.ColumnCount = 7, 6, If(DataGridView1.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###.#" 'value
                        End If
                    Catch ex As Exception
                    End Try
                ' The '#' after the point drops trailing zeros, so 1234.5 shows as 1234.5, not
                ' 1234.50. The columns are chosen by an explicit If chain here rather than inline
                ' If expressions.
                Case 2
                    Try
                        ' The value columns move with the column count: 4 and 6 for seven columns,
                        ' 3 and 5 for six columns, and 2 and 4 otherwise. The 0 and 1 cases
                        ' check the count the same way.
                        If DataGridView1.ColumnCount = 7 Then
                            ' Seven columns: the formatted pair is 4 and 6.
                            If ThouSep = False Then
                                DataGridView1.Columns(4).DefaultCellStyle.Format = "#########.##" 'Stock Value 
                                DataGridView1.Columns(6).DefaultCellStyle.Format = "#########.##" 'value
                            Else
                                ' Under a culture that groups by three, 1234567.891 shows as
                                ' 1,234,567.89.
                                DataGridView1.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##" 'Stock Value 
                                DataGridView1.Columns(6).DefaultCellStyle.Format = "##,##,##,###.##" 'value
                            End If
                        ElseIf DataGridView1.ColumnCount = 6 Then
                            If ThouSep = False Then
                                DataGridView1.Columns(3).DefaultCellStyle.Format = "#########.##" 'Stock Value 
                                DataGridView1.Columns(5).DefaultCellStyle.Format = "#########.##" 'value
                            Else
                                DataGridView1.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##" 'Stock Value 
                                DataGridView1.Columns(5).DefaultCellStyle.Format = "##,##,##,###.##" 'value
                            End If

                        Else
                            ' This branch covers every other count. With five columns the pair is
                            ' 2 and 4. With four, column 2 is set and then index 4 throws. With
                            ' two or fewer, index 2 throws first and nothing is set.
                            If ThouSep = False Then
                                DataGridView1.Columns(2).DefaultCellStyle.Format = "#########.##" 'Stock Value 
                                DataGridView1.Columns(4).DefaultCellStyle.Format = "#########.##" 'value
                            Else
                                DataGridView1.Columns(2).DefaultCellStyle.Format = "##,##,##,###.##" 'Stock Value 
                                DataGridView1.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##" 'value
                            End If
                        End If
                    Catch ex As Exception

                    End Try

            End Select

        Next colm
        ' Same rules as the first grid, including the column shift for seven or six columns and
        ' the discarded exceptions in every case.
        For Each colm In DataGridView2.Columns
            ' The rules are written out again in full for each grid, so a change to one loop has
            ' to be repeated in all four to keep the grids alike.
            colm.SortMode = DataGridViewColumnSortMode.NotSortable
            Select Case DecimalPlaces
                Case 0
                    Try
                        If ThouSep = False Then
                            DataGridView2.Columns(If(DataGridView2.ColumnCount = 7, 4, If(DataGridView2.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########" 'Stock Value 
                            DataGridView2.Columns(If(DataGridView2.ColumnCount = 7, 6, If(DataGridView2.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########" 'value
                        Else
                            DataGridView2.Columns(If(DataGridView2.ColumnCount = 7, 4, If(DataGridView2.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###" 'Stock Value 
                            DataGridView2.Columns(If(DataGridView2.ColumnCount = 7, 6, If(DataGridView2.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###" 'value
                        End If
                    Catch ex As Exception
                    End Try
                Case 1
                    Try
                        If ThouSep = False Then
                            DataGridView2.Columns(If(DataGridView2.ColumnCount = 7, 4, If(DataGridView2.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########.#" 'Stock Value 
                            DataGridView2.Columns(If(DataGridView2.ColumnCount = 7, 6, If(DataGridView2.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########.#" 'value
                        Else
                            DataGridView2.Columns(If(DataGridView2.ColumnCount = 7, 4, If(DataGridView2.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###.#" 'Stock Value 
                            DataGridView2.Columns(If(DataGridView2.ColumnCount = 7, 6, If(DataGridView2.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###.#" 'value
                        End If
                    Catch ex As Exception
                    End Try
                Case 2
                    Try
                        If DataGridView2.ColumnCount = 7 Then
                            If ThouSep = False Then
                                DataGridView2.Columns(4).DefaultCellStyle.Format = "#########.##" 'Stock Value 
                                DataGridView2.Columns(6).DefaultCellStyle.Format = "#########.##" 'value
                            Else
                                DataGridView2.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##" 'Stock Value 
                                DataGridView2.Columns(6).DefaultCellStyle.Format = "##,##,##,###.##" 'value
                            End If
                        ElseIf DataGridView2.ColumnCount = 6 Then
                            If ThouSep = False Then
                                DataGridView2.Columns(3).DefaultCellStyle.Format = "#########.##" 'Stock Value 
                                DataGridView2.Columns(5).DefaultCellStyle.Format = "#########.##" 'value
                            Else
                                DataGridView2.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##" 'Stock Value 
                                DataGridView2.Columns(5).DefaultCellStyle.Format = "##,##,##,###.##" 'value
                            End If

                        Else
                            If ThouSep = False Then
                                DataGridView2.Columns(2).DefaultCellStyle.Format = "#########.##" 'Stock Value 
                                DataGridView2.Columns(4).DefaultCellStyle.Format = "#########.##" 'value
                            Else
                                DataGridView2.Columns(2).DefaultCellStyle.Format = "##,##,##,###.##" 'Stock Value 
                                DataGridView2.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##" 'value
                            End If
                        End If
                    Catch ex As Exception

                    End Try

            End Select

        Next colm
        ' Third grid. Each grid's column count is read on its own, so grids of different widths
        ' each get their own pair of columns.
        For Each colm In DataGridView3.Columns
            colm.SortMode = DataGridViewColumnSortMode.NotSortable
            Select Case DecimalPlaces
                Case 0
                    Try
                        If ThouSep = False Then
                            DataGridView3.Columns(If(DataGridView3.ColumnCount = 7, 4, If(DataGridView3.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########" 'Stock Value 
                            DataGridView3.Columns(If(DataGridView3.ColumnCount = 7, 6, If(DataGridView3.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########" 'value
                        Else
                            DataGridView3.Columns(If(DataGridView3.ColumnCount = 7, 4, If(DataGridView3.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###" 'Stock Value 
                            DataGridView3.Columns(If(DataGridView3.ColumnCount = 7, 6, If(DataGridView3.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###" 'value
                        End If
                    Catch ex As Exception
                    End Try
                Case 1
                    Try
                        If ThouSep = False Then
                            DataGridView3.Columns(If(DataGridView3.ColumnCount = 7, 4, If(DataGridView3.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########.#" 'Stock Value 
                            DataGridView3.Columns(If(DataGridView3.ColumnCount = 7, 6, If(DataGridView3.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########.#" 'value
                        Else
                            DataGridView3.Columns(If(DataGridView3.ColumnCount = 7, 4, If(DataGridView3.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###.#" 'Stock Value 
                            DataGridView3.Columns(If(DataGridView3.ColumnCount = 7, 6, If(DataGridView3.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###.#" 'value
                        End If
                    Catch ex As Exception
                    End Try
                Case 2
                    Try
                        If DataGridView3.ColumnCount = 7 Then
                            If ThouSep = False Then
                                DataGridView3.Columns(4).DefaultCellStyle.Format = "#########.##" 'Stock Value 
                                DataGridView3.Columns(6).DefaultCellStyle.Format = "#########.##" 'value
                            Else
                                DataGridView3.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##" 'Stock Value 
                                DataGridView3.Columns(6).DefaultCellStyle.Format = "##,##,##,###.##" 'value
                            End If
                        ElseIf DataGridView3.ColumnCount = 6 Then
                            If ThouSep = False Then
                                DataGridView3.Columns(3).DefaultCellStyle.Format = "#########.##" 'Stock Value 
                                DataGridView3.Columns(5).DefaultCellStyle.Format = "#########.##" 'value
                            Else
                                DataGridView3.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##" 'Stock Value 
                                DataGridView3.Columns(5).DefaultCellStyle.Format = "##,##,##,###.##" 'value
                            End If

                        Else
                            If ThouSep = False Then
                                DataGridView3.Columns(2).DefaultCellStyle.Format = "#########.##" 'Stock Value 
                                DataGridView3.Columns(4).DefaultCellStyle.Format = "#########.##" 'value
                            Else
                                DataGridView3.Columns(2).DefaultCellStyle.Format = "##,##,##,###.##" 'Stock Value 
                                DataGridView3.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##" 'value
                            End If
                        End If
                    Catch ex As Exception

                    End Try

            End Select

        Next colm
        ' Fourth and last grid. An exception caught in an earlier grid's Try does not stop this
        ' loop, so this grid is still formatted.
        For Each colm In DataGridView4.Columns
            colm.SortMode = DataGridViewColumnSortMode.NotSortable
            Select Case DecimalPlaces
                Case 0
                    Try
                        If ThouSep = False Then
                            DataGridView4.Columns(If(DataGridView4.ColumnCount = 7, 4, If(DataGridView4.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########" 'Stock Value 
                            DataGridView4.Columns(If(DataGridView4.ColumnCount = 7, 6, If(DataGridView4.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########" 'value
                        Else
                            DataGridView4.Columns(If(DataGridView4.ColumnCount = 7, 4, If(DataGridView4.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###" 'Stock Value 
                            DataGridView4.Columns(If(DataGridView4.ColumnCount = 7, 6, If(DataGridView4.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###" 'value
                        End If
                    Catch ex As Exception
                    End Try
                Case 1
                    Try
                        If ThouSep = False Then
                            DataGridView4.Columns(If(DataGridView4.ColumnCount = 7, 4, If(DataGridView4.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########.#" 'Stock Value 
                            DataGridView4.Columns(If(DataGridView4.ColumnCount = 7, 6, If(DataGridView4.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########.#" 'value
                        Else
                            DataGridView4.Columns(If(DataGridView4.ColumnCount = 7, 4, If(DataGridView4.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###.#" 'Stock Value 
                            DataGridView4.Columns(If(DataGridView4.ColumnCount = 7, 6, If(DataGridView4.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###.#" 'value
                        End If
                    Catch ex As Exception
                    End Try
                Case 2
                    Try
                        If DataGridView4.ColumnCount = 7 Then
                            If ThouSep = False Then
                                DataGridView4.Columns(4).DefaultCellStyle.Format = "#########.##" 'Stock Value 
                                DataGridView4.Columns(6).DefaultCellStyle.Format = "#########.##" 'value
                            Else
                                DataGridView4.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##" 'Stock Value 
                                DataGridView4.Columns(6).DefaultCellStyle.Format = "##,##,##,###.##" 'value
                            End If
                        ElseIf DataGridView4.ColumnCount = 6 Then
                            If ThouSep = False Then
                                DataGridView4.Columns(3).DefaultCellStyle.Format = "#########.##" 'Stock Value 
                                DataGridView4.Columns(5).DefaultCellStyle.Format = "#########.##" 'value
                            Else
                                DataGridView4.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##" 'Stock Value 
                                DataGridView4.Columns(5).DefaultCellStyle.Format = "##,##,##,###.##" 'value
                            End If

                        Else
                            If ThouSep = False Then
                                DataGridView4.Columns(2).DefaultCellStyle.Format = "#########.##" 'Stock Value 
                                DataGridView4.Columns(4).DefaultCellStyle.Format = "#########.##" 'value
                            Else
                                DataGridView4.Columns(2).DefaultCellStyle.Format = "##,##,##,###.##" 'Stock Value 
                                DataGridView4.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##" 'value
                            End If
                        End If
                    Catch ex As Exception

                    End Try

            End Select

        Next colm
    End Sub

    ''' <summary>
    ''' Close raises the form's closing events, where a handler can still cancel it. A form shown
    ''' modally is hidden rather than disposed.
    ''' </summary>
    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click
        Me.Close()
    End Sub

End Class

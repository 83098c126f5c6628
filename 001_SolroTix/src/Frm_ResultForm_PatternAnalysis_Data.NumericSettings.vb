' Applies display formats to the five result grids on this form and closes the form from the
' cancel button. Decimals gives the culture's two-decimal N2 format to every column whose ToString
' text lacks "Date", walking the grids in order inside one Try. NumericSettings takes a place
' count of 0, 1 or 2 and a grouping flag. It turns off header sorting on every column of every
' grid, then writes a custom "#" pattern to two or three columns of each grid, picked from that
' grid's own column count. Both methods write DefaultCellStyle.Format, so on a column they both
' touch, the later call's format is the one shown. Neither method reads or changes cell values,
' only how they are displayed.
Imports System.Data.OleDb
Imports System.Security.Policy
Partial Public Class Frm_ResultForm_PatternAnalysis_Data
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Scans each grid by column index and puts N2 in the default cell style of every non-date
    ''' column. The style belongs to the column, so rows added later still use it, but columns added
    ''' after the call do not.
    ''' </summary>
    Private Sub Decimals()
        ' One Try wraps all five loops. An exception while formatting one grid therefore skips
        ' that grid's remaining columns and every grid after it, and the empty Catch discards it.
        Try

            For i = 0 To DataGridView1.Columns.Count - 1
                Dim cName As String = Nothing
                ' DataGridViewColumn.ToString returns a summary that includes the column Name but
                ' not HeaderText, so the test below effectively checks the Name. Contains is
                ' ordinal and case-sensitive: "TradeDate" matches, while "date" or "DATE" does
                ' not.
                cName = DataGridView1.Columns(i).ToString
                ' The empty Then branch leaves a date column's existing format as it was rather
                ' than clearing it.
                If cName.Contains("Date") Then
                Else
                    ' N2 is the standard numeric format with two decimals and culture grouping;
                    ' for example, 1234.5 shows as "1,234.50" under en-US. Values that are not
                    ' numbers, such as text, are displayed without it.
                    DataGridView1.Columns(i).DefaultCellStyle.Format = "N2"
                End If

            Next i
            ' Same rule for the second grid. Each loop reads its own grid's Columns.Count, so the
            ' grids need not share a width.
            For i = 0 To DataGridView2.Columns.Count - 1
                Dim cName As String = Nothing
                cName = DataGridView2.Columns(i).ToString
                If cName.Contains("Date") Then
                Else
                    DataGridView2.Columns(i).DefaultCellStyle.Format = "N2"
                End If

            Next i
            ' Third grid. A grid with no columns skips its loop and gets no formats.
            For i = 0 To DataGridView3.Columns.Count - 1
                Dim cName As String = Nothing
                cName = DataGridView3.Columns(i).ToString
                If cName.Contains("Date") Then
                Else
                    DataGridView3.Columns(i).DefaultCellStyle.Format = "N2"
                End If

            Next i
            ' Fourth grid, same test. A column appended to any grid after this call keeps the
            ' grid's default format until Decimals runs again.
            For i = 0 To DataGridView4.Columns.Count - 1
                Dim cName As String = Nothing
                cName = DataGridView4.Columns(i).ToString
                If cName.Contains("Date") Then
                Else
                    DataGridView4.Columns(i).DefaultCellStyle.Format = "N2"
                End If

            Next i
            ' Fifth and last grid. An exception here leaves grids one to four formatted, because
            ' their loops finished before it.
            For i = 0 To DataGridView5.Columns.Count - 1
                Dim cName As String = Nothing
                cName = DataGridView5.Columns(i).ToString
                If cName.Contains("Date") Then
                Else
                    DataGridView5.Columns(i).DefaultCellStyle.Format = "N2"
                End If

            Next i

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Formats value columns with a fixed pattern of 0, 1 or 2 decimal places, with digit grouping
    ''' when ThouSep is True, and makes every column unsortable. The five grids are handled by five
    ''' copies of one block that differ only in the grid they touch, so any change to the column
    ''' mapping or patterns has to be repeated in each copy.
    ''' </summary>
    Private Sub NumericSettings(ByVal DecimalPlaces As Single, ByVal ThouSep As Boolean)
        ' The Select Case inside reads only the grid's ColumnCount, never xColumn, so every pass
        ' writes the same formats and the result equals one pass. A grid with no columns runs no
        ' passes and gets neither formats nor sort changes.
        For Each xColumn As DataGridViewColumn In DataGridView1.Columns
            ' NotSortable stops header clicks from reordering rows, so rows stay in the order the
            ' grid received them.
            xColumn.SortMode = DataGridViewColumnSortMode.NotSortable
            ' DecimalPlaces is a Single compared exactly against 0, 1 and 2. Any other value, such
            ' as 3 or 1.5, matches no Case, so only the sort mode changes.
            Select Case DecimalPlaces
                ' Cases 0 and 1 index columns 2 and 4, or 3 and 5 with six columns and 4 and 6 with
                ' seven, inside a Try. A grid with fewer than five columns throws
                ' ArgumentOutOfRangeException, which the Catch discards, so the grids after it are
                ' still formatted.
                Case 0
                    Try
                        If ThouSep = False Then
                            ' '#' placeholders print only significant digits and round to a whole
                            ' number: 1234.6 shows as "1235" and zero shows as an empty cell. Nine
                            ' placeholders do not cap the width, because extra integer digits are
                            ' still printed.
                            DataGridView1.Columns(If(DataGridView1.ColumnCount = 7, 4, If(DataGridView1.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########"
                            DataGridView1.Columns(If(DataGridView1.ColumnCount = 7, 6, If(DataGridView1.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########"
                        Else
                            ' Commas between '#' placeholders only switch grouping on. Group sizes
                            ' come from the current culture, not from where the commas sit, so
                            ' under en-US 1234567 shows as "1,234,567".
                            DataGridView1.Columns(If(DataGridView1.ColumnCount = 7, 4, If(DataGridView1.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###"
                            DataGridView1.Columns(If(DataGridView1.ColumnCount = 7, 6, If(DataGridView1.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###"
                        End If
                    Catch ex As Exception
                    End Try

                Case 1
                    Try
                        If ThouSep = False Then
                            ' One decimal place, rounded, with no digit forced before the point:
                            ' 12.34 shows as "12.3" and 0.5 shows as ".5".
                            DataGridView1.Columns(If(DataGridView1.ColumnCount = 7, 4, If(DataGridView1.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########.#"
                            DataGridView1.Columns(If(DataGridView1.ColumnCount = 7, 6, If(DataGridView1.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########.#"
                        Else
                            ' Grouped with one decimal: 1234567.89 shows as "1,234,567.9" under
                            ' en-US.
                            DataGridView1.Columns(If(DataGridView1.ColumnCount = 7, 4, If(DataGridView1.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###.#"
                            DataGridView1.Columns(If(DataGridView1.ColumnCount = 7, 6, If(DataGridView1.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###.#"
                        End If
                    Catch ex As Exception
                    End Try

                ' Unlike cases 0 and 1, this case picks columns with explicit branches. For any
                ' count other than six or seven it formats three columns (1, 3 and 4) instead of
                ' two (2 and 4).
                Case 2
                    Try

                        If DataGridView1.ColumnCount = 7 Then
                            If ThouSep = False Then
                                ' Up to two decimals, with trailing zeros dropped: 3.14159 shows
                                ' as "3.14" and 2.5 as "2.5", whereas N2 from Decimals would show
                                ' "2.50".
                                DataGridView1.Columns(4).DefaultCellStyle.Format = "#########.##"
                                DataGridView1.Columns(6).DefaultCellStyle.Format = "#########.##"
                            Else
                                ' With grouping: 1234.567 shows as "1,234.57" under en-US.
                                DataGridView1.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView1.Columns(6).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If


                        ElseIf DataGridView1.ColumnCount = 6 Then
                            If ThouSep = False Then
                                DataGridView1.Columns(3).DefaultCellStyle.Format = "#########.##"
                                DataGridView1.Columns(5).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView1.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView1.Columns(5).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If


                        Else
                            ' Every count other than six or seven lands here, including eight or
                            ' more. With five columns all three indexes exist. With four columns,
                            ' columns 1 and 3 are set before index 4 throws, and the Catch keeps
                            ' those two formats.
                            If ThouSep = False Then
                                DataGridView1.Columns(1).DefaultCellStyle.Format = "#########.##"
                                DataGridView1.Columns(3).DefaultCellStyle.Format = "#########.##"
                                DataGridView1.Columns(4).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView1.Columns(1).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView1.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView1.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If

                        End If

                    Catch ex As Exception

                    End Try


            End Select
        Next

        ' Second grid, same mapping, chosen from this grid's own ColumnCount. If the first grid
        ' has seven columns and this one has five, case 0 formats 4 and 6 there but 2 and 4 here.
        For Each xColumn As DataGridViewColumn In DataGridView2.Columns
            xColumn.SortMode = DataGridViewColumnSortMode.NotSortable
            Select Case DecimalPlaces
                Case 0
                    Try
                        If ThouSep = False Then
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
                            ' With ThouSep False and six columns, columns 3 and 5 get the
                            ' one-decimal pattern, so 1000.06 shows as "1000.1".
                            DataGridView2.Columns(If(DataGridView2.ColumnCount = 7, 4, If(DataGridView2.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########.#"
                            DataGridView2.Columns(If(DataGridView2.ColumnCount = 7, 6, If(DataGridView2.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########.#"
                        Else
                            DataGridView2.Columns(If(DataGridView2.ColumnCount = 7, 4, If(DataGridView2.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###.#"
                            DataGridView2.Columns(If(DataGridView2.ColumnCount = 7, 6, If(DataGridView2.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###.#"
                        End If
                    Catch ex As Exception
                    End Try

                ' A six-column grid gets 3 and 5 here. Any other count except seven gets columns
                ' 1, 3 and 4, as in the first grid.
                Case 2
                    Try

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
                                DataGridView2.Columns(1).DefaultCellStyle.Format = "#########.##"
                                DataGridView2.Columns(3).DefaultCellStyle.Format = "#########.##"
                                DataGridView2.Columns(4).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView2.Columns(1).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView2.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView2.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If

                        End If

                    Catch ex As Exception

                    End Try


            End Select
        Next

        ' Third grid. It receives the same DecimalPlaces and ThouSep as the others, so all five
        ' grids share one setting per call.
        For Each xColumn As DataGridViewColumn In DataGridView3.Columns
            xColumn.SortMode = DataGridViewColumnSortMode.NotSortable
            Select Case DecimalPlaces
                Case 0
                    Try
                        If ThouSep = False Then
                            ' Negative values keep their minus sign under this pattern; for
                            ' example, -42.4 shows as "-42".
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
                                DataGridView3.Columns(3).DefaultCellStyle.Format = "#########.##"
                                DataGridView3.Columns(5).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView3.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView3.Columns(5).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If


                        Else
                            If ThouSep = False Then
                                DataGridView3.Columns(1).DefaultCellStyle.Format = "#########.##"
                                DataGridView3.Columns(3).DefaultCellStyle.Format = "#########.##"
                                DataGridView3.Columns(4).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView3.Columns(1).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView3.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView3.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If

                        End If

                    Catch ex As Exception

                    End Try


            End Select
        Next

        ' Fourth grid. The Try sits inside each pass, so an index that is out of range throws
        ' again on every pass over this grid's columns and is caught each time.
        For Each xColumn As DataGridViewColumn In DataGridView4.Columns
            xColumn.SortMode = DataGridViewColumnSortMode.NotSortable
            Select Case DecimalPlaces
                Case 0
                    Try
                        If ThouSep = False Then
                            ' With ThouSep False and seven columns, column 4 gets the plain
                            ' pattern; 999999.7 rounds up to "1000000".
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
                                DataGridView4.Columns(3).DefaultCellStyle.Format = "#########.##"
                                DataGridView4.Columns(5).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView4.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView4.Columns(5).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If


                        Else
                            If ThouSep = False Then
                                DataGridView4.Columns(1).DefaultCellStyle.Format = "#########.##"
                                DataGridView4.Columns(3).DefaultCellStyle.Format = "#########.##"
                                DataGridView4.Columns(4).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView4.Columns(1).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView4.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView4.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If

                        End If

                    Catch ex As Exception

                    End Try


            End Select
        Next

        ' Fifth grid, the last block; its formats are the final writes of the call.
        For Each xColumn As DataGridViewColumn In DataGridView5.Columns
            xColumn.SortMode = DataGridViewColumnSortMode.NotSortable
            Select Case DecimalPlaces
                Case 0
                    Try
                        If ThouSep = False Then
                            DataGridView5.Columns(If(DataGridView5.ColumnCount = 7, 4, If(DataGridView5.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########"
                            DataGridView5.Columns(If(DataGridView5.ColumnCount = 7, 6, If(DataGridView5.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########"
                        Else
                            ' ThouSep True on a five-column grid formats columns 2 and 4; 25000
                            ' shows as "25,000" under en-US.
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

                ' For a one-column grid, Columns(1) throws first and this case sets nothing. For a
                ' two-column grid, only column 1 is set before Columns(3) throws.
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
                                DataGridView5.Columns(1).DefaultCellStyle.Format = "#########.##"
                                DataGridView5.Columns(3).DefaultCellStyle.Format = "#########.##"
                                DataGridView5.Columns(4).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView5.Columns(1).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView5.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView5.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If

                        End If

                    Catch ex As Exception

                    End Try


            End Select
        Next
    End Sub

    ''' <summary>
    ''' Closes the form from the Cancel button; this handler saves no formats or data.
    ''' </summary>
    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click
        Me.Close()
    End Sub

End Class

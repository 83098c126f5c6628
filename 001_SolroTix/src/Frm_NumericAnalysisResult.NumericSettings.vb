' Sets how the result grids on Frm_NumericAnalysisResult display numbers. NumericSettings handles
' DataGridView1 through DataGridView10 in turn. For each grid it marks every column as not
' sortable. It then gives two value columns, picked from the grid's column count, a .NET custom
' numeric format with zero, one or two decimal places, plus digit grouping when ThouSep is True.
' Only column settings change, not cell values. Because it works on the columns that exist when it
' is called, it has to run after the grids have their columns.
Option Explicit On
Imports System.Data.OleDb

Imports System.Net.NetworkInformation
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Math

Partial Public Class Frm_NumericAnalysisResult
    Inherits System.Windows.Forms.Form


#Region "Numeric Settings"
    ''' <summary>
    ''' DecimalPlaces is matched against 0, 1 and 2 only. Since it is a Single, 1.0 matches Case 1,
    ''' but 0.5, 3 or a negative value match no case. In that case the grids get only the SortMode
    ''' change and keep whatever Format their columns had before. ThouSep chooses between a plain
    ''' pattern and one with grouping commas. A column added after this call keeps its default style
    ''' and sort mode.
    ''' </summary>
    Private Sub NumericSettings(ByVal DecimalPlaces As Single, ByVal ThouSep As Boolean)
        ' The Select Case sits inside the column loop, so it runs once per column and writes the
        ' same two Format strings on each pass. A 7-column grid gets the same result seven times,
        ' which is the same as doing it once. A grid with no columns never enters the body, so
        ' nothing in it changes.
        For Each dgvc As DataGridViewColumn In DataGridView1.Columns
            ' NotSortable stops a header click from reordering rows. It is set before the Select
            ' Case, so it still applies on a pass where a format write throws.
            dgvc.SortMode = DataGridViewColumnSortMode.NotSortable
            ' Cases 0 and 1 sit in a Try and index the same columns as case 2. A grid with one to
            ' four columns throws ArgumentOutOfRangeException, which the Catch discards, so every
            ' grid handled after it is still formatted.
            Select Case DecimalPlaces
                ' Case 0 uses only # placeholders, so values are rounded to whole numbers and no
                ' decimal point appears: 1234.56 shows as 1235. A value that rounds to zero, such
                ' as 0 or 0.4, shows as an empty cell, because # writes nothing for a zero that is
                ' not significant.
                Case 0
                    Try
                        If ThouSep = False Then
                            ' The nested If turns the column count into the first index: 7 columns
                            ' give 4, 6 columns give 3, and any other count gives 2. A grid with 9
                            ' columns therefore takes the same columns as a 5-column grid.
                            DataGridView1.Columns(If(DataGridView1.ColumnCount = 7, 4, If(DataGridView1.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########"
                            ' The second index is always two past the first. For 7 and 6 columns
                            ' it lands on the last column, 6 or 5. For any other count it is 4,
                            ' which is the last column only in a 5-column grid. In a 3- or
                            ' 4-column grid the write above succeeds and this one throws, so only
                            ' column 2 ends up formatted.
                            DataGridView1.Columns(If(DataGridView1.ColumnCount = 7, 6, If(DataGridView1.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########"
                        Else
                            ' With ThouSep the pattern has commas between # placeholders. In .NET
                            ' custom formats such a comma only switches on group separators, and
                            ' their size and symbol come from the current culture, not from where
                            ' the commas are written. Under en-US, 1234567 shows as 1,234,567, not
                            ' in the 2-digit groups the pattern seems to suggest.
                            DataGridView1.Columns(If(DataGridView1.ColumnCount = 7, 4, If(DataGridView1.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###"
                            DataGridView1.Columns(If(DataGridView1.ColumnCount = 7, 6, If(DataGridView1.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###"
                        End If
                    Catch ex As Exception
                    End Try
                ' Case 1 keeps one decimal place and rounds away the rest: 1234.56 shows as
                ' 1234.6. A value of 7.0 shows as 7, because a trailing # after the point drops a
                ' zero instead of padding it, and the point is left out when no digit follows it.
                Case 1
                    Try
                        If ThouSep = False Then
                            ' The index expressions match Case 0 and only the pattern changes.
                            ' Moving between rounding levels therefore never changes which columns
                            ' are formatted.
                            DataGridView1.Columns(If(DataGridView1.ColumnCount = 7, 4, If(DataGridView1.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########.#"
                            DataGridView1.Columns(If(DataGridView1.ColumnCount = 7, 6, If(DataGridView1.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########.#"
                        Else
                            ' Grouping and one decimal together: under en-US, 1234567.89 shows as
                            ' 1,234,567.9.
                            DataGridView1.Columns(If(DataGridView1.ColumnCount = 7, 4, If(DataGridView1.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###.#"
                            DataGridView1.Columns(If(DataGridView1.ColumnCount = 7, 6, If(DataGridView1.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###.#"
                        End If
                    Catch ex As Exception
                    End Try
                ' Like cases 0 and 1, this case picks its columns by the grid's column count, so
                ' all three cases format the same amount columns.
                Case 2
                    ' This case tests ColumnCount with If/ElseIf and literal indexes, while Cases
                    ' 0 and 1 use inline If expressions. Both forms must be kept in step, in all
                    ' ten grid loops, if the value columns ever move.
                    Try
                        ' A 7-column grid formats columns 4 and 6. Column 5 between them and
                        ' columns 0 to 3 keep their unformatted display, so the number of decimals
                        ' can differ between columns of the same row.
                        If DataGridView1.ColumnCount = 7 Then
                            If ThouSep = False Then
                                ' At most two decimals: 1234.567 shows as 1234.57, 3.1 as 3.1 and
                                ' 3 as 3. Places after the point appear only when they are not
                                ' trailing zeros.
                                DataGridView1.Columns(4).DefaultCellStyle.Format = "#########.##"
                                DataGridView1.Columns(6).DefaultCellStyle.Format = "#########.##"
                            Else
                                ' Grouped with two decimals: under en-US, 1234567.891 shows as
                                ' 1,234,567.89.
                                DataGridView1.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView1.Columns(6).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        ElseIf DataGridView1.ColumnCount = 6 Then
                            ' A 6-column grid moves both formatted columns one place left, to 3
                            ' and 5, so the second is again the last column.
                            If ThouSep = False Then
                                DataGridView1.Columns(3).DefaultCellStyle.Format = "#########.##"
                                DataGridView1.Columns(5).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView1.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView1.Columns(5).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        Else
                            ' Every other count lands here, including 8 or more columns, where 2
                            ' and 4 are not the last columns. With fewer than 5 columns at least
                            ' one of these writes throws, and the Catch ends the case for the
                            ' current pass.
                            If ThouSep = False Then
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
        ' Same rules as DataGridView1.
        For Each dgvc As DataGridViewColumn In DataGridView2.Columns
            ' Each grid's loop uses only its own columns and shares no variables with the other
            ' loops. The order in which the ten grids are handled does not change the result.
            dgvc.SortMode = DataGridViewColumnSortMode.NotSortable
            ' The same DecimalPlaces and ThouSep values drive every grid, so after one call all
            ' ten grids show the same rounding and grouping.
            Select Case DecimalPlaces
                Case 0
                    Try
                        If ThouSep = False Then
                            ' Trace for 6 columns: ColumnCount = 7 is False and ColumnCount = 6 is
                            ' True, giving index 3 here and 5 on the next line.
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
                        ' ColumnCount is read again on each pass, but nothing in the loop adds or
                        ' removes columns, so every pass takes the same branch.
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

        ' Same rules as DataGridView1.
        For Each dgvc As DataGridViewColumn In DataGridView3.Columns
            ' A grid whose columns are rebuilt after this call loses these settings, and the
            ' method has to run again for that grid.
            dgvc.SortMode = DataGridViewColumnSortMode.NotSortable
            Select Case DecimalPlaces
                Case 0
                    Try
                        If ThouSep = False Then
                            ' These patterns apply only to cell values that are numbers. If a cell
                            ' holds its amount as a string, the text is shown as it is, and
                            ' DecimalPlaces and ThouSep have no visible effect on it.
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
                        ' The 7-column branch writes to 4 and 6, the same pair the inline
                        ' expression in Cases 0 and 1 yields for a count of 7.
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

        ' Same rules as DataGridView1.
        For Each dgvc As DataGridViewColumn In DataGridView4.Columns
            ' SortMode is reset on every column of this grid, including the ones this method never
            ' formats.
            dgvc.SortMode = DataGridViewColumnSortMode.NotSortable
            Select Case DecimalPlaces
                Case 0
                    Try
                        If ThouSep = False Then
                            ' With a single-section pattern, negative values keep a leading minus
                            ' sign: -1234.5 shows as -1235 here and -1234.5 under Case 1.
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

        ' Same rules as DataGridView1.
        For Each dgvc As DataGridViewColumn In DataGridView5.Columns
            ' Handled the same way as the grids before it, with its own ColumnCount, so grids with
            ' different layouts can each take their own column pair.
            dgvc.SortMode = DataGridViewColumnSortMode.NotSortable
            Select Case DecimalPlaces
                Case 0
                    Try
                        If ThouSep = False Then
                            ' Nine # placeholders do not cap the width. Extra digits to the left
                            ' are still written, so 12345678901 shows in full.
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


        ' Same rules as DataGridView1.
        For Each dgvc As DataGridViewColumn In DataGridView6.Columns
            ' This loop does not depend on any earlier grid succeeding, because every format write
            ' in those loops is caught inside its own case.
            dgvc.SortMode = DataGridViewColumnSortMode.NotSortable
            Select Case DecimalPlaces
                Case 0
                    Try
                        If ThouSep = False Then
                            ' Trace for 8 columns: neither test matches, so indexes 2 and 4 are
                            ' used. Both are in range, and columns 5 to 7 stay unformatted.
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
        ' Same rules as DataGridView1.
        For Each dgvc As DataGridViewColumn In DataGridView7.Columns
            ' The same column pairs apply here as well, so a grid with 6 columns uses 3 and 5
            ' under every DecimalPlaces value.
            dgvc.SortMode = DataGridViewColumnSortMode.NotSortable
            Select Case DecimalPlaces
                Case 0
                    Try
                        If ThouSep = False Then
                            ' Trace for 5 columns: neither test matches, so index 2 here and 4 on
                            ' the next line, which is the last column.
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

        ' Same rules as DataGridView1.
        For Each dgvc As DataGridViewColumn In DataGridView8.Columns
            ' Each Format assignment replaces the previous string outright. A second call with new
            ' arguments overrides the first for the same columns.
            dgvc.SortMode = DataGridViewColumnSortMode.NotSortable
            Select Case DecimalPlaces
                Case 0
                    Try
                        If ThouSep = False Then
                            ' Trace for 3 columns: index 2 is written, then the next line's index
                            ' 4 throws. Column 2 keeps the new pattern and the rest of the case is
                            ' skipped for that pass.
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

        ' Same rules as DataGridView1.
        For Each dgvc As DataGridViewColumn In DataGridView9.Columns
            ' In a grid with one or two columns the first format write already throws. Only the
            ' sort mode changes there.
            dgvc.SortMode = DataGridViewColumnSortMode.NotSortable
            Select Case DecimalPlaces
                Case 0
                    Try
                        If ThouSep = False Then
                            ' With ColumnCount 1 or 2 this expression still yields 2, which is out
                            ' of range, so no format is applied to that grid.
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

        ' Last grid, with the same rules as DataGridView1.
        For Each dgvc As DataGridViewColumn In DataGridView10.Columns
            ' As in every grid before it, the two formatted columns are the only ones whose
            ' display depends on the arguments.
            dgvc.SortMode = DataGridViewColumnSortMode.NotSortable
            Select Case DecimalPlaces
                Case 0
                    Try
                        If ThouSep = False Then
                            ' DecimalPlaces 0 with ThouSep False: under en-US, 1234567.8 shows as
                            ' 1234568, with no separators.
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
                        ' A 7-column layout here gets the same pair, 4 and 6, as in the other nine
                        ' grids.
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
                                ' The method returns nothing. A write skipped by a Catch leaves
                                ' that column's earlier Format in place, and the caller is not
                                ' told.
                                DataGridView10.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        End If
                    Catch ex As Exception
                    End Try

            End Select
        Next
    End Sub

#End Region

End Class

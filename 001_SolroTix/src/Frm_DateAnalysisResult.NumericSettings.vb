' Sets how numbers look in ten result grids, DataGridView1 through DataGridView10, from two
' inputs: how many decimal places to show and whether to group digits. For each grid it walks the
' columns that already exist and turns off header-click sorting on each one. On every pass it also
' writes the same custom numeric format to the grid's two amount columns, whose indexes depend on
' ColumnCount. The grids are handled one after another with no state carried between them, so an
' index error on one grid does not stop the next. Columns must exist before the call, because a
' grid with no columns is skipped entirely.
Partial Class Frm_DateAnalysisResult
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' DecimalPlaces is matched only against 0, 1 and 2. Any other value, such as 3 or 1.5, matches
    ''' no Case, so sorting is switched off but the amount columns keep whatever Format they already
    ''' had. ThouSep picks the plain pattern or the grouped one. Each Case assigns a whole Format
    ''' string, so a later call with other arguments replaces the earlier choice rather than adding
    ''' to it.
    ''' </summary>
    Private Sub NumericSettings(ByVal DecimalPlaces As Single, ByVal ThouSep As Boolean)
        ' The loop variable drives only the SortMode change. The format lines address columns by
        ' fixed index, so a grid with N columns has the same two formats written N times, and the
        ' end result is the same as writing them once.
        For Each col As DataGridViewColumn In DataGridView1.Columns
            ' NotSortable means a header click does not reorder rows, so rows stay in the order
            ' the grid was filled. This line runs before the Select Case, so it takes effect even
            ' when the format step throws or no Case matches.
            col.SortMode = DataGridViewColumnSortMode.NotSortable
            ' Cases 0 and 1 pick the amount columns by ColumnCount, as case 2 does, inside a Try.
            ' On a grid with one to four columns, Columns(4) or Columns(2) throws
            ' ArgumentOutOfRangeException, which the Catch discards, so the later grids are still
            ' processed.
            Select Case DecimalPlaces
                ' With zero decimals the pattern holds only digit placeholders. So 1234.56 renders
                ' as 1235, and 0 renders as an empty cell, because no placeholder forces a digit.
                Case 0
                    ' Both assignments share one Try. If the first index is valid and the second
                    ' is not, the first amount column keeps its new format and the second is left
                    ' as it was.
                    Try
                        If ThouSep = False Then
                            ' The nested If maps grid width to the first amount column: 7 columns
                            ' gives index 4, 6 gives 3, and any other count gives 2. For a
                            ' 5-column grid that is Columns(2), the third column.
                            DataGridView1.Columns(If(DataGridView1.ColumnCount = 7, 4, If(DataGridView1.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########"
                            ' The second amount column is always two to the right of the first: 7
                            ' columns gives 6, 6 gives 5, and any other count gives 4. A 5-column
                            ' grid therefore formats its last column, Columns(4).
                            DataGridView1.Columns(If(DataGridView1.ColumnCount = 7, 6, If(DataGridView1.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########"
                        Else
                            ' A comma between digit placeholders turns on grouping. .NET inserts
                            ' separators by the current culture's group sizes, not by where the
                            ' commas sit in the pattern. Under en-US, 1234567 shows as 1,234,567.
                            DataGridView1.Columns(If(DataGridView1.ColumnCount = 7, 4, If(DataGridView1.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###"
                            DataGridView1.Columns(If(DataGridView1.ColumnCount = 7, 6, If(DataGridView1.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###"
                        End If
                    Catch ex As Exception
                    End Try
                ' One decimal place: 1234.56 shows as 1234.6. The place after the point is #, not
                ' 0, so a whole number such as 5 is shown without a forced trailing zero.
                Case 1
                    Try
                        If ThouSep = False Then
                            ' The index choice is the same mapping as in Case 0, and only the
                            ' pattern differs. A 6-column grid gets this pattern on Columns(3) and
                            ' Columns(5).
                            DataGridView1.Columns(If(DataGridView1.ColumnCount = 7, 4, If(DataGridView1.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########.#"
                            DataGridView1.Columns(If(DataGridView1.ColumnCount = 7, 6, If(DataGridView1.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########.#"
                        Else
                            ' Grouped pattern with one decimal: under en-US, 1234567.89 rounds and
                            ' shows as 1,234,567.9.
                            DataGridView1.Columns(If(DataGridView1.ColumnCount = 7, 4, If(DataGridView1.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###.#"
                            DataGridView1.Columns(If(DataGridView1.ColumnCount = 7, 6, If(DataGridView1.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###.#"
                        End If
                    Catch ex As Exception
                    End Try
                ' Two decimals checks ColumnCount as cases 0 and 1 do, choosing the amount
                ' column indexes by the grid's layout.
                Case 2
                    ' As in cases 0 and 1, an index error here is discarded and the loop
                    ' moves on, retrying the same assignments for the next column.
                    Try
                        ' ColumnCount is read again on every pass of the column loop. The loop
                        ' adds and removes no columns, so every pass takes the same branch.
                        If DataGridView1.ColumnCount = 7 Then
                            If ThouSep = False Then
                                ' Two decimal places: 1234.567 shows as 1234.57. No placeholder
                                ' before the point forces a leading digit, so 0.5 shows as .5.
                                DataGridView1.Columns(4).DefaultCellStyle.Format = "#########.##"
                                DataGridView1.Columns(6).DefaultCellStyle.Format = "#########.##"
                            Else
                                ' Grouped pattern with two decimals: under en-US, 9876543.21 shows
                                ' as 9,876,543.21.
                                DataGridView1.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView1.Columns(6).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        ElseIf DataGridView1.ColumnCount = 6 Then
                            ' In the six-column layout the amounts sit at Columns(3) and
                            ' Columns(5), one place left of the seven-column positions.
                            If ThouSep = False Then
                                DataGridView1.Columns(3).DefaultCellStyle.Format = "#########.##"
                                DataGridView1.Columns(5).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView1.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView1.Columns(5).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        Else
                            ' Every count other than 6 or 7 lands here, including 8 or more. With
                            ' 3 or 4 columns, Columns(2) is set before Columns(4) throws. With 1
                            ' or 2 columns, neither is set.
                            If ThouSep = False Then
                                DataGridView1.Columns(2).DefaultCellStyle.Format = "#########.##"
                                DataGridView1.Columns(4).DefaultCellStyle.Format = "#########.##"
                            Else
                                ' With grouping on, a value under a thousand such as 999.5 shows
                                ' as 999.5 with no separator, because a separator appears only
                                ' once there are enough integer digits.
                                DataGridView1.Columns(2).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView1.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        End If
                    Catch ex As Exception

                    End Try
            End Select
        Next

        ' DataGridView2 follows the same rules as DataGridView1.
        For Each col As DataGridViewColumn In DataGridView2.Columns
            ' If DataGridView2 has no columns, this body never runs, so neither sorting nor
            ' formats change. Columns added later start with their default style.
            col.SortMode = DataGridViewColumnSortMode.NotSortable
            Select Case DecimalPlaces
                Case 0
                    Try
                        If ThouSep = False Then
                            ' Trace for a 7-column DataGridView2 with ThouSep False: index 4 gets
                            ' the pattern here and index 6 on the next line. Indexes 0 to 3 and 5
                            ' keep their own formats.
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
                            ' On a 4-column DataGridView2, this line formats Columns(2) and the
                            ' next line throws on Columns(4). One amount column then shows tenths
                            ' and the other is left untouched by this method.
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
                        If DataGridView2.ColumnCount = 7 Then
                            If ThouSep = False Then
                                ' A Format only changes how numeric cell values render. A column
                                ' holding text shows its strings as they are, whatever pattern is
                                ' set here.
                                DataGridView2.Columns(4).DefaultCellStyle.Format = "#########.##"
                                DataGridView2.Columns(6).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView2.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView2.Columns(6).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        ElseIf DataGridView2.ColumnCount = 6 Then
                            If ThouSep = False Then
                                ' Trace for a 6-column DataGridView2 with DecimalPlaces 2: 15.999
                                ' in Columns(3) rounds up and shows as 16, because the two
                                ' optional places after the point are both zero.
                                DataGridView2.Columns(3).DefaultCellStyle.Format = "#########.##"
                                DataGridView2.Columns(5).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView2.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView2.Columns(5).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        Else
                            If ThouSep = False Then
                                ' An 8-column DataGridView2 also lands in this Else, so its
                                ' amounts are taken to be at indexes 2 and 4.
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


        ' DataGridView3 follows the same rules.
        For Each col As DataGridViewColumn In DataGridView3.Columns
            ' Sorting is turned off on every column, the non-amount ones included. No header of
            ' DataGridView3 sorts when clicked.
            col.SortMode = DataGridViewColumnSortMode.NotSortable
            ' DecimalPlaces is tested again for every column of every grid. Nothing is cached
            ' between grids, so each grid reads its own ColumnCount.
            Select Case DecimalPlaces
                Case 0
                    Try
                        If ThouSep = False Then
                            ' Trace for a 6-column DataGridView3 with DecimalPlaces 0 and ThouSep
                            ' False: the inner If gives 3 here and 5 on the next line. A value of
                            ' 42.7 in either column displays as 43.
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
                            ' With one decimal, a value of 0.04 rounds to zero at the tenths
                            ' place. The pattern forces no digit, so the cell shows little or
                            ' nothing, not 0.0.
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
                        ' A 7-column DataGridView3 formats indexes 4 and 6. Index 5 sits between
                        ' them and keeps its own format.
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
                                ' Trace for a 6-column grid with ThouSep False: 10 shows as 10 and
                                ' 10.456 shows as 10.46. Trailing zeros are never padded.
                                DataGridView3.Columns(3).DefaultCellStyle.Format = "#########.##"
                                DataGridView3.Columns(5).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView3.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView3.Columns(5).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        Else
                            If ThouSep = False Then
                                ' A 5-column DataGridView3 also lands here. Indexes 2 and 4 both
                                ' exist, so both columns get the pattern without an exception.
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


        ' DataGridView4 follows the same rules.
        For Each col As DataGridViewColumn In DataGridView4.Columns
            ' The SortMode change does not depend on DecimalPlaces or ThouSep, so every call
            ' leaves DataGridView4 unsortable from its headers.
            col.SortMode = DataGridViewColumnSortMode.NotSortable
            Select Case DecimalPlaces
                Case 0
                    Try
                        If ThouSep = False Then
                            ' Negative values keep their sign with no extra pattern section. For
                            ' example, -1234.6 with zero decimals shows as -1235.
                            DataGridView4.Columns(If(DataGridView4.ColumnCount = 7, 4, If(DataGridView4.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########"
                            DataGridView4.Columns(If(DataGridView4.ColumnCount = 7, 6, If(DataGridView4.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########"
                        Else
                            ' With grouping, -1234567 shows as -1,234,567 under en-US, with the
                            ' sign before the first group.
                            DataGridView4.Columns(If(DataGridView4.ColumnCount = 7, 4, If(DataGridView4.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###"
                            DataGridView4.Columns(If(DataGridView4.ColumnCount = 7, 6, If(DataGridView4.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###"
                        End If
                    Catch ex As Exception
                    End Try
                Case 1
                    Try
                        If ThouSep = False Then
                            ' The decimal point in the pattern stands for the current culture's
                            ' separator. Under de-DE, 1234.5 in DataGridView4 shows as 1234,5.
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
                                ' The seven-column branch formats Columns(6), which is the last
                                ' column because indexes run from 0 to 6.
                                DataGridView4.Columns(6).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView4.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView4.Columns(6).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        ElseIf DataGridView4.ColumnCount = 6 Then
                            If ThouSep = False Then
                                ' The six-column branch formats Columns(3) and Columns(5). In that
                                ' layout Columns(5) is the last column, matching Columns(6) in the
                                ' seven-column layout.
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
                                ' Under a culture whose group separator is a dot, the grouped
                                ' pattern shows 1234567.89 as 1.234.567,89. The same pattern
                                ' string works for every locale.
                                DataGridView4.Columns(2).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView4.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        End If
                    Catch ex As Exception

                    End Try
            End Select
        Next


        ' DataGridView5 follows the same rules.
        For Each col As DataGridViewColumn In DataGridView5.Columns
            ' The nine # placeholders do not cap the width. Integer digits beyond nine are still
            ' shown, so DataGridView5 will not truncate large amounts.
            col.SortMode = DataGridViewColumnSortMode.NotSortable
            Select Case DecimalPlaces
                Case 0
                    Try
                        If ThouSep = False Then
                            ' Trace: 12345678901 with this pattern shows all eleven digits,
                            ' 12345678901.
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
                            ' A 3-column DataGridView5 gets tenths on Columns(2), its last column.
                            ' The next line then throws on Columns(4), and the Catch swallows the
                            ' error on every pass.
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
                        ' The order of tests matters only in that 7 and 6 are checked first. Every
                        ' other width, larger or smaller, shares the Else mapping.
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
                                ' Trace for a 6-column DataGridView5 with ThouSep False: 3.14159
                                ' shows as 3.14 in Columns(3) and Columns(5).
                                DataGridView5.Columns(3).DefaultCellStyle.Format = "#########.##"
                                DataGridView5.Columns(5).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView5.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView5.Columns(5).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        Else
                            If ThouSep = False Then
                                ' A 2-column DataGridView5 throws on Columns(2) at once, so
                                ' neither column changes, though both were already made
                                ' unsortable.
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


        ' DataGridView6 follows the same rules.
        For Each col As DataGridViewColumn In DataGridView6.Columns
            ' Sorting on DataGridView6 is changed only for columns present at call time. The
            ' method keeps no record of the settings, so re-applying them means calling it again.
            col.SortMode = DataGridViewColumnSortMode.NotSortable
            Select Case DecimalPlaces
                Case 0
                    Try
                        If ThouSep = False Then
                            ' A Format set on a row or cell style overrides this column-level
                            ' value. Those rows or cells of DataGridView6 keep their own pattern.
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
                            ' Grouped tenths: under en-US, 20500.75 rounds and shows as 20,500.8.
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
                                ' These assignments overwrite any Format the designer gave
                                ' Columns(4) or Columns(6) of DataGridView6, because the whole
                                ' string is replaced.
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
                                ' Trace for a 6-column DataGridView6 with ThouSep True: 1000 shows
                                ' as 1,000 under en-US, and 1000.5 shows as 1,000.5.
                                DataGridView6.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView6.Columns(5).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        Else
                            If ThouSep = False Then
                                DataGridView6.Columns(2).DefaultCellStyle.Format = "#########.##"
                                DataGridView6.Columns(4).DefaultCellStyle.Format = "#########.##"
                            Else
                                ' Only the fallback layout formats Columns(2). The two wider
                                ' layouts leave that column as it was.
                                DataGridView6.Columns(2).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView6.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        End If
                    Catch ex As Exception

                    End Try
            End Select
        Next


        ' DataGridView7 follows the same rules.
        For Each col As DataGridViewColumn In DataGridView7.Columns
            ' A column's SortMode stays NotSortable after this method. Nothing here restores
            ' automatic sorting on DataGridView7 for a later call.
            col.SortMode = DataGridViewColumnSortMode.NotSortable
            Select Case DecimalPlaces
                Case 0
                    Try
                        If ThouSep = False Then
                            ' Trace for a 7-column DataGridView7 with ThouSep False: 0.4 rounds to
                            ' zero and shows as an empty cell, while 0.6 shows as 1.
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
                            ' With one decimal, 99.96 rounds up and shows as 100. The rounding
                            ' carries into the integer digits.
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
                                ' Two-decimal trace for Columns(4) of a 7-column DataGridView7:
                                ' 250 shows as 250, and 250.1 shows as 250.1, with no second digit
                                ' added.
                                DataGridView7.Columns(4).DefaultCellStyle.Format = "#########.##"
                                DataGridView7.Columns(6).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView7.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView7.Columns(6).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        ElseIf DataGridView7.ColumnCount = 6 Then
                            If ThouSep = False Then
                                DataGridView7.Columns(3).DefaultCellStyle.Format = "#########.##"
                                ' In the six-column branch Columns(4) is not an amount column and
                                ' keeps its own format.
                                DataGridView7.Columns(5).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView7.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView7.Columns(5).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        Else
                            If ThouSep = False Then
                                DataGridView7.Columns(2).DefaultCellStyle.Format = "#########.##"
                                ' In the fallback layout, the index 4 used here is the first
                                ' amount column of the seven-column layout, but here it is the
                                ' second.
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


        ' DataGridView8 follows the same rules.
        For Each col As DataGridViewColumn In DataGridView8.Columns
            ' The loop makes one pass per column, so for a 7-column DataGridView8 the seven passes
            ' each write the same two Format values.
            col.SortMode = DataGridViewColumnSortMode.NotSortable
            Select Case DecimalPlaces
                Case 0
                    Try
                        If ThouSep = False Then
                            DataGridView8.Columns(If(DataGridView8.ColumnCount = 7, 4, If(DataGridView8.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########"
                            DataGridView8.Columns(If(DataGridView8.ColumnCount = 7, 6, If(DataGridView8.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########"
                        Else
                            ' Grouped whole numbers: under en-US, 1234567.4 shows as 1,234,567.
                            DataGridView8.Columns(If(DataGridView8.ColumnCount = 7, 4, If(DataGridView8.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###"
                            DataGridView8.Columns(If(DataGridView8.ColumnCount = 7, 6, If(DataGridView8.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###"
                        End If
                    Catch ex As Exception
                    End Try
                Case 1
                    Try
                        If ThouSep = False Then
                            DataGridView8.Columns(If(DataGridView8.ColumnCount = 7, 4, If(DataGridView8.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "#########.#"
                            ' On a 1-column DataGridView8, Columns(2) throws, so this Case changes
                            ' nothing but SortMode.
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
                                ' Trace for a 7-column DataGridView8 with ThouSep False: -0.005
                                ' rounds to zero at two places. The sign and digits may drop away,
                                ' leaving a blank or near-blank cell.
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
                                ' Grouped two-decimal trace for Columns(3) of a 6-column
                                ' DataGridView8: 45000 shows as 45,000 under en-US.
                                DataGridView8.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView8.Columns(5).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        Else
                            If ThouSep = False Then
                                DataGridView8.Columns(2).DefaultCellStyle.Format = "#########.##"
                                ' In the fallback layout, Columns(4) gets two decimals only when
                                ' the grid has at least five columns.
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


        ' DataGridView9 follows the same rules.
        For Each col As DataGridViewColumn In DataGridView9.Columns
            ' DataGridView9 is handled after DataGridView8 and before DataGridView10. Any error on
            ' it is caught inside, so the order only fixes when each grid's styles change.
            col.SortMode = DataGridViewColumnSortMode.NotSortable
            Select Case DecimalPlaces
                Case 0
                    Try
                        If ThouSep = False Then
                            ' Trace for a 6-column DataGridView9 with DecimalPlaces 0: the inner
                            ' If picks 3 and 5, and 2.5 is shown rounded to a whole number.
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
                            ' Grouped tenths: under en-US, 123456.78 shows as 123,456.8.
                            DataGridView9.Columns(If(DataGridView9.ColumnCount = 7, 4, If(DataGridView9.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###.#"
                            DataGridView9.Columns(If(DataGridView9.ColumnCount = 7, 6, If(DataGridView9.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###.#"
                        End If
                    Catch ex As Exception
                    End Try
                Case 2
                    Try
                        ' DecimalPlaces arrives as a Single, so a value such as 2.0000002 fails
                        ' this Case and leaves DataGridView9's formats unchanged.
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
                                ' Trace for a 6-column DataGridView9: 7.005 is limited to two
                                ' places in Columns(5), and 7.1 stays 7.1.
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
                                ' Grouped fallback trace for a 5-column DataGridView9: Columns(4)
                                ' shows 3000000 as 3,000,000 under en-US.
                                DataGridView9.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        End If
                    Catch ex As Exception

                    End Try
            End Select
        Next


        ' DataGridView10 is the last grid, handled by the same rules.
        For Each col As DataGridViewColumn In DataGridView10.Columns
            ' DataGridView10 is treated exactly like the others, so a change to the patterns or
            ' index rules has to be made in all ten loops to keep the grids alike.
            col.SortMode = DataGridViewColumnSortMode.NotSortable
            Select Case DecimalPlaces
                Case 0
                    Try
                        If ThouSep = False Then
                            ' Trace for a 7-column DataGridView10 with ThouSep False: Columns(4)
                            ' shows 1999.9 as 2000.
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
                            ' One-decimal trace for a 5-column DataGridView10: Columns(2) and
                            ' Columns(4) show 0.25 as .3 under .NET's rounding and .2 if it rounds
                            ' to even. No leading zero is forced either way.
                            DataGridView10.Columns(If(DataGridView10.ColumnCount = 7, 6, If(DataGridView10.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "#########.#"
                        Else
                            DataGridView10.Columns(If(DataGridView10.ColumnCount = 7, 4, If(DataGridView10.ColumnCount = 6, 3, 2))).DefaultCellStyle.Format = "##,##,##,###.#"
                            DataGridView10.Columns(If(DataGridView10.ColumnCount = 7, 6, If(DataGridView10.ColumnCount = 6, 5, 4))).DefaultCellStyle.Format = "##,##,##,###.#"
                        End If
                    Catch ex As Exception
                    End Try
                Case 2
                    Try
                        ' This is the last grid tested. The method returns nothing, so callers see
                        ' its work only in the changed column styles and sort modes.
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
                                ' Trace for a 6-column DataGridView10 with ThouSep False:
                                ' Columns(5), its last column, shows 88.888 as 88.89.
                                DataGridView10.Columns(5).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView10.Columns(3).DefaultCellStyle.Format = "##,##,##,###.##"
                                DataGridView10.Columns(5).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        Else
                            If ThouSep = False Then
                                DataGridView10.Columns(2).DefaultCellStyle.Format = "#########.##"
                                ' A 4-column DataGridView10 gets Columns(2) set here, then throws
                                ' on this line. The Catch leaves Columns(3) as the only
                                ' unformatted non-text column the loop touched.
                                DataGridView10.Columns(4).DefaultCellStyle.Format = "#########.##"
                            Else
                                DataGridView10.Columns(2).DefaultCellStyle.Format = "##,##,##,###.##"
                                ' This is the final assignment the method makes. Once it runs,
                                ' every grid wide enough has its amount columns grouped with two
                                ' decimals, and the End Sub follows.
                                DataGridView10.Columns(4).DefaultCellStyle.Format = "##,##,##,###.##"
                            End If
                        End If
                    Catch ex As Exception

                    End Try
            End Select
        Next
    End Sub

End Class

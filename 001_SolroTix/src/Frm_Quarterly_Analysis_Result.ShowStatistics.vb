' Computes summary figures for one column of the grid on the selected rule tab and writes them as
' a single line of text into lblStat. Me.Tag chooses one of three paths. Text-like types get
' counts of empty and non-empty cells and the string extremes. Date types get a count, the
' earliest and latest day and a tally per month. Any other tag is treated as numeric, giving
' count, sum, max, min and average. Every path picks one of five grids from the selected tab's
' name, and cells that fail to convert are skipped. Option Compare Text makes the =, < and >
' string comparisons here case-insensitive and culture-aware.
Option Compare Text

Imports System.Management
Imports System.Globalization
Partial Public Class Frm_Quarterly_Analysis_Result
    Inherits Form

    ''' <summary>
    ''' Needs ColumnIndex and Me.Tag set before the call. The column name is looked up outside any
    ''' Try, so an index that is out of range for DataGridView1.Columns throws out of this method.
    ''' Failures after that point are swallowed inside each Select branch.
    ''' </summary>
    Public Sub ShowStatistics()

        ' Every figure is a Double, counts included, so they are all formatted with
        ' Double.ToString further down.
        Dim _NumSum, _NumMin, _NumMax, _NumCount, _NumNoneNulls,
            _NumNulls, _NumAvarage, _NumVariance, _NumStdDeviation, _Column1Sum,
            _Column1Avarage, _Column2Sum As Double


        _NumSum = 0
        _NumMin = 0
        _NumMax = 0
        _NumCount = 0
        _NumNoneNulls = 0
        _NumNulls = 0
        _NumAvarage = 0
        _NumVariance = 0
        _NumStdDeviation = 0
        _Column1Sum = 0
        _Column1Avarage = 0
        _Column2Sum = 0

        ' The name, not the index, is used to reach the cell in each of the five grids. A grid
        ' other than DataGridView1 must therefore have a column with that exact name, or its reads
        ' fail and are handled as failed cells.
        Dim _ColumnName = DataGridView1.Columns(ColumnIndex).Name

        ' Tag is an Object compared with strings, so it may hold a short code or a type's full
        ' name. Anything that matches neither list falls to the numeric path under Case Else.
        Select Case Me.Tag
            Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                ' The label is cleared before any work starts. If the path's outer Try swallows an
                ' error, the label stays empty and its visibility is left as it was.
                lblStat.Text = Nothing
                Try
                    ' On this path _Date1 and _Date2 hold string extremes, not dates. _Date1 ends
                    ' as the greatest text and _Date2 as the smallest.
                    Dim _Date1, _Date2 As Object
                    Try
                        If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                            _Date1 = (DataGridView1.Rows(0).Cells(_ColumnName).Value)

                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                            _Date1 = (DataGridView2.Rows(0).Cells(_ColumnName).Value)

                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
                            _Date1 = (DataGridView3.Rows(0).Cells(_ColumnName).Value)

                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
                            _Date1 = (DataGridView4.Rows(0).Cells(_ColumnName).Value)

                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
                            _Date1 = (DataGridView5.Rows(0).Cells(_ColumnName).Value)

                        End If
                    Catch
                        ' Reading row 0 fails when the grid has no rows, no column of that name,
                        ' or the tab name matches none of the five. In that case the seed becomes
                        ' the number 0, and the first non-empty cell in the loop replaces it.
                        _Date1 = 0
                    End Try

                    ' This reads the same row 0 cell as above, so both seeds start equal before
                    ' the loop narrows them.
                    Try
                        If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                            _Date2 = (DataGridView1.Rows(0).Cells(_ColumnName).Value)
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                            _Date2 = (DataGridView2.Rows(0).Cells(_ColumnName).Value)
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
                            _Date2 = (DataGridView3.Rows(0).Cells(_ColumnName).Value)
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
                            _Date2 = (DataGridView4.Rows(0).Cells(_ColumnName).Value)
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
                            _Date2 = (DataGridView5.Rows(0).Cells(_ColumnName).Value)
                        End If
                    Catch
                        _Date2 = 0
                    End Try

                    ' DataGridView1's count is the default, so a tab whose name matches none of
                    ' the five still loops over grid 1's row count. Every read in that loop leaves
                    ' the value Nothing, and its ToString call throws into the Catch.
                    Dim _RowCount As Integer = DataGridView1.RowCount
                    If TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                        _RowCount = DataGridView2.RowCount
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
                        _RowCount = DataGridView3.RowCount
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
                        _RowCount = DataGridView4.RowCount
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
                        _RowCount = DataGridView5.RowCount
                    End If

                    For i As Integer = 0 To _RowCount - 1
                        ' Both locals are reset to Nothing on every row, so a value from the
                        ' previous row cannot leak into this one.
                        Dim _Exepltion As Object = Nothing
                        Dim _Flag As Object = Nothing
                        Try
                            If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                                _Exepltion = (DataGridView1.Rows(i).Cells(_ColumnName).Value)
                            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                                _Exepltion = (DataGridView2.Rows(i).Cells(_ColumnName).Value)
                            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
                                _Exepltion = (DataGridView3.Rows(i).Cells(_ColumnName).Value)
                            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
                                _Exepltion = (DataGridView4.Rows(i).Cells(_ColumnName).Value)
                            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
                                _Exepltion = (DataGridView5.Rows(i).Cells(_ColumnName).Value)
                            End If
                            ' Under Option Compare Text, comparing with Nothing treats it as an
                            ' empty string. Empty text and DBNull, whose text is empty, both give
                            ' flag 0. A cell Value of Nothing throws on ToString and lands in the
                            ' Catch.
                            If _Exepltion.ToString = Nothing Then
                                _Flag = 0
                            Else
                                _Flag = 1
                            End If
                        Catch ex As Exception
                            ' A failed read stores 0, which is left out of the highest and lowest
                            ' comparison below.
                            _Exepltion = 0
                            _Flag = 0
                        End Try

                        ' _NumNulls grows by one for each cell with non-empty text, so after the
                        ' loop it holds the count of non-empty cells. It also drives the
                        ' first-value test just below.
                        _NumNulls += _Flag
                        ' Empty cells and failed reads are skipped, and the first non-empty value
                        ' replaces both seeds.
                        If _Flag = 1 Then
                            ' The Then branch is empty, so the assignment runs in the Else. It
                            ' runs for the first non-empty value, and afterwards only when the
                            ' current _Date1 is not greater than the new text. For cells "apple",
                            ' "Banana" and "cherry" it ends as "cherry". Ordering is by text, so
                            ' "9" beats "10".
                            If _NumNulls > 1 AndAlso _Date1.ToString > _Exepltion.ToString Then
                            Else
                                _Date1 = _Exepltion.ToString
                            End If
                            ' This mirrors the test above for the smallest text. With "apple",
                            ' "Banana" and "cherry" it ends as "apple", because case is ignored
                            ' under Option Compare Text.
                            If _NumNulls > 1 AndAlso _Date2.ToString < _Exepltion.ToString Then
                            Else
                                _Date2 = _Exepltion.ToString
                            End If
                        Else
                        End If
                    Next

                    ' The non-empty count goes through ToString and back to a number before the
                    ' subtraction. The result is the number of rows whose cell was empty, Nothing
                    ' or unreadable; for example, 10 rows with 7 non-empty cells gives 3.
                    If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                        _NumNoneNulls = DataGridView1.Rows.Count - (_NumNulls.ToString)
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                        _NumNoneNulls = DataGridView2.Rows.Count - (_NumNulls.ToString)
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
                        _NumNoneNulls = DataGridView3.Rows.Count - (_NumNulls.ToString)
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
                        _NumNoneNulls = DataGridView4.Rows.Count - (_NumNulls.ToString)
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
                        _NumNoneNulls = DataGridView5.Rows.Count - (_NumNulls.ToString)
                    End If
                    ' The figure headed "Count Of Null Values" is the row count minus the
                    ' non-empty count, and the next heading shows the non-empty count. "Maximum
                    ' Value" shows _Date1 (greatest text) and "Minimum Value" shows _Date2
                    ' (smallest text). "#,#" prints a zero count as blank.
                    lblStat.Text =
                    "Count Of Null Values:   " & _NumNoneNulls.ToString("#,#") &
                    "                             Count of Non-Null Values:   " & _NumNulls.ToString("#,#") &
                    "                          Maximum Value:  " & _Date1.ToString & "            Minimum Value:     " & _Date2.ToString

                    ' This is reached only when no error reached the outer Catch.
                    lblStat.Visible = True
                Catch

                End Try


            ' Date and time tags share one path, which tallies dates by calendar month and tracks
            ' the earliest and latest day.
            Case "D", "System.DateTime", "System.TimeSpan"
                ' Counters one to twelve follow the calendar order January to December and are
                ' filled by the month-name test in each loop.
                Dim _Month1, _Month2, _Month3, _Month4, _Month5, _Month6 As Integer
                Dim _Month7, _Month8, _Month9, _Month10, _Month11, _Month12 As Integer
                _Month1 = 0
                _Month2 = 0
                _Month3 = 0
                _Month4 = 0
                _Month5 = 0
                _Month6 = 0
                _Month7 = 0
                _Month8 = 0
                _Month9 = 0
                _Month10 = 0
                _Month11 = 0
                _Month12 = 0
                ' As on the text path, clearing first means a swallowed error leaves an empty
                ' label.
                lblStat.Text = Nothing
                Try
                    ' _Date1 tracks the earliest date and is shown as Min; _Date2 tracks the
                    ' latest and is shown as Max. _num3 counts the cells that converted to a date.
                    Dim _Date1, _Date2 As Date
                    Dim _num3 As Double
                    Try
                        If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                            ' This seed goes through the cell's text, so CDate parses it with the
                            ' current culture. The second seed below converts the cell value
                            ' directly.
                            _Date1 = CDate(DataGridView1.Rows(0).Cells(_ColumnName).Value.ToString)
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                            _Date1 = CDate(DataGridView2.Rows(0).Cells(_ColumnName).Value.ToString)
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
                            _Date1 = CDate(DataGridView3.Rows(0).Cells(_ColumnName).Value.ToString)
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
                            _Date1 = CDate(DataGridView4.Rows(0).Cells(_ColumnName).Value.ToString)
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
                            _Date1 = CDate(DataGridView5.Rows(0).Cells(_ColumnName).Value.ToString)
                        End If
                    Catch
                        ' If row 0 cannot be read as a date, both ends start at the far ends of the
                        ' date range, which the first date read below replaces.
                        _Date1 = Date.MaxValue
                    End Try
                    Try
                        If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                            _Date2 = CDate(DataGridView1.Rows(0).Cells(_ColumnName).Value)
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                            _Date2 = CDate(DataGridView2.Rows(0).Cells(_ColumnName).Value)
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
                            _Date2 = CDate(DataGridView3.Rows(0).Cells(_ColumnName).Value)
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
                            _Date2 = CDate(DataGridView4.Rows(0).Cells(_ColumnName).Value)
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
                            _Date2 = CDate(DataGridView5.Rows(0).Cells(_ColumnName).Value)
                        End If
                    Catch
                        _Date2 = Date.MinValue
                    End Try
                    ' The same loop body is written out once per tab. A change to the month test,
                    ' the count or the Min/Max update has to be made in all five copies to keep
                    ' the tabs consistent.
                    If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                        For i As Integer = 0 To DataGridView1.RowCount - 1
                            Dim _Date3 As Date
                            Dim _flage As Double
                            Try
                                ' CDate returns a Date cell as it is and parses text with the
                                ' current culture. Text that cannot be parsed, or a DBNull, throws
                                ' into the Catch.
                                _Date3 = CDate(DataGridView1.Rows(i).Cells(_ColumnName).Value)
                                _flage = 1
                            Catch ex As Exception
                                ' A cell that fails CDate, including an empty or DBNull one, is
                                ' skipped: it is counted in no month, not compared for Min or Max
                                ' and adds nothing to _num3.
                                _Date3 = Today
                                _flage = 0
                                Continue For
                            End Try
                            ' The month test looks for English month names, so "MMMM" is written
                            ' with the invariant culture's names. String.Contains is ordinal and
                            ' case-sensitive, and Option Compare Text does not affect it.
                            If (_Date3.ToString("dd MMMM yyyy", CultureInfo.InvariantCulture)).Contains(("January")) Then
                                ' The day and year are digits and no English month name contains
                                ' another, so each parsed date raises exactly one counter.
                                _Month1 += 1
                            ElseIf (_Date3.ToString("dd MMMM yyyy", CultureInfo.InvariantCulture)).Contains(("February")) Then
                                _Month2 += 1
                            ElseIf (_Date3.ToString("dd MMMM yyyy", CultureInfo.InvariantCulture)).Contains(("March")) Then
                                _Month3 += 1
                            ElseIf (_Date3.ToString("dd MMMM yyyy", CultureInfo.InvariantCulture)).Contains(("April")) Then
                                _Month4 += 1
                            ElseIf (_Date3.ToString("dd MMMM yyyy", CultureInfo.InvariantCulture)).Contains(("May")) Then
                                _Month5 += 1
                            ElseIf (_Date3.ToString("dd MMMM yyyy", CultureInfo.InvariantCulture)).Contains(("June")) Then
                                _Month6 += 1
                            ElseIf (_Date3.ToString("dd MMMM yyyy", CultureInfo.InvariantCulture)).Contains(("July")) Then
                                _Month7 += 1
                            ElseIf (_Date3.ToString("dd MMMM yyyy", CultureInfo.InvariantCulture)).Contains(("August")) Then
                                _Month8 += 1
                            ElseIf (_Date3.ToString("dd MMMM yyyy", CultureInfo.InvariantCulture)).Contains(("September")) Then
                                _Month9 += 1
                            ElseIf (_Date3.ToString("dd MMMM yyyy", CultureInfo.InvariantCulture)).Contains(("October")) Then
                                _Month10 += 1
                            ElseIf (_Date3.ToString("dd MMMM yyyy", CultureInfo.InvariantCulture)).Contains(("November")) Then
                                _Month11 += 1
                            ElseIf (_Date3.ToString("dd MMMM yyyy", CultureInfo.InvariantCulture)).Contains(("December")) Then
                                _Month12 += 1
                            End If

                            ' _flage is always 1 here, because failed cells leave the iteration
                            ' through Continue For. _num3 is therefore the count of parsed dates.
                            _num3 += _flage
                            ' DateDiff by Day compares calendar days only, so a date on the same
                            ' day as the current earliest gives 0 and still replaces it. For
                            ' example, a current 5 March 10:00 and a new 5 March 08:00 give 0, so
                            ' the 08:00 value is kept.
                            If DateDiff(DateInterval.Day, _Date1, _Date3) <= 0 Then
                                _Date1 = _Date3
                            End If
                            ' This is the same day-level test for the latest date. A tie again
                            ' replaces it, so the last row on the latest day wins.
                            If DateDiff(DateInterval.Day, _Date2, _Date3) >= 0 Then
                                _Date2 = _Date3
                            End If

                        Next

                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                        ' This is the same loop as for TabPage_Rule1, reading DataGridView2.
                        For i As Integer = 0 To DataGridView2.RowCount - 1
                            Dim _Date3 As Date
                            Dim _flage As Double
                            Try
                                _Date3 = CDate(DataGridView2.Rows(i).Cells(_ColumnName).Value)
                                _flage = 1
                            Catch ex As Exception
                                _Date3 = Today
                                _flage = 0
                                Continue For
                            End Try
                            If (_Date3.ToString("dd MMMM yyyy", CultureInfo.InvariantCulture)).Contains(("January")) Then
                                _Month1 += 1
                            ElseIf (_Date3.ToString("dd MMMM yyyy", CultureInfo.InvariantCulture)).Contains(("February")) Then
                                _Month2 += 1
                            ElseIf (_Date3.ToString("dd MMMM yyyy", CultureInfo.InvariantCulture)).Contains(("March")) Then
                                _Month3 += 1
                            ElseIf (_Date3.ToString("dd MMMM yyyy", CultureInfo.InvariantCulture)).Contains(("April")) Then
                                _Month4 += 1
                            ElseIf (_Date3.ToString("dd MMMM yyyy", CultureInfo.InvariantCulture)).Contains(("May")) Then
                                _Month5 += 1
                            ElseIf (_Date3.ToString("dd MMMM yyyy", CultureInfo.InvariantCulture)).Contains(("June")) Then
                                _Month6 += 1
                            ElseIf (_Date3.ToString("dd MMMM yyyy", CultureInfo.InvariantCulture)).Contains(("July")) Then
                                _Month7 += 1
                            ElseIf (_Date3.ToString("dd MMMM yyyy", CultureInfo.InvariantCulture)).Contains(("August")) Then
                                _Month8 += 1
                            ElseIf (_Date3.ToString("dd MMMM yyyy", CultureInfo.InvariantCulture)).Contains(("September")) Then
                                _Month9 += 1
                            ElseIf (_Date3.ToString("dd MMMM yyyy", CultureInfo.InvariantCulture)).Contains(("October")) Then
                                _Month10 += 1
                            ElseIf (_Date3.ToString("dd MMMM yyyy", CultureInfo.InvariantCulture)).Contains(("November")) Then
                                _Month11 += 1
                            ElseIf (_Date3.ToString("dd MMMM yyyy", CultureInfo.InvariantCulture)).Contains(("December")) Then
                                _Month12 += 1
                            End If
                            _num3 += _flage
                            If DateDiff(DateInterval.Day, _Date1, _Date3) <= 0 Then
                                _Date1 = _Date3
                            End If
                            If DateDiff(DateInterval.Day, _Date2, _Date3) >= 0 Then
                                _Date2 = _Date3
                            End If
                        Next
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
                        For i As Integer = 0 To DataGridView3.RowCount - 1
                            Dim _Date3 As Date
                            Dim _flage As Double
                            Try
                                _Date3 = CDate(DataGridView3.Rows(i).Cells(_ColumnName).Value)
                                _flage = 1
                            Catch ex As Exception
                                _Date3 = Today
                                _flage = 0
                                Continue For
                            End Try
                            If (_Date3.ToString("dd MMMM yyyy", CultureInfo.InvariantCulture)).Contains(("January")) Then
                                _Month1 += 1
                            ElseIf (_Date3.ToString("dd MMMM yyyy", CultureInfo.InvariantCulture)).Contains(("February")) Then
                                _Month2 += 1
                            ElseIf (_Date3.ToString("dd MMMM yyyy", CultureInfo.InvariantCulture)).Contains(("March")) Then
                                _Month3 += 1
                            ElseIf (_Date3.ToString("dd MMMM yyyy", CultureInfo.InvariantCulture)).Contains(("April")) Then
                                _Month4 += 1
                            ElseIf (_Date3.ToString("dd MMMM yyyy", CultureInfo.InvariantCulture)).Contains(("May")) Then
                                _Month5 += 1
                            ElseIf (_Date3.ToString("dd MMMM yyyy", CultureInfo.InvariantCulture)).Contains(("June")) Then
                                _Month6 += 1
                            ElseIf (_Date3.ToString("dd MMMM yyyy", CultureInfo.InvariantCulture)).Contains(("July")) Then
                                _Month7 += 1
                            ElseIf (_Date3.ToString("dd MMMM yyyy", CultureInfo.InvariantCulture)).Contains(("August")) Then
                                _Month8 += 1
                            ElseIf (_Date3.ToString("dd MMMM yyyy", CultureInfo.InvariantCulture)).Contains(("September")) Then
                                _Month9 += 1
                            ElseIf (_Date3.ToString("dd MMMM yyyy", CultureInfo.InvariantCulture)).Contains(("October")) Then
                                _Month10 += 1
                            ElseIf (_Date3.ToString("dd MMMM yyyy", CultureInfo.InvariantCulture)).Contains(("November")) Then
                                _Month11 += 1
                            ElseIf (_Date3.ToString("dd MMMM yyyy", CultureInfo.InvariantCulture)).Contains(("December")) Then
                                _Month12 += 1
                            End If
                            _num3 += _flage
                            If DateDiff(DateInterval.Day, _Date1, _Date3) <= 0 Then
                                _Date1 = _Date3
                            End If
                            If DateDiff(DateInterval.Day, _Date2, _Date3) >= 0 Then
                                _Date2 = _Date3
                            End If
                        Next
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
                        For i As Integer = 0 To DataGridView4.RowCount - 1
                            Dim _Date3 As Date
                            Dim _flage As Double
                            Try
                                _Date3 = CDate(DataGridView4.Rows(i).Cells(_ColumnName).Value)
                                _flage = 1
                            Catch ex As Exception
                                _Date3 = Today
                                _flage = 0
                                Continue For
                            End Try
                            If (_Date3.ToString("dd MMMM yyyy", CultureInfo.InvariantCulture)).Contains(("January")) Then
                                _Month1 += 1
                            ElseIf (_Date3.ToString("dd MMMM yyyy", CultureInfo.InvariantCulture)).Contains(("February")) Then
                                _Month2 += 1
                            ElseIf (_Date3.ToString("dd MMMM yyyy", CultureInfo.InvariantCulture)).Contains(("March")) Then
                                _Month3 += 1
                            ElseIf (_Date3.ToString("dd MMMM yyyy", CultureInfo.InvariantCulture)).Contains(("April")) Then
                                _Month4 += 1
                            ElseIf (_Date3.ToString("dd MMMM yyyy", CultureInfo.InvariantCulture)).Contains(("May")) Then
                                _Month5 += 1
                            ElseIf (_Date3.ToString("dd MMMM yyyy", CultureInfo.InvariantCulture)).Contains(("June")) Then
                                _Month6 += 1
                            ElseIf (_Date3.ToString("dd MMMM yyyy", CultureInfo.InvariantCulture)).Contains(("July")) Then
                                _Month7 += 1
                            ElseIf (_Date3.ToString("dd MMMM yyyy", CultureInfo.InvariantCulture)).Contains(("August")) Then
                                _Month8 += 1
                            ElseIf (_Date3.ToString("dd MMMM yyyy", CultureInfo.InvariantCulture)).Contains(("September")) Then
                                _Month9 += 1
                            ElseIf (_Date3.ToString("dd MMMM yyyy", CultureInfo.InvariantCulture)).Contains(("October")) Then
                                _Month10 += 1
                            ElseIf (_Date3.ToString("dd MMMM yyyy", CultureInfo.InvariantCulture)).Contains(("November")) Then
                                _Month11 += 1
                            ElseIf (_Date3.ToString("dd MMMM yyyy", CultureInfo.InvariantCulture)).Contains(("December")) Then
                                _Month12 += 1
                            End If
                            _num3 += _flage
                            If DateDiff(DateInterval.Day, _Date1, _Date3) <= 0 Then
                                _Date1 = _Date3
                            End If
                            If DateDiff(DateInterval.Day, _Date2, _Date3) >= 0 Then
                                _Date2 = _Date3
                            End If
                        Next
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
                        For i As Integer = 0 To DataGridView5.RowCount - 1
                            Dim _Date3 As Date
                            Dim _flage As Double
                            Try
                                _Date3 = CDate(DataGridView5.Rows(i).Cells(_ColumnName).Value)
                                _flage = 1
                            Catch ex As Exception
                                _Date3 = Today
                                _flage = 0
                                Continue For
                            End Try


                            If (_Date3.ToString("dd MMMM yyyy", CultureInfo.InvariantCulture)).Contains(("January")) Then
                                _Month1 += 1
                            ElseIf (_Date3.ToString("dd MMMM yyyy", CultureInfo.InvariantCulture)).Contains(("February")) Then
                                _Month2 += 1
                            ElseIf (_Date3.ToString("dd MMMM yyyy", CultureInfo.InvariantCulture)).Contains(("March")) Then
                                _Month3 += 1
                            ElseIf (_Date3.ToString("dd MMMM yyyy", CultureInfo.InvariantCulture)).Contains(("April")) Then
                                _Month4 += 1
                            ElseIf (_Date3.ToString("dd MMMM yyyy", CultureInfo.InvariantCulture)).Contains(("May")) Then
                                _Month5 += 1
                            ElseIf (_Date3.ToString("dd MMMM yyyy", CultureInfo.InvariantCulture)).Contains(("June")) Then
                                _Month6 += 1
                            ElseIf (_Date3.ToString("dd MMMM yyyy", CultureInfo.InvariantCulture)).Contains(("July")) Then
                                _Month7 += 1
                            ElseIf (_Date3.ToString("dd MMMM yyyy", CultureInfo.InvariantCulture)).Contains(("August")) Then
                                _Month8 += 1
                            ElseIf (_Date3.ToString("dd MMMM yyyy", CultureInfo.InvariantCulture)).Contains(("September")) Then
                                _Month9 += 1
                            ElseIf (_Date3.ToString("dd MMMM yyyy", CultureInfo.InvariantCulture)).Contains(("October")) Then
                                _Month10 += 1
                            ElseIf (_Date3.ToString("dd MMMM yyyy", CultureInfo.InvariantCulture)).Contains(("November")) Then
                                _Month11 += 1
                            ElseIf (_Date3.ToString("dd MMMM yyyy", CultureInfo.InvariantCulture)).Contains(("December")) Then
                                _Month12 += 1
                            End If

                            _num3 += _flage
                            If DateDiff(DateInterval.Day, _Date1, _Date3) <= 0 Then
                                _Date1 = _Date3
                            End If
                            If DateDiff(DateInterval.Day, _Date2, _Date3) >= 0 Then
                                _Date2 = _Date3
                            End If
                        Next
                    End If

                    ' In a single-line If, every statement after Then joined by a colon belongs to
                    ' it. So when no cell parsed, both Min and Max show today instead of the seeds
                    ' or the far ends of the date range.
                    If _num3 = 0 Then _Date1 = Today : _Date2 = Today
                    ' Min and Max use "dd MMMM yyyy" without a culture, so their month names
                    ' follow the current culture, unlike the invariant names used for the tally.
                    ' With "#,#", a month with no dates shows as a blank after its heading.
                    lblStat.Text =
                    "     Count: " & _num3.ToString("#,#") & "     Min: " & _Date1.ToString("dd MMMM yyyy") & "        Max: " & _Date2.ToString("dd MMMM yyyy") &
                    "    Populations in Jan: " & _Month1.ToString("#,#") & "    Feb: " & _Month2.ToString("#,#") & "    March: " & _Month3.ToString("#,#") & "    April: " & _Month4.ToString("#,#") & "    May: " & _Month5.ToString("#,#") & "    June: " &
                         _Month6.ToString("#,#") & "    July: " & _Month7.ToString("#,#") & "    August: " & _Month8.ToString("#,#") & "    September: " & _Month9.ToString("#,#") & "    October: " & _Month10.ToString("#,#") & "    November: " & _Month11.ToString("#,#") &
                         "    December: " & _Month12.ToString("#,#")

                    ' This is reached only if the whole date path ran without an error reaching
                    ' the Catch below.
                    lblStat.Visible = True
                Catch ex As Exception

                End Try

            ' This default path treats the cells as numbers.
            Case Else
                lblStat.Text = Nothing
                Try
                    ' _Number1 tracks the largest value (shown as Max) and _Number2 the smallest
                    ' (shown as Min). _num3 counts the cells that converted.
                    Dim _Number1, _Number2 As Double
                    Dim _num3 As Double
                    Try
                        If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                            ' Max and Min are seeded from row 0 so that values of any sign work.
                            ' If row 0 fails to convert, the seeds are the far ends of the Double range,
                            ' which the first number read below replaces. The loop
                            ' visits row 0 again, which changes nothing.
                            _Number1 = CDbl(DataGridView1.Rows(0).Cells(_ColumnName).Value)
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                            _Number1 = CDbl(DataGridView2.Rows(0).Cells(_ColumnName).Value)
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
                            _Number1 = CDbl(DataGridView3.Rows(0).Cells(_ColumnName).Value)
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
                            _Number1 = CDbl(DataGridView4.Rows(0).Cells(_ColumnName).Value)
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
                            _Number1 = CDbl(DataGridView5.Rows(0).Cells(_ColumnName).Value)
                        End If
                    Catch
                        _Number1 = Double.MinValue
                    End Try
                    Try
                        If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                            _Number2 = CDbl(DataGridView1.Rows(0).Cells(_ColumnName).Value)
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                            _Number2 = CDbl(DataGridView2.Rows(0).Cells(_ColumnName).Value)
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
                            _Number2 = CDbl(DataGridView3.Rows(0).Cells(_ColumnName).Value)
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
                            _Number2 = CDbl(DataGridView4.Rows(0).Cells(_ColumnName).Value)
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
                            _Number2 = CDbl(DataGridView5.Rows(0).Cells(_ColumnName).Value)
                        End If
                    Catch
                        _Number2 = Double.MaxValue
                    End Try
                    If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                        For i As Integer = 0 To DataGridView1.RowCount - 1
                            Dim _num2, _num1NoneNulls As Double
                            Try
                                ' CDbl parses text with the current culture and throws on DBNull
                                ' or text that is not a number. A cell Value of Nothing converts
                                ' to 0 and is counted, not skipped.
                                _num2 = CDbl(DataGridView1.Rows(i).Cells(_ColumnName).Value)
                                _num1NoneNulls = 1
                            Catch ex As Exception
                                ' A cell that fails CDbl, such as an empty or DBNull one, is
                                ' skipped: it adds nothing to the sum or the count and is not
                                ' compared for Max and Min.
                                _num2 = 0
                                _num1NoneNulls = 0
                                Continue For
                            End Try
                            ' Only converted values reach this point, so _NumSum and _num3 cover
                            ' exactly the same cells and the average below is over those cells
                            ' alone.
                            _NumSum += _num2
                            _num3 += _num1NoneNulls
                            ' With <=, a value equal to the current maximum replaces it with the
                            ' same number, which changes nothing. The same holds for the minimum
                            ' test below.
                            If _Number1 <= _num2 Then
                                _Number1 = _num2
                            End If
                            ' This is the same update for the minimum. For cells -3, 7 and 2, Max
                            ' ends at 7 and Min at -3.
                            If _Number2 >= _num2 Then
                                _Number2 = _num2
                            End If
                        Next
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                        For i As Integer = 0 To DataGridView2.RowCount - 1
                            Dim _num2, _num1NoneNulls As Double
                            Try
                                _num2 = CDbl(DataGridView2.Rows(i).Cells(_ColumnName).Value)
                                _num1NoneNulls = 1
                            Catch ex As Exception
                                _num2 = 0
                                _num1NoneNulls = 0
                                Continue For
                            End Try
                            _NumSum += _num2
                            _num3 += _num1NoneNulls
                            If _Number1 <= _num2 Then
                                _Number1 = _num2
                            End If
                            If _Number2 >= _num2 Then
                                _Number2 = _num2
                            End If
                        Next
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
                        For i As Integer = 0 To DataGridView3.RowCount - 1
                            Dim _num2, _num1NoneNulls As Double
                            Try
                                _num2 = CDbl(DataGridView3.Rows(i).Cells(_ColumnName).Value)
                                _num1NoneNulls = 1
                            Catch ex As Exception
                                _num2 = 0
                                _num1NoneNulls = 0
                                Continue For
                            End Try
                            _NumSum += _num2
                            _num3 += _num1NoneNulls
                            If _Number1 <= _num2 Then
                                _Number1 = _num2
                            End If
                            If _Number2 >= _num2 Then
                                _Number2 = _num2
                            End If
                        Next
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
                        For i As Integer = 0 To DataGridView4.RowCount - 1
                            Dim _num2, _num1NoneNulls As Double
                            Try
                                _num2 = CDbl(DataGridView4.Rows(i).Cells(_ColumnName).Value)
                                _num1NoneNulls = 1
                            Catch ex As Exception
                                _num2 = 0
                                _num1NoneNulls = 0
                                Continue For
                            End Try
                            _NumSum += _num2
                            _num3 += _num1NoneNulls
                            If _Number1 <= _num2 Then
                                _Number1 = _num2
                            End If
                            If _Number2 >= _num2 Then
                                _Number2 = _num2
                            End If
                        Next
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
                        For i As Integer = 0 To DataGridView5.RowCount - 1
                            Dim _num2, _num1NoneNulls As Double
                            Try
                                _num2 = CDbl(DataGridView5.Rows(i).Cells(_ColumnName).Value)
                                _num1NoneNulls = 1
                            Catch ex As Exception
                                _num2 = 0
                                _num1NoneNulls = 0
                                Continue For
                            End Try
                            _NumSum += _num2
                            _num3 += _num1NoneNulls
                            If _Number1 <= _num2 Then
                                _Number1 = _num2
                            End If
                            If _Number2 >= _num2 Then
                                _Number2 = _num2
                            End If
                        Next
                    End If
                    ' The average is sum divided by count; for example, a sum of 10 over 4 cells
                    ' gives 2.5. When nothing converted, 0/0 is NaN and CDec throws. An average
                    ' beyond Decimal's range also throws. Either way the outer Catch leaves the
                    ' label empty and does not make it visible.
                    _NumAvarage = CDbl(CDec(_NumSum / _num3))
                    ' Math.Round on a Decimal rounds halves to even, so 2.345 becomes 2.34. The
                    ' label's "#,0.##" format keeps them, so 2.75 is shown as 2.75.
                    _NumAvarage = CDbl(Math.Round(CDec(_NumAvarage), 2))
                    ' String.Contains is ordinal and case-sensitive. Only columns whose name holds
                    ' this exact text get the sum rounded. Math.Round on a Double rounds halves to
                    ' even, so 12.5 becomes 12 before "#,#" is applied.
                    If _ColumnName.Contains("PercentageOf") Then
                        _NumSum = Math.Round(_NumSum)
                    End If
                    ' All but Avg use "#,#": no decimals, the culture's group separator, and a
                    ' blank for 0. In an English culture 1234567.8 shows as 1,234,568.
                    lblStat.Text = "                             Count: " & _num3.ToString("#,#") & "             Sum: " & _NumSum.ToString("#,#") & "             Max: " & _Number1.ToString("#,#") & "            Min: " & _Number2.ToString("#,#") & "            Avg: " & _NumAvarage.ToString("#,0.##")
                    ' This is reached only when the count, sum and average all succeeded.
                    lblStat.Visible = True
                Catch

                End Try
        End Select

    End Sub

End Class

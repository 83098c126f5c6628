' Computes summary statistics for one grid column and writes them as a single line of text to
' lblStat. The form's Tag picks one of three modes: text-like types get null and non-null counts
' with a text-ordered maximum and minimum, date types get a count, the earliest and latest date
' and a count per month, and every other tag gets count, sum, maximum, minimum and average. The
' column is named from DataGridView1 at ColumnIndex, then read by that name from whichever of
' DataGridView1 to DataGridView5 belongs to the selected page of TabControl1, matched by the
' page's Name. Option Compare Text makes the = and < tests on strings here case-insensitive, and
' this governs the Tag test, the tab-name test and the text ordering. Each mode clears lblStat
' before its work and swallows any exception, so a failure leaves the label empty.
Option Compare Text

Imports Wincer_HtmlTextEditor

Imports BriroVikHelper

Imports System.Data.OleDb
Imports ObsaNor_Settings.BriroVik_Language
Imports WINCER_PF
Imports BriroVik

Partial Public Class Frm_ResultForm_PatternAnalysis_Data
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Takes no arguments and returns nothing; it reads Me.Tag, ColumnIndex and the selected tab,
    ''' and its only output is lblStat. ColumnIndex must be a valid column index of DataGridView1.
    ''' Reading _FieldName sits outside every Try, so an out-of-range index throws straight to the
    ''' caller and is not swallowed like the later failures.
    ''' </summary>
    Sub ShowStatistics()

        Dim _Sum As Double = 0
        ' _Count is the non-null tally for the text and numeric modes. The date mode keeps its own
        ' tally in _Count_NotNull and leaves _Count at 0.
        Dim _Count As Double = 0
        Dim _Count_Null As Double = 0
        Dim _Count_NotNull As Double = 0
        ' Only the numeric mode sets _Avg.
        Dim _Avg As Double = 0
        ' The name always comes from DataGridView1's columns, even when another tab is active.
        ' DataGridView2 to DataGridView5 are then indexed by this name, so each needs a column of
        ' the same name, or every read from it throws and is caught.
        Dim _FieldName = DataGridView1.Columns(ColumnIndex).Name


        ' Me.Tag is compared late-bound but still under Option Compare Text, so "s" or
        ' "system.string" match too. A Tag of Nothing equals only the empty string, so it fails
        ' this test and the date test and ends up in the numeric branch.
        If Me.Tag = "S" Or Me.Tag = "System.String" Or Me.Tag = "System.Boolean" Or Me.Tag = "System.Byte" Or Me.Tag = "System.Char" Then

            ' The label is cleared before the Try, so any exception below leaves it empty. Visible
            ' is set only on success, so after a failure the label keeps whatever visibility it
            ' had.
            lblStat.Text = Nothing
            Try

                'Check Maximum and Minumum
                Dim _Temp_Max As Object = Nothing
                ' Seeds the running maximum from row 0 so the first comparison is against a real
                ' value. An empty grid makes Rows.Item(0) throw, and the seed then falls back to
                ' 0, which the first non-null value read below replaces.
                Try
                    ' The selected page's Name picks the grid, compared case-insensitively. The
                    ' fifth page must be named "TabPage1_Rule5", unlike the other four. When no
                    ' name matches, nothing is assigned and the seed stays Nothing.
                    If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                        _Temp_Max = DataGridView1.Rows.Item(0).Cells(_FieldName).Value
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                        _Temp_Max = DataGridView2.Rows.Item(0).Cells(_FieldName).Value
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
                        _Temp_Max = DataGridView3.Rows.Item(0).Cells(_FieldName).Value
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
                        _Temp_Max = DataGridView4.Rows.Item(0).Cells(_FieldName).Value
                    ElseIf TabControl1.SelectedTab.Name = "TabPage1_Rule5" Then
                        _Temp_Max = DataGridView5.Rows.Item(0).Cells(_FieldName).Value
                    End If
                Catch ex As Exception
                    _Temp_Max = 0
                End Try

                ' Same seeding as the maximum, from the same row-0 cell.
                Dim _Temp_Min As Object = Nothing
                Try
                    If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                        _Temp_Min = DataGridView1.Rows.Item(0).Cells(_FieldName).Value
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                        _Temp_Min = DataGridView2.Rows.Item(0).Cells(_FieldName).Value
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
                        _Temp_Min = DataGridView3.Rows.Item(0).Cells(_FieldName).Value
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
                        _Temp_Min = DataGridView4.Rows.Item(0).Cells(_FieldName).Value
                    ElseIf TabControl1.SelectedTab.Name = "TabPage1_Rule5" Then
                        _Temp_Min = DataGridView5.Rows.Item(0).Cells(_FieldName).Value
                    End If
                Catch ex As Exception
                    _Temp_Min = 0
                End Try


                ' The bound comes from SelectedGridRowCount, not from the grid's own row count.
                ' Any index past the grid's rows throws inside the Try and is tallied as an empty
                ' cell.
                For i = 0 To SelectedGridRowCount(Me.TabControl1) - 1 Step 1

                    Dim _FieldVal As Object = Nothing
                    Dim _InLine As Object = Nothing

                    ' DBNull and empty strings both give an empty ToString, and VB's = treats
                    ' Nothing as "", so both count as empty. A cell whose Value is Nothing throws
                    ' on ToString instead and reaches the Catch, which also counts it as empty.
                    Try
                        If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                            _FieldVal = DataGridView1.Rows.Item(i).Cells(_FieldName).Value
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                            _FieldVal = DataGridView2.Rows.Item(i).Cells(_FieldName).Value
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
                            _FieldVal = DataGridView3.Rows.Item(i).Cells(_FieldName).Value
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
                            _FieldVal = DataGridView4.Rows.Item(i).Cells(_FieldName).Value
                        ElseIf TabControl1.SelectedTab.Name = "TabPage1_Rule5" Then
                            _FieldVal = DataGridView5.Rows.Item(i).Cells(_FieldName).Value
                        End If

                        If _FieldVal.ToString = Nothing Then
                            _InLine = 0
                        Else
                            _InLine = 1
                        End If
                    Catch ex As Exception
                        _FieldVal = 0
                        _InLine = 0
                    End Try

                    ' Adds 1 for each non-empty cell, so after the loop _Count is the number of
                    ' non-empty cells read.
                    _Count += _InLine

                    ' Ordering is text ordering under Option Compare Text, whatever type the Tag
                    ' names. For "apple", "Banana", "cherry" the result is max "cherry" and min
                    ' "apple". Digits compare as text as well, so "10" ranks below "9".
                    If _InLine = 1 Then

                        'Check Maximum and Minumum
                        ' Null cells are skipped, and the first non-null value replaces both seeds.
                        If _Count > 1 AndAlso _Temp_Max.ToString > _FieldVal.ToString Then
                        Else
                            ' This Else is reached for the first non-empty value, for any value
                            ' not below the current maximum, and for equal values. Reassigning an
                            ' equal value leaves the result unchanged.
                            _Temp_Max = _FieldVal.ToString
                        End If

                        ' Mirror of the maximum test: the current minimum is kept only when it
                        ' ranks strictly below the new value.
                        If _Count > 1 AndAlso _Temp_Min.ToString < _FieldVal.ToString Then
                        Else
                            _Temp_Min = _FieldVal.ToString
                        End If

                    Else

                    End If

                Next

                ' The null count is the grid's Rows.Count minus the non-empty count.
                ' _Count.ToString is turned back into a number by VB's implicit conversion. For
                ' example, 10 rows with 7 non-empty cells give 3 nulls. Rows the loop bound left
                ' unread end up in the null figure.
                If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                    _Count_Null = DataGridView1.Rows.Count - _Count.ToString
                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                    _Count_Null = DataGridView2.Rows.Count - _Count.ToString
                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
                    _Count_Null = DataGridView3.Rows.Count - _Count.ToString
                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
                    _Count_Null = DataGridView4.Rows.Count - _Count.ToString
                ElseIf TabControl1.SelectedTab.Name = "TabPage1_Rule5" Then
                    _Count_Null = DataGridView5.Rows.Count - _Count.ToString
                End If

                ' When no cell was non-empty, Max and Min still hold their seeds. That is 0 for an
                ' empty grid, or otherwise row 0's empty value. If that seed is Nothing, ToString
                ' throws and the outer Catch leaves the label blank.
                lblStat.Text = "Count Of Null Values:   " & _Count_Null.ToString("#,#") & "                             Count of Non-Null Values:   " & _Count.ToString("#,#") & "                          Maximum Value:  " & _Temp_Max.ToString() & "            Minimum Value:     " & _Temp_Min.ToString() & ""
                lblStat.Visible = True

            Catch ex As Exception
            End Try


        ElseIf Me.Tag = "N" Or Me.Tag = "c" Or Me.Tag = "System.Decimal" Or Me.Tag = "System.Double" Or Me.Tag = "System.Int16" Or Me.Tag = "System.Int32" Or Me.Tag = "System.Int64" Or
        Me.Tag = "System.SByte" Or Me.Tag = "System.Single" Or Me.Tag = "System.UInt16" Or Me.Tag = "System.UInt32" Or Me.Tag = "System.UInt64" Or
        Not (Me.Tag = "D" Or Me.Tag = "System.DateTime" Or Me.Tag = "System.TimeSpan") Then

            ' The trailing Not(...) term makes this branch take every Tag the text branch did not,
            ' except the three date tags. Unknown or missing tags are therefore handled as
            ' numbers, and the last branch runs only for date tags.
            lblStat.Text = Nothing
            Try

                'Check Maximum and Minumum
                Dim _Temp_Max As Double
                ' Seeds the numeric maximum from row 0. A DBNull or non-numeric first cell fails
                ' the implicit conversion to Double, and the first number read below replaces the seed.
                Try
                    ' The seed comes from row 0 through VB's implicit conversion to Double. A
                    ' Value of Nothing converts to 0 rather than throwing, and numeric text such
                    ' as "12.5" parses under the current culture.
                    If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                        _Temp_Max = DataGridView1.Rows.Item(0).Cells(_FieldName).Value
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                        _Temp_Max = DataGridView2.Rows.Item(0).Cells(_FieldName).Value
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
                        _Temp_Max = DataGridView3.Rows.Item(0).Cells(_FieldName).Value
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
                        _Temp_Max = DataGridView4.Rows.Item(0).Cells(_FieldName).Value
                    ElseIf TabControl1.SelectedTab.Name = "TabPage1_Rule5" Then
                        _Temp_Max = DataGridView5.Rows.Item(0).Cells(_FieldName).Value
                    End If
                Catch ex As Exception
                    ' Every value that converts is at least Double.MinValue, so the first counted
                    ' value replaces this fallback.
                    _Temp_Max = Double.MinValue
                End Try

                Dim _Temp_Min As Double
                Try
                    If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                        _Temp_Min = DataGridView1.Rows.Item(0).Cells(_FieldName).Value
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                        _Temp_Min = DataGridView2.Rows.Item(0).Cells(_FieldName).Value
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
                        _Temp_Min = DataGridView3.Rows.Item(0).Cells(_FieldName).Value
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
                        _Temp_Min = DataGridView4.Rows.Item(0).Cells(_FieldName).Value
                    ElseIf TabControl1.SelectedTab.Name = "TabPage1_Rule5" Then
                        _Temp_Min = DataGridView5.Rows.Item(0).Cells(_FieldName).Value
                    End If
                Catch ex As Exception
                    ' Every converted value is at most Double.MaxValue, so the first counted value
                    ' replaces this fallback too.
                    _Temp_Min = Double.MaxValue
                End Try

                ' Five copies of one loop, one per grid; a change to one must be made to all five.
                ' When no page name matches, no loop runs, _Count stays 0 and the average below
                ' throws.
                If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then

                    ' Walks every row of DataGridView1. A Value of Nothing converts to 0 and is
                    ' counted as a zero.
                    For i = 0 To DataGridView1.RowCount - 1 Step 1

                        Dim _FieldVal As Double = Nothing
                        Dim _InLine As Double = Nothing

                        Try
                            ' The implicit conversion to Double throws on DBNull or text that is
                            ' not a number. Such a row is skipped: it adds nothing to the sum or the
                            ' count and is not compared.
                            _FieldVal = DataGridView1.Rows.Item(i).Cells(_FieldName).Value
                            ' _InLine is always 1 here because failures leave through Continue
                            ' For. _Count therefore equals the number of cells that converted.
                            _InLine = 1
                        Catch ex As Exception
                            _FieldVal = 0
                            _InLine = 0
                            Continue For
                        End Try

                        ' The sum is a plain Double total of the converted values.
                        _Sum += _FieldVal
                        _Count += _InLine

                        ' Ties reassign the same value. For 4, -2, 7 the result is max 7 and min
                        ' -2.
                        If _Temp_Max <= _FieldVal Then _Temp_Max = _FieldVal
                        If _Temp_Min >= _FieldVal Then _Temp_Min = _FieldVal

                    Next

                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then

                    ' Same loop as the first tab, over DataGridView2.
                    For i = 0 To DataGridView2.RowCount - 1 Step 1

                        Dim _FieldVal As Double = Nothing
                        Dim _InLine As Double = Nothing

                        Try
                            _FieldVal = DataGridView2.Rows.Item(i).Cells(_FieldName).Value
                            _InLine = 1
                        Catch ex As Exception
                            _FieldVal = 0
                            _InLine = 0
                            Continue For
                        End Try

                        _Sum += _FieldVal
                        _Count += _InLine

                        If _Temp_Max <= _FieldVal Then _Temp_Max = _FieldVal
                        If _Temp_Min >= _FieldVal Then _Temp_Min = _FieldVal

                    Next

                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then

                    ' Same loop as the first tab, over DataGridView3.
                    For i = 0 To DataGridView3.RowCount - 1 Step 1

                        Dim _FieldVal As Double = Nothing
                        Dim _InLine As Double = Nothing

                        Try
                            _FieldVal = DataGridView3.Rows.Item(i).Cells(_FieldName).Value
                            _InLine = 1
                        Catch ex As Exception
                            _FieldVal = 0
                            _InLine = 0
                            Continue For
                        End Try

                        _Sum += _FieldVal
                        _Count += _InLine

                        If _Temp_Max <= _FieldVal Then _Temp_Max = _FieldVal
                        If _Temp_Min >= _FieldVal Then _Temp_Min = _FieldVal

                    Next

                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then

                    ' Same loop as the first tab, over DataGridView4.
                    For i = 0 To DataGridView4.RowCount - 1 Step 1

                        Dim _FieldVal As Double = Nothing
                        Dim _InLine As Double = Nothing

                        Try
                            _FieldVal = DataGridView4.Rows.Item(i).Cells(_FieldName).Value
                            _InLine = 1
                        Catch ex As Exception
                            _FieldVal = 0
                            _InLine = 0
                            Continue For
                        End Try

                        _Sum += _FieldVal
                        _Count += _InLine

                        If _Temp_Max <= _FieldVal Then _Temp_Max = _FieldVal
                        If _Temp_Min >= _FieldVal Then _Temp_Min = _FieldVal

                    Next

                ElseIf TabControl1.SelectedTab.Name = "TabPage1_Rule5" Then

                    ' Same loop as the first tab, over DataGridView5.
                    For i = 0 To DataGridView5.RowCount - 1 Step 1

                        Dim _FieldVal As Double = Nothing
                        Dim _InLine As Double = Nothing

                        Try
                            _FieldVal = DataGridView5.Rows.Item(i).Cells(_FieldName).Value
                            _InLine = 1
                        Catch ex As Exception
                            _FieldVal = 0
                            _InLine = 0
                            Continue For
                        End Try

                        _Sum += _FieldVal
                        _Count += _InLine

                        If _Temp_Max <= _FieldVal Then _Temp_Max = _FieldVal
                        If _Temp_Min >= _FieldVal Then _Temp_Min = _FieldVal

                    Next

                End If

                ' With no counted values, 0 / 0 gives NaN, and CDec throws on NaN. The outer Catch
                ' then leaves the label blank, so the MinValue and MaxValue fallbacks never reach
                ' the display. A mean beyond Decimal's range throws the same way.
                _Avg = Convert.ToDouble(CDec(_Sum / _Count))
                ' Math.Round on a Decimal rounds halves to even: a sum of 10 over 3 rows gives
                ' 3.33, and 2.345 gives 2.34, not 2.35.
                _Avg = Convert.ToDouble(Math.Round(CDec(_Avg), 2))

                ' String.Contains is ordinal and case-sensitive, so Option Compare Text does not
                ' apply here. Math.Round on a Double rounds halves to even, so a sum of 12.5
                ' becomes 12 and 13.5 becomes 14.
                If _FieldName.Contains("PercentageOf") Then _Sum = Math.Round(_Sum)

                ' All but Avg use "#,#", so a value of 0 displays as an empty string after its
                ' caption.
                lblStat.Text = "                             Count: " & _Count.ToString("#,#") & "             Sum: " & _Sum.ToString("#,#") & "             Max: " & _Temp_Max.ToString("#,#") & "            Min: " & _Temp_Min.ToString("#,#") & "            Avg: " & _Avg.ToString("#,0.##")
                ' Max and Min use "#,#" too, so their fractions are rounded away in the display:
                ' 3.7 shows as 4.
                lblStat.Visible = True

            Catch ex As Exception
            End Try


        ElseIf Me.Tag = "D" Or Me.Tag = "System.DateTime" Or Me.Tag = "System.TimeSpan" Then

                ' Every date that converts falls in exactly one month, so the twelve counters
                ' always add up to _Count_NotNull.
                Dim _January As Integer = 0
                Dim _February As Integer = 0
                Dim _March As Integer = 0
                Dim _April As Integer = 0
                Dim _May As Integer = 0
                Dim _June As Integer = 0
                Dim _July As Integer = 0
                Dim _August As Integer = 0
                Dim _September As Integer = 0
                Dim _October As Integer = 0
                Dim _November As Integer = 0
                Dim _December As Integer = 0

                ' The label is cleared first, so any exception below leaves it empty and its
                ' visibility untouched.
                lblStat.Text = Nothing
                Try

                    'Check Maximum and Minumum
                    Dim _Temp_Min As Date = Nothing
                    ' The minimum seed goes through the cell's text and is parsed back as a Date
                    ' under the current culture. The maximum seed converts the Value directly. A
                    ' Value of Nothing throws on ToString and takes the fallback.
                    Try
                        If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                            _Temp_Min = DataGridView1.Rows.Item(0).Cells(_FieldName).Value.ToString
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                            _Temp_Min = DataGridView2.Rows.Item(0).Cells(_FieldName).Value.ToString
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
                            _Temp_Min = DataGridView3.Rows.Item(0).Cells(_FieldName).Value.ToString
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
                            _Temp_Min = DataGridView4.Rows.Item(0).Cells(_FieldName).Value.ToString
                        ElseIf TabControl1.SelectedTab.Name = "TabPage1_Rule5" Then
                            _Temp_Min = DataGridView5.Rows.Item(0).Cells(_FieldName).Value.ToString
                        End If
                    Catch ex As Exception
                        ' Fallback when the grid is empty, the column is missing or the text does
                        ' not parse as a date; the first date read below replaces it.
                        _Temp_Min = Date.MaxValue
                    End Try

                    ' Seeded from the same row-0 cell as the minimum, so both start from row 0's
                    ' date when it is readable.
                    Dim _Temp_Max As Date = Nothing
                    Try
                        If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                            _Temp_Max = DataGridView1.Rows.Item(0).Cells(_FieldName).Value
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                            _Temp_Max = DataGridView2.Rows.Item(0).Cells(_FieldName).Value
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
                            _Temp_Max = DataGridView3.Rows.Item(0).Cells(_FieldName).Value
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
                            _Temp_Max = DataGridView4.Rows.Item(0).Cells(_FieldName).Value
                        ElseIf TabControl1.SelectedTab.Name = "TabPage1_Rule5" Then
                            _Temp_Max = DataGridView5.Rows.Item(0).Cells(_FieldName).Value
                        End If
                    Catch ex As Exception
                        ' Every readable date is at least Date.MinValue, so the first counted date
                        ' replaces this fallback.
                        _Temp_Max = Date.MinValue
                    End Try

                    ' Five copies of one loop, one per grid, which must be kept alike. When no
                    ' page name matches, the count stays 0 and the Today fallback below applies.
                    If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then

                        For i = 0 To DataGridView1.RowCount - 1 Step 1

                            Dim _FieldVal As Date = Nothing
                            Dim _InLine As Double = Nothing

                            Try
                                ' A DBNull or non-date cell throws here and the row is skipped, so it
                                ' is left out of the non-null count, the months and the min and max.
                                _FieldVal = DataGridView1.Rows.Item(i).Cells(_FieldName).Value
                                _InLine = 1
                            Catch ex As Exception
                                _FieldVal = Today
                                _InLine = 0
                                Continue For
                            End Try

                            ' The month is found by the date's month number, under any culture. The
                            ' ElseIf chain adds each row to one month.
                            If _FieldVal.Month = 1 Then
                                _January += 1
                            ElseIf _FieldVal.Month = 2 Then
                                _February += 1
                            ElseIf _FieldVal.Month = 3 Then
                                _March += 1
                            ElseIf _FieldVal.Month = 4 Then
                                _April += 1
                            ElseIf _FieldVal.Month = 5 Then
                                _May += 1
                            ElseIf _FieldVal.Month = 6 Then
                                _June += 1
                            ElseIf _FieldVal.Month = 7 Then
                                _July += 1
                            ElseIf _FieldVal.Month = 8 Then
                                _August += 1
                            ElseIf _FieldVal.Month = 9 Then
                                _September += 1
                            ElseIf _FieldVal.Month = 10 Then
                                _October += 1
                            ElseIf _FieldVal.Month = 11 Then
                                _November += 1
                            ElseIf _FieldVal.Month = 12 Then
                                _December += 1
                        End If

                            ' _InLine is always 1 when reached, so this counts the rows whose
                            ' value converted to a date.
                            _Count_NotNull += _InLine

                            'Sort Field Date'''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                            If DateDiff(DateInterval.Day, _Temp_Min, _FieldVal) > 0 Then

                            Else
                                ' Reached when DateDiff by days is 0 or negative. Values on the
                                ' same date give 0 and also replace the minimum, so among
                                ' same-date values the last one read is kept.
                                _Temp_Min = _FieldVal
                            End If

                            If DateDiff(DateInterval.Day, _Temp_Max, _FieldVal) < 0 Then
                            Else
                                ' Mirror of the minimum: the maximum is kept only when the value
                                ' lies at least one day earlier, otherwise it is replaced.
                                _Temp_Max = _FieldVal
                            End If

                        Next

                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then

                        ' Same loop as the first tab, over DataGridView2.
                        For i = 0 To DataGridView2.RowCount - 1 Step 1

                            Dim _FieldVal As Date = Nothing
                            Dim _InLine As Double = Nothing

                            Try
                                _FieldVal = DataGridView2.Rows.Item(i).Cells(_FieldName).Value
                                _InLine = 1
                            Catch ex As Exception
                                _FieldVal = Today
                                _InLine = 0
                                Continue For
                            End Try

                            If _FieldVal.Month = 1 Then
                                _January += 1
                            ElseIf _FieldVal.Month = 2 Then
                                _February += 1
                            ElseIf _FieldVal.Month = 3 Then
                                _March += 1
                            ElseIf _FieldVal.Month = 4 Then
                                _April += 1
                            ElseIf _FieldVal.Month = 5 Then
                                _May += 1
                            ElseIf _FieldVal.Month = 6 Then
                                _June += 1
                            ElseIf _FieldVal.Month = 7 Then
                                _July += 1
                            ElseIf _FieldVal.Month = 8 Then
                                _August += 1
                            ElseIf _FieldVal.Month = 9 Then
                                _September += 1
                            ElseIf _FieldVal.Month = 10 Then
                                _October += 1
                            ElseIf _FieldVal.Month = 11 Then
                                _November += 1
                            ElseIf _FieldVal.Month = 12 Then
                                _December += 1
                        End If

                            _Count_NotNull += _InLine

                            'Sort Field Date'''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                            If DateDiff(DateInterval.Day, _Temp_Min, _FieldVal) > 0 Then

                            Else
                                _Temp_Min = _FieldVal
                            End If

                            If DateDiff(DateInterval.Day, _Temp_Max, _FieldVal) < 0 Then
                            Else
                                _Temp_Max = _FieldVal
                            End If

                        Next


                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then

                        ' Same loop as the first tab, over DataGridView3.
                        For i = 0 To DataGridView3.RowCount - 1 Step 1

                            Dim _FieldVal As Date = Nothing
                            Dim _InLine As Double = Nothing

                            Try
                                _FieldVal = DataGridView3.Rows.Item(i).Cells(_FieldName).Value
                                _InLine = 1
                            Catch ex As Exception
                                _FieldVal = Today
                                _InLine = 0
                                Continue For
                            End Try

                            If _FieldVal.Month = 1 Then
                                _January += 1
                            ElseIf _FieldVal.Month = 2 Then
                                _February += 1
                            ElseIf _FieldVal.Month = 3 Then
                                _March += 1
                            ElseIf _FieldVal.Month = 4 Then
                                _April += 1
                            ElseIf _FieldVal.Month = 5 Then
                                _May += 1
                            ElseIf _FieldVal.Month = 6 Then
                                _June += 1
                            ElseIf _FieldVal.Month = 7 Then
                                _July += 1
                            ElseIf _FieldVal.Month = 8 Then
                                _August += 1
                            ElseIf _FieldVal.Month = 9 Then
                                _September += 1
                            ElseIf _FieldVal.Month = 10 Then
                                _October += 1
                            ElseIf _FieldVal.Month = 11 Then
                                _November += 1
                            ElseIf _FieldVal.Month = 12 Then
                                _December += 1
                        End If

                            _Count_NotNull += _InLine

                            'Sort Field Date'''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                            If DateDiff(DateInterval.Day, _Temp_Min, _FieldVal) > 0 Then

                            Else
                                _Temp_Min = _FieldVal
                            End If

                            If DateDiff(DateInterval.Day, _Temp_Max, _FieldVal) < 0 Then
                            Else
                                _Temp_Max = _FieldVal
                            End If

                        Next

                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then

                        ' Same loop as the first tab, over DataGridView4.
                        For i = 0 To DataGridView4.RowCount - 1 Step 1

                            Dim _FieldVal As Date = Nothing
                            Dim _InLine As Double = Nothing

                            Try
                                _FieldVal = DataGridView4.Rows.Item(i).Cells(_FieldName).Value
                                _InLine = 1
                            Catch ex As Exception
                                _FieldVal = Today
                                _InLine = 0
                                Continue For
                            End Try

                            If _FieldVal.Month = 1 Then
                                _January += 1
                            ElseIf _FieldVal.Month = 2 Then
                                _February += 1
                            ElseIf _FieldVal.Month = 3 Then
                                _March += 1
                            ElseIf _FieldVal.Month = 4 Then
                                _April += 1
                            ElseIf _FieldVal.Month = 5 Then
                                _May += 1
                            ElseIf _FieldVal.Month = 6 Then
                                _June += 1
                            ElseIf _FieldVal.Month = 7 Then
                                _July += 1
                            ElseIf _FieldVal.Month = 8 Then
                                _August += 1
                            ElseIf _FieldVal.Month = 9 Then
                                _September += 1
                            ElseIf _FieldVal.Month = 10 Then
                                _October += 1
                            ElseIf _FieldVal.Month = 11 Then
                                _November += 1
                            ElseIf _FieldVal.Month = 12 Then
                                _December += 1
                        End If

                            _Count_NotNull += _InLine

                            'Sort Field Date'''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                            If DateDiff(DateInterval.Day, _Temp_Min, _FieldVal) > 0 Then

                            Else
                                _Temp_Min = _FieldVal
                            End If

                            If DateDiff(DateInterval.Day, _Temp_Max, _FieldVal) < 0 Then
                            Else
                                _Temp_Max = _FieldVal
                            End If

                        Next


                    ElseIf TabControl1.SelectedTab.Name = "TabPage1_Rule5" Then

                        ' Same loop as the first tab, over DataGridView5.
                        For i = 0 To DataGridView5.RowCount - 1 Step 1

                            Dim _FieldVal As Date = Nothing
                            Dim _InLine As Double = Nothing

                            Try
                                _FieldVal = DataGridView5.Rows.Item(i).Cells(_FieldName).Value
                                _InLine = 1
                            Catch ex As Exception
                                _FieldVal = Today
                                _InLine = 0
                                Continue For
                            End Try

                            If _FieldVal.Month = 1 Then
                                _January += 1
                            ElseIf _FieldVal.Month = 2 Then
                                _February += 1
                            ElseIf _FieldVal.Month = 3 Then
                                _March += 1
                            ElseIf _FieldVal.Month = 4 Then
                                _April += 1
                            ElseIf _FieldVal.Month = 5 Then
                                _May += 1
                            ElseIf _FieldVal.Month = 6 Then
                                _June += 1
                            ElseIf _FieldVal.Month = 7 Then
                                _July += 1
                            ElseIf _FieldVal.Month = 8 Then
                                _August += 1
                            ElseIf _FieldVal.Month = 9 Then
                                _September += 1
                            ElseIf _FieldVal.Month = 10 Then
                                _October += 1
                            ElseIf _FieldVal.Month = 11 Then
                                _November += 1
                            ElseIf _FieldVal.Month = 12 Then
                                _December += 1
                        End If

                            _Count_NotNull += _InLine

                            'Sort Field Date'''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                            If DateDiff(DateInterval.Day, _Temp_Min, _FieldVal) > 0 Then

                            Else
                                _Temp_Min = _FieldVal
                            End If

                            If DateDiff(DateInterval.Day, _Temp_Max, _FieldVal) < 0 Then
                            Else
                                _Temp_Max = _FieldVal
                            End If

                        Next

                    End If

                    ' In a single-line If, both statements after Then are conditional. With no
                    ' dates counted, both Min and Max show today instead of a seed or a fallback.
                    If _Count_NotNull = 0 Then _Temp_Min = Today : _Temp_Max = Today
                    ' Dates are shown as day, full month name and year under the current culture,
                    ' so the time of day is not displayed. Counts use "#,#", so a month with no
                    ' dates prints nothing after its caption.
                    lblStat.Text = "     Count: " & _Count_NotNull.ToString("#,#") & "     Min: " & _Temp_Min.ToString("dd MMMM yyyy") & "        Max: " & _Temp_Max.ToString("dd MMMM yyyy") &
                    "    Populations in Jan: " & _January.ToString("#,#") & "    Feb: " & _February.ToString("#,#") & "    March: " & _March.ToString("#,#") & "    April: " & _April.ToString("#,#") &
                    "    May: " & _May.ToString("#,#") & "    June: " & _June.ToString("#,#") & "    July: " & _July.ToString("#,#") & "    August: " & _August.ToString("#,#") &
                        "    September: " & _September.ToString("#,#") & "    October: " & _October.ToString("#,#") & "    November: " & _November.ToString("#,#") & "    December: " & _December.ToString("#,#")

                    ' Visible is set only here, after every step above has succeeded.
                    lblStat.Visible = True

                Catch ex As Exception
                End Try


            End If

    End Sub

End Class

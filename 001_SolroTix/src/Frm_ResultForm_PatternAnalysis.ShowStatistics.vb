' Builds a one-line statistics summary for one column of whichever of five result grids the tab
' control has selected, and writes it to lblStat. Me.Tag chooses the kind of summary. Text-like
' types get null and non-null counts and a text maximum and minimum. Numeric types get count, sum,
' maximum, minimum and a two-place average. Date types get count, earliest and latest date, and
' per-month counts. Cells that can't be read or converted are skipped. A failure inside a branch's
' outer Try leaves lblStat empty. Option Compare Text makes the Tag match and the text comparisons
' case-insensitive.
Option Compare Text

Imports System.Data.OleDb
Imports System.Math

Partial Public Class Frm_ResultForm_PatternAnalysis
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes no arguments and returns nothing. Its result is lblStat's text and visibility. It
    ''' depends on Me.Tag, ColumnIndex and TabControl1's selected tab at the moment it is called.
    ''' </summary>
    Public Sub ShowStatistics()

        ' The text branch's null count, found as the selected grid's row count minus the non-null
        ' count.
        Dim cnt As Double = 0
        Dim sum As Double = 0
        ' Shared by all three branches, and only one branch runs per call. It counts non-null
        ' values in the text branch, converted numbers in the numeric branch and converted dates
        ' in the date branch.
        Dim count As Double = 0
        ' Mean of the converted numbers, rounded to two places before display.
        Dim AverageResult As Double = 0
        Dim lowest As Double = 0
        Dim highest As Double = 0

        Dim Count_Non_Bar_MoneyColumn As Double = 0
        Dim CountBarMoneyColumn As Double = 0
        Dim Sum_BarMoneyColumn As Double = 0
        Dim Average_BarMoneyColumn As Double = 0
        Dim High_BarMoneyColumn As Double = 0
        Dim Low_BarMoneyColumn As Double = 0

        Dim total As Double = 0
        Dim allagegroup As Double = 0

        Dim count_non_Null_BarColumn As Double = 0

        ' The column name always comes from DataGridView1 at ColumnIndex, even when another tab is
        ' selected; each grid is then indexed by this name. This line is outside every Try, so an
        ' out-of-range ColumnIndex throws to the caller.
        Dim name As String = DataGridView1.Columns(ColumnIndex).Name

        ' Tag is compared as text, case-insensitively under Option Compare Text, so "n" picks the
        ' numeric branch just like "N". A Tag that matches no case leaves lblStat untouched.
        Select Case Me.Tag
            Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                ' Cleared first so that a failure later in this branch leaves the label empty
                ' rather than showing the previous column's statistics.
                lblStat.Text = Nothing
                Try

                    ' Untyped, so it holds the cell's object as read until the loop replaces it
                    ' with the text form of a value.
                    Dim MaxValue

                    ' Max and min start from the first row's value. If that row can't be read,
                    ' both start at 0, which the first non-null value read below replaces.
                    Try

                        ' The tab name chooses the grid. The fifth tab is named TabPage1_Rule5,
                        ' and every branch below uses that same spelling. If no name matches, the
                        ' seed stays Nothing.
                        If (TabControl1.SelectedTab.Name = "TabPage_Rule1") Then
                            MaxValue = DataGridView1.Rows(0).Cells(name).Value

                        ElseIf (TabControl1.SelectedTab.Name = "TabPage_Rule2") Then
                            MaxValue = DataGridView2.Rows(0).Cells(name).Value
                        ElseIf (TabControl1.SelectedTab.Name = "TabPage_Rule3") Then
                            MaxValue = DataGridView3.Rows(0).Cells(name).Value
                        ElseIf (TabControl1.SelectedTab.Name = "TabPage_Rule4") Then
                            MaxValue = DataGridView4.Rows(0).Cells(name).Value
                        ElseIf (TabControl1.SelectedTab.Name = "TabPage1_Rule5") Then
                            MaxValue = DataGridView5.Rows(0).Cells(name).Value
                        End If

                    Catch
                        MaxValue = 0
                    End Try
                    ' Seeded like MaxValue, from the selected grid's first row, with its own
                    ' fallback.
                    Dim MinValue

                    Try

                        If (TabControl1.SelectedTab.Name = "TabPage_Rule1") Then
                            MinValue = DataGridView1.Rows(0).Cells(name).Value

                        ElseIf (TabControl1.SelectedTab.Name = "TabPage_Rule2") Then
                            MinValue = DataGridView2.Rows(0).Cells(name).Value
                        ElseIf (TabControl1.SelectedTab.Name = "TabPage_Rule3") Then
                            MinValue = DataGridView3.Rows(0).Cells(name).Value
                        ElseIf (TabControl1.SelectedTab.Name = "TabPage_Rule4") Then
                            MinValue = DataGridView4.Rows(0).Cells(name).Value
                        ElseIf (TabControl1.SelectedTab.Name = "TabPage1_Rule5") Then
                            MinValue = DataGridView5.Rows(0).Cells(name).Value
                        End If

                    Catch
                        MinValue = 0
                    End Try
                    ' This loop runs to SelectedGridRowCount rather than a grid's RowCount. A row
                    ' index the selected grid doesn't have throws inside the Try below and is
                    ' counted as null.
                    For countRows As Integer = 0 To SelectedGridRowCount(Me.TabControl1) - 1

                        ' Reset on each row so a value from the previous row can't carry over.
                        Dim currentValue = Nothing
                        Dim nonNullValue = Nothing

                        Try

                            If (TabControl1.SelectedTab.Name = "TabPage_Rule1") Then
                                currentValue = DataGridView1.Rows(countRows).Cells(name).Value

                            ElseIf (TabControl1.SelectedTab.Name = "TabPage_Rule2") Then
                                currentValue = DataGridView2.Rows(countRows).Cells(name).Value
                            ElseIf (TabControl1.SelectedTab.Name = "TabPage_Rule3") Then
                                currentValue = DataGridView3.Rows(countRows).Cells(name).Value
                            ElseIf (TabControl1.SelectedTab.Name = "TabPage_Rule4") Then
                                currentValue = DataGridView4.Rows(countRows).Cells(name).Value
                            ElseIf (TabControl1.SelectedTab.Name = "TabPage1_Rule5") Then
                                currentValue = DataGridView5.Rows(countRows).Cells(name).Value
                            End If
                            ' In VB a Nothing string equals "", so an empty string or DBNull
                            ' (whose text is empty) counts as null, while a single space counts as
                            ' non-null. A cell whose value is Nothing throws on ToString and
                            ' reaches the Catch, which also makes it null.
                            If currentValue.ToString = Nothing Then
                                nonNullValue = 0
                            Else
                                nonNullValue = 1
                            End If
                        Catch ex As Exception
                            ' Any read failure, such as a missing row, a missing column or a
                            ' Nothing value, makes the row null.
                            currentValue = 0
                            nonNullValue = 0
                        End Try

                        ' Incremented before the comparisons, because count = 1 is what marks the
                        ' first non-null value, the one that must replace the seeds.
                        count += nonNullValue

                        If nonNullValue = 1 Then

                            ' Under Option Compare Text this is a case-insensitive text
                            ' comparison, so "apple" and "APPLE" tie, and digits sort as text:
                            ' between "9" and "10", "9" is the maximum. Null cells are skipped,
                            ' and the first non-null value replaces both seeds.
                            If count = 1 OrElse MaxValue.ToString <= currentValue.ToString Then
                                ' Stored as text, so later comparisons and the label work on
                                ' ToString; a Boolean True cell becomes "True".
                                MaxValue = currentValue.ToString
                            End If

                            ' Ties also replace, which only swaps one equal string for another.
                            ' For example, "b", "A", "c" gives a minimum of "A" and a maximum of
                            ' "c".
                            If count = 1 OrElse MinValue.ToString >= currentValue.ToString Then
                                MinValue = currentValue.ToString
                            End If

                        Else

                        End If

                    Next
                    ' The null count is the selected grid's Rows.Count minus the non-null count;
                    ' count goes to text and back to Double by implicit conversion. For example,
                    ' 10 rows with 7 non-null values give 3. If no tab name matches, cnt stays 0.
                    If (TabControl1.SelectedTab.Name = "TabPage_Rule1") Then

                        cnt = DataGridView1.Rows.Count - count.ToString


                    ElseIf (TabControl1.SelectedTab.Name = "TabPage_Rule2") Then

                        cnt = DataGridView2.Rows.Count - count.ToString

                    ElseIf (TabControl1.SelectedTab.Name = "TabPage_Rule3") Then

                        cnt = DataGridView3.Rows.Count - count.ToString


                    ElseIf (TabControl1.SelectedTab.Name = "TabPage_Rule4") Then

                        cnt = DataGridView4.Rows.Count - count.ToString


                    ElseIf (TabControl1.SelectedTab.Name = "TabPage1_Rule5") Then

                        cnt = DataGridView5.Rows.Count - count.ToString

                    End If
                    ' With "#,#" a zero prints nothing, so a column with no nulls shows an empty
                    ' null count. If no non-null value was found, Max and Min show the row 0
                    ' seeds. If those seeds are Nothing, ToString throws and the label stays
                    ' empty.
                    lblStat.Text = "Count Of Null Values:   " & (cnt.ToString("#,#")) & "                             Count of Non-Null Values:   " & (count.ToString("#,#")) & "                          Maximum Value:  " & MaxValue.ToString & "            Minimum Value:     " & MinValue.ToString & ""

                    ' Shown only after the text is built. The empty Catch below swallows any
                    ' failure and leaves the label cleared.
                    lblStat.Visible = True

                Catch
                End Try
            ' Numeric types. Under Option Compare Text, "n" and "C" also match here.
            Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"

                ' Typed as Double, so the first row's cell is converted on assignment. A failed
                ' conversion seeds the far end of the Double range, which the first number read
                ' below replaces.
                Dim MaxValue As Double
                Dim MinValue As Double

                ' Cleared so that a failure below leaves the label empty.
                lblStat.Text = Nothing
                ' Outer Try: a failure anywhere in this branch, including the average below,
                ' leaves lblStat empty and its visibility unchanged.
                Try
                    ' Each seed read has its own Try, so a first row that fails gives the fallback
                    ' seed instead of leaving the branch.
                    Try

                        If (TabControl1.SelectedTab.Name = "TabPage_Rule1") Then
                            ' Assigning the cell's object to a Double converts it implicitly. Text
                            ' such as "12.5" converts under the current culture, while DBNull or
                            ' non-numeric text throws.
                            MaxValue = DataGridView1.Rows(0).Cells(name).Value

                        ElseIf (TabControl1.SelectedTab.Name = "TabPage_Rule2") Then
                            MaxValue = DataGridView2.Rows(0).Cells(name).Value
                        ElseIf (TabControl1.SelectedTab.Name = "TabPage_Rule3") Then
                            MaxValue = DataGridView3.Rows(0).Cells(name).Value
                        ElseIf (TabControl1.SelectedTab.Name = "TabPage_Rule4") Then
                            MaxValue = DataGridView4.Rows(0).Cells(name).Value
                        ElseIf (TabControl1.SelectedTab.Name = "TabPage1_Rule5") Then
                            MaxValue = DataGridView5.Rows(0).Cells(name).Value
                        End If

                    Catch
                        MaxValue = Double.MinValue
                    End Try

                    Try

                        If (TabControl1.SelectedTab.Name = "TabPage_Rule1") Then
                            MinValue = DataGridView1.Rows(0).Cells(name).Value

                        ElseIf (TabControl1.SelectedTab.Name = "TabPage_Rule2") Then
                            MinValue = DataGridView2.Rows(0).Cells(name).Value
                        ElseIf (TabControl1.SelectedTab.Name = "TabPage_Rule3") Then
                            MinValue = DataGridView3.Rows(0).Cells(name).Value
                        ElseIf (TabControl1.SelectedTab.Name = "TabPage_Rule4") Then
                            MinValue = DataGridView4.Rows(0).Cells(name).Value
                        ElseIf (TabControl1.SelectedTab.Name = "TabPage1_Rule5") Then
                            MinValue = DataGridView5.Rows(0).Cells(name).Value
                        End If

                    Catch
                        MinValue = Double.MaxValue
                    End Try

                    ' Only the selected tab's grid is scanned, over its own RowCount. If no tab
                    ' name matches, nothing is summed and count stays 0, which makes the average
                    ' below fail.
                    If (TabControl1.SelectedTab.Name = "TabPage_Rule1") Then
                        For i As Integer = 0 To DataGridView1.RowCount - 1
                            Dim value As Double
                            Dim num2 As Double

                            Try
                                ' The cell is converted to Double. A cell that can't convert, such
                                ' as DBNull, throws, so it is skipped: not summed, counted or compared.
                                value = DataGridView1.Rows(i).Cells(name).Value
                                num2 = 1
                            Catch ex As Exception
                                value = 0
                                num2 = 0
                                Continue For
                            End Try

                            ' Reaching this line means the cell converted, so num2 is 1; cells
                            ' that failed left through Continue For.
                            sum += value
                            count += num2

                            ' The seeds come from row 0, which the loop reads again; comparing
                            ' with <= and >= makes that repeat harmless. For example, a column of
                            ' 5, 9, 2 is seeded at 5, and max ends at 9 and min at 2.
                            If MaxValue <= value Then
                                MaxValue = value
                            End If

                            If MinValue >= value Then
                                MinValue = value
                            End If

                        Next
                    ElseIf (TabControl1.SelectedTab.Name = "TabPage_Rule2") Then
                        ' The same steps as the DataGridView1 loop, over DataGridView2's RowCount.
                        For i As Integer = 0 To DataGridView2.RowCount - 1
                            Dim value As Double
                            Dim num2 As Double

                            Try
                                value = DataGridView2.Rows(i).Cells(name).Value
                                num2 = 1
                            Catch ex As Exception
                                value = 0
                                num2 = 0
                                Continue For
                            End Try

                            sum += value
                            count += num2

                            If MaxValue <= value Then
                                MaxValue = value
                            End If

                            If MinValue >= value Then
                                MinValue = value
                            End If

                        Next

                    ElseIf (TabControl1.SelectedTab.Name = "TabPage_Rule3") Then
                        ' The same steps as the DataGridView1 loop, over DataGridView3's RowCount.
                        For i As Integer = 0 To DataGridView3.RowCount - 1
                            Dim value As Double
                            Dim num2 As Double
                            Try
                                value = DataGridView3.Rows(i).Cells(name).Value
                                num2 = 1
                            Catch ex As Exception
                                value = 0
                                num2 = 0
                                Continue For
                            End Try

                            sum += value
                            count += num2

                            If MaxValue <= value Then
                                MaxValue = value
                            End If


                            If MinValue >= value Then
                                MinValue = value
                            End If

                        Next

                    ElseIf (TabControl1.SelectedTab.Name = "TabPage_Rule4") Then
                        ' The same steps as the DataGridView1 loop, over DataGridView4's RowCount.
                        For i As Integer = 0 To DataGridView4.RowCount - 1
                            Dim value As Double
                            Dim num2 As Double

                            Try
                                value = DataGridView4.Rows(i).Cells(name).Value
                                num2 = 1
                            Catch ex As Exception
                                value = 0
                                num2 = 0
                                Continue For
                            End Try

                            sum += value
                            count += num2

                            If MaxValue <= value Then
                                MaxValue = value
                            End If


                            If MinValue >= value Then
                                MinValue = value
                            End If

                        Next

                    ElseIf (TabControl1.SelectedTab.Name = "TabPage1_Rule5") Then
                        ' The same steps as the DataGridView1 loop, over DataGridView5's RowCount.
                        For i As Integer = 0 To DataGridView5.RowCount - 1
                            Dim value As Double
                            Dim num2 As Double

                            Try
                                value = DataGridView5.Rows(i).Cells(name).Value
                                num2 = 1
                            Catch ex As Exception
                                value = 0
                                num2 = 0
                                Continue For
                            End Try

                            sum += value
                            count += num2

                            If MaxValue <= value Then
                                MaxValue = value
                            End If

                            If MinValue >= value Then
                                MinValue = value
                            End If

                        Next

                    End If
                    ' sum / count is Double division, so with count 0 the result is NaN. CDec then
                    ' throws, the outer Catch swallows it, and the label stays empty. For example,
                    ' a sum of 100 over a count of 3 gives 33.333…
                    AverageResult = CDec(sum / count)
                    ' Decimal rounding to two places uses round-half-to-even, so 2.345 becomes
                    ' 2.34 and 33.333… becomes 33.33.
                    AverageResult = Math.Round(CDec(AverageResult), 2)


                    ' String.Contains is case-sensitive and ignores Option Compare Text, so only
                    ' names containing exactly "PercentageOf" have the sum rounded to a whole
                    ' number. This happens after the average, which uses the unrounded sum.
                    If name.Contains("PercentageOf") Then
                        sum = Math.Round(sum)
                    End If

                    ' The "#,#" format rounds to whole numbers and prints nothing for zero, so a
                    ' zero sum shows as a blank; the average's "#,0.##" shows 33.33 as "33.33".
                    lblStat.Text = "                             Count: " & count.ToString("#,#") & "             Sum: " & sum.ToString("#,#") & "             Max: " & MaxValue.ToString("#,#") & "            Min: " & MinValue.ToString("#,#") & "            Avg: " & AverageResult.ToString("#,0.##") & ""

                    ' Reached only when every step above succeeded.
                    lblStat.Visible = True

                Catch
                End Try

            ' Date and time types. A cell counts only if it converts to Date.
            Case "D", "System.DateTime", "System.TimeSpan"

                ' One counter per calendar month, filled from each converted date's Month.
                Dim JanCount As Integer = 0
                Dim FebCount As Integer = 0
                Dim MarchCount As Integer = 0
                Dim AprCount As Integer = 0
                Dim MyCount As Integer = 0
                Dim JunCount As Integer = 0
                Dim JulCount As Integer = 0
                Dim AugCount As Integer = 0
                Dim SepCount As Integer = 0
                Dim OctCount As Integer = 0
                Dim NovCount As Integer = 0
                Dim DecCount As Integer = 0
                ' Declared outside the loops and set again on each row. It is 1 when a date was
                ' read.
                Dim num2 As Double

                ' firstDate tracks the earliest date and lastDate the latest; both start from row
                ' 0 of the selected grid.
                Dim firstDate As Date
                Dim lastDate As Date

                lblStat.Text = Nothing
                Try

                    ' Each seed read has its own Try, so one failing doesn't stop the other from
                    ' being seeded.
                    Try

                        If (TabControl1.SelectedTab.Name = "TabPage_Rule1") Then
                            ' The first row's value is turned into text and converted back to Date
                            ' under the current culture. If that fails, the earliest date starts
                            ' at the latest possible date, which the first date read below replaces.
                            firstDate = DataGridView1.Rows(0).Cells(name).Value.ToString

                        ElseIf (TabControl1.SelectedTab.Name = "TabPage_Rule2") Then
                            firstDate = DataGridView2.Rows(0).Cells(name).Value.ToString
                        ElseIf (TabControl1.SelectedTab.Name = "TabPage_Rule3") Then
                            firstDate = DataGridView3.Rows(0).Cells(name).Value.ToString
                        ElseIf (TabControl1.SelectedTab.Name = "TabPage_Rule4") Then
                            firstDate = DataGridView4.Rows(0).Cells(name).Value.ToString
                        ElseIf (TabControl1.SelectedTab.Name = "TabPage1_Rule5") Then
                            firstDate = DataGridView5.Rows(0).Cells(name).Value.ToString
                        End If

                    Catch
                        firstDate = Date.MaxValue
                    End Try
                    Try

                        If (TabControl1.SelectedTab.Name = "TabPage_Rule1") Then
                            ' The latest date is seeded from the first row's value directly. If
                            ' that can't convert, it starts at the earliest possible date.
                            lastDate = DataGridView1.Rows(0).Cells(name).Value

                        ElseIf (TabControl1.SelectedTab.Name = "TabPage_Rule2") Then
                            lastDate = DataGridView2.Rows(0).Cells(name).Value
                        ElseIf (TabControl1.SelectedTab.Name = "TabPage_Rule3") Then
                            lastDate = DataGridView3.Rows(0).Cells(name).Value
                        ElseIf (TabControl1.SelectedTab.Name = "TabPage_Rule4") Then
                            lastDate = DataGridView4.Rows(0).Cells(name).Value
                        ElseIf (TabControl1.SelectedTab.Name = "TabPage1_Rule5") Then
                            lastDate = DataGridView5.Rows(0).Cells(name).Value
                        End If

                    Catch
                        lastDate = Date.MinValue
                    End Try

                    ' Only the selected tab's grid is scanned, over its RowCount. Each of the five
                    ' loops repeats the same steps for its own grid.
                    If (TabControl1.SelectedTab.Name = "TabPage_Rule1") Then
                        For i As Integer = 0 To DataGridView1.RowCount - 1
                            Dim value As Date
                            Try
                                ' A cell that can't convert to Date is skipped: it is left out of the
                                ' count, the month buckets and the earliest and latest dates.
                                value = DataGridView1.Rows(i).Cells(name).Value
                                num2 = 1
                            Catch ex As Exception
                                value = Today
                                num2 = 0
                                Continue For
                            End Try
                            ' Month buckets are found by the date's month number, e.g. 05 March
                            ' 2021 goes to March, under any culture.
                            If value.Month = 1 Then
                                JanCount = JanCount + 1
                            ElseIf value.Month = 2 Then
                                FebCount = FebCount + 1
                            ElseIf value.Month = 3 Then
                                MarchCount = MarchCount + 1
                            ElseIf value.Month = 4 Then
                                AprCount = AprCount + 1
                            ElseIf value.Month = 5 Then
                                MyCount = MyCount + 1
                            ElseIf value.Month = 6 Then
                                JunCount = JunCount + 1
                            ElseIf value.Month = 7 Then
                                JulCount = JulCount + 1
                            ElseIf value.Month = 8 Then
                                AugCount = AugCount + 1
                            ElseIf value.Month = 9 Then
                                SepCount = SepCount + 1
                            ElseIf value.Month = 10 Then
                                OctCount = OctCount + 1
                            ElseIf value.Month = 11 Then
                                NovCount = NovCount + 1
                            ElseIf value.Month = 12 Then
                                DecCount = DecCount + 1
                            End If

                            ' Every converted date has a month from 1 to 12 and failed cells leave
                            ' through Continue For, so count always equals the sum of the twelve
                            ' month counters.
                            count += num2

                            ' A zero-day difference also replaces, so among dates that DateDiff
                            ' puts zero days apart, the last one read is kept. Reading row 0 again
                            ' here only replaces the seed with the same value.
                            If DateDiff(DateInterval.Day, firstDate, value) <= 0 Then
                                firstDate = value
                            End If

                            ' Mirrors the test above. For example, 05 March 2021, 01 Jan 2021 and
                            ' 20 Dec 2021 give an earliest date of 01 Jan 2021 and a latest of 20
                            ' Dec 2021.
                            If DateDiff(DateInterval.Day, lastDate, value) >= 0 Then
                                lastDate = value
                            End If

                        Next

                    ElseIf (TabControl1.SelectedTab.Name = "TabPage_Rule2") Then
                        ' The same steps as the DataGridView1 loop, over DataGridView2's RowCount.
                        For i As Integer = 0 To DataGridView2.RowCount - 1
                            Dim value As Date
                            Try
                                value = DataGridView2.Rows(i).Cells(name).Value
                                num2 = 1
                            Catch ex As Exception
                                value = Today

                                num2 = 0
                                Continue For
                            End Try
                            If value.Month = 1 Then
                                JanCount = JanCount + 1
                            ElseIf value.Month = 2 Then
                                FebCount = FebCount + 1
                            ElseIf value.Month = 3 Then
                                MarchCount = MarchCount + 1
                            ElseIf value.Month = 4 Then
                                AprCount = AprCount + 1
                            ElseIf value.Month = 5 Then
                                MyCount = MyCount + 1
                            ElseIf value.Month = 6 Then
                                JunCount = JunCount + 1
                            ElseIf value.Month = 7 Then
                                JulCount = JulCount + 1
                            ElseIf value.Month = 8 Then
                                AugCount = AugCount + 1
                            ElseIf value.Month = 9 Then
                                SepCount = SepCount + 1
                            ElseIf value.Month = 10 Then
                                OctCount = OctCount + 1
                            ElseIf value.Month = 11 Then
                                NovCount = NovCount + 1
                            ElseIf value.Month = 12 Then
                                DecCount = DecCount + 1
                            End If
                            count += num2

                            If DateDiff(DateInterval.Day, firstDate, value) <= 0 Then
                                firstDate = value
                            End If

                            If DateDiff(DateInterval.Day, lastDate, value) >= 0 Then
                                lastDate = value
                            End If

                        Next

                    ElseIf (TabControl1.SelectedTab.Name = "TabPage_Rule3") Then
                        ' The same steps as the DataGridView1 loop, over DataGridView3's RowCount.
                        For i As Integer = 0 To DataGridView3.RowCount - 1
                            Dim value As Date
                            Try
                                value = DataGridView3.Rows(i).Cells(name).Value
                                num2 = 1
                            Catch ex As Exception
                                value = Today
                                num2 = 0
                                Continue For
                            End Try
                            If value.Month = 1 Then
                                JanCount = JanCount + 1
                            ElseIf value.Month = 2 Then
                                FebCount = FebCount + 1
                            ElseIf value.Month = 3 Then
                                MarchCount = MarchCount + 1
                            ElseIf value.Month = 4 Then
                                AprCount = AprCount + 1
                            ElseIf value.Month = 5 Then
                                MyCount = MyCount + 1
                            ElseIf value.Month = 6 Then
                                JunCount = JunCount + 1
                            ElseIf value.Month = 7 Then
                                JulCount = JulCount + 1
                            ElseIf value.Month = 8 Then
                                AugCount = AugCount + 1
                            ElseIf value.Month = 9 Then
                                SepCount = SepCount + 1
                            ElseIf value.Month = 10 Then
                                OctCount = OctCount + 1
                            ElseIf value.Month = 11 Then
                                NovCount = NovCount + 1
                            ElseIf value.Month = 12 Then
                                DecCount = DecCount + 1
                            End If
                            count += num2

                            If DateDiff(DateInterval.Day, firstDate, value) <= 0 Then
                                firstDate = value

                            End If

                            If DateDiff(DateInterval.Day, lastDate, value) >= 0 Then
                                lastDate = value

                            End If

                        Next

                    ElseIf (TabControl1.SelectedTab.Name = "TabPage_Rule4") Then
                        ' The same steps as the DataGridView1 loop, over DataGridView4's RowCount.
                        For i As Integer = 0 To DataGridView4.RowCount - 1
                            Dim value As Date
                            Try
                                value = DataGridView4.Rows(i).Cells(name).Value
                                num2 = 1
                            Catch ex As Exception
                                value = Today
                                num2 = 0
                                Continue For
                            End Try
                            If value.Month = 1 Then
                                JanCount = JanCount + 1
                            ElseIf value.Month = 2 Then
                                FebCount = FebCount + 1
                            ElseIf value.Month = 3 Then
                                MarchCount = MarchCount + 1
                            ElseIf value.Month = 4 Then
                                AprCount = AprCount + 1
                            ElseIf value.Month = 5 Then
                                MyCount = MyCount + 1
                            ElseIf value.Month = 6 Then
                                JunCount = JunCount + 1
                            ElseIf value.Month = 7 Then
                                JulCount = JulCount + 1
                            ElseIf value.Month = 8 Then
                                AugCount = AugCount + 1
                            ElseIf value.Month = 9 Then
                                SepCount = SepCount + 1
                            ElseIf value.Month = 10 Then
                                OctCount = OctCount + 1
                            ElseIf value.Month = 11 Then
                                NovCount = NovCount + 1
                            ElseIf value.Month = 12 Then
                                DecCount = DecCount + 1
                            End If
                            count += num2

                            If DateDiff(DateInterval.Day, firstDate, value) <= 0 Then
                                firstDate = value

                            End If

                            If DateDiff(DateInterval.Day, lastDate, value) >= 0 Then
                                lastDate = value

                            End If

                        Next

                    ElseIf (TabControl1.SelectedTab.Name = "TabPage1_Rule5") Then
                        ' The same steps as the DataGridView1 loop, over DataGridView5's RowCount.
                        For i As Integer = 0 To DataGridView5.RowCount - 1
                            Dim value As Date
                            Try
                                value = DataGridView5.Rows(i).Cells(name).Value
                                num2 = 1
                            Catch ex As Exception
                                value = Today
                                num2 = 0
                                Continue For
                            End Try
                            If value.Month = 1 Then
                                JanCount = JanCount + 1
                            ElseIf value.Month = 2 Then
                                FebCount = FebCount + 1
                            ElseIf value.Month = 3 Then
                                MarchCount = MarchCount + 1
                            ElseIf value.Month = 4 Then
                                AprCount = AprCount + 1
                            ElseIf value.Month = 5 Then
                                MyCount = MyCount + 1
                            ElseIf value.Month = 6 Then
                                JunCount = JunCount + 1
                            ElseIf value.Month = 7 Then
                                JulCount = JulCount + 1
                            ElseIf value.Month = 8 Then
                                AugCount = AugCount + 1
                            ElseIf value.Month = 9 Then
                                SepCount = SepCount + 1
                            ElseIf value.Month = 10 Then
                                OctCount = OctCount + 1
                            ElseIf value.Month = 11 Then
                                NovCount = NovCount + 1
                            ElseIf value.Month = 12 Then
                                DecCount = DecCount + 1
                            End If
                            count += num2

                            If DateDiff(DateInterval.Day, firstDate, value) <= 0 Then
                                firstDate = value

                            End If

                            If DateDiff(DateInterval.Day, lastDate, value) >= 0 Then
                                lastDate = value

                            End If

                        Next

                    End If

                    ' When no date was read, the seeds may still be Date.MaxValue and
                    ' Date.MinValue or row 0's value. Both are set to today, so the label shows
                    ' today's date twice. In a single-line If, both assignments depend on the
                    ' condition.
                    If count = 0 Then firstDate = Today : lastDate = Today
                    ' Dates print with the current culture's month names, for example 05 March
                    ' 2021. Counts use "#,#", so a month with no dates, or a total count of zero,
                    ' prints blank.
                    lblStat.Text = "     Count: " & count.ToString("#,#") & "     Min: " & firstDate.ToString("dd MMMM yyyy") & "        Max: " & lastDate.ToString("dd MMMM yyyy") & "    Populations in Jan: " & JanCount.ToString("#,#") & "    Feb: " & FebCount.ToString("#,#") & "    March: " & MarchCount.ToString("#,#") & "    April: " & AprCount.ToString("#,#") & "    May: " & MyCount.ToString("#,#") & "    June: " & JunCount.ToString("#,#") & "    July: " & JulCount.ToString("#,#") & "    August: " & AugCount.ToString("#,#") & "    September: " & SepCount.ToString("#,#") & "    October: " & OctCount.ToString("#,#") & "    November: " & NovCount.ToString("#,#") & "    December: " & DecCount.ToString("#,#") & ""

                    ' Made visible only once the text is built. The Catch below leaves the cleared
                    ' label as it is.
                    lblStat.Visible = True

                Catch ex As Exception
                End Try

        End Select

    End Sub

End Class

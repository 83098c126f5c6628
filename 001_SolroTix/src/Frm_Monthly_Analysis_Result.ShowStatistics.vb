' Computes summary statistics for one column of the grid on the selected rule tab and writes them
' as a single line of text to lblStat. DataGridView1's column at ColumnIndex names the column. The
' form's Tag picks a text, date or numeric treatment, and the name of TabControl1's selected tab
' picks which of DataGridView1 to DataGridView8 is read. Each treatment seeds Max and Min from row
' 0, walks the rows converting each cell, counts the cells that convert, and then formats the
' label. Option Compare Text makes every comparison operator on strings in this file
' case-insensitive, including the Tag and tab name tests and the text Max and Min.
Option Compare Text
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
Imports System.Data.OleDb
Imports System.Drawing
Imports System.Data.SqlClient

Imports Microsoft.Office.Interop
Imports ExpandableGridView
Imports System.Math
Imports System.Windows


Imports itextsharp.text
Imports itextsharp.text.pdf
Imports itextsharp.text.html
Imports WINCER_GRD
Imports System.Linq
Imports WINCER_PFN
Imports Microsoft.Office.Core
Imports Newtonsoft.Json

Imports System.Runtime.InteropServices
Imports System.Net.Http
Imports System.Drawing.Drawing2D

Imports Microsoft.Win32.TaskScheduler

Partial Public Class Frm_Monthly_Analysis_Result
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the form's ColumnIndex, Me.Tag and TabControl1's selected tab, and its only output is
    ''' lblStat's Text and Visible. Inside each branch any failure is caught and the label is left
    ''' empty. An out-of-range ColumnIndex fails on the first line, before any Try, and that
    ''' exception reaches the caller. A Tag that matches none of the listed strings is handled as
    ''' numeric, so callers should set Tag before calling.
    ''' </summary>
    Public Sub ShowStatistics()

        ' The name always comes from DataGridView1's columns, even when another tab is selected.
        ' Each grid's cells are then looked up by this name. In a grid without a column of that
        ' name every Cells(ColumnName) lookup throws, and the branches treat that like an empty
        ' cell.
        Dim ColumnName As String = DataGridView1.Columns(ColumnIndex).Name

        ' Tag is an Object compared with strings under Option Compare Text, so "s" matches "S" and
        ' "system.string" matches "System.String". A Tag of Nothing matches no listed string and
        ' goes to Case Else.
        Select Case Me.Tag
            ' Text-like types, Boolean and Char among them, are summarised by counting empty and
            ' non-empty cells and by taking the alphabetically largest and smallest values as
            ' strings.
            Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"

#Region "Text"
                Dim CountOfNullValues As Double = 0
                Dim CountOfNonNullValues As Double = 0
                Dim CurrentValue As Double = 0
                Dim maxCondition As String = ""
                Dim minCondition As String = ""
                Dim MaxValue As Double = 0
                Dim MinValue As Double = 0
                Dim Counter As Double = 0

                ' The label is cleared before the Try, so a swallowed failure below leaves it
                ' empty instead of showing the previous column's statistics. Visible is set to
                ' True only when the text was built.
                lblStat.Text = Nothing
                Try
                    ' The seed is the row-0 cell object itself, not its text. The first non-null
                    ' row replaces it, so it reaches the label only when no row is counted. In
                    ' that case a DBNull seed shows as empty text and the 0 from the Catch shows
                    ' as 0.
                    Dim MaxValue1 = Nothing
                    Try
                        ' TabPage_Rule1 reads DataGridView1, and so on up to TabPage_Rule8, which
                        ' reads DataGridView8. A selected tab with any other name matches no
                        ' branch, so the seed stays Nothing. The same mapping is repeated in every
                        ' step of this method, so adding a tab means extending each of these
                        ' chains.
                        If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                            MaxValue1 = DataGridView1.Rows(0).Cells(ColumnName).Value
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                            MaxValue1 = DataGridView2.Rows(0).Cells(ColumnName).Value
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
                            MaxValue1 = DataGridView3.Rows(0).Cells(ColumnName).Value
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
                            MaxValue1 = DataGridView4.Rows(0).Cells(ColumnName).Value
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
                            MaxValue1 = DataGridView5.Rows(0).Cells(ColumnName).Value
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule6" Then
                            MaxValue1 = DataGridView6.Rows(0).Cells(ColumnName).Value
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule7" Then
                            MaxValue1 = DataGridView7.Rows(0).Cells(ColumnName).Value
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule8" Then
                            MaxValue1 = DataGridView8.Rows(0).Cells(ColumnName).Value
                        End If

                    Catch
                        ' Reached when the grid has no rows, so Rows(0) is out of range, or when
                        ' the grid has no column named ColumnName.
                        MaxValue1 = 0
                    End Try
                    ' Seeded from the same row-0 cell as the maximum, so both start equal.
                    Dim MinValue1 = Nothing
                    Try
                        If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                            MinValue1 = DataGridView1.Rows(0).Cells(ColumnName).Value
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                            MinValue1 = DataGridView2.Rows(0).Cells(ColumnName).Value
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
                            MinValue1 = DataGridView3.Rows(0).Cells(ColumnName).Value
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
                            MinValue1 = DataGridView4.Rows(0).Cells(ColumnName).Value
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
                            MinValue1 = DataGridView5.Rows(0).Cells(ColumnName).Value
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule6" Then
                            MinValue1 = DataGridView6.Rows(0).Cells(ColumnName).Value
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule7" Then
                            MinValue1 = DataGridView7.Rows(0).Cells(ColumnName).Value
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule8" Then
                            MinValue1 = DataGridView8.Rows(0).Cells(ColumnName).Value
                        End If

                    Catch
                        MinValue1 = 0
                    End Try

                    ' This branch bounds its loop with SelectedGridRowCount over TabControl1,
                    ' while the date and numeric branches use the chosen grid's RowCount. Only
                    ' rows in this range are tested for null.
                    For i As Integer = 0 To SelectedGridRowCount(Me.TabControl1) - 1

                        ' Both are declared with an initializer, so they are reset on each pass
                        ' and a row whose lookup throws cannot carry the previous row's value.
                        Dim CheckValue As Object = Nothing
                        Dim IsSignificant As Object = Nothing
                        Try
                            If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                                CheckValue = DataGridView1.Rows(i).Cells(ColumnName).Value
                            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                                CheckValue = DataGridView2.Rows(i).Cells(ColumnName).Value
                            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
                                CheckValue = DataGridView3.Rows(i).Cells(ColumnName).Value
                            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
                                CheckValue = DataGridView4.Rows(i).Cells(ColumnName).Value
                            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
                                CheckValue = DataGridView5.Rows(i).Cells(ColumnName).Value
                            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule6" Then
                                CheckValue = DataGridView6.Rows(i).Cells(ColumnName).Value
                            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule7" Then
                                CheckValue = DataGridView7.Rows(i).Cells(ColumnName).Value
                            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule8" Then
                                CheckValue = DataGridView8.Rows(i).Cells(ColumnName).Value
                            End If

                            ' Comparing a String with Nothing using = treats Nothing as the empty
                            ' string. An empty string and a DBNull cell, whose ToString is empty,
                            ' both count as null, while a single space counts as non-null. A cell
                            ' whose Value is Nothing throws on ToString and takes the Catch path
                            ' instead.
                            If CheckValue.ToString = Nothing Then
                                IsSignificant = 0
                            Else
                                IsSignificant = 1
                            End If

                        Catch ex As Exception
                            ' Replacing the value with 0 keeps the ToString calls below from
                            ' throwing. That 0 is not compared for max/min.
                            CheckValue = 0
                            IsSignificant = 0
                        End Try

                        ' IsSignificant is 0 or 1, so this counter equals the number of non-null
                        ' rows seen so far. A value of 1 right after the add marks the first such
                        ' row.
                        CountOfNonNullValues += IsSignificant

                        ' Null cells are not compared, and the first non-null cell replaces the seed.
                        If IsSignificant = 1 Then
                            ' Under Option Compare Text this is a case-insensitive alphabetical
                            ' comparison, not a numeric one. For cells "10" and "9", "9" compares
                            ' greater, so the maximum shown is 9. Because of <=, a later value
                            ' that differs only in case replaces the current one: "abc" then "ABC"
                            ' shows ABC. After the first replacement MaxValue1 holds a String
                            ' rather than the cell object.
                            If CountOfNonNullValues = 1 OrElse MaxValue1.ToString <= CheckValue.ToString Then
                                MaxValue1 = CheckValue.ToString
                            End If
                            'Minimum Value
                            If CountOfNonNullValues = 1 OrElse MinValue1.ToString >= CheckValue.ToString Then
                                MinValue1 = CheckValue.ToString
                            End If
                        End If
                    Next

                    ' The null count is not tallied in the loop. It is the grid's Rows.Count minus
                    ' the non-null count, and the subtraction converts
                    ' CountOfNonNullValues.ToString back to a number. For 10 rows with 7 non-null
                    ' cells it gives 3.
                    If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                        ' Rows.Count of the grid chosen by the same tab-name mapping as the loop
                        ' above.
                        CountOfNullValues = (DataGridView1.Rows.Count) - CountOfNonNullValues.ToString
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                        CountOfNullValues = (DataGridView2.Rows.Count) - CountOfNonNullValues.ToString
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
                        CountOfNullValues = (DataGridView3.Rows.Count) - CountOfNonNullValues.ToString
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
                        CountOfNullValues = (DataGridView4.Rows.Count) - CountOfNonNullValues.ToString
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
                        CountOfNullValues = (DataGridView5.Rows.Count) - CountOfNonNullValues.ToString
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule6" Then
                        CountOfNullValues = (DataGridView6.Rows.Count) - CountOfNonNullValues.ToString
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule7" Then
                        CountOfNullValues = (DataGridView7.Rows.Count) - CountOfNonNullValues.ToString
                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule8" Then
                        CountOfNullValues = (DataGridView8.Rows.Count) - CountOfNonNullValues.ToString
                    End If
                    ' The custom format "#,#" inserts group separators, so 1234 shows as 1,234,
                    ' but it prints nothing for zero. A column with no null cells therefore shows
                    ' an empty value after the null-count caption. Max and Min are printed as the
                    ' strings chosen above.
                    lblStat.Text = "Count Of Null Values:   " & CountOfNullValues.ToString("#,#") & "                             " & "Count of Non-Null Values:   " & CountOfNonNullValues.ToString("#,#") & "                          " & "Maximum Value:  " & MaxValue1.ToString() & "            " & "Minimum Value:     " & MinValue1.ToString() & ""
                    ' Reached only when the text above was built without an exception.
                    lblStat.Visible = True


                Catch
                End Try


#End Region

                'End Getting Max and Min Values
            Case "D", "System.DateTime", "System.TimeSpan"
#Region "DateTime"
                ' Only rows that hold a date reach a month bucket, so the bucket total equals Count.
                Dim countJan As Integer = 0
                Dim countFeb As Integer = 0
                Dim countMar As Integer = 0
                Dim countApr As Integer = 0
                Dim countMay As Integer = 0
                Dim countJun As Integer = 0
                Dim countJul As Integer = 0
                Dim countAug As Integer = 0
                Dim countSep As Integer = 0
                Dim countOct As Integer = 0
                Dim countNov As Integer = 0
                Dim countDec As Integer = 0

                Dim totalSum As Double = 0
                Dim averageValue As Double = 0
                Dim Counter As Double = 0
                ' Counts the rows whose cell converted to DateTime. It is the Count shown in the
                ' label and the test that singles out the first counted row.
                Dim TotalSignificant As Double = 0

                lblStat.Text = Nothing
                ' Both are DateTime locals, so the row-0 seeds below go through VB's implicit
                ' conversion to Date.
                Dim MinValue As DateTime
                Dim MaxValue As DateTime
                Try
                    Try
                        If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                            ' The minimum seed is converted from the cell's text, which is parsed
                            ' using the current culture, while the maximum seed below converts the
                            ' cell object directly. A DBNull cell gives empty text, which fails to
                            ' parse and reaches the Catch.
                            MinValue = DataGridView1.Rows(0).Cells(ColumnName).Value.ToString
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                            MinValue = DataGridView2.Rows(0).Cells(ColumnName).Value.ToString
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
                            MinValue = DataGridView3.Rows(0).Cells(ColumnName).Value.ToString
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
                            MinValue = DataGridView4.Rows(0).Cells(ColumnName).Value.ToString
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
                            MinValue = DataGridView5.Rows(0).Cells(ColumnName).Value.ToString
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule6" Then
                            MinValue = DataGridView6.Rows(0).Cells(ColumnName).Value.ToString
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule7" Then
                            MinValue = DataGridView7.Rows(0).Cells(ColumnName).Value.ToString
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule8" Then
                            MinValue = DataGridView8.Rows(0).Cells(ColumnName).Value.ToString
                        End If

                    Catch
                        ' Today is the current date at midnight. Like the row-0 seed, it is
                        ' replaced by the first counted row and shows only when no row converts.
                        MinValue = Today
                    End Try
                    Try
                        If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                            ' Direct conversion from Object to Date: a DateTime cell converts as
                            ' it is and a String cell is parsed. Other values throw and fall back
                            ' to Today.
                            MaxValue = DataGridView1.Rows(0).Cells(ColumnName).Value
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                            MaxValue = DataGridView2.Rows(0).Cells(ColumnName).Value
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
                            MaxValue = DataGridView3.Rows(0).Cells(ColumnName).Value
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
                            MaxValue = DataGridView4.Rows(0).Cells(ColumnName).Value
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
                            MaxValue = DataGridView5.Rows(0).Cells(ColumnName).Value
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule6" Then
                            MaxValue = DataGridView6.Rows(0).Cells(ColumnName).Value
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule7" Then
                            MaxValue = DataGridView7.Rows(0).Cells(ColumnName).Value
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule8" Then
                            MaxValue = DataGridView8.Rows(0).Cells(ColumnName).Value
                        End If

                    Catch
                        MaxValue = Today
                    End Try


                    ' There is one loop per tab, identical except for the grid it reads, and each
                    ' runs to that grid's RowCount. Any change to the per-row logic must be
                    ' repeated in all eight loops.
                    If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then

                        For i As Integer = 0 To DataGridView1.RowCount - 1

                            Dim CurrentValue As DateTime
                            Dim IsSignificant As Double
                            Try
                                ' A DBNull or non-date cell throws when converted to DateTime. The
                                ' Catch substitutes Today, so that row is left out of Count and of
                                ' the month buckets. It is not compared for Min
                                ' and Max.
                                CurrentValue = DataGridView1.Rows(i).Cells(ColumnName).Value
                                ' Set only when the conversion did not throw. A cell whose Value
                                ' is Nothing does not throw here: it converts to DateTime's
                                ' default value and is counted.
                                IsSignificant = 1
                            Catch ex As Exception
                                CurrentValue = Today
                                IsSignificant = 0
                            End Try
                            ' The month is found by the date's month number, under any culture.
                            ' Each date has one month, so the ElseIf order does not matter.
                            If IsSignificant = 0 Then
                                ' A blank or non-date cell, replaced by Today above, lands in no month.
                            ElseIf CurrentValue.Month = 1 Then
                                countJan += 1
                            ElseIf CurrentValue.Month = 2 Then
                                countFeb += 1
                            ElseIf CurrentValue.Month = 3 Then
                                countMar += 1
                            ElseIf CurrentValue.Month = 4 Then
                                countApr += 1
                            ElseIf CurrentValue.Month = 5 Then
                                countMay += 1
                            ElseIf CurrentValue.Month = 6 Then
                                countJun += 1
                            ElseIf CurrentValue.Month = 7 Then
                                countJul += 1
                            ElseIf CurrentValue.Month = 8 Then
                                countAug += 1
                            ElseIf CurrentValue.Month = 9 Then
                                countSep += 1
                            ElseIf CurrentValue.Month = 10 Then
                                countOct += 1
                            ElseIf CurrentValue.Month = 11 Then
                                countNov += 1
                            ElseIf CurrentValue.Month = 12 Then
                                countDec += 1
                            End If
                            ' Added after the month test and before the Min and Max tests, so
                            ' inside those tests TotalSignificant = 1 holds only for the first
                            ' counted row.
                            TotalSignificant += IsSignificant

                            ' DateDiff returns whole days, and a result of 0 also replaces the
                            ' current minimum. Among values DateDiff puts 0 days apart, the later
                            ' row wins, so the time of day shown depends on row order. The first
                            ' counted row replaces the seed.
                            If IsSignificant = 1 AndAlso (TotalSignificant = 1 OrElse DateDiff(DateInterval.Day, MinValue, CurrentValue) <= 0) Then
                                MinValue = CurrentValue
                            End If
                            ' Mirrors the minimum test with >= 0, so a value that DateDiff puts 0
                            ' days from the current maximum also replaces it, even one earlier on
                            ' the same day.
                            If IsSignificant = 1 AndAlso (TotalSignificant = 1 OrElse DateDiff(DateInterval.Day, MaxValue, CurrentValue) >= 0) Then
                                MaxValue = CurrentValue
                            End If
                        Next

                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then

                        ' Same per-row steps as the TabPage_Rule1 loop, reading DataGridView2.
                        For i As Integer = 0 To DataGridView2.RowCount - 1

                            Dim CurrentValue As DateTime
                            Dim IsSignificant As Double
                            Try
                                CurrentValue = DataGridView2.Rows(i).Cells(ColumnName).Value
                                IsSignificant = 1
                            Catch ex As Exception
                                CurrentValue = Today
                                IsSignificant = 0
                            End Try
                            If IsSignificant = 0 Then
                            ElseIf CurrentValue.Month = 1 Then
                                countJan += 1
                            ElseIf CurrentValue.Month = 2 Then
                                countFeb += 1
                            ElseIf CurrentValue.Month = 3 Then
                                countMar += 1
                            ElseIf CurrentValue.Month = 4 Then
                                countApr += 1
                            ElseIf CurrentValue.Month = 5 Then
                                countMay += 1
                            ElseIf CurrentValue.Month = 6 Then
                                countJun += 1
                            ElseIf CurrentValue.Month = 7 Then
                                countJul += 1
                            ElseIf CurrentValue.Month = 8 Then
                                countAug += 1
                            ElseIf CurrentValue.Month = 9 Then
                                countSep += 1
                            ElseIf CurrentValue.Month = 10 Then
                                countOct += 1
                            ElseIf CurrentValue.Month = 11 Then
                                countNov += 1
                            ElseIf CurrentValue.Month = 12 Then
                                countDec += 1
                            End If
                            ' Keeps the same order as the first loop: count first, then the
                            ' first-row test in the Min and Max conditions.
                            TotalSignificant += IsSignificant
                            If IsSignificant = 1 AndAlso (TotalSignificant = 1 OrElse DateDiff(DateInterval.Day, MinValue, CurrentValue) <= 0) Then
                                MinValue = CurrentValue
                            End If
                            If IsSignificant = 1 AndAlso (TotalSignificant = 1 OrElse DateDiff(DateInterval.Day, MaxValue, CurrentValue) >= 0) Then
                                MaxValue = CurrentValue
                            End If
                        Next


                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then

                        ' Same per-row steps, reading DataGridView3.
                        For i As Integer = 0 To DataGridView3.RowCount - 1

                            Dim CurrentValue As DateTime
                            Dim IsSignificant As Double
                            Try
                                CurrentValue = DataGridView3.Rows(i).Cells(ColumnName).Value
                                IsSignificant = 1
                            Catch ex As Exception
                                CurrentValue = Today
                                IsSignificant = 0
                            End Try
                            If IsSignificant = 0 Then
                            ElseIf CurrentValue.Month = 1 Then
                                countJan += 1
                            ElseIf CurrentValue.Month = 2 Then
                                countFeb += 1
                            ElseIf CurrentValue.Month = 3 Then
                                countMar += 1
                            ElseIf CurrentValue.Month = 4 Then
                                countApr += 1
                            ElseIf CurrentValue.Month = 5 Then
                                countMay += 1
                            ElseIf CurrentValue.Month = 6 Then
                                countJun += 1
                            ElseIf CurrentValue.Month = 7 Then
                                countJul += 1
                            ElseIf CurrentValue.Month = 8 Then
                                countAug += 1
                            ElseIf CurrentValue.Month = 9 Then
                                countSep += 1
                            ElseIf CurrentValue.Month = 10 Then
                                countOct += 1
                            ElseIf CurrentValue.Month = 11 Then
                                countNov += 1
                            ElseIf CurrentValue.Month = 12 Then
                                countDec += 1
                            End If
                            TotalSignificant += IsSignificant
                            If IsSignificant = 1 AndAlso (TotalSignificant = 1 OrElse DateDiff(DateInterval.Day, MinValue, CurrentValue) <= 0) Then
                                MinValue = CurrentValue
                            End If
                            If IsSignificant = 1 AndAlso (TotalSignificant = 1 OrElse DateDiff(DateInterval.Day, MaxValue, CurrentValue) >= 0) Then
                                MaxValue = CurrentValue
                            End If
                        Next


                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then

                        ' Same per-row steps, reading DataGridView4.
                        For i As Integer = 0 To DataGridView4.RowCount - 1

                            Dim CurrentValue As DateTime
                            Dim IsSignificant As Double
                            Try
                                CurrentValue = DataGridView4.Rows(i).Cells(ColumnName).Value
                                IsSignificant = 1
                            Catch ex As Exception
                                CurrentValue = Today
                                IsSignificant = 0
                            End Try
                            If IsSignificant = 0 Then
                            ElseIf CurrentValue.Month = 1 Then
                                countJan += 1
                            ElseIf CurrentValue.Month = 2 Then
                                countFeb += 1
                            ElseIf CurrentValue.Month = 3 Then
                                countMar += 1
                            ElseIf CurrentValue.Month = 4 Then
                                countApr += 1
                            ElseIf CurrentValue.Month = 5 Then
                                countMay += 1
                            ElseIf CurrentValue.Month = 6 Then
                                countJun += 1
                            ElseIf CurrentValue.Month = 7 Then
                                countJul += 1
                            ElseIf CurrentValue.Month = 8 Then
                                countAug += 1
                            ElseIf CurrentValue.Month = 9 Then
                                countSep += 1
                            ElseIf CurrentValue.Month = 10 Then
                                countOct += 1
                            ElseIf CurrentValue.Month = 11 Then
                                countNov += 1
                            ElseIf CurrentValue.Month = 12 Then
                                countDec += 1
                            End If
                            TotalSignificant += IsSignificant
                            If IsSignificant = 1 AndAlso (TotalSignificant = 1 OrElse DateDiff(DateInterval.Day, MinValue, CurrentValue) <= 0) Then
                                MinValue = CurrentValue
                            End If
                            If IsSignificant = 1 AndAlso (TotalSignificant = 1 OrElse DateDiff(DateInterval.Day, MaxValue, CurrentValue) >= 0) Then
                                MaxValue = CurrentValue
                            End If
                        Next

                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule5" Then

                        ' Same per-row steps, reading DataGridView5.
                        For i As Integer = 0 To DataGridView5.RowCount - 1

                            Dim CurrentValue As DateTime
                            Dim IsSignificant As Double
                            Try
                                CurrentValue = DataGridView5.Rows(i).Cells(ColumnName).Value
                                IsSignificant = 1
                            Catch ex As Exception
                                CurrentValue = Today
                                IsSignificant = 0
                            End Try
                            If IsSignificant = 0 Then
                            ElseIf CurrentValue.Month = 1 Then
                                countJan += 1
                            ElseIf CurrentValue.Month = 2 Then
                                countFeb += 1
                            ElseIf CurrentValue.Month = 3 Then
                                countMar += 1
                            ElseIf CurrentValue.Month = 4 Then
                                countApr += 1
                            ElseIf CurrentValue.Month = 5 Then
                                countMay += 1
                            ElseIf CurrentValue.Month = 6 Then
                                countJun += 1
                            ElseIf CurrentValue.Month = 7 Then
                                countJul += 1
                            ElseIf CurrentValue.Month = 8 Then
                                countAug += 1
                            ElseIf CurrentValue.Month = 9 Then
                                countSep += 1
                            ElseIf CurrentValue.Month = 10 Then
                                countOct += 1
                            ElseIf CurrentValue.Month = 11 Then
                                countNov += 1
                            ElseIf CurrentValue.Month = 12 Then
                                countDec += 1
                            End If
                            TotalSignificant += IsSignificant
                            If IsSignificant = 1 AndAlso (TotalSignificant = 1 OrElse DateDiff(DateInterval.Day, MinValue, CurrentValue) <= 0) Then
                                MinValue = CurrentValue
                            End If
                            If IsSignificant = 1 AndAlso (TotalSignificant = 1 OrElse DateDiff(DateInterval.Day, MaxValue, CurrentValue) >= 0) Then
                                MaxValue = CurrentValue
                            End If
                        Next


                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule6" Then

                        ' Same per-row steps, reading DataGridView6.
                        For i As Integer = 0 To DataGridView6.RowCount - 1

                            Dim CurrentValue As DateTime
                            Dim IsSignificant As Double
                            Try
                                CurrentValue = DataGridView6.Rows(i).Cells(ColumnName).Value
                                IsSignificant = 1
                            Catch ex As Exception
                                CurrentValue = Today
                                IsSignificant = 0
                            End Try
                            If IsSignificant = 0 Then
                            ElseIf CurrentValue.Month = 1 Then
                                countJan += 1
                            ElseIf CurrentValue.Month = 2 Then
                                countFeb += 1
                            ElseIf CurrentValue.Month = 3 Then
                                countMar += 1
                            ElseIf CurrentValue.Month = 4 Then
                                countApr += 1
                            ElseIf CurrentValue.Month = 5 Then
                                countMay += 1
                            ElseIf CurrentValue.Month = 6 Then
                                countJun += 1
                            ElseIf CurrentValue.Month = 7 Then
                                countJul += 1
                            ElseIf CurrentValue.Month = 8 Then
                                countAug += 1
                            ElseIf CurrentValue.Month = 9 Then
                                countSep += 1
                            ElseIf CurrentValue.Month = 10 Then
                                countOct += 1
                            ElseIf CurrentValue.Month = 11 Then
                                countNov += 1
                            ElseIf CurrentValue.Month = 12 Then
                                countDec += 1
                            End If
                            TotalSignificant += IsSignificant
                            If IsSignificant = 1 AndAlso (TotalSignificant = 1 OrElse DateDiff(DateInterval.Day, MinValue, CurrentValue) <= 0) Then
                                MinValue = CurrentValue
                            End If
                            If IsSignificant = 1 AndAlso (TotalSignificant = 1 OrElse DateDiff(DateInterval.Day, MaxValue, CurrentValue) >= 0) Then
                                MaxValue = CurrentValue
                            End If
                        Next


                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule7" Then

                        ' Same per-row steps, reading DataGridView7.
                        For i As Integer = 0 To DataGridView7.RowCount - 1

                            Dim CurrentValue As DateTime
                            Dim IsSignificant As Double
                            Try
                                CurrentValue = DataGridView7.Rows(i).Cells(ColumnName).Value
                                IsSignificant = 1
                            Catch ex As Exception
                                CurrentValue = Today
                                IsSignificant = 0
                            End Try
                            If IsSignificant = 0 Then
                            ElseIf CurrentValue.Month = 1 Then
                                countJan += 1
                            ElseIf CurrentValue.Month = 2 Then
                                countFeb += 1
                            ElseIf CurrentValue.Month = 3 Then
                                countMar += 1
                            ElseIf CurrentValue.Month = 4 Then
                                countApr += 1
                            ElseIf CurrentValue.Month = 5 Then
                                countMay += 1
                            ElseIf CurrentValue.Month = 6 Then
                                countJun += 1
                            ElseIf CurrentValue.Month = 7 Then
                                countJul += 1
                            ElseIf CurrentValue.Month = 8 Then
                                countAug += 1
                            ElseIf CurrentValue.Month = 9 Then
                                countSep += 1
                            ElseIf CurrentValue.Month = 10 Then
                                countOct += 1
                            ElseIf CurrentValue.Month = 11 Then
                                countNov += 1
                            ElseIf CurrentValue.Month = 12 Then
                                countDec += 1
                            End If
                            TotalSignificant += IsSignificant
                            If IsSignificant = 1 AndAlso (TotalSignificant = 1 OrElse DateDiff(DateInterval.Day, MinValue, CurrentValue) <= 0) Then
                                MinValue = CurrentValue
                            End If
                            If IsSignificant = 1 AndAlso (TotalSignificant = 1 OrElse DateDiff(DateInterval.Day, MaxValue, CurrentValue) >= 0) Then
                                MaxValue = CurrentValue
                            End If
                        Next

                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule8" Then

                        ' Same per-row steps, reading DataGridView8. A selected tab that matches
                        ' none of the eight names runs no loop, and Count stays 0.
                        For i As Integer = 0 To DataGridView8.RowCount - 1

                            Dim CurrentValue As DateTime
                            Dim IsSignificant As Double
                            Try
                                CurrentValue = DataGridView8.Rows(i).Cells(ColumnName).Value
                                IsSignificant = 1
                            Catch ex As Exception
                                CurrentValue = Today
                                IsSignificant = 0
                            End Try
                            If IsSignificant = 0 Then
                            ElseIf CurrentValue.Month = 1 Then
                                countJan += 1
                            ElseIf CurrentValue.Month = 2 Then
                                countFeb += 1
                            ElseIf CurrentValue.Month = 3 Then
                                countMar += 1
                            ElseIf CurrentValue.Month = 4 Then
                                countApr += 1
                            ElseIf CurrentValue.Month = 5 Then
                                countMay += 1
                            ElseIf CurrentValue.Month = 6 Then
                                countJun += 1
                            ElseIf CurrentValue.Month = 7 Then
                                countJul += 1
                            ElseIf CurrentValue.Month = 8 Then
                                countAug += 1
                            ElseIf CurrentValue.Month = 9 Then
                                countSep += 1
                            ElseIf CurrentValue.Month = 10 Then
                                countOct += 1
                            ElseIf CurrentValue.Month = 11 Then
                                countNov += 1
                            ElseIf CurrentValue.Month = 12 Then
                                countDec += 1
                            End If
                            TotalSignificant += IsSignificant
                            If IsSignificant = 1 AndAlso (TotalSignificant = 1 OrElse DateDiff(DateInterval.Day, MinValue, CurrentValue) <= 0) Then
                                MinValue = CurrentValue
                            End If
                            If IsSignificant = 1 AndAlso (TotalSignificant = 1 OrElse DateDiff(DateInterval.Day, MaxValue, CurrentValue) >= 0) Then
                                MaxValue = CurrentValue
                            End If
                        Next
                    End If

                    ' Count and each month counter use "#,#", so a zero prints as nothing: a
                    ' column with no March dates shows the March caption followed only by spaces.
                    ' Min and Max use "dd MMMM yyyy", a two-digit day, the full month name in the
                    ' current culture and a four-digit year, so no time of day is shown.
                    lblStat.Text = "     Count: " & TotalSignificant.ToString("#,#") & "     Min: " & MinValue.ToString("dd MMMM yyyy") & "        Max: " & MaxValue.ToString("dd MMMM yyyy") & "    Populations in Jan: " & countJan.ToString("#,#") & "    Feb: " & countFeb.ToString("#,#") & "    March: " & countMar.ToString("#,#") & "    April: " & countApr.ToString("#,#") & "    May: " & countMay.ToString("#,#") & "    June: " & countJun.ToString("#,#") & "    July: " & countJul.ToString("#,#") & "    August: " & countAug.ToString("#,#") & "    September: " & countSep.ToString("#,#") & "    October: " & countOct.ToString("#,#") & "    November: " & countNov.ToString("#,#") & "    December: " & countDec.ToString("#,#")
                    lblStat.Visible = True


                Catch ex As Exception

                End Try
#End Region

            ' Every Tag not listed above, including Nothing, is summarised as numbers: count, sum,
            ' maximum, minimum and average.
            Case Else
#Region "Numeric"
                ' "N", "c" and the numeric types, and any other tag
                Dim totalSum As Double = 0
                Dim averageValue As Double = 0
                Dim Counter As Double = 0
                Dim TotalSignificant As Double = 0
                ' Double locals, so cell values go through VB's implicit conversion from Object to
                ' Double. Numbers convert, numeric strings are parsed with the current culture,
                ' and DBNull or other text throws.
                Dim MaxValue As Double
                Dim MinValue As Double

                lblStat.Text = Nothing
                Try

                    ' Row 0 seeds Max and Min. A DBNull or non-numeric first cell, an empty grid
                    ' or a missing column seeds 0 instead, which the first counted value in the
                    ' loop replaces.
                    Try
                        If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                            MaxValue = DataGridView1.Rows(0).Cells(ColumnName).Value
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                            MaxValue = DataGridView2.Rows(0).Cells(ColumnName).Value
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
                            MaxValue = DataGridView3.Rows(0).Cells(ColumnName).Value
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
                            MaxValue = DataGridView4.Rows(0).Cells(ColumnName).Value
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
                            MaxValue = DataGridView5.Rows(0).Cells(ColumnName).Value
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule6" Then
                            MaxValue = DataGridView6.Rows(0).Cells(ColumnName).Value
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule7" Then
                            MaxValue = DataGridView7.Rows(0).Cells(ColumnName).Value
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule8" Then
                            MaxValue = DataGridView8.Rows(0).Cells(ColumnName).Value
                        End If
                    Catch
                        MaxValue = 0
                    End Try
                    Try
                        If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                            MinValue = DataGridView1.Rows(0).Cells(ColumnName).Value
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                            MinValue = DataGridView2.Rows(0).Cells(ColumnName).Value
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
                            MinValue = DataGridView3.Rows(0).Cells(ColumnName).Value
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
                            MinValue = DataGridView4.Rows(0).Cells(ColumnName).Value
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
                            MinValue = DataGridView5.Rows(0).Cells(ColumnName).Value
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule6" Then
                            MinValue = DataGridView6.Rows(0).Cells(ColumnName).Value
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule7" Then
                            MinValue = DataGridView7.Rows(0).Cells(ColumnName).Value
                        ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule8" Then
                            MinValue = DataGridView8.Rows(0).Cells(ColumnName).Value
                        End If
                    Catch
                        MinValue = 0
                    End Try

                    ' One loop per tab, as in the date branch, each over the chosen grid's
                    ' RowCount.
                    If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then

                        For i As Integer = 0 To DataGridView1.RowCount - 1
                            Dim CurrentValue As Double
                            Dim IsSignificant As Double
                            Try
                                ' A cell whose Value is Nothing converts to 0 without throwing, so
                                ' unlike DBNull it is counted and can become the Max or Min.
                                CurrentValue = DataGridView1.Rows(i).Cells(ColumnName).Value
                                IsSignificant = 1
                            Catch ex As Exception
                                ' The substituted 0 adds nothing to the sum and is not compared
                                ' for Max and Min.
                                CurrentValue = 0
                                IsSignificant = 0
                            End Try
                            totalSum = totalSum + CurrentValue
                            ' TotalSignificant is both the Count shown and the divisor for the
                            ' average.
                            TotalSignificant += IsSignificant
                            ' Because of <=, an equal value replaces the current maximum, which
                            ' has no visible effect for numbers. The first counted row always
                            ' replaces the seed.
                            If IsSignificant = 1 AndAlso (TotalSignificant = 1 OrElse MaxValue <= CurrentValue) Then MaxValue = CurrentValue
                            If IsSignificant = 1 AndAlso (TotalSignificant = 1 OrElse MinValue >= CurrentValue) Then MinValue = CurrentValue
                        Next

                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then

                        ' Same per-row steps as the TabPage_Rule1 loop, reading DataGridView2.
                        For i As Integer = 0 To DataGridView2.RowCount - 1
                            Dim CurrentValue As Double
                            Dim IsSignificant As Double
                            Try

                                CurrentValue = DataGridView2.Rows(i).Cells(ColumnName).Value
                                IsSignificant = 1
                            Catch ex As Exception
                                CurrentValue = 0
                                IsSignificant = 0
                            End Try
                            totalSum = totalSum + CurrentValue
                            TotalSignificant += IsSignificant
                            If IsSignificant = 1 AndAlso (TotalSignificant = 1 OrElse MaxValue <= CurrentValue) Then MaxValue = CurrentValue
                            If IsSignificant = 1 AndAlso (TotalSignificant = 1 OrElse MinValue >= CurrentValue) Then MinValue = CurrentValue
                        Next

                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then

                        ' Same per-row steps, reading DataGridView3.
                        For i As Integer = 0 To DataGridView3.RowCount - 1

                            Dim CurrentValue As Double
                            Dim IsSignificant As Double
                            Try

                                CurrentValue = DataGridView3.Rows(i).Cells(ColumnName).Value
                                IsSignificant = 1
                            Catch ex As Exception
                                CurrentValue = 0
                                IsSignificant = 0
                            End Try
                            totalSum = totalSum + CurrentValue
                            TotalSignificant = TotalSignificant + IsSignificant
                            If IsSignificant = 1 AndAlso (TotalSignificant = 1 OrElse MaxValue <= CurrentValue) Then MaxValue = CurrentValue
                            If IsSignificant = 1 AndAlso (TotalSignificant = 1 OrElse MinValue >= CurrentValue) Then MinValue = CurrentValue
                        Next

                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then

                        ' Same per-row steps, reading DataGridView4. The block If form below
                        ' behaves the same as the single-line form in the other loops.
                        For i As Integer = 0 To DataGridView4.RowCount - 1

                            Dim CurrentValue As Double
                            Dim IsSignificant As Double
                            Try
                                CurrentValue = DataGridView4.Rows(i).Cells(ColumnName).Value
                                IsSignificant = 1
                            Catch ex As Exception
                                CurrentValue = 0
                                IsSignificant = 0
                            End Try
                            totalSum = totalSum + CurrentValue
                            TotalSignificant = TotalSignificant + IsSignificant
                            If IsSignificant = 1 AndAlso (TotalSignificant = 1 OrElse MaxValue <= CurrentValue) Then
                                MaxValue = CurrentValue
                            End If

                            If IsSignificant = 1 AndAlso (TotalSignificant = 1 OrElse MinValue >= CurrentValue) Then
                                MinValue = CurrentValue
                            End If
                        Next

                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule5" Then

                        ' Same per-row steps, reading DataGridView5.
                        For i As Integer = 0 To DataGridView5.RowCount - 1

                            Dim CurrentValue As Double
                            Dim IsSignificant As Double
                            Try

                                CurrentValue = DataGridView5.Rows(i).Cells(ColumnName).Value
                                IsSignificant = 1
                            Catch ex As Exception
                                CurrentValue = 0

                                IsSignificant = 0
                            End Try
                            totalSum = totalSum + CurrentValue
                            TotalSignificant = TotalSignificant + IsSignificant
                            If IsSignificant = 1 AndAlso (TotalSignificant = 1 OrElse MaxValue <= CurrentValue) Then MaxValue = CurrentValue
                            If IsSignificant = 1 AndAlso (TotalSignificant = 1 OrElse MinValue >= CurrentValue) Then MinValue = CurrentValue
                        Next

                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule6" Then

                        ' Same per-row steps, reading DataGridView6.
                        For i As Integer = 0 To DataGridView6.RowCount - 1

                            Dim CurrentValue As Double
                            Dim IsSignificant As Double
                            Try
                                CurrentValue = DataGridView6.Rows(i).Cells(ColumnName).Value
                                IsSignificant = 1
                            Catch ex As Exception
                                CurrentValue = 0

                                IsSignificant = 0
                            End Try
                            totalSum = totalSum + CurrentValue
                            TotalSignificant = TotalSignificant + IsSignificant
                            If IsSignificant = 1 AndAlso (TotalSignificant = 1 OrElse MaxValue <= CurrentValue) Then MaxValue = CurrentValue
                            If IsSignificant = 1 AndAlso (TotalSignificant = 1 OrElse MinValue >= CurrentValue) Then MinValue = CurrentValue
                        Next

                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule7" Then

                        ' Same per-row steps, reading DataGridView7.
                        For i As Integer = 0 To DataGridView7.RowCount - 1


                            Dim CurrentValue As Double
                            Dim IsSignificant As Double
                            Try

                                CurrentValue = DataGridView7.Rows(i).Cells(ColumnName).Value
                                IsSignificant = 1
                            Catch ex As Exception
                                CurrentValue = 0
                                IsSignificant = 0
                            End Try
                            totalSum = totalSum + CurrentValue
                            TotalSignificant = TotalSignificant + IsSignificant
                            If IsSignificant = 1 AndAlso (TotalSignificant = 1 OrElse MaxValue <= CurrentValue) Then MaxValue = CurrentValue
                            If IsSignificant = 1 AndAlso (TotalSignificant = 1 OrElse MinValue >= CurrentValue) Then MinValue = CurrentValue
                        Next

                    ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule8" Then

                        ' Same per-row steps, reading DataGridView8.
                        For i As Integer = 0 To DataGridView8.RowCount - 1

                            Dim CurrentValue As Double
                            Dim IsSignificant As Double
                            Try
                                CurrentValue = DataGridView8.Rows(i).Cells(ColumnName).Value
                                IsSignificant = 1
                            Catch ex As Exception
                                CurrentValue = 0
                                IsSignificant = 0
                            End Try
                            totalSum = totalSum + CurrentValue
                            TotalSignificant = TotalSignificant + IsSignificant
                            If IsSignificant = 1 AndAlso (TotalSignificant = 1 OrElse MaxValue <= CurrentValue) Then MaxValue = CurrentValue
                            If IsSignificant = 1 AndAlso (TotalSignificant = 1 OrElse MinValue >= CurrentValue) Then MinValue = CurrentValue
                        Next
                    End If
                    ' For cells 10, 20 and DBNull the sum is 30 and the count 2, so the average is
                    ' 15. When no row is counted this is 0/0, a Double NaN, and CDec of NaN throws
                    ' an OverflowException. The outer Catch swallows it, so an all-empty column
                    ' leaves the label empty and its Visible unchanged.
                    averageValue = CDec(totalSum / TotalSignificant)
                    ' Math.Round on a Decimal to 2 digits rounds halves to even, and the result is
                    ' stored back in a Double. The label's "#,#" format then drops the decimals,
                    ' so 1234.567 rounds to 1234.57 and shows as 1,235.
                    averageValue = Math.Round(CDec(averageValue), 2)
                    ' String.Contains is an ordinal, case-sensitive test that Option Compare Text
                    ' does not affect, so a name holding "percentageof" in lower case does not
                    ' match. This runs after the average is taken, so only the displayed sum is
                    ' rounded.
                    If ColumnName.Contains("PercentageOf") Then
                        ' Math.Round on a Double rounds halves to even: 12.5 becomes 12 and 13.5
                        ' becomes 14.
                        totalSum = Math.Round(totalSum)
                    End If
                    ' All five values use "#,#": whole numbers with group separators. A value that
                    ' formats to zero prints as nothing, so a Max of 0 or an Avg of 0.3 shows an
                    ' empty field.
                    lblStat.Text = "                             " & "Count: " & TotalSignificant.ToString("#,#") & "             " & "Sum: " & totalSum.ToString("#,#") & "             " & "Max: " & MaxValue.ToString("#,#") & "            " & "Min: " & MinValue.ToString("#,#") & "            " & "Avg: " & averageValue.ToString("#,#")
                    lblStat.Visible = True
                Catch
                End Try
#End Region
        End Select

    End Sub


End Class

' ShowStatistics summarises one column of the grid on the selected rule tab and writes the result
' into lblStat. Me.Tag picks one of three branches. Text-like tags get null and non-null counts
' plus a textual maximum and minimum. Date tags get a count, the earliest and latest date and a
' count per calendar month. Every other tag gets count, sum, max, min and mean. Each branch seeds
' its extremes from row 0 of the grid that matches the selected tab's name, then scans that grid's
' rows under one column name, and an exception inside a branch leaves the label text empty. Option
' Compare Text makes every string =, < and > here ignore case, including the tab-name tests and
' the Tag cases.
Option Compare Text

Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Math
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Excel = Microsoft.Office.Interop.Excel
Imports eCAATAppControls

Partial Public Class Frm_NumericAnalysisResult
   Inherits System.Windows.Forms.Form

   ''' <summary>
   ''' Takes no arguments and returns nothing. Its inputs are Me.Tag, Me.ColumnIndex,
   ''' TabControl1.SelectedTab and the ten grids, and its only outputs are lblStat.Text and
   ''' lblStat.Visible. Visible is set to True on success but never set back to False, so a failed
   ''' call after a successful one leaves the label visible with empty text.
   ''' </summary>
   Public Sub ShowStatistics()
      ' Count means something different in each branch. In the text branch it is the number of
      ' nulls (rows minus non-null), in the date branch the number of dates read, and in the
      ' numeric branch the number of numbers read. Sum and Avg are used only by the numeric
      ' branch, and count2 only by the text branch.
      Dim Sum As Double = 0
      Dim Avg As Double = 0
      Dim Count As Double = 0
      Dim count2 As Double = 0
      Dim Max_Val As Double = 0
      Dim Min_Val As Double = 0
      ' The heading is always taken from DataGridView1, whatever tab is selected, and the other
      ' nine grids are then indexed by this name, so they need a column of the same name. This
      ' line is outside every Try, so an index outside DataGridView1's columns throws out of the
      ' method to the caller.
      Dim curr_Col_heading As String = DataGridView1.Columns(Me.ColumnIndex).Name

      ' Me.Tag is an Object, so each Case is a late-bound comparison under Option Compare Text,
      ' and "s" matches like "S". A Tag that matches none of the listed strings, Nothing included,
      ' falls to Case Else and is handled as numeric.
      Select Case Me.Tag
         Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"

            ' Clearing the text first means an exception caught below leaves the label blank
            ' rather than showing the statistics of the previous column.
            lblStat.Text = Nothing

            ' This outer Try swallows every exception in the text branch. The inner Try blocks
            ' only supply fallback seeds, and the one in the loop only marks a row as null.
            Try
               'Stastistics fucntionality

               Dim Max_String As Object = Nothing

               ' The row 0 seed is shown only when the column has no non-null value; the first
               ' non-null value read below replaces it. An empty grid or a missing column throws
               ' here and the seed becomes 0. A selected tab outside TabPage_Rule1 to
               ' TabPage_Rule10 leaves the seed as Nothing.
               Try
                  ' Each of the ten fixed tab names maps to the grid with the same number. This
                  ' same ten-way test is repeated for every read in the method.
                  If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                     Max_String = DataGridView1.Rows(0).Cells(curr_Col_heading).Value
                  ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                     Max_String = DataGridView2.Rows(0).Cells(curr_Col_heading).Value
                  ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
                     Max_String = DataGridView3.Rows(0).Cells(curr_Col_heading).Value
                  ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
                     Max_String = DataGridView4.Rows(0).Cells(curr_Col_heading).Value
                  ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
                     Max_String = DataGridView5.Rows(0).Cells(curr_Col_heading).Value
                  ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule6" Then
                     Max_String = DataGridView6.Rows(0).Cells(curr_Col_heading).Value
                  ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule7" Then
                     Max_String = DataGridView7.Rows(0).Cells(curr_Col_heading).Value
                  ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule8" Then
                     Max_String = DataGridView8.Rows(0).Cells(curr_Col_heading).Value
                  ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule9" Then
                     Max_String = DataGridView9.Rows(0).Cells(curr_Col_heading).Value
                  ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule10" Then
                     Max_String = DataGridView10.Rows(0).Cells(curr_Col_heading).Value
                  End If
               Catch ex As Exception
                  Max_String = 0
               End Try

               ' Min_String mirrors Max_String: the same row-0 read and the same 0 fallback. It is
               ' kept separately so each extreme can be replaced on its own as rows are scanned.
               Dim Min_String As Object = Nothing

               Try
                  If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                     Min_String = DataGridView1.Rows(0).Cells(curr_Col_heading).Value
                  ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                     Min_String = DataGridView2.Rows(0).Cells(curr_Col_heading).Value
                  ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
                     Min_String = DataGridView3.Rows(0).Cells(curr_Col_heading).Value
                  ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
                     Min_String = DataGridView4.Rows(0).Cells(curr_Col_heading).Value
                  ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
                     Min_String = DataGridView5.Rows(0).Cells(curr_Col_heading).Value
                  ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule6" Then
                     Min_String = DataGridView6.Rows(0).Cells(curr_Col_heading).Value
                  ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule7" Then
                     Min_String = DataGridView7.Rows(0).Cells(curr_Col_heading).Value
                  ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule8" Then
                     Min_String = DataGridView8.Rows(0).Cells(curr_Col_heading).Value
                  ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule9" Then
                     Min_String = DataGridView9.Rows(0).Cells(curr_Col_heading).Value
                  ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule10" Then
                     Min_String = DataGridView10.Rows(0).Cells(curr_Col_heading).Value
                  End If

               Catch ex As Exception
                  Min_String = 0
               End Try

               ' The row bound comes from SelectedGridRowCount, given the tab control. The null
               ' count further down uses the grid's Rows.Count instead. A row index the grid lacks
               ' throws inside the Try and adds nothing to count2.
               For i As Integer = 0 To (SelectedGridRowCount(Me.TabControl1) - 1)
                  ' Both are reset for each row. count_String ends as 1 for a non-empty cell and 0
                  ' otherwise, and is added to count2.
                  Dim CV_string_Val As Object = Nothing
                  Dim count_String As Object = Nothing
                  Try
                     If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                        CV_string_Val = DataGridView1.Rows(i).Cells(curr_Col_heading).Value
                     ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                        CV_string_Val = DataGridView2.Rows(i).Cells(curr_Col_heading).Value
                     ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
                        CV_string_Val = DataGridView3.Rows(i).Cells(curr_Col_heading).Value
                     ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
                        CV_string_Val = DataGridView4.Rows(i).Cells(curr_Col_heading).Value
                     ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
                        CV_string_Val = DataGridView5.Rows(i).Cells(curr_Col_heading).Value
                     ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule6" Then
                        CV_string_Val = DataGridView6.Rows(i).Cells(curr_Col_heading).Value
                     ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule7" Then
                        CV_string_Val = DataGridView7.Rows(i).Cells(curr_Col_heading).Value
                     ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule8" Then
                        CV_string_Val = DataGridView8.Rows(i).Cells(curr_Col_heading).Value
                     ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule9" Then
                        CV_string_Val = DataGridView9.Rows(i).Cells(curr_Col_heading).Value
                     ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule10" Then
                        CV_string_Val = DataGridView10.Rows(i).Cells(curr_Col_heading).Value
                     End If
                     ' In VB string equality, Nothing compares equal to an empty string. So an
                     ' empty text cell, or a DBNull cell whose ToString is empty, counts as null.
                     ' A cell whose Value is Nothing throws on ToString and lands in the Catch,
                     ' which also treats it as null.
                     If CV_string_Val.ToString = Nothing Then
                        count_String = 0
                     Else
                        count_String = 1
                     End If
                  Catch ex As Exception
                     ' CV_string_Val is not read after this, because a count_String of 0 skips the
                     ' max and min updates.
                     CV_string_Val = 0
                     count_String = 0
                  End Try

                  ' count2 accumulates the non-null rows. It also tells the first non-null value
                  ' (count2 = 1) from later ones in the tests below.
                  count2 = count2 + count_String
                  ' A null cell stays out of max and min; the first non-null value replaces both seeds.
                  If count_String = 1 Then

                     ' The comparison is textual and ignores case, and a tie replaces the stored
                     ' value. Example: after "apple", "Banana" becomes the maximum, since "apple"
                     ' < "Banana" when case is ignored. Digits compare as characters, so "9" ranks
                     ' above "10".
                     If count2 > 1 AndAlso Max_String.ToString > CV_string_Val.ToString Then
                     Else
                        Max_String = CV_string_Val.ToString

                     End If
                     ' This mirrors the maximum test: the stored minimum is kept only while it is
                     ' already smaller than the value, so ties also replace it. From here on both
                     ' extremes are held as strings, whatever the cell type.
                     If count2 > 1 AndAlso Min_String.ToString < CV_string_Val.ToString Then
                     Else
                        Min_String = CV_string_Val.ToString

                     End If
                  Else


                  End If

               Next

               ' Nulls are derived, not counted: the grid's Rows.Count minus count2. count2 is
               ' turned into text and back to a Double by late binding. Example: 10 rows with 7
               ' non-null values give Count = 10 - "7" = 3.
               If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                  Count = DataGridView1.Rows.Count - (count2.ToString)
               ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                  Count = DataGridView2.Rows.Count - (count2.ToString)
               ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
                  Count = DataGridView3.Rows.Count - (count2.ToString)
               ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
                  Count = DataGridView4.Rows.Count - (count2.ToString)
               ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
                  Count = DataGridView5.Rows.Count - (count2.ToString)
               ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule6" Then
                  Count = DataGridView6.Rows.Count - (count2.ToString)
               ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule7" Then
                  Count = DataGridView7.Rows.Count - (count2.ToString)
               ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule8" Then
                  Count = DataGridView8.Rows.Count - (count2.ToString)
               ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule9" Then
                  Count = DataGridView9.Rows.Count - (count2.ToString)
               ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule10" Then
                  Count = DataGridView10.Rows.Count - (count2.ToString)
               End If
               ' Both counts use "#,#", so 1234 prints as 1,234 with the culture's group
               ' separator. A column with no nulls shows nothing after its null-count caption,
               ' because a zero count prints as an empty string. The extremes print as their
               ' stored text.
               lblStat.Text = "Count Of Null Values: " + "  " + Count.ToString("#,#") + "                             Count of Non-Null Values: " + "  " + count2.ToString("#,#") + "                          Maximum Value: " + " " + Max_String.ToString() + "            Minimum Value: " + "    " + Min_String.ToString() & ""
               ' Visible is set only here, after the text is complete. An exception earlier in the
               ' branch skips this line.
               lblStat.Visible = True
            Catch ex As Exception
            End Try
         ' For date-like tags, each row is converted to Date by late binding. The result is a
         ' count, the earliest and latest date, and how many dates fall in each calendar month
         ' across all years.
         Case "D", "System.DateTime", "System.TimeSpan"

            ' There is one counter per calendar month, summed across years, so March dates from
            ' two different years both add to Pop_Mar.
            Dim Pop_Jan As Integer = 0
            Dim Pop_Feb As Integer = 0
            Dim Pop_Mar As Integer = 0
            Dim Pop_April As Integer = 0
            Dim Pop_May As Integer = 0
            Dim Pop_June As Integer = 0
            Dim Pop_July As Integer = 0
            Dim Pop_Aug As Integer = 0
            Dim Pop_Sept As Integer = 0
            Dim Pop_Oct As Integer = 0
            Dim Pop_Nov As Integer = 0
            Dim Pop_Dec As Integer = 0
            'Stastistics fucntionality
            lblStat.Text = Nothing
            ' This outer Try swallows any exception in the date branch, which leaves lblStat
            ' empty.
            Try
               ' minDate is seeded through the cell's text, which is parsed back to a Date using
               ' the current culture. MaxDate is converted from the cell value directly. An empty
               ' grid, a DBNull first cell or a missing column leaves the seeds to the first date
               ' read below, or Today when there is none.
               Dim minDate As Date
               Dim MaxDate As Date
               Try
                  If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                     minDate = DataGridView1.Rows(0).Cells(curr_Col_heading).Value.ToString
                  ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                     minDate = DataGridView2.Rows(0).Cells(curr_Col_heading).Value.ToString
                  ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
                     minDate = DataGridView3.Rows(0).Cells(curr_Col_heading).Value.ToString
                  ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
                     minDate = DataGridView4.Rows(0).Cells(curr_Col_heading).Value.ToString
                  ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
                     minDate = DataGridView5.Rows(0).Cells(curr_Col_heading).Value.ToString
                  ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule6" Then
                     minDate = DataGridView6.Rows(0).Cells(curr_Col_heading).Value.ToString
                  ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule7" Then
                     minDate = DataGridView7.Rows(0).Cells(curr_Col_heading).Value.ToString
                  ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule8" Then
                     minDate = DataGridView8.Rows(0).Cells(curr_Col_heading).Value.ToString
                  ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule9" Then
                     minDate = DataGridView9.Rows(0).Cells(curr_Col_heading).Value.ToString
                  ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule10" Then
                     minDate = DataGridView10.Rows(0).Cells(curr_Col_heading).Value.ToString
                  End If
               Catch ex As Exception
                  ' Date.MaxValue is later than any cell's date, so the first date compared below
                  ' replaces it.
                  minDate = Date.MaxValue
               End Try
               Try
                  If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                     MaxDate = DataGridView1.Rows(0).Cells(curr_Col_heading).Value
                  ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                     MaxDate = DataGridView2.Rows(0).Cells(curr_Col_heading).Value
                  ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
                     MaxDate = DataGridView3.Rows(0).Cells(curr_Col_heading).Value
                  ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
                     MaxDate = DataGridView4.Rows(0).Cells(curr_Col_heading).Value
                  ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
                     MaxDate = DataGridView5.Rows(0).Cells(curr_Col_heading).Value
                  ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule6" Then
                     MaxDate = DataGridView6.Rows(0).Cells(curr_Col_heading).Value
                  ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule7" Then
                     MaxDate = DataGridView7.Rows(0).Cells(curr_Col_heading).Value
                  ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule8" Then
                     MaxDate = DataGridView8.Rows(0).Cells(curr_Col_heading).Value
                  ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule9" Then
                     MaxDate = DataGridView9.Rows(0).Cells(curr_Col_heading).Value
                  ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule10" Then
                     MaxDate = DataGridView10.Rows(0).Cells(curr_Col_heading).Value
                  End If
               Catch ex As Exception
                  ' Date.MinValue is the earliest Date there is, so any date read below is not
                  ' earlier and replaces it.
                  MaxDate = Date.MinValue
               End Try

               ' The ten branches below run the same loop over a different grid. A change to one
               ' needs the same change in the other nine to keep the tabs consistent.
               If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                  ' Unlike the text branch, this loop walks the grid's own RowCount, so every row
                  ' index it reads exists.
                  For i As Integer = 0 To (DataGridView1.RowCount() - 1)
                     ' A cell that cannot convert to Date, such as DBNull, is skipped, so it adds
                     ' nothing to Count, to a month or to Min and Max.
                     Dim CV_Date As Date
                     Dim count_Date As Double
                     Try
                        ' Assigning the Object Value to a Date converts it by late binding. A
                        ' DateTime value passes, a string is parsed with the current culture, and
                        ' DBNull or unparsable text throws into the Catch.
                        CV_Date = DataGridView1.Rows(i).Cells(curr_Col_heading).Value
                        count_Date = 1
                     Catch ex As Exception
                        ' The Today and 0 assignments are never read, because Continue For moves
                        ' to the next row at once.
                        CV_Date = Today
                        count_Date = 0
                        Continue For
                     End Try

                     ' The month number of the date picks the counter, whatever the culture's month
                     ' names.
                     If CV_Date.Month = 1 Then
                        Pop_Jan = Pop_Jan + 1
                     ElseIf CV_Date.Month = 2 Then
                        Pop_Feb = Pop_Feb + 1
                     ElseIf CV_Date.Month = 3 Then
                        Pop_Mar = Pop_Mar + 1
                     ElseIf CV_Date.Month = 4 Then
                        Pop_April = Pop_April + 1
                     ElseIf CV_Date.Month = 5 Then
                        Pop_May = Pop_May + 1
                     ElseIf CV_Date.Month = 6 Then
                        Pop_June = Pop_June + 1
                     ElseIf CV_Date.Month = 7 Then
                        Pop_July = Pop_July + 1
                     ElseIf CV_Date.Month = 8 Then
                        Pop_Aug = Pop_Aug + 1
                     ElseIf CV_Date.Month = 9 Then
                        Pop_Sept = Pop_Sept + 1
                     ElseIf CV_Date.Month = 10 Then
                        Pop_Oct = Pop_Oct + 1
                     ElseIf CV_Date.Month = 11 Then
                        Pop_Nov = Pop_Nov + 1
                     ElseIf CV_Date.Month = 12 Then
                        Pop_Dec = Pop_Dec + 1
                     End If
                     ' count_Date is always 1 when this line runs. So Count equals the number of
                     ' rows that converted to Date, which is also the sum of the twelve month
                     ' counters.
                     Count = Count + count_Date
                     ' DateDiff measures days from the current minimum to this value. A positive
                     ' result means the value is later, so the minimum is kept. Zero or negative
                     ' replaces it, so an equal date from a later row takes over.
                     If DateDiff(DateInterval.Day, minDate, CV_Date) > 0 Then
                     Else
                        minDate = CV_Date
                     End If
                     ' This mirrors the minimum test: only a negative day difference keeps
                     ' MaxDate, and a value on or after it replaces it. Both extremes keep the
                     ' time of day of the chosen value, though the label shows only the date.
                     If DateDiff(DateInterval.Day, MaxDate, CV_Date) < 0 Then
                     Else
                        MaxDate = CV_Date
                     End If
                  Next

               ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                  ' This is the Rule1 scan run on DataGridView2, with the same conversion, the
                  ' same skip on failure and the same month and extreme updates.
                  For i As Integer = 0 To (DataGridView2.RowCount() - 1)
                     Dim CV_Date As Date
                     Dim count_Date As Double
                     Try
                        CV_Date = DataGridView2.Rows(i).Cells(curr_Col_heading).Value
                        count_Date = 1
                     Catch ex As Exception
                        CV_Date = Today
                        count_Date = 0
                        Continue For
                     End Try

                     If CV_Date.Month = 1 Then
                        Pop_Jan = Pop_Jan + 1
                     ElseIf CV_Date.Month = 2 Then
                        Pop_Feb = Pop_Feb + 1
                     ElseIf CV_Date.Month = 3 Then
                        Pop_Mar = Pop_Mar + 1
                     ElseIf CV_Date.Month = 4 Then
                        Pop_April = Pop_April + 1
                     ElseIf CV_Date.Month = 5 Then
                        Pop_May = Pop_May + 1
                     ElseIf CV_Date.Month = 6 Then
                        Pop_June = Pop_June + 1
                     ElseIf CV_Date.Month = 7 Then
                        Pop_July = Pop_July + 1
                     ElseIf CV_Date.Month = 8 Then
                        Pop_Aug = Pop_Aug + 1
                     ElseIf CV_Date.Month = 9 Then
                        Pop_Sept = Pop_Sept + 1
                     ElseIf CV_Date.Month = 10 Then
                        Pop_Oct = Pop_Oct + 1
                     ElseIf CV_Date.Month = 11 Then
                        Pop_Nov = Pop_Nov + 1
                     ElseIf CV_Date.Month = 12 Then
                        Pop_Dec = Pop_Dec + 1
                     End If

                     Count = Count + count_Date

                     If DateDiff(DateInterval.Day, minDate, CV_Date) > 0 Then
                     Else
                        minDate = CV_Date
                     End If
                     If DateDiff(DateInterval.Day, MaxDate, CV_Date) < 0 Then
                     Else
                        MaxDate = CV_Date
                     End If
                  Next
               ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
                  ' DataGridView3 copy. A row that fails conversion is skipped entirely, so an
                  ' unparsable text cell leaves no trace in the label, not even as a count.
                  For i As Integer = 0 To (DataGridView3.RowCount() - 1)
                     Dim CV_Date As Date
                     Dim count_Date As Double
                     Try
                        CV_Date = DataGridView3.Rows(i).Cells(curr_Col_heading).Value
                        count_Date = 1
                     Catch ex As Exception
                        CV_Date = Today
                        count_Date = 0
                        Continue For
                     End Try

                     If CV_Date.Month = 1 Then
                        Pop_Jan = Pop_Jan + 1
                     ElseIf CV_Date.Month = 2 Then
                        Pop_Feb = Pop_Feb + 1
                     ElseIf CV_Date.Month = 3 Then
                        Pop_Mar = Pop_Mar + 1
                     ElseIf CV_Date.Month = 4 Then
                        Pop_April = Pop_April + 1
                     ElseIf CV_Date.Month = 5 Then
                        Pop_May = Pop_May + 1
                     ElseIf CV_Date.Month = 6 Then
                        Pop_June = Pop_June + 1
                     ElseIf CV_Date.Month = 7 Then
                        Pop_July = Pop_July + 1
                     ElseIf CV_Date.Month = 8 Then
                        Pop_Aug = Pop_Aug + 1
                     ElseIf CV_Date.Month = 9 Then
                        Pop_Sept = Pop_Sept + 1
                     ElseIf CV_Date.Month = 10 Then
                        Pop_Oct = Pop_Oct + 1
                     ElseIf CV_Date.Month = 11 Then
                        Pop_Nov = Pop_Nov + 1
                     ElseIf CV_Date.Month = 12 Then
                        Pop_Dec = Pop_Dec + 1
                     End If

                     Count = Count + count_Date
                     If DateDiff(DateInterval.Day, minDate, CV_Date) > 0 Then
                     Else
                        minDate = CV_Date
                     End If
                     If DateDiff(DateInterval.Day, MaxDate, CV_Date) < 0 Then
                     Else
                        MaxDate = CV_Date
                     End If
                  Next
               ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
                  ' DataGridView4 copy. Indexes run from 0 to RowCount - 1, so only the Date
                  ' conversion can throw.
                  For i As Integer = 0 To (DataGridView4.RowCount() - 1)
                     Dim CV_Date As Date
                     Dim count_Date As Double
                     Try
                        CV_Date = DataGridView4.Rows(i).Cells(curr_Col_heading).Value
                        count_Date = 1
                     Catch ex As Exception
                        CV_Date = Today
                        count_Date = 0
                        Continue For
                     End Try

                     If CV_Date.Month = 1 Then
                        Pop_Jan = Pop_Jan + 1
                     ElseIf CV_Date.Month = 2 Then
                        Pop_Feb = Pop_Feb + 1
                     ElseIf CV_Date.Month = 3 Then
                        Pop_Mar = Pop_Mar + 1
                     ElseIf CV_Date.Month = 4 Then
                        Pop_April = Pop_April + 1
                     ElseIf CV_Date.Month = 5 Then
                        Pop_May = Pop_May + 1
                     ElseIf CV_Date.Month = 6 Then
                        Pop_June = Pop_June + 1
                     ElseIf CV_Date.Month = 7 Then
                        Pop_July = Pop_July + 1
                     ElseIf CV_Date.Month = 8 Then
                        Pop_Aug = Pop_Aug + 1
                     ElseIf CV_Date.Month = 9 Then
                        Pop_Sept = Pop_Sept + 1
                     ElseIf CV_Date.Month = 10 Then
                        Pop_Oct = Pop_Oct + 1
                     ElseIf CV_Date.Month = 11 Then
                        Pop_Nov = Pop_Nov + 1
                     ElseIf CV_Date.Month = 12 Then
                        Pop_Dec = Pop_Dec + 1
                     End If

                     Count = Count + count_Date

                     If DateDiff(DateInterval.Day, minDate, CV_Date) > 0 Then
                     Else
                        minDate = CV_Date
                     End If
                     If DateDiff(DateInterval.Day, MaxDate, CV_Date) < 0 Then
                     Else
                        MaxDate = CV_Date
                     End If
                  Next
               ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
                  ' DataGridView5 copy. CV_Date.Month is 1 to 12 for any Date, so exactly one
                  ' month counter grows for each counted row.
                  For i As Integer = 0 To (DataGridView5.RowCount() - 1)
                     Dim CV_Date As Date
                     Dim count_Date As Double
                     Try
                        CV_Date = DataGridView5.Rows(i).Cells(curr_Col_heading).Value
                        count_Date = 1
                     Catch ex As Exception
                        CV_Date = Today
                        count_Date = 0
                        Continue For
                     End Try

                     If CV_Date.Month = 1 Then
                        Pop_Jan = Pop_Jan + 1
                     ElseIf CV_Date.Month = 2 Then
                        Pop_Feb = Pop_Feb + 1
                     ElseIf CV_Date.Month = 3 Then
                        Pop_Mar = Pop_Mar + 1
                     ElseIf CV_Date.Month = 4 Then
                        Pop_April = Pop_April + 1
                     ElseIf CV_Date.Month = 5 Then
                        Pop_May = Pop_May + 1
                     ElseIf CV_Date.Month = 6 Then
                        Pop_June = Pop_June + 1
                     ElseIf CV_Date.Month = 7 Then
                        Pop_July = Pop_July + 1
                     ElseIf CV_Date.Month = 8 Then
                        Pop_Aug = Pop_Aug + 1
                     ElseIf CV_Date.Month = 9 Then
                        Pop_Sept = Pop_Sept + 1
                     ElseIf CV_Date.Month = 10 Then
                        Pop_Oct = Pop_Oct + 1
                     ElseIf CV_Date.Month = 11 Then
                        Pop_Nov = Pop_Nov + 1
                     ElseIf CV_Date.Month = 12 Then
                        Pop_Dec = Pop_Dec + 1
                     End If

                     Count = Count + count_Date

                     If DateDiff(DateInterval.Day, minDate, CV_Date) > 0 Then
                     Else
                        minDate = CV_Date
                     End If
                     If DateDiff(DateInterval.Day, MaxDate, CV_Date) < 0 Then
                     Else
                        MaxDate = CV_Date
                     End If
                  Next
               ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule6" Then
                  ' DataGridView6 copy. The extremes start from the row-0 seeds, so the first
                  ' comparison here is row 0 against its own value.
                  For i As Integer = 0 To (DataGridView6.RowCount() - 1)
                     Dim CV_Date As Date
                     Dim count_Date As Double
                     Try
                        CV_Date = DataGridView6.Rows(i).Cells(curr_Col_heading).Value
                        count_Date = 1
                     Catch ex As Exception
                        CV_Date = Today
                        count_Date = 0
                        Continue For
                     End Try

                     If CV_Date.Month = 1 Then
                        Pop_Jan = Pop_Jan + 1
                     ElseIf CV_Date.Month = 2 Then
                        Pop_Feb = Pop_Feb + 1
                     ElseIf CV_Date.Month = 3 Then
                        Pop_Mar = Pop_Mar + 1
                     ElseIf CV_Date.Month = 4 Then
                        Pop_April = Pop_April + 1
                     ElseIf CV_Date.Month = 5 Then
                        Pop_May = Pop_May + 1
                     ElseIf CV_Date.Month = 6 Then
                        Pop_June = Pop_June + 1
                     ElseIf CV_Date.Month = 7 Then
                        Pop_July = Pop_July + 1
                     ElseIf CV_Date.Month = 8 Then
                        Pop_Aug = Pop_Aug + 1
                     ElseIf CV_Date.Month = 9 Then
                        Pop_Sept = Pop_Sept + 1
                     ElseIf CV_Date.Month = 10 Then
                        Pop_Oct = Pop_Oct + 1
                     ElseIf CV_Date.Month = 11 Then
                        Pop_Nov = Pop_Nov + 1
                     ElseIf CV_Date.Month = 12 Then
                        Pop_Dec = Pop_Dec + 1
                     End If
                     Count = Count + count_Date

                     If DateDiff(DateInterval.Day, minDate, CV_Date) > 0 Then
                     Else
                        minDate = CV_Date
                     End If
                     If DateDiff(DateInterval.Day, MaxDate, CV_Date) < 0 Then
                     Else
                        MaxDate = CV_Date
                     End If
                  Next
               ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule7" Then
                  ' DataGridView7 copy. Count, the month counters and the extremes change only
                  ' after a successful conversion.
                  For i As Integer = 0 To (DataGridView7.RowCount() - 1)
                     Dim CV_Date As Date
                     Dim count_Date As Double
                     Try
                        CV_Date = DataGridView7.Rows(i).Cells(curr_Col_heading).Value
                        count_Date = 1
                     Catch ex As Exception
                        CV_Date = Today
                        count_Date = 0
                        Continue For
                     End Try

                     If CV_Date.Month = 1 Then
                        Pop_Jan = Pop_Jan + 1
                     ElseIf CV_Date.Month = 2 Then
                        Pop_Feb = Pop_Feb + 1
                     ElseIf CV_Date.Month = 3 Then
                        Pop_Mar = Pop_Mar + 1
                     ElseIf CV_Date.Month = 4 Then
                        Pop_April = Pop_April + 1
                     ElseIf CV_Date.Month = 5 Then
                        Pop_May = Pop_May + 1
                     ElseIf CV_Date.Month = 6 Then
                        Pop_June = Pop_June + 1
                     ElseIf CV_Date.Month = 7 Then
                        Pop_July = Pop_July + 1
                     ElseIf CV_Date.Month = 8 Then
                        Pop_Aug = Pop_Aug + 1
                     ElseIf CV_Date.Month = 9 Then
                        Pop_Sept = Pop_Sept + 1
                     ElseIf CV_Date.Month = 10 Then
                        Pop_Oct = Pop_Oct + 1
                     ElseIf CV_Date.Month = 11 Then
                        Pop_Nov = Pop_Nov + 1
                     ElseIf CV_Date.Month = 12 Then
                        Pop_Dec = Pop_Dec + 1
                     End If

                     Count = Count + count_Date

                     If DateDiff(DateInterval.Day, minDate, CV_Date) > 0 Then
                     Else
                        minDate = CV_Date
                     End If
                     If DateDiff(DateInterval.Day, MaxDate, CV_Date) < 0 Then
                     Else
                        MaxDate = CV_Date
                     End If
                  Next
               ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule8" Then
                  ' DataGridView8 copy of the same scan.
                  For i As Integer = 0 To (DataGridView8.RowCount() - 1)
                     Dim CV_Date As Date
                     Dim count_Date As Double
                     Try
                        CV_Date = DataGridView8.Rows(i).Cells(curr_Col_heading).Value
                        count_Date = 1
                     Catch ex As Exception
                        CV_Date = Today
                        count_Date = 0
                        Continue For
                     End Try
                     If CV_Date.Month = 1 Then
                        Pop_Jan = Pop_Jan + 1
                     ElseIf CV_Date.Month = 2 Then
                        Pop_Feb = Pop_Feb + 1
                     ElseIf CV_Date.Month = 3 Then
                        Pop_Mar = Pop_Mar + 1
                     ElseIf CV_Date.Month = 4 Then
                        Pop_April = Pop_April + 1
                     ElseIf CV_Date.Month = 5 Then
                        Pop_May = Pop_May + 1
                     ElseIf CV_Date.Month = 6 Then
                        Pop_June = Pop_June + 1
                     ElseIf CV_Date.Month = 7 Then
                        Pop_July = Pop_July + 1
                     ElseIf CV_Date.Month = 8 Then
                        Pop_Aug = Pop_Aug + 1
                     ElseIf CV_Date.Month = 9 Then
                        Pop_Sept = Pop_Sept + 1
                     ElseIf CV_Date.Month = 10 Then
                        Pop_Oct = Pop_Oct + 1
                     ElseIf CV_Date.Month = 11 Then
                        Pop_Nov = Pop_Nov + 1
                     ElseIf CV_Date.Month = 12 Then
                        Pop_Dec = Pop_Dec + 1
                     End If

                     Count = Count + count_Date
                     If DateDiff(DateInterval.Day, minDate, CV_Date) > 0 Then
                     Else
                        minDate = CV_Date
                     End If
                     If DateDiff(DateInterval.Day, MaxDate, CV_Date) < 0 Then
                     Else
                        MaxDate = CV_Date
                     End If
                  Next
               ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule9" Then
                  ' DataGridView9 copy of the same scan.
                  For i As Integer = 0 To (DataGridView9.RowCount() - 1)
                     Dim CV_Date As Date
                     Dim count_Date As Double
                     Try
                        CV_Date = DataGridView9.Rows(i).Cells(curr_Col_heading).Value
                        count_Date = 1
                     Catch ex As Exception
                        CV_Date = Today
                        count_Date = 0
                        Continue For
                     End Try
                     If CV_Date.Month = 1 Then
                        Pop_Jan = Pop_Jan + 1
                     ElseIf CV_Date.Month = 2 Then
                        Pop_Feb = Pop_Feb + 1
                     ElseIf CV_Date.Month = 3 Then
                        Pop_Mar = Pop_Mar + 1
                     ElseIf CV_Date.Month = 4 Then
                        Pop_April = Pop_April + 1
                     ElseIf CV_Date.Month = 5 Then
                        Pop_May = Pop_May + 1
                     ElseIf CV_Date.Month = 6 Then
                        Pop_June = Pop_June + 1
                     ElseIf CV_Date.Month = 7 Then
                        Pop_July = Pop_July + 1
                     ElseIf CV_Date.Month = 8 Then
                        Pop_Aug = Pop_Aug + 1
                     ElseIf CV_Date.Month = 9 Then
                        Pop_Sept = Pop_Sept + 1
                     ElseIf CV_Date.Month = 10 Then
                        Pop_Oct = Pop_Oct + 1
                     ElseIf CV_Date.Month = 11 Then
                        Pop_Nov = Pop_Nov + 1
                     ElseIf CV_Date.Month = 12 Then
                        Pop_Dec = Pop_Dec + 1
                     End If

                     Count = Count + count_Date
                     If DateDiff(DateInterval.Day, minDate, CV_Date) > 0 Then
                     Else
                        minDate = CV_Date
                     End If
                     If DateDiff(DateInterval.Day, MaxDate, CV_Date) < 0 Then
                     Else
                        MaxDate = CV_Date
                     End If
                  Next
               ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule10" Then
                  ' DataGridView10 copy. A tab name that matches none of the ten skips every loop
                  ' and leaves Count at 0, so the reset below applies.
                  For i As Integer = 0 To (DataGridView10.RowCount() - 1)
                     Dim CV_Date As Date
                     Dim count_Date As Double
                     Try
                        CV_Date = DataGridView10.Rows(i).Cells(curr_Col_heading).Value
                        count_Date = 1
                     Catch ex As Exception
                        CV_Date = Today
                        count_Date = 0
                        Continue For
                     End Try
                     If CV_Date.Month = 1 Then
                        Pop_Jan = Pop_Jan + 1
                     ElseIf CV_Date.Month = 2 Then
                        Pop_Feb = Pop_Feb + 1
                     ElseIf CV_Date.Month = 3 Then
                        Pop_Mar = Pop_Mar + 1
                     ElseIf CV_Date.Month = 4 Then
                        Pop_April = Pop_April + 1
                     ElseIf CV_Date.Month = 5 Then
                        Pop_May = Pop_May + 1
                     ElseIf CV_Date.Month = 6 Then
                        Pop_June = Pop_June + 1
                     ElseIf CV_Date.Month = 7 Then
                        Pop_July = Pop_July + 1
                     ElseIf CV_Date.Month = 8 Then
                        Pop_Aug = Pop_Aug + 1
                     ElseIf CV_Date.Month = 9 Then
                        Pop_Sept = Pop_Sept + 1
                     ElseIf CV_Date.Month = 10 Then
                        Pop_Oct = Pop_Oct + 1
                     ElseIf CV_Date.Month = 11 Then
                        Pop_Nov = Pop_Nov + 1
                     ElseIf CV_Date.Month = 12 Then
                        Pop_Dec = Pop_Dec + 1
                     End If

                     Count = Count + count_Date

                     If DateDiff(DateInterval.Day, minDate, CV_Date) > 0 Then
                     Else
                        minDate = CV_Date
                     End If
                     If DateDiff(DateInterval.Day, MaxDate, CV_Date) < 0 Then
                     Else
                        MaxDate = CV_Date
                     End If
                  Next
               End If
               ' In a single-line If, every statement after Then belongs to the If. So both
               ' extremes are set to Today only when no date was counted, replacing whatever seeds
               ' remain.
               If Count = 0 Then minDate = Today : MaxDate = Today
               ' Dates print with the "dd MMMM yyyy" pattern, so each month appears as the current
               ' culture's full name. The month counters use "#,#", so a month with no dates shows
               ' an empty value after its caption.
               lblStat.Text = "     Count: " + Count.ToString("#,#") + "     Min: " + minDate.ToString("dd MMMM yyyy") + "        Max: " + MaxDate.ToString("dd MMMM yyyy") + "    Populations in Jan: " + Pop_Jan.ToString("#,#") + "    Feb: " + Pop_Feb.ToString("#,#") + "    March: " + Pop_Mar.ToString("#,#") + "    April: " + Pop_April.ToString("#,#") + "    May: " + Pop_May.ToString("#,#") + "    June: " + Pop_June.ToString("#,#") + "    July: " + Pop_July.ToString("#,#") + "    August: " + Pop_Aug.ToString("#,#") + "    September: " + Pop_Sept.ToString("#,#") + "    October: " + Pop_Oct.ToString("#,#") + "    November: " + Pop_Nov.ToString("#,#") + "    December: " + Pop_Dec.ToString("#,#")
               ' This is reached only when the whole text was built without an exception.
               lblStat.Visible = True
            Catch ex As Exception
            End Try

         ' Every other Tag is handled as numeric. Each cell is converted to Double, and the label
         ' shows count, sum, max, min and a mean rounded to two places.
         Case Else
            'Stastistics fucntionality
            Dim max As Double = 0
            ' max and min stay 0 only when no tab name matches. In that case Count also stays 0,
            ' and the mean fails before the label is written.
            Dim min As Double = 0
            lblStat.Text = Nothing
            ' This outer Try swallows every exception in the numeric branch, including the one the
            ' mean raises when no number was read.
            Try
               ' Both seeds come from row 0, as in the other branches. An empty grid, a missing
               ' column or a non-numeric first cell leaves the seeds to the first number read below.
               Try
                  If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                     max = DataGridView1.Rows(0).Cells(curr_Col_heading).Value
                  ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                     max = DataGridView2.Rows(0).Cells(curr_Col_heading).Value
                  ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
                     max = DataGridView3.Rows(0).Cells(curr_Col_heading).Value
                  ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
                     max = DataGridView4.Rows(0).Cells(curr_Col_heading).Value
                  ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
                     max = DataGridView5.Rows(0).Cells(curr_Col_heading).Value
                  ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule6" Then
                     max = DataGridView6.Rows(0).Cells(curr_Col_heading).Value
                  ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule7" Then
                     max = DataGridView7.Rows(0).Cells(curr_Col_heading).Value
                  ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule8" Then
                     max = DataGridView8.Rows(0).Cells(curr_Col_heading).Value
                  ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule9" Then
                     max = DataGridView9.Rows(0).Cells(curr_Col_heading).Value
                  ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule10" Then
                     max = DataGridView10.Rows(0).Cells(curr_Col_heading).Value
                  End If
               Catch ex As Exception
                  ' Double.MinValue is the most negative Double, so the first number read below is
                  ' at least as large and replaces it.
                  max = Double.MinValue
               End Try
               Try
                  If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                     min = DataGridView1.Rows(0).Cells(curr_Col_heading).Value
                  ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                     min = DataGridView2.Rows(0).Cells(curr_Col_heading).Value
                  ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
                     min = DataGridView3.Rows(0).Cells(curr_Col_heading).Value
                  ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
                     min = DataGridView4.Rows(0).Cells(curr_Col_heading).Value
                  ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
                     min = DataGridView5.Rows(0).Cells(curr_Col_heading).Value
                  ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule6" Then
                     min = DataGridView6.Rows(0).Cells(curr_Col_heading).Value
                  ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule7" Then
                     min = DataGridView7.Rows(0).Cells(curr_Col_heading).Value
                  ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule8" Then
                     min = DataGridView8.Rows(0).Cells(curr_Col_heading).Value
                  ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule9" Then
                     min = DataGridView9.Rows(0).Cells(curr_Col_heading).Value
                  ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule10" Then
                     min = DataGridView10.Rows(0).Cells(curr_Col_heading).Value
                  End If

               Catch ex As Exception
                  ' Double.MaxValue likewise gives way to the first number read below.
                  min = Double.MaxValue
               End Try
               ' There are ten copies of the same scan, one per grid. Row 0 is read again here, so
               ' the seed itself adds nothing to Count or Sum; only the loop counts row 0, once.
               If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                  For i As Integer = 0 To (DataGridView1.RowCount() - 1)
                     Dim CV_Val As Double
                     Dim count_Val As Double
                     Try
                        ' Late-bound conversion to Double accepts numeric values and numeric text.
                        ' DBNull or other text throws, and that row is skipped, so it is left out
                        ' of Count, Sum, Max and Min.
                        CV_Val = DataGridView1.Rows(i).Cells(curr_Col_heading).Value
                        count_Val = 1
                     Catch ex As Exception
                        CV_Val = 0
                        count_Val = 0
                        Continue For
                     End Try
                     ' Sum grows in Double and carries binary rounding. Example: adding 0.1 ten
                     ' times gives slightly less than 1, which the label still shows as 1.
                     Sum = Sum + CV_Val
                     Count = Count + count_Val
                     ' <= and >= let ties replace the stored value, which leaves the result
                     ' unchanged.
                     If max <= CV_Val Then
                        max = CV_Val
                     End If
                     If min >= CV_Val Then
                        min = CV_Val
                     End If
                  Next
               ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                  ' DataGridView2 copy. Sum and Count change together, so Sum / Count is the mean
                  ' of the converted rows only.
                  For i As Integer = 0 To (DataGridView2.RowCount() - 1)
                     Dim CV_Val As Double
                     Dim count_Val As Double
                     Try
                        CV_Val = DataGridView2.Rows(i).Cells(curr_Col_heading).Value
                        count_Val = 1
                     Catch ex As Exception
                        CV_Val = 0
                        count_Val = 0
                        Continue For
                     End Try
                     Sum = Sum + CV_Val
                     Count = Count + count_Val
                     If max <= CV_Val Then
                        max = CV_Val
                     End If
                     If min >= CV_Val Then
                        min = CV_Val
                     End If
                  Next
               ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
                  ' DataGridView3 copy. An empty text cell fails conversion and is left out of
                  ' Count, so it does not pull the mean toward zero.
                  For i As Integer = 0 To (DataGridView3.RowCount() - 1)
                     Dim CV_Val As Double
                     Dim count_Val As Double
                     Try
                        CV_Val = DataGridView3.Rows(i).Cells(curr_Col_heading).Value
                        count_Val = 1
                     Catch ex As Exception
                        CV_Val = 0
                        count_Val = 0
                        Continue For
                     End Try
                     Sum = Sum + CV_Val
                     Count = Count + count_Val
                     If max <= CV_Val Then
                        max = CV_Val
                     End If
                     If min >= CV_Val Then
                        min = CV_Val
                     End If
                  Next
               ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
                  ' DataGridView4 copy. Indexes run from 0 to RowCount - 1, so only the conversion
                  ' can throw.
                  For i As Integer = 0 To (DataGridView4.RowCount() - 1)
                     Dim CV_Val As Double
                     Dim count_Val As Double
                     Try
                        CV_Val = DataGridView4.Rows(i).Cells(curr_Col_heading).Value
                        count_Val = 1
                     Catch ex As Exception
                        CV_Val = 0
                        count_Val = 0
                        Continue For
                     End Try
                     Sum = Sum + CV_Val
                     Count = Count + count_Val
                     If max <= CV_Val Then
                        max = CV_Val
                     End If
                     If min >= CV_Val Then
                        min = CV_Val
                     End If
                  Next
               ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
                  ' DataGridView5 copy. Numeric text is parsed with the current culture, so what a
                  ' comma in the text means depends on that culture.
                  For i As Integer = 0 To (DataGridView5.RowCount() - 1)
                     Dim CV_Val As Double
                     Dim count_Val As Double
                     Try
                        CV_Val = DataGridView5.Rows(i).Cells(curr_Col_heading).Value
                        count_Val = 1
                     Catch ex As Exception
                        CV_Val = 0
                        count_Val = 0
                        Continue For
                     End Try

                     Sum = Sum + CV_Val
                     Count = Count + count_Val

                     If max <= CV_Val Then
                        max = CV_Val
                     End If
                     If min >= CV_Val Then
                        min = CV_Val
                     End If
                  Next
               ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule6" Then
                  ' DataGridView6 copy of the same scan.
                  For i As Integer = 0 To (DataGridView6.RowCount() - 1)
                     Dim CV_Val As Double
                     Dim count_Val As Double
                     Try
                        CV_Val = DataGridView6.Rows(i).Cells(curr_Col_heading).Value
                        count_Val = 1
                     Catch ex As Exception
                        CV_Val = 0
                        count_Val = 0
                        Continue For
                     End Try

                     Sum = Sum + CV_Val
                     Count = Count + count_Val

                     If max <= CV_Val Then
                        max = CV_Val
                     End If
                     If min >= CV_Val Then
                        min = CV_Val
                     End If
                  Next
               ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule7" Then
                  ' DataGridView7 copy. max and min move only on values that converted.
                  For i As Integer = 0 To (DataGridView7.RowCount() - 1)
                     Dim CV_Val As Double
                     Dim count_Val As Double
                     Try
                        CV_Val = DataGridView7.Rows(i).Cells(curr_Col_heading).Value
                        count_Val = 1
                     Catch ex As Exception
                        CV_Val = 0
                        count_Val = 0
                        Continue For
                     End Try

                     Sum = Sum + CV_Val
                     Count = Count + count_Val

                     If max <= CV_Val Then
                        max = CV_Val
                     End If
                     If min >= CV_Val Then
                        min = CV_Val
                     End If
                  Next
               ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule8" Then
                  ' DataGridView8 copy of the same scan.
                  For i As Integer = 0 To (DataGridView8.RowCount() - 1)
                     Dim CV_Val As Double
                     Dim count_Val As Double
                     Try
                        CV_Val = DataGridView8.Rows(i).Cells(curr_Col_heading).Value
                        count_Val = 1
                     Catch ex As Exception
                        CV_Val = 0
                        count_Val = 0
                        Continue For
                     End Try

                     Sum = Sum + CV_Val
                     Count = Count + count_Val

                     If max <= CV_Val Then
                        max = CV_Val
                     End If
                     If min >= CV_Val Then
                        min = CV_Val
                     End If
                  Next
               ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule9" Then
                  ' DataGridView9 copy of the same scan.
                  For i As Integer = 0 To (DataGridView9.RowCount() - 1)
                     Dim CV_Val As Double
                     Dim count_Val As Double
                     Try
                        CV_Val = DataGridView9.Rows(i).Cells(curr_Col_heading).Value
                        count_Val = 1
                     Catch ex As Exception
                        CV_Val = 0
                        count_Val = 0
                        Continue For
                     End Try

                     Sum = Sum + CV_Val
                     Count = Count + count_Val

                     If max <= CV_Val Then
                        max = CV_Val
                     End If
                     If min >= CV_Val Then
                        min = CV_Val
                     End If
                  Next
               ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule10" Then
                  ' DataGridView10 copy. A tab name that matches none of the ten skips all ten
                  ' loops, leaving Sum and Count at 0.
                  For i As Integer = 0 To (DataGridView10.RowCount() - 1)
                     Dim CV_Val As Double
                     Dim count_Val As Double
                     Try
                        CV_Val = DataGridView10.Rows(i).Cells(curr_Col_heading).Value
                        count_Val = 1
                     Catch ex As Exception
                        CV_Val = 0
                        count_Val = 0
                        Continue For
                     End Try

                     Sum = Sum + CV_Val
                     Count = Count + count_Val

                     If max <= CV_Val Then
                        max = CV_Val
                     End If
                     If min >= CV_Val Then
                        min = CV_Val
                     End If
                  Next
               End If
               ' The mean is Sum / Count in Double, then converted to Decimal. With Count 0, 0 / 0
               ' is NaN, which CDec cannot convert, so the exception reaches the outer Catch and
               ' the label stays empty and is not made visible. The same happens when the quotient
               ' lies outside Decimal's range.
               Avg = CDec(Sum / Count)
               ' Math.Round on a Decimal rounds midpoints to the even digit, so 2.345 becomes 2.34
               ' and 2.355 becomes 2.36. The rounded Decimal is stored back in the Double Avg.
               Avg = Math.Round(CDec(Avg), 2)
               ' String.Contains is case-sensitive even under Option Compare Text, so only
               ' headings with exactly "PercentageOf" are rounded. Math.Round on a Double also
               ' rounds midpoints to the even number, so a Sum of 12.5 becomes 12 here, then
               ' prints as 12.
               If curr_Col_heading.Contains("PercentageOf") Then
                  Sum = Math.Round(Sum)
               End If
               ' The "#,#" pattern prints whole numbers only and rounds midpoints away from zero,
               ' so a Sum of 12.5 left unrounded would show as 13; the Avg's "#,0.##" shows 62.62.
               ' Any value that rounds to zero prints as an empty string, and negatives keep a
               ' leading minus.
               lblStat.Text = "                             Count: " + Count.ToString("#,#") + "             Sum: " + Sum.ToString("#,#") + "             Max: " + max.ToString("#,#") + "            Min: " + min.ToString("#,#") + "            Avg: " + Avg.ToString("#,0.##")
               ' This is reached only after the mean and the text were built without an exception.
               lblStat.Visible = True
            Catch ex As Exception
            End Try

      End Select
   End Sub

End Class

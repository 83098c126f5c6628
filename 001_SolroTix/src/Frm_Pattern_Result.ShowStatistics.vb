' Computes summary figures for one column of the grid on the selected tab and writes them as a
' single line of text into lblStat. The column name comes from DataGridView1 at ColumnIndex, or
' from DataGridView10 in the Summary option. Tab names TabPage_Rule1 to TabPage_Rule9 pick
' DataGridView1 to DataGridView9, and any other tab reads DataGridView10. The form's Tag picks one
' of three passes: text counts nulls and non-nulls with a text maximum and minimum, date gives a
' count, the earliest and latest date and a tally per month, and every other Tag gives count, sum,
' maximum, minimum and average. Each pass seeds its extremes from row 0, then scans every row,
' counting or skipping cells that fail to convert. Option Compare Text makes the =, < and >
' operators on strings here ignore case, including the tab-name, Tag and option tests.
Option Compare Text


Partial Public Class Frm_Pattern_Result
  Inherits Form

  ''' <summary>
  ''' Reads ColumnIndex, Me.Tag, gCFClusterOptions and the selected tab, and writes only lblStat.
  ''' Any exception inside a pass is swallowed by that pass's outer Catch, which leaves lblStat.Text
  ''' cleared and Visible as it was.
  ''' </summary>
  Sub ShowStatistics()
    Dim ShowSampleValue As Double = 0.0
    ' The running count of usable cells in every pass: each accepted row adds 1 through cspercent,
    ' and the text pass also adds 0 for null cells.
    Dim ShowSampleData As Double = 0.0
    ' Set only by the text pass, as the selected grid's row count minus the non-null count.
    Dim ShowNulls As Double = 0.0
    Dim ShowCount As Double = 0.0
    Dim ShowAvg As Double = 0.0
    Dim ShowMin As Double = 0.0
    Dim ShowMax As Double = 0.0
    ' Added to only by the numeric pass, and only for rows whose cell converted to a Double.
    Dim ShowSum As Double = 0.0

    Dim ShowCountIfLessThanTarget As Double = 0.0
    Dim ShowCountIfLessThanEqualTarget As Double = 0.0
    Dim ShowCountIfGreaterThanTarget As Double = 0.0
    Dim ShowCountIfGreaterThanEqualTarget As Double = 0.0
    Dim ShowCountIfBetweenTargetAndTarget2 As Double = 0.0


    ' Every grid below looks its cell up by this one name. The grid being read therefore needs a
    ' column of the same name, or each of its cell reads throws.
    Dim strHeading As String = ""

    Try
      ' Throws when ColumnIndex is outside DataGridView1's columns, which sends control to the
      ' Catch.
      strHeading = DataGridView1.Columns.Item(ColumnIndex).Name
    Catch ex As Exception
      ' DataGridView10 supplies the name only when DataGridView1 has no column at ColumnIndex and
      ' the option equals Summary, compared without case. Otherwise strHeading stays as
      ' initialised and the cell reads below throw.
      If gCFClusterOptions = "Summary" Then
        strHeading = DataGridView10.Columns.Item(ColumnIndex).Name
      End If
    End Try
    ' The Tag is compared as text without case. The codes S and D and the listed type names choose
    ' the text and date passes. Any other value, including a Tag of Nothing, falls to the numeric
    ' pass.
    Select Case Me.Tag
      ' Boolean, Byte and Char columns are ordered by their text in this pass. For a Byte column
      ' holding 9 and 10, the maximum is therefore 9.
      Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"

        ' Cleared first, so a failure caught by the outer Catch leaves the label blank instead of
        ' showing the previous column's figures.
        lblStat.Text = Nothing
        Try
          ' Held as Object: the seed is the raw row-0 value, but after the scan each extreme is
          ' the text of a cell.
          Dim MaxValue As Object
          Try
            ' Each tab name maps to the grid with the same digit, and the final Else takes any
            ' other tab. This same chain repeats for every read in this method, so a new tab must
            ' be added to every copy.
            If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
              MaxValue = DataGridView1.Rows(0).Cells.Item(strHeading).Value
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
              MaxValue = DataGridView2.Rows(0).Cells.Item(strHeading).Value
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
              MaxValue = DataGridView3.Rows(0).Cells.Item(strHeading).Value
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
              MaxValue = DataGridView4.Rows(0).Cells.Item(strHeading).Value
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
              MaxValue = DataGridView5.Rows(0).Cells.Item(strHeading).Value
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule6" Then
              MaxValue = DataGridView6.Rows(0).Cells.Item(strHeading).Value
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule7" Then
              MaxValue = DataGridView7.Rows(0).Cells.Item(strHeading).Value
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule8" Then
              MaxValue = DataGridView8.Rows(0).Cells.Item(strHeading).Value
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule9" Then
              MaxValue = DataGridView9.Rows(0).Cells.Item(strHeading).Value
            Else
              MaxValue = DataGridView10.Rows(0).Cells.Item(strHeading).Value
            End If
          Catch exp As Exception
            ' Rows(0) throws when the grid has no rows or no column with this name. The maximum
            ' then starts at 0, which the first non-null cell read below replaces.
            MaxValue = 0
          End Try

          ' Seeded from the same row-0 cell as the maximum, with the same fallback of 0.
          Dim MinValue As Object
          Try
            If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
              MinValue = DataGridView1.Rows(0).Cells.Item(strHeading).Value
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
              MinValue = DataGridView2.Rows(0).Cells.Item(strHeading).Value
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
              MinValue = DataGridView3.Rows(0).Cells.Item(strHeading).Value
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
              MinValue = DataGridView4.Rows(0).Cells.Item(strHeading).Value
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
              MinValue = DataGridView5.Rows(0).Cells.Item(strHeading).Value
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule6" Then
              MinValue = DataGridView6.Rows(0).Cells.Item(strHeading).Value
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule7" Then
              MinValue = DataGridView7.Rows(0).Cells.Item(strHeading).Value
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule8" Then
              MinValue = DataGridView8.Rows(0).Cells.Item(strHeading).Value
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule9" Then
              MinValue = DataGridView9.Rows(0).Cells.Item(strHeading).Value
            Else
              MinValue = DataGridView10.Rows(0).Cells.Item(strHeading).Value
            End If
          Catch exp As Exception
            MinValue = 0
          End Try



          ' The bound is the row count of the grid the selected tab reads.
          For i As Integer = 0 To SelectedGridRowCount(Me.TabControl1) - 1
            ' CellValue keeps the raw cell object. cspercent is 1 for a non-null cell and 0
            ' otherwise, so adding it to ShowSampleData counts non-null cells.
            Dim CellValue As Object
            Dim cspercent As Object
            Try
              If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                CellValue = DataGridView1.Rows(i).Cells.Item(strHeading).Value
              ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                CellValue = DataGridView2.Rows(i).Cells.Item(strHeading).Value
              ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
                CellValue = DataGridView3.Rows(i).Cells.Item(strHeading).Value
              ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
                CellValue = DataGridView4.Rows(i).Cells.Item(strHeading).Value
              ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
                CellValue = DataGridView5.Rows(i).Cells.Item(strHeading).Value
              ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule6" Then
                CellValue = DataGridView6.Rows(i).Cells.Item(strHeading).Value
              ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule7" Then
                CellValue = DataGridView7.Rows(i).Cells.Item(strHeading).Value
              ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule8" Then
                CellValue = DataGridView8.Rows(i).Cells.Item(strHeading).Value
              ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule9" Then
                CellValue = DataGridView9.Rows(i).Cells.Item(strHeading).Value
              Else
                CellValue = DataGridView10.Rows(i).Cells.Item(strHeading).Value
              End If
              ' Comparing a String to Nothing with = treats Nothing as an empty string, so a
              ' DBNull or empty-text cell counts as null. A cell whose Value is Nothing throws on
              ' ToString and is counted as null by the Catch.
              If CellValue.ToString = Nothing Then
                cspercent = 0
              Else
                cspercent = 1
              End If

            Catch ex As Exception
              ' A row index past the grid or a missing column also lands here and adds 0 to the
              ' count.
              CellValue = 0
              cspercent = 0
            End Try

            ' The count is raised before the extreme tests, so ShowSampleData is exactly 1 on the
            ' first non-null cell, which those tests rely on.
            ShowSampleData += cspercent
            ' Only non-null cells take part in the extremes; the first one replaces both
            ' seeds.
            If cspercent = 1 Then

              ' The empty Then keeps the current maximum and the Else replaces it. On the first
              ' non-null cell ShowSampleData is 1, so the seed is replaced whatever it was. After
              ' that, case-blind text order decides, and equal text also replaces. With cells
              ' apple, Banana and cherry, the maximum ends as cherry.
              If ShowSampleData > 1 AndAlso MaxValue.ToString > CellValue.ToString Then
              Else
                MaxValue = CellValue.ToString

              End If
              ' This is the same text ordering as the maximum test above.
              If ShowSampleData > 1 AndAlso MinValue.ToString < CellValue.ToString Then
              Else
                ' Text is compared character by character. With cells 10, 9 and 100, the order is
                ' 10, 100, 9, so the minimum is 10 and the maximum is 9.
                MinValue = CellValue.ToString
              End If
            End If
          Next

          ' Nulls are the row count of the selected grid minus the non-null count. The count is
          ' turned to text, and VB converts that text back to a number for the subtraction. With
          ' 12 rows and 9 non-null cells, ShowNulls is 3.
          If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
            ShowNulls = DataGridView1.Rows.Count - ShowSampleData.ToString
          ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
            ShowNulls = DataGridView2.Rows.Count - ShowSampleData.ToString
          ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
            ShowNulls = DataGridView3.Rows.Count - ShowSampleData.ToString
          ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
            ShowNulls = DataGridView4.Rows.Count - ShowSampleData.ToString
          ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
            ShowNulls = DataGridView5.Rows.Count - ShowSampleData.ToString
          ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule6" Then
            ShowNulls = DataGridView6.Rows.Count - ShowSampleData.ToString
          ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule7" Then
            ShowNulls = DataGridView7.Rows.Count - ShowSampleData.ToString
          ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule8" Then
            ShowNulls = DataGridView8.Rows.Count - ShowSampleData.ToString
          ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule9" Then
            ShowNulls = DataGridView9.Rows.Count - ShowSampleData.ToString
          Else
            ShowNulls = DataGridView10.Rows.Count - ShowSampleData.ToString
          End If
          ' The #,# format prints nothing for zero, so a column without nulls shows an empty field
          ' after its caption, not 0. The extremes print as their stored text.
          lblStat.Text = "Count Of Null Values:   " & ShowNulls.ToString("#,#") & "                             Count of Non-Null Values:   " & ShowSampleData.ToString("#,#") & "                          Maximum Value:  " & MaxValue.ToString & "            Minimum Value:     " & MinValue.ToString & ""
          ' Set only after the text is built, so an exception earlier in this pass leaves
          ' visibility unchanged.
          lblStat.Visible = True
        Catch ex As Exception

        End Try

      Case "D", "System.DateTime", "System.TimeSpan"
        ' One counter per calendar month, summed across years, so dates in January of two
        ' different years both add to janpop.
        Dim janpop As Integer = 0
        Dim feb As Integer = 0
        Dim mar As Integer = 0
        Dim apr As Integer = 0
        Dim may As Integer = 0
        Dim jun As Integer = 0
        Dim jul As Integer = 0
        Dim aug As Integer = 0
        Dim sep As Integer = 0
        Dim oct As Integer = 0
        Dim nov As Integer = 0
        Dim dec As Integer = 0

        lblStat.Text = Nothing


        Try
          ' DateTime here, so each seed must convert to a date or fall back to a limit of the date
          ' range.
          Dim MinValue As DateTime
          Try
            If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
              ' The starting minimum is parsed from the first cell's text using the current
              ' culture's date rules. The starting maximum below converts the cell value directly.
              ' If either fails, it starts from the far end of the date range, which the first
              ' date read below replaces.
              MinValue = DataGridView1.Rows(0).Cells.Item(strHeading).Value.ToString
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
              MinValue = DataGridView2.Rows(0).Cells.Item(strHeading).Value.ToString
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
              MinValue = DataGridView3.Rows(0).Cells.Item(strHeading).Value.ToString
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
              MinValue = DataGridView4.Rows(0).Cells.Item(strHeading).Value.ToString
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
              MinValue = DataGridView5.Rows(0).Cells.Item(strHeading).Value.ToString
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule6" Then
              MinValue = DataGridView6.Rows(0).Cells.Item(strHeading).Value.ToString
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule7" Then
              MinValue = DataGridView7.Rows(0).Cells.Item(strHeading).Value.ToString
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule8" Then
              MinValue = DataGridView8.Rows(0).Cells.Item(strHeading).Value.ToString
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule9" Then
              MinValue = DataGridView9.Rows(0).Cells.Item(strHeading).Value.ToString
            Else
              MinValue = DataGridView10.Rows(0).Cells.Item(strHeading).Value.ToString
            End If
          Catch exp As Exception
            ' The latest possible date, so the first date read below replaces it, as the
            ' minimum only moves down and the maximum only moves up.
            MinValue = Date.MaxValue
          End Try


          Dim MaxValue As DateTime

          Try
            If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
              ' Assigning the Object straight to a DateTime takes a DateTime cell as it is and
              ' parses a string cell. A DBNull cell throws and falls back.
              MaxValue = DataGridView1.Rows(0).Cells.Item(strHeading).Value
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
              MaxValue = DataGridView2.Rows(0).Cells.Item(strHeading).Value
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
              MaxValue = DataGridView3.Rows(0).Cells.Item(strHeading).Value
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
              MaxValue = DataGridView4.Rows(0).Cells.Item(strHeading).Value
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
              MaxValue = DataGridView5.Rows(0).Cells.Item(strHeading).Value
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule6" Then
              MaxValue = DataGridView6.Rows(0).Cells.Item(strHeading).Value
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule7" Then
              MaxValue = DataGridView7.Rows(0).Cells.Item(strHeading).Value
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule8" Then
              MaxValue = DataGridView8.Rows(0).Cells.Item(strHeading).Value
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule9" Then
              MaxValue = DataGridView9.Rows(0).Cells.Item(strHeading).Value
            Else
              MaxValue = DataGridView10.Rows(0).Cells.Item(strHeading).Value
            End If
          Catch exp As Exception
            MaxValue = Date.MinValue
          End Try

          ' Only the loop for the selected grid runs. The ten loops below share one body that
          ' differs only in the grid read, and all of them feed the same counters and extremes.
          If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
            For i As Integer = 0 To DataGridView1.RowCount - 1
              Dim CellValue As DateTime
              Dim cspercent As Double
              Try
                ' A string cell is parsed under the current culture, and a DateTime cell is taken
                ' as it is.
                CellValue = DataGridView1.Rows(i).Cells.Item(strHeading).Value
                cspercent = 1.0
              Catch ex As Exception
                ' A cell that cannot convert to a date, such as DBNull or plain text, is skipped:
                ' it is not counted in the total, the month tally or the extremes below.
                CellValue = Today
                cspercent = 0.00
                Continue For
              End Try

              ' The month number of the date picks the counter, under any culture, and each date
              ' moves exactly one counter.
              If CellValue.Month = 1 Then
                janpop = janpop + 1
              ElseIf CellValue.Month = 2 Then
                feb = feb + 1
              ElseIf CellValue.Month = 3 Then
                mar = mar + 1
              ElseIf CellValue.Month = 4 Then
                apr = apr + 1
              ElseIf CellValue.Month = 5 Then
                may = may + 1
              ElseIf CellValue.Month = 6 Then
                jun = jun + 1
              ElseIf CellValue.Month = 7 Then
                jul = jul + 1
              ElseIf CellValue.Month = 8 Then
                aug = aug + 1
              ElseIf CellValue.Month = 9 Then
                sep = sep + 1
              ElseIf CellValue.Month = 10 Then
                oct = oct + 1
              ElseIf CellValue.Month = 11 Then
                nov = nov + 1
              ElseIf CellValue.Month = 12 Then
                dec = dec + 1
              End If

              ' Only converted rows get this far. Each adds 1 here and 1 to exactly one month, so
              ' the twelve month counters sum to ShowSampleData.
              ShowSampleData += cspercent
              ' DateDiff takes the current minimum first and the cell second, so zero or less
              ' means the cell is not a day later. With a minimum of 10 March and a cell of 8
              ' March, the result is -2 and the minimum becomes 8 March.
              If DateDiff(DateInterval.Day, MinValue, CellValue) <= 0 Then
                MinValue = CellValue
              Else

              End If
              ' The mirror test: with a maximum of 10 March and a cell of 12 March, the result is
              ' 2 and the maximum moves to 12 March. Equal dates give 0 and also replace it.
              If DateDiff(DateInterval.Day, MaxValue, CellValue) >= 0 Then
                MaxValue = CellValue
              Else

              End If
            Next
          ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
            ' Reads DataGridView2. If strHeading does not name one of its columns, every row is
            ' skipped and the count stays 0.
            For i As Integer = 0 To DataGridView2.RowCount - 1
              Dim CellValue As DateTime
              Dim cspercent As Double
              Try
                CellValue = DataGridView2.Rows(i).Cells.Item(strHeading).Value
                cspercent = 1.0
              Catch ex As Exception
                CellValue = Today
                cspercent = 0.00
                Continue For
              End Try

              If CellValue.Month = 1 Then
                janpop = janpop + 1
              ElseIf CellValue.Month = 2 Then
                feb = feb + 1
              ElseIf CellValue.Month = 3 Then
                mar = mar + 1
              ElseIf CellValue.Month = 4 Then
                apr = apr + 1
              ElseIf CellValue.Month = 5 Then
                may = may + 1
              ElseIf CellValue.Month = 6 Then
                jun = jun + 1
              ElseIf CellValue.Month = 7 Then
                jul = jul + 1
              ElseIf CellValue.Month = 8 Then
                aug = aug + 1
              ElseIf CellValue.Month = 9 Then
                sep = sep + 1
              ElseIf CellValue.Month = 10 Then
                oct = oct + 1
              ElseIf CellValue.Month = 11 Then
                nov = nov + 1
              ElseIf CellValue.Month = 12 Then
                dec = dec + 1
              End If

              ShowSampleData += cspercent
              If DateDiff(DateInterval.Day, MinValue, CellValue) <= 0 Then
                MinValue = CellValue
              Else

              End If
              If DateDiff(DateInterval.Day, MaxValue, CellValue) >= 0 Then
                MaxValue = CellValue
              Else

              End If
            Next
          ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
            ' Reads DataGridView3. Row 0 was already used for the seeds, and reading it again
            ' gives a difference of 0, which leaves the extremes where they were.
            For i As Integer = 0 To DataGridView3.RowCount - 1
              Dim CellValue As DateTime
              Dim cspercent As Double
              Try
                CellValue = DataGridView3.Rows(i).Cells.Item(strHeading).Value
                cspercent = 1.0
              Catch ex As Exception
                CellValue = Today
                cspercent = 0.00
                Continue For
              End Try

              If CellValue.Month = 1 Then
                janpop = janpop + 1
              ElseIf CellValue.Month = 2 Then
                feb = feb + 1
              ElseIf CellValue.Month = 3 Then
                mar = mar + 1
              ElseIf CellValue.Month = 4 Then
                apr = apr + 1
              ElseIf CellValue.Month = 5 Then
                may = may + 1
              ElseIf CellValue.Month = 6 Then
                jun = jun + 1
              ElseIf CellValue.Month = 7 Then
                jul = jul + 1
              ElseIf CellValue.Month = 8 Then
                aug = aug + 1
              ElseIf CellValue.Month = 9 Then
                sep = sep + 1
              ElseIf CellValue.Month = 10 Then
                oct = oct + 1
              ElseIf CellValue.Month = 11 Then
                nov = nov + 1
              ElseIf CellValue.Month = 12 Then
                dec = dec + 1
              End If

              ShowSampleData += cspercent
              If DateDiff(DateInterval.Day, MinValue, CellValue) <= 0 Then
                MinValue = CellValue
              Else

              End If
              If DateDiff(DateInterval.Day, MaxValue, CellValue) >= 0 Then
                MaxValue = CellValue
              Else

              End If
            Next
          ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
            ' Reads DataGridView4. Its RowCount bounds the loop, and a row whose cell fails to
            ' convert is passed over by Continue For without touching any total.
            For i As Integer = 0 To DataGridView4.RowCount - 1
              Dim CellValue As DateTime
              Dim cspercent As Double
              Try
                CellValue = DataGridView4.Rows(i).Cells.Item(strHeading).Value
                cspercent = 1.0
              Catch ex As Exception
                CellValue = Today
                cspercent = 0.00
                Continue For
              End Try

              If CellValue.Month = 1 Then
                janpop = janpop + 1
              ElseIf CellValue.Month = 2 Then
                feb = feb + 1
              ElseIf CellValue.Month = 3 Then
                mar = mar + 1
              ElseIf CellValue.Month = 4 Then
                apr = apr + 1
              ElseIf CellValue.Month = 5 Then
                may = may + 1
              ElseIf CellValue.Month = 6 Then
                jun = jun + 1
              ElseIf CellValue.Month = 7 Then
                jul = jul + 1
              ElseIf CellValue.Month = 8 Then
                aug = aug + 1
              ElseIf CellValue.Month = 9 Then
                sep = sep + 1
              ElseIf CellValue.Month = 10 Then
                oct = oct + 1
              ElseIf CellValue.Month = 11 Then
                nov = nov + 1
              ElseIf CellValue.Month = 12 Then
                dec = dec + 1
              End If

              ShowSampleData += cspercent
              If DateDiff(DateInterval.Day, MinValue, CellValue) <= 0 Then
                MinValue = CellValue
              Else

              End If
              If DateDiff(DateInterval.Day, MaxValue, CellValue) >= 0 Then
                MaxValue = CellValue
              Else

              End If
            Next
          ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
            ' Reads DataGridView5. If both seeds fell back to the range limits, the first
            ' converted date replaces both, because it is at or before Date.MaxValue and at or
            ' after Date.MinValue.
            For i As Integer = 0 To DataGridView5.RowCount - 1
              Dim CellValue As DateTime
              Dim cspercent As Double
              Try
                CellValue = DataGridView5.Rows(i).Cells.Item(strHeading).Value
                cspercent = 1.0
              Catch ex As Exception
                CellValue = Today
                cspercent = 0.00
                Continue For
              End Try

              If CellValue.Month = 1 Then
                janpop = janpop + 1
              ElseIf CellValue.Month = 2 Then
                feb = feb + 1
              ElseIf CellValue.Month = 3 Then
                mar = mar + 1
              ElseIf CellValue.Month = 4 Then
                apr = apr + 1
              ElseIf CellValue.Month = 5 Then
                may = may + 1
              ElseIf CellValue.Month = 6 Then
                jun = jun + 1
              ElseIf CellValue.Month = 7 Then
                jul = jul + 1
              ElseIf CellValue.Month = 8 Then
                aug = aug + 1
              ElseIf CellValue.Month = 9 Then
                sep = sep + 1
              ElseIf CellValue.Month = 10 Then
                oct = oct + 1
              ElseIf CellValue.Month = 11 Then
                nov = nov + 1
              ElseIf CellValue.Month = 12 Then
                dec = dec + 1
              End If

              ShowSampleData += cspercent
              If DateDiff(DateInterval.Day, MinValue, CellValue) <= 0 Then
                MinValue = CellValue
              Else

              End If
              If DateDiff(DateInterval.Day, MaxValue, CellValue) >= 0 Then
                MaxValue = CellValue
              Else

              End If
            Next
          ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule6" Then
            ' Reads DataGridView6. The extremes keep the time of day, although the label shows
            ' only day, month and year.
            For i As Integer = 0 To DataGridView6.RowCount - 1
              Dim CellValue As DateTime
              Dim cspercent As Double
              Try
                CellValue = DataGridView6.Rows(i).Cells.Item(strHeading).Value
                cspercent = 1.0
              Catch ex As Exception
                CellValue = Today
                cspercent = 0.00
                Continue For
              End Try

              If CellValue.Month = 1 Then
                janpop = janpop + 1
              ElseIf CellValue.Month = 2 Then
                feb = feb + 1
              ElseIf CellValue.Month = 3 Then
                mar = mar + 1
              ElseIf CellValue.Month = 4 Then
                apr = apr + 1
              ElseIf CellValue.Month = 5 Then
                may = may + 1
              ElseIf CellValue.Month = 6 Then
                jun = jun + 1
              ElseIf CellValue.Month = 7 Then
                jul = jul + 1
              ElseIf CellValue.Month = 8 Then
                aug = aug + 1
              ElseIf CellValue.Month = 9 Then
                sep = sep + 1
              ElseIf CellValue.Month = 10 Then
                oct = oct + 1
              ElseIf CellValue.Month = 11 Then
                nov = nov + 1
              ElseIf CellValue.Month = 12 Then
                dec = dec + 1
              End If

              ShowSampleData += cspercent
              If DateDiff(DateInterval.Day, MinValue, CellValue) <= 0 Then
                MinValue = CellValue
              Else

              End If
              If DateDiff(DateInterval.Day, MaxValue, CellValue) >= 0 Then
                MaxValue = CellValue
              Else

              End If
            Next
          ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule7" Then
            ' Reads DataGridView7, adding to the same month counters as every other branch.
            For i As Integer = 0 To DataGridView7.RowCount - 1
              Dim CellValue As DateTime
              Dim cspercent As Double
              Try
                CellValue = DataGridView7.Rows(i).Cells.Item(strHeading).Value
                cspercent = 1.0
              Catch ex As Exception
                CellValue = Today
                cspercent = 0.00
                Continue For
              End Try

              If CellValue.Month = 1 Then
                janpop = janpop + 1
              ElseIf CellValue.Month = 2 Then
                feb = feb + 1
              ElseIf CellValue.Month = 3 Then
                mar = mar + 1
              ElseIf CellValue.Month = 4 Then
                apr = apr + 1
              ElseIf CellValue.Month = 5 Then
                may = may + 1
              ElseIf CellValue.Month = 6 Then
                jun = jun + 1
              ElseIf CellValue.Month = 7 Then
                jul = jul + 1
              ElseIf CellValue.Month = 8 Then
                aug = aug + 1
              ElseIf CellValue.Month = 9 Then
                sep = sep + 1
              ElseIf CellValue.Month = 10 Then
                oct = oct + 1
              ElseIf CellValue.Month = 11 Then
                nov = nov + 1
              ElseIf CellValue.Month = 12 Then
                dec = dec + 1
              End If

              ShowSampleData += cspercent
              If DateDiff(DateInterval.Day, MinValue, CellValue) <= 0 Then
                MinValue = CellValue
              Else

              End If
              If DateDiff(DateInterval.Day, MaxValue, CellValue) >= 0 Then
                MaxValue = CellValue
              Else

              End If
            Next
          ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule8" Then
            ' Reads DataGridView8, with the same order of arguments to DateDiff: the extreme
            ' first, then the cell.
            For i As Integer = 0 To DataGridView8.RowCount - 1
              Dim CellValue As DateTime
              Dim cspercent As Double
              Try
                CellValue = DataGridView8.Rows(i).Cells.Item(strHeading).Value
                cspercent = 1.0
              Catch ex As Exception
                CellValue = Today
                cspercent = 0.00
                Continue For
              End Try

              If CellValue.Month = 1 Then
                janpop = janpop + 1
              ElseIf CellValue.Month = 2 Then
                feb = feb + 1
              ElseIf CellValue.Month = 3 Then
                mar = mar + 1
              ElseIf CellValue.Month = 4 Then
                apr = apr + 1
              ElseIf CellValue.Month = 5 Then
                may = may + 1
              ElseIf CellValue.Month = 6 Then
                jun = jun + 1
              ElseIf CellValue.Month = 7 Then
                jul = jul + 1
              ElseIf CellValue.Month = 8 Then
                aug = aug + 1
              ElseIf CellValue.Month = 9 Then
                sep = sep + 1
              ElseIf CellValue.Month = 10 Then
                oct = oct + 1
              ElseIf CellValue.Month = 11 Then
                nov = nov + 1
              ElseIf CellValue.Month = 12 Then
                dec = dec + 1
              End If

              ShowSampleData += cspercent
              If DateDiff(DateInterval.Day, MinValue, CellValue) <= 0 Then
                MinValue = CellValue
              Else

              End If
              If DateDiff(DateInterval.Day, MaxValue, CellValue) >= 0 Then
                MaxValue = CellValue
              Else

              End If
            Next
          ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule9" Then
            ' Reads DataGridView9, the last tab with its own named branch.
            For i As Integer = 0 To DataGridView9.RowCount - 1
              Dim CellValue As DateTime
              Dim cspercent As Double
              Try
                CellValue = DataGridView9.Rows(i).Cells.Item(strHeading).Value
                cspercent = 1.0
              Catch ex As Exception
                CellValue = Today
                cspercent = 0.00
                Continue For
              End Try

              If CellValue.Month = 1 Then
                janpop = janpop + 1
              ElseIf CellValue.Month = 2 Then
                feb = feb + 1
              ElseIf CellValue.Month = 3 Then
                mar = mar + 1
              ElseIf CellValue.Month = 4 Then
                apr = apr + 1
              ElseIf CellValue.Month = 5 Then
                may = may + 1
              ElseIf CellValue.Month = 6 Then
                jun = jun + 1
              ElseIf CellValue.Month = 7 Then
                jul = jul + 1
              ElseIf CellValue.Month = 8 Then
                aug = aug + 1
              ElseIf CellValue.Month = 9 Then
                sep = sep + 1
              ElseIf CellValue.Month = 10 Then
                oct = oct + 1
              ElseIf CellValue.Month = 11 Then
                nov = nov + 1
              ElseIf CellValue.Month = 12 Then
                dec = dec + 1
              End If

              ShowSampleData += cspercent
              If DateDiff(DateInterval.Day, MinValue, CellValue) <= 0 Then
                MinValue = CellValue
              Else

              End If
              If DateDiff(DateInterval.Day, MaxValue, CellValue) >= 0 Then
                MaxValue = CellValue
              Else

              End If
            Next
          Else
            ' Any tab not named TabPage_Rule1 to TabPage_Rule9 reads DataGridView10 here.
            For i As Integer = 0 To DataGridView10.RowCount - 1
              Dim CellValue As DateTime
              Dim cspercent As Double
              Try
                CellValue = DataGridView10.Rows(i).Cells.Item(strHeading).Value
                cspercent = 1.0
              Catch ex As Exception
                CellValue = Today
                cspercent = 0.00
                Continue For
              End Try

              If CellValue.Month = 1 Then
                janpop = janpop + 1
              ElseIf CellValue.Month = 2 Then
                feb = feb + 1
              ElseIf CellValue.Month = 3 Then
                mar = mar + 1
              ElseIf CellValue.Month = 4 Then
                apr = apr + 1
              ElseIf CellValue.Month = 5 Then
                may = may + 1
              ElseIf CellValue.Month = 6 Then
                jun = jun + 1
              ElseIf CellValue.Month = 7 Then
                jul = jul + 1
              ElseIf CellValue.Month = 8 Then
                aug = aug + 1
              ElseIf CellValue.Month = 9 Then
                sep = sep + 1
              ElseIf CellValue.Month = 10 Then
                oct = oct + 1
              ElseIf CellValue.Month = 11 Then
                nov = nov + 1
              ElseIf CellValue.Month = 12 Then
                dec = dec + 1
              End If

              ShowSampleData += cspercent
              If DateDiff(DateInterval.Day, MinValue, CellValue) <= 0 Then
                MinValue = CellValue
              Else

              End If
              If DateDiff(DateInterval.Day, MaxValue, CellValue) >= 0 Then
                MaxValue = CellValue
              Else

              End If
            Next

          End If

          ' In a single-line If, both assignments after the colon belong to the If, so they run
          ' only when no date converted. Without them, range limits from failed seeds would reach
          ' the label.
          If ShowSampleData = 0 Then MinValue = Today : MaxValue = Today
          ' Dates show as two-digit day, full month name and year in the current culture, for
          ' example 05 March 2021. A month with no dates shows blank because #,# prints nothing
          ' for zero.
          lblStat.Text = "     Count: " & ShowSampleData.ToString("#,#") & "     Min: " & MinValue.ToString("dd MMMM yyyy") & "        Max: " & MaxValue.ToString("dd MMMM yyyy") & "    Populations in Jan: " & janpop.ToString("#,#") & "    Feb: " & feb.ToString("#,#") & "    March: " & mar.ToString("#,#") & "    April: " & apr.ToString("#,#") & "    May: " & may.ToString("#,#") & "    June: " & jun.ToString("#,#") & "    July: " & jul.ToString("#,#") & "    August: " & aug.ToString("#,#") & "    September: " & sep.ToString("#,#") & "    October: " & oct.ToString("#,#") & "    November: " & nov.ToString("#,#") & "    December: " & dec.ToString("#,#") & ""
          lblStat.Visible = True

        Catch ex As Exception

        End Try

      Case Else

        lblStat.Text = Nothing

        Try

          ' Double here, so the seeds convert as numbers. Numeric text parses, and anything else
          ' falls back to a limit of the Double range.
          Dim MaxValue As Double

          Try
            If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
              MaxValue = DataGridView1.Rows(0).Cells.Item(strHeading).Value
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
              MaxValue = DataGridView2.Rows(0).Cells.Item(strHeading).Value
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
              MaxValue = DataGridView3.Rows(0).Cells.Item(strHeading).Value
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
              MaxValue = DataGridView4.Rows(0).Cells.Item(strHeading).Value
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
              MaxValue = DataGridView5.Rows(0).Cells.Item(strHeading).Value
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule6" Then
              MaxValue = DataGridView6.Rows(0).Cells.Item(strHeading).Value
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule7" Then
              MaxValue = DataGridView7.Rows(0).Cells.Item(strHeading).Value
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule8" Then
              MaxValue = DataGridView8.Rows(0).Cells.Item(strHeading).Value
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule9" Then
              MaxValue = DataGridView9.Rows(0).Cells.Item(strHeading).Value
            Else
              MaxValue = DataGridView10.Rows(0).Cells.Item(strHeading).Value
            End If
          Catch exp As Exception
            ' A grid with no rows, or a first cell that does not convert, starts both extremes at
            ' the far ends of the Double range, which the first number read below replaces.
            MaxValue = Double.MinValue
          End Try


          Dim MinValue As Double
          Try
            If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
              MinValue = DataGridView1.Rows(0).Cells.Item(strHeading).Value
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
              MinValue = DataGridView2.Rows(0).Cells.Item(strHeading).Value
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
              MinValue = DataGridView3.Rows(0).Cells.Item(strHeading).Value
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
              MinValue = DataGridView4.Rows(0).Cells.Item(strHeading).Value
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
              MinValue = DataGridView5.Rows(0).Cells.Item(strHeading).Value
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule6" Then
              MinValue = DataGridView6.Rows(0).Cells.Item(strHeading).Value
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule7" Then
              MinValue = DataGridView7.Rows(0).Cells.Item(strHeading).Value
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule8" Then
              MinValue = DataGridView8.Rows(0).Cells.Item(strHeading).Value
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule9" Then
              MinValue = DataGridView9.Rows(0).Cells.Item(strHeading).Value
            Else
              MinValue = DataGridView10.Rows(0).Cells.Item(strHeading).Value
            End If
          Catch exp As Exception
            MinValue = Double.MaxValue
          End Try
          ' Like the date pass, only the loop for the selected grid runs, and all ten loops feed
          ' ShowSum, ShowSampleData and the two extremes.
          If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
            For i As Integer = 0 To DataGridView1.RowCount - 1
              Dim CellValue As Double
              Dim cspercent As Double
              Try
                ' Assigning the Object to a Double converts implicitly, so numeric text such as
                ' "12.5" is accepted under the current culture. DBNull or non-numeric text throws.
                ' The Catch then skips the row: no sum, count, maximum or minimum.
                CellValue = DataGridView1.Rows(i).Cells.Item(strHeading).Value
                cspercent = 1.0
              Catch ex As Exception
                CellValue = 0.00
                cspercent = 0.00
                Continue For
              End Try


              ' Sum and count move together, so the average below covers only converted rows.
              ' Cells 4, 6 and DBNull give a sum of 10 over a count of 2, an average of 5.
              ShowSum += CellValue
              ShowSampleData += cspercent
              ' A row that failed to read does not reach these tests.
              If MaxValue <= CellValue Then
                MaxValue = CellValue
              Else

              End If
              If MinValue >= CellValue Then
                MinValue = CellValue
              Else

              End If
            Next
          ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
            ' Reads DataGridView2. If strHeading is missing from this grid, every row is skipped,
            ' the count stays 0 and the average step below throws.
            For i As Integer = 0 To DataGridView2.RowCount - 1
              Dim CellValue As Double
              Dim cspercent As Double
              Try
                CellValue = DataGridView2.Rows(i).Cells.Item(strHeading).Value
                cspercent = 1.0
              Catch ex As Exception
                CellValue = 0.00
                cspercent = 0.00
                Continue For
              End Try


              ShowSum += CellValue
              ShowSampleData += cspercent
              If MaxValue <= CellValue Then
                MaxValue = CellValue
              Else

              End If
              If MinValue >= CellValue Then
                MinValue = CellValue
              Else

              End If
            Next
          ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
            ' Reads DataGridView3. Row 0 is read again here and counted in the sum, even though it
            ' also supplied the seeds.
            For i As Integer = 0 To DataGridView3.RowCount - 1
              Dim CellValue As Double
              Dim cspercent As Double
              Try
                CellValue = DataGridView3.Rows(i).Cells.Item(strHeading).Value
                cspercent = 1.0
              Catch ex As Exception
                CellValue = 0.00
                cspercent = 0.00
                Continue For
              End Try


              ShowSum += CellValue
              ShowSampleData += cspercent
              If MaxValue <= CellValue Then
                MaxValue = CellValue
              Else

              End If
              If MinValue >= CellValue Then
                MinValue = CellValue
              Else

              End If
            Next
          ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
            ' Reads DataGridView4. Its own RowCount bounds the loop.
            For i As Integer = 0 To DataGridView4.RowCount - 1
              Dim CellValue As Double
              Dim cspercent As Double
              Try
                CellValue = DataGridView4.Rows(i).Cells.Item(strHeading).Value
                cspercent = 1.0
              Catch ex As Exception
                CellValue = 0.00
                cspercent = 0.00
                Continue For
              End Try


              ShowSum += CellValue
              ShowSampleData += cspercent
              If MaxValue <= CellValue Then
                MaxValue = CellValue
              Else

              End If
              If MinValue >= CellValue Then
                MinValue = CellValue
              Else

              End If
            Next
          ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
            ' Reads DataGridView5. A seed that fell back to Double.MaxValue is replaced by the
            ' first converted value, since any finite value is at or below it.
            For i As Integer = 0 To DataGridView5.RowCount - 1
              Dim CellValue As Double
              Dim cspercent As Double
              Try
                CellValue = DataGridView5.Rows(i).Cells.Item(strHeading).Value
                cspercent = 1.0
              Catch ex As Exception
                CellValue = 0.00
                cspercent = 0.00
                Continue For
              End Try


              ShowSum += CellValue
              ShowSampleData += cspercent
              If MaxValue <= CellValue Then
                MaxValue = CellValue
              Else

              End If
              If MinValue >= CellValue Then
                MinValue = CellValue
              Else

              End If
            Next
          ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule6" Then
            ' Reads DataGridView6. Negative values add to the sum like any others, so a column
            ' holding 5 and -5 sums to 0 and prints blank under #,#.
            For i As Integer = 0 To DataGridView6.RowCount - 1
              Dim CellValue As Double
              Dim cspercent As Double
              Try
                CellValue = DataGridView6.Rows(i).Cells.Item(strHeading).Value
                cspercent = 1.0
              Catch ex As Exception
                CellValue = 0.00
                cspercent = 0.00
                Continue For
              End Try


              ShowSum += CellValue
              ShowSampleData += cspercent
              If MaxValue <= CellValue Then
                MaxValue = CellValue
              Else

              End If
              If MinValue >= CellValue Then
                MinValue = CellValue
              Else

              End If
            Next
          ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule7" Then
            ' Reads DataGridView7. Non-numeric text cells in this column are passed over rather
            ' than counted as zero.
            For i As Integer = 0 To DataGridView7.RowCount - 1
              Dim CellValue As Double
              Dim cspercent As Double
              Try
                CellValue = DataGridView7.Rows(i).Cells.Item(strHeading).Value
                cspercent = 1.0
              Catch ex As Exception
                CellValue = 0.00
                cspercent = 0.00
                Continue For
              End Try


              ShowSum += CellValue
              ShowSampleData += cspercent
              If MaxValue <= CellValue Then
                MaxValue = CellValue
              Else

              End If
              If MinValue >= CellValue Then
                MinValue = CellValue
              Else

              End If
            Next
          ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule8" Then
            ' Reads DataGridView8, adding to the same sum and count as every other branch.
            For i As Integer = 0 To DataGridView8.RowCount - 1
              Dim CellValue As Double
              Dim cspercent As Double
              Try
                CellValue = DataGridView8.Rows(i).Cells.Item(strHeading).Value
                cspercent = 1.0
              Catch ex As Exception
                CellValue = 0.00
                cspercent = 0.00
                Continue For
              End Try


              ShowSum += CellValue
              ShowSampleData += cspercent
              If MaxValue <= CellValue Then
                MaxValue = CellValue
              Else

              End If
              If MinValue >= CellValue Then
                MinValue = CellValue
              Else

              End If
            Next
          ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule9" Then
            ' Reads DataGridView9, the last tab with its own named branch.
            For i As Integer = 0 To DataGridView9.RowCount - 1
              Dim CellValue As Double
              Dim cspercent As Double
              Try
                CellValue = DataGridView9.Rows(i).Cells.Item(strHeading).Value
                cspercent = 1.0
              Catch ex As Exception
                CellValue = 0.00
                cspercent = 0.00
                Continue For
              End Try


              ShowSum += CellValue
              ShowSampleData += cspercent
              If MaxValue <= CellValue Then
                MaxValue = CellValue
              Else

              End If
              If MinValue >= CellValue Then
                MinValue = CellValue
              Else

              End If
            Next
          Else
            ' Any tab not named TabPage_Rule1 to TabPage_Rule9 reads DataGridView10 here.
            For i As Integer = 0 To DataGridView10.RowCount - 1
              Dim CellValue As Double
              Dim cspercent As Double
              Try
                CellValue = DataGridView10.Rows(i).Cells.Item(strHeading).Value
                cspercent = 1.0
              Catch ex As Exception
                CellValue = 0.00
                cspercent = 0.00
                Continue For
              End Try


              ShowSum += CellValue
              ShowSampleData += cspercent
              If MaxValue <= CellValue Then
                MaxValue = CellValue
              Else

              End If
              If MinValue >= CellValue Then
                MinValue = CellValue
              Else

              End If
            Next
          End If
          ' With a count of 0, the Double division gives NaN (0/0), which CDec cannot hold. It
          ' throws, and the outer Catch leaves the label blank when no cell converted. With a sum
          ' of 187.035 and a count of 3, the quotient is 62.345.
          ShowAvg = CDec(ShowSum / ShowSampleData)
          ' Math.Round on a Decimal rounds halves to even: 62.345 becomes 62.34 and 62.355 becomes
          ' 62.36. The "#,0.##" format in the label keeps these decimals, so 62.34 shows as
          ' "62.34".
          ShowAvg = Math.Round(CDec(ShowAvg), 2)

          ' String.Contains is case-sensitive and is not affected by Option Compare Text, so only
          ' a heading with exactly PercentageOf matches. Math.Round on this Double rounds halves
          ' to even, so 2.5 becomes 2 and 3.5 becomes 4 before formatting.
          If strHeading.Contains("PercentageOf") = True Then
            ShowSum = Math.Round(ShowSum)
          End If

          ' "#,#" shows no decimals and rounds to the nearest whole number. A maximum of 0.4
          ' appears as nothing and 1234.6 as "1,235". A zero sum, minimum or maximum prints
          ' blank; the average uses "#,0.##".
          lblStat.Text = "                             Count: " & ShowSampleData.ToString("#,#") & "             Sum: " & ShowSum.ToString("#,#") & "             Max: " & MaxValue.ToString("#,#") & "            Min: " & MinValue.ToString("#,#") & "            Avg: " & ShowAvg.ToString("#,0.##") & ""
          ' Reached only if every step above succeeded. After an exception the label keeps its
          ' cleared text and its earlier visibility.
          lblStat.Visible = True

        Catch ex As Exception

        End Try
    End Select

  End Sub


End Class

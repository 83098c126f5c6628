' Shows summary figures for one column of the grid on the selected tab in lblStat, and the form's
' Tag decides which kind of figures. Text-like tags get counts of empty and non-empty cells plus a
' text Max and Min. The three date tags get a count, the earliest and latest date, and a tally per
' calendar month; every other tag is treated as numeric and gets Count, Sum, Max, Min and Avg.
' Each branch picks one of DataGridView1 to DataGridView10 by the name of TabControl1's selected
' tab, seeds Max and Min from row 0, then walks the rows and folds each usable cell into running
' figures. A cell that cannot be read or converted is absorbed on its own; any other failure
' inside a branch leaves the label text cleared without raising.
Option Compare Text

Partial Public Class Frm_AgingAnalysisResult
  Inherits Form

  ''' <summary>
  ''' Takes no parameters. All input comes from form state: Tag for the kind of data, ColumnIndex
  ''' for the column, TabControl1's selected tab for which grid, and that grid's rows.
  ''' </summary>
  Public Sub ShowStatistics()
    Dim xSum As Double = 0
    ' In the text branch this holds the count of empty cells, not an average. Only the numeric
    ' branch stores an average here.
    Dim xAvg As Double = 0
    ' Counts cells that gave a usable value: non-empty text, a number that converts, or a date
    ' that converts. It is a Double so that both the Object xCount of the text branch and the
    ' Double xCount of the other branches can be added to it.
    Dim xCountNotNA As Double = 0
    ' This runs outside any Try, so a ColumnIndex outside DataGridView1's columns throws to the
    ' caller. The column is always named from DataGridView1 and then looked up by name in the
    ' selected grid. A grid without a column of that name fails every cell read, and the branches
    ' treat each such cell as empty or skip it.
    Dim strColName As String = Me.DataGridView1.Columns(Me.ColumnIndex).Name

#Region "For String Field"
    ' Option Compare Text makes these tag tests case-insensitive, so "s" or "system.string" also
    ' lands here. A tag that is neither listed here nor one of the three date tags falls to the
    ' numeric branch below.
    If Me.Tag = "S" OrElse Me.Tag = "System.String" OrElse Me.Tag = "System.Boolean" OrElse Me.Tag = "System.Byte" OrElse Me.Tag = "System.Char" Then
      ' The label is cleared before the Try. A failure anywhere below therefore leaves it blank
      ' instead of showing figures for an earlier column.
      Me.lblStat.Text = Nothing

      Try
        ' This seed is the raw row-0 value of the selected grid, or 0 when reading it throws (no
        ' rows, no such column). It reaches the label only when no row turns out non-empty: DBNull
        ' then prints as empty text and the failure case prints as 0.
        Dim xMax As Object = Nothing
        Try
          ' Tab names TabPage_Rule1 to TabPage_Rule10 map one to one onto DataGridView1 to
          ' DataGridView10. A tab with any other name assigns nothing, so xMax stays Nothing.
          If Me.TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
            xMax = Me.DataGridView1.Rows(0).Cells(strColName).Value
          ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
            xMax = Me.DataGridView2.Rows(0).Cells(strColName).Value
          ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
            xMax = Me.DataGridView3.Rows(0).Cells(strColName).Value
          ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
            xMax = Me.DataGridView4.Rows(0).Cells(strColName).Value
          ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
            xMax = Me.DataGridView5.Rows(0).Cells(strColName).Value
          ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule6" Then
            xMax = Me.DataGridView6.Rows(0).Cells(strColName).Value
          ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule7" Then
            xMax = Me.DataGridView7.Rows(0).Cells(strColName).Value
          ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule8" Then
            xMax = Me.DataGridView8.Rows(0).Cells(strColName).Value
          ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule9" Then
            xMax = Me.DataGridView9.Rows(0).Cells(strColName).Value
          ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule10" Then
            xMax = Me.DataGridView10.Rows(0).Cells(strColName).Value
          End If
        Catch
          xMax = 0
        End Try

        ' The Min seed mirrors the Max seed and is read from the same row-0 cell.
        Dim xMin As Object = Nothing
        Try
          If Me.TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
            xMin = Me.DataGridView1.Rows(0).Cells(strColName).Value
          ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
            xMin = Me.DataGridView2.Rows(0).Cells(strColName).Value
          ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
            xMin = Me.DataGridView3.Rows(0).Cells(strColName).Value
          ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
            xMin = Me.DataGridView4.Rows(0).Cells(strColName).Value
          ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
            xMin = Me.DataGridView5.Rows(0).Cells(strColName).Value
          ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule6" Then
            xMin = Me.DataGridView6.Rows(0).Cells(strColName).Value
          ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule7" Then
            xMin = Me.DataGridView7.Rows(0).Cells(strColName).Value
          ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule8" Then
            xMin = Me.DataGridView8.Rows(0).Cells(strColName).Value
          ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule9" Then
            xMin = Me.DataGridView9.Rows(0).Cells(strColName).Value
          ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule10" Then
            xMin = Me.DataGridView10.Rows(0).Cells(strColName).Value
          End If
        Catch
          xMin = 0
        End Try

        ' The upper bound comes from SelectedGridRowCount applied to the tab control, but the
        ' empty count below uses the grid's Rows.Count. Any row past this bound is therefore
        ' counted as empty. A result of 0 gives a bound of -1, and the body never runs.
        For n = 0 To CInt(SelectedGridRowCount(Me.TabControl1) - 1)
          ' xCount is an Object, so adding it to xCountNotNA and testing it against 1 are
          ' late-bound operations.
          Dim xValue As Object = Nothing
          Dim xCount As Object = Nothing
          Try
            If Me.TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
              ' Rows(n) throws for an n beyond the grid's rows, and the Catch counts that as an
              ' empty cell. A bound larger than the grid therefore still lets the loop finish.
              xValue = Me.DataGridView1.Rows(n).Cells(strColName).Value
            ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
              xValue = Me.DataGridView2.Rows(n).Cells(strColName).Value
            ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
              xValue = Me.DataGridView3.Rows(n).Cells(strColName).Value
            ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
              xValue = Me.DataGridView4.Rows(n).Cells(strColName).Value
            ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
              xValue = Me.DataGridView5.Rows(n).Cells(strColName).Value
            ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule6" Then
              xValue = Me.DataGridView6.Rows(n).Cells(strColName).Value
            ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule7" Then
              xValue = Me.DataGridView7.Rows(n).Cells(strColName).Value
            ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule8" Then
              xValue = Me.DataGridView8.Rows(n).Cells(strColName).Value
            ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule9" Then
              xValue = Me.DataGridView9.Rows(n).Cells(strColName).Value
            ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule10" Then
              xValue = Me.DataGridView10.Rows(n).Cells(strColName).Value
            End If

            ' Comparing a String with Nothing using = treats Nothing as "", so this is true for
            ' empty text and for DBNull, whose ToString is "". A Value of Nothing makes ToString
            ' throw instead, and the Catch also counts it as empty.
            If xValue.ToString = Nothing Then
              xCount = 0
            Else
              ' Any text that is not empty counts here. A Boolean False cell counts because its
              ' text is "False", and so does a cell holding "0".
              xCount = 1
            End If
          Catch ex As Exception
            ' Any failure while reading the cell counts it as empty and does not stop the loop.
            ' This includes an unmatched tab name, which leaves xValue as Nothing.
            xValue = 0
            xCount = 0
          End Try

          ' The count is raised before the Max/Min test below, so xCountNotNA = 1 there marks the
          ' first non-empty cell.
          xCountNotNA += xCount

          If xCount = 1 Then
            ' These are text comparisons, case-insensitive under Option Compare Text, so digits
            ' sort as characters: "10" ranks below "9", and "abc" ties with "ABC". On a tie the
            ' later value replaces the one held. The first non-empty value replaces the seeds.
            If xCountNotNA = 1 OrElse xMax.ToString <= xValue.ToString Then xMax = xValue.ToString
            If xCountNotNA = 1 OrElse xMin.ToString >= xValue.ToString Then xMin = xValue.ToString
          End If
        Next

        ' Empty count = the grid's total rows minus the non-empty cells found. For example, 10
        ' rows with 7 non-empty cells give 3. The subtraction turns xCountNotNA.ToString back into
        ' a number, so the result matches subtracting the Double directly.
        If Me.TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
          xAvg = Me.DataGridView1.Rows.Count - xCountNotNA.ToString
        ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
          xAvg = Me.DataGridView2.Rows.Count - xCountNotNA.ToString
        ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
          xAvg = Me.DataGridView3.Rows.Count - xCountNotNA.ToString
        ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
          xAvg = Me.DataGridView4.Rows.Count - xCountNotNA.ToString
        ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
          xAvg = Me.DataGridView5.Rows.Count - xCountNotNA.ToString
        ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule6" Then
          xAvg = Me.DataGridView6.Rows.Count - xCountNotNA.ToString
        ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule7" Then
          xAvg = Me.DataGridView7.Rows.Count - xCountNotNA.ToString
        ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule8" Then
          xAvg = Me.DataGridView8.Rows.Count - xCountNotNA.ToString
        ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule9" Then
          xAvg = Me.DataGridView9.Rows.Count - xCountNotNA.ToString
        ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule10" Then
          xAvg = Me.DataGridView10.Rows.Count - xCountNotNA.ToString
        End If

        ' When every cell is empty, the non-null count prints as blank text rather than 0. A seed
        ' of Nothing that survived to this point throws on ToString, and the Catch then leaves the
        ' label blank.
        Me.lblStat.Text = "Count Of Null Values:   " & xAvg.ToString("#,#") &
          "                             Count of Non-Null Values:   " & xCountNotNA.ToString("#,#") &
          "                          Maximum Value:  " & xMax.ToString() & "            " &
          "Minimum Value:     " & xMin.ToString() & ""

        ' The label is shown only after its text is built. An exception before this skips it, and
        ' the label keeps whatever visibility it had.
        Me.lblStat.Visible = True
      Catch
      End Try
#End Region

    ElseIf Me.Tag = "N" OrElse Me.Tag = "c" OrElse Me.Tag = "System.Decimal" OrElse Me.Tag = "System.Double" OrElse
      Me.Tag = "System.Int16" OrElse Me.Tag = "System.Int32" OrElse Me.Tag = "System.Int64" OrElse Me.Tag = "System.SByte" OrElse
      Me.Tag = "System.Single" OrElse Me.Tag = "System.UInt16" OrElse Me.Tag = "System.UInt32" OrElse Me.Tag = "System.UInt64" OrElse
      Not (Me.Tag = "D" OrElse Me.Tag = "System.DateTime" OrElse Me.Tag = "System.TimeSpan") Then

#Region "Numeric Field"
      ' This branch is reached for the listed numeric tags and, through the final Not(...), for
      ' every tag that is neither text-like nor "D", "System.DateTime" or "System.TimeSpan". An
      ' unlisted type name is therefore handled as numbers, and its cells that fail CDbl are
      ' skipped.
      Me.lblStat.Text = Nothing

      Try
        ' Seeded from the first row. CDbl throws for DBNull, for text that does not parse, and
        ' when the grid has no rows; the first number read below then replaces the seed.
        Dim xMax As Double
        ' The loop below also starts at row 0, so a seed read from row 0 is one of the values
        ' compared again. As a result, the Max and Min shown are always values present in the
        ' column.
        Try
          If Me.TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
            xMax = CDbl(Me.DataGridView1.Rows(0).Cells(strColName).Value)
          ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
            xMax = CDbl(Me.DataGridView2.Rows(0).Cells(strColName).Value)
          ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
            xMax = CDbl(Me.DataGridView3.Rows(0).Cells(strColName).Value)
          ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
            xMax = CDbl(Me.DataGridView4.Rows(0).Cells(strColName).Value)
          ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
            xMax = CDbl(Me.DataGridView5.Rows(0).Cells(strColName).Value)
          ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule6" Then
            xMax = CDbl(Me.DataGridView6.Rows(0).Cells(strColName).Value)
          ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule7" Then
            xMax = CDbl(Me.DataGridView7.Rows(0).Cells(strColName).Value)
          ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule8" Then
            xMax = CDbl(Me.DataGridView8.Rows(0).Cells(strColName).Value)
          ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule9" Then
            xMax = CDbl(Me.DataGridView9.Rows(0).Cells(strColName).Value)
          ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule10" Then
            xMax = CDbl(Me.DataGridView10.Rows(0).Cells(strColName).Value)
          End If
        Catch
          xMax = Double.MinValue
        End Try

        ' With a row 0 that converts, xMin and xMax start equal.
        Dim xMin As Double
        Try
          If Me.TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
            xMin = CDbl(Me.DataGridView1.Rows(0).Cells(strColName).Value)
          ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
            xMin = CDbl(Me.DataGridView2.Rows(0).Cells(strColName).Value)
          ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
            xMin = CDbl(Me.DataGridView3.Rows(0).Cells(strColName).Value)
          ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
            xMin = CDbl(Me.DataGridView4.Rows(0).Cells(strColName).Value)
          ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
            xMin = CDbl(Me.DataGridView5.Rows(0).Cells(strColName).Value)
          ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule6" Then
            xMin = CDbl(Me.DataGridView6.Rows(0).Cells(strColName).Value)
          ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule7" Then
            xMin = CDbl(Me.DataGridView7.Rows(0).Cells(strColName).Value)
          ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule8" Then
            xMin = CDbl(Me.DataGridView8.Rows(0).Cells(strColName).Value)
          ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule9" Then
            xMin = CDbl(Me.DataGridView9.Rows(0).Cells(strColName).Value)
          ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule10" Then
            xMin = CDbl(Me.DataGridView10.Rows(0).Cells(strColName).Value)
          End If
        Catch
          xMin = Double.MaxValue
        End Try

        ' Each tab has its own copy of the same loop over that grid's own RowCount, not over
        ' SelectedGridRowCount as in the text branch. A change to the loop body has to be made in
        ' all ten copies.
        If Me.TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
          For n = 0 To CInt(Me.DataGridView1.RowCount - 1)
            Dim xValue As Double
            Dim xCount As Double
            Try
              ' CDbl accepts numeric cells and numeric text, which it parses with the current
              ' culture. DBNull, empty text and non-numeric text throw and are skipped. A Value of
              ' Nothing converts to 0, so it is counted and can become the Min.
              xValue = CDbl(Me.DataGridView1.Rows(n).Cells(strColName).Value)
              xCount = 1
            Catch ex As Exception
              ' A cell that fails conversion is skipped: it adds nothing to Count, Sum, Max or Min.
              xValue = 0.0
              xCount = 0.0
              Continue For
            End Try

            ' Sum and Count grow together only for converted cells, so the Avg below covers those
            ' cells alone. For example, the values 4, DBNull and 6 give Count 2, Sum 10 and Avg 5.
            xSum += xValue
            xCountNotNA += xCount

            ' A tie replaces the held value, which changes nothing for numbers. The comparison is
            ' on Doubles, so 10 ranks above 9 here, unlike in the text branch.
            If xMax <= xValue Then xMax = xValue
            If xMin >= xValue Then xMin = xValue
          Next
        ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
          ' This loop keeps the same rules as the DataGridView1 loop: cells that do not convert
          ' are skipped and add to neither Sum nor Count.
          For n = 0 To CInt(Me.DataGridView2.RowCount - 1)
            Dim xValue As Double
            Dim xCount As Double
            Try
              xValue = CDbl(Me.DataGridView2.Rows(n).Cells(strColName).Value)
              xCount = 1
            Catch ex As Exception
              xValue = 0.0
              xCount = 0.0
              Continue For
            End Try

            xSum += xValue
            xCountNotNA += xCount

            If xMax <= xValue Then xMax = xValue
            If xMin >= xValue Then xMin = xValue
          Next
        ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
          For n = 0 To CInt(Me.DataGridView3.RowCount - 1)
            Dim xValue As Double
            Dim xCount As Double
            Try
              xValue = CDbl(Me.DataGridView3.Rows(n).Cells(strColName).Value)
              xCount = 1
            Catch ex As Exception
              xValue = 0.0
              xCount = 0.0
              Continue For
            End Try

            xSum += xValue
            xCountNotNA += xCount

            If xMax <= xValue Then xMax = xValue
            If xMin >= xValue Then xMin = xValue
          Next
        ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
          For n = 0 To CInt(Me.DataGridView4.RowCount - 1)
            Dim xValue As Double
            Dim xCount As Double
            Try
              xValue = CDbl(Me.DataGridView4.Rows(n).Cells(strColName).Value)
              xCount = 1
            Catch ex As Exception
              xValue = 0.0
              xCount = 0.0
              Continue For
            End Try

            xSum += xValue
            xCountNotNA += xCount

            If xMax <= xValue Then xMax = xValue
            If xMin >= xValue Then xMin = xValue
          Next
        ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
          For n = 0 To CInt(Me.DataGridView5.RowCount - 1)
            Dim xValue As Double
            Dim xCount As Double
            Try
              xValue = CDbl(Me.DataGridView5.Rows(n).Cells(strColName).Value)
              xCount = 1
            Catch ex As Exception
              xValue = 0.0
              xCount = 0.0
              Continue For
            End Try

            xSum += xValue
            xCountNotNA += xCount

            If xMax <= xValue Then xMax = xValue
            If xMin >= xValue Then xMin = xValue
          Next
        ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule6" Then
          For n = 0 To CInt(Me.DataGridView6.RowCount - 1)
            Dim xValue As Double
            Dim xCount As Double
            Try
              xValue = CDbl(Me.DataGridView6.Rows(n).Cells(strColName).Value)
              xCount = 1
            Catch ex As Exception
              xValue = 0.0
              xCount = 0.0
              Continue For
            End Try

            xSum += xValue
            xCountNotNA += xCount

            If xMax <= xValue Then xMax = xValue
            If xMin >= xValue Then xMin = xValue
          Next
        ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule7" Then
          For n = 0 To CInt(Me.DataGridView7.RowCount - 1)
            Dim xValue As Double
            Dim xCount As Double
            Try
              xValue = CDbl(Me.DataGridView7.Rows(n).Cells(strColName).Value)
              xCount = 1
            Catch ex As Exception
              xValue = 0.0
              xCount = 0.0
              Continue For
            End Try

            xSum += xValue
            xCountNotNA += xCount

            If xMax <= xValue Then xMax = xValue
            If xMin >= xValue Then xMin = xValue
          Next
        ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule8" Then
          For n = 0 To CInt(Me.DataGridView8.RowCount - 1)
            Dim xValue As Double
            Dim xCount As Double
            Try
              xValue = CDbl(Me.DataGridView8.Rows(n).Cells(strColName).Value)
              xCount = 1
            Catch ex As Exception
              xValue = 0.0
              xCount = 0.0
              Continue For
            End Try

            xSum += xValue
            xCountNotNA += xCount

            If xMax <= xValue Then xMax = xValue
            If xMin >= xValue Then xMin = xValue
          Next
        ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule9" Then
          For n = 0 To CInt(Me.DataGridView9.RowCount - 1)
            Dim xValue As Double
            Dim xCount As Double
            Try
              xValue = CDbl(Me.DataGridView9.Rows(n).Cells(strColName).Value)
              xCount = 1
            Catch ex As Exception
              xValue = 0.0
              xCount = 0.0
              Continue For
            End Try

            xSum += xValue
            xCountNotNA += xCount

            If xMax <= xValue Then xMax = xValue
            If xMin >= xValue Then xMin = xValue
          Next
        ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule10" Then
          ' This is the last copy of the loop and keeps the same rules. No else branch follows, so
          ' a tab with an unmatched name leaves Count at 0, and the average step then throws.
          For n = 0 To CInt(Me.DataGridView10.RowCount - 1)
            Dim xValue As Double
            Dim xCount As Double
            Try
              xValue = CDbl(Me.DataGridView10.Rows(n).Cells(strColName).Value)
              xCount = 1
            Catch ex As Exception
              xValue = 0.0
              xCount = 0.0
              Continue For
            End Try

            xSum += xValue
            xCountNotNA += xCount

            If xMax <= xValue Then xMax = xValue
            If xMin >= xValue Then xMin = xValue
          Next
        End If

        ' When no cell converted, xCountNotNA is 0 and 0/0 gives NaN. CDec throws an
        ' OverflowException on NaN, and the Catch below leaves the label blank. CDec also throws
        ' when the average lies beyond Decimal's range.
        xAvg = CDec(xSum / xCountNotNA)
        ' The average is rounded as a Decimal to 2 places, using Math.Round's default
        ' round-half-to-even, and then stored back in the Double. For example, 10/3 gives 3.33,
        ' and 2.125 gives 2.12, not 2.13.
        xAvg = Math.Round(CDec(xAvg), 2)

        ' String.Contains is an ordinal, case-sensitive test that Option Compare Text does not
        ' affect, so "percentageof" would not match. Math.Round rounds half to even, so a sum of
        ' 12.5 becomes 12 and 13.5 becomes 14 before formatting.
        If strColName.Contains("PercentageOf") Then
          xSum = Math.Round(xSum)
        End If

        ' "#,#" shows no decimals and rounds, and a zero shows as an empty string; the Avg uses
        ' "#,0.##", so an Avg of 62.57 shows as "62.57". -1234 shows as "-1,234".
        Me.lblStat.Text = "                             Count: " & xCountNotNA.ToString("#,#") & "             Sum: " & xSum.ToString("#,#") &
               "             Max: " & xMax.ToString("#,#") &
               "            Min: " & xMin.ToString("#,#") & "            Avg: " & xAvg.ToString("#,0.##")

        ' Like the text branch, the numeric branch makes the label visible only after the text is
        ' built, so a failure above leaves its visibility as it was.
        Me.lblStat.Visible = True
      Catch
      End Try
#End Region
    Else

#Region "Date Field"
      ' There are twelve month tallies, and each is raised only by a cell that converts to a date.
      ' In the label a month with no dates shows as blank text rather than 0.
      Dim xJanCount As Integer = 0
      Dim xFebCount As Integer = 0
      Dim xMarCount As Integer = 0
      Dim xAprCount As Integer = 0
      Dim xMayCount As Integer = 0
      Dim xJunCount As Integer = 0
      Dim xJulCount As Integer = 0
      Dim xAugCount As Integer = 0
      Dim xSepCount As Integer = 0
      Dim xOctCount As Integer = 0
      Dim xNovCount As Integer = 0
      Dim xDecCount As Integer = 0

      ' Only "D", "System.DateTime" and "System.TimeSpan" reach this branch, in any letter case,
      ' because the two branches above take every other tag.
      Me.lblStat.Text = Nothing

      Try
        Dim xMin As Date
        Try
          If Me.TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
            ' Assigning a String to a Date converts it with the current culture's date rules. A
            ' DBNull cell gives "", which cannot convert, and an empty grid makes Rows(0) throw;
            ' both cases leave the seed to the first date read below.
            xMin = Me.DataGridView1.Rows(0).Cells(strColName).Value.ToString
          ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
            xMin = Me.DataGridView2.Rows(0).Cells(strColName).Value.ToString
          ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
            xMin = Me.DataGridView3.Rows(0).Cells(strColName).Value.ToString
          ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
            xMin = Me.DataGridView4.Rows(0).Cells(strColName).Value.ToString
          ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
            xMin = Me.DataGridView5.Rows(0).Cells(strColName).Value.ToString
          ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule6" Then
            xMin = Me.DataGridView6.Rows(0).Cells(strColName).Value.ToString
          ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule7" Then
            xMin = Me.DataGridView7.Rows(0).Cells(strColName).Value.ToString
          ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule8" Then
            xMin = Me.DataGridView8.Rows(0).Cells(strColName).Value.ToString
          ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule9" Then
            xMin = Me.DataGridView9.Rows(0).Cells(strColName).Value.ToString
          ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule10" Then
            xMin = Me.DataGridView10.Rows(0).Cells(strColName).Value.ToString
          End If
        Catch
          ' Date.MaxValue is later than any real date, so the first date that converts replaces it
          ' in the DateDiff test below.
          xMin = Date.MaxValue
        End Try

        Dim xMax As Date
        Try
          If Me.TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
            ' Text that is not a date, DBNull, and an empty grid leave the seed to the first date
            ' read below.
            xMax = CDate(Me.DataGridView1.Rows(0).Cells(strColName).Value)
          ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
            xMax = CDate(Me.DataGridView2.Rows(0).Cells(strColName).Value)
          ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
            xMax = CDate(Me.DataGridView3.Rows(0).Cells(strColName).Value)
          ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
            xMax = CDate(Me.DataGridView4.Rows(0).Cells(strColName).Value)
          ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
            xMax = CDate(Me.DataGridView5.Rows(0).Cells(strColName).Value)
          ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule6" Then
            xMax = CDate(Me.DataGridView6.Rows(0).Cells(strColName).Value)
          ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule7" Then
            xMax = CDate(Me.DataGridView7.Rows(0).Cells(strColName).Value)
          ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule8" Then
            xMax = CDate(Me.DataGridView8.Rows(0).Cells(strColName).Value)
          ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule9" Then
            xMax = CDate(Me.DataGridView9.Rows(0).Cells(strColName).Value)
          ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule10" Then
            xMax = CDate(Me.DataGridView10.Rows(0).Cells(strColName).Value)
          End If
        Catch
          'Some times it happens the values available on column is not date
          xMax = Date.MinValue
        End Try

        If Me.TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
          ' The bound is this grid's own RowCount, as in the numeric branch. A grid with no rows
          ' runs no iterations, and the count stays 0.
          For n = 0 To Me.DataGridView1.RowCount - 1
            Dim xValue As Date
            Dim xCount As Double
            Try
              ' CDate takes Date cells as they are and parses text with the current culture.
              ' DBNull, empty text and non-date text throw, and the row is skipped. A Value of
              ' Nothing converts to Date's default value, day 1 of month 1, so it is counted and
              ' tallied under January.
              xValue = CDate(Me.DataGridView1.Rows(n).Cells(strColName).Value)
              xCount = 1
            Catch ex As Exception
              xValue = Today
              xCount = 0.0
              Continue For
            End Try

            ' The month number of the date picks the tally, so any culture fills them.
            If xValue.Month = 1 Then
              xJanCount += 1
            ElseIf xValue.Month = 2 Then
              xFebCount += 1
            ElseIf xValue.Month = 3 Then
              xMarCount += 1
            ElseIf xValue.Month = 4 Then
              xAprCount += 1
            ElseIf xValue.Month = 5 Then
              xMayCount += 1
            ElseIf xValue.Month = 6 Then
              xJunCount += 1
            ElseIf xValue.Month = 7 Then
              xJulCount += 1
            ElseIf xValue.Month = 8 Then
              xAugCount += 1
            ElseIf xValue.Month = 9 Then
              xSepCount += 1
            ElseIf xValue.Month = 10 Then
              xOctCount += 1
            ElseIf xValue.Month = 11 Then
              xNovCount += 1
            ElseIf xValue.Month = 12 Then
              xDecCount += 1
            End If

            ' The count is raised only after a successful conversion, so the twelve tallies always
            ' add up to this count.
            xCountNotNA += xCount

            ' DateDiff with DateInterval.Day returns whole days from the held value to the new
            ' one. A held Min of 10 March and a row on 7 March give -3, and the row becomes the
            ' Min. A result of 0 counts as a tie and replaces the held value.
            If DateDiff(DateInterval.Day, xMin, xValue) <= 0 Then xMin = xValue
            If DateDiff(DateInterval.Day, xMax, xValue) >= 0 Then xMax = xValue
          Next
        ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
          ' This copy keeps the DataGridView1 rules: failed conversions are skipped, the month
          ' number picks the tally, and ties replace the held Min or Max.
          For n = 0 To Me.DataGridView2.RowCount - 1
            Dim xValue As Date
            Dim xCount As Double
            Try
              xValue = CDate(Me.DataGridView2.Rows(n).Cells(strColName).Value)
              xCount = 1
            Catch ex As Exception
              xValue = Today
              xCount = 0.0
              Continue For
            End Try

            If xValue.Month = 1 Then
              xJanCount += 1
            ElseIf xValue.Month = 2 Then
              xFebCount += 1
            ElseIf xValue.Month = 3 Then
              xMarCount += 1
            ElseIf xValue.Month = 4 Then
              xAprCount += 1
            ElseIf xValue.Month = 5 Then
              xMayCount += 1
            ElseIf xValue.Month = 6 Then
              xJunCount += 1
            ElseIf xValue.Month = 7 Then
              xJulCount += 1
            ElseIf xValue.Month = 8 Then
              xAugCount += 1
            ElseIf xValue.Month = 9 Then
              xSepCount += 1
            ElseIf xValue.Month = 10 Then
              xOctCount += 1
            ElseIf xValue.Month = 11 Then
              xNovCount += 1
            ElseIf xValue.Month = 12 Then
              xDecCount += 1
            End If

            xCountNotNA += xCount

            If DateDiff(DateInterval.Day, xMin, xValue) <= 0 Then xMin = xValue
            If DateDiff(DateInterval.Day, xMax, xValue) >= 0 Then xMax = xValue
          Next
        ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
          For n = 0 To Me.DataGridView3.RowCount - 1
            Dim xValue As Date
            Dim xCount As Double
            Try
              xValue = CDate(Me.DataGridView3.Rows(n).Cells(strColName).Value)
              xCount = 1
            Catch ex As Exception
              xValue = Today
              xCount = 0.0
              Continue For
            End Try

            If xValue.Month = 1 Then
              xJanCount += 1
            ElseIf xValue.Month = 2 Then
              xFebCount += 1
            ElseIf xValue.Month = 3 Then
              xMarCount += 1
            ElseIf xValue.Month = 4 Then
              xAprCount += 1
            ElseIf xValue.Month = 5 Then
              xMayCount += 1
            ElseIf xValue.Month = 6 Then
              xJunCount += 1
            ElseIf xValue.Month = 7 Then
              xJulCount += 1
            ElseIf xValue.Month = 8 Then
              xAugCount += 1
            ElseIf xValue.Month = 9 Then
              xSepCount += 1
            ElseIf xValue.Month = 10 Then
              xOctCount += 1
            ElseIf xValue.Month = 11 Then
              xNovCount += 1
            ElseIf xValue.Month = 12 Then
              xDecCount += 1
            End If

            xCountNotNA += xCount

            If DateDiff(DateInterval.Day, xMin, xValue) <= 0 Then xMin = xValue
            If DateDiff(DateInterval.Day, xMax, xValue) >= 0 Then xMax = xValue
          Next
        ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
          For n = 0 To Me.DataGridView4.RowCount - 1
            Dim xValue As Date
            Dim xCount As Double
            Try
              xValue = CDate(Me.DataGridView4.Rows(n).Cells(strColName).Value)
              xCount = 1
            Catch ex As Exception
              xValue = Today
              xCount = 0.0
              Continue For
            End Try

            If xValue.Month = 1 Then
              xJanCount += 1
            ElseIf xValue.Month = 2 Then
              xFebCount += 1
            ElseIf xValue.Month = 3 Then
              xMarCount += 1
            ElseIf xValue.Month = 4 Then
              xAprCount += 1
            ElseIf xValue.Month = 5 Then
              xMayCount += 1
            ElseIf xValue.Month = 6 Then
              xJunCount += 1
            ElseIf xValue.Month = 7 Then
              xJulCount += 1
            ElseIf xValue.Month = 8 Then
              xAugCount += 1
            ElseIf xValue.Month = 9 Then
              xSepCount += 1
            ElseIf xValue.Month = 10 Then
              xOctCount += 1
            ElseIf xValue.Month = 11 Then
              xNovCount += 1
            ElseIf xValue.Month = 12 Then
              xDecCount += 1
            End If

            xCountNotNA += xCount

            If DateDiff(DateInterval.Day, xMin, xValue) <= 0 Then xMin = xValue
            If DateDiff(DateInterval.Day, xMax, xValue) >= 0 Then xMax = xValue
          Next

        ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
          For n = 0 To Me.DataGridView5.RowCount - 1
            Dim xValue As Date
            Dim xCount As Double
            Try
              xValue = CDate(Me.DataGridView5.Rows(n).Cells(strColName).Value)
              xCount = 1
            Catch ex As Exception
              xValue = Today
              xCount = 0.0
              Continue For
            End Try

            If xValue.Month = 1 Then
              xJanCount += 1
            ElseIf xValue.Month = 2 Then
              xFebCount += 1
            ElseIf xValue.Month = 3 Then
              xMarCount += 1
            ElseIf xValue.Month = 4 Then
              xAprCount += 1
            ElseIf xValue.Month = 5 Then
              xMayCount += 1
            ElseIf xValue.Month = 6 Then
              xJunCount += 1
            ElseIf xValue.Month = 7 Then
              xJulCount += 1
            ElseIf xValue.Month = 8 Then
              xAugCount += 1
            ElseIf xValue.Month = 9 Then
              xSepCount += 1
            ElseIf xValue.Month = 10 Then
              xOctCount += 1
            ElseIf xValue.Month = 11 Then
              xNovCount += 1
            ElseIf xValue.Month = 12 Then
              xDecCount += 1
            End If

            xCountNotNA += xCount

            If DateDiff(DateInterval.Day, xMin, xValue) <= 0 Then xMin = xValue
            If DateDiff(DateInterval.Day, xMax, xValue) >= 0 Then xMax = xValue
          Next
        ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule6" Then
          For n = 0 To Me.DataGridView6.RowCount - 1
            Dim xValue As Date
            Dim xCount As Double
            Try
              xValue = CDate(Me.DataGridView6.Rows(n).Cells(strColName).Value)
              xCount = 1
            Catch ex As Exception
              xValue = Today
              xCount = 0.0
              Continue For
            End Try

            If xValue.Month = 1 Then
              xJanCount += 1
            ElseIf xValue.Month = 2 Then
              xFebCount += 1
            ElseIf xValue.Month = 3 Then
              xMarCount += 1
            ElseIf xValue.Month = 4 Then
              xAprCount += 1
            ElseIf xValue.Month = 5 Then
              xMayCount += 1
            ElseIf xValue.Month = 6 Then
              xJunCount += 1
            ElseIf xValue.Month = 7 Then
              xJulCount += 1
            ElseIf xValue.Month = 8 Then
              xAugCount += 1
            ElseIf xValue.Month = 9 Then
              xSepCount += 1
            ElseIf xValue.Month = 10 Then
              xOctCount += 1
            ElseIf xValue.Month = 11 Then
              xNovCount += 1
            ElseIf xValue.Month = 12 Then
              xDecCount += 1
            End If

            xCountNotNA += xCount

            If DateDiff(DateInterval.Day, xMin, xValue) <= 0 Then xMin = xValue
            If DateDiff(DateInterval.Day, xMax, xValue) >= 0 Then xMax = xValue
          Next
        ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule7" Then
          For n = 0 To Me.DataGridView7.RowCount - 1
            Dim xValue As Date
            Dim xCount As Double
            Try
              xValue = CDate(Me.DataGridView7.Rows(n).Cells(strColName).Value)
              xCount = 1
            Catch ex As Exception
              xValue = Today
              xCount = 0.0
              Continue For
            End Try

            If xValue.Month = 1 Then
              xJanCount += 1
            ElseIf xValue.Month = 2 Then
              xFebCount += 1
            ElseIf xValue.Month = 3 Then
              xMarCount += 1
            ElseIf xValue.Month = 4 Then
              xAprCount += 1
            ElseIf xValue.Month = 5 Then
              xMayCount += 1
            ElseIf xValue.Month = 6 Then
              xJunCount += 1
            ElseIf xValue.Month = 7 Then
              xJulCount += 1
            ElseIf xValue.Month = 8 Then
              xAugCount += 1
            ElseIf xValue.Month = 9 Then
              xSepCount += 1
            ElseIf xValue.Month = 10 Then
              xOctCount += 1
            ElseIf xValue.Month = 11 Then
              xNovCount += 1
            ElseIf xValue.Month = 12 Then
              xDecCount += 1
            End If

            xCountNotNA += xCount

            If DateDiff(DateInterval.Day, xMin, xValue) <= 0 Then xMin = xValue
            If DateDiff(DateInterval.Day, xMax, xValue) >= 0 Then xMax = xValue
          Next
        ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule8" Then
          For n = 0 To Me.DataGridView8.RowCount - 1
            Dim xValue As Date
            Dim xCount As Double
            Try
              xValue = CDate(Me.DataGridView8.Rows(n).Cells(strColName).Value)
              xCount = 1
            Catch ex As Exception
              xValue = Today
              xCount = 0.0
              Continue For
            End Try

            If xValue.Month = 1 Then
              xJanCount += 1
            ElseIf xValue.Month = 2 Then
              xFebCount += 1
            ElseIf xValue.Month = 3 Then
              xMarCount += 1
            ElseIf xValue.Month = 4 Then
              xAprCount += 1
            ElseIf xValue.Month = 5 Then
              xMayCount += 1
            ElseIf xValue.Month = 6 Then
              xJunCount += 1
            ElseIf xValue.Month = 7 Then
              xJulCount += 1
            ElseIf xValue.Month = 8 Then
              xAugCount += 1
            ElseIf xValue.Month = 9 Then
              xSepCount += 1
            ElseIf xValue.Month = 10 Then
              xOctCount += 1
            ElseIf xValue.Month = 11 Then
              xNovCount += 1
            ElseIf xValue.Month = 12 Then
              xDecCount += 1
            End If

            xCountNotNA += xCount

            If DateDiff(DateInterval.Day, xMin, xValue) <= 0 Then xMin = xValue
            If DateDiff(DateInterval.Day, xMax, xValue) >= 0 Then xMax = xValue
          Next
        ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule9" Then
          For n = 0 To Me.DataGridView9.RowCount - 1
            Dim xValue As Date
            Dim xCount As Double
            Try
              xValue = CDate(Me.DataGridView9.Rows(n).Cells(strColName).Value)
              xCount = 1
            Catch ex As Exception
              xValue = Today
              xCount = 0.0
              Continue For
            End Try

            If xValue.Month = 1 Then
              xJanCount += 1
            ElseIf xValue.Month = 2 Then
              xFebCount += 1
            ElseIf xValue.Month = 3 Then
              xMarCount += 1
            ElseIf xValue.Month = 4 Then
              xAprCount += 1
            ElseIf xValue.Month = 5 Then
              xMayCount += 1
            ElseIf xValue.Month = 6 Then
              xJunCount += 1
            ElseIf xValue.Month = 7 Then
              xJulCount += 1
            ElseIf xValue.Month = 8 Then
              xAugCount += 1
            ElseIf xValue.Month = 9 Then
              xSepCount += 1
            ElseIf xValue.Month = 10 Then
              xOctCount += 1
            ElseIf xValue.Month = 11 Then
              xNovCount += 1
            ElseIf xValue.Month = 12 Then
              xDecCount += 1
            End If

            xCountNotNA += xCount

            If DateDiff(DateInterval.Day, xMin, xValue) <= 0 Then xMin = xValue
            If DateDiff(DateInterval.Day, xMax, xValue) >= 0 Then xMax = xValue
          Next
        ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule10" Then
          ' This is the last of the ten copies and uses the same rules. An unmatched tab name runs
          ' none of them, so the count stays 0 and the fallback below applies.
          For n = 0 To Me.DataGridView10.RowCount - 1
            Dim xValue As Date
            Dim xCount As Double
            Try
              xValue = CDate(Me.DataGridView10.Rows(n).Cells(strColName).Value)
              xCount = 1
            Catch ex As Exception
              xValue = Today
              xCount = 0.0
              Continue For
            End Try

            If xValue.Month = 1 Then
              xJanCount += 1
            ElseIf xValue.Month = 2 Then
              xFebCount += 1
            ElseIf xValue.Month = 3 Then
              xMarCount += 1
            ElseIf xValue.Month = 4 Then
              xAprCount += 1
            ElseIf xValue.Month = 5 Then
              xMayCount += 1
            ElseIf xValue.Month = 6 Then
              xJunCount += 1
            ElseIf xValue.Month = 7 Then
              xJulCount += 1
            ElseIf xValue.Month = 8 Then
              xAugCount += 1
            ElseIf xValue.Month = 9 Then
              xSepCount += 1
            ElseIf xValue.Month = 10 Then
              xOctCount += 1
            ElseIf xValue.Month = 11 Then
              xNovCount += 1
            ElseIf xValue.Month = 12 Then
              xDecCount += 1
            End If

            xCountNotNA += xCount

            If DateDiff(DateInterval.Day, xMin, xValue) <= 0 Then xMin = xValue
            If DateDiff(DateInterval.Day, xMax, xValue) >= 0 Then xMax = xValue
          Next
        End If

        ' In a single-line If, the statement after the colon also belongs to the If. Both values
        ' are therefore set to Today only when no date converted; otherwise the Date.MaxValue and
        ' Date.MinValue seeds would print.
        If xCountNotNA = 0 Then xMin = Today : xMax = Today
        ' Dates print as a two-digit day, the full month name in the current culture and a
        ' four-digit year. A Count of 0 prints as blank text.
        Me.lblStat.Text = "" &
                          "     Count: " & xCountNotNA.ToString("#,#") &
                          "     Min: " & xMin.ToString("dd MMMM yyyy") &
                          "        Max: " & xMax.ToString("dd MMMM yyyy") &
                          "    Populations in Jan: " & xJanCount.ToString("#,#") &
                          "    Feb: " & xFebCount.ToString("#,#") &
                          "    March: " & xMarCount.ToString("#,#") &
                          "    April: " & xAprCount.ToString("#,#") &
                          "    May: " & xMayCount.ToString("#,#") &
                          "    June: " & xJunCount.ToString("#,#") &
                          "    July: " & xJulCount.ToString("#,#") &
                          "    August: " & xAugCount.ToString("#,#") &
                          "    September: " & xSepCount.ToString("#,#") &
                          "    October: " & xOctCount.ToString("#,#") &
                          "    November: " & xNovCount.ToString("#,#") &
                          "    December: " & xDecCount.ToString("#,#")

        ' The label is shown only when the text above was built without an exception. Otherwise
        ' the empty Catch below leaves its text cleared and its visibility unchanged.
        Me.lblStat.Visible = True
      Catch ex As Exception

      End Try
#End Region
    End If

  End Sub

End Class

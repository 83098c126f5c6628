' Builds a one-line summary of one column of the result grid on the selected tab and writes it to
' lblStat. The column name comes from DataGridView1 at ColumnIndex. The type code held in the
' form's Tag picks one of three passes: text (null and non-null counts plus the text maximum and
' minimum), numeric (count, sum, maximum, minimum and average) or date (count, earliest, latest
' and a tally per month). Each pass seeds its bounds from row 0, walks the rows of the selected
' grid, then formats the label. Option Compare Text makes the =, <, > and Select Case string
' comparisons here ignore case.
Option Compare Text

Partial Public Class Frm_DateAnalysisResult
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Needs Tag to hold a type code and ColumnIndex to point at a column of DataGridView1 before
    ''' it is called. Cells are then looked up by that column's name in whichever grid is selected.
    ''' A grid without a column of that name makes every cell read fail: the text pass counts each
    ''' row as null, and the numeric and date passes skip each row. Errors inside a pass are
    ''' swallowed and leave the label empty. An error before the Select Case, such as a bad
    ''' ColumnIndex, is not caught here.
    ''' </summary>
    Public Sub ShowStatistics()


        ' Sum and Avg serve only the numeric pass, and NoOfNullValues serves only the text pass.
        ' NoOfNotNullValues counts the usable cells in each of the three passes. All of them start
        ' at zero on each call, so nothing carries over from the previous summary.
        Dim Sum As Double = 0
        Dim Avg As Double = 0
        Dim NoOfNullValues As Double = 0
        Dim NoOfNotNullValues As Double = 0
        ' Set to 1 once a cell has converted, then added to NoOfNotNullValues by the numeric and
        ' date loops.
        Dim CountingEnable As Double
        ' Running minimum of the numeric pass, left at 0 until that pass seeds it from row 0. The
        ' matching maximum is declared inside that pass.
        Dim ScanMinNumeric As Double
        ' Latest and earliest dates of the date pass, seeded from row 0 and narrowed row by row.
        Dim ScanMaxDate As Date
        Dim ScanMinDate As Date


        ' Type code read from the form's Tag: either a single letter (S, N, c or D) or a .NET
        ' type's full name such as System.Int32. As an Object it is matched late-bound by the
        ' Select Case below, still under Option Compare Text.
        Dim StrSelectedColumnDataType As Object
        ' Taken from DataGridView1 whichever tab is selected. Every later read passes this name,
        ' not the index, to Cells, so on another grid the column is found only when that grid has
        ' one with the same name.
        Dim SelectedColumnName = Me.DataGridView1.Columns(ColumnIndex).Name

        StrSelectedColumnDataType = Me.Tag


        ' Text, numeric and date codes each get their own pass; any other code falls to Case Else,
        ' which jumps into the numeric pass. Because comparison is by text, lower-case "s", "n"
        ' and "d" match too, and "c" also matches "C".
        Select Case StrSelectedColumnDataType

            ' Boolean, Byte and Char columns go through the text pass, so their values are
            ' compared as text. A Byte column holding 9 and 10 reports 9 as the maximum and 10 as
            ' the minimum, and a Boolean column compares the words True and False.
            Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"

                ' Cleared first because the empty Catch at the end of this pass writes nothing.
                ' Any exception then leaves the label blank rather than showing the previous
                ' column's figures.
                Me.lblStat.Text = Nothing

                ' Catches anything the inner handlers let through; the matching Catch at the end
                ' of the pass is empty.
                Try
                    ' Declared without a type, so it is an Object that may hold a raw cell value,
                    ' the number 0 or a string. Every comparison and the label go through
                    ' ToString.
                    Dim ScanMaxString


                    Try


                        ' Seeds the maximum from row 0 of the grid on the selected tab page,
                        ' matched by page name. A page name outside the ten listed leaves the seed
                        ' unset.
                        Select Case Me.TabControl1.SelectedTab.Name

                            Case "TabPage_Rule1"
                                ScanMaxString = Me.DataGridView1.Rows(0).Cells(SelectedColumnName).Value
                            Case "TabPage_Rule2"
                                ScanMaxString = Me.DataGridView2.Rows(0).Cells(SelectedColumnName).Value
                            Case "TabPage_Rule3"
                                ScanMaxString = Me.DataGridView3.Rows(0).Cells(SelectedColumnName).Value
                            Case "TabPage_Rule4"
                                ScanMaxString = Me.DataGridView4.Rows(0).Cells(SelectedColumnName).Value
                            Case "TabPage_Rule5"
                                ScanMaxString = Me.DataGridView5.Rows(0).Cells(SelectedColumnName).Value
                            Case "TabPage_Rule6"
                                ScanMaxString = Me.DataGridView6.Rows(0).Cells(SelectedColumnName).Value
                            Case "TabPage_Rule7"
                                ScanMaxString = Me.DataGridView7.Rows(0).Cells(SelectedColumnName).Value
                            Case "TabPage_Rule8"
                                ScanMaxString = Me.DataGridView8.Rows(0).Cells(SelectedColumnName).Value
                            Case "TabPage_Rule9"
                                ScanMaxString = Me.DataGridView9.Rows(0).Cells(SelectedColumnName).Value
                            Case "TabPage_Rule10"
                                ScanMaxString = Me.DataGridView10.Rows(0).Cells(SelectedColumnName).Value
                        End Select


                    Catch
                        ' Row 0 cannot be read when the grid has no rows or no column of that
                        ' name, and the seed then becomes the number 0. A seed only reaches the
                        ' label when no non-empty cell replaces it. So with no non-empty cells the
                        ' label shows row 0's raw text, which for a DBNull cell is empty.
                        ScanMaxString = 0
                    End Try


                    ' Seeded from the same row 0 cell as the maximum, so the two start equal.
                    Dim ScanMinString


                    Try

                        ' Same grid selection by tab page name as the maximum seed.
                        Select Case Me.TabControl1.SelectedTab.Name

                            Case "TabPage_Rule1"
                                ScanMinString = Me.DataGridView1.Rows(0).Cells(SelectedColumnName).Value
                            Case "TabPage_Rule2"
                                ScanMinString = Me.DataGridView2.Rows(0).Cells(SelectedColumnName).Value
                            Case "TabPage_Rule3"
                                ScanMinString = Me.DataGridView3.Rows(0).Cells(SelectedColumnName).Value
                            Case "TabPage_Rule4"
                                ScanMinString = Me.DataGridView4.Rows(0).Cells(SelectedColumnName).Value
                            Case "TabPage_Rule5"
                                ScanMinString = Me.DataGridView5.Rows(0).Cells(SelectedColumnName).Value
                            Case "TabPage_Rule6"
                                ScanMinString = Me.DataGridView6.Rows(0).Cells(SelectedColumnName).Value
                            Case "TabPage_Rule7"
                                ScanMinString = Me.DataGridView7.Rows(0).Cells(SelectedColumnName).Value
                            Case "TabPage_Rule8"
                                ScanMinString = Me.DataGridView8.Rows(0).Cells(SelectedColumnName).Value
                            Case "TabPage_Rule9"
                                ScanMinString = Me.DataGridView9.Rows(0).Cells(SelectedColumnName).Value
                            Case "TabPage_Rule10"
                                ScanMinString = Me.DataGridView10.Rows(0).Cells(SelectedColumnName).Value
                        End Select


                    Catch
                        ' Same fallback as the maximum: an unreadable row 0 makes the minimum the
                        ' number 0 too.
                        ScanMinString = 0
                    End Try

                    ' Visits the number of rows returned by SelectedGridRowCount. The null count
                    ' below, however, is worked out from Rows.Count of the grid chosen by tab
                    ' index. Any row of that grid the loop does not visit is therefore counted as
                    ' null.
                    For vLine As Integer = 0 To SelectedGridRowCount(Me.TabControl1) - 1


                        ' Reset on every row so a failed read cannot reuse the previous row's
                        ' value. If the tab page name matches none of the ten cases, it stays
                        ' Nothing, ToString throws, and the row is counted as null.
                        Dim ColVal_As_String = Nothing
                        ' Set to 1 for a cell with non-empty text and 0 otherwise. It both feeds
                        ' the non-null count and decides whether the row joins the max and min
                        ' checks.
                        Dim CountingString = Nothing
                        Try


                            ' Reads this row's cell by column name from the grid on the selected
                            ' tab page.
                            Select Case Me.TabControl1.SelectedTab.Name

                                Case "TabPage_Rule1"
                                    ColVal_As_String = Me.DataGridView1.Rows(vLine).Cells(SelectedColumnName).Value
                                Case "TabPage_Rule2"
                                    ColVal_As_String = Me.DataGridView2.Rows(vLine).Cells(SelectedColumnName).Value
                                Case "TabPage_Rule3"
                                    ColVal_As_String = Me.DataGridView3.Rows(vLine).Cells(SelectedColumnName).Value
                                Case "TabPage_Rule4"
                                    ColVal_As_String = Me.DataGridView4.Rows(vLine).Cells(SelectedColumnName).Value
                                Case "TabPage_Rule5"
                                    ColVal_As_String = Me.DataGridView5.Rows(vLine).Cells(SelectedColumnName).Value
                                Case "TabPage_Rule6"
                                    ColVal_As_String = Me.DataGridView6.Rows(vLine).Cells(SelectedColumnName).Value
                                Case "TabPage_Rule7"
                                    ColVal_As_String = Me.DataGridView7.Rows(vLine).Cells(SelectedColumnName).Value
                                Case "TabPage_Rule8"
                                    ColVal_As_String = Me.DataGridView8.Rows(vLine).Cells(SelectedColumnName).Value
                                Case "TabPage_Rule9"
                                    ColVal_As_String = Me.DataGridView9.Rows(vLine).Cells(SelectedColumnName).Value
                                Case "TabPage_Rule10"
                                    ColVal_As_String = Me.DataGridView10.Rows(vLine).Cells(SelectedColumnName).Value
                            End Select


                            ' Comparing a string with Nothing by = treats Nothing as an empty
                            ' string, so this is a test for empty text. A DBNull cell's ToString
                            ' is empty, so it counts as null. A cell whose Value is Nothing throws
                            ' here and is handled by the Catch. A single space is not empty and
                            ' counts as non-null.
                            If ColVal_As_String.ToString = Nothing Then

                                ' Empty text: the row is left out of the count and never reaches
                                ' the bound checks.
                                CountingString = 0
                            Else

                                ' Non-empty text: the row is counted and compared below.
                                CountingString = 1

                            End If

                        Catch ex As Exception
                            ' A cell that throws is counted as null and its value becomes 0.
                            ' It is left out of the max and min checks below.
                            ColVal_As_String = 0
                            CountingString = 0
                        End Try

                        ' Adding 0 or 1 keeps the count equal to the number of non-empty cells
                        ' seen so far. It is raised before the comparisons, which is why the > 1
                        ' tests below see 1 on the first non-empty row.
                        NoOfNotNullValues = NoOfNotNullValues + CountingString

                        ' Empty cells jump to SkipLabel, just before Next, so they never touch the
                        ' bounds.
                        If CountingString = 0 Then

                            GoTo SkipLabel

                        End If

                        ' Under Option Compare Text, > and < compare strings
                        ' case-insensitively in the culture's text order, character by
                        ' character. So "9" is greater than "10", and "apple" ties with
                        ' "Apple". On a tie the Else branch runs, and the later row's text
                        ' replaces the current maximum. The first non-null row replaces both seeds.
                        If NoOfNotNullValues > 1 AndAlso ScanMaxString.ToString > ColVal_As_String.ToString Then

                        Else

                            ScanMaxString = ColVal_As_String.ToString

                        End If


                        ' The minimum mirrors the maximum: it is kept only while it sorts strictly
                        ' before the row's text, so a tie again takes the later row. Take the rows
                        ' "b", empty, "A", "c". After "b" both bounds are "b". "A" sorts before
                        ' "b" under text comparison, so the minimum becomes "A". "c" then becomes
                        ' the maximum, ending with maximum "c" and minimum "A".
                        If NoOfNotNullValues > 1 AndAlso ScanMinString.ToString < ColVal_As_String.ToString Then

                        Else

                            ScanMinString = ColVal_As_String.ToString

                        End If

' Jump target for empty cells; falling onto Next moves to the following row, as Continue For
' would.
SkipLabel:
                    Next

                    ' Chooses the grid by the tab control's index instead of the page name used
                    ' above. Indexes 0 to 8 map to DataGridView1 to DataGridView9, and every other
                    ' index falls to DataGridView10. The two lookups therefore agree only when the
                    ' pages sit in the order Rule1 to Rule10.
                    If Me.TabControl1.SelectedIndex = 0 Then
                        ' Nulls are all rows of the grid minus the non-empty count; the count is
                        ' turned into text and back with CDbl before the subtraction. Example: 5
                        ' rows with 3 non-empty cells give 5 - 3 = 2 nulls. The earlier "b",
                        ' empty, "A", "c" rows plus one DBNull row give exactly that: 2 nulls and
                        ' 3 non-nulls.
                        NoOfNullValues = Me.DataGridView1.Rows.Count - CDbl(NoOfNotNullValues.ToString)


                    ElseIf Me.TabControl1.SelectedIndex = 1 Then

                        NoOfNullValues = Me.DataGridView2.Rows.Count - CDbl(NoOfNotNullValues.ToString)

                    ElseIf Me.TabControl1.SelectedIndex = 2 Then

                        NoOfNullValues = Me.DataGridView3.Rows.Count - CDbl(NoOfNotNullValues.ToString)

                    ElseIf Me.TabControl1.SelectedIndex = 3 Then

                        NoOfNullValues = Me.DataGridView4.Rows.Count - CDbl(NoOfNotNullValues.ToString)

                    ElseIf Me.TabControl1.SelectedIndex = 4 Then

                        NoOfNullValues = Me.DataGridView5.Rows.Count - CDbl(NoOfNotNullValues.ToString)

                    ElseIf Me.TabControl1.SelectedIndex = 5 Then

                        NoOfNullValues = Me.DataGridView6.Rows.Count - CDbl(NoOfNotNullValues.ToString)

                    ElseIf Me.TabControl1.SelectedIndex = 6 Then


                        NoOfNullValues = Me.DataGridView7.Rows.Count - CDbl(NoOfNotNullValues.ToString)

                    ElseIf Me.TabControl1.SelectedIndex = 7 Then

                        NoOfNullValues = Me.DataGridView8.Rows.Count - CDbl(NoOfNotNullValues.ToString)

                    ElseIf Me.TabControl1.SelectedIndex = 8 Then

                        NoOfNullValues = Me.DataGridView9.Rows.Count - CDbl(NoOfNotNullValues.ToString)

                    Else
                        ' Reached for index 9 and for any index the branches above do not list.
                        NoOfNullValues = Me.DataGridView10.Rows.Count - CDbl(NoOfNotNullValues.ToString)
                    End If

                    ' "#,#" prints the counts with group separators and no decimals, so 1234
                    ' non-null values show as "1,234". It prints nothing for zero, so a column
                    ' with no nulls shows nothing after its heading. The bounds are shown as their
                    ' raw text.
                    Me.lblStat.Text = "Count Of Null Values:   " & NoOfNullValues.ToString("#,#") & "                             Count of Non-Null Values:   " & NoOfNotNullValues.ToString("#,#") & "                          Maximum Value:  " & ScanMaxString.ToString() & "            Minimum Value:     " & ScanMinString.ToString() & ""
                    ' Made visible only after the text is built; if anything above threw,
                    ' visibility is left as it was.
                    Me.lblStat.Visible = True
                Catch
                End Try


            ' Numeric codes, including the letter "c". Cells are read with CDbl, so a cell holding
            ' text that parses as a number in the current culture, such as "12.5", still counts as
            ' a number.
            Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
' Target of the jump from Case Else, so any unrecognised type code also gets the numeric summary.
tryCaseNumber:

                ' Cleared before the pass, as in the text pass, so a failure caught by the empty
                ' Catch at its end leaves the label blank.
                Me.lblStat.Text = Nothing

                Try
                    ' Both numeric bounds are seeded from the first row, so they start inside
                    ' the data. When that cell does not convert with CDbl (DBNull, empty or
                    ' non-numeric text, or no rows), the first number read below replaces the seed.
                    Dim ScanMaxNumeric_as_Double As Double
                    ' Holds each cell after CDbl, and CDbl throwing is what filters cells. DBNull
                    ' and text that is not a number fail, while a cell whose Value is Nothing
                    ' converts to 0 and is counted.
                    Dim ColVal_As_Double As Double


                    Try

                        ' The grid is matched by tab page name. A name outside the ten leaves the
                        ' seed at 0, no loop below runs, and the count stays 0.
                        Select Case Me.TabControl1.SelectedTab.Name

                            Case "TabPage_Rule1"
                                ScanMaxNumeric_as_Double = CDbl(Me.DataGridView1.Rows(0).Cells(SelectedColumnName).Value)
                            Case "TabPage_Rule2"
                                ScanMaxNumeric_as_Double = CDbl(Me.DataGridView2.Rows(0).Cells(SelectedColumnName).Value)
                            Case "TabPage_Rule3"
                                ScanMaxNumeric_as_Double = CDbl(Me.DataGridView3.Rows(0).Cells(SelectedColumnName).Value)
                            Case "TabPage_Rule4"
                                ScanMaxNumeric_as_Double = CDbl(Me.DataGridView4.Rows(0).Cells(SelectedColumnName).Value)
                            Case "TabPage_Rule5"
                                ScanMaxNumeric_as_Double = CDbl(Me.DataGridView5.Rows(0).Cells(SelectedColumnName).Value)
                            Case "TabPage_Rule6"
                                ScanMaxNumeric_as_Double = CDbl(Me.DataGridView6.Rows(0).Cells(SelectedColumnName).Value)
                            Case "TabPage_Rule7"
                                ScanMaxNumeric_as_Double = CDbl(Me.DataGridView7.Rows(0).Cells(SelectedColumnName).Value)
                            Case "TabPage_Rule8"
                                ScanMaxNumeric_as_Double = CDbl(Me.DataGridView8.Rows(0).Cells(SelectedColumnName).Value)
                            Case "TabPage_Rule9"
                                ScanMaxNumeric_as_Double = CDbl(Me.DataGridView9.Rows(0).Cells(SelectedColumnName).Value)
                            Case "TabPage_Rule10"
                                ScanMaxNumeric_as_Double = CDbl(Me.DataGridView10.Rows(0).Cells(SelectedColumnName).Value)
                        End Select


                    Catch
                        ' Double.MinValue is the lowest finite Double, so the first number read is
                        ' at least as large and takes over under the <= test.
                        ScanMaxNumeric_as_Double = Double.MinValue
                    End Try

                    ' The minimum is seeded from the same first cell, so for a numeric first cell
                    ' both bounds start equal.
                    Try

                        Select Case Me.TabControl1.SelectedTab.Name

                            Case "TabPage_Rule1"
                                ScanMinNumeric = CDbl(Me.DataGridView1.Rows(0).Cells(SelectedColumnName).Value)
                            Case "TabPage_Rule2"
                                ScanMinNumeric = CDbl(Me.DataGridView2.Rows(0).Cells(SelectedColumnName).Value)
                            Case "TabPage_Rule3"
                                ScanMinNumeric = CDbl(Me.DataGridView3.Rows(0).Cells(SelectedColumnName).Value)
                            Case "TabPage_Rule4"
                                ScanMinNumeric = CDbl(Me.DataGridView4.Rows(0).Cells(SelectedColumnName).Value)
                            Case "TabPage_Rule5"
                                ScanMinNumeric = CDbl(Me.DataGridView5.Rows(0).Cells(SelectedColumnName).Value)
                            Case "TabPage_Rule6"
                                ScanMinNumeric = CDbl(Me.DataGridView6.Rows(0).Cells(SelectedColumnName).Value)
                            Case "TabPage_Rule7"
                                ScanMinNumeric = CDbl(Me.DataGridView7.Rows(0).Cells(SelectedColumnName).Value)
                            Case "TabPage_Rule8"
                                ScanMinNumeric = CDbl(Me.DataGridView8.Rows(0).Cells(SelectedColumnName).Value)
                            Case "TabPage_Rule9"
                                ScanMinNumeric = CDbl(Me.DataGridView9.Rows(0).Cells(SelectedColumnName).Value)
                            Case "TabPage_Rule10"
                                ScanMinNumeric = CDbl(Me.DataGridView10.Rows(0).Cells(SelectedColumnName).Value)
                        End Select


                    Catch
                        ' Double.MaxValue is the highest finite Double, so the first number read
                        ' replaces it under the >= test.
                        ScanMinNumeric = Double.MaxValue
                    End Try

                    ' One of ten loops runs, chosen by tab page name. Each is the same code
                    ' against its own grid and adds into the shared Sum, count and bounds.
                    If Me.TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                        '----------------------------------------------Begin Loopping and find max and min-----------------------------------
                        For vLine As Integer = 0 To Me.DataGridView1.RowCount - 1
                            ' RowCount bounds this loop, so every row of the grid is read. The
                            ' text pass, by contrast, takes its bound from SelectedGridRowCount.
                            Try
                                ColVal_As_Double = CDbl(Me.DataGridView1.Rows(vLine).Cells(SelectedColumnName).Value)
                                ' Marks the cell as usable; because the Catch ends with Continue
                                ' For, only converted values are ever added below.
                                CountingEnable = 1
                            Catch ex As Exception
                                ' A failed cell is skipped: it adds nothing to Sum or the count
                                ' and is not compared for Max and Min. Example: 10, a blank
                                ' cell and 30 give Count 2, Sum 40, Avg 20, Max 30 and Min 10.
                                ColVal_As_Double = 0
                                CountingEnable = 0
                                Continue For
                            End Try

                            ' Only cells that converted reach this point, so Sum totals the
                            ' numeric cells and the count rises by one per cell.
                            Sum = Sum + ColVal_As_Double
                            NoOfNotNullValues = NoOfNotNullValues + CountingEnable



                            ' Using <= means an equal value also replaces the maximum, which
                            ' changes nothing. Example: rows 10, 25 and 7 seed the maximum at 10,
                            ' then move it through 10, 25 and 25.
                            If ScanMaxNumeric_as_Double <= ColVal_As_Double Then
                                ScanMaxNumeric_as_Double = ColVal_As_Double
                            End If


                            ' With >=, the same rows seed the minimum at 10; it stays 10 through
                            ' rows 10 and 25 and becomes 7 at the last row. Those rows give Sum
                            ' 42, count 3 and Avg 14.
                            If ScanMinNumeric >= ColVal_As_Double Then
                                ScanMinNumeric = ColVal_As_Double
                            End If

                        Next

                    ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule2" Then

                        ' Same loop for DataGridView2. Only the branch matching the selected page
                        ' runs, so values from different grids never mix.
                        For vLine As Integer = 0 To Me.DataGridView2.RowCount - 1
                            Try
                                ColVal_As_Double = CDbl(Me.DataGridView2.Rows(vLine).Cells(SelectedColumnName).Value)
                                CountingEnable = 1
                            Catch ex As Exception
                                ColVal_As_Double = 0
                                CountingEnable = 0
                                Continue For
                            End Try

                            Sum = Sum + ColVal_As_Double
                            NoOfNotNullValues = NoOfNotNullValues + CountingEnable



                            If ScanMaxNumeric_as_Double <= ColVal_As_Double Then
                                ScanMaxNumeric_as_Double = ColVal_As_Double
                            End If


                            If ScanMinNumeric >= ColVal_As_Double Then
                                ScanMinNumeric = ColVal_As_Double
                            End If

                        Next


                    ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule3" Then


                        ' DataGridView3 loop, with the same skip on a failed CDbl and the same tie
                        ' rules for the bounds.
                        For vLine As Integer = 0 To Me.DataGridView3.RowCount - 1
                            Try
                                ColVal_As_Double = CDbl(Me.DataGridView3.Rows(vLine).Cells(SelectedColumnName).Value)
                                CountingEnable = 1
                            Catch ex As Exception
                                ColVal_As_Double = 0
                                CountingEnable = 0
                                Continue For
                            End Try

                            Sum = Sum + ColVal_As_Double
                            NoOfNotNullValues = NoOfNotNullValues + CountingEnable


                            If ScanMaxNumeric_as_Double <= ColVal_As_Double Then
                                ScanMaxNumeric_as_Double = ColVal_As_Double
                            End If


                            If ScanMinNumeric >= ColVal_As_Double Then
                                ScanMinNumeric = ColVal_As_Double
                            End If

                        Next


                    ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule4" Then


                        ' DataGridView4 loop; a cell whose conversion fails jumps to the next row
                        ' before touching Sum or the count.
                        For vLine As Integer = 0 To Me.DataGridView4.RowCount - 1
                            Try
                                ColVal_As_Double = CDbl(Me.DataGridView4.Rows(vLine).Cells(SelectedColumnName).Value)
                                CountingEnable = 1
                            Catch ex As Exception
                                ColVal_As_Double = 0
                                CountingEnable = 0
                                Continue For
                            End Try

                            Sum = Sum + ColVal_As_Double
                            NoOfNotNullValues = NoOfNotNullValues + CountingEnable


                            If ScanMaxNumeric_as_Double <= ColVal_As_Double Then
                                ScanMaxNumeric_as_Double = ColVal_As_Double
                            End If


                            If ScanMinNumeric >= ColVal_As_Double Then
                                ScanMinNumeric = ColVal_As_Double
                            End If

                        Next


                    ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule5" Then


                        ' DataGridView5 loop; like every branch, it reads the column by the name
                        ' taken from DataGridView1.
                        For vLine As Integer = 0 To Me.DataGridView5.RowCount - 1
                            Try
                                ColVal_As_Double = CDbl(Me.DataGridView5.Rows(vLine).Cells(SelectedColumnName).Value)
                                CountingEnable = 1
                            Catch ex As Exception
                                ColVal_As_Double = 0
                                CountingEnable = 0
                                Continue For
                            End Try

                            Sum = Sum + ColVal_As_Double
                            NoOfNotNullValues = NoOfNotNullValues + CountingEnable


                            If ScanMaxNumeric_as_Double <= ColVal_As_Double Then
                                ScanMaxNumeric_as_Double = ColVal_As_Double
                            End If


                            If ScanMinNumeric >= ColVal_As_Double Then
                                ScanMinNumeric = ColVal_As_Double
                            End If

                        Next


                    ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule6" Then


                        For vLine As Integer = 0 To Me.DataGridView6.RowCount - 1
                            Try
                                ColVal_As_Double = CDbl(Me.DataGridView6.Rows(vLine).Cells(SelectedColumnName).Value)
                                CountingEnable = 1
                            Catch ex As Exception
                                ColVal_As_Double = 0
                                CountingEnable = 0
                                Continue For
                            End Try

                            Sum = Sum + ColVal_As_Double
                            NoOfNotNullValues = NoOfNotNullValues + CountingEnable


                            If ScanMaxNumeric_as_Double <= ColVal_As_Double Then
                                ScanMaxNumeric_as_Double = ColVal_As_Double
                            End If


                            If ScanMinNumeric >= ColVal_As_Double Then
                                ScanMinNumeric = ColVal_As_Double
                            End If

                        Next

                    ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule7" Then


                        ' DataGridView7 loop. The seeds came from row 0 of this same grid, and row
                        ' 0 is read again here. Its value therefore enters Sum and the count once,
                        ' through the loop.
                        For vLine As Integer = 0 To Me.DataGridView7.RowCount - 1
                            Try
                                ColVal_As_Double = CDbl(Me.DataGridView7.Rows(vLine).Cells(SelectedColumnName).Value)
                                CountingEnable = 1
                            Catch ex As Exception
                                ColVal_As_Double = 0
                                CountingEnable = 0
                                Continue For
                            End Try

                            Sum = Sum + ColVal_As_Double
                            NoOfNotNullValues = NoOfNotNullValues + CountingEnable


                            If ScanMaxNumeric_as_Double <= ColVal_As_Double Then
                                ScanMaxNumeric_as_Double = ColVal_As_Double
                            End If


                            If ScanMinNumeric >= ColVal_As_Double Then
                                ScanMinNumeric = ColVal_As_Double
                            End If

                        Next

                    ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule8" Then


                        For vLine As Integer = 0 To Me.DataGridView8.RowCount - 1
                            Try
                                ColVal_As_Double = CDbl(Me.DataGridView8.Rows(vLine).Cells(SelectedColumnName).Value)
                                CountingEnable = 1
                            Catch ex As Exception
                                ColVal_As_Double = 0
                                CountingEnable = 0
                                Continue For
                            End Try

                            Sum = Sum + ColVal_As_Double
                            NoOfNotNullValues = NoOfNotNullValues + CountingEnable


                            If ScanMaxNumeric_as_Double <= ColVal_As_Double Then
                                ScanMaxNumeric_as_Double = ColVal_As_Double
                            End If


                            If ScanMinNumeric >= ColVal_As_Double Then
                                ScanMinNumeric = ColVal_As_Double
                            End If

                        Next

                    ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule9" Then


                        For vLine As Integer = 0 To Me.DataGridView9.RowCount - 1
                            Try
                                ColVal_As_Double = CDbl(Me.DataGridView9.Rows(vLine).Cells(SelectedColumnName).Value)
                                CountingEnable = 1
                            Catch ex As Exception
                                ColVal_As_Double = 0
                                CountingEnable = 0
                                Continue For
                            End Try

                            Sum = Sum + ColVal_As_Double
                            NoOfNotNullValues = NoOfNotNullValues + CountingEnable


                            If ScanMaxNumeric_as_Double <= ColVal_As_Double Then
                                ScanMaxNumeric_as_Double = ColVal_As_Double
                            End If


                            If ScanMinNumeric >= ColVal_As_Double Then
                                ScanMinNumeric = ColVal_As_Double
                            End If

                        Next

                    ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule10" Then


                        For vLine As Integer = 0 To Me.DataGridView10.RowCount - 1
                            Try
                                ColVal_As_Double = CDbl(Me.DataGridView10.Rows(vLine).Cells(SelectedColumnName).Value)
                                CountingEnable = 1
                            Catch ex As Exception
                                ColVal_As_Double = 0
                                CountingEnable = 0
                                Continue For
                            End Try

                            Sum = Sum + ColVal_As_Double
                            NoOfNotNullValues = NoOfNotNullValues + CountingEnable


                            If ScanMaxNumeric_as_Double <= ColVal_As_Double Then
                                ScanMaxNumeric_as_Double = ColVal_As_Double
                            End If


                            If ScanMinNumeric >= ColVal_As_Double Then
                                ScanMinNumeric = ColVal_As_Double
                            End If

                        Next

                    End If

                    ' The average divides the sum by the count of converted cells. Example: Sum 7
                    ' over 3 cells gives 2.333..., which the rounding below makes 2.33. With no
                    ' converted cells this is 0 / 0, which is NaN. CDec cannot convert NaN, so the
                    ' empty Catch ends the pass and the label stays blank.
                    Avg = CDec(Sum / NoOfNotNullValues)

                    ' Math.Round on a Decimal to two places also rounds midpoints to even, so
                    ' 2.345 becomes 2.34. The "#,0.##" format on the label keeps these
                    ' decimals, so 1234.56 appears as "1,234.56".
                    Avg = Math.Round(CDec(Avg), 2)

                    ' String.Contains matches case-sensitively and is not affected by Option
                    ' Compare Text. Only a column name containing "PercentageOf" with exactly that
                    ' casing has its Sum rounded.
                    If SelectedColumnName.Contains("PercentageOf") = True Then

                        ' Math.Round on a Double rounds a midpoint to the even neighbour: 12.5
                        ' becomes 12 and 13.5 becomes 14. The "#,#" format on its own would show
                        ' 12.5 as "13".
                        Sum = Math.Round(Sum)

                    End If

                    ' "#,#" prints nothing for zero and no decimals, so a minimum of 0 shows
                    ' as an empty value; the Avg uses "#,0.##", so 20.4 shows as "20.4".
                    ' Negative values keep their sign: -1500 prints as "-1,500".
                    Me.lblStat.Text = "                             Count: " & CStr(NoOfNotNullValues.ToString("#,#")) & "             Sum: " & CStr(Sum.ToString("#,#")) & "             Max: " & CStr(ScanMaxNumeric_as_Double.ToString("#,#")) & "            Min: " & CStr(ScanMinNumeric.ToString("#,#")) & "            Avg: " & CStr(Avg.ToString("#,0.##"))

                    ' Shown only after every figure has been formatted; a failure before this line
                    ' leaves visibility as it was.
                    Me.lblStat.Visible = True
                Catch
                End Try

                ' Ends the method after the numeric summary. The path entered through the jump
                ' from Case Else ends here too.
                Exit Sub
            ' Date codes. A cell is turned into a Date by plain assignment: a Date value passes
            ' through, and text is parsed as a date in the current culture.
            Case "D", "System.DateTime", "System.TimeSpan"


                ' A month is found by the date's month number, under any culture. Each date
                ' raises one counter.
                Dim CountOfDatesInJAN As Integer = 0
                ' Twelve separate counters, all printed with "#,#", so a month with no dates shows
                ' nothing after its name.
                Dim CountOfDatesInFEB As Integer = 0
                Dim CountOfDatesInMARCH As Integer = 0
                Dim CountOfDatesInAPRIL As Integer = 0
                Dim CountOfDatesInMAY As Integer = 0
                Dim CountOfDatesInJUNE As Integer = 0
                Dim CountOfDatesInJULY As Integer = 0
                Dim CountOfDatesInAUGUST As Integer = 0
                Dim CountOfDatesInSEPT As Integer = 0
                Dim CountOfDatesInOCT As Integer = 0
                Dim CountOfDatesInNOV As Integer = 0
                Dim CountOfDatesInDEC As Integer = 0

                ' Cleared first, so a failure caught by the empty Catch at the end of this pass
                ' leaves the label blank.
                Me.lblStat.Text = Nothing

                Try

                    ' Holds the current cell converted to Date; any conversion failure goes to the
                    ' Catch inside the loop.
                    Dim ColVal_As_Date As Date


                    Try


                        ' Seeds the earliest date from row 0 of the grid on the selected page. The
                        ' cell is turned into text, and that text is parsed as a date. A DBNull
                        ' cell gives empty text, which does not parse.
                        Select Case Me.TabControl1.SelectedTab.Name

                            Case "TabPage_Rule1"
                                ' The implicit conversion from String to Date is the parse step;
                                ' text the current culture cannot read as a date throws.
                                ScanMinDate = Me.DataGridView1.Rows(0).Cells(SelectedColumnName).Value.ToString()
                            Case "TabPage_Rule2"
                                ScanMinDate = Me.DataGridView2.Rows(0).Cells(SelectedColumnName).Value.ToString()
                            Case "TabPage_Rule3"
                                ScanMinDate = Me.DataGridView3.Rows(0).Cells(SelectedColumnName).Value.ToString()
                            Case "TabPage_Rule4"
                                ScanMinDate = Me.DataGridView4.Rows(0).Cells(SelectedColumnName).Value.ToString()
                            Case "TabPage_Rule5"
                                ScanMinDate = Me.DataGridView5.Rows(0).Cells(SelectedColumnName).Value.ToString()
                            Case "TabPage_Rule6"
                                ScanMinDate = Me.DataGridView6.Rows(0).Cells(SelectedColumnName).Value.ToString()
                            Case "TabPage_Rule7"
                                ScanMinDate = Me.DataGridView7.Rows(0).Cells(SelectedColumnName).Value.ToString()
                            Case "TabPage_Rule8"
                                ScanMinDate = Me.DataGridView8.Rows(0).Cells(SelectedColumnName).Value.ToString()
                            Case "TabPage_Rule9"
                                ScanMinDate = Me.DataGridView9.Rows(0).Cells(SelectedColumnName).Value.ToString()
                            Case "TabPage_Rule10"
                                ScanMinDate = Me.DataGridView10.Rows(0).Cells(SelectedColumnName).Value.ToString()
                        End Select

                    Catch
                        ' When the first row cannot be read (empty grid, missing column or
                        ' unparsable text), the earliest date starts at the latest possible date,
                        ' which the first date read below replaces.
                        ScanMinDate = Date.MaxValue
                    End Try


                    Try


                        ' The latest date is seeded from the raw cell rather than its text; a
                        ' DBNull cell fails to convert here too.
                        Select Case Me.TabControl1.SelectedTab.Name

                            Case "TabPage_Rule1"
                                ScanMaxDate = Me.DataGridView1.Rows(0).Cells(SelectedColumnName).Value
                            Case "TabPage_Rule2"
                                ScanMaxDate = Me.DataGridView2.Rows(0).Cells(SelectedColumnName).Value
                            Case "TabPage_Rule3"
                                ScanMaxDate = Me.DataGridView3.Rows(0).Cells(SelectedColumnName).Value
                            Case "TabPage_Rule4"
                                ScanMaxDate = Me.DataGridView4.Rows(0).Cells(SelectedColumnName).Value
                            Case "TabPage_Rule5"
                                ScanMaxDate = Me.DataGridView5.Rows(0).Cells(SelectedColumnName).Value
                            Case "TabPage_Rule6"
                                ScanMaxDate = Me.DataGridView6.Rows(0).Cells(SelectedColumnName).Value
                            Case "TabPage_Rule7"
                                ScanMaxDate = Me.DataGridView7.Rows(0).Cells(SelectedColumnName).Value
                            Case "TabPage_Rule8"
                                ScanMaxDate = Me.DataGridView8.Rows(0).Cells(SelectedColumnName).Value
                            Case "TabPage_Rule9"
                                ScanMaxDate = Me.DataGridView9.Rows(0).Cells(SelectedColumnName).Value
                            Case "TabPage_Rule10"
                                ScanMaxDate = Me.DataGridView10.Rows(0).Cells(SelectedColumnName).Value
                        End Select

                    Catch
                        ' The same rule applies to the latest date. With an unreadable first
                        ' row it starts at the earliest possible date, which the first date read
                        ' below replaces.
                        ScanMaxDate = Date.MinValue
                    End Try

                    ' As in the numeric pass, one of ten loops runs, chosen by tab page name, and
                    ' each visits every row up to RowCount.
                    If Me.TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                        For vLine As Integer = 0 To Me.DataGridView1.RowCount - 1
                            Try
                                ' Uses the same plain conversion as the latest-date seed. Row 0 is
                                ' read again here and counted like any other row.
                                ColVal_As_Date = Me.DataGridView1.Rows(vLine).Cells(SelectedColumnName).Value
                                CountingEnable = 1
                            Catch ex As Exception
                                ' A cell that fails to convert is skipped: it is not counted, not
                                ' tallied under a month and not compared for the earliest and
                                ' latest date. A DBNull cell takes this path, since DBNull does
                                ' not convert to Date.
                                ColVal_As_Date = Today
                                CountingEnable = 0
                                Continue For
                            End Try

                            'To count Dates in months 
                            If ColVal_As_Date.Month = 1 Then
                                CountOfDatesInJAN += 1
                            ElseIf ColVal_As_Date.Month = 2 Then
                                CountOfDatesInFEB += 1
                            ElseIf ColVal_As_Date.Month = 3 Then
                                CountOfDatesInMARCH += 1
                            ElseIf ColVal_As_Date.Month = 4 Then
                                CountOfDatesInAPRIL += 1
                            ElseIf ColVal_As_Date.Month = 5 Then
                                CountOfDatesInMAY += 1
                            ElseIf ColVal_As_Date.Month = 6 Then
                                CountOfDatesInJUNE += 1
                            ElseIf ColVal_As_Date.Month = 7 Then
                                CountOfDatesInJULY += 1
                            ElseIf ColVal_As_Date.Month = 8 Then
                                CountOfDatesInAUGUST += 1
                            ElseIf ColVal_As_Date.Month = 9 Then
                                CountOfDatesInSEPT += 1
                            ElseIf ColVal_As_Date.Month = 10 Then
                                CountOfDatesInOCT += 1
                            ElseIf ColVal_As_Date.Month = 11 Then
                                CountOfDatesInNOV += 1
                            ElseIf ColVal_As_Date.Month = 12 Then
                                CountOfDatesInDEC += 1
                            End If
                            ' CountingEnable is 1 only when the conversion above did not
                            ' throw; a cell that threw skipped the rest of the loop above.
                            NoOfNotNullValues = NoOfNotNullValues + CountingEnable


                            ' DateDiff with DateInterval.Day measures the days from the current
                            ' earliest date to this one. Zero or less means this date is not
                            ' later, so it becomes the earliest, and a tie takes the later row.
                            ' Example: with the earliest on the 10th, a cell on the 8th of the
                            ' same month gives -2, so the 8th becomes the earliest.
                            If DateDiff(DateInterval.Day, ScanMinDate, ColVal_As_Date) <= 0 Then
                                ScanMinDate = ColVal_As_Date
                            Else

                            End If

                            ' Mirror test for the latest date: a date zero or more days after the
                            ' current latest replaces it. From the 10th, a cell on the 12th gives
                            ' 2 and becomes the latest; one on the 9th gives -1 and is ignored.
                            If DateDiff(DateInterval.Day, ScanMaxDate, ColVal_As_Date) >= 0 Then
                                ScanMaxDate = ColVal_As_Date
                            Else

                            End If

                        Next
                    ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule2" Then

                        ' DataGridView2 loop. Its month tallies, count and bounds add into the
                        ' same variables as every other branch, but only this one runs for that
                        ' page.
                        For vLine As Integer = 0 To Me.DataGridView2.RowCount - 1
                            Try
                                ColVal_As_Date = Me.DataGridView2.Rows(vLine).Cells(SelectedColumnName).Value
                                CountingEnable = 1
                            Catch ex As Exception
                                ColVal_As_Date = Today
                                CountingEnable = 0
                                Continue For
                            End Try

                            'To count Dates in months 
                            If ColVal_As_Date.Month = 1 Then
                                CountOfDatesInJAN += 1
                            ElseIf ColVal_As_Date.Month = 2 Then
                                CountOfDatesInFEB += 1
                            ElseIf ColVal_As_Date.Month = 3 Then
                                CountOfDatesInMARCH += 1
                            ElseIf ColVal_As_Date.Month = 4 Then
                                CountOfDatesInAPRIL += 1
                            ElseIf ColVal_As_Date.Month = 5 Then
                                CountOfDatesInMAY += 1
                            ElseIf ColVal_As_Date.Month = 6 Then
                                CountOfDatesInJUNE += 1
                            ElseIf ColVal_As_Date.Month = 7 Then
                                CountOfDatesInJULY += 1
                            ElseIf ColVal_As_Date.Month = 8 Then
                                CountOfDatesInAUGUST += 1
                            ElseIf ColVal_As_Date.Month = 9 Then
                                CountOfDatesInSEPT += 1
                            ElseIf ColVal_As_Date.Month = 10 Then
                                CountOfDatesInOCT += 1
                            ElseIf ColVal_As_Date.Month = 11 Then
                                CountOfDatesInNOV += 1
                            ElseIf ColVal_As_Date.Month = 12 Then
                                CountOfDatesInDEC += 1
                            End If
                            ' The count rises after the month tally and before the bound checks.
                            ' The order has no effect on the result, because nothing between them
                            ' reads the count.
                            NoOfNotNullValues = NoOfNotNullValues + CountingEnable


                            If DateDiff(DateInterval.Day, ScanMinDate, ColVal_As_Date) <= 0 Then
                                ScanMinDate = ColVal_As_Date
                            Else

                            End If

                            If DateDiff(DateInterval.Day, ScanMaxDate, ColVal_As_Date) >= 0 Then
                                ScanMaxDate = ColVal_As_Date
                            Else

                            End If

                        Next
                    ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule3" Then


                        ' DataGridView3 loop. Reading by column name means the column may sit at a
                        ' different position in this grid than in DataGridView1.
                        For vLine As Integer = 0 To Me.DataGridView3.RowCount - 1
                            Try
                                ColVal_As_Date = Me.DataGridView3.Rows(vLine).Cells(SelectedColumnName).Value
                                CountingEnable = 1
                            Catch ex As Exception
                                ColVal_As_Date = Today
                                CountingEnable = 0
                                Continue For
                            End Try

                            'To count Dates in months 
                            If ColVal_As_Date.Month = 1 Then
                                CountOfDatesInJAN += 1
                            ElseIf ColVal_As_Date.Month = 2 Then
                                CountOfDatesInFEB += 1
                            ElseIf ColVal_As_Date.Month = 3 Then
                                CountOfDatesInMARCH += 1
                            ElseIf ColVal_As_Date.Month = 4 Then
                                CountOfDatesInAPRIL += 1
                            ElseIf ColVal_As_Date.Month = 5 Then
                                CountOfDatesInMAY += 1
                            ElseIf ColVal_As_Date.Month = 6 Then
                                CountOfDatesInJUNE += 1
                            ElseIf ColVal_As_Date.Month = 7 Then
                                CountOfDatesInJULY += 1
                            ElseIf ColVal_As_Date.Month = 8 Then
                                CountOfDatesInAUGUST += 1
                            ElseIf ColVal_As_Date.Month = 9 Then
                                CountOfDatesInSEPT += 1
                            ElseIf ColVal_As_Date.Month = 10 Then
                                CountOfDatesInOCT += 1
                            ElseIf ColVal_As_Date.Month = 11 Then
                                CountOfDatesInNOV += 1
                            ElseIf ColVal_As_Date.Month = 12 Then
                                CountOfDatesInDEC += 1
                            End If
                            NoOfNotNullValues = NoOfNotNullValues + CountingEnable


                            If DateDiff(DateInterval.Day, ScanMinDate, ColVal_As_Date) <= 0 Then
                                ScanMinDate = ColVal_As_Date
                            Else

                            End If

                            If DateDiff(DateInterval.Day, ScanMaxDate, ColVal_As_Date) >= 0 Then
                                ScanMaxDate = ColVal_As_Date
                            Else

                            End If

                        Next
                    ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule4" Then


                        For vLine As Integer = 0 To Me.DataGridView4.RowCount - 1
                            Try
                                ColVal_As_Date = Me.DataGridView4.Rows(vLine).Cells(SelectedColumnName).Value
                                CountingEnable = 1
                            Catch ex As Exception
                                ColVal_As_Date = Today
                                CountingEnable = 0
                                Continue For
                            End Try

                            'To count Dates in months 
                            If ColVal_As_Date.Month = 1 Then
                                CountOfDatesInJAN += 1
                            ElseIf ColVal_As_Date.Month = 2 Then
                                CountOfDatesInFEB += 1
                            ElseIf ColVal_As_Date.Month = 3 Then
                                CountOfDatesInMARCH += 1
                            ElseIf ColVal_As_Date.Month = 4 Then
                                CountOfDatesInAPRIL += 1
                            ElseIf ColVal_As_Date.Month = 5 Then
                                CountOfDatesInMAY += 1
                            ElseIf ColVal_As_Date.Month = 6 Then
                                CountOfDatesInJUNE += 1
                            ElseIf ColVal_As_Date.Month = 7 Then
                                CountOfDatesInJULY += 1
                            ElseIf ColVal_As_Date.Month = 8 Then
                                CountOfDatesInAUGUST += 1
                            ElseIf ColVal_As_Date.Month = 9 Then
                                CountOfDatesInSEPT += 1
                            ElseIf ColVal_As_Date.Month = 10 Then
                                CountOfDatesInOCT += 1
                            ElseIf ColVal_As_Date.Month = 11 Then
                                CountOfDatesInNOV += 1
                            ElseIf ColVal_As_Date.Month = 12 Then
                                CountOfDatesInDEC += 1
                            End If
                            NoOfNotNullValues = NoOfNotNullValues + CountingEnable


                            If DateDiff(DateInterval.Day, ScanMinDate, ColVal_As_Date) <= 0 Then
                                ScanMinDate = ColVal_As_Date
                            Else

                            End If

                            If DateDiff(DateInterval.Day, ScanMaxDate, ColVal_As_Date) >= 0 Then
                                ScanMaxDate = ColVal_As_Date
                            Else

                            End If

                        Next
                    ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule5" Then


                        ' DataGridView5 loop. Each counted cell is tallied under exactly one
                        ' month, so the twelve counters always add up to the count.
                        For vLine As Integer = 0 To Me.DataGridView5.RowCount - 1
                            Try
                                ColVal_As_Date = Me.DataGridView5.Rows(vLine).Cells(SelectedColumnName).Value
                                CountingEnable = 1
                            Catch ex As Exception
                                ColVal_As_Date = Today
                                CountingEnable = 0
                                Continue For
                            End Try

                            'To count Dates in months 
                            If ColVal_As_Date.Month = 1 Then
                                CountOfDatesInJAN += 1
                            ElseIf ColVal_As_Date.Month = 2 Then
                                CountOfDatesInFEB += 1
                            ElseIf ColVal_As_Date.Month = 3 Then
                                CountOfDatesInMARCH += 1
                            ElseIf ColVal_As_Date.Month = 4 Then
                                CountOfDatesInAPRIL += 1
                            ElseIf ColVal_As_Date.Month = 5 Then
                                CountOfDatesInMAY += 1
                            ElseIf ColVal_As_Date.Month = 6 Then
                                CountOfDatesInJUNE += 1
                            ElseIf ColVal_As_Date.Month = 7 Then
                                CountOfDatesInJULY += 1
                            ElseIf ColVal_As_Date.Month = 8 Then
                                CountOfDatesInAUGUST += 1
                            ElseIf ColVal_As_Date.Month = 9 Then
                                CountOfDatesInSEPT += 1
                            ElseIf ColVal_As_Date.Month = 10 Then
                                CountOfDatesInOCT += 1
                            ElseIf ColVal_As_Date.Month = 11 Then
                                CountOfDatesInNOV += 1
                            ElseIf ColVal_As_Date.Month = 12 Then
                                CountOfDatesInDEC += 1
                            End If
                            NoOfNotNullValues = NoOfNotNullValues + CountingEnable


                            If DateDiff(DateInterval.Day, ScanMinDate, ColVal_As_Date) <= 0 Then
                                ScanMinDate = ColVal_As_Date
                            Else

                            End If

                            If DateDiff(DateInterval.Day, ScanMaxDate, ColVal_As_Date) >= 0 Then
                                ScanMaxDate = ColVal_As_Date
                            Else

                            End If

                        Next
                    ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule6" Then


                        For vLine As Integer = 0 To Me.DataGridView6.RowCount - 1
                            Try
                                ColVal_As_Date = Me.DataGridView6.Rows(vLine).Cells(SelectedColumnName).Value
                                CountingEnable = 1
                            Catch ex As Exception
                                ColVal_As_Date = Today
                                CountingEnable = 0
                                Continue For
                            End Try

                            'To count Dates in months 
                            If ColVal_As_Date.Month = 1 Then
                                CountOfDatesInJAN += 1
                            ElseIf ColVal_As_Date.Month = 2 Then
                                CountOfDatesInFEB += 1
                            ElseIf ColVal_As_Date.Month = 3 Then
                                CountOfDatesInMARCH += 1
                            ElseIf ColVal_As_Date.Month = 4 Then
                                CountOfDatesInAPRIL += 1
                            ElseIf ColVal_As_Date.Month = 5 Then
                                CountOfDatesInMAY += 1
                            ElseIf ColVal_As_Date.Month = 6 Then
                                CountOfDatesInJUNE += 1
                            ElseIf ColVal_As_Date.Month = 7 Then
                                CountOfDatesInJULY += 1
                            ElseIf ColVal_As_Date.Month = 8 Then
                                CountOfDatesInAUGUST += 1
                            ElseIf ColVal_As_Date.Month = 9 Then
                                CountOfDatesInSEPT += 1
                            ElseIf ColVal_As_Date.Month = 10 Then
                                CountOfDatesInOCT += 1
                            ElseIf ColVal_As_Date.Month = 11 Then
                                CountOfDatesInNOV += 1
                            ElseIf ColVal_As_Date.Month = 12 Then
                                CountOfDatesInDEC += 1
                            End If
                            NoOfNotNullValues = NoOfNotNullValues + CountingEnable


                            If DateDiff(DateInterval.Day, ScanMinDate, ColVal_As_Date) <= 0 Then
                                ScanMinDate = ColVal_As_Date
                            Else

                            End If

                            If DateDiff(DateInterval.Day, ScanMaxDate, ColVal_As_Date) >= 0 Then
                                ScanMaxDate = ColVal_As_Date
                            Else

                            End If

                        Next
                    ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule7" Then


                        For vLine As Integer = 0 To Me.DataGridView7.RowCount - 1
                            Try
                                ColVal_As_Date = Me.DataGridView7.Rows(vLine).Cells(SelectedColumnName).Value
                                CountingEnable = 1
                            Catch ex As Exception
                                ColVal_As_Date = Today
                                CountingEnable = 0
                                Continue For
                            End Try

                            'To count Dates in months 
                            If ColVal_As_Date.Month = 1 Then
                                CountOfDatesInJAN += 1
                            ElseIf ColVal_As_Date.Month = 2 Then
                                CountOfDatesInFEB += 1
                            ElseIf ColVal_As_Date.Month = 3 Then
                                CountOfDatesInMARCH += 1
                            ElseIf ColVal_As_Date.Month = 4 Then
                                CountOfDatesInAPRIL += 1
                            ElseIf ColVal_As_Date.Month = 5 Then
                                CountOfDatesInMAY += 1
                            ElseIf ColVal_As_Date.Month = 6 Then
                                CountOfDatesInJUNE += 1
                            ElseIf ColVal_As_Date.Month = 7 Then
                                CountOfDatesInJULY += 1
                            ElseIf ColVal_As_Date.Month = 8 Then
                                CountOfDatesInAUGUST += 1
                            ElseIf ColVal_As_Date.Month = 9 Then
                                CountOfDatesInSEPT += 1
                            ElseIf ColVal_As_Date.Month = 10 Then
                                CountOfDatesInOCT += 1
                            ElseIf ColVal_As_Date.Month = 11 Then
                                CountOfDatesInNOV += 1
                            ElseIf ColVal_As_Date.Month = 12 Then
                                CountOfDatesInDEC += 1
                            End If
                            NoOfNotNullValues = NoOfNotNullValues + CountingEnable


                            If DateDiff(DateInterval.Day, ScanMinDate, ColVal_As_Date) <= 0 Then
                                ScanMinDate = ColVal_As_Date
                            Else

                            End If

                            If DateDiff(DateInterval.Day, ScanMaxDate, ColVal_As_Date) >= 0 Then
                                ScanMaxDate = ColVal_As_Date
                            Else

                            End If

                        Next
                    ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule8" Then


                        ' DataGridView8 loop. The tally depends only on the month number, so dates
                        ' from different years in the same month share one counter.
                        For vLine As Integer = 0 To Me.DataGridView8.RowCount - 1
                            Try
                                ColVal_As_Date = Me.DataGridView8.Rows(vLine).Cells(SelectedColumnName).Value
                                CountingEnable = 1
                            Catch ex As Exception
                                ColVal_As_Date = Today
                                CountingEnable = 0
                                Continue For
                            End Try

                            'To count Dates in months 
                            If ColVal_As_Date.Month = 1 Then
                                CountOfDatesInJAN += 1
                            ElseIf ColVal_As_Date.Month = 2 Then
                                CountOfDatesInFEB += 1
                            ElseIf ColVal_As_Date.Month = 3 Then
                                CountOfDatesInMARCH += 1
                            ElseIf ColVal_As_Date.Month = 4 Then
                                CountOfDatesInAPRIL += 1
                            ElseIf ColVal_As_Date.Month = 5 Then
                                CountOfDatesInMAY += 1
                            ElseIf ColVal_As_Date.Month = 6 Then
                                CountOfDatesInJUNE += 1
                            ElseIf ColVal_As_Date.Month = 7 Then
                                CountOfDatesInJULY += 1
                            ElseIf ColVal_As_Date.Month = 8 Then
                                CountOfDatesInAUGUST += 1
                            ElseIf ColVal_As_Date.Month = 9 Then
                                CountOfDatesInSEPT += 1
                            ElseIf ColVal_As_Date.Month = 10 Then
                                CountOfDatesInOCT += 1
                            ElseIf ColVal_As_Date.Month = 11 Then
                                CountOfDatesInNOV += 1
                            ElseIf ColVal_As_Date.Month = 12 Then
                                CountOfDatesInDEC += 1
                            End If
                            NoOfNotNullValues = NoOfNotNullValues + CountingEnable


                            If DateDiff(DateInterval.Day, ScanMinDate, ColVal_As_Date) <= 0 Then
                                ScanMinDate = ColVal_As_Date
                            Else

                            End If

                            If DateDiff(DateInterval.Day, ScanMaxDate, ColVal_As_Date) >= 0 Then
                                ScanMaxDate = ColVal_As_Date
                            Else

                            End If

                        Next
                    ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule9" Then


                        For vLine As Integer = 0 To Me.DataGridView9.RowCount - 1
                            Try
                                ColVal_As_Date = Me.DataGridView9.Rows(vLine).Cells(SelectedColumnName).Value
                                CountingEnable = 1
                            Catch ex As Exception
                                ColVal_As_Date = Today
                                CountingEnable = 0
                                Continue For
                            End Try

                            'To count Dates in months 
                            If ColVal_As_Date.Month = 1 Then
                                CountOfDatesInJAN += 1
                            ElseIf ColVal_As_Date.Month = 2 Then
                                CountOfDatesInFEB += 1
                            ElseIf ColVal_As_Date.Month = 3 Then
                                CountOfDatesInMARCH += 1
                            ElseIf ColVal_As_Date.Month = 4 Then
                                CountOfDatesInAPRIL += 1
                            ElseIf ColVal_As_Date.Month = 5 Then
                                CountOfDatesInMAY += 1
                            ElseIf ColVal_As_Date.Month = 6 Then
                                CountOfDatesInJUNE += 1
                            ElseIf ColVal_As_Date.Month = 7 Then
                                CountOfDatesInJULY += 1
                            ElseIf ColVal_As_Date.Month = 8 Then
                                CountOfDatesInAUGUST += 1
                            ElseIf ColVal_As_Date.Month = 9 Then
                                CountOfDatesInSEPT += 1
                            ElseIf ColVal_As_Date.Month = 10 Then
                                CountOfDatesInOCT += 1
                            ElseIf ColVal_As_Date.Month = 11 Then
                                CountOfDatesInNOV += 1
                            ElseIf ColVal_As_Date.Month = 12 Then
                                CountOfDatesInDEC += 1
                            End If
                            NoOfNotNullValues = NoOfNotNullValues + CountingEnable


                            If DateDiff(DateInterval.Day, ScanMinDate, ColVal_As_Date) <= 0 Then
                                ScanMinDate = ColVal_As_Date
                            Else

                            End If

                            If DateDiff(DateInterval.Day, ScanMaxDate, ColVal_As_Date) >= 0 Then
                                ScanMaxDate = ColVal_As_Date
                            Else

                            End If

                        Next
                    ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule10" Then


                        ' DataGridView10 loop, the last branch. Any other page name runs no loop
                        ' and leaves the count at 0, which the check after the loops handles.
                        For vLine As Integer = 0 To Me.DataGridView10.RowCount - 1
                            Try
                                ColVal_As_Date = Me.DataGridView10.Rows(vLine).Cells(SelectedColumnName).Value
                                CountingEnable = 1
                            Catch ex As Exception
                                ColVal_As_Date = Today
                                CountingEnable = 0
                                Continue For
                            End Try

                            'To count Dates in months 
                            If ColVal_As_Date.Month = 1 Then
                                CountOfDatesInJAN += 1
                            ElseIf ColVal_As_Date.Month = 2 Then
                                CountOfDatesInFEB += 1
                            ElseIf ColVal_As_Date.Month = 3 Then
                                CountOfDatesInMARCH += 1
                            ElseIf ColVal_As_Date.Month = 4 Then
                                CountOfDatesInAPRIL += 1
                            ElseIf ColVal_As_Date.Month = 5 Then
                                CountOfDatesInMAY += 1
                            ElseIf ColVal_As_Date.Month = 6 Then
                                CountOfDatesInJUNE += 1
                            ElseIf ColVal_As_Date.Month = 7 Then
                                CountOfDatesInJULY += 1
                            ElseIf ColVal_As_Date.Month = 8 Then
                                CountOfDatesInAUGUST += 1
                            ElseIf ColVal_As_Date.Month = 9 Then
                                CountOfDatesInSEPT += 1
                            ElseIf ColVal_As_Date.Month = 10 Then
                                CountOfDatesInOCT += 1
                            ElseIf ColVal_As_Date.Month = 11 Then
                                CountOfDatesInNOV += 1
                            ElseIf ColVal_As_Date.Month = 12 Then
                                CountOfDatesInDEC += 1
                            End If
                            NoOfNotNullValues = NoOfNotNullValues + CountingEnable


                            If DateDiff(DateInterval.Day, ScanMinDate, ColVal_As_Date) <= 0 Then
                                ScanMinDate = ColVal_As_Date
                            Else

                            End If

                            If DateDiff(DateInterval.Day, ScanMaxDate, ColVal_As_Date) >= 0 Then
                                ScanMaxDate = ColVal_As_Date
                            Else

                            End If

                        Next

                    End If
                    ' A single-line If runs every statement after Then on its line, so both bounds
                    ' become Today only when no date was read. Without it, the label would show
                    ' the seeds from row 0 or the extreme fallback dates.
                    If NoOfNotNullValues = 0 Then ScanMinDate = Today : ScanMaxDate = Today
                    ' "dd MMMM yyyy" prints a two-digit day, the full month name in the current
                    ' culture and a four-digit year. With no dates read, Count is blank because
                    ' "#,#" prints nothing for zero, and Min and Max both show today.
                    Me.lblStat.Text = "     Count: " & CStr(NoOfNotNullValues.ToString("#,#")) & "     Min: " & CStr(ScanMinDate.ToString("dd MMMM yyyy")) & "        Max: " & CStr(ScanMaxDate.ToString("dd MMMM yyyy")) & "    Populations in Jan: " & CStr(CountOfDatesInJAN.ToString("#,#")) & "    Feb: " & CStr(CountOfDatesInFEB.ToString("#,#")) & "    March: " & CStr(CountOfDatesInMARCH.ToString("#,#")) & "    April: " & CStr(CountOfDatesInAPRIL.ToString("#,#")) & "    May: " & CStr(CountOfDatesInMAY.ToString("#,#")) & "    June: " & CStr(CountOfDatesInJUNE.ToString("#,#")) & "    July: " & CStr(CountOfDatesInJULY.ToString("#,#")) & "    August: " & CStr(CountOfDatesInAUGUST.ToString("#,#")) & "    September: " & CStr(CountOfDatesInSEPT.ToString("#,#")) & "    October: " & CStr(CountOfDatesInOCT.ToString("#,#")) & "    November: " & CStr(CountOfDatesInNOV.ToString("#,#")) & "    December: " & CStr(CountOfDatesInDEC.ToString("#,#"))
                    ' Shown only once the whole text is built; an exception before this leaves
                    ' visibility unchanged.
                    Me.lblStat.Visible = True
                Catch ex As Exception

                End Try

            Case Else
                ' Any code not listed above jumps into the numeric pass, whose Exit Sub ends the
                ' method.
                GoTo tryCaseNumber


        End Select


    End Sub

End Class

' Computes summary figures for one column of the grid on the selected tab and writes them as one
' line of text into lblStat. The column name is taken from DataGridView1 at ColumnIndex and then
' looked up by name in whichever of DataGridView1 to DataGridView11 matches the selected tab's
' name. The form's Tag picks one of three branches. Text columns get empty and non-empty counts
' plus a text maximum and minimum. Numeric columns get count, sum, max, min and average, and date
' columns get a count, the earliest and latest date and a tally per calendar month. Option Compare
' Text makes the =, < and > comparisons of strings here ignore case, the Select Case on Tag
' included.
Option Compare Text
Partial Public Class Frm_PercAnalysisResult
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Takes no arguments and reads all its input from form state: Tag, ColumnIndex, the selected
    ''' tab of TabControl1 and that tab's grid, so these must be set before it is called. Each
    ''' branch first clears lblStat and then rebuilds its text in full. When Tag matches none of the
    ''' listed cases, no branch runs and the label keeps its previous text and visibility. Every
    ''' local starts fresh on each call, so repeated calls do not accumulate totals.
    ''' </summary>
    Sub ShowStatistics()
        ' dblMax and dblmin are used only by the numeric branch, which seeds both from row 0
        ' before any comparison reads them.
        Dim dblMax As Double
        Dim dblmin As Double
        Dim dblsum As Double = 0
        ' dblavg is a Double, but the numeric branch computes it through Decimal and stores the
        ' Decimal, rounded to two places, back into it.
        Dim dblavg As Double = 0
        ' dblCount means something different in each branch. In the text branch it is the number
        ' of empty or unreadable rows. In the numeric branch it is the number of cells that
        ' converted to Double, and in the date branch the number that converted to Date. It stays
        ' 0 when the tab name matches no grid.
        Dim dblCount As Double = 0
        ' Used only by the text branch. Despite its name it counts non-empty cells, since each row
        ' adds 1 when its text is not empty and 0 otherwise. After the loop it holds the non-empty
        ' total, and during the loop a value of 1 marks the first non-empty row.
        Dim dblNulls As Double = 0
        ' The name always comes from DataGridView1's columns, whichever tab is selected, and the
        ' other grids are then indexed by that name, so each grid needs a column of the same name.
        ' This line sits outside any Try, so a ColumnIndex out of range for DataGridView1 raises
        ' out of this method. A grid without the column makes each cell read throw, and the
        ' per-row catches treat this as an empty or skipped row.
        Dim strColName As String = DataGridView1.Columns(ColumnIndex).Name

        ' Tag is compared as text without regard to case, so "s", "n", "C" and "d" select the same
        ' branches as "S", "N", "c" and "D", and a lower-case type name such as "system.string"
        ' matches as well. Only one branch runs per call.
        Select Case Me.Tag
            ' Boolean, Byte and Char columns are handled here as text, so their ToString forms are
            ' ranked as strings. "False" ranks below "True", and for the bytes 255 and 3 "255"
            ' ranks below "3", so 3 is shown as the maximum.
            Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"

                ' Clearing before the Try means any exception below leaves the label empty rather
                ' than showing figures from the previous column.
                Me.lblStat.Text = Nothing
                Try
                    ' objMax is an Object so it can hold the raw row-0 value, the fallback 0, or
                    ' the String taken from a later row, and the display calls ToString on it. If
                    ' the tab name matches no grid it stays Nothing. ToString then throws at the
                    ' display step, and the outer catch leaves the label blank.
                    Dim objMax As Object = Nothing
                    Try
                        ' Tabs map to grids by name: TabPage_Rule1 to TabPage_Rule10 read
                        ' DataGridView1 to DataGridView10, and TabPage_RuleAll reads
                        ' DataGridView11. The same chain of tests repeats for every read in this
                        ' method, so a new tab or grid is seen only where it is added to each
                        ' chain. Rows(0) on a grid with no rows throws and lands in the catch
                        ' below.
                        If Me.TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                            ' The seed keeps the cell's own value until a non-empty row replaces
                            ' it with a String. When no row has text, this raw value is what gets
                            ' shown. A DBNull seed prints as empty text, while a seed of Nothing
                            ' makes the display step throw and leaves the label blank.
                            objMax = Me.DataGridView1.Rows(0).Cells(strColName).Value
                        ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                            objMax = Me.DataGridView2.Rows(0).Cells(strColName).Value
                        ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
                            objMax = Me.DataGridView3.Rows(0).Cells(strColName).Value
                        ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
                            objMax = Me.DataGridView4.Rows(0).Cells(strColName).Value
                        ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
                            objMax = Me.DataGridView5.Rows(0).Cells(strColName).Value
                        ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule6" Then
                            objMax = Me.DataGridView6.Rows(0).Cells(strColName).Value
                        ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule7" Then
                            objMax = Me.DataGridView7.Rows(0).Cells(strColName).Value
                        ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule8" Then
                            objMax = Me.DataGridView8.Rows(0).Cells(strColName).Value
                        ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule9" Then
                            objMax = Me.DataGridView9.Rows(0).Cells(strColName).Value
                        ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule10" Then
                            objMax = Me.DataGridView10.Rows(0).Cells(strColName).Value
                        ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_RuleAll" Then
                            objMax = Me.DataGridView11.Rows(0).Cells(strColName).Value
                        End If
                    Catch ex As Exception
                        ' The fallback 0 is shown only when no row has a value; the first non-empty
                        ' row read below replaces it. The same holds for the min seed below.
                        objMax = 0
                    End Try

                    ' objMin is seeded by its own read of row 0 through the same tab chain. With
                    ' an empty grid both reads throw, so both bounds start at 0.
                    Dim objMin As Object = Nothing
                    Try
                        If Me.TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                            objMin = Me.DataGridView1.Rows(0).Cells(strColName).Value
                        ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                            objMin = Me.DataGridView2.Rows(0).Cells(strColName).Value
                        ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
                            objMin = Me.DataGridView3.Rows(0).Cells(strColName).Value
                        ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
                            objMin = Me.DataGridView4.Rows(0).Cells(strColName).Value
                        ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
                            objMin = Me.DataGridView5.Rows(0).Cells(strColName).Value
                        ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule6" Then
                            objMin = Me.DataGridView6.Rows(0).Cells(strColName).Value
                        ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule7" Then
                            objMin = Me.DataGridView7.Rows(0).Cells(strColName).Value
                        ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule8" Then
                            objMin = Me.DataGridView8.Rows(0).Cells(strColName).Value
                        ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule9" Then
                            objMin = Me.DataGridView9.Rows(0).Cells(strColName).Value
                        ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule10" Then
                            objMin = Me.DataGridView10.Rows(0).Cells(strColName).Value
                        ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_RuleAll" Then
                            objMin = Me.DataGridView11.Rows(0).Cells(strColName).Value
                        End If
                    Catch ex As Exception
                        objMin = 0
                    End Try

                    ' The bound is the selected tab's grid's row count.
                    For i As Integer = 0 To SelectedGridRowCount(Me.TabControl1) - 1
                        ' _Value holds the raw cell value. intValue is not a number from the cell
                        ' but an Object flag of 0 or 1 telling whether the cell had text; it is
                        ' added to dblNulls and tested against 1 below.
                        Dim _Value As Object = Nothing
                        Dim intValue As Object = Nothing
                        ' Each row's read is wrapped on its own, so one unreadable row, or a grid
                        ' lacking the column, costs only that row and not the whole branch.
                        Try
                            If Me.TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                                _Value = Me.DataGridView1.Rows(i).Cells(strColName).Value
                            ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                                _Value = Me.DataGridView2.Rows(i).Cells(strColName).Value
                            ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
                                _Value = Me.DataGridView3.Rows(i).Cells(strColName).Value
                            ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
                                _Value = Me.DataGridView4.Rows(i).Cells(strColName).Value
                            ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
                                _Value = Me.DataGridView5.Rows(i).Cells(strColName).Value
                            ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule6" Then
                                _Value = Me.DataGridView6.Rows(i).Cells(strColName).Value
                            ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule7" Then
                                _Value = Me.DataGridView7.Rows(i).Cells(strColName).Value
                            ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule8" Then
                                _Value = Me.DataGridView8.Rows(i).Cells(strColName).Value
                            ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule9" Then
                                _Value = Me.DataGridView9.Rows(i).Cells(strColName).Value
                            ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule10" Then
                                _Value = Me.DataGridView10.Rows(i).Cells(strColName).Value
                            ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_RuleAll" Then
                                _Value = Me.DataGridView11.Rows(i).Cells(strColName).Value
                            End If
                            ' Comparing a String with Nothing by = is true for the empty string
                            ' too, and DBNull.Value gives an empty string from ToString, so DBNull
                            ' and "" both score 0. A cell whose Value is Nothing makes ToString
                            ' throw, and the catch scores it 0 as well. A cell holding only spaces
                            ' is not empty and scores 1.
                            If (_Value.ToString = Nothing) Then
                                intValue = 0
                            Else
                                intValue = 1
                            End If
                        Catch ex As Exception
                            ' Setting _Value to 0 here has no effect on the results, because
                            ' intValue 0 keeps this row out of the max and min tests.
                            _Value = 0
                            intValue = 0
                        End Try
                        ' The running total drives the tests below. While it is 1 the current row
                        ' is the first non-empty one and is taken whatever the seeds hold; from 2
                        ' on, the ordinary comparisons apply.
                        dblNulls += intValue
                        ' Option Compare Text makes the > and < tests below case-insensitive text
                        ' comparisons in the current culture. "apple" and "Apple" rank equal, and
                        ' numbers held as text order by character, so "10" sorts before "9". Empty
                        ' cells and rows that failed to read are left out, and the first non-empty
                        ' row replaces both seeds.
                        If intValue = 1 Then
                            'get maximum and minimum value
                            If dblNulls > 1 AndAlso objMax.ToString > _Value.ToString() Then

                            Else
                                ' A value that ranks equal to the current maximum is not greater
                                ' than it, so it takes its place. Among values that rank equal
                                ' under text comparison the last one read is shown, so for "apple"
                                ' then "Apple" the label shows "Apple".
                                objMax = _Value.ToString
                            End If
                            ' The minimum keeps the same tie rule: a value that ranks equal is not
                            ' less than the current minimum, so the later row replaces it. Rows
                            ' "b", "A", "a" end with the minimum "a" and the maximum "b".
                            If dblNulls > 1 AndAlso objMin.ToString < _Value.ToString() Then

                            Else
                                ' From here on both bounds hold Strings, so every later test
                                ' compares text with text under the same case-insensitive rule.
                                objMin = _Value.ToString
                            End If
                        Else


                        End If
                    Next

                    ' Empty rows are found by subtraction rather than counted: the grid's
                    ' Rows.Count minus the non-empty total. The subtraction turns
                    ' dblNulls.ToString back into a number, so 10 rows with 7 non-empty give 3.
                    ' Rows that failed to read fall on the empty side because they added nothing
                    ' to dblNulls.
                    If Me.TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                        dblCount = Me.DataGridView1.Rows.Count - dblNulls.ToString
                    ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                        dblCount = Me.DataGridView2.Rows.Count - dblNulls.ToString
                    ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
                        dblCount = Me.DataGridView3.Rows.Count - dblNulls.ToString
                    ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
                        dblCount = Me.DataGridView4.Rows.Count - dblNulls.ToString
                    ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
                        dblCount = Me.DataGridView5.Rows.Count - dblNulls.ToString
                    ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule6" Then
                        dblCount = Me.DataGridView6.Rows.Count - dblNulls.ToString
                    ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule7" Then
                        dblCount = Me.DataGridView7.Rows.Count - dblNulls.ToString
                    ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule8" Then
                        dblCount = Me.DataGridView8.Rows.Count - dblNulls.ToString
                    ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule9" Then
                        dblCount = Me.DataGridView9.Rows.Count - dblNulls.ToString
                    ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule10" Then
                        dblCount = Me.DataGridView10.Rows.Count - dblNulls.ToString
                    ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_RuleAll" Then
                        dblCount = Me.DataGridView11.Rows.Count - dblNulls.ToString
                    End If

                    ' The figure captioned as null values is dblCount and the non-null figure is
                    ' dblNulls. The "#,#" format prints 0 as empty text, so a column with no empty
                    ' cells shows nothing after its caption. It prints 1234 with the current
                    ' culture's group separator, for example "1,234". The maximum and minimum
                    ' print as the text they were stored with.
                    lblStat.Text = "Count Of Null Values:   " & dblCount.ToString("#,#") & "                             Count of Non-Null Values:   " & dblNulls.ToString("#,#") & "                          Maximum Value:  " & objMax.ToString() & "            Minimum Value:     " & objMin.ToString() & ""

                    ' Visible is set only after the text is built. When an exception leaves the
                    ' branch early, the label is cleared but keeps the visibility it had.
                    lblStat.Visible = True
                Catch ex As Exception
                End Try
            ' The type names and the codes "N" and "c" share one branch, in which every value is
            ' converted to Double. Decimal, Int64 and UInt64 values beyond 2^53 can lose
            ' precision, so 9007199254740993 converts to 9007199254740992.
            Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"

                ' Cleared first so that a failure anywhere in this branch, the average step
                ' included, leaves no stale figures from an earlier call.
                Me.lblStat.Text = Nothing
                Try
                    Try
                        If Me.TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                            ' The cell value converts implicitly, and DBNull or non-numeric text
                            ' throws, and the first number read below replaces the seed. Row 0 is
                            ' visited again by the loop, which leaves the seed unchanged.
                            dblMax = Me.DataGridView1.Rows(0).Cells(strColName).Value
                        ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                            dblMax = Me.DataGridView2.Rows(0).Cells(strColName).Value
                        ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
                            dblMax = Me.DataGridView3.Rows(0).Cells(strColName).Value
                        ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
                            dblMax = Me.DataGridView4.Rows(0).Cells(strColName).Value
                        ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
                            dblMax = Me.DataGridView5.Rows(0).Cells(strColName).Value
                        ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule6" Then
                            dblMax = Me.DataGridView6.Rows(0).Cells(strColName).Value
                        ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule7" Then
                            dblMax = Me.DataGridView7.Rows(0).Cells(strColName).Value
                        ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule8" Then
                            dblMax = Me.DataGridView8.Rows(0).Cells(strColName).Value
                        ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule9" Then
                            dblMax = Me.DataGridView9.Rows(0).Cells(strColName).Value
                        ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule10" Then
                            dblMax = Me.DataGridView10.Rows(0).Cells(strColName).Value
                        ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_RuleAll" Then
                            dblMax = Me.DataGridView11.Rows(0).Cells(strColName).Value
                        End If
                    Catch ex As Exception
                        ' Any finite value is at least Double.MinValue, so the first cell that
                        ' converts in the loop replaces it. When none converts, the average step
                        ' fails before the label is written, so this value never reaches the
                        ' display.
                        dblMax = Double.MinValue
                    End Try

                    Try
                        If Me.TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                            ' The minimum seed is a second, separate read of the same row-0 cell,
                            ' taken through the same conversion as the maximum seed.
                            dblmin = Me.DataGridView1.Rows(0).Cells(strColName).Value
                        ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                            dblmin = Me.DataGridView2.Rows(0).Cells(strColName).Value
                        ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
                            dblmin = Me.DataGridView3.Rows(0).Cells(strColName).Value
                        ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
                            dblmin = Me.DataGridView4.Rows(0).Cells(strColName).Value
                        ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
                            dblmin = Me.DataGridView5.Rows(0).Cells(strColName).Value
                        ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule6" Then
                            dblmin = Me.DataGridView6.Rows(0).Cells(strColName).Value
                        ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule7" Then
                            dblmin = Me.DataGridView7.Rows(0).Cells(strColName).Value
                        ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule8" Then
                            dblmin = Me.DataGridView8.Rows(0).Cells(strColName).Value
                        ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule9" Then
                            dblmin = Me.DataGridView9.Rows(0).Cells(strColName).Value
                        ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule10" Then
                            dblmin = Me.DataGridView10.Rows(0).Cells(strColName).Value
                        ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_RuleAll" Then
                            dblmin = Me.DataGridView11.Rows(0).Cells(strColName).Value
                        End If
                    Catch ex As Exception
                        ' Double.MaxValue mirrors the maximum fallback: any finite value is at
                        ' most this, so the first value the loop converts takes over.
                        dblmin = Double.MaxValue
                    End Try

                    ' These loops run to the grid's RowCount directly, unlike the text branch. At
                    ' most one of them runs per call, because the tab name selects a single arm of
                    ' the chain. Sum, count, max and min accumulate in the method-level locals
                    ' shared by all eleven loops.
                    If Me.TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                        For i As Integer = 0 To Me.DataGridView1.RowCount - 1
                            Dim intValue As Double
                            Dim intCount As Double
                            Try
                                ' CDbl throws on DBNull and on text that is not a number, and
                                ' those rows are skipped. A cell whose Value is Nothing converts
                                ' to 0 without an error. It is then counted, adds 0 to the sum and
                                ' can become the minimum or maximum. Numeric text such as "12.5"
                                ' is parsed with the current culture's separators.
                                intValue = CDbl(Me.DataGridView1.Rows(i).Cells(strColName).Value)
                                intCount = 1
                            Catch ex As Exception
                                intValue = 0
                                intCount = 0
                                Continue For
                            End Try


                            ' A cell that failed conversion skipped the rest of the loop, so it
                            ' adds nothing here and meets no max or min test.
                            dblsum += intValue
                            ' At this point intCount is always 1, so dblCount ends as the number
                            ' of converted cells and becomes the divisor of the average.
                            dblCount += intCount


                            'get maximum and minimum value
                            If (dblMax <= intValue) Then
                                ' With <= a tie reassigns the same number, which changes nothing.
                                ' For cells 4, -2 and 7, with row 0 giving the seed 4, the maximum
                                ' ends at 7 and the minimum at -2, Count is 3, Sum is 9 and Avg is
                                ' 3.
                                dblMax = intValue
                            End If
                            If (dblmin >= intValue) Then
                                dblmin = intValue
                            End If
                        Next
                    ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                        ' Same steps as the DataGridView1 loop, reading DataGridView2. Every
                        ' per-grid loop in this branch follows that pattern, so a change to one
                        ' keeps the tabs consistent only if it is made in all eleven.
                        For i As Integer = 0 To Me.DataGridView2.RowCount - 1
                            Dim intValue As Double
                            Dim intCount As Double
                            Try
                                intValue = CDbl(Me.DataGridView2.Rows(i).Cells(strColName).Value)
                                intCount = 1
                            Catch ex As Exception
                                intValue = 0
                                intCount = 0
                                Continue For
                            End Try


                            ' The sum is a Double and carries binary rounding, so ten cells of 0.1
                            ' add to 0.9999999999999999 rather than 1. The "#,#" display rounds it
                            ' to a whole number and shows 1, and the average is taken from this
                            ' unrounded value.
                            dblsum += intValue
                            dblCount += intCount


                            'get maximum and minimum value
                            If (dblMax <= intValue) Then
                                dblMax = intValue
                            End If
                            If (dblmin >= intValue) Then
                                dblmin = intValue
                            End If
                        Next
                    ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
                        For i As Integer = 0 To Me.DataGridView3.RowCount - 1
                            Dim intValue As Double
                            Dim intCount As Double
                            Try
                                intValue = CDbl(Me.DataGridView3.Rows(i).Cells(strColName).Value)
                                intCount = 1
                            Catch ex As Exception
                                intValue = 0
                                intCount = 0
                                Continue For
                            End Try


                            dblsum += intValue
                            dblCount += intCount


                            'get maximum and minimum value
                            If (dblMax <= intValue) Then
                                dblMax = intValue
                            End If
                            If (dblmin >= intValue) Then
                                dblmin = intValue
                            End If
                        Next
                    ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
                        For i As Integer = 0 To Me.DataGridView4.RowCount - 1
                            Dim intValue As Double
                            Dim intCount As Double
                            Try
                                intValue = CDbl(Me.DataGridView4.Rows(i).Cells(strColName).Value)
                                intCount = 1
                            Catch ex As Exception
                                intValue = 0
                                intCount = 0
                                Continue For
                            End Try


                            dblsum += intValue
                            dblCount += intCount


                            'get maximum and minimum value
                            If (dblMax <= intValue) Then
                                dblMax = intValue
                            End If
                            If (dblmin >= intValue) Then
                                dblmin = intValue
                            End If
                        Next
                    ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
                        For i As Integer = 0 To Me.DataGridView5.RowCount - 1
                            Dim intValue As Double
                            Dim intCount As Double
                            Try
                                intValue = CDbl(Me.DataGridView5.Rows(i).Cells(strColName).Value)
                                intCount = 1
                            Catch ex As Exception
                                intValue = 0
                                intCount = 0
                                Continue For
                            End Try


                            dblsum += intValue
                            dblCount += intCount


                            'get maximum and minimum value
                            If (dblMax <= intValue) Then
                                dblMax = intValue
                            End If
                            If (dblmin >= intValue) Then
                                dblmin = intValue
                            End If
                        Next
                    ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule6" Then
                        For i As Integer = 0 To Me.DataGridView6.RowCount - 1
                            Dim intValue As Double
                            Dim intCount As Double
                            Try
                                intValue = CDbl(Me.DataGridView6.Rows(i).Cells(strColName).Value)
                                intCount = 1
                            Catch ex As Exception
                                intValue = 0
                                intCount = 0
                                Continue For
                            End Try


                            dblsum += intValue
                            dblCount += intCount


                            'get maximum and minimum value
                            If (dblMax <= intValue) Then
                                dblMax = intValue
                            End If
                            If (dblmin >= intValue) Then
                                dblmin = intValue
                            End If
                        Next
                    ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule7" Then
                        For i As Integer = 0 To Me.DataGridView7.RowCount - 1
                            Dim intValue As Double
                            Dim intCount As Double
                            Try
                                intValue = CDbl(Me.DataGridView7.Rows(i).Cells(strColName).Value)
                                intCount = 1
                            Catch ex As Exception
                                intValue = 0
                                intCount = 0
                                Continue For
                            End Try


                            dblsum += intValue
                            dblCount += intCount


                            'get maximum and minimum value
                            If (dblMax <= intValue) Then
                                dblMax = intValue
                            End If
                            If (dblmin >= intValue) Then
                                dblmin = intValue
                            End If
                        Next
                    ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule8" Then
                        For i As Integer = 0 To Me.DataGridView8.RowCount - 1
                            Dim intValue As Double
                            Dim intCount As Double
                            Try
                                intValue = CDbl(Me.DataGridView8.Rows(i).Cells(strColName).Value)
                                intCount = 1
                            Catch ex As Exception
                                intValue = 0
                                intCount = 0
                                Continue For
                            End Try


                            dblsum += intValue
                            dblCount += intCount


                            'get maximum and minimum value
                            If (dblMax <= intValue) Then
                                dblMax = intValue
                            End If
                            If (dblmin >= intValue) Then
                                dblmin = intValue
                            End If
                        Next
                    ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule9" Then
                        For i As Integer = 0 To Me.DataGridView9.RowCount - 1
                            Dim intValue As Double
                            Dim intCount As Double
                            Try
                                intValue = CDbl(Me.DataGridView9.Rows(i).Cells(strColName).Value)
                                intCount = 1
                            Catch ex As Exception
                                intValue = 0
                                intCount = 0
                                Continue For
                            End Try


                            dblsum += intValue
                            dblCount += intCount


                            'get maximum and minimum value
                            If (dblMax <= intValue) Then
                                dblMax = intValue
                            End If
                            If (dblmin >= intValue) Then
                                dblmin = intValue
                            End If
                        Next
                    ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule10" Then
                        For i As Integer = 0 To Me.DataGridView10.RowCount - 1
                            Dim intValue As Double
                            Dim intCount As Double
                            Try
                                intValue = CDbl(Me.DataGridView10.Rows(i).Cells(strColName).Value)
                                intCount = 1
                            Catch ex As Exception
                                intValue = 0
                                intCount = 0
                                Continue For
                            End Try


                            dblsum += intValue
                            dblCount += intCount


                            'get maximum and minimum value
                            If (dblMax <= intValue) Then
                                dblMax = intValue
                            End If
                            If (dblmin >= intValue) Then
                                dblmin = intValue
                            End If
                        Next
                    ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_RuleAll" Then
                        ' TabPage_RuleAll reads the eleventh grid, DataGridView11; otherwise the
                        ' loop matches the others.
                        For i As Integer = 0 To Me.DataGridView11.RowCount - 1
                            Dim intValue As Double
                            Dim intCount As Double
                            Try
                                intValue = CDbl(Me.DataGridView11.Rows(i).Cells(strColName).Value)
                                intCount = 1
                            Catch ex As Exception
                                intValue = 0
                                intCount = 0
                                Continue For
                            End Try


                            dblsum += intValue
                            dblCount += intCount


                            'get maximum and minimum value
                            If (dblMax <= intValue) Then
                                dblMax = intValue
                            End If
                            If (dblmin >= intValue) Then
                                dblmin = intValue
                            End If
                        Next
                    End If

                    ' With no cell converted, dblCount is 0 and 0 / 0 gives NaN, which CDec cannot
                    ' hold. The OverflowException goes to the outer catch, so the label stays
                    ' blank. Otherwise a sum of 10 over 4 values gives 2.5. The rounding that
                    ' follows goes to even at two places, so 2.345 becomes 2.34. The "#,0.##"
                    ' display keeps them, so an average of 2.46 shows as 2.46.
                    dblavg = CDec(dblsum / dblCount)

                    ' Round the values to two decimal places
                    dblavg = Math.Round(CDec(dblavg), 2)
                    ' The average was computed above from the unrounded sum, so only the displayed
                    ' Sum changes here. String.Contains is an ordinal, case-sensitive check that
                    ' Option Compare Text does not affect, so a name holding "percentageof" in
                    ' lower case is not matched. Math.Round on a Double rounds halves to even, so
                    ' 12.5 becomes 12 and 13.5 becomes 14.
                    If strColName.Contains("PercentageOf") Then
                        dblsum = Math.Round(dblsum)
                    End If
                    ' Display the metrics
                    lblStat.Text = "                             Count: " & dblCount.ToString("#,#") & "             Sum: " & dblsum.ToString("#,#") & "             Max: " & dblMax.ToString("#,#") & "            Min: " & dblmin.ToString("#,#") & "            Avg: " & dblavg.ToString("#,0.##")
                    ' The text set just above prints Count, Sum, Max and Min with "#,#", which
                    ' rounds each to a whole number and prints 0 as empty text. In an English
                    ' culture a maximum of 1234.6 shows as "1,235", and a minimum of 0 shows
                    ' nothing. Only Avg uses "#,0.##", which keeps up to two decimals and prints 0
                    ' as "0".
                    lblStat.Visible = True
                Catch ex As Exception
                End Try
            ' TimeSpan columns reach this branch, but a TimeSpan does not convert to Date. Every
            ' row goes to the catches and is skipped.
            Case "D", "System.DateTime", "System.TimeSpan"

                ' There is one Integer counter per calendar month, summed across all years, so
                ' dates with the same month in different years add to the same counter. They print
                ' with "#,#", so a month with no dates shows nothing after its name.
                Dim dblJan As Integer = 0
                Dim dblFeb As Integer = 0
                Dim dblMar As Integer = 0
                Dim dblApr As Integer = 0
                Dim dblMay As Integer = 0
                Dim dblJun As Integer = 0
                Dim dblJul As Integer = 0
                Dim dblAug As Integer = 0
                Dim dblSep As Integer = 0
                Dim dblOct As Integer = 0
                Dim dblNov As Integer = 0
                Dim dblDec As Integer = 0

                ' As in the other branches, clearing first leaves the label empty if anything
                ' below throws.
                Me.lblStat.Text = Nothing
                Try


                    Dim dtmDateMin As Date
                    Try
                        If Me.TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                            ' The min seed passes through ToString and is parsed back under
                            ' current-culture rules, while the max seed below converts the cell
                            ' value directly. Either falls back to the far end of the date range, which
                            ' the first date read below replaces, when row 0 is missing or not a date.
                            dtmDateMin = Me.DataGridView1.Rows(0).Cells(strColName).Value.ToString
                        ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                            dtmDateMin = Me.DataGridView2.Rows(0).Cells(strColName).Value.ToString
                        ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
                            dtmDateMin = Me.DataGridView3.Rows(0).Cells(strColName).Value.ToString
                        ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
                            dtmDateMin = Me.DataGridView4.Rows(0).Cells(strColName).Value.ToString
                        ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
                            dtmDateMin = Me.DataGridView5.Rows(0).Cells(strColName).Value.ToString
                        ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule6" Then
                            dtmDateMin = Me.DataGridView6.Rows(0).Cells(strColName).Value.ToString
                        ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule7" Then
                            dtmDateMin = Me.DataGridView7.Rows(0).Cells(strColName).Value.ToString
                        ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule8" Then
                            dtmDateMin = Me.DataGridView8.Rows(0).Cells(strColName).Value.ToString
                        ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule9" Then
                            dtmDateMin = Me.DataGridView9.Rows(0).Cells(strColName).Value.ToString
                        ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule10" Then
                            dtmDateMin = Me.DataGridView10.Rows(0).Cells(strColName).Value.ToString
                        ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_RuleAll" Then
                            dtmDateMin = Me.DataGridView11.Rows(0).Cells(strColName).Value.ToString
                        End If
                    Catch ex As Exception
                        ' With Date.MaxValue as the seed, the first converted date in the loop
                        ' becomes the minimum, since its day difference from MaxValue is never
                        ' positive.
                        dtmDateMin = Date.MaxValue
                    End Try

                    Dim dtmDateMax As Date
                    Try
                        If Me.TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                            dtmDateMax = Me.DataGridView1.Rows(0).Cells(strColName).Value
                        ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                            dtmDateMax = Me.DataGridView2.Rows(0).Cells(strColName).Value
                        ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
                            dtmDateMax = Me.DataGridView3.Rows(0).Cells(strColName).Value
                        ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
                            dtmDateMax = Me.DataGridView4.Rows(0).Cells(strColName).Value
                        ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
                            dtmDateMax = Me.DataGridView5.Rows(0).Cells(strColName).Value
                        ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule6" Then
                            dtmDateMax = Me.DataGridView6.Rows(0).Cells(strColName).Value
                        ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule7" Then
                            dtmDateMax = Me.DataGridView7.Rows(0).Cells(strColName).Value
                        ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule8" Then
                            dtmDateMax = Me.DataGridView8.Rows(0).Cells(strColName).Value
                        ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule9" Then
                            dtmDateMax = Me.DataGridView9.Rows(0).Cells(strColName).Value
                        ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule10" Then
                            dtmDateMax = Me.DataGridView10.Rows(0).Cells(strColName).Value
                        ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_RuleAll" Then
                            dtmDateMax = Me.DataGridView11.Rows(0).Cells(strColName).Value
                        End If
                    Catch ex As Exception
                        ' Date.MinValue works the same way for the maximum: the day difference
                        ' from it to any date is never negative, so the first converted date
                        ' replaces it.
                        dtmDateMax = Date.MinValue
                    End Try

                    ' When no tab name matches, no loop runs and no seed is assigned. The label
                    ' then shows a blank count, with both dates at today.
                    If Me.TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                        For i As Integer = 0 To Me.DataGridView1.RowCount - 1
                            ' Months are matched by the date's month number, so the month counters
                            ' rise under any culture.
                            Dim dtmDate As Date
                            Dim intCount As Double
                            Try
                                ' The implicit conversion accepts Date values, throws on DBNull
                                ' and parses text under the current culture. A cell whose Value is
                                ' Nothing converts without an error to the default Date, the first
                                ' of January of year 1. That cell is counted, tallied under
                                ' January and becomes the minimum.
                                dtmDate = Me.DataGridView1.Rows(i).Cells(strColName).Value
                                intCount = 1
                            Catch ex As Exception
                                ' A failed row is skipped: it is kept out of Count, the month
                                ' tally and the min and max tests.
                                dtmDate = Today
                                intCount = 0
                                Continue For
                            End Try

                            'Count how many populations are in each month
                            If (dtmDate.Month = 1) Then
                                dblJan = dblJan + 1
                            ElseIf (dtmDate.Month = 2) Then
                                dblFeb = dblFeb + 1
                            ElseIf (dtmDate.Month = 3) Then
                                dblMar = dblMar + 1
                            ElseIf (dtmDate.Month = 4) Then
                                dblApr = dblApr + 1
                            ElseIf (dtmDate.Month = 5) Then
                                dblMay = dblMay + 1
                            ElseIf (dtmDate.Month = 6) Then
                                dblJun = dblJun + 1
                            ElseIf (dtmDate.Month = 7) Then
                                dblJul = dblJul + 1
                            ElseIf (dtmDate.Month = 8) Then
                                dblAug = dblAug + 1
                            ElseIf (dtmDate.Month = 9) Then
                                dblSep = dblSep + 1
                            ElseIf (dtmDate.Month = 10) Then
                                dblOct = dblOct + 1
                            ElseIf (dtmDate.Month = 11) Then
                                dblNov = dblNov + 1
                            ElseIf (dtmDate.Month = 12) Then
                                dblDec = dblDec + 1
                            End If
                            ' Every converted date raises exactly one month counter and adds 1
                            ' here, so Count always equals the sum of the twelve month figures.
                            dblCount += intCount


                            'get maximum and minimum value
                            If (DateDiff(DateInterval.Day, dtmDateMin, dtmDate) > 0) Then
                            Else
                                ' A difference of 0 days, as for two values on the same day, falls
                                ' to the Else, so the later row replaces the minimum.
                                dtmDateMin = dtmDate
                            End If
                            If (DateDiff(DateInterval.Day, dtmDateMax, dtmDate) < 0) Then
                            Else
                                ' Suppose the maximum is on the 10th of a month. A row on the 2nd
                                ' of that month gives -8 and is left out, while a row on the 15th
                                ' gives 5 and becomes the maximum. A difference of 0 replaces it,
                                ' as for the minimum.
                                dtmDateMax = dtmDate
                            End If
                        Next
                    ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                        ' The DataGridView2 loop repeats the DataGridView1 steps. Each grid's loop
                        ' in this branch differs only in the grid it reads, so a change to the
                        ' tally or to the min and max tests applies to a tab only if made in its
                        ' own loop.
                        For i As Integer = 0 To Me.DataGridView2.RowCount - 1
                            Dim dtmDate As Date
                            Dim intCount As Double
                            Try
                                dtmDate = Me.DataGridView2.Rows(i).Cells(strColName).Value
                                intCount = 1
                            Catch ex As Exception
                                dtmDate = Today
                                intCount = 0
                                Continue For
                            End Try

                            'Count how many populations are in each month
                            If (dtmDate.Month = 1) Then
                                dblJan = dblJan + 1
                            ElseIf (dtmDate.Month = 2) Then
                                dblFeb = dblFeb + 1
                            ElseIf (dtmDate.Month = 3) Then
                                dblMar = dblMar + 1
                            ElseIf (dtmDate.Month = 4) Then
                                dblApr = dblApr + 1
                            ElseIf (dtmDate.Month = 5) Then
                                dblMay = dblMay + 1
                            ElseIf (dtmDate.Month = 6) Then
                                dblJun = dblJun + 1
                            ElseIf (dtmDate.Month = 7) Then
                                dblJul = dblJul + 1
                            ElseIf (dtmDate.Month = 8) Then
                                dblAug = dblAug + 1
                            ElseIf (dtmDate.Month = 9) Then
                                dblSep = dblSep + 1
                            ElseIf (dtmDate.Month = 10) Then
                                dblOct = dblOct + 1
                            ElseIf (dtmDate.Month = 11) Then
                                dblNov = dblNov + 1
                            ElseIf (dtmDate.Month = 12) Then
                                dblDec = dblDec + 1
                            End If
                            dblCount += intCount


                            'get maximum and minimum value
                            If (DateDiff(DateInterval.Day, dtmDateMin, dtmDate) > 0) Then
                            Else
                                dtmDateMin = dtmDate
                            End If
                            If (DateDiff(DateInterval.Day, dtmDateMax, dtmDate) < 0) Then
                            Else
                                dtmDateMax = dtmDate
                            End If
                        Next
                    ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
                        For i As Integer = 0 To Me.DataGridView3.RowCount - 1
                            Dim dtmDate As Date
                            Dim intCount As Double
                            Try
                                dtmDate = Me.DataGridView3.Rows(i).Cells(strColName).Value
                                intCount = 1
                            Catch ex As Exception
                                dtmDate = Today
                                intCount = 0
                                Continue For
                            End Try

                            'Count how many populations are in each month
                            If (dtmDate.Month = 1) Then
                                dblJan = dblJan + 1
                            ElseIf (dtmDate.Month = 2) Then
                                dblFeb = dblFeb + 1
                            ElseIf (dtmDate.Month = 3) Then
                                dblMar = dblMar + 1
                            ElseIf (dtmDate.Month = 4) Then
                                dblApr = dblApr + 1
                            ElseIf (dtmDate.Month = 5) Then
                                dblMay = dblMay + 1
                            ElseIf (dtmDate.Month = 6) Then
                                dblJun = dblJun + 1
                            ElseIf (dtmDate.Month = 7) Then
                                dblJul = dblJul + 1
                            ElseIf (dtmDate.Month = 8) Then
                                dblAug = dblAug + 1
                            ElseIf (dtmDate.Month = 9) Then
                                dblSep = dblSep + 1
                            ElseIf (dtmDate.Month = 10) Then
                                dblOct = dblOct + 1
                            ElseIf (dtmDate.Month = 11) Then
                                dblNov = dblNov + 1
                            ElseIf (dtmDate.Month = 12) Then
                                dblDec = dblDec + 1
                            End If
                            dblCount += intCount


                            'get maximum and minimum value
                            If (DateDiff(DateInterval.Day, dtmDateMin, dtmDate) > 0) Then
                            Else
                                dtmDateMin = dtmDate
                            End If
                            If (DateDiff(DateInterval.Day, dtmDateMax, dtmDate) < 0) Then
                            Else
                                dtmDateMax = dtmDate
                            End If
                        Next
                    ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
                        For i As Integer = 0 To Me.DataGridView4.RowCount - 1
                            Dim dtmDate As Date
                            Dim intCount As Double
                            Try
                                dtmDate = Me.DataGridView4.Rows(i).Cells(strColName).Value
                                intCount = 1
                            Catch ex As Exception
                                dtmDate = Today
                                intCount = 0
                                Continue For
                            End Try

                            'Count how many populations are in each month
                            If (dtmDate.Month = 1) Then
                                dblJan = dblJan + 1
                            ElseIf (dtmDate.Month = 2) Then
                                dblFeb = dblFeb + 1
                            ElseIf (dtmDate.Month = 3) Then
                                dblMar = dblMar + 1
                            ElseIf (dtmDate.Month = 4) Then
                                dblApr = dblApr + 1
                            ElseIf (dtmDate.Month = 5) Then
                                dblMay = dblMay + 1
                            ElseIf (dtmDate.Month = 6) Then
                                dblJun = dblJun + 1
                            ElseIf (dtmDate.Month = 7) Then
                                dblJul = dblJul + 1
                            ElseIf (dtmDate.Month = 8) Then
                                dblAug = dblAug + 1
                            ElseIf (dtmDate.Month = 9) Then
                                dblSep = dblSep + 1
                            ElseIf (dtmDate.Month = 10) Then
                                dblOct = dblOct + 1
                            ElseIf (dtmDate.Month = 11) Then
                                dblNov = dblNov + 1
                            ElseIf (dtmDate.Month = 12) Then
                                dblDec = dblDec + 1
                            End If
                            dblCount += intCount


                            'get maximum and minimum value
                            If (DateDiff(DateInterval.Day, dtmDateMin, dtmDate) > 0) Then
                            Else
                                dtmDateMin = dtmDate
                            End If
                            If (DateDiff(DateInterval.Day, dtmDateMax, dtmDate) < 0) Then
                            Else
                                dtmDateMax = dtmDate
                            End If
                        Next
                    ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
                        For i As Integer = 0 To Me.DataGridView5.RowCount - 1
                            Dim dtmDate As Date
                            Dim intCount As Double
                            Try
                                dtmDate = Me.DataGridView5.Rows(i).Cells(strColName).Value
                                intCount = 1
                            Catch ex As Exception
                                dtmDate = Today
                                intCount = 0
                                Continue For
                            End Try

                            'Count how many populations are in each month
                            If (dtmDate.Month = 1) Then
                                dblJan = dblJan + 1
                            ElseIf (dtmDate.Month = 2) Then
                                dblFeb = dblFeb + 1
                            ElseIf (dtmDate.Month = 3) Then
                                dblMar = dblMar + 1
                            ElseIf (dtmDate.Month = 4) Then
                                dblApr = dblApr + 1
                            ElseIf (dtmDate.Month = 5) Then
                                dblMay = dblMay + 1
                            ElseIf (dtmDate.Month = 6) Then
                                dblJun = dblJun + 1
                            ElseIf (dtmDate.Month = 7) Then
                                dblJul = dblJul + 1
                            ElseIf (dtmDate.Month = 8) Then
                                dblAug = dblAug + 1
                            ElseIf (dtmDate.Month = 9) Then
                                dblSep = dblSep + 1
                            ElseIf (dtmDate.Month = 10) Then
                                dblOct = dblOct + 1
                            ElseIf (dtmDate.Month = 11) Then
                                dblNov = dblNov + 1
                            ElseIf (dtmDate.Month = 12) Then
                                dblDec = dblDec + 1
                            End If
                            dblCount += intCount


                            'get maximum and minimum value
                            If (DateDiff(DateInterval.Day, dtmDateMin, dtmDate) > 0) Then
                            Else
                                dtmDateMin = dtmDate
                            End If
                            If (DateDiff(DateInterval.Day, dtmDateMax, dtmDate) < 0) Then
                            Else
                                dtmDateMax = dtmDate
                            End If
                        Next
                    ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule6" Then
                        For i As Integer = 0 To Me.DataGridView6.RowCount - 1
                            Dim dtmDate As Date
                            Dim intCount As Double
                            Try
                                dtmDate = Me.DataGridView6.Rows(i).Cells(strColName).Value
                                intCount = 1
                            Catch ex As Exception
                                dtmDate = Today
                                intCount = 0
                                Continue For
                            End Try

                            'Count how many populations are in each month
                            If (dtmDate.Month = 1) Then
                                dblJan = dblJan + 1
                            ElseIf (dtmDate.Month = 2) Then
                                dblFeb = dblFeb + 1
                            ElseIf (dtmDate.Month = 3) Then
                                dblMar = dblMar + 1
                            ElseIf (dtmDate.Month = 4) Then
                                dblApr = dblApr + 1
                            ElseIf (dtmDate.Month = 5) Then
                                dblMay = dblMay + 1
                            ElseIf (dtmDate.Month = 6) Then
                                dblJun = dblJun + 1
                            ElseIf (dtmDate.Month = 7) Then
                                dblJul = dblJul + 1
                            ElseIf (dtmDate.Month = 8) Then
                                dblAug = dblAug + 1
                            ElseIf (dtmDate.Month = 9) Then
                                dblSep = dblSep + 1
                            ElseIf (dtmDate.Month = 10) Then
                                dblOct = dblOct + 1
                            ElseIf (dtmDate.Month = 11) Then
                                dblNov = dblNov + 1
                            ElseIf (dtmDate.Month = 12) Then
                                dblDec = dblDec + 1
                            End If
                            dblCount += intCount


                            'get maximum and minimum value
                            If (DateDiff(DateInterval.Day, dtmDateMin, dtmDate) > 0) Then
                            Else
                                dtmDateMin = dtmDate
                            End If
                            If (DateDiff(DateInterval.Day, dtmDateMax, dtmDate) < 0) Then
                            Else
                                dtmDateMax = dtmDate
                            End If
                        Next
                    ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule7" Then
                        For i As Integer = 0 To Me.DataGridView7.RowCount - 1
                            Dim dtmDate As Date
                            Dim intCount As Double
                            Try
                                dtmDate = Me.DataGridView7.Rows(i).Cells(strColName).Value
                                intCount = 1
                            Catch ex As Exception
                                dtmDate = Today
                                intCount = 0
                                Continue For
                            End Try

                            'Count how many populations are in each month
                            If (dtmDate.Month = 1) Then
                                dblJan = dblJan + 1
                            ElseIf (dtmDate.Month = 2) Then
                                dblFeb = dblFeb + 1
                            ElseIf (dtmDate.Month = 3) Then
                                dblMar = dblMar + 1
                            ElseIf (dtmDate.Month = 4) Then
                                dblApr = dblApr + 1
                            ElseIf (dtmDate.Month = 5) Then
                                dblMay = dblMay + 1
                            ElseIf (dtmDate.Month = 6) Then
                                dblJun = dblJun + 1
                            ElseIf (dtmDate.Month = 7) Then
                                dblJul = dblJul + 1
                            ElseIf (dtmDate.Month = 8) Then
                                dblAug = dblAug + 1
                            ElseIf (dtmDate.Month = 9) Then
                                dblSep = dblSep + 1
                            ElseIf (dtmDate.Month = 10) Then
                                dblOct = dblOct + 1
                            ElseIf (dtmDate.Month = 11) Then
                                dblNov = dblNov + 1
                            ElseIf (dtmDate.Month = 12) Then
                                dblDec = dblDec + 1
                            End If
                            dblCount += intCount


                            'get maximum and minimum value
                            If (DateDiff(DateInterval.Day, dtmDateMin, dtmDate) > 0) Then
                            Else
                                dtmDateMin = dtmDate
                            End If
                            If (DateDiff(DateInterval.Day, dtmDateMax, dtmDate) < 0) Then
                            Else
                                dtmDateMax = dtmDate
                            End If
                        Next
                    ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule8" Then
                        For i As Integer = 0 To Me.DataGridView8.RowCount - 1
                            Dim dtmDate As Date
                            Dim intCount As Double
                            Try
                                dtmDate = Me.DataGridView8.Rows(i).Cells(strColName).Value
                                intCount = 1
                            Catch ex As Exception
                                dtmDate = Today
                                intCount = 0
                                Continue For
                            End Try

                            'Count how many populations are in each month
                            If (dtmDate.Month = 1) Then
                                dblJan = dblJan + 1
                            ElseIf (dtmDate.Month = 2) Then
                                dblFeb = dblFeb + 1
                            ElseIf (dtmDate.Month = 3) Then
                                dblMar = dblMar + 1
                            ElseIf (dtmDate.Month = 4) Then
                                dblApr = dblApr + 1
                            ElseIf (dtmDate.Month = 5) Then
                                dblMay = dblMay + 1
                            ElseIf (dtmDate.Month = 6) Then
                                dblJun = dblJun + 1
                            ElseIf (dtmDate.Month = 7) Then
                                dblJul = dblJul + 1
                            ElseIf (dtmDate.Month = 8) Then
                                dblAug = dblAug + 1
                            ElseIf (dtmDate.Month = 9) Then
                                dblSep = dblSep + 1
                            ElseIf (dtmDate.Month = 10) Then
                                dblOct = dblOct + 1
                            ElseIf (dtmDate.Month = 11) Then
                                dblNov = dblNov + 1
                            ElseIf (dtmDate.Month = 12) Then
                                dblDec = dblDec + 1
                            End If
                            dblCount += intCount


                            'get maximum and minimum value
                            If (DateDiff(DateInterval.Day, dtmDateMin, dtmDate) > 0) Then
                            Else
                                dtmDateMin = dtmDate
                            End If
                            If (DateDiff(DateInterval.Day, dtmDateMax, dtmDate) < 0) Then
                            Else
                                dtmDateMax = dtmDate
                            End If
                        Next
                    ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule9" Then
                        For i As Integer = 0 To Me.DataGridView9.RowCount - 1
                            Dim dtmDate As Date
                            Dim intCount As Double
                            Try
                                dtmDate = Me.DataGridView9.Rows(i).Cells(strColName).Value
                                intCount = 1
                            Catch ex As Exception
                                dtmDate = Today
                                intCount = 0
                                Continue For
                            End Try

                            'Count how many populations are in each month
                            If (dtmDate.Month = 1) Then
                                dblJan = dblJan + 1
                            ElseIf (dtmDate.Month = 2) Then
                                dblFeb = dblFeb + 1
                            ElseIf (dtmDate.Month = 3) Then
                                dblMar = dblMar + 1
                            ElseIf (dtmDate.Month = 4) Then
                                dblApr = dblApr + 1
                            ElseIf (dtmDate.Month = 5) Then
                                dblMay = dblMay + 1
                            ElseIf (dtmDate.Month = 6) Then
                                dblJun = dblJun + 1
                            ElseIf (dtmDate.Month = 7) Then
                                dblJul = dblJul + 1
                            ElseIf (dtmDate.Month = 8) Then
                                dblAug = dblAug + 1
                            ElseIf (dtmDate.Month = 9) Then
                                dblSep = dblSep + 1
                            ElseIf (dtmDate.Month = 10) Then
                                dblOct = dblOct + 1
                            ElseIf (dtmDate.Month = 11) Then
                                dblNov = dblNov + 1
                            ElseIf (dtmDate.Month = 12) Then
                                dblDec = dblDec + 1
                            End If
                            dblCount += intCount


                            'get maximum and minimum value
                            If (DateDiff(DateInterval.Day, dtmDateMin, dtmDate) > 0) Then
                            Else
                                dtmDateMin = dtmDate
                            End If
                            If (DateDiff(DateInterval.Day, dtmDateMax, dtmDate) < 0) Then
                            Else
                                dtmDateMax = dtmDate
                            End If
                        Next
                    ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule10" Then
                        For i As Integer = 0 To Me.DataGridView10.RowCount - 1
                            Dim dtmDate As Date
                            Dim intCount As Double
                            Try
                                dtmDate = Me.DataGridView10.Rows(i).Cells(strColName).Value
                                intCount = 1
                            Catch ex As Exception
                                dtmDate = Today
                                intCount = 0
                                Continue For
                            End Try

                            'Count how many populations are in each month
                            If (dtmDate.Month = 1) Then
                                dblJan = dblJan + 1
                            ElseIf (dtmDate.Month = 2) Then
                                dblFeb = dblFeb + 1
                            ElseIf (dtmDate.Month = 3) Then
                                dblMar = dblMar + 1
                            ElseIf (dtmDate.Month = 4) Then
                                dblApr = dblApr + 1
                            ElseIf (dtmDate.Month = 5) Then
                                dblMay = dblMay + 1
                            ElseIf (dtmDate.Month = 6) Then
                                dblJun = dblJun + 1
                            ElseIf (dtmDate.Month = 7) Then
                                dblJul = dblJul + 1
                            ElseIf (dtmDate.Month = 8) Then
                                dblAug = dblAug + 1
                            ElseIf (dtmDate.Month = 9) Then
                                dblSep = dblSep + 1
                            ElseIf (dtmDate.Month = 10) Then
                                dblOct = dblOct + 1
                            ElseIf (dtmDate.Month = 11) Then
                                dblNov = dblNov + 1
                            ElseIf (dtmDate.Month = 12) Then
                                dblDec = dblDec + 1
                            End If
                            dblCount += intCount


                            'get maximum and minimum value
                            If (DateDiff(DateInterval.Day, dtmDateMin, dtmDate) > 0) Then
                            Else
                                dtmDateMin = dtmDate
                            End If
                            If (DateDiff(DateInterval.Day, dtmDateMax, dtmDate) < 0) Then
                            Else
                                dtmDateMax = dtmDate
                            End If
                        Next
                    ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_RuleAll" Then
                        ' TabPage_RuleAll reads DataGridView11 here, as in the other branches.
                        For i As Integer = 0 To Me.DataGridView11.RowCount - 1
                            Dim dtmDate As Date
                            Dim intCount As Double
                            Try
                                dtmDate = Me.DataGridView11.Rows(i).Cells(strColName).Value
                                intCount = 1
                            Catch ex As Exception
                                dtmDate = Today
                                intCount = 0
                                Continue For
                            End Try

                            'Count how many populations are in each month
                            If (dtmDate.Month = 1) Then
                                dblJan = dblJan + 1
                            ElseIf (dtmDate.Month = 2) Then
                                dblFeb = dblFeb + 1
                            ElseIf (dtmDate.Month = 3) Then
                                dblMar = dblMar + 1
                            ElseIf (dtmDate.Month = 4) Then
                                dblApr = dblApr + 1
                            ElseIf (dtmDate.Month = 5) Then
                                dblMay = dblMay + 1
                            ElseIf (dtmDate.Month = 6) Then
                                dblJun = dblJun + 1
                            ElseIf (dtmDate.Month = 7) Then
                                dblJul = dblJul + 1
                            ElseIf (dtmDate.Month = 8) Then
                                dblAug = dblAug + 1
                            ElseIf (dtmDate.Month = 9) Then
                                dblSep = dblSep + 1
                            ElseIf (dtmDate.Month = 10) Then
                                dblOct = dblOct + 1
                            ElseIf (dtmDate.Month = 11) Then
                                dblNov = dblNov + 1
                            ElseIf (dtmDate.Month = 12) Then
                                dblDec = dblDec + 1
                            End If
                            dblCount += intCount


                            'get maximum and minimum value
                            If (DateDiff(DateInterval.Day, dtmDateMin, dtmDate) > 0) Then
                            Else
                                dtmDateMin = dtmDate
                            End If
                            If (DateDiff(DateInterval.Day, dtmDateMax, dtmDate) < 0) Then
                            Else
                                dtmDateMax = dtmDate
                            End If
                        Next
                    End If

                    ' This single-line If carries both assignments after Then, so they run only
                    ' when no date converted. They overwrite the MaxValue and MinValue fallbacks,
                    ' or the default Date left when no tab matched, so those values are not shown.
                    If dblCount = 0 Then dtmDateMin = Today : dtmDateMax = Today
                    ' Display the metrics

                    lblStat.Text = "     Count: " & dblCount.ToString("#,#") & "     Min: " & dtmDateMin.ToString("dd MMMM yyyy") & "        Max: " & dtmDateMax.ToString("dd MMMM yyyy") & "    Populations in Jan: " & dblJan.ToString("#,#") & "    Feb: " & dblFeb.ToString("#,#") & "    March: " & dblMar.ToString("#,#") & "    April: " & dblApr.ToString("#,#") & "    May: " & dblMay.ToString("#,#") & "    June: " & dblJun.ToString("#,#") & "    July: " & dblJul.ToString("#,#") & "    August: " & dblAug.ToString("#,#") & "    September: " & dblSep.ToString("#,#") & "    October: " & dblOct.ToString("#,#") & "    November: " & dblNov.ToString("#,#") & "    December: " & dblDec.ToString("#,#")
                    ' Dates print with "dd MMMM yyyy": a two-digit day, the full month name in the
                    ' current culture and a four-digit year. Count and each month use "#,#", so
                    ' zero values print as empty text. A count of 0 therefore shows nothing after
                    ' "Count:", while both dates show today.
                    lblStat.Visible = True

                Catch ex As Exception
                End Try
        End Select

    End Sub


End Class

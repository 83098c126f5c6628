' Computes summary figures for one column of whichever of four result grids sits on the selected
' tab, and writes them as a single line into lblStat. The column is picked by name from
' DataGridView1 at ColumnIndex, and the form's Tag chooses a text, numeric or date branch. Each
' branch seeds its extremes from row 0, walks the rows of the selected grid, skips cells that do
' not convert, and sets the label text only if nothing in its block throws. Under Option Compare
' Text, string comparisons made with =, <, > and Select Case ignore case, including the Tag test,
' the tab-name tests and the text extremes.
Option Compare Text

Partial Public Class Temp_Frm_ABCDAnalysisResult
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the selected grid's cells for the current column and replaces lblStat.Text with one
    ''' line of figures. Each branch first sets the label text to Nothing and sets Visible to True
    ''' only after building the text. Any exception inside a branch is swallowed, and the label is
    ''' left with that empty text.
    ''' </summary>
    Public Sub ShowStatistics()
        ' One loop counter is shared by every branch, and each For restarts it at 0.
        Dim i As Integer = 0

        ' Counts the rows whose cell converted, to Double in the numeric branch or to Date in the
        ' date branch. The numeric branch divides by it to get the average.
        Dim x_NumberOfRecords As Double = 0
        Dim x_NumberOfNullRecords As Double = 0
        ' Counts non-empty cells in the text branch. Besides feeding the label, it gates the text
        ' comparisons: it reaches 1 on the first non-empty cell, and that is what makes that cell
        ' replace both seeds.
        Dim x_NumberOfNonNulldRecords As Double = 0

        Dim x_AverageOfRecords As Double = 0

        ' Running sum, used only by the numeric branch.
        Dim x_TotalOfAmounts As Double = 0

        ' The column name always comes from DataGridView1 and is then used to look up the cell by
        ' name in whichever grid is selected, so every grid needs a column of that name. This line
        ' is outside any Try, so a ColumnIndex outside DataGridView1's columns throws to the
        ' caller.
        Dim y = Me.DataGridView1.Columns(Me.ColumnIndex).Name

        ' Tag holds either a short code or a .NET type name. Under Option Compare Text the match
        ' ignores case, so "s" selects the same branch as "S".
        Select Case Me.Tag
            Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                Me.lblStat.Text = Nothing
                Dim mnM As Object
                Dim mxM As Object

                Try

                    ' Seeds from row 0 so the comparisons start from a real value. An empty grid
                    ' throws here, and the seed becomes 0, which the first non-null cell replaces.
                    Try
                        ' The same four-way tab test is repeated before every read. If the
                        ' selected tab's name is none of the four, no branch assigns anything and
                        ' the seed stays Nothing.
                        If TabControl1.SelectedTab.Name = ("TabPage_Rule1") Then
                            mnM = Me.DataGridView1.Rows(0).Cells(y).Value

                        ElseIf TabControl1.SelectedTab.Name = ("TabPage_Rule2") Then
                            mnM = Me.DataGridView2.Rows(0).Cells(y).Value

                        ElseIf TabControl1.SelectedTab.Name = ("TabPage_Rule3") Then
                            mnM = Me.DataGridView3.Rows(0).Cells(y).Value

                        ElseIf TabControl1.SelectedTab.Name = ("TabPage_Rule4") Then
                            mnM = Me.DataGridView4.Rows(0).Cells(y).Value

                        End If

                    Catch ex As Exception
                        mnM = 0

                    End Try


                    Try
                        If TabControl1.SelectedTab.Name = ("TabPage_Rule1") Then
                            mxM = Me.DataGridView1.Rows(0).Cells(y).Value

                        ElseIf TabControl1.SelectedTab.Name = ("TabPage_Rule2") Then
                            mxM = Me.DataGridView2.Rows(0).Cells(y).Value

                        ElseIf TabControl1.SelectedTab.Name = ("TabPage_Rule3") Then
                            mxM = Me.DataGridView3.Rows(0).Cells(y).Value

                        ElseIf TabControl1.SelectedTab.Name = ("TabPage_Rule4") Then
                            mxM = Me.DataGridView4.Rows(0).Cells(y).Value

                        End If

                    Catch ex As Exception
                        mxM = 0

                    End Try


                    ' This loop takes its bound from SelectedGridRowCount, while the numeric and
                    ' date branches use the grid's RowCount directly. Only rows below this bound
                    ' are read, but the null count further down starts from the grid's Rows.Count.
                    For i = 0 To SelectedGridRowCount(Me.TabControl1) - 1 Step 1
                        ' Both are declared with an initializer inside the loop, so they reset to
                        ' Nothing on each pass. A value from the previous row therefore cannot
                        ' carry over when no tab branch matches; the Nothing then throws at
                        ' ToString and lands in the catch.
                        Dim pbxP As Object = Nothing
                        Dim Cntr As Object = Nothing
                        Try

                            If TabControl1.SelectedTab.Name = ("TabPage_Rule1") Then
                                pbxP = Me.DataGridView1.Rows(i).Cells(y).Value

                            ElseIf TabControl1.SelectedTab.Name = ("TabPage_Rule2") Then
                                pbxP = Me.DataGridView2.Rows(i).Cells(y).Value

                            ElseIf TabControl1.SelectedTab.Name = ("TabPage_Rule3") Then
                                pbxP = Me.DataGridView3.Rows(i).Cells(y).Value

                            ElseIf TabControl1.SelectedTab.Name = ("TabPage_Rule4") Then
                                pbxP = Me.DataGridView4.Rows(i).Cells(y).Value


                            End If

                            ' In VB a String compared with = Nothing is equal when it is empty. A
                            ' blank cell, or a DBNull, whose text is empty, therefore counts as
                            ' null with Cntr 0. A cell holding Nothing throws at ToString and is
                            ' handled by the catch instead.
                            If pbxP.ToString = Nothing Then


                                Cntr = 0

                            Else
                                Cntr = 1


                            End If

                        Catch ex As Exception
                            ' A cell that could not be read is left out of the comparisons below.
                            pbxP = 0
                            Cntr = 0

                        End Try

                        ' Cntr is 0 or 1, so this running total includes the current cell before
                        ' the comparisons below test it.
                        x_NumberOfNonNulldRecords = x_NumberOfNonNulldRecords + Cntr


                        If Cntr = 1 Then


                            ' Under Option Compare Text this is a case-insensitive text
                            ' comparison, not a numeric one, so "10" sorts before "9". mnM is
                            ' replaced whenever it is not greater than the cell, so it ends
                            ' holding the greatest text and is shown as the maximum. Null cells are
                            ' skipped, and the first non-null cell replaces both seeds.
                            If x_NumberOfNonNulldRecords > 1 AndAlso mnM.ToString > pbxP.ToString Then
                            Else

                                mnM = pbxP.ToString

                            End If
                            ' mxM is kept only while it is less than the cell and is replaced
                            ' otherwise, so it ends holding the least text and is shown as the
                            ' minimum. Example: for cells "b", "a", "c", the first cell sets both
                            ' to "b". Then "a" replaces mxM but not mnM, and "c" replaces mnM but
                            ' not mxM. The label shows Maximum c and Minimum a.
                            If x_NumberOfNonNulldRecords > 1 AndAlso mxM.ToString < pbxP.ToString Then
                            Else
                                mxM = pbxP.ToString
                            End If
                        Else

                        End If


                    Next i

                    If TabControl1.SelectedTab.Name = ("TabPage_Rule1") Then
                        ' An Integer minus the count's text works through late conversion of that
                        ' text back to a number. The result is the grid's Rows.Count minus the
                        ' non-empty cells, so rows past the loop bound, unreadable cells and empty
                        ' cells all end up in this figure.
                        x_NumberOfNullRecords = (Me.DataGridView1.Rows.Count() - (x_NumberOfNonNulldRecords.ToString))

                    ElseIf TabControl1.SelectedTab.Name = ("TabPage_Rule2") Then

                        x_NumberOfNullRecords = (Me.DataGridView2.Rows.Count() - (x_NumberOfNonNulldRecords.ToString))

                    ElseIf TabControl1.SelectedTab.Name = ("TabPage_Rule3") Then

                        x_NumberOfNullRecords = (Me.DataGridView3.Rows.Count() - (x_NumberOfNonNulldRecords.ToString))

                    ElseIf TabControl1.SelectedTab.Name = ("TabPage_Rule4") Then

                        x_NumberOfNullRecords = (Me.DataGridView4.Rows.Count() - (x_NumberOfNonNulldRecords.ToString))


                    End If

                    ' mnM goes under Maximum and mxM under Minimum, matching what the loop left in
                    ' each. The "#,#" format prints 0 as an empty string and 1234 as 1,234, using
                    ' the culture's group separator. Example: an empty grid seeds both extremes
                    ' with 0 and reads no rows, so both counts print blank while Maximum and
                    ' Minimum print 0. If a seed is still Nothing here, ToString throws, and the
                    ' outer catch leaves the label empty.
                    Me.lblStat.Text = ("Count Of Null Values:   " & x_NumberOfNullRecords.ToString("#,#") & "                             Count of Non-Null Values:   " & x_NumberOfNonNulldRecords.ToString("#,#") & "                          Maximum Value:  " & mnM.ToString() & "            Minimum Value:     " & mxM.ToString()) & ""
                    Me.lblStat.Visible = True
                Catch ex As Exception

                End Try

            ' This is the numeric branch. Under Option Compare Text, "c" also matches "C".
            Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"

                ' mxM and mnM hold the largest and smallest Double seen so far, starting from the
                ' row 0 seeds below.
                Dim mxM As Double
                Dim mnM As Double

                ' CdeV holds the current cell converted to Double, and Xvalue holds the 0 or 1
                ' added to the count.
                Dim CdeV As Double
                Dim Xvalue As Double

                Me.lblStat.Text = Nothing
                Try

                    ' Seeds from row 0. An empty grid, or a row 0 cell that does not convert to
                    ' Double, gives a seed at the far end of the Double range, which the first
                    ' number read below replaces.
                    Try
                        If TabControl1.SelectedTab.Name = ("TabPage_Rule1") Then
                            ' Assigning the Object cell to a Double converts it late. A number is
                            ' converted and numeric text is parsed with the current culture, while
                            ' DBNull or other text throws into the catch.
                            mxM = Me.DataGridView1.Rows(0).Cells(y).Value

                        ElseIf TabControl1.SelectedTab.Name = ("TabPage_Rule2") Then
                            mxM = Me.DataGridView2.Rows(0).Cells(y).Value

                        ElseIf TabControl1.SelectedTab.Name = ("TabPage_Rule3") Then
                            mxM = Me.DataGridView3.Rows(0).Cells(y).Value

                        ElseIf TabControl1.SelectedTab.Name = ("TabPage_Rule4") Then
                            mxM = Me.DataGridView4.Rows(0).Cells(y).Value

                        End If

                    Catch ex As Exception
                        mxM = Double.MinValue

                    End Try

                    Try
                        If TabControl1.SelectedTab.Name = ("TabPage_Rule1") Then
                            mnM = Me.DataGridView1.Rows(0).Cells(y).Value

                        ElseIf TabControl1.SelectedTab.Name = ("TabPage_Rule2") Then
                            mnM = Me.DataGridView2.Rows(0).Cells(y).Value

                        ElseIf TabControl1.SelectedTab.Name = ("TabPage_Rule3") Then
                            mnM = Me.DataGridView3.Rows(0).Cells(y).Value

                        ElseIf TabControl1.SelectedTab.Name = ("TabPage_Rule4") Then
                            mnM = Me.DataGridView4.Rows(0).Cells(y).Value

                        End If

                    Catch ex As Exception
                        mnM = Double.MaxValue

                    End Try

                    ' The four loops below differ only in the grid they read. A change to one must
                    ' be made to all four, or the tabs will report differently.
                    If TabControl1.SelectedTab.Name = ("TabPage_Rule1") Then

                        ' The loop is bounded by the grid's RowCount. With no rows the body never
                        ' runs and the count stays 0.
                        For i = 0 To Me.DataGridView1.RowCount - 1 Step 1

                            Try
                                ' A DBNull or non-numeric cell throws on conversion, so it is skipped:
                                ' it adds nothing to the sum or the count and does not enter the max
                                ' and min tests. Example: 10, blank, 30 gives Count 2, Sum
                                ' 40, Avg 20, Max 30, Min 10.
                                CdeV = Me.DataGridView1.Rows(i).Cells(y).Value
                                Xvalue = 1

                            Catch ex As Exception
                                CdeV = 0
                                Xvalue = 0
                                ' Continue For skips the sum and the extreme tests. Xvalue 0 is
                                ' therefore never added, and x_NumberOfRecords counts only the
                                ' cells that converted.
                                Continue For
                            End Try

                            x_TotalOfAmounts = x_TotalOfAmounts + CdeV
                            x_NumberOfRecords = x_NumberOfRecords + Xvalue

                            'find max n min values

                            If mxM <= CdeV Then
                                ' Ties also replace the held value, which changes nothing. With a
                                ' seed at Double.MinValue, or at Double.MaxValue for the minimum
                                ' test below, the first number read always replaces it.
                                mxM = CdeV
                            Else
                            End If

                            If mnM >= CdeV Then
                                mnM = CdeV
                            Else
                            End If

                        Next i

                    ElseIf TabControl1.SelectedTab.Name = ("TabPage_Rule2") Then

                        ' These are the same steps as the first tab's loop, reading DataGridView2.
                        For i = 0 To Me.DataGridView2.RowCount - 1 Step 1

                            Try
                                CdeV = Me.DataGridView2.Rows(i).Cells(y).Value
                                Xvalue = 1

                            Catch ex As Exception
                                CdeV = 0
                                Xvalue = 0
                                Continue For
                            End Try

                            x_TotalOfAmounts = x_TotalOfAmounts + CdeV
                            x_NumberOfRecords = x_NumberOfRecords + Xvalue

                            'find max n min values

                            If mxM <= CdeV Then
                                mxM = CdeV
                            Else
                            End If

                            If mnM >= CdeV Then
                                mnM = CdeV
                            Else
                            End If

                        Next i

                    ElseIf TabControl1.SelectedTab.Name = ("TabPage_Rule3") Then

                        ' These are the same steps as the first tab's loop, reading DataGridView3.
                        For i = 0 To Me.DataGridView3.RowCount - 1 Step 1

                            Try
                                CdeV = Me.DataGridView3.Rows(i).Cells(y).Value
                                Xvalue = 1

                            Catch ex As Exception
                                CdeV = 0
                                Xvalue = 0
                                Continue For
                            End Try

                            x_TotalOfAmounts = x_TotalOfAmounts + CdeV
                            x_NumberOfRecords = x_NumberOfRecords + Xvalue

                            'find max n min values

                            If mxM <= CdeV Then
                                mxM = CdeV
                            Else
                            End If

                            If mnM >= CdeV Then
                                mnM = CdeV
                            Else
                            End If

                        Next i

                    ElseIf TabControl1.SelectedTab.Name = ("TabPage_Rule4") Then

                        ' These are the same steps as the first tab's loop, reading DataGridView4.
                        For i = 0 To Me.DataGridView4.RowCount - 1 Step 1

                            Try
                                CdeV = Me.DataGridView4.Rows(i).Cells(y).Value
                                Xvalue = 1

                            Catch ex As Exception
                                CdeV = 0
                                Xvalue = 0
                                Continue For
                            End Try

                            x_TotalOfAmounts = x_TotalOfAmounts + CdeV
                            x_NumberOfRecords = x_NumberOfRecords + Xvalue

                            'find max n min values

                            If mxM <= CdeV Then
                                mxM = CdeV
                            Else
                            End If

                            If mnM >= CdeV Then
                                mnM = CdeV
                            Else
                            End If

                        Next i
                    End If

                    ' Divides the sum by the count of converted cells, so a sum of 40 over 2 cells
                    ' gives 20. With no converted cells this is 0 / 0, which is NaN in Double
                    ' arithmetic. CDec of NaN then throws on the next line, and the outer catch
                    ' leaves the label empty.
                    x_AverageOfRecords = (x_TotalOfAmounts / x_NumberOfRecords)
                    ' Decimal.Round to 2 places rounds halves to even, and the result goes back
                    ' into the Double. The label's "#,#" format shows no decimals, so 20.46
                    ' displays as 20.
                    x_AverageOfRecords = Decimal.Round(CDec(x_AverageOfRecords), 2)

                    ' String.Contains is an ordinal, case-sensitive test that Option Compare Text
                    ' does not affect. Only a name containing "PercentageOf" with exactly that
                    ' casing has its sum rounded.
                    If y.Contains("PercentageOf") = True Then

                        ' Math.Round with no mode rounds halves to the nearest even whole number:
                        ' 40.5 becomes 40 and 41.5 becomes 42.
                        x_TotalOfAmounts = Math.Round(x_TotalOfAmounts)
                    Else

                    End If

                    ' With "#,#", any figure that is exactly 0 prints as blank, and fractions are
                    ' rounded away, so a Max of 2.7 prints as 3.
                    Me.lblStat.Text = ("                             Count: " & x_NumberOfRecords.ToString("#,#") & "             Sum: " & x_TotalOfAmounts.ToString("#,#") & "             Max: " & mxM.ToString("#,#") & "            Min: " & mnM.ToString("#,#") & "            Avg: " & x_AverageOfRecords.ToString("#,#"))
                    Me.lblStat.Visible = True
                Catch ex As Exception
                End Try

            ' This is the date branch. A cell counts only when its value converts to Date, and the
            ' "System.TimeSpan" tag leads here as well.
            Case "D", "System.DateTime", "System.TimeSpan"
                Dim x_MaxOfRecords As Date
                Dim x_MinOfRecords As Date

                ' There is one counter per calendar month, chosen by Date.Month, which runs from 1
                ' to 12.
                Dim jan As Integer = 0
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
                Me.lblStat.Text = Nothing
                Try

                    Try
                        If TabControl1.SelectedTab.Name = ("TabPage_Rule1") Then
                            ' Assigning the cell's text to a Date parses it with the current
                            ' culture. A DBNull cell gives "", which fails to parse and leaves
                            ' the latest possible date as the seed, which the first date replaces.
                            x_MaxOfRecords = Me.DataGridView1.Rows(0).Cells(y).Value.ToString

                        ElseIf TabControl1.SelectedTab.Name = ("TabPage_Rule2") Then
                            x_MaxOfRecords = Me.DataGridView2.Rows(0).Cells(y).Value.ToString

                        ElseIf TabControl1.SelectedTab.Name = ("TabPage_Rule3") Then
                            x_MaxOfRecords = Me.DataGridView3.Rows(0).Cells(y).Value.ToString

                        ElseIf TabControl1.SelectedTab.Name = ("TabPage_Rule4") Then
                            x_MaxOfRecords = Me.DataGridView4.Rows(0).Cells(y).Value.ToString

                        End If

                    Catch ex As Exception
                        ' With no dates both ends of the range show Today (set after the loops).
                        x_MaxOfRecords = Date.MaxValue

                    End Try

                    Try
                        If TabControl1.SelectedTab.Name = ("TabPage_Rule1") Then
                            ' Unlike the seed above, the cell is converted directly rather than
                            ' through its text. A DBNull throws, which gives Date.MinValue, while
                            ' a text cell is parsed.
                            x_MinOfRecords = Me.DataGridView1.Rows(0).Cells(y).Value

                        ElseIf TabControl1.SelectedTab.Name = ("TabPage_Rule2") Then
                            x_MinOfRecords = Me.DataGridView2.Rows(0).Cells(y).Value

                        ElseIf TabControl1.SelectedTab.Name = ("TabPage_Rule3") Then
                            x_MinOfRecords = Me.DataGridView3.Rows(0).Cells(y).Value

                        ElseIf TabControl1.SelectedTab.Name = ("TabPage_Rule4") Then
                            x_MinOfRecords = Me.DataGridView4.Rows(0).Cells(y).Value

                        End If

                    Catch ex As Exception
                        x_MinOfRecords = Date.MinValue

                    End Try

                    If TabControl1.SelectedTab.Name = ("TabPage_Rule1") Then

                        For i = 0 To Me.DataGridView1.RowCount - 1 Step 1

                            Dim dte As Date
                            ' bbP is the 0 or 1 added to the count for this row.
                            Dim bbP As Double
                            Try
                                ' A cell that does not convert to Date is skipped: it is left out of
                                ' Count, the months and the earliest and latest tests.
                                dte = Me.DataGridView1.Rows(i).Cells(y).Value
                                bbP = 1
                            Catch ex As Exception
                                ' Today is assigned here, but Continue For skips the rest of the
                                ' pass, so this value never reaches a month counter or the
                                ' extremes.
                                dte = Today
                                bbP = 0
                                Continue For
                            End Try


                            ' Months are matched by the date's month number, under any culture, so
                            ' one counter rises per row.
                            If dte.Month = 1 Then
                                jan = jan + 1

                            ElseIf dte.Month = 2 Then
                                feb = feb + 1

                            ElseIf dte.Month = 3 Then
                                mar = mar + 1

                            ElseIf dte.Month = 4 Then
                                apr = apr + 1

                            ElseIf dte.Month = 5 Then
                                may = may + 1

                            ElseIf dte.Month = 6 Then
                                jun = jun + 1

                            ElseIf dte.Month = 7 Then
                                jul = jul + 1

                            ElseIf dte.Month = 8 Then
                                aug = aug + 1

                            ElseIf dte.Month = 9 Then
                                sep = sep + 1

                            ElseIf dte.Month = 10 Then
                                oct = oct + 1

                            ElseIf dte.Month = 11 Then
                                nov = nov + 1

                            ElseIf dte.Month = 12 Then
                                dec = dec + 1

                            End If
                            x_NumberOfRecords = x_NumberOfRecords + bbP

                            ' DateDiff with DateInterval.Day gives the whole days from the held
                            ' value to dte. The held value is kept only when dte falls on a later
                            ' day and is replaced otherwise, so x_MaxOfRecords ends holding the
                            ' earliest date, which is printed under "Min". Two dates on the same
                            ' day differ by 0, so the later row replaces the held one.
                            If (DateDiff(DateInterval.Day, x_MaxOfRecords, dte)) > 0 Then
                            Else
                                x_MaxOfRecords = dte
                            End If

                            ' The held value is kept only when dte is earlier, so x_MinOfRecords
                            ' ends holding the latest date, which is printed under "Max". Example:
                            ' with a March row first, then a January row, then a February row,
                            ' both seeds start as the March date. January replaces x_MaxOfRecords
                            ' only, and February changes neither. The label shows Min in January,
                            ' Max in March, and one row in each of the three months.
                            If (DateDiff(DateInterval.Day, x_MinOfRecords, dte)) < 0 Then
                            Else
                                x_MinOfRecords = dte
                            End If

                        Next i

                    ElseIf TabControl1.SelectedTab.Name = ("TabPage_Rule2") Then

                        ' These are the same steps as the first tab's loop, reading DataGridView2.
                        For i = 0 To Me.DataGridView2.RowCount - 1 Step 1

                            Dim dte As Date
                            Dim bbP As Double
                            Try
                                dte = Me.DataGridView2.Rows(i).Cells(y).Value
                                bbP = 1
                            Catch ex As Exception
                                dte = Today
                                bbP = 0
                                Continue For
                            End Try


                            If dte.Month = 1 Then
                                jan = jan + 1

                            ElseIf dte.Month = 2 Then
                                feb = feb + 1

                            ElseIf dte.Month = 3 Then
                                mar = mar + 1

                            ElseIf dte.Month = 4 Then
                                apr = apr + 1

                            ElseIf dte.Month = 5 Then
                                may = may + 1

                            ElseIf dte.Month = 6 Then
                                jun = jun + 1

                            ElseIf dte.Month = 7 Then
                                jul = jul + 1

                            ElseIf dte.Month = 8 Then
                                aug = aug + 1

                            ElseIf dte.Month = 9 Then
                                sep = sep + 1

                            ElseIf dte.Month = 10 Then
                                oct = oct + 1

                            ElseIf dte.Month = 11 Then
                                nov = nov + 1

                            ElseIf dte.Month = 12 Then
                                dec = dec + 1

                            End If
                            x_NumberOfRecords = x_NumberOfRecords + bbP

                            If (DateDiff(DateInterval.Day, x_MaxOfRecords, dte)) > 0 Then
                            Else
                                x_MaxOfRecords = dte
                            End If

                            If (DateDiff(DateInterval.Day, x_MinOfRecords, dte)) < 0 Then
                            Else
                                x_MinOfRecords = dte
                            End If

                        Next i

                    ElseIf TabControl1.SelectedTab.Name = ("TabPage_Rule3") Then

                        ' These are the same steps as the first tab's loop, reading DataGridView3.
                        For i = 0 To Me.DataGridView3.RowCount - 1 Step 1

                            Dim dte As Date
                            Dim bbP As Double
                            Try
                                dte = Me.DataGridView3.Rows(i).Cells(y).Value
                                bbP = 1
                            Catch ex As Exception
                                dte = Today
                                bbP = 0
                                Continue For
                            End Try


                            If dte.Month = 1 Then
                                jan = jan + 1

                            ElseIf dte.Month = 2 Then
                                feb = feb + 1

                            ElseIf dte.Month = 3 Then
                                mar = mar + 1

                            ElseIf dte.Month = 4 Then
                                apr = apr + 1

                            ElseIf dte.Month = 5 Then
                                may = may + 1

                            ElseIf dte.Month = 6 Then
                                jun = jun + 1

                            ElseIf dte.Month = 7 Then
                                jul = jul + 1

                            ElseIf dte.Month = 8 Then
                                aug = aug + 1

                            ElseIf dte.Month = 9 Then
                                sep = sep + 1

                            ElseIf dte.Month = 10 Then
                                oct = oct + 1

                            ElseIf dte.Month = 11 Then
                                nov = nov + 1

                            ElseIf dte.Month = 12 Then
                                dec = dec + 1

                            End If
                            x_NumberOfRecords = x_NumberOfRecords + bbP

                            If (DateDiff(DateInterval.Day, x_MaxOfRecords, dte)) > 0 Then
                            Else
                                x_MaxOfRecords = dte
                            End If

                            If (DateDiff(DateInterval.Day, x_MinOfRecords, dte)) < 0 Then
                            Else
                                x_MinOfRecords = dte
                            End If

                        Next i

                    ElseIf TabControl1.SelectedTab.Name = ("TabPage_Rule4") Then

                        ' These are the same steps as the first tab's loop, reading DataGridView4.
                        For i = 0 To Me.DataGridView4.RowCount - 1 Step 1

                            Dim dte As Date
                            Dim bbP As Double
                            Try
                                dte = Me.DataGridView4.Rows(i).Cells(y).Value
                                bbP = 1
                            Catch ex As Exception
                                dte = Today
                                bbP = 0
                                Continue For
                            End Try


                            If dte.Month = 1 Then
                                jan = jan + 1

                            ElseIf dte.Month = 2 Then
                                feb = feb + 1

                            ElseIf dte.Month = 3 Then
                                mar = mar + 1

                            ElseIf dte.Month = 4 Then
                                apr = apr + 1

                            ElseIf dte.Month = 5 Then
                                may = may + 1

                            ElseIf dte.Month = 6 Then
                                jun = jun + 1

                            ElseIf dte.Month = 7 Then
                                jul = jul + 1

                            ElseIf dte.Month = 8 Then
                                aug = aug + 1

                            ElseIf dte.Month = 9 Then
                                sep = sep + 1

                            ElseIf dte.Month = 10 Then
                                oct = oct + 1

                            ElseIf dte.Month = 11 Then
                                nov = nov + 1

                            ElseIf dte.Month = 12 Then
                                dec = dec + 1

                            End If
                            x_NumberOfRecords = x_NumberOfRecords + bbP

                            If (DateDiff(DateInterval.Day, x_MaxOfRecords, dte)) > 0 Then
                            Else
                                x_MaxOfRecords = dte
                            End If

                            If (DateDiff(DateInterval.Day, x_MinOfRecords, dte)) < 0 Then
                            Else
                                x_MinOfRecords = dte
                            End If

                        Next i

                    End If


                    ' In a single-line If, the colon places both assignments under the condition,
                    ' so neither runs when any date was counted.
                    If x_NumberOfRecords = 0 Then x_MaxOfRecords = Today : x_MinOfRecords = Today
                    ' Dates print with full month names in the current culture. Count and each
                    ' month total go through "#,#", so a month with no rows shows blank rather
                    ' than 0.
                    Me.lblStat.Text = ("     Count: " & x_NumberOfRecords.ToString("#,#") & "     Min: " & x_MaxOfRecords.ToString("dd MMMM yyyy") & "        Max: " & x_MinOfRecords.ToString("dd MMMM yyyy") & "    Populations in Jan: " & jan.ToString("#,#") & "    Feb: " & feb.ToString("#,#") & "    March: " & mar.ToString("#,#") & "    April: " & apr.ToString("#,#") & "    May: " & may.ToString("#,#") & "    June: " & jun.ToString("#,#") & "    July: " & jul.ToString("#,#") & "    August: " & aug.ToString("#,#") & "    September: " & sep.ToString("#,#") & "    October: " & oct.ToString("#,#") & "    November: " & nov.ToString("#,#") & "    December: " & dec.ToString("#,#"))
                    Me.lblStat.Visible = True

                Catch ex As Exception

                End Try

            ' Any other Tag value falls here, and lblStat is left exactly as it was.
            Case Else
        End Select

    End Sub

End Class

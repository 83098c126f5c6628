' Builds a per-stratum summary for one numeric field. It sums that field over each of
' DataGridView1 to DataGridView9 and over the combined grid DataGridView10. It then writes ten
' rows into DataGridView11, one per stratum plus a total row, each holding a label, a row count,
' that count's share of DataGridView10's rows, the rounded sum, and that sum's share of the
' combined sum. The field name comes from the shared GlobalVariable1.gReSecFld, which is rewritten
' without brackets. The finished table is also copied as text into a new DataTable appended to
' GlobalVariable1.NS_cDs, and rows whose figures are all zero are hidden. Option Compare Text
' makes string comparisons with = in this file ignore case.
Option Compare Text
Partial Public Class Frm_NumericAnalysisResult
    Inherits System.Windows.Forms.Form

#Region "Tab-JustifyAmount"
    ''' <summary>
    ''' Returns nothing; its results are the rows written into DataGridView11 and the table appended
    ''' to GlobalVariable1.NS_cDs. It must run against a DataGridView11 with no data rows, because
    ''' summary values go to rows 0 to 9 by index. On a second run those first rows would be
    ''' overwritten and the ten newly added rows left blank.
    ''' </summary>
    Private Sub StatisticsTab()

        Dim Tot_All As Double = 0
        ' Running sums of the selected field for DataGridView1 to DataGridView9. They become
        ' column 3 of the matching summary row and the numerator of that row's amount share.
        Dim Stratum_Total_1_All As Double = 0
        Dim Stratum_Total_2_All As Double = 0
        Dim Stratum_Total_3_All As Double = 0
        Dim Stratum_Total_4_All As Double = 0
        Dim Stratum_Total_5_All As Double = 0
        Dim Stratum_Total_6_All As Double = 0
        Dim Stratum_Total_7_All As Double = 0
        Dim Stratum_Total_8_All As Double = 0
        Dim Stratum_Total_9_All As Double = 0
        ' Running sum of the selected field over DataGridView10. Every amount share uses this as
        ' its denominator, after rounding.
        Dim Tot_Records_ALL As Double = 0

        ' The field name may be stored in bracketed form, so both brackets are removed to get the
        ' plain grid column name, for example "[Valor]" becomes "Valor". The shared global itself
        ' is overwritten, so later readers see the stripped name.
        GlobalVariable1.gReSecFld = GlobalVariable1.gReSecFld.Replace("[", "")
        GlobalVariable1.gReSecFld = GlobalVariable1.gReSecFld.Replace("]", "")
        ' Used as the column name in every Cells(...) lookup below. A name matching no column
        ' makes that lookup throw, and the surrounding Try turns the value into 0.
        Dim SecField As String = GlobalVariable1.gReSecFld
        ' Clears the status label before the figures are rebuilt.
        lblStat.Text = Nothing

        ' Highest and lowest value of the field per grid, seeded from each grid's first row and
        ' then updated while the rows are summed.
        Dim All_DataGridView1_Max As Double
        Dim All_DataGridView2_Max As Double
        Dim All_DataGridView3_Max As Double
        Dim All_DataGridView4_Max As Double
        Dim All_DataGridView5_Max As Double
        Dim All_DataGridView6_Max As Double
        Dim All_DataGridView7_Max As Double
        Dim All_DataGridView8_Max As Double
        Dim All_DataGridView9_Max As Double
        Dim All_DataGridView10_Max As Double
        Dim All_DataGridView11_Max As Double
        ' Outer guard: any exception not handled by an inner Try stops the rest of the method
        ' silently. This can leave DataGridView11 only partly filled and no table added to NS_cDs.
        Try
            Try
                ' The reads run in order, so an empty grid makes Rows(0) throw and jumps to the
                ' Catch. Grids read before the failure have already been assigned at that point.
                All_DataGridView1_Max = DataGridView1.Rows(0).Cells(SecField).Value
                All_DataGridView2_Max = DataGridView2.Rows(0).Cells(SecField).Value
                All_DataGridView3_Max = DataGridView3.Rows(0).Cells(SecField).Value
                All_DataGridView4_Max = DataGridView4.Rows(0).Cells(SecField).Value
                All_DataGridView5_Max = DataGridView5.Rows(0).Cells(SecField).Value
                All_DataGridView6_Max = DataGridView6.Rows(0).Cells(SecField).Value
                All_DataGridView7_Max = DataGridView7.Rows(0).Cells(SecField).Value
                All_DataGridView8_Max = DataGridView8.Rows(0).Cells(SecField).Value
                All_DataGridView9_Max = DataGridView9.Rows(0).Cells(SecField).Value
                All_DataGridView10_Max = DataGridView10.Rows(0).Cells(SecField).Value
                All_DataGridView11_Max = DataGridView11.Rows(0).Cells(SecField).Value
            Catch ex As Exception
                ' If any one grid cannot supply a first value, every maximum seed is set to 0,
                ' including those already read.
                All_DataGridView1_Max = 0
                All_DataGridView2_Max = 0
                All_DataGridView3_Max = 0
                All_DataGridView4_Max = 0
                All_DataGridView5_Max = 0
                All_DataGridView6_Max = 0
                All_DataGridView7_Max = 0
                All_DataGridView8_Max = 0
                All_DataGridView9_Max = 0
                All_DataGridView10_Max = 0
                All_DataGridView11_Max = 0

            End Try
            Dim All_DataGridView1_Min As Double
            Dim All_DataGridView2_Min As Double
            Dim All_DataGridView3_Min As Double
            Dim All_DataGridView4_Min As Double
            Dim All_DataGridView5_Min As Double
            Dim All_DataGridView6_Min As Double
            Dim All_DataGridView7_Min As Double
            Dim All_DataGridView8_Min As Double
            Dim All_DataGridView9_Min As Double
            Dim All_DataGridView10_Min As Double
            Dim All_DataGridView11_Min As Double
            ' Seeds the minimums from the same first-row values. The first loop iteration compares
            ' a row against its own value, so a successful seed changes nothing.
            Try
                All_DataGridView1_Min = DataGridView1.Rows(0).Cells(SecField).Value
                All_DataGridView2_Min = DataGridView2.Rows(0).Cells(SecField).Value
                All_DataGridView3_Min = DataGridView3.Rows(0).Cells(SecField).Value
                All_DataGridView4_Min = DataGridView4.Rows(0).Cells(SecField).Value
                All_DataGridView5_Min = DataGridView5.Rows(0).Cells(SecField).Value
                All_DataGridView6_Min = DataGridView6.Rows(0).Cells(SecField).Value
                All_DataGridView7_Min = DataGridView7.Rows(0).Cells(SecField).Value
                All_DataGridView8_Min = DataGridView8.Rows(0).Cells(SecField).Value
                All_DataGridView9_Min = DataGridView9.Rows(0).Cells(SecField).Value
                All_DataGridView10_Min = DataGridView10.Rows(0).Cells(SecField).Value
                All_DataGridView11_Min = DataGridView11.Rows(0).Cells(SecField).Value
            Catch ex As Exception
                All_DataGridView1_Min = 0
                All_DataGridView2_Min = 0
                All_DataGridView3_Min = 0
                All_DataGridView4_Min = 0
                All_DataGridView6_Min = 0
                All_DataGridView6_Min = 0
                All_DataGridView7_Min = 0
                All_DataGridView8_Min = 0
                All_DataGridView9_Min = 0
                All_DataGridView10_Min = 0
                All_DataGridView11_Min = 0
            End Try
            ' Walks every row of DataGridView1, including a trailing new-row entry if the grid
            ' shows one. That entry's cell holds Nothing, which converts to 0 and adds nothing to
            ' the sum.
            For i As Integer = 0 To DataGridView1.RowCount - 1
                Dim Stratum_Total_1 As Double
                Dim Stratum_Count_1 As Double
                Try
                    ' The cell's Object value is converted to Double on assignment. A value that
                    ' cannot be converted throws and is counted as 0, so one bad cell does not
                    ' stop the sum.
                    Stratum_Total_1 = DataGridView1.Rows(i).Cells(SecField).Value
                    Stratum_Count_1 = 1
                Catch ex As Exception
                    Stratum_Total_1 = 0
                    Stratum_Count_1 = 0
                End Try
                'Strata-1
                Stratum_Total_1_All += Stratum_Total_1   'Total geral
                ' Uses <= and >=, so equal values simply reassign the same number. With a seed of
                ' 0 from a failed read, the maximum cannot drop below 0 and the minimum cannot
                ' rise above it.
                If All_DataGridView1_Max <= Stratum_Total_1 Then
                    All_DataGridView1_Max = Stratum_Total_1
                End If
                If All_DataGridView1_Min >= Stratum_Total_1 Then
                    All_DataGridView1_Min = Stratum_Total_1
                End If


            Next i

            ' Same read, sum and range steps as for DataGridView1, applied to DataGridView2.
            For i As Integer = 0 To DataGridView2.RowCount - 1
                Dim Stratum_Total_2 As Double
                Dim Stratum_Count_2 As Double
                Try
                    Stratum_Total_2 = DataGridView2.Rows(i).Cells(SecField).Value
                    Stratum_Count_2 = 1
                Catch ex As Exception
                    Stratum_Total_2 = 0
                    Stratum_Count_2 = 0
                End Try
                'Strata-2
                Stratum_Total_2_All += Stratum_Total_2   'Total geral

                If All_DataGridView2_Max <= Stratum_Total_2 Then
                    All_DataGridView2_Max = Stratum_Total_2
                End If
                If All_DataGridView2_Min >= Stratum_Total_2 Then
                    All_DataGridView2_Min = Stratum_Total_2
                End If
            Next i
            ' DataGridView3 through DataGridView9 repeat the same pattern, each feeding its own
            ' Stratum_Total_n_All and range variables.
            For i As Integer = 0 To DataGridView3.RowCount - 1
                Dim Stratum_Total_3 As Double
                Dim Stratum_Count_3 As Double
                Try
                    Stratum_Total_3 = DataGridView3.Rows(i).Cells(SecField).Value
                    Stratum_Count_3 = 1
                Catch ex As Exception
                    Stratum_Total_3 = 0
                    Stratum_Count_3 = 0
                End Try
                'Strata-3
                Stratum_Total_3_All += Stratum_Total_3   'Total geral
                If All_DataGridView3_Max <= Stratum_Total_3 Then
                    All_DataGridView3_Max = Stratum_Total_3
                End If
                If All_DataGridView3_Min >= Stratum_Total_3 Then
                    All_DataGridView3_Min = Stratum_Total_3
                End If
            Next i
            For i As Integer = 0 To DataGridView4.RowCount - 1
                Dim Stratum_Total_4 As Double
                Dim Stratum_Count_4 As Double
                Try
                    Stratum_Total_4 = DataGridView4.Rows(i).Cells(SecField).Value
                    Stratum_Count_4 = 1
                Catch ex As Exception
                    Stratum_Total_4 = 0
                    Stratum_Count_4 = 0
                End Try
                'Strata-4
                Stratum_Total_4_All += Stratum_Total_4   'Total geral
                If All_DataGridView4_Max <= Stratum_Total_4 Then
                    All_DataGridView4_Max = Stratum_Total_4
                End If
                If All_DataGridView4_Min >= Stratum_Total_4 Then
                    All_DataGridView4_Min = Stratum_Total_4
                End If
            Next i
            For i As Integer = 0 To DataGridView5.RowCount - 1
                Dim Stratum_Total_5 As Double
                Dim Stratum_Count_5 As Double
                Try
                    Stratum_Total_5 = DataGridView5.Rows(i).Cells(SecField).Value
                    Stratum_Count_5 = 1
                Catch ex As Exception
                    Stratum_Total_5 = 0
                    Stratum_Count_5 = 0
                End Try
                'Strata-5
                Stratum_Total_5_All += Stratum_Total_5   'Total geral
                If All_DataGridView5_Max <= Stratum_Total_5 Then
                    All_DataGridView5_Max = Stratum_Total_5
                End If
                If All_DataGridView5_Min >= Stratum_Total_5 Then
                    All_DataGridView5_Min = Stratum_Total_5
                End If
            Next i
            ' Each loop declares its own per-row locals inside the loop, and every path through
            ' the Try assigns them before they are read.
            For i As Integer = 0 To DataGridView6.RowCount - 1
                Dim Stratum_Total_6 As Double
                Dim Stratum_Count_6 As Double
                Try
                    Stratum_Total_6 = DataGridView6.Rows(i).Cells(SecField).Value
                    Stratum_Count_6 = 1
                Catch ex As Exception
                    Stratum_Total_6 = 0
                    Stratum_Count_6 = 0
                End Try
                'Strata-6
                Stratum_Total_6_All += Stratum_Total_6   'Total geral

                If All_DataGridView6_Max <= Stratum_Total_6 Then
                    All_DataGridView6_Max = Stratum_Total_6
                End If
                If All_DataGridView6_Min >= Stratum_Total_6 Then
                    All_DataGridView6_Min = Stratum_Total_6
                End If

            Next i
            For i As Integer = 0 To DataGridView7.RowCount - 1
                Dim Stratum_Total_7 As Double
                Dim Stratum_Count_7 As Double
                Try
                    Stratum_Total_7 = DataGridView7.Rows(i).Cells(SecField).Value
                    Stratum_Count_7 = 1
                Catch ex As Exception
                    Stratum_Total_7 = 0
                    Stratum_Count_7 = 0
                End Try
                'Strata-7
                Stratum_Total_7_All += Stratum_Total_7   'Total geral
                If All_DataGridView7_Max <= Stratum_Total_7 Then
                    All_DataGridView7_Max = Stratum_Total_7
                End If
                If All_DataGridView7_Min >= Stratum_Total_7 Then
                    All_DataGridView7_Min = Stratum_Total_7
                End If
            Next i
            For i As Integer = 0 To DataGridView8.RowCount - 1
                Dim Stratum_Total_8 As Double
                Dim Stratum_Count_8 As Double
                Try
                    Stratum_Total_8 = DataGridView8.Rows(i).Cells(SecField).Value
                    Stratum_Count_8 = 1
                Catch ex As Exception
                    Stratum_Total_8 = 0
                    Stratum_Count_8 = 0
                End Try
                'Strata-8
                Stratum_Total_8_All += Stratum_Total_8   'Total geral
                If All_DataGridView8_Max <= Stratum_Total_8 Then
                    All_DataGridView8_Max = Stratum_Total_8
                End If
                If All_DataGridView8_Min >= Stratum_Total_8 Then
                    All_DataGridView8_Min = Stratum_Total_8
                End If
            Next i
            For i As Integer = 0 To DataGridView9.RowCount - 1
                Dim Stratum_Total_9 As Double
                Dim Stratum_Count_9 As Double
                Try
                    Stratum_Total_9 = DataGridView9.Rows(i).Cells(SecField).Value
                    Stratum_Count_9 = 1
                Catch ex As Exception
                    Stratum_Total_9 = 0
                    Stratum_Count_9 = 0
                End Try
                'Strata-9
                Stratum_Total_9_All += Stratum_Total_9   'Total geral

                If All_DataGridView9_Max <= Stratum_Total_9 Then
                    All_DataGridView9_Max = Stratum_Total_9
                End If
                If All_DataGridView9_Min >= Stratum_Total_9 Then
                    All_DataGridView9_Min = Stratum_Total_9
                End If
            Next i
            ' DataGridView10 is the combined set: its row count and sum are the denominators for
            ' every share column in the summary.
            For i As Integer = 0 To DataGridView10.RowCount - 1
                Dim Tot_Records As Double
                Dim Tot_count As Double
                Try
                    Tot_Records = DataGridView10.Rows(i).Cells(SecField).Value
                    Tot_count = 1
                Catch ex As Exception
                    Tot_Records = 0
                    Tot_count = 0
                End Try
                'Total Geral
                Tot_Records_ALL += Tot_Records   'Total geral
                If All_DataGridView10_Max <= Tot_Records Then
                    All_DataGridView10_Max = Tot_Records
                End If
                If All_DataGridView10_Min >= Tot_Records Then
                    All_DataGridView10_Min = Tot_Records
                End If
            Next i

            ' Rows are added one at a time and then addressed by fixed index 0 to 9. The columns
            ' are 0 label, 1 row count, 2 row share percent, 3 rounded sum and 4 amount share
            ' percent.
            DataGridView11.Rows.Add()

            DataGridView11.Rows(0).Cells(0).Value = "Strata-1"
            DataGridView11.Rows(0).Cells(1).Value = DataGridView1.RowCount
            ' Math.Round with no digits rounds midpoints to the even integer, so a sum of 2.5
            ' shows as 2 and 3.5 as 4.
            DataGridView11.Rows(0).Cells(3).Value = Math.Round(Stratum_Total_1_All)
            Try
                ' Both counts are held as Double so the percentage is a fractional division, not
                ' an integer one.
                Dim a As Double = DataGridView1.RowCount
                Dim b As Double = DataGridView10.RowCount
                ' Same rule as the amount share: if DataGridView10 has no rows, the share is 0.
                ' Example: 25 stratum rows of 200 total rows gives 12.5.
                Dim Tot_avg = If(b = 0, 0, (a * 100) / b)
                ' Shown to two decimals; for example 1 row of 3 gives 33.333... and displays
                ' 33.33.
                DataGridView11.Rows(0).Cells(2).Value = Math.Round(Tot_avg, 2)

            Catch ex As Exception

            End Try
            Try
                ' The share uses the rounded sums shown in column 3 rather than the raw ones.
                ' Example: 1234.6 rounds to 1235 and 4940.2 to 4940, giving 1235 * 100 / 4940 =
                ' 25.
                Dim sta_To As Double = Math.Round(Stratum_Total_1_All)
                Dim Tot_All_R As Double = Math.Round(Tot_Records_ALL)
                ' Double division does not throw on a zero divisor, so a rounded grand total of 0
                ' is checked first and gives a share of 0.
                Dim a = If(Tot_All_R = 0, 0, (sta_To * 100) / Tot_All_R)
                ' Rounded to two decimals like the row share in column 2. An exception here leaves
                ' only this cell empty.
                DataGridView11.Rows(0).Cells(4).Value = Math.Round(a, 2)

            Catch ex As Exception

            End Try

            DataGridView11.Rows.Add()

            DataGridView11.Rows(1).Cells(0).Value = "Strata-2"
            ' Row 1 repeats the Strata-1 layout for DataGridView2. For example 40 of 160 combined
            ' rows gives a row share of 25.
            DataGridView11.Rows(1).Cells(1).Value = DataGridView2.RowCount
            DataGridView11.Rows(1).Cells(3).Value = Math.Round(Stratum_Total_2_All)
            Try
                Dim a As Double = DataGridView2.RowCount
                Dim b As Double = DataGridView10.RowCount
                Dim Tot_avg = If(b = 0, 0, (a * 100) / b)
                DataGridView11.Rows(1).Cells(2).Value = Math.Round(Tot_avg, 2)

            Catch ex As Exception

            End Try
            Try
                ' Example: a sum of 999.49 rounds to 999, and with a rounded grand total of 3996
                ' the share is 25.
                Dim sta_To As Double = Math.Round(Stratum_Total_2_All)
                Dim Tot_All_R As Double = Math.Round(Tot_Records_ALL)
                Dim a = If(Tot_All_R = 0, 0, (sta_To * 100) / Tot_All_R)
                DataGridView11.Rows(1).Cells(4).Value = Math.Round(a, 2)

            Catch ex As Exception

            End Try

            DataGridView11.Rows.Add()

            ' Rows 2 to 8 follow the same layout for DataGridView3 to DataGridView9. Each row
            ' index is one less than its grid number.
            DataGridView11.Rows(2).Cells(0).Value = "Strata-3"
            DataGridView11.Rows(2).Cells(1).Value = DataGridView3.RowCount
            DataGridView11.Rows(2).Cells(3).Value = Math.Round(Stratum_Total_3_All)
            Try
                Dim a As Double = DataGridView3.RowCount
                Dim b As Double = DataGridView10.RowCount
                Dim Tot_avg = If(b = 0, 0, (a * 100) / b)
                DataGridView11.Rows(2).Cells(2).Value = Math.Round(Tot_avg, 2)

            Catch ex As Exception

            End Try
            Try
                Dim sta_To As Double = Math.Round(Stratum_Total_3_All)
                Dim Tot_All_R As Double = Math.Round(Tot_Records_ALL)
                Dim a = If(Tot_All_R = 0, 0, (sta_To * 100) / Tot_All_R)
                DataGridView11.Rows(2).Cells(4).Value = Math.Round(a, 2)

            Catch ex As Exception

            End Try

            DataGridView11.Rows.Add()

            DataGridView11.Rows(3).Cells(0).Value = "Strata-4"
            DataGridView11.Rows(3).Cells(1).Value = DataGridView4.RowCount
            DataGridView11.Rows(3).Cells(3).Value = Math.Round(Stratum_Total_4_All)
            Try
                Dim a As Double = DataGridView4.RowCount
                Dim b As Double = DataGridView10.RowCount
                Dim Tot_avg = If(b = 0, 0, (a * 100) / b)
                DataGridView11.Rows(3).Cells(2).Value = Math.Round(Tot_avg, 2)

            Catch ex As Exception

            End Try


            Try
                Dim sta_To As Double = Math.Round(Stratum_Total_4_All)
                Dim Tot_All_R As Double = Math.Round(Tot_Records_ALL)
                ' The shares of rows 0 to 8 need not add up to 100. Each numerator and the
                ' denominator are rounded separately, and rows of DataGridView10 are not checked
                ' against the stratum grids.
                Dim a = If(Tot_All_R = 0, 0, (sta_To * 100) / Tot_All_R)
                DataGridView11.Rows(3).Cells(4).Value = Math.Round(a, 2)

            Catch ex As Exception

            End Try

            DataGridView11.Rows.Add()

            DataGridView11.Rows(4).Cells(0).Value = "Strata-5"
            DataGridView11.Rows(4).Cells(1).Value = DataGridView5.RowCount
            DataGridView11.Rows(4).Cells(3).Value = Math.Round(Stratum_Total_5_All)
            Try
                Dim a As Double = DataGridView5.RowCount
                Dim b As Double = DataGridView10.RowCount
                Dim Tot_avg = If(b = 0, 0, (a * 100) / b)
                DataGridView11.Rows(4).Cells(2).Value = Math.Round(Tot_avg, 2)

            Catch ex As Exception

            End Try
            Try
                Dim sta_To As Double = Math.Round(Stratum_Total_5_All)
                Dim Tot_All_R As Double = Math.Round(Tot_Records_ALL)
                Dim a = If(Tot_All_R = 0, 0, (sta_To * 100) / Tot_All_R)
                DataGridView11.Rows(4).Cells(4).Value = Math.Round(a, 2)

            Catch ex As Exception

            End Try
            DataGridView11.Rows.Add()

            DataGridView11.Rows(5).Cells(0).Value = "Strata-6"
            DataGridView11.Rows(5).Cells(1).Value = DataGridView6.RowCount
            DataGridView11.Rows(5).Cells(3).Value = Math.Round(Stratum_Total_6_All)
            Try
                Dim a As Double = DataGridView6.RowCount
                Dim b As Double = DataGridView10.RowCount
                Dim Tot_avg = If(b = 0, 0, (a * 100) / b)
                DataGridView11.Rows(5).Cells(2).Value = Math.Round(Tot_avg, 2)

            Catch ex As Exception

            End Try
            Try
                Dim sta_To As Double = Math.Round(Stratum_Total_6_All)
                Dim Tot_All_R As Double = Math.Round(Tot_Records_ALL)
                Dim a = If(Tot_All_R = 0, 0, (sta_To * 100) / Tot_All_R)
                DataGridView11.Rows(5).Cells(4).Value = Math.Round(a, 2)

            Catch ex As Exception

            End Try

            ' Row 6 receives the DataGridView7 figures.
            DataGridView11.Rows.Add()

            DataGridView11.Rows(6).Cells(0).Value = "Strata-7"
            DataGridView11.Rows(6).Cells(1).Value = DataGridView7.RowCount
            DataGridView11.Rows(6).Cells(3).Value = Math.Round(Stratum_Total_7_All)
            Try
                Dim a As Double = DataGridView7.RowCount
                Dim b As Double = DataGridView10.RowCount
                Dim Tot_avg = If(b = 0, 0, (a * 100) / b)
                DataGridView11.Rows(6).Cells(2).Value = Math.Round(Tot_avg, 2)

            Catch ex As Exception

            End Try
            Try
                Dim sta_To As Double = Math.Round(Stratum_Total_7_All)
                Dim Tot_All_R As Double = Math.Round(Tot_Records_ALL)
                Dim a = If(Tot_All_R = 0, 0, (sta_To * 100) / Tot_All_R)
                DataGridView11.Rows(6).Cells(4).Value = Math.Round(a, 2)

            Catch ex As Exception

            End Try
            DataGridView11.Rows.Add()

            DataGridView11.Rows(7).Cells(0).Value = "Strata-8"
            DataGridView11.Rows(7).Cells(1).Value = DataGridView8.RowCount
            DataGridView11.Rows(7).Cells(3).Value = Math.Round(Stratum_Total_8_All)

            Try
                Dim a As Double = DataGridView8.RowCount
                Dim b As Double = DataGridView10.RowCount
                Dim Tot_avg = If(b = 0, 0, (a * 100) / b)
                DataGridView11.Rows(7).Cells(2).Value = Math.Round(Tot_avg, 2)

            Catch ex As Exception

            End Try
            Try
                Dim sta_To As Double = Math.Round(Stratum_Total_8_All)
                Dim Tot_All_R As Double = Math.Round(Tot_Records_ALL)
                Dim a = If(Tot_All_R = 0, 0, (sta_To * 100) / Tot_All_R)
                DataGridView11.Rows(7).Cells(4).Value = Math.Round(a, 2)

            Catch ex As Exception

            End Try
            DataGridView11.Rows.Add()

            ' Row 8 is the last stratum row, fed by DataGridView9.
            DataGridView11.Rows(8).Cells(0).Value = "Strata-9"
            DataGridView11.Rows(8).Cells(1).Value = DataGridView9.RowCount
            DataGridView11.Rows(8).Cells(3).Value = Math.Round(Stratum_Total_9_All)
            Try
                Dim a As Double = DataGridView9.RowCount
                Dim b As Double = DataGridView10.RowCount
                Dim Tot_avg = If(b = 0, 0, (a * 100) / b)
                DataGridView11.Rows(8).Cells(2).Value = Math.Round(Tot_avg, 2)

            Catch ex As Exception

            End Try
            Try
                Dim sta_To As Double = Math.Round(Stratum_Total_9_All)
                Dim Tot_All_R As Double = Math.Round(Tot_Records_ALL)
                Dim a = If(Tot_All_R = 0, 0, (sta_To * 100) / Tot_All_R)
                DataGridView11.Rows(8).Cells(4).Value = Math.Round(a, 2)

            Catch ex As Exception

            End Try
            DataGridView11.Rows.Add()

            ' Row 9 is the total row, built from DataGridView10 alone.
            DataGridView11.Rows(9).Cells(0).Value = "Strata-All"
            DataGridView11.Rows(9).Cells(1).Value = DataGridView10.RowCount
            DataGridView11.Rows(9).Cells(3).Value = Math.Round(Tot_Records_ALL)
            Try
                Dim a As Double = DataGridView10.RowCount
                Dim b As Double = DataGridView10.RowCount
                ' Numerator and denominator are the same count, so this is 100 when DataGridView10
                ' has rows and 0 when it has none.
                Dim Tot_avg = If(b = 0, 0, (a * 100) / b)
                DataGridView11.Rows(9).Cells(2).Value = Math.Round(Tot_avg, 2)

            Catch ex As Exception

            End Try

            Try
                Dim sta_To As Double = Math.Round(Tot_Records_ALL)
                Dim Tot_All_R As Double = Math.Round(Tot_Records_ALL)
                ' Likewise 100 unless the rounded combined sum is 0, in which case the guard gives
                ' 0.
                Dim a = If(Tot_All_R = 0, 0, (sta_To * 100) / Tot_All_R)
                DataGridView11.Rows(9).Cells(4).Value = Math.Round(a, 2)

            Catch ex As Exception

            End Try

            ' Right-aligns the four numeric columns; column 0 keeps the grid's default alignment.
            DataGridView11.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DataGridView11.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DataGridView11.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DataGridView11.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            ' Copies the summary into a new table so it can be stored alongside other results in
            ' the shared DataSet.
            Dim dt As DataTable = New DataTable
            For iCol As Integer = 0 To DataGridView11.ColumnCount - 1
                ' Each DataTable column is named after the grid column's header text and typed as
                ' String. Duplicate header texts would make Add throw, and the outer Try would
                ' then end the method.
                dt.Columns.Add(DataGridView11.Columns.Item(iCol).HeaderText, System.Type.GetType("System.String"))
            Next

            ' Stops one row short of RowCount, leaving out the grid's last row. That row is the
            ' empty new-row entry when the grid lets users add rows.
            For iRow As Integer = 0 To DataGridView11.RowCount - 2
                Dim drow As DataRow = dt.NewRow()
                For iCol As Integer = 0 To DataGridView11.ColumnCount - 1
                    ' The numeric cell values are stored as their text form because every column
                    ' is String; a cell never set stays empty.
                    drow(iCol) = DataGridView11.Rows(iRow).Cells(iCol).Value
                Next
                dt.Rows.Add(drow)
            Next
            ' Each call appends one more table to GlobalVariable1.NS_cDs; tables added earlier are
            ' not removed here.
            GlobalVariable1.NS_cDs.Tables.Add(dt)
            ' If row properties is 0 then any blank value is zero and it hide this row
            Try
                ' Runs after the export, so hidden rows are still present in the table added to
                ' NS_cDs.
                For k As Integer = 0 To DataGridView11.Rows.Count - 1
                    ' The Object cell values are compared late-bound as numbers, and a cell
                    ' holding Nothing compares equal to 0. A row is hidden only when all four
                    ' numeric cells are zero or empty, for example a stratum grid with no rows.
                    If DataGridView11.Rows(k).Cells(1).Value = 0 And DataGridView11.Rows(k).Cells(2).Value = 0.0 And DataGridView11.Rows(k).Cells(3).Value = 0.0 And DataGridView11.Rows(k).Cells(4).Value = 0.0 Then
                        ' Hiding a row can throw for a row the grid does not allow to be hidden.
                        ' The surrounding Try then ends the loop without checking later rows.
                        DataGridView11.Rows(k).Visible = False
                    End If
                Next
            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try
    End Sub

#End Region
End Class

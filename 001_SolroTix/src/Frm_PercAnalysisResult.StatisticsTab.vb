' Builds a statistics summary by totalling the gReSecFld column of eleven grids and writing one
' summary row per grid into DataGridView12. DataGridView1 to DataGridView10 feed the ten band
' rows. DataGridView11 feeds the final "Percentile-All" row, and its row count and rounded sum are
' the denominators for every share. Each summary row holds a label, a record count, that count as
' a percentage of the whole, the rounded sum, and that sum as a percentage of the whole. The
' filled table is then copied into a new DataTable added to PercS_cDs, and rows whose four figures
' are all zero are hidden. Option Compare Text makes string equality here, such as the
' Perc_Quadrant check, ignore case.
Option Compare Text

Partial Public Class Frm_PercAnalysisResult
    Inherits System.Windows.Forms.Form

#Region "Statistics"
    ''' <summary>
    ''' Reads all eleven grids and writes into DataGridView12, so it gives meaningful figures only
    ''' after those grids hold their rows and DataGridView12 has its five columns. Every exception
    ''' is swallowed: an inner Try skips just its own step, while anything outside an inner Try ends
    ''' the method silently and keeps the summary rows added so far.
    ''' </summary>
    Private Sub StatisticsTab()
        ' Running totals, one per grid: cNSum collects the column values of DataGridViewN and is
        ' later rounded into column 3 of summary row N-1.
        Dim c1Sum As Double = 0
        Dim c2Sum As Double = 0
        Dim c3Sum As Double = 0
        Dim c4Sum As Double = 0
        Dim c5Sum As Double = 0
        Dim c6Sum As Double = 0
        Dim c7Sum As Double = 0
        Dim c8Sum As Double = 0
        Dim c9Sum As Double = 0
        Dim c10Sum As Double = 0
        Dim c11Sum As Double = 0
        ' Cells is indexed by this string, so the column is looked up by name in every grid. A
        ' grid without that column throws on each read, and the Catch blocks turn every value from
        ' it into 0.
        Dim PercNum As String = gReSecFld
        ' Cleared here, and nothing in this method writes the label again.
        lblStat.Text = Nothing
        Try
            ' Seeds for the largest value per grid, taken from each grid's first row.
            Dim Maxc1Record As Double
            Dim Maxc2Record As Double
            Dim Maxc3Record As Double
            Dim Maxc4Record As Double
            Dim Maxc5Record As Double
            Dim Maxc6Record As Double
            Dim Maxc7Record As Double
            Dim Maxc8Record As Double
            Dim Maxc9Record As Double
            Dim Maxc10Record As Double
            Dim Maxc11Record As Double
            Try
                ' Rows(0) throws when a grid has no rows, and so does a first cell that can't
                ' become a Double. A single failure jumps to the Catch, which sets every seed to
                ' 0, including seeds already read from earlier grids. For example, an empty
                ' DataGridView7 also zeroes the seed read from DataGridView1.
                Maxc1Record = DataGridView1.Rows(0).Cells(PercNum).Value
                Maxc2Record = DataGridView2.Rows(0).Cells(PercNum).Value
                Maxc3Record = DataGridView3.Rows(0).Cells(PercNum).Value
                Maxc4Record = DataGridView4.Rows(0).Cells(PercNum).Value
                Maxc5Record = DataGridView5.Rows(0).Cells(PercNum).Value
                Maxc6Record = DataGridView6.Rows(0).Cells(PercNum).Value
                Maxc7Record = DataGridView7.Rows(0).Cells(PercNum).Value
                Maxc8Record = DataGridView8.Rows(0).Cells(PercNum).Value
                Maxc9Record = DataGridView9.Rows(0).Cells(PercNum).Value
                Maxc10Record = DataGridView10.Rows(0).Cells(PercNum).Value
                Maxc11Record = DataGridView11.Rows(0).Cells(PercNum).Value
            Catch
                Maxc1Record = 0
                Maxc2Record = 0
                Maxc3Record = 0
                Maxc4Record = 0
                Maxc5Record = 0
                Maxc6Record = 0
                Maxc7Record = 0
                Maxc8Record = 0
                Maxc9Record = 0
                Maxc10Record = 0
                Maxc11Record = 0
            End Try
            ' Seeds for the smallest value per grid, read from the same first rows as the maximum
            ' seeds.
            Dim Minc1Record As Double
            Dim Minc2Record As Double
            Dim Minc3Record As Double
            Dim Minc4Record As Double
            Dim Minc5Record As Double
            Dim Minc6Record As Double
            Dim Minc7Record As Double
            Dim Minc8Record As Double
            Dim Minc9Record As Double
            Dim Minc10Record As Double
            Dim Minc11Record As Double
            Try
                Minc1Record = DataGridView1.Rows(0).Cells(PercNum).Value
                Minc2Record = DataGridView2.Rows(0).Cells(PercNum).Value
                Minc3Record = DataGridView3.Rows(0).Cells(PercNum).Value
                Minc4Record = DataGridView4.Rows(0).Cells(PercNum).Value
                Minc5Record = DataGridView5.Rows(0).Cells(PercNum).Value
                Minc6Record = DataGridView6.Rows(0).Cells(PercNum).Value
                Minc7Record = DataGridView7.Rows(0).Cells(PercNum).Value
                Minc8Record = DataGridView8.Rows(0).Cells(PercNum).Value
                Minc9Record = DataGridView9.Rows(0).Cells(PercNum).Value
                Minc10Record = DataGridView10.Rows(0).Cells(PercNum).Value
                Minc11Record = DataGridView11.Rows(0).Cells(PercNum).Value
            Catch
                Minc1Record = 0
                Minc2Record = 0
                Minc3Record = 0
                Minc4Record = 0
                Minc6Record = 0
                Minc6Record = 0
                Minc7Record = 0
                Minc8Record = 0
                Minc9Record = 0
                Minc10Record = 0
                Minc11Record = 0
            End Try
            ' Visits every row index from 0 to RowCount - 1. A grid with zero rows gives a range
            ' of 0 To -1, so the body never runs and c1Sum stays 0.
            For c1Loop = 0 To DataGridView1.RowCount - 1 Step 1
                ' Declared inside the loop and reset to 0 on each pass, so a failed read adds 0
                ' instead of repeating the previous row's value.
                Dim c1NumNark As Double = 0
                Dim c1CheckNum As Double = 0
                Try
                    ' Assigning the cell's Object value to a Double converts it at run time.
                    ' Numeric text such as "12.5" converts. DBNull, non-numeric text or a missing
                    ' column throws, and the Catch substitutes 0.
                    c1NumNark = DataGridView1.Rows(c1Loop).Cells(PercNum).Value
                    c1CheckNum = 1
                Catch ex As Exception
                    c1NumNark = 0
                    c1CheckNum = 0
                End Try
                ' Example: cells holding 10, DBNull and 5 give c1Sum = 10 + 0 + 5 = 15.
                c1Sum = c1Sum + c1NumNark
                ' With <=, an equal value replaces the current maximum, which leaves it unchanged.
                ' The 0 substituted for a failed read takes part in this comparison too.
                If Maxc1Record <= c1NumNark Then
                    Maxc1Record = c1NumNark
                End If
                ' With values 10 and 5 and a seed of 10, the minimum ends at 5. Because a failed
                ' read counts as 0, one unreadable cell among positive values brings the minimum
                ' down to 0.
                If Minc1Record >= c1NumNark Then
                    Minc1Record = c1NumNark
                End If
            Next
            ' Same steps as the DataGridView1 loop, applied to DataGridView2. The loops that
            ' follow repeat them for each grid in turn, up to DataGridView11.
            For c2Loop = 0 To DataGridView2.RowCount - 1 Step 1
                Dim c2NumNark As Double = 0
                Dim c2CheckNum As Double = 0
                Try
                    c2NumNark = DataGridView2.Rows(c2Loop).Cells(PercNum).Value
                    c2CheckNum = 1
                Catch ex As Exception
                    c2NumNark = 0
                    c2CheckNum = 0
                End Try
                c2Sum = c2Sum + c2NumNark
                If Maxc2Record <= c2NumNark Then
                    Maxc2Record = c2NumNark
                End If
                If Minc2Record >= c2NumNark Then
                    Minc2Record = c2NumNark
                End If
            Next
            For c3Loop = 0 To DataGridView3.RowCount - 1 Step 1
                Dim c3NumNark As Double = 0
                Dim c3CheckNum As Double = 0
                Try
                    c3NumNark = DataGridView3.Rows(c3Loop).Cells(PercNum).Value
                    c3CheckNum = 1
                Catch ex As Exception
                    c3NumNark = 0
                    c3CheckNum = 0
                End Try
                c3Sum = c3Sum + c3NumNark
                If Maxc3Record <= c3NumNark Then
                    Maxc3Record = c3NumNark
                End If
                If Minc3Record >= c3NumNark Then
                    Minc3Record = c3NumNark
                End If
            Next
            For c4Loop = 0 To DataGridView4.RowCount - 1 Step 1
                Dim c4NumNark As Double = 0
                Dim c4CheckNum As Double = 0
                Try
                    c4NumNark = DataGridView4.Rows(c4Loop).Cells(PercNum).Value
                    c4CheckNum = 1
                Catch ex As Exception
                    c4NumNark = 0
                    c4CheckNum = 0
                End Try
                c4Sum = c4Sum + c4NumNark
                If Maxc4Record <= c4NumNark Then
                    Maxc4Record = c4NumNark
                End If
                If Minc4Record >= c4NumNark Then
                    Minc4Record = c4NumNark
                End If
            Next
            For c5Loop = 0 To DataGridView5.RowCount - 1 Step 1
                Dim c5NumNark As Double = 0
                Dim c5CheckNum As Double = 0
                Try
                    c5NumNark = DataGridView5.Rows(c5Loop).Cells(PercNum).Value
                    c5CheckNum = 1
                Catch ex As Exception
                    c5NumNark = 0
                    c5CheckNum = 0
                End Try
                c5Sum = c5Sum + c5NumNark
                If Maxc5Record <= c5NumNark Then
                    Maxc5Record = c5NumNark
                End If
                If Minc5Record >= c5NumNark Then
                    Minc5Record = c5NumNark
                End If
            Next
            For c6Loop = 0 To DataGridView6.RowCount - 1 Step 1
                Dim c6NumNark As Double = 0
                Dim c6CheckNum As Double = 0
                Try
                    c6NumNark = DataGridView6.Rows(c6Loop).Cells(PercNum).Value
                    c6CheckNum = 1
                Catch ex As Exception
                    c6NumNark = 0
                    c6CheckNum = 0
                End Try
                c6Sum = c6Sum + c6NumNark
                If Maxc6Record <= c6NumNark Then
                    Maxc6Record = c6NumNark
                End If
                If Minc6Record >= c6NumNark Then
                    Minc6Record = c6NumNark
                End If
            Next
            For c7Loop = 0 To DataGridView7.RowCount - 1 Step 1
                Dim c7NumNark As Double = 0
                Dim c7CheckNum As Double = 0
                Try
                    c7NumNark = DataGridView7.Rows(c7Loop).Cells(PercNum).Value
                    c7CheckNum = 1
                Catch ex As Exception
                    c7NumNark = 0
                    c7CheckNum = 0
                End Try
                c7Sum = c7Sum + c7NumNark
                If Maxc7Record <= c7NumNark Then
                    Maxc7Record = c7NumNark
                End If
                If Minc7Record >= c7NumNark Then
                    Minc7Record = c7NumNark
                End If
            Next
            For c8Loop = 0 To DataGridView8.RowCount - 1 Step 1
                Dim c8NumNark As Double = 0
                Dim c8CheckNum As Double = 0
                Try
                    c8NumNark = DataGridView8.Rows(c8Loop).Cells(PercNum).Value
                    c8CheckNum = 1
                Catch ex As Exception
                    c8NumNark = 0
                    c8CheckNum = 0
                End Try
                c8Sum = c8Sum + c8NumNark
                If Maxc8Record <= c8NumNark Then
                    Maxc8Record = c8NumNark
                End If
                If Minc8Record >= c8NumNark Then
                    Minc8Record = c8NumNark
                End If
            Next
            For c9Loop = 0 To DataGridView9.RowCount - 1 Step 1
                Dim c9NumNark As Double = 0
                Dim c9CheckNum As Double = 0
                Try
                    c9NumNark = DataGridView9.Rows(c9Loop).Cells(PercNum).Value
                    c9CheckNum = 1
                Catch ex As Exception
                    c9NumNark = 0
                    c9CheckNum = 0
                End Try
                c9Sum = c9Sum + c9NumNark
                If Maxc9Record <= c9NumNark Then
                    Maxc9Record = c9NumNark
                End If
                If Minc9Record >= c9NumNark Then
                    Minc9Record = c9NumNark
                End If
            Next
            For c10Loop = 0 To DataGridView10.RowCount - 1 Step 1
                Dim c10NumNark As Double = 0
                Dim c10CheckNum As Double = 0
                Try
                    c10NumNark = DataGridView10.Rows(c10Loop).Cells(PercNum).Value
                    c10CheckNum = 1
                Catch ex As Exception
                    c10NumNark = 0
                    c10CheckNum = 0
                End Try
                c10Sum = c10Sum + c10NumNark
                If Maxc10Record <= c10NumNark Then
                    Maxc10Record = c10NumNark
                End If
                If Minc10Record >= c10NumNark Then
                    Minc10Record = c10NumNark
                End If
            Next
            ' DataGridView11 is summed like the band grids. c11Sum then becomes the denominator of
            ' every amount share below, and DataGridView11.RowCount the denominator of every count
            ' share.
            For c11Loop = 0 To DataGridView11.RowCount - 1 Step 1
                Dim c11NumNark As Double = 0
                Dim c11CheckNum As Double = 0
                Try
                    c11NumNark = DataGridView11.Rows(c11Loop).Cells(PercNum).Value
                    c11CheckNum = 1
                Catch ex As Exception
                    c11NumNark = 0
                    c11CheckNum = 0
                End Try
                c11Sum = c11Sum + c11NumNark
                If Maxc11Record <= c11NumNark Then
                    Maxc11Record = c11NumNark
                End If
                If Minc11Record >= c11NumNark Then
                    Minc11Record = c11NumNark
                End If
            Next
            ' Each Rows.Add appends one summary row, which is then addressed by fixed index.
            ' Rows(0) to Rows(10) therefore match the added rows only when DataGridView12 holds no
            ' data rows before this method runs.
            DataGridView12.Rows.Add()
            Try
                ' Any value other than "PercDefault", in any letter case, takes the label from the
                ' matching tab page instead of the fixed percentile range.
                If Perc_Quadrant = "PercDefault" Then
                    DataGridView12.Rows(0).Cells(0).Value = "Percentile: 1-10"
                Else
                    ' Tab page n labels summary row n. If TabControl1 has fewer pages, the index
                    ' throws and the Catch leaves column 0 empty, while the figures below are
                    ' still filled.
                    DataGridView12.Rows(0).Cells(0).Value = TabControl1.TabPages(0).Text
                End If
            Catch ex As Exception
            End Try
            ' Column 1 receives the band grid's RowCount as reported by the grid.
            DataGridView12.Rows(0).Cells(1).Value = DataGridView1.RowCount
            ' Column 3 shows the sum as a whole number. The same rounded value feeds the amount
            ' share below, so the shown amount and its share are consistent.
            DataGridView12.Rows(0).Cells(3).Value = Math.Round(c1Sum)
            Try
                Dim xstr, ystr As Double
                xstr = DataGridView1.RowCount
                ystr = DataGridView11.RowCount
                ' Share of records, for example 25 rows out of 200 gives 12.5. An empty
                ' DataGridView11 gives a share of 0 here, and
                ' the Catch is not reached.
                Dim srslt As Double = If(ystr = 0, 0, (xstr * 100) / ystr)
                ' Kept to two decimals: 1 row out of 3 gives 33.333... and shows 33.33.
                DataGridView12.Rows(0).Cells(2).Value = Math.Round(srslt, 2)
            Catch ex As Exception
            End Try
            Try
                Dim xstr1, ystr1 As Double
                ' Both sums are rounded to whole numbers before dividing. For example, 1234.6 and
                ' 10000.4 become 1235 and 10000, giving 12.35. Math.Round defaults to rounding
                ' half to even, so 2.5 becomes 2. A zero rounded total amount gives a share of 0
                ' for every band.
                xstr1 = Math.Round(c1Sum)
                ystr1 = Math.Round(c11Sum)
                Dim srslt1 As Double = If(ystr1 = 0, 0, (xstr1 * 100) / ystr1)
                ' Column 4 holds the amount share. For example, 500 out of a rounded total of 1500
                ' gives 33.33.
                DataGridView12.Rows(0).Cells(4).Value = Math.Round(srslt1, 2)
            Catch ex As Exception
            End Try


            ' Row 1 repeats the row-0 steps, using DataGridView2 and the "11-20" label. Rows 2 to
            ' 9 follow the same pattern, each pairing summary row n with DataGridView(n+1) and tab
            ' page n.
            DataGridView12.Rows.Add()
            Try
                If Perc_Quadrant = "PercDefault" Then
                    DataGridView12.Rows(1).Cells(0).Value = "Percentile: 11-20"
                Else
                    DataGridView12.Rows(1).Cells(0).Value = TabControl1.TabPages(1).Text
                End If
            Catch ex As Exception
            End Try
            DataGridView12.Rows(1).Cells(1).Value = DataGridView2.RowCount
            DataGridView12.Rows(1).Cells(3).Value = Math.Round(c2Sum)
            Try
                Dim xstr, ystr As Double
                xstr = DataGridView2.RowCount
                ystr = DataGridView11.RowCount
                ' Every band divides by DataGridView11.RowCount. The ten count shares add up to
                ' 100 only when the band grids together hold exactly as many rows as
                ' DataGridView11.
                Dim srslt As Double = If(ystr = 0, 0, (xstr * 100) / ystr)
                DataGridView12.Rows(1).Cells(2).Value = Math.Round(srslt, 2)
            Catch ex As Exception
            End Try
            Try
                Dim xstr2, ystr2 As Double
                xstr2 = Math.Round(c2Sum)
                ' c11Sum is rounded again for each band, but it no longer changes after its loop,
                ' so every amount share uses the same denominator.
                ystr2 = Math.Round(c11Sum)
                Dim srslt2 As Double = If(ystr2 = 0, 0, (xstr2 * 100) / ystr2)
                DataGridView12.Rows(1).Cells(4).Value = Math.Round(srslt2, 2)
            Catch ex As Exception
            End Try
            DataGridView12.Rows.Add()
            Try
                If Perc_Quadrant = "PercDefault" Then
                    DataGridView12.Rows(2).Cells(0).Value = "Percentile: 21-30"
                Else
                    DataGridView12.Rows(2).Cells(0).Value = TabControl1.TabPages(2).Text
                End If
            Catch ex As Exception
            End Try
            ' The grid number runs one ahead of the summary row index: row 2, labelled 21-30,
            ' takes its figures from DataGridView3.
            DataGridView12.Rows(2).Cells(1).Value = DataGridView3.RowCount
            DataGridView12.Rows(2).Cells(3).Value = Math.Round(c3Sum)
            Try
                Dim xstr, ystr As Double
                xstr = DataGridView3.RowCount
                ystr = DataGridView11.RowCount
                Dim srslt As Double = If(ystr = 0, 0, (xstr * 100) / ystr)
                DataGridView12.Rows(2).Cells(2).Value = Math.Round(srslt, 2)
            Catch ex As Exception
            End Try
            Try
                Dim xstr3, ystr3 As Double
                xstr3 = Math.Round(c3Sum)
                ystr3 = Math.Round(c11Sum)
                Dim srslt3 As Double = If(ystr3 = 0, 0, (xstr3 * 100) / ystr3)
                DataGridView12.Rows(2).Cells(4).Value = Math.Round(srslt3, 2)
            Catch ex As Exception
            End Try
            DataGridView12.Rows.Add()
            Try
                If Perc_Quadrant = "PercDefault" Then
                    DataGridView12.Rows(3).Cells(0).Value = "Percentile: 31-40"
                Else
                    DataGridView12.Rows(3).Cells(0).Value = TabControl1.TabPages(3).Text
                End If
            Catch ex As Exception
            End Try
            ' Row 3 reads DataGridView4 and tab page 3.
            DataGridView12.Rows(3).Cells(1).Value = DataGridView4.RowCount
            DataGridView12.Rows(3).Cells(3).Value = Math.Round(c4Sum)
            Try
                Dim xstr, ystr As Double
                xstr = DataGridView4.RowCount
                ystr = DataGridView11.RowCount
                Dim srslt As Double = If(ystr = 0, 0, (xstr * 100) / ystr)
                DataGridView12.Rows(3).Cells(2).Value = Math.Round(srslt, 2)
            Catch ex As Exception
            End Try
            Try
                Dim xstr4, ystr4 As Double
                xstr4 = Math.Round(c4Sum)
                ystr4 = Math.Round(c11Sum)
                Dim srslt4 As Double = If(ystr4 = 0, 0, (xstr4 * 100) / ystr4)
                DataGridView12.Rows(3).Cells(4).Value = Math.Round(srslt4, 2)
            Catch ex As Exception
            End Try
            DataGridView12.Rows.Add()
            Try
                If Perc_Quadrant = "PercDefault" Then
                    DataGridView12.Rows(4).Cells(0).Value = "Percentile: 41-50"
                Else
                    DataGridView12.Rows(4).Cells(0).Value = TabControl1.TabPages(4).Text
                End If
            Catch ex As Exception
            End Try
            ' Row 4 reads DataGridView5 and tab page 4.
            DataGridView12.Rows(4).Cells(1).Value = DataGridView5.RowCount
            DataGridView12.Rows(4).Cells(3).Value = Math.Round(c5Sum)
            Try
                Dim xstr, ystr As Double
                xstr = DataGridView5.RowCount
                ystr = DataGridView11.RowCount
                Dim srslt As Double = If(ystr = 0, 0, (xstr * 100) / ystr)
                DataGridView12.Rows(4).Cells(2).Value = Math.Round(srslt, 2)
            Catch ex As Exception
            End Try
            Try
                Dim xstr5, ystr5 As Double
                xstr5 = Math.Round(c5Sum)
                ystr5 = Math.Round(c11Sum)
                Dim srslt5 As Double = If(ystr5 = 0, 0, (xstr5 * 100) / ystr5)
                DataGridView12.Rows(4).Cells(4).Value = Math.Round(srslt5, 2)
            Catch ex As Exception
            End Try

            DataGridView12.Rows.Add()
            Try
                If Perc_Quadrant = "PercDefault" Then
                    DataGridView12.Rows(5).Cells(0).Value = "Percentile: 51-60"
                Else
                    DataGridView12.Rows(5).Cells(0).Value = TabControl1.TabPages(5).Text
                End If
            Catch ex As Exception
            End Try
            ' Row 5 reads DataGridView6 and tab page 5.
            DataGridView12.Rows(5).Cells(1).Value = DataGridView6.RowCount
            DataGridView12.Rows(5).Cells(3).Value = Math.Round(c6Sum)
            Try
                Dim xstr, ystr As Double
                xstr = DataGridView6.RowCount
                ystr = DataGridView11.RowCount
                Dim srslt As Double = If(ystr = 0, 0, (xstr * 100) / ystr)
                DataGridView12.Rows(5).Cells(2).Value = Math.Round(srslt, 2)
            Catch ex As Exception
            End Try
            Try
                Dim xstr6, ystr6 As Double
                xstr6 = Math.Round(c6Sum)
                ystr6 = Math.Round(c11Sum)
                Dim srslt6 As Double = If(ystr6 = 0, 0, (xstr6 * 100) / ystr6)
                DataGridView12.Rows(5).Cells(4).Value = Math.Round(srslt6, 2)
            Catch ex As Exception
            End Try
            DataGridView12.Rows.Add()
            Try
                If Perc_Quadrant = "PercDefault" Then
                    DataGridView12.Rows(6).Cells(0).Value = "Percentile: 61-70"
                Else
                    DataGridView12.Rows(6).Cells(0).Value = TabControl1.TabPages(6).Text
                End If
            Catch ex As Exception
            End Try
            ' Row 6 reads DataGridView7 and tab page 6.
            DataGridView12.Rows(6).Cells(1).Value = DataGridView7.RowCount
            DataGridView12.Rows(6).Cells(3).Value = Math.Round(c7Sum)
            Try
                Dim xstr, ystr As Double
                xstr = DataGridView7.RowCount
                ystr = DataGridView11.RowCount
                Dim srslt As Double = If(ystr = 0, 0, (xstr * 100) / ystr)
                DataGridView12.Rows(6).Cells(2).Value = Math.Round(srslt, 2)
            Catch ex As Exception
            End Try
            Try
                Dim xstr7, ystr7 As Double
                xstr7 = Math.Round(c7Sum)
                ystr7 = Math.Round(c11Sum)
                Dim srslt7 As Double = If(ystr7 = 0, 0, (xstr7 * 100) / ystr7)
                DataGridView12.Rows(6).Cells(4).Value = Math.Round(srslt7, 2)
            Catch ex As Exception
            End Try
            DataGridView12.Rows.Add()
            Try
                If Perc_Quadrant = "PercDefault" Then
                    DataGridView12.Rows(7).Cells(0).Value = "Percentile: 71-80"
                Else
                    DataGridView12.Rows(7).Cells(0).Value = TabControl1.TabPages(7).Text
                End If
            Catch ex As Exception
            End Try
            ' Row 7 reads DataGridView8 and tab page 7.
            DataGridView12.Rows(7).Cells(1).Value = DataGridView8.RowCount
            DataGridView12.Rows(7).Cells(3).Value = Math.Round(c8Sum)
            Try
                Dim xstr, ystr As Double
                xstr = DataGridView8.RowCount
                ystr = DataGridView11.RowCount
                Dim srslt As Double = If(ystr = 0, 0, (xstr * 100) / ystr)
                DataGridView12.Rows(7).Cells(2).Value = Math.Round(srslt, 2)
            Catch ex As Exception
            End Try
            Try
                Dim xstr8, ystr8 As Double
                xstr8 = Math.Round(c8Sum)
                ystr8 = Math.Round(c11Sum)
                Dim srslt8 As Double = If(ystr8 = 0, 0, (xstr8 * 100) / ystr8)
                DataGridView12.Rows(7).Cells(4).Value = Math.Round(srslt8, 2)
            Catch ex As Exception
            End Try
            DataGridView12.Rows.Add()
            Try
                If Perc_Quadrant = "PercDefault" Then
                    DataGridView12.Rows(8).Cells(0).Value = "Percentile: 81-90"
                Else
                    DataGridView12.Rows(8).Cells(0).Value = TabControl1.TabPages(8).Text
                End If
            Catch ex As Exception
            End Try
            ' Row 8 reads DataGridView9 and tab page 8.
            DataGridView12.Rows(8).Cells(1).Value = DataGridView9.RowCount
            DataGridView12.Rows(8).Cells(3).Value = Math.Round(c9Sum)
            Try
                Dim xstr, ystr As Double
                xstr = DataGridView9.RowCount
                ystr = DataGridView11.RowCount
                Dim srslt As Double = If(ystr = 0, 0, (xstr * 100) / ystr)
                DataGridView12.Rows(8).Cells(2).Value = Math.Round(srslt, 2)
            Catch ex As Exception
            End Try
            Try
                Dim xstr9, ystr9 As Double
                xstr9 = Math.Round(c9Sum)
                ystr9 = Math.Round(c11Sum)
                Dim srslt9 As Double = If(ystr9 = 0, 0, (xstr9 * 100) / ystr9)
                DataGridView12.Rows(8).Cells(4).Value = Math.Round(srslt9, 2)
            Catch ex As Exception
            End Try
            DataGridView12.Rows.Add()
            Try
                If Perc_Quadrant = "PercDefault" Then
                    DataGridView12.Rows(9).Cells(0).Value = "Percentile: 91-100"
                Else
                    DataGridView12.Rows(9).Cells(0).Value = TabControl1.TabPages(9).Text
                End If
            Catch ex As Exception
            End Try
            ' Row 9 closes the ten bands with DataGridView10 and tab page 9.
            DataGridView12.Rows(9).Cells(1).Value = DataGridView10.RowCount
            DataGridView12.Rows(9).Cells(3).Value = Math.Round(c10Sum)
            Try
                Dim xstr, ystr As Double
                xstr = DataGridView10.RowCount
                ystr = DataGridView11.RowCount
                Dim srslt As Double = If(ystr = 0, 0, (xstr * 100) / ystr)
                DataGridView12.Rows(9).Cells(2).Value = Math.Round(srslt, 2)
            Catch ex As Exception
            End Try
            Try
                Dim xstrA, ystrB As Double
                xstrA = Math.Round(c10Sum)
                ystrB = Math.Round(c11Sum)
                Dim srsltB As Double = If(ystrB = 0, 0, (xstrA * 100) / ystrB)
                DataGridView12.Rows(9).Cells(4).Value = Math.Round(srsltB, 2)
            Catch ex As Exception
            End Try
            ' Row 10 is the whole-set row, built from DataGridView11 alone.
            DataGridView12.Rows.Add()
            Try
                If Perc_Quadrant = "PercDefault" Then
                    ' Both branches write the same label, so this row's label depends on neither
                    ' Perc_Quadrant nor the tab pages.
                    DataGridView12.Rows(10).Cells(0).Value = "Percentile-All"
                Else
                    DataGridView12.Rows(10).Cells(0).Value = "Percentile-All"
                End If
            Catch ex As Exception
            End Try
            DataGridView12.Rows(10).Cells(1).Value = DataGridView11.RowCount
            DataGridView12.Rows(10).Cells(3).Value = Math.Round(c11Sum)
            Try
                Dim xstr, ystr As Double
                xstr = DataGridView11.RowCount
                ystr = DataGridView11.RowCount
                ' The count divided by itself gives 100 whenever DataGridView11 has rows, for
                ' example 200 * 100 / 200 = 100. When the grid is empty the share is 0.
                Dim srslt As Double = If(ystr = 0, 0, (xstr * 100) / ystr)
                DataGridView12.Rows(10).Cells(2).Value = Math.Round(srslt, 2)
            Catch ex As Exception
            End Try
            Try
                Dim xstrA, ystrB As Double
                xstrA = Math.Round(c11Sum)
                ystrB = Math.Round(c11Sum)
                ' Likewise, the amount share is 100 unless the rounded total is 0. For example, a
                ' c11Sum of 0.4 rounds to 0 and gives a share of 0.
                Dim srsltB As Double = If(ystrB = 0, 0, (xstrA * 100) / ystrB)
                DataGridView12.Rows(10).Cells(4).Value = Math.Round(srsltB, 2)
            Catch ex As Exception
            End Try

            ' Right-aligns the four numeric columns; label column 0 keeps its default alignment.
            ' With fewer than five columns the indexing throws and the outer Catch ends the
            ' method, so neither the DataTable copy nor the row hiding runs.
            DataGridView12.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DataGridView12.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DataGridView12.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DataGridView12.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Try
                ' Every column of the new table is typed String and named after the matching grid
                ' header text. Two headers with the same text make Columns.Add throw, and the
                ' Catch then skips the whole copy.
                Dim dt As New DataTable()
                Dim iStat As Integer
                For iStat = 0 To DataGridView12.ColumnCount - 1
                    dt.Columns.Add(DataGridView12.Columns(iStat).HeaderText, System.Type.GetType("System.String"))
                Next
                ' The loop ends at RowCount - 2, so the grid's last row is not copied. For
                ' example, a RowCount of 12 copies rows 0 to 10.
                For CurrentRow As Integer = 0 To DataGridView12.RowCount - 2
                    Dim dr As DataRow = dt.NewRow()
                    For ColumnCount = 0 To DataGridView12.ColumnCount - 1
                        dr(ColumnCount) = DataGridView12.Rows(CurrentRow).Cells(ColumnCount).Value
                    Next
                    dt.Rows.Add(dr)
                Next
                ' The table is added only after every row has been copied, so a failure part-way
                ' leaves PercS_cDs without a table from this run.
                PercS_cDs.Tables.Add(dt)
            Catch ex As Exception
            End Try
            Try
                ' Hiding happens after the copy above, so the DataTable still contains the
                ' all-zero rows and only the grid display drops them. An exception while testing
                ' one row jumps to the Catch, leaving that row and every later row visible.
                For Jmedia As Integer = 0 To DataGridView12.Rows.Count - 1 Step 1
                    ' And evaluates all four comparisons, not just until the first false one. A
                    ' row is hidden only when count, both shares and amount all compare equal to
                    ' 0. A share is 0 when its total is zero, so empty bands are hidden then as
                    ' well.
                    If DataGridView12.Rows(Jmedia).Cells(1).Value = 0 And DataGridView12.Rows(Jmedia).Cells(2).Value = 0.0 And DataGridView12.Rows(Jmedia).Cells(3).Value = 0.0 And DataGridView12.Rows(Jmedia).Cells(4).Value = 0.0 Then
                        DataGridView12.Rows(Jmedia).Visible = False
                    End If
                Next
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
    End Sub
#End Region

End Class

' Builds a per-band summary of one numeric column across date bands. Nine band grids
' (DataGridView1 to 9) and an all-rows grid (DataGridView10) are each summed, with a running max
' and min tracked for each. DataGridView11 then gets one row per band: row count, count share,
' rounded sum and sum share, with both shares measured against DataGridView10. The finished rows
' are copied into a new string DataTable that is added to DS_cDs, and rows whose figures are all
' zero are hidden. The grids must be filled before this runs, and errors are swallowed, so a
' failure leaves the summary partly filled.
Option Compare Text

Imports System.Windows.Forms
Imports System.Drawing.Drawing2D
Imports System.Drawing.Font
Imports System.Data
Imports System.Math
Imports System.Drawing.Printing

Partial Public Class Frm_DateAnalysisResult
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes no arguments and works from form-level state: the field name in gReSecFld, the
    ''' grouping in gReGroupBy, grids 1 to 11 and DS_cDs. Results go only into DataGridView11,
    ''' DS_cDs and lblStat.
    ''' </summary>
    Private Sub StatisticsTab()


        ' Holds the name of the grid column that every read below uses.
        Dim gStorS As String = Nothing
        Dim gStorPopulation As Double = 0
        Dim gStorSampleSize As Double = 0
        Dim gStorMedian As Double = 0
        Dim gStorMean As Double = 0

        Dim gStorMaximum As Double = 0
        Dim gStorMinimum As Double = 0
        Dim gStorSkewness As Double = 0
        Dim gStorKurtosis As Double = 0

        Dim gStorVariance As Double = 0
        Dim gStorStandardDeviation As Double = 0
        Dim gStorErrorsStandardError As Double = 0


        ' Square brackets are stripped so the name matches a grid column, for example "[Amount]"
        ' becomes "Amount". The shared field is changed in place, but stripping again on a later
        ' call has no further effect.
        gReSecFld = gReSecFld.Replace("[", "")
        gReSecFld = gReSecFld.Replace("]", "")

        ' Grouped results carry a "Sum_" prefix on the column, so "Amount" becomes "Sum_Amount".
        ' For a String, VB's = Nothing also matches an empty string, so an empty grouping takes
        ' the first branch.
        If gReGroupBy = Nothing Then
            gStorS = gReSecFld
        Else
            gStorS = "Sum_" & gReSecFld
        End If

        ' Clears the status label before any figures are built.
        lblStat.Text = Nothing

        ' The outer Try swallows any error not caught by an inner block, such as a missing column
        ' index in DataGridView11. The summary is then left with whatever rows were already
        ' written.
        Try
            ' Each grid gets a running maximum. It is seeded from that grid's first row, so the
            ' loops below only need to compare.
            Dim gStor1Max As Double
            Dim gStor2Max As Double
            Dim gStor3Max As Double
            Dim gStor4Max As Double
            Dim gStor5Max As Double
            Dim gStor6Max As Double
            Dim gStor7Max As Double
            Dim gStor8Max As Double
            Dim gStor9Max As Double
            Dim gStor10Max As Double
            Dim gStor11Max As Double

            ' All eleven reads share one Try. If any one fails, every max seed is reset to 0 by
            ' the Catch, including seeds for grids whose reads worked. That happens when a grid
            ' has no rows, lacks the column, or holds a DBNull or non-numeric first cell.
            ' DataGridView11 is filled only later in this method, so its read can be the one that
            ' fails.
            Try
                gStor1Max = CDbl(DataGridView1.Rows(0).Cells(gStorS).Value)
                gStor2Max = CDbl(DataGridView2.Rows(0).Cells(gStorS).Value)

                gStor3Max = CDbl(DataGridView3.Rows(0).Cells(gStorS).Value)
                gStor4Max = CDbl(DataGridView4.Rows(0).Cells(gStorS).Value)
                gStor5Max = CDbl(DataGridView5.Rows(0).Cells(gStorS).Value)
                gStor6Max = CDbl(DataGridView6.Rows(0).Cells(gStorS).Value)
                gStor7Max = CDbl(DataGridView7.Rows(0).Cells(gStorS).Value)
                gStor8Max = CDbl(DataGridView8.Rows(0).Cells(gStorS).Value)
                gStor9Max = CDbl(DataGridView9.Rows(0).Cells(gStorS).Value)
                gStor10Max = CDbl(DataGridView10.Rows(0).Cells(gStorS).Value)
                gStor11Max = CDbl(DataGridView11.Rows(0).Cells(gStorS).Value)

            Catch ex As Exception
                ' With a seed of 0, the running max for a grid can never fall below 0, even when
                ' every value in that grid is negative.
                gStor1Max = 0
                gStor2Max = 0

                gStor3Max = 0
                gStor4Max = 0
                gStor5Max = 0
                gStor6Max = 0
                gStor7Max = 0
                gStor8Max = 0
                gStor9Max = 0
                gStor10Max = 0
                gStor11Max = 0

            End Try

            ' The minimums are seeded the same way as the maximums, from each grid's first row.
            Dim gStor1Min As Double
            Dim gStor2Min As Double

            Dim gStor3Min As Double
            Dim gStor4Min As Double
            Dim gStor5Min As Double
            Dim gStor6Min As Double
            Dim gStor7Min As Double
            Dim gStor8Min As Double
            Dim gStor9Min As Double
            Dim gStor10Min As Double
            Dim gStor11Min As Double

            ' The same shared-Try rule applies here: one failed read resets all eleven minimums to
            ' 0.
            Try
                gStor1Min = CDbl(DataGridView1.Rows(0).Cells(gStorS).Value)
                gStor2Min = CDbl(DataGridView2.Rows(0).Cells(gStorS).Value)

                gStor3Min = CDbl(DataGridView3.Rows(0).Cells(gStorS).Value)
                gStor4Min = CDbl(DataGridView4.Rows(0).Cells(gStorS).Value)
                gStor5Min = CDbl(DataGridView5.Rows(0).Cells(gStorS).Value)
                gStor6Min = CDbl(DataGridView6.Rows(0).Cells(gStorS).Value)
                gStor7Min = CDbl(DataGridView7.Rows(0).Cells(gStorS).Value)
                gStor8Min = CDbl(DataGridView8.Rows(0).Cells(gStorS).Value)
                gStor9Min = CDbl(DataGridView9.Rows(0).Cells(gStorS).Value)
                gStor10Min = CDbl(DataGridView10.Rows(0).Cells(gStorS).Value)
                gStor11Min = CDbl(DataGridView11.Rows(0).Cells(gStorS).Value)

            Catch ex As Exception
                ' With a seed of 0, the running min can never rise above 0, even when every value
                ' is positive.
                gStor1Min = 0
                gStor2Min = 0

                gStor3Min = 0
                gStor4Min = 0
                gStor5Min = 0
                gStor6Min = 0
                gStor7Min = 0
                gStor8Min = 0
                gStor9Min = 0
                gStor10Min = 0
                gStor11Min = 0

            End Try


            'Population ********************************************************************************

            Dim gStor1Population As Double
            ' These are per-grid running sums of the column. They start at 0, which is the Double
            ' default.
            Dim gStor2Population As Double

            Dim gStor3Population As Double
            Dim gStor4Population As Double
            Dim gStor5Population As Double
            Dim gStor6Population As Double
            Dim gStor7Population As Double
            Dim gStor8Population As Double
            Dim gStor9Population As Double
            Dim gStor10Population As Double
            Dim gStor11Population As Double

            ' Scans every row of band grid 1, adding each value to the sum and updating the max
            ' and min. With zero rows the body never runs and the sum stays 0. RowCount also
            ' counts a trailing new-row placeholder if the grid shows one.
            For i = 0 To DataGridView1.RowCount - 1
                Dim gStorPop1fld As Double
                Dim gStorQ1fld As Double

                ' A cell that cannot be converted is taken as 0 rather than skipped.
                Try

                    ' Example: cells 5, "x" and 3 give values 5, 0 and 3. The sum is 8, and the
                    ' min seeded with 5 drops to 0 because the failed cell still takes part in the
                    ' comparison.
                    gStorPop1fld = CDbl(DataGridView1.Rows(i).Cells(gStorS).Value)
                    gStorQ1fld = 1
                Catch ex As Exception
                    gStorPop1fld = 0
                    gStorQ1fld = 0
                End Try

                ' Adds the value to grid 1's running sum.
                gStor1Population = gStor1Population + gStorPop1fld

                ' Using <= lets equal values reassign the max without changing it.
                If gStor1Max <= gStorPop1fld Then gStor1Max = gStorPop1fld

                ' Using >= behaves the same way for the minimum.
                If gStor1Min >= gStorPop1fld Then gStor1Min = gStorPop1fld

            Next
            ' Grids 2 to 10 repeat the same scan, each with its own sum, max and min.
            ' DataGridView11 is not scanned, because it is the output grid.
            For i = 0 To DataGridView2.RowCount - 1
                Dim gStorPop1fld As Double
                Dim gStorQ1fld As Double

                Try

                    gStorPop1fld = CDbl(DataGridView2.Rows(i).Cells(gStorS).Value)
                    gStorQ1fld = 1
                Catch ex As Exception
                    gStorPop1fld = 0
                    gStorQ1fld = 0
                End Try

                gStor2Population = gStor2Population + gStorPop1fld

                If gStor2Max <= gStorPop1fld Then gStor2Max = gStorPop1fld

                If gStor2Min >= gStorPop1fld Then gStor2Min = gStorPop1fld

            Next
            For i = 0 To DataGridView3.RowCount - 1
                Dim gStorPop1fld As Double
                Dim gStorQ1fld As Double

                Try

                    gStorPop1fld = CDbl(DataGridView3.Rows(i).Cells(gStorS).Value)
                    gStorQ1fld = 1
                Catch ex As Exception
                    gStorPop1fld = 0
                    gStorQ1fld = 0
                End Try

                gStor3Population = gStor3Population + gStorPop1fld

                If gStor3Max <= gStorPop1fld Then gStor3Max = gStorPop1fld

                If gStor3Min >= gStorPop1fld Then gStor3Min = gStorPop1fld

            Next
            For i = 0 To DataGridView4.RowCount - 1
                Dim gStorPop1fld As Double
                Dim gStorQ1fld As Double

                Try

                    gStorPop1fld = CDbl(DataGridView4.Rows(i).Cells(gStorS).Value)
                    gStorQ1fld = 1
                Catch ex As Exception
                    gStorPop1fld = 0
                    gStorQ1fld = 0
                End Try

                gStor4Population = gStor4Population + gStorPop1fld

                If gStor4Max <= gStorPop1fld Then gStor4Max = gStorPop1fld

                If gStor4Min >= gStorPop1fld Then gStor4Min = gStorPop1fld

            Next
            For i = 0 To DataGridView5.RowCount - 1
                Dim gStorPop1fld As Double
                Dim gStorQ1fld As Double

                Try

                    gStorPop1fld = CDbl(DataGridView5.Rows(i).Cells(gStorS).Value)
                    gStorQ1fld = 1
                Catch ex As Exception
                    gStorPop1fld = 0
                    gStorQ1fld = 0
                End Try

                gStor5Population = gStor5Population + gStorPop1fld

                If gStor5Max <= gStorPop1fld Then gStor5Max = gStorPop1fld

                If gStor5Min >= gStorPop1fld Then gStor5Min = gStorPop1fld

            Next
            For i = 0 To DataGridView6.RowCount - 1
                Dim gStorPop1fld As Double
                Dim gStorQ1fld As Double

                Try

                    gStorPop1fld = CDbl(DataGridView6.Rows(i).Cells(gStorS).Value)
                    gStorQ1fld = 1
                Catch ex As Exception
                    gStorPop1fld = 0
                    gStorQ1fld = 0
                End Try

                gStor6Population = gStor6Population + gStorPop1fld

                If gStor6Max <= gStorPop1fld Then gStor6Max = gStorPop1fld

                If gStor6Min >= gStorPop1fld Then gStor6Min = gStorPop1fld

            Next
            For i = 0 To DataGridView7.RowCount - 1
                Dim gStorPop1fld As Double
                Dim gStorQ1fld As Double

                Try

                    gStorPop1fld = CDbl(DataGridView7.Rows(i).Cells(gStorS).Value)
                    gStorQ1fld = 1
                Catch ex As Exception
                    gStorPop1fld = 0
                    gStorQ1fld = 0
                End Try

                gStor7Population = gStor7Population + gStorPop1fld

                If gStor7Max <= gStorPop1fld Then gStor7Max = gStorPop1fld

                If gStor7Min >= gStorPop1fld Then gStor7Min = gStorPop1fld

            Next
            For i = 0 To DataGridView8.RowCount - 1
                Dim gStorPop1fld As Double
                Dim gStorQ1fld As Double

                Try

                    gStorPop1fld = CDbl(DataGridView8.Rows(i).Cells(gStorS).Value)
                    gStorQ1fld = 1
                Catch ex As Exception
                    gStorPop1fld = 0
                    gStorQ1fld = 0
                End Try

                gStor8Population = gStor8Population + gStorPop1fld

                If gStor8Max <= gStorPop1fld Then gStor8Max = gStorPop1fld

                If gStor8Min >= gStorPop1fld Then gStor8Min = gStorPop1fld

            Next
            For i = 0 To DataGridView9.RowCount - 1
                Dim gStorPop1fld As Double
                Dim gStorQ1fld As Double

                Try

                    gStorPop1fld = CDbl(DataGridView9.Rows(i).Cells(gStorS).Value)
                    gStorQ1fld = 1
                Catch ex As Exception
                    gStorPop1fld = 0
                    gStorQ1fld = 0
                End Try

                gStor9Population = gStor9Population + gStorPop1fld

                If gStor9Max <= gStorPop1fld Then gStor9Max = gStorPop1fld

                If gStor9Min >= gStorPop1fld Then gStor9Min = gStorPop1fld

            Next
            ' Grid 10 holds all rows. Its row count and sum are the denominators for every share
            ' below.
            For i = 0 To DataGridView10.RowCount - 1
                Dim gStorPop1fld As Double
                Dim gStorQ1fld As Double

                Try

                    gStorPop1fld = CDbl(DataGridView10.Rows(i).Cells(gStorS).Value)
                    gStorQ1fld = 1
                Catch ex As Exception
                    gStorPop1fld = 0
                    gStorQ1fld = 0
                End Try

                gStor10Population = gStor10Population + gStorPop1fld

                If gStor10Max <= gStorPop1fld Then gStor10Max = gStorPop1fld

                If gStor10Min >= gStorPop1fld Then gStor10Min = gStorPop1fld

            Next


            ' Rows are addressed by fixed indices 0 to 9. This assumes DataGridView11 had no data
            ' rows before the first Add; otherwise older rows would be overwritten.
            DataGridView11.Rows.Add()

            ' Column layout: 0 is the label, 1 the row count, 2 the count share, 3 the rounded sum
            ' and 4 the sum share.
            DataGridView11.Rows(0).Cells(0).Value = "DateStrata-1"
            ' The raw row count of band grid 1 goes into column 1.
            DataGridView11.Rows(0).Cells(1).Value = DataGridView1.RowCount
            ' System.Math.Round with no digits argument rounds halves to even, so 12.5 becomes 12
            ' and 13.5 becomes 14.
            DataGridView11.Rows(0).Cells(3).Value = Round(gStor1Population)

            Try
                Dim gStor2 As Double = DataGridView1.RowCount
                Dim gStor3 As Double = DataGridView10.RowCount

                Dim gStorPer As Double
                ' Count share is band rows * 100 / total rows, rounded to 2 decimals. Example: 25
                ' of 200 rows gives 12.5. Double division by zero does not throw but gives NaN or
                ' Infinity, so the share is left blank when the total is zero.
                If gStor3 <> 0 Then
                    gStorPer = (gStor2 * 100) / gStor3
                    DataGridView11.Rows(0).Cells(2).Value = Round(gStorPer, 2)
                End If

            Catch ex As Exception

            End Try

            ' Sum share is the band sum times 100 divided by the all-rows sum, rounded to 2
            ' decimals. It is left blank when the total is zero.
            Try
                ' Both sums are rounded before dividing. Example: 1234.6 and 5000.4 become 1235
                ' and 5000, giving 24.7. With mixed-sign values a share can exceed 100 or go
                ' negative, for example 150 against a total of 100 gives 150.
                Dim gStor2 As Double = Round(gStor1Population)
                Dim gStor3 As Double = Round(gStor10Population)

                Dim gStorPer As Double
                If gStor3 <> 0 Then
                    gStorPer = (gStor2 * 100) / gStor3
                    DataGridView11.Rows(0).Cells(4).Value = Round(gStorPer, 2)
                End If

            Catch ex As Exception

            End Try

            ' Bands 2 to 9 below fill rows 1 to 8 the same way, each against DataGridView10.
            DataGridView11.Rows.Add()

            DataGridView11.Rows(1).Cells(0).Value = "DateStrata-2"
            DataGridView11.Rows(1).Cells(1).Value = DataGridView2.RowCount
            DataGridView11.Rows(1).Cells(3).Value = Round(gStor2Population)

            Try
                Dim gStor2 As Double = DataGridView2.RowCount
                Dim gStor3 As Double = DataGridView10.RowCount

                Dim gStorPer As Double
                If gStor3 <> 0 Then
                    gStorPer = (gStor2 * 100) / gStor3
                    DataGridView11.Rows(1).Cells(2).Value = Round(gStorPer, 2)
                End If

            Catch ex As Exception

            End Try

            Try
                Dim gStor2 As Double = Round(gStor2Population)
                Dim gStor3 As Double = Round(gStor10Population)

                Dim gStorPer As Double
                If gStor3 <> 0 Then
                    gStorPer = (gStor2 * 100) / gStor3
                    DataGridView11.Rows(1).Cells(4).Value = Round(gStorPer, 2)
                End If

            Catch ex As Exception

            End Try

            DataGridView11.Rows.Add()

            DataGridView11.Rows(2).Cells(0).Value = "DateStrata-3"
            DataGridView11.Rows(2).Cells(1).Value = DataGridView3.RowCount
            DataGridView11.Rows(2).Cells(3).Value = Round(gStor3Population)

            Try
                Dim gStor2 As Double = DataGridView3.RowCount
                Dim gStor3 As Double = DataGridView10.RowCount

                Dim gStorPer As Double
                If gStor3 <> 0 Then
                    gStorPer = (gStor2 * 100) / gStor3
                    DataGridView11.Rows(2).Cells(2).Value = Round(gStorPer, 2)
                End If

            Catch ex As Exception

            End Try

            Try
                Dim gStor2 As Double = Round(gStor3Population)
                Dim gStor3 As Double = Round(gStor10Population)

                Dim gStorPer As Double
                If gStor3 <> 0 Then
                    gStorPer = (gStor2 * 100) / gStor3
                    DataGridView11.Rows(2).Cells(4).Value = Round(gStorPer, 2)
                End If

            Catch ex As Exception

            End Try

            DataGridView11.Rows.Add()

            DataGridView11.Rows(3).Cells(0).Value = "DateStrata-4"
            DataGridView11.Rows(3).Cells(1).Value = DataGridView4.RowCount
            DataGridView11.Rows(3).Cells(3).Value = Round(gStor4Population)

            Try
                Dim gStor2 As Double = DataGridView4.RowCount
                Dim gStor3 As Double = DataGridView10.RowCount

                Dim gStorPer As Double
                If gStor3 <> 0 Then
                    gStorPer = (gStor2 * 100) / gStor3
                    DataGridView11.Rows(3).Cells(2).Value = Round(gStorPer, 2)
                End If

            Catch ex As Exception

            End Try

            Try
                Dim gStor2 As Double = Round(gStor4Population)
                Dim gStor3 As Double = Round(gStor10Population)

                Dim gStorPer As Double
                If gStor3 <> 0 Then
                    gStorPer = (gStor2 * 100) / gStor3
                    DataGridView11.Rows(3).Cells(4).Value = Round(gStorPer, 2)
                End If

            Catch ex As Exception

            End Try

            DataGridView11.Rows.Add()

            DataGridView11.Rows(4).Cells(0).Value = "DateStrata-5"
            DataGridView11.Rows(4).Cells(1).Value = DataGridView5.RowCount
            DataGridView11.Rows(4).Cells(3).Value = Round(gStor5Population)

            Try
                Dim gStor2 As Double = DataGridView5.RowCount
                Dim gStor3 As Double = DataGridView10.RowCount

                Dim gStorPer As Double
                If gStor3 <> 0 Then
                    gStorPer = (gStor2 * 100) / gStor3
                    DataGridView11.Rows(4).Cells(2).Value = Round(gStorPer, 2)
                End If

            Catch ex As Exception

            End Try

            Try
                Dim gStor2 As Double = Round(gStor5Population)
                Dim gStor3 As Double = Round(gStor10Population)

                Dim gStorPer As Double
                If gStor3 <> 0 Then
                    gStorPer = (gStor2 * 100) / gStor3
                    DataGridView11.Rows(4).Cells(4).Value = Round(gStorPer, 2)
                End If

            Catch ex As Exception

            End Try

            DataGridView11.Rows.Add()

            DataGridView11.Rows(5).Cells(0).Value = "DateStrata-6"
            DataGridView11.Rows(5).Cells(1).Value = DataGridView6.RowCount
            DataGridView11.Rows(5).Cells(3).Value = Round(gStor6Population)

            Try
                Dim gStor2 As Double = DataGridView6.RowCount
                Dim gStor3 As Double = DataGridView10.RowCount

                Dim gStorPer As Double
                If gStor3 <> 0 Then
                    gStorPer = (gStor2 * 100) / gStor3
                    DataGridView11.Rows(5).Cells(2).Value = Round(gStorPer, 2)
                End If

            Catch ex As Exception

            End Try

            Try
                Dim gStor2 As Double = Round(gStor6Population)
                Dim gStor3 As Double = Round(gStor10Population)

                Dim gStorPer As Double
                If gStor3 <> 0 Then
                    gStorPer = (gStor2 * 100) / gStor3
                    DataGridView11.Rows(5).Cells(4).Value = Round(gStorPer, 2)
                End If

            Catch ex As Exception

            End Try

            DataGridView11.Rows.Add()

            DataGridView11.Rows(6).Cells(0).Value = "DateStrata-7"
            DataGridView11.Rows(6).Cells(1).Value = DataGridView7.RowCount
            DataGridView11.Rows(6).Cells(3).Value = Round(gStor7Population)

            Try
                Dim gStor2 As Double = DataGridView7.RowCount
                Dim gStor3 As Double = DataGridView10.RowCount

                Dim gStorPer As Double
                If gStor3 <> 0 Then
                    gStorPer = (gStor2 * 100) / gStor3
                    DataGridView11.Rows(6).Cells(2).Value = Round(gStorPer, 2)
                End If

            Catch ex As Exception

            End Try

            Try
                Dim gStor2 As Double = Round(gStor7Population)
                Dim gStor3 As Double = Round(gStor10Population)

                Dim gStorPer As Double
                If gStor3 <> 0 Then
                    gStorPer = (gStor2 * 100) / gStor3
                    DataGridView11.Rows(6).Cells(4).Value = Round(gStorPer, 2)
                End If

            Catch ex As Exception

            End Try

            DataGridView11.Rows.Add()

            DataGridView11.Rows(7).Cells(0).Value = "DateStrata-8"
            DataGridView11.Rows(7).Cells(1).Value = DataGridView8.RowCount
            DataGridView11.Rows(7).Cells(3).Value = Round(gStor8Population)

            Try
                Dim gStor2 As Double = DataGridView8.RowCount
                Dim gStor3 As Double = DataGridView10.RowCount

                Dim gStorPer As Double
                If gStor3 <> 0 Then
                    gStorPer = (gStor2 * 100) / gStor3
                    DataGridView11.Rows(7).Cells(2).Value = Round(gStorPer, 2)
                End If

            Catch ex As Exception

            End Try

            Try
                Dim gStor2 As Double = Round(gStor8Population)
                Dim gStor3 As Double = Round(gStor10Population)

                Dim gStorPer As Double
                If gStor3 <> 0 Then
                    gStorPer = (gStor2 * 100) / gStor3
                    DataGridView11.Rows(7).Cells(4).Value = Round(gStorPer, 2)
                End If

            Catch ex As Exception

            End Try

            DataGridView11.Rows.Add()

            DataGridView11.Rows(8).Cells(0).Value = "DateStrata-9"
            DataGridView11.Rows(8).Cells(1).Value = DataGridView9.RowCount
            DataGridView11.Rows(8).Cells(3).Value = Round(gStor9Population)

            Try
                Dim gStor2 As Double = DataGridView9.RowCount
                Dim gStor3 As Double = DataGridView10.RowCount

                Dim gStorPer As Double
                If gStor3 <> 0 Then
                    gStorPer = (gStor2 * 100) / gStor3
                    DataGridView11.Rows(8).Cells(2).Value = Round(gStorPer, 2)
                End If

            Catch ex As Exception

            End Try

            Try
                Dim gStor2 As Double = Round(gStor9Population)
                Dim gStor3 As Double = Round(gStor10Population)

                Dim gStorPer As Double
                If gStor3 <> 0 Then
                    gStorPer = (gStor2 * 100) / gStor3
                    DataGridView11.Rows(8).Cells(4).Value = Round(gStorPer, 2)
                End If

            Catch ex As Exception

            End Try


            ' The last row compares grid 10 with itself. Both shares are 100 when its count and
            ' rounded sum are nonzero, and blank otherwise.
            DataGridView11.Rows.Add()

            DataGridView11.Rows(9).Cells(0).Value = "DateStrata-All"
            ' The all-rows count is placed in column 1, like the band counts.
            DataGridView11.Rows(9).Cells(1).Value = DataGridView10.RowCount
            DataGridView11.Rows(9).Cells(3).Value = Round(gStor10Population)

            ' The count share here has the same numerator and denominator.
            Try
                Dim gStor2 As Double = DataGridView10.RowCount
                Dim gStor3 As Double = DataGridView10.RowCount

                Dim gStorPer As Double
                If gStor3 <> 0 Then
                    gStorPer = (gStor2 * 100) / gStor3
                    DataGridView11.Rows(9).Cells(2).Value = Round(gStorPer, 2)
                End If

            Catch ex As Exception

            End Try

            ' The rounded total is divided by itself, so the share is 100 unless the total rounds
            ' to 0.
            Try
                Dim gStor2 As Double = Round(gStor10Population)
                Dim gStor3 As Double = Round(gStor10Population)

                Dim gStorPer As Double
                If gStor3 <> 0 Then
                    gStorPer = (gStor2 * 100) / gStor3
                    DataGridView11.Rows(9).Cells(4).Value = Round(gStorPer, 2)
                End If

            Catch ex As Exception

            End Try

            ' Right-aligns columns 1 to 4 so the counts, shares and sums line up.
            DataGridView11.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DataGridView11.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DataGridView11.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DataGridView11.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            ' The summary is copied into a new DataTable, which is then added to DS_cDs.
            Dim dt_cDs As New DataTable
            For i = 0 To DataGridView11.ColumnCount - 1
                ' Header texts become the column names, and every column is typed as String. Two
                ' headers with the same text make Columns.Add throw, which the outer Catch
                ' absorbs, so nothing is added to DS_cDs.
                dt_cDs.Columns.Add(DataGridView11.Columns(i).HeaderText, System.Type.GetType("System.String"))
            Next
            ' Stops one short of RowCount, so the grid's last row is not copied. When the grid
            ' shows a new-row placeholder, that last row is the empty entry row.
            For j = 0 To DataGridView11.RowCount - 2
                Dim dr As DataRow = dt_cDs.NewRow()
                For k = 0 To DataGridView11.ColumnCount - 1
                    ' Each cell value is stored into a String column, so numbers such as 12.5 are
                    ' kept as text.
                    dr(k) = DataGridView11.Rows(j).Cells(k).Value
                Next
                dt_cDs.Rows.Add(dr)
            Next

            ' A new table is added on every call, so repeated runs leave several summary tables in
            ' DS_cDs.
            DS_cDs.Tables.Add(dt_cDs)

            Try

                ' A row is hidden only when its count, both shares and its amount are all zero.
                ' A share left blank against a zero total counts as zero here.
                For k = 0 To DataGridView11.Rows.Count - 1
                    ' The cells hold Objects, so these are late-bound comparisons with 0. And does
                    ' not short-circuit, so all four cells are compared on every row. An exception
                    ' on any row ends the loop, and later rows stay visible.
                    If _
        DataGridView11.Rows(k).Cells(1).Value = 0 _
        And DataGridView11.Rows(k).Cells(2).Value = 0.0 _
        And DataGridView11.Rows(k).Cells(3).Value = 0.0 _
        And DataGridView11.Rows(k).Cells(4).Value = 0.0 Then

                        ' Hiding only changes visibility. The row stays in the grid and has
                        ' already been copied into the DataTable.
                        DataGridView11.Rows(k).Visible = False
                    End If

                Next

            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try

    End Sub


End Class

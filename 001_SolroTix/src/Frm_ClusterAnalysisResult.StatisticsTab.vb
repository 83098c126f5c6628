' Builds a per-cluster statistics table from ten result grids and shows it in DataGridView11. Each
' of DataGridView1 to DataGridView10 is scanned once, and its Sum_Pri_Fld values are added into a
' running total. DataGridView10's row count and total are the denominators for every percentage,
' and its row is labelled Cluster-All. The summary grid is then copied into a string-typed
' DataTable in the shared GlobalVariable1.CS_cDs dataset, and rows that are zero in every figure
' are hidden. Option Compare Text makes string comparisons in this file case-insensitive.
Option Compare Text
Partial Public Class Frm_ClusterAnalysisResult
    Inherits System.Windows.Forms.Form

    Private Sub StatisticsTab()
        ' Running totals of the Sum_Pri_Fld column, one for each source grid. Only dg1_Fld to
        ' dg10_Fld are filled by the loops below. dg10_Fld is the overall total that every
        ' cluster's total share is divided by.
        Dim dg1_Fld As Double = 0
        Dim dg2_Fld As Double = 0
        Dim dg3_Fld As Double = 0
        Dim dg4_Fld As Double = 0
        Dim dg5_Fld As Double = 0
        Dim dg6_Fld As Double = 0
        Dim dg7_Fld As Double = 0

        Dim dg8_Fld As Double = 0
        Dim dg9_Fld As Double = 0
        Dim dg10_Fld As Double = 0
        Dim dg11_Fld As Double = 0
        ' Column name looked up in every source grid. If a grid has no column with this name,
        ' Cells throws, and the per-row Catch turns that row's value into 0.
        Dim chk_Fld As String = "Sum_Pri_Fld"

        ' Clears the status label before any figures are produced.
        lblStat.Text = Nothing

        ' Any exception that escapes the inner handlers ends the whole routine silently. Whatever
        ' was already written to DataGridView11 or the dataset stays, and the later steps, such as
        ' hiding empty rows, are skipped.
        Try
            'Max
            Dim Max_Val1 As Double
            Dim Max_Val2 As Double
            Dim Max_Val3 As Double
            Dim Max_Val4 As Double
            Dim Max_Val5 As Double
            Dim Max_Val6 As Double
            Dim Max_Val7 As Double
            Dim Max_Val8 As Double
            Dim Max_Val9 As Double
            Dim Max_Val10 As Double
            Dim Max_Val11 As Double
            Try
                Max_Val1 = DataGridView1.Rows(0).Cells(chk_Fld).Value
                Max_Val2 = DataGridView2.Rows(0).Cells(chk_Fld).Value
                Max_Val3 = DataGridView3.Rows(0).Cells(chk_Fld).Value
                Max_Val4 = DataGridView4.Rows(0).Cells(chk_Fld).Value
                Max_Val5 = DataGridView5.Rows(0).Cells(chk_Fld).Value
                Max_Val6 = DataGridView6.Rows(0).Cells(chk_Fld).Value
                Max_Val7 = DataGridView7.Rows(0).Cells(chk_Fld).Value
                Max_Val8 = DataGridView8.Rows(0).Cells(chk_Fld).Value
                Max_Val9 = DataGridView9.Rows(0).Cells(chk_Fld).Value
                Max_Val10 = DataGridView10.Rows(0).Cells(chk_Fld).Value
                Max_Val11 = DataGridView11.Rows(0).Cells(chk_Fld).Value
            Catch
                Max_Val1 = 0
                Max_Val2 = 0
                Max_Val3 = 0
                Max_Val4 = 0
                Max_Val5 = 0
                Max_Val6 = 0
                Max_Val7 = 0
                Max_Val8 = 0
                Max_Val9 = 0
                Max_Val10 = 0
                Max_Val11 = 0
            End Try
            'Min

            Dim Min_Val1 As Double
            Dim Min_Val2 As Double
            Dim Min_Val3 As Double
            Dim Min_Val4 As Double
            Dim Min_Val5 As Double
            Dim Min_Val6 As Double
            Dim Min_Val7 As Double
            Dim Min_Val8 As Double
            Dim Min_Val9 As Double
            Dim Min_Val10 As Double
            Dim Min_Val11 As Double
            Try
                Min_Val1 = DataGridView1.Rows(0).Cells(chk_Fld).Value
                Min_Val2 = DataGridView2.Rows(0).Cells(chk_Fld).Value
                Min_Val3 = DataGridView3.Rows(0).Cells(chk_Fld).Value
                Min_Val4 = DataGridView4.Rows(0).Cells(chk_Fld).Value
                Min_Val5 = DataGridView5.Rows(0).Cells(chk_Fld).Value
                Min_Val6 = DataGridView6.Rows(0).Cells(chk_Fld).Value
                Min_Val7 = DataGridView7.Rows(0).Cells(chk_Fld).Value
                Min_Val8 = DataGridView8.Rows(0).Cells(chk_Fld).Value
                Min_Val9 = DataGridView9.Rows(0).Cells(chk_Fld).Value
                Min_Val10 = DataGridView10.Rows(0).Cells(chk_Fld).Value
                Min_Val11 = DataGridView11.Rows(0).Cells(chk_Fld).Value
            Catch
                Min_Val1 = 0
                Min_Val2 = 0
                Min_Val3 = 0
                Min_Val4 = 0
                Min_Val5 = 0
                Min_Val6 = 0
                Min_Val7 = 0
                Min_Val8 = 0
                Min_Val9 = 0
                Min_Val10 = 0
                Min_Val11 = 0
            End Try

            'Calculate DataGridView-1 (Cluster-1)

            For i As Integer = 0 To DataGridView1.RowCount - 1
                Dim r As Double
                Dim rc As Double
                ' Assigning the cell's Object value to a Double converts it late-bound. Nothing
                ' becomes 0. A DBNull or a non-numeric string throws, and the Catch below then
                ' uses 0 for that row, so one bad cell never stops the sum.
                Try
                    r = DataGridView1.Rows(i).Cells(chk_Fld).Value
                    rc = 1
                Catch exh As Exception
                    r = 0
                    rc = 0
                End Try
                ' A failed row adds 0, so it still counts in RowCount but adds nothing to the
                ' total.
                dg1_Fld = dg1_Fld + r

                'Max
                If Max_Val1 <= r Then
                    Max_Val1 = r
                End If
                'Min
                If Min_Val1 >= r Then
                    Min_Val1 = r
                End If

            Next

            'Calculate DataGridView-2 (Cluster-2)

            For i As Integer = 0 To DataGridView2.RowCount - 1

                Dim r As Double
                Dim rc As Double
                Try
                    r = DataGridView2.Rows(i).Cells(chk_Fld).Value
                    rc = 1
                Catch exh As Exception
                    r = 0
                    rc = 0
                End Try
                dg2_Fld = dg2_Fld + r

                'Max
                If Max_Val2 <= r Then
                    Max_Val2 = r
                End If
                'Min
                If Min_Val2 >= r Then
                    Min_Val2 = r
                End If

            Next

            'Calculate DataGridView-3 (Cluster-3)

            For i As Integer = 0 To DataGridView3.RowCount - 1


                Dim r As Double
                Dim rc As Double
                Try
                    r = DataGridView3.Rows(i).Cells(chk_Fld).Value
                    rc = 1
                Catch exh As Exception
                    r = 0
                    rc = 0
                End Try
                dg3_Fld = dg3_Fld + r
                'Max
                If Max_Val3 <= r Then
                    Max_Val3 = r
                End If
                'Min
                If Min_Val3 >= r Then
                    Min_Val3 = r
                End If

            Next

            'Calculate DataGridView-4 (Cluster-4)

            For i As Integer = 0 To DataGridView4.RowCount - 1


                Dim r As Double
                Dim rc As Double
                Try
                    r = DataGridView4.Rows(i).Cells(chk_Fld).Value
                    rc = 1
                Catch exh As Exception
                    r = 0
                    rc = 0
                End Try
                dg4_Fld = dg4_Fld + r
                'Max
                If Max_Val4 <= r Then
                    Max_Val4 = r
                End If
                'Min
                If Min_Val4 >= r Then
                    Min_Val4 = r
                End If

            Next

            'Calculate DataGridView-5 (Cluster-5)

            For i As Integer = 0 To DataGridView5.RowCount - 1

                Dim r As Double
                Dim rc As Double
                Try
                    r = DataGridView5.Rows(i).Cells(chk_Fld).Value
                    rc = 1
                Catch exh As Exception
                    r = 0
                    rc = 0
                End Try
                dg5_Fld = dg5_Fld + r
                'Max
                If Max_Val5 <= r Then
                    Max_Val5 = r
                End If
                'Min
                If Min_Val5 >= r Then
                    Min_Val5 = r
                End If

            Next

            'Calculate DataGridView-6 (Cluster-6)

            For i As Integer = 0 To DataGridView6.RowCount - 1

                Dim r As Double
                Dim rc As Double
                Try
                    r = DataGridView6.Rows(i).Cells(chk_Fld).Value
                    rc = 1
                Catch exh As Exception
                    r = 0
                    rc = 0
                End Try
                dg6_Fld = dg6_Fld + r
                'Max
                If Max_Val6 <= r Then
                    Max_Val6 = r
                End If
                'Min
                If Min_Val6 >= r Then
                    Min_Val6 = r
                End If

            Next

            'Calculate DataGridView-7 (Cluster-7)

            For i As Integer = 0 To DataGridView7.RowCount - 1


                Dim r As Double
                Dim rc As Double
                Try
                    r = DataGridView7.Rows(i).Cells(chk_Fld).Value
                    rc = 1
                Catch exh As Exception
                    r = 0
                    rc = 0
                End Try
                dg7_Fld = dg7_Fld + r
                'Max
                If Max_Val7 <= r Then
                    Max_Val7 = r
                End If
                'Min
                If Min_Val7 >= r Then
                    Min_Val7 = r
                End If

            Next

            'Calculate DataGridView-8 (Cluster-8)

            For i As Integer = 0 To DataGridView8.RowCount - 1


                Dim r As Double
                Dim rc As Double
                Try
                    r = DataGridView8.Rows(i).Cells(chk_Fld).Value
                    rc = 1
                Catch exh As Exception
                    r = 0
                    rc = 0
                End Try
                dg8_Fld = dg8_Fld + r
                'Max
                If Max_Val8 <= r Then
                    Max_Val8 = r
                End If
                'Min
                If Min_Val8 >= r Then
                    Min_Val8 = r
                End If

            Next

            'Calculate DataGridView-9 (Cluster-9)

            For i As Integer = 0 To DataGridView9.RowCount - 1


                Dim r As Double
                Dim rc As Double
                Try
                    r = DataGridView9.Rows(i).Cells(chk_Fld).Value
                    rc = 1
                Catch exh As Exception
                    r = 0
                    rc = 0
                End Try
                dg9_Fld = dg9_Fld + r
                'Max
                If Max_Val9 <= r Then
                    Max_Val9 = r
                End If
                'Min
                If Min_Val9 >= r Then
                    Min_Val9 = r
                End If

            Next


            'Calculate DataGridView-10 

            For i As Integer = 0 To DataGridView10.RowCount - 1


                Dim r As Double
                Dim rc As Double
                Try
                    r = DataGridView10.Rows(i).Cells(chk_Fld).Value
                    rc = 1
                Catch exh As Exception
                    r = 0
                    rc = 0
                End Try
                dg10_Fld = dg10_Fld + r
                'Max
                If Max_Val10 <= r Then
                    Max_Val10 = r
                End If
                'Min
                If Min_Val10 >= r Then
                    Min_Val10 = r
                End If

            Next

            'Create statistic data in the data grid view 11
            With DataGridView11
                ' The fixed indices 0 to 9 below assume DataGridView11 has no data rows on entry.
                ' Each Add appends one row, and the following lines fill the row at the matching
                ' index.
                .Rows.Add()
                .Rows(0).Cells(0).Value = "Cluster-1"
                ' Cell 1 holds the Integer row count. The hide-rows test at the end compares it
                ' with 0.
                .Rows(0).Cells(1).Value = DataGridView1.RowCount
                ' Math.Round with no digits argument rounds halves to the nearest even number. A
                ' total of 2.5 shows as 2 and 3.5 shows as 4.
                .Rows(0).Cells(3).Value = Math.Round(dg1_Fld)

                Try
                    Dim dgn1 As Double = DataGridView1.RowCount
                    Dim dg10 As Double = DataGridView10.RowCount
                    ' Count share as a percentage of all records. For example, 25 of 200 rows
                    ' gives 12.5. Because this is Double division, which does not throw, an empty
                    ' DataGridView10 is checked first and gives 0.
                    Dim dgp1 = If(dg10 = 0, 0, (dgn1 * 100) / dg10)
                    .Rows(0).Cells(2).Value = Math.Round(dgp1, 2)
                Catch exp As Exception
                End Try

                ' The total share uses the same Try pattern as the count share, so a failure here
                ' leaves only cell 4 empty.
                Try
                    ' Both totals are rounded before dividing. For example, totals 1234.6 and
                    ' 5000.4 become 1235 * 100 / 5000 = 24.7. A zero overall total gives 0.
                    Dim dgn1 = Math.Round(dg1_Fld)
                    Dim rsn1 = Math.Round(dg10_Fld)
                    Dim dgp1 = If(rsn1 = 0, 0, dgn1 * 100 / rsn1)
                    .Rows(0).Cells(4).Value = Math.Round(dgp1, 2)
                Catch exp As Exception
                End Try


                ' Cluster-2 row. Its figures are built exactly like Cluster-1's, against the same
                ' DataGridView10 denominators. For example, 30 of 120 rows gives a count share of
                ' 25.
                .Rows.Add()
                .Rows(1).Cells(0).Value = "Cluster-2"
                .Rows(1).Cells(1).Value = DataGridView2.RowCount
                .Rows(1).Cells(3).Value = Math.Round(dg2_Fld)
                ' Count share of cluster 2 against DataGridView10's row count. An empty
                ' DataGridView10 gives 0 instead of a division.
                Try
                    Dim dgn2 As Double = DataGridView2.RowCount
                    Dim dg10 As Double = DataGridView10.RowCount
                    Dim dgp2 = If(dg10 = 0, 0, (dgn2 * 100) / dg10)
                    .Rows(1).Cells(2).Value = Math.Round(dgp2, 2)
                Catch exp As Exception
                End Try

                ' Total share of cluster 2, from rounded totals. A rounded overall total of 0
                ' gives 0.
                Try
                    Dim dgn2 = Math.Round(dg2_Fld)
                    Dim rsn2 = Math.Round(dg10_Fld)
                    Dim dgp2 = If(rsn2 = 0, 0, dgn2 * 100 / rsn2)
                    .Rows(1).Cells(4).Value = Math.Round(dgp2, 2)
                Catch exp As Exception
                End Try


                ' Cluster-3 row. It has the same five-column layout and denominators.
                .Rows.Add()
                .Rows(2).Cells(0).Value = "Cluster-3"
                .Rows(2).Cells(1).Value = DataGridView3.RowCount
                .Rows(2).Cells(3).Value = Math.Round(dg3_Fld)
                Try
                    Dim dgn3 As Double = DataGridView3.RowCount
                    Dim dg10 As Double = DataGridView10.RowCount
                    Dim dgp3 = If(dg10 = 0, 0, (dgn3 * 100) / dg10)
                    .Rows(2).Cells(2).Value = Math.Round(dgp3, 2)
                Catch exp As Exception
                End Try

                Try
                    Dim dgn3 = Math.Round(dg3_Fld)
                    Dim rsn3 = Math.Round(dg10_Fld)
                    Dim dgp3 = If(rsn3 = 0, 0, dgn3 * 100 / rsn3)
                    .Rows(2).Cells(4).Value = Math.Round(dgp3, 2)
                Catch exp As Exception
                End Try
                ' Cluster-4 row, built like the ones above.
                .Rows.Add()
                .Rows(3).Cells(0).Value = "Cluster-4"
                .Rows(3).Cells(1).Value = DataGridView4.RowCount
                .Rows(3).Cells(3).Value = Math.Round(dg4_Fld)
                Try
                    Dim dgn4 As Double = DataGridView4.RowCount
                    Dim dg10 As Double = DataGridView10.RowCount
                    Dim dgp4 = If(dg10 = 0, 0, (dgn4 * 100) / dg10)
                    .Rows(3).Cells(2).Value = Math.Round(dgp4, 2)
                Catch exp As Exception
                End Try

                Try
                    Dim dgn4 = Math.Round(dg4_Fld)
                    Dim rsn4 = Math.Round(dg10_Fld)
                    Dim dgp4 = If(rsn4 = 0, 0, dgn4 * 100 / rsn4)
                    .Rows(3).Cells(4).Value = Math.Round(dgp4, 2)
                Catch exp As Exception
                End Try


                ' Cluster-5 row, built like the ones above.
                .Rows.Add()
                .Rows(4).Cells(0).Value = "Cluster-5"
                .Rows(4).Cells(1).Value = DataGridView5.RowCount
                .Rows(4).Cells(3).Value = Math.Round(dg5_Fld)
                Try
                    Dim dgn5 As Double = DataGridView5.RowCount
                    Dim dg10 As Double = DataGridView10.RowCount
                    Dim dgp5 = If(dg10 = 0, 0, (dgn5 * 100) / dg10)
                    .Rows(4).Cells(2).Value = Math.Round(dgp5, 2)
                Catch exp As Exception
                End Try

                Try
                    Dim dgn5 = Math.Round(dg5_Fld)
                    Dim rsn5 = Math.Round(dg10_Fld)
                    Dim dgp5 = If(rsn5 = 0, 0, dgn5 * 100 / rsn5)
                    .Rows(4).Cells(4).Value = Math.Round(dgp5, 2)
                Catch exp As Exception
                End Try


                ' Cluster-6 row, built like the ones above.
                .Rows.Add()
                .Rows(5).Cells(0).Value = "Cluster-6"
                .Rows(5).Cells(1).Value = DataGridView6.RowCount
                .Rows(5).Cells(3).Value = Math.Round(dg6_Fld)
                Try
                    Dim dgn6 As Double = DataGridView6.RowCount
                    Dim dg10 As Double = DataGridView10.RowCount
                    Dim dgp6 = If(dg10 = 0, 0, (dgn6 * 100) / dg10)
                    .Rows(5).Cells(2).Value = Math.Round(dgp6, 2)
                Catch exp As Exception
                End Try

                Try
                    Dim dgn6 = Math.Round(dg6_Fld)
                    Dim rsn6 = Math.Round(dg10_Fld)
                    Dim dgp6 = If(rsn6 = 0, 0, dgn6 * 100 / rsn6)
                    .Rows(5).Cells(4).Value = Math.Round(dgp6, 2)
                Catch exp As Exception
                End Try


                ' Cluster-7 row, built like the ones above.
                .Rows.Add()
                .Rows(6).Cells(0).Value = "Cluster-7"
                .Rows(6).Cells(1).Value = DataGridView7.RowCount
                .Rows(6).Cells(3).Value = Math.Round(dg7_Fld)
                Try
                    Dim dgn7 As Double = DataGridView7.RowCount
                    Dim dg10 As Double = DataGridView10.RowCount
                    Dim dgp7 = If(dg10 = 0, 0, (dgn7 * 100) / dg10)
                    .Rows(6).Cells(2).Value = Math.Round(dgp7, 2)
                Catch exp As Exception
                End Try

                Try
                    Dim dgn7 = Math.Round(dg7_Fld)
                    Dim rsn7 = Math.Round(dg10_Fld)
                    Dim dgp7 = If(rsn7 = 0, 0, dgn7 * 100 / rsn7)
                    .Rows(6).Cells(4).Value = Math.Round(dgp7, 2)
                Catch exp As Exception
                End Try

                ' Cluster-8 row, built like the ones above.
                .Rows.Add()
                .Rows(7).Cells(0).Value = "Cluster-8"
                .Rows(7).Cells(1).Value = DataGridView8.RowCount
                .Rows(7).Cells(3).Value = Math.Round(dg8_Fld)
                Try
                    Dim dgn8 As Double = DataGridView8.RowCount
                    Dim dg10 As Double = DataGridView10.RowCount
                    Dim dgp8 = If(dg10 = 0, 0, (dgn8 * 100) / dg10)
                    .Rows(7).Cells(2).Value = Math.Round(dgp8, 2)
                Catch exp As Exception
                End Try

                Try
                    Dim dgn8 = Math.Round(dg8_Fld)
                    Dim rsn8 = Math.Round(dg10_Fld)
                    Dim dgp8 = If(rsn8 = 0, 0, dgn8 * 100 / rsn8)
                    .Rows(7).Cells(4).Value = Math.Round(dgp8, 2)
                Catch exp As Exception
                End Try

                ' Cluster-9 row. It is the last per-cluster row before the overall one.
                .Rows.Add()
                .Rows(8).Cells(0).Value = "Cluster-9"
                .Rows(8).Cells(1).Value = DataGridView9.RowCount
                .Rows(8).Cells(3).Value = Math.Round(dg9_Fld)
                Try
                    Dim dgn9 As Double = DataGridView9.RowCount
                    Dim dg10 As Double = DataGridView10.RowCount
                    Dim dgp9 = If(dg10 = 0, 0, (dgn9 * 100) / dg10)
                    .Rows(8).Cells(2).Value = Math.Round(dgp9, 2)
                Catch exp As Exception
                End Try

                Try
                    Dim dgn9 = Math.Round(dg9_Fld)
                    Dim rsn9 = Math.Round(dg10_Fld)
                    Dim dgp9 = If(rsn9 = 0, 0, dgn9 * 100 / rsn9)
                    .Rows(8).Cells(4).Value = Math.Round(dgp9, 2)
                Catch exp As Exception
                End Try

                .Rows.Add()
                .Rows(9).Cells(0).Value = "Cluster-All"
                ' The Cluster-All row divides each figure by itself. The shares are 100 when the
                ' count or total is nonzero and 0 when it is zero.
                .Rows(9).Cells(1).Value = DataGridView10.RowCount
                .Rows(9).Cells(3).Value = Math.Round(dg10_Fld)
                Try
                    Dim dgn10 As Double = DataGridView10.RowCount
                    Dim dg10 As Double = DataGridView10.RowCount
                    Dim dgp10 = If(dg10 = 0, 0, (dgn10 * 100) / dg10)
                    .Rows(9).Cells(2).Value = Math.Round(dgp10, 2)
                Catch exp As Exception
                End Try

                Try
                    Dim dgn10 = Math.Round(dg10_Fld)
                    Dim rsn10 = Math.Round(dg10_Fld)
                    Dim dgp10 = If(rsn10 = 0, 0, dgn10 * 100 / rsn10)
                    .Rows(9).Cells(4).Value = Math.Round(dgp10, 2)
                Catch exp As Exception
                End Try

                ' Right-aligns the four numeric columns. The label column keeps its default
                ' alignment.
                .Columns(1).DefaultCellStyle.Alignment =
                        DataGridViewContentAlignment.MiddleRight
                .Columns(2).DefaultCellStyle.Alignment =
                        DataGridViewContentAlignment.MiddleRight
                .Columns(3).DefaultCellStyle.Alignment =
                        DataGridViewContentAlignment.MiddleRight
                .Columns(4).DefaultCellStyle.Alignment =
                        DataGridViewContentAlignment.MiddleRight

            End With
            'DataGrid View
            Dim dataTable_ds31 As New System.Data.DataTable
            With DataGridView11
                ' add columns from DataGridView11
                For colCount As Integer = 0 To .ColumnCount - 1
                    ' Each column is named after the grid's header text and typed as String. The
                    ' numeric cell values are therefore stored as text. Two headers with the same
                    ' text make Columns.Add throw, and the outer Catch then ends the routine
                    ' before the table is added.
                    dataTable_ds31.Columns.Add(.Columns(colCount).HeaderText, Type.GetType("System.String"))
                Next
                ' add rows from DataGridView11
                For r As Integer = 0 To .RowCount - 2
                    Dim row As DataRow = dataTable_ds31.NewRow
                    'Fetch Items
                    For l As Integer = 0 To .ColumnCount - 1
                        ' Cells are copied by position, so the table's column order matches the
                        ' grid's.
                        row(l) = .Rows(r).Cells(l).Value
                    Next
                    ' add row data.
                    dataTable_ds31.Rows.Add(row)
                Next
            End With

            ' The table is added to the shared dataset before the empty-row hiding below. Rows
            ' hidden later are still present in the copied table. A new DataTable is created on
            ' each call, so each call adds another table to CS_cDs.
            GlobalVariable1.CS_cDs.Tables.Add(dataTable_ds31)


            ' Runs in its own Try, so a failure while hiding rows does not undo the table already
            ' added to the dataset.
            Try
                ' hide empty rows
                For i As Integer = 0 To DataGridView11.Rows.Count - 1
                    ' This uses And, not AndAlso, so all four cells are read even when the first
                    ' test is false. A Nothing cell compares equal to 0. A cluster with no records
                    ' has 0 in every column, so its row is hidden, and so is the Cluster-All row
                    ' when all grids are empty.
                    If DataGridView11.Rows(i).Cells(1).Value = 0 And
                        DataGridView11.Rows(i).Cells(2).Value = 0.0 And
                        DataGridView11.Rows(i).Cells(3).Value = 0.0 And
                        DataGridView11.Rows(i).Cells(4).Value = 0.0 Then
                        ' Hiding changes only the display. The row and its values stay in
                        ' DataGridView11.
                        DataGridView11.Rows(i).Visible = False
                    End If
                Next
            Catch exp As Exception
            End Try

        Catch exp As Exception
        End Try
    End Sub

End Class

' Builds the statistics tab of the aging result form. For each of the first ten result grids, it
' counts rows and sums one amount column. It then writes a labelled summary row per grid into
' DataGridView11 holding the count, the count as a percentage of DataGridView10, the rounded
' total, and the total as a percentage of DataGridView10's total. The amount column is named from
' GlobalVariable1.gReSecFld, prefixed with Sum_ when GlobalVariable1.gReGroupBy is set, so the
' grids must already hold that column before this runs. Afterwards, DataGridView11's rows are
' copied into a new all-text DataTable added to GlobalVariable1.AS_cDs, and summary rows whose
' figures are all zero are hidden.
Option Compare Text

Partial Public Class Frm_AgingAnalysisResult
    Inherits System.Windows.Forms.Form

    'Statistics...
    Private Sub StatisticsTab()
        ' Name of the amount column read from every grid. It is looked up by column name, so a
        ' grid without such a column yields 0 for each of its rows through the per-row Catch.
        Dim gSumByHeaderText As String = Nothing

        ' Running totals of that column: ga1 to gi1 belong to DataGridView1 to DataGridView9, and
        ' gj1 to DataGridView10. The rounded value of gj1 is the denominator of every amount share
        ' below.
        Dim ga1 As Double = 0
        Dim gb1 As Double = 0
        Dim gc1 As Double = 0
        Dim gd1 As Double = 0
        Dim ge1 As Double = 0
        Dim gf1 As Double = 0
        Dim gg1 As Double = 0
        Dim gh1 As Double = 0
        Dim gi1 As Double = 0
        Dim gj1 As Double = 0

        ' Brackets are stripped from the shared global itself, so the change persists for any
        ' later reader: "[Amount]" becomes "Amount", and with a group-by set the column looked up
        ' is "Sum_Amount". This runs before the outer Try, so a gReSecFld of Nothing makes Replace
        ' throw out of the method.
        GlobalVariable1.gReSecFld = GlobalVariable1.gReSecFld.Replace("[", "")
        GlobalVariable1.gReSecFld = GlobalVariable1.gReSecFld.Replace("]", "")

        ' Comparing a String with Nothing in VB treats Nothing as an empty string, so an empty
        ' gReGroupBy also selects the plain column name.
        If GlobalVariable1.gReGroupBy = Nothing Then
            gSumByHeaderText = GlobalVariable1.gReSecFld
        Else
            gSumByHeaderText = "Sum_" & GlobalVariable1.gReSecFld
        End If

        ' The label is only cleared here; nothing in this method writes text to it afterwards.
        lblStat.Text = Nothing

        ' The outer Try swallows any exception. A failure anywhere after this point silently ends
        ' the method, leaving DataGridView11 partly filled and the DataTable possibly not added to
        ' AS_cDs.
        Try
            ' Max seeds for each grid, taken from its first row. The eleven reads share one Try,
            ' so if any grid lacks a row 0 or holds a value CDbl cannot convert, all eleven fall
            ' back to 0, and a maximum then starts at 0 rather than at a real value.
            Dim mxa1, mxb1, mxc1, mxd1, mxe1, mxf1, mxg1, mxh1, mxi1, mxj1, mxk1 As Double
            Try
                mxa1 = CDbl(DataGridView1.Rows(0).Cells(gSumByHeaderText).Value)
                mxb1 = CDbl(DataGridView2.Rows(0).Cells(gSumByHeaderText).Value)
                mxc1 = CDbl(DataGridView3.Rows(0).Cells(gSumByHeaderText).Value)
                mxd1 = CDbl(DataGridView4.Rows(0).Cells(gSumByHeaderText).Value)
                mxe1 = CDbl(DataGridView5.Rows(0).Cells(gSumByHeaderText).Value)
                mxf1 = CDbl(DataGridView6.Rows(0).Cells(gSumByHeaderText).Value)
                mxg1 = CDbl(DataGridView7.Rows(0).Cells(gSumByHeaderText).Value)
                mxh1 = CDbl(DataGridView8.Rows(0).Cells(gSumByHeaderText).Value)
                mxi1 = CDbl(DataGridView9.Rows(0).Cells(gSumByHeaderText).Value)
                mxj1 = CDbl(DataGridView10.Rows(0).Cells(gSumByHeaderText).Value)
                mxk1 = CDbl(DataGridView11.Rows(0).Cells(gSumByHeaderText).Value)
            Catch
                mxa1 = 0
                mxb1 = 0
                mxc1 = 0
                mxd1 = 0
                mxe1 = 0
                mxf1 = 0
                mxg1 = 0
                mxh1 = 0
                mxi1 = 0
                mxj1 = 0
                mxk1 = 0
            End Try

            ' Min seeds, read the same way from row 0 with the same all-or-nothing fallback. A
            ' minimum seeded with 0 can only go lower, so for all-positive amounts it stays 0.
            Dim mya1, myb1, myc1, myd1, mye1, myf1, myg1, myh1, myi1, myj1, myk1 As Double
            Try
                mya1 = CDbl(DataGridView1.Rows(0).Cells(gSumByHeaderText).Value)
                myb1 = CDbl(DataGridView2.Rows(0).Cells(gSumByHeaderText).Value)
                myc1 = CDbl(DataGridView3.Rows(0).Cells(gSumByHeaderText).Value)
                myd1 = CDbl(DataGridView4.Rows(0).Cells(gSumByHeaderText).Value)
                mye1 = CDbl(DataGridView5.Rows(0).Cells(gSumByHeaderText).Value)
                myf1 = CDbl(DataGridView6.Rows(0).Cells(gSumByHeaderText).Value)
                myg1 = CDbl(DataGridView7.Rows(0).Cells(gSumByHeaderText).Value)
                myh1 = CDbl(DataGridView8.Rows(0).Cells(gSumByHeaderText).Value)
                myi1 = CDbl(DataGridView9.Rows(0).Cells(gSumByHeaderText).Value)
                myj1 = CDbl(DataGridView10.Rows(0).Cells(gSumByHeaderText).Value)
                myk1 = CDbl(DataGridView11.Rows(0).Cells(gSumByHeaderText).Value)
            Catch
                mya1 = 0
                myb1 = 0
                myc1 = 0
                myd1 = 0
                mye1 = 0
                myf1 = 0
                myg1 = 0
                myh1 = 0
                myi1 = 0
                myj1 = 0
                myk1 = 0
            End Try

            'SUM, MAX and MIN
            Dim k0 As Double
            Dim k1 As Double
            ' Each of the ten loops below walks every row of one grid, adding the amount column to
            ' that grid's total and moving its max and min.
            For k As Integer = 0 To DataGridView1.RowCount - 1
                Try
                    ' A value CDbl rejects, or a missing column, is caught and treated as 0 for
                    ' this row. It adds nothing to the total but still takes part in the max and
                    ' min comparisons as 0, and the row still counts in the RowCount used later.
                    k0 = CDbl(DataGridView1.Rows(k).Cells(gSumByHeaderText).Value)
                    k1 = 1
                Catch ex As Exception
                    k0 = 0
                    k1 = 0
                End Try
                ga1 = ga1 + k0
                ' Using <= and >= lets equal values overwrite, which leaves the result unchanged.
                ' For example, seeds of 5 with rows 3 and 8 end with a max of 8 and a min of 3.
                If (mxa1 <= k0) Then mxa1 = k0
                If (mya1 >= k0) Then mya1 = k0
            Next

            Dim l0 As Double
            Dim l1 As Double
            For l As Integer = 0 To DataGridView2.RowCount - 1
                Try
                    l0 = CDbl(DataGridView2.Rows(l).Cells(gSumByHeaderText).Value)
                    l1 = 1
                Catch ex As Exception
                    l0 = 0
                    l1 = 0
                End Try
                gb1 = gb1 + l0
                If (mxb1 <= l0) Then mxb1 = l0
                If (myb1 >= l0) Then myb1 = l0
            Next

            Dim m0 As Double
            Dim m1 As Double
            For m As Integer = 0 To DataGridView3.RowCount - 1
                Try
                    m0 = CDbl(DataGridView3.Rows(m).Cells(gSumByHeaderText).Value)
                    m1 = 1
                Catch ex As Exception
                    m0 = 0
                    m1 = 0
                End Try
                gc1 = gc1 + m0
                If (mxc1 <= m0) Then mxc1 = m0
                If (myc1 >= m0) Then myc1 = m0
            Next

            Dim n0 As Double
            Dim n1 As Double
            For n As Integer = 0 To DataGridView4.RowCount - 1
                Try
                    n0 = CDbl(DataGridView4.Rows(n).Cells(gSumByHeaderText).Value)
                    n1 = 1
                Catch ex As Exception
                    n0 = 0
                    n1 = 0
                End Try
                gd1 = gd1 + n0
                If (mxd1 <= n0) Then mxd1 = n0
                If (myd1 >= n0) Then myd1 = n0
            Next

            Dim o0 As Double
            Dim o1 As Double
            For o As Integer = 0 To DataGridView5.RowCount - 1
                Try
                    o0 = CDbl(DataGridView5.Rows(o).Cells(gSumByHeaderText).Value)
                    o1 = 1
                Catch ex As Exception
                    o0 = 0
                    o1 = 0
                End Try
                ge1 = ge1 + o0
                If (mxe1 <= o0) Then mxe1 = o0
                If (mye1 >= o0) Then mye1 = o0
            Next

            Dim p0 As Double
            Dim p1 As Double
            For p As Integer = 0 To DataGridView6.RowCount - 1
                Try
                    p0 = CDbl(DataGridView6.Rows(p).Cells(gSumByHeaderText).Value)
                    p1 = 1
                Catch ex As Exception
                    p0 = 0
                    p1 = 0
                End Try
                gf1 = gf1 + p0
                If (mxf1 <= p0) Then mxf1 = p0
                If (myf1 >= p0) Then myf1 = p0
            Next

            Dim q0 As Double
            Dim q1 As Double
            For q As Integer = 0 To DataGridView7.RowCount - 1
                Try
                    q0 = CDbl(DataGridView7.Rows(q).Cells(gSumByHeaderText).Value)
                    q1 = 1
                Catch ex As Exception
                    q0 = 0
                    q1 = 0
                End Try
                gg1 = gg1 + q0
                If (mxg1 <= q0) Then mxg1 = q0
                If (myg1 >= q0) Then myg1 = q0
            Next

            Dim r0 As Double
            Dim r1 As Double
            For r As Integer = 0 To DataGridView8.RowCount - 1
                Try
                    r0 = CDbl(DataGridView8.Rows(r).Cells(gSumByHeaderText).Value)
                    r1 = 1
                Catch ex As Exception
                    r0 = 0
                    r1 = 0
                End Try
                gh1 = gh1 + r0
                If (mxh1 <= r0) Then mxh1 = r0
                If (myh1 >= r0) Then myh1 = r0
            Next

            Dim s0 As Double
            Dim s1 As Double
            For s As Integer = 0 To DataGridView9.RowCount - 1
                Try
                    s0 = CDbl(DataGridView9.Rows(s).Cells(gSumByHeaderText).Value)
                    s1 = 1
                Catch ex As Exception
                    s0 = 0
                    s1 = 0
                End Try
                gi1 = gi1 + s0
                If (mxi1 <= s0) Then mxi1 = s0
                If (myi1 >= s0) Then myi1 = s0
            Next

            Dim t0 As Double
            Dim t1 As Double
            ' This loop fills gj1, the total for all records. Every amount share below divides by
            ' its rounded value, so this loop must finish before the summary rows are built.
            For t As Integer = 0 To DataGridView10.RowCount - 1
                Try
                    t0 = CDbl(DataGridView10.Rows(t).Cells(gSumByHeaderText).Value)
                    t1 = 1
                Catch ex As Exception
                    t0 = 0
                    t1 = 0
                End Try
                gj1 = gj1 + t0
                If (mxj1 <= t0) Then mxj1 = t0
                If (myj1 >= t0) Then myj1 = t0
            Next

            ' Summary rows are written by fixed index 0 to 9 right after each Rows.Add, so they
            ' land on the added rows only when DataGridView11 held no data rows beforehand. Cell 0
            ' holds the label, cell 1 the row count, cell 2 the count share, cell 3 the rounded
            ' total and cell 4 the amount share.
            DataGridView11.Rows.Add()
            ' Bucket grids are tied to the labels only by position: DataGridView1 feeds
            ' AgingRule-1, DataGridView2 feeds AgingRule-2, and so on up to DataGridView9.
            DataGridView11.Rows(0).Cells(0).Value = "AgingRule-1"
            DataGridView11.Rows(0).Cells(1).Value = DataGridView1.RowCount
            ' Math.Round with no digits rounds halves to the nearest even integer, so a total of
            ' 2.5 shows as 2 and 3.5 shows as 4.
            DataGridView11.Rows(0).Cells(3).Value = Math.Round(ga1)
            ' Each share has its own empty Catch, so a failure leaves only that cell without a
            ' value and the remaining cells are still written.
            Try
                Dim a1, a2 As Double

                a1 = DataGridView1.RowCount
                a2 = DataGridView10.RowCount

                ' Share of records as a percentage of DataGridView10, which holds all records: 25
                ' rows of 200 gives 12.5. Double division by zero does not throw, so the Catch is
                ' not reached. With an empty DataGridView10 the cell gets 0 instead.
                Dim a3 As Double = If(a2 = 0, 0.0, ((CDbl(a1) * 100) / CDbl(a2)))
                DataGridView11.Rows(0).Cells(2).Value = Math.Round(a3, 2)

            Catch ex As Exception

            End Try
            Try
                Dim b1, b2 As Double

                b1 = Math.Round(ga1)
                b2 = Math.Round(gj1)

                ' The share of the amount uses the rounded totals, not the raw sums: 2499.6 of
                ' 10000.4 becomes 2500 * 100 / 10000 = 25. A bucket with a negative total gets a
                ' negative share. A total for all records that rounds to 0 gives a share of 0.
                Dim b3 As Double = If(b2 = 0, 0.0, ((CDbl(b1) * 100) / CDbl(b2)))
                DataGridView11.Rows(0).Cells(4).Value = Math.Round(b3, 2)
            Catch ex As Exception

            End Try

            ' The rows for AgingRule-2 to AgingRule-9 repeat the same steps with grids 2 to 9 and
            ' totals gb1 to gi1. Each is measured against DataGridView10's row count and the
            ' rounded gj1.
            DataGridView11.Rows.Add()
            DataGridView11.Rows(1).Cells(0).Value = "AgingRule-2"
            DataGridView11.Rows(1).Cells(1).Value = DataGridView2.RowCount
            DataGridView11.Rows(1).Cells(3).Value = Math.Round(gb1)
            Try
                Dim a1, a2 As Double

                a1 = DataGridView2.RowCount
                a2 = DataGridView10.RowCount

                Dim a3 As Double = If(a2 = 0, 0.0, ((CDbl(a1) * 100) / CDbl(a2)))
                DataGridView11.Rows(1).Cells(2).Value = Math.Round(a3, 2)

            Catch ex As Exception

            End Try
            Try
                Dim b1, b2 As Double

                b1 = Math.Round(gb1)
                b2 = Math.Round(gj1)

                Dim b3 As Double = If(b2 = 0, 0.0, ((CDbl(b1) * 100) / CDbl(b2)))
                DataGridView11.Rows(1).Cells(4).Value = Math.Round(b3, 2)
            Catch ex As Exception

            End Try

            DataGridView11.Rows.Add()
            DataGridView11.Rows(2).Cells(0).Value = "AgingRule-3"
            DataGridView11.Rows(2).Cells(1).Value = DataGridView3.RowCount
            DataGridView11.Rows(2).Cells(3).Value = Math.Round(gc1)
            Try
                Dim a1, a2 As Double

                a1 = DataGridView3.RowCount
                a2 = DataGridView10.RowCount

                Dim a3 As Double = If(a2 = 0, 0.0, ((CDbl(a1) * 100) / CDbl(a2)))
                DataGridView11.Rows(2).Cells(2).Value = Math.Round(a3, 2)

            Catch ex As Exception

            End Try
            Try
                Dim b1, b2 As Double

                b1 = Math.Round(gc1)
                b2 = Math.Round(gj1)

                Dim b3 As Double = If(b2 = 0, 0.0, ((CDbl(b1) * 100) / CDbl(b2)))
                DataGridView11.Rows(2).Cells(4).Value = Math.Round(b3, 2)
            Catch ex As Exception

            End Try

            DataGridView11.Rows.Add()
            DataGridView11.Rows(3).Cells(0).Value = "AgingRule-4"
            DataGridView11.Rows(3).Cells(1).Value = DataGridView4.RowCount
            DataGridView11.Rows(3).Cells(3).Value = Math.Round(gd1)
            Try
                Dim a1, a2 As Double

                a1 = DataGridView4.RowCount
                a2 = DataGridView10.RowCount

                Dim a3 As Double = If(a2 = 0, 0.0, ((CDbl(a1) * 100) / CDbl(a2)))
                DataGridView11.Rows(3).Cells(2).Value = Math.Round(a3, 2)

            Catch ex As Exception

            End Try
            Try
                Dim b1, b2 As Double

                b1 = Math.Round(gd1)
                b2 = Math.Round(gj1)

                Dim b3 As Double = If(b2 = 0, 0.0, ((CDbl(b1) * 100) / CDbl(b2)))
                DataGridView11.Rows(3).Cells(4).Value = Math.Round(b3, 2)
            Catch ex As Exception

            End Try

            DataGridView11.Rows.Add()
            DataGridView11.Rows(4).Cells(0).Value = "AgingRule-5"
            DataGridView11.Rows(4).Cells(1).Value = DataGridView5.RowCount
            DataGridView11.Rows(4).Cells(3).Value = Math.Round(ge1)
            Try
                Dim a1, a2 As Double

                a1 = DataGridView5.RowCount
                a2 = DataGridView10.RowCount

                Dim a3 As Double = If(a2 = 0, 0.0, ((CDbl(a1) * 100) / CDbl(a2)))
                DataGridView11.Rows(4).Cells(2).Value = Math.Round(a3, 2)

            Catch ex As Exception

            End Try
            Try
                Dim b1, b2 As Double

                b1 = Math.Round(ge1)
                b2 = Math.Round(gj1)

                Dim b3 As Double = If(b2 = 0, 0.0, ((CDbl(b1) * 100) / CDbl(b2)))
                DataGridView11.Rows(4).Cells(4).Value = Math.Round(b3, 2)
            Catch ex As Exception

            End Try

            DataGridView11.Rows.Add()
            DataGridView11.Rows(5).Cells(0).Value = "AgingRule-6"
            DataGridView11.Rows(5).Cells(1).Value = DataGridView6.RowCount
            DataGridView11.Rows(5).Cells(3).Value = Math.Round(gf1)
            Try
                Dim a1, a2 As Double

                a1 = DataGridView6.RowCount
                a2 = DataGridView10.RowCount

                Dim a3 As Double = If(a2 = 0, 0.0, ((CDbl(a1) * 100) / CDbl(a2)))
                DataGridView11.Rows(5).Cells(2).Value = Math.Round(a3, 2)

            Catch ex As Exception

            End Try
            Try
                Dim b1, b2 As Double

                b1 = Math.Round(gf1)
                b2 = Math.Round(gj1)

                Dim b3 As Double = If(b2 = 0, 0.0, ((CDbl(b1) * 100) / CDbl(b2)))
                DataGridView11.Rows(5).Cells(4).Value = Math.Round(b3, 2)
            Catch ex As Exception

            End Try

            DataGridView11.Rows.Add()
            DataGridView11.Rows(6).Cells(0).Value = "AgingRule-7"
            DataGridView11.Rows(6).Cells(1).Value = DataGridView7.RowCount
            DataGridView11.Rows(6).Cells(3).Value = Math.Round(gg1)
            Try
                Dim a1, a2 As Double

                a1 = DataGridView7.RowCount
                a2 = DataGridView10.RowCount

                Dim a3 As Double = If(a2 = 0, 0.0, ((CDbl(a1) * 100) / CDbl(a2)))
                DataGridView11.Rows(6).Cells(2).Value = Math.Round(a3, 2)

            Catch ex As Exception

            End Try
            Try
                Dim b1, b2 As Double

                b1 = Math.Round(gg1)
                b2 = Math.Round(gj1)

                Dim b3 As Double = If(b2 = 0, 0.0, ((CDbl(b1) * 100) / CDbl(b2)))
                DataGridView11.Rows(6).Cells(4).Value = Math.Round(b3, 2)
            Catch ex As Exception

            End Try

            DataGridView11.Rows.Add()
            DataGridView11.Rows(7).Cells(0).Value = "AgingRule-8"
            DataGridView11.Rows(7).Cells(1).Value = DataGridView8.RowCount
            DataGridView11.Rows(7).Cells(3).Value = Math.Round(gh1)
            Try
                Dim a1, a2 As Double

                a1 = DataGridView8.RowCount
                a2 = DataGridView10.RowCount

                Dim a3 As Double = If(a2 = 0, 0.0, ((CDbl(a1) * 100) / CDbl(a2)))
                DataGridView11.Rows(7).Cells(2).Value = Math.Round(a3, 2)

            Catch ex As Exception

            End Try
            Try
                Dim b1, b2 As Double

                b1 = Math.Round(gh1)
                b2 = Math.Round(gj1)

                Dim b3 As Double = If(b2 = 0, 0.0, ((CDbl(b1) * 100) / CDbl(b2)))
                DataGridView11.Rows(7).Cells(4).Value = Math.Round(b3, 2)
            Catch ex As Exception

            End Try

            DataGridView11.Rows.Add()
            DataGridView11.Rows(8).Cells(0).Value = "AgingRule-9"
            DataGridView11.Rows(8).Cells(1).Value = DataGridView9.RowCount
            DataGridView11.Rows(8).Cells(3).Value = Math.Round(gi1)
            Try
                Dim a1, a2 As Double

                a1 = DataGridView9.RowCount
                a2 = DataGridView10.RowCount

                Dim a3 As Double = If(a2 = 0, 0.0, ((CDbl(a1) * 100) / CDbl(a2)))
                DataGridView11.Rows(8).Cells(2).Value = Math.Round(a3, 2)

            Catch ex As Exception

            End Try
            Try
                Dim b1, b2 As Double

                b1 = Math.Round(gi1)
                b2 = Math.Round(gj1)

                Dim b3 As Double = If(b2 = 0, 0.0, ((CDbl(b1) * 100) / CDbl(b2)))
                DataGridView11.Rows(8).Cells(4).Value = Math.Round(b3, 2)
            Catch ex As Exception

            End Try

            DataGridView11.Rows.Add()
            ' The All row divides DataGridView10's count and gj1 by themselves. Its shares are
            ' therefore 100 whenever the values are nonzero, and 0 when DataGridView10 is empty
            ' or gj1 rounds to 0.
            DataGridView11.Rows(9).Cells(0).Value = "AgingRule-All"
            ' The All row's count and total are read from DataGridView10 itself, not added up from
            ' the nine bucket rows above.
            DataGridView11.Rows(9).Cells(1).Value = DataGridView10.RowCount
            DataGridView11.Rows(9).Cells(3).Value = Math.Round(gj1)
            Try
                Dim a1, a2 As Double

                a1 = DataGridView10.RowCount
                a2 = DataGridView10.RowCount

                Dim a3 As Double = If(a2 = 0, 0.0, ((CDbl(a1) * 100) / CDbl(a2)))
                DataGridView11.Rows(9).Cells(2).Value = Math.Round(a3, 2)

            Catch ex As Exception

            End Try
            Try
                Dim b1, b2 As Double

                b1 = Math.Round(gj1)
                b2 = Math.Round(gj1)

                Dim b3 As Double = If(b2 = 0, 0.0, ((CDbl(b1) * 100) / CDbl(b2)))
                DataGridView11.Rows(9).Cells(4).Value = Math.Round(b3, 2)
            Catch ex As Exception

            End Try

            'Column alignment
            DataGridView11.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            ' Alignment is set as each column's default cell style, so it applies to every row of
            ' the column, including rows added after this point.
            DataGridView11.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DataGridView11.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DataGridView11.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            ' A new DataTable is created on every call and gets no name here. Each successful call
            ' therefore adds one more table to AS_cDs.
            Dim dtNoRecordVchMist_CAT As DataTable = New DataTable()
            ' Every column is typed String, so counts, totals and shares are saved as text.
            ' Columns are named after the header texts. Two equal header
            ' texts make Columns.Add throw, which ends the method through the outer Catch before
            ' the table is added to AS_cDs.
            For c As Integer = 0 To CInt(DataGridView11.ColumnCount - 1)
                ' The header text becomes the DataColumn name, so the table's columns follow
                ' DataGridView11's column order and a field is reached by the same position j used
                ' in the copy loop.
                dtNoRecordVchMist_CAT.Columns.Add(DataGridView11.Columns(c).HeaderText, Type.GetType("System.String"))
            Next
            ' The copy stops at RowCount - 2, so the grid's last row is left out of the table.
            ' With a trailing new-row placeholder, that placeholder is the skipped row; without
            ' one, the AgingRule-All row would be the row dropped.
            For i = 0 To CInt(DataGridView11.RowCount - 2)
                Dim dr As DataRow = dtNoRecordVchMist_CAT.NewRow()
                For j = 0 To CInt(DataGridView11.ColumnCount - 1)
                    dr(j) = DataGridView11.Rows(i).Cells(j).Value
                Next
                dtNoRecordVchMist_CAT.Rows.Add(dr)
            Next

            'Display datagrid to datasets...
            GlobalVariable1.AS_cDs.Tables.Add(dtNoRecordVchMist_CAT)

            ' Hiding runs after the DataTable copy, so rows with all-zero figures are still
            ' present in AS_cDs and are only hidden in the grid. One empty Catch covers the whole
            ' loop, so an exception on any row leaves that row and all later rows visible.
            Try
                ' Unlike the copy loop above, this loop runs to Rows.Count - 1 and so also reaches
                ' the grid's last row.
                For h As Integer = 0 To CInt(DataGridView11.Rows.Count - 1)
                    ' A row is hidden only when its count, both shares and its amount are all
                    ' zero. A bucket with rows whose amounts cancel out still has a nonzero count,
                    ' so it stays visible. When DataGridView10 is empty, every share is 0.
                    If (DataGridView11.Rows(h).Cells(1).Value = 0) And (DataGridView11.Rows(h).Cells(2).Value = 0.0) And (DataGridView11.Rows(h).Cells(3).Value = 0.0) And (DataGridView11.Rows(h).Cells(4).Value = 0.0) Then
                        DataGridView11.Rows(h).Visible = False
                    End If
                Next
            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try

    End Sub

End Class

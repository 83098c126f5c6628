' Drives the statistics and chart tabs of the quarterly analysis form. Switching tabs either
' refreshes the status display or, on the chart tab, builds the chart when the first table of Ds
' has at least two columns. StatisticsTab reads one amount column from four per-quarter grids and
' the all-records grid DataGridView5, then totals them. It writes a five-row summary of counts,
' totals and percentage shares into DataGridView7, and copies that summary into a new string table
' in QtyS_cDs. Option Compare Text makes the string comparisons here, including the tab-name
' checks, ignore letter case.
Option Compare Text

Partial Public Class Frm_Quarterly_Analysis_Result
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on every tab switch. Any exception hides the chart export button and shows its message
    ''' in an error box rather than passing it on.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TabControl1.SelectedIndexChanged
        Try

            ' Because of Option Compare Text, a tab named chart in any letter case takes the chart
            ' branch.
            If TabControl1.SelectedTab.Name <> "Chart" Then
                UpDateMyStatus()
                Btn_Excel_Chart.Visible = False
            Else
                ' A chart needs at least two columns in the first table of Ds. With fewer, the
                ' button keeps its current visibility and only an information box appears. If Ds
                ' has no table at all, the lookup throws and the catch handles it.
                If Not Ds.Tables(0).Columns.Count < 2 Then
                    Btn_Excel_Chart.Visible = True
                    ChartInitialize()
                    ModifyChartView()
                Else
                    MessageBox.Show("", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
            ' Checked apart from the chart branch, so the extract button is hidden on TabPage2
            ' whichever branch ran. Nothing here shows it again on other tabs.
            If TabControl1.SelectedTab.Name = "TabPage2" Then
                Btn_Extract.Visible = False
            End If

        Catch ex As Exception
            Btn_Excel_Chart.Visible = False
            MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the quarterly summary. It expects DataGridView1 to 4 to hold each quarter's rows and
    ''' DataGridView5 to hold all rows, each with a column named after the amount field.
    ''' DataGridView7 must start without data rows, because results are written by fixed row index 0
    ''' to 4. The outer Try swallows any failure, leaving the summary partly filled and showing no
    ''' message.
    ''' </summary>
    Private Sub StatisticsTab()

        ' Name of the grid column every amount is read from.
        Dim m_Quartrly_Net_Amt_Filed As String = Nothing


        Dim Qtr1BalOfDebtor As Double = 0
        Dim Qtr2BalOfDebtor As Double = 0
        Dim Qtr3BalOfDebtor As Double = 0
        Dim Qtr4BalOfDebtor As Double = 0
        Dim AllBalOfDebtor As Double = 0

        Dim TotalBalOfDebtor As Double = 0

        Dim TotalSalesAmt As Double = 0
        Dim Qtr1TotalSalesAmt As Double = 0
        Dim Qtr2TotalSalesAmt As Double = 0
        Dim Qtr3TotalSalesAmt As Double = 0
        Dim Qtr4TotalSalesAmt As Double = 0

        ' Brackets are stripped so that a field given as [Amount] is looked up as the column
        ' Amount.
        gReSecFld = gReSecFld.Replace("[", "")
        gReSecFld = gReSecFld.Replace("]", "")
        ' Without grouping, the column carries the field name itself. With grouping, the summed
        ' column is looked up as Sum_ plus the name, for example Sum_Amount.
        If gReGroupBy = vbNullString Then
            m_Quartrly_Net_Amt_Filed = gReSecFld
        Else
            m_Quartrly_Net_Amt_Filed = "Sum_" & gReSecFld
        End If
        lblStat.Text = vbNullString

        Try

            Dim maxQ1val As Double
            Dim maxQ2val As Double
            Dim maxQ3val As Double
            Dim maxQ4val As Double
            Dim Q1maxval As Double
            Dim Q2maxval As Double
            Dim Q3maxval As Double
            Dim Q4maxval As Double
            Dim MinQ1val As Double
            Dim MinQ2val As Double
            Dim MinQ3val As Double
            Dim MinQ4val As Double
            Dim Q1minval As Double
            Dim Q2minval As Double
            Dim Q3minval As Double
            Dim Q4minval As Double

            Try


                ' Max and min start from the first row of each grid rather than from zero, so a
                ' quarter whose amounts are all negative still reports its real maximum. If any
                ' read fails, for example because a grid is empty or lacks the column, every seed
                ' falls back to 0. Q4maxval and Q4minval are never read from a grid and stay 0.
                maxQ1val = DataGridView1.Rows(0).Cells(m_Quartrly_Net_Amt_Filed).Value
                maxQ2val = DataGridView2.Rows(0).Cells(m_Quartrly_Net_Amt_Filed).Value
                maxQ3val = DataGridView3.Rows(0).Cells(m_Quartrly_Net_Amt_Filed).Value
                maxQ4val = DataGridView4.Rows(0).Cells(m_Quartrly_Net_Amt_Filed).Value
                Q1maxval = DataGridView5.Rows(0).Cells(m_Quartrly_Net_Amt_Filed).Value
                Q2maxval = DataGridView6.Rows(0).Cells(m_Quartrly_Net_Amt_Filed).Value
                Q3maxval = DataGridView7.Rows(0).Cells(m_Quartrly_Net_Amt_Filed).Value
            Catch ex As Exception
                maxQ1val = 0
                maxQ2val = 0
                maxQ3val = 0
                maxQ4val = 0
                Q1maxval = 0
                Q2maxval = 0
                Q3maxval = 0
                Q4maxval = 0
                MinQ1val = 0
                MinQ2val = 0
                MinQ3val = 0
                MinQ4val = 0
                Q1minval = 0
                Q2minval = 0
                Q3minval = 0
                Q4minval = 0

            End Try
            Try
                ' Kept in its own Try, so a failure here resets only the minimums and leaves the
                ' maximums read above intact.
                MinQ1val = DataGridView1.Rows(0).Cells(m_Quartrly_Net_Amt_Filed).Value
                MinQ2val = DataGridView2.Rows(0).Cells(m_Quartrly_Net_Amt_Filed).Value
                MinQ3val = DataGridView3.Rows(0).Cells(m_Quartrly_Net_Amt_Filed).Value
                MinQ4val = DataGridView4.Rows(0).Cells(m_Quartrly_Net_Amt_Filed).Value
                Q1minval = DataGridView5.Rows(0).Cells(m_Quartrly_Net_Amt_Filed).Value
                Q2minval = DataGridView6.Rows(0).Cells(m_Quartrly_Net_Amt_Filed).Value
                Q3minval = DataGridView7.Rows(0).Cells(m_Quartrly_Net_Amt_Filed).Value
            Catch ex As Exception
                MinQ1val = 0
                MinQ2val = 0
                MinQ3val = 0
                MinQ4val = 0
                Q1minval = 0
                Q2minval = 0
                Q3minval = 0
                Q4minval = 0

            End Try
            Dim dtgridDs As DataTable
            For cnt As Integer = 0 To DataGridView1.RowCount - 1
                Try

                    ' A cell that cannot become a Double, such as DBNull or non-numeric text,
                    ' throws on this implicit conversion, and the catch counts it as 0. For
                    ' example, amounts 5, DBNull and 8 give a total of 13 and a minimum of 0,
                    ' since 0 replaces the seed 5.
                    Qtr1BalOfDebtor = DataGridView1.Rows(cnt).Cells(m_Quartrly_Net_Amt_Filed).Value
                    TotalBalOfDebtor = 1

                Catch ex As Exception


                    Qtr1BalOfDebtor = 0

                    TotalBalOfDebtor = 0

                End Try
                Qtr1TotalSalesAmt += (Qtr1BalOfDebtor)
                If maxQ1val <= (Qtr1BalOfDebtor) Then
                    maxQ1val = (Qtr1BalOfDebtor)
                End If
                If MinQ1val >= (Qtr1BalOfDebtor) Then
                    MinQ1val = (Qtr1BalOfDebtor)
                End If

            Next
            ' Same pass as for the first quarter, over the second-quarter grid.
            For cnt As Integer = 0 To DataGridView2.RowCount - 1
                Try

                    Qtr2BalOfDebtor = DataGridView2.Rows(cnt).Cells(m_Quartrly_Net_Amt_Filed).Value
                    TotalBalOfDebtor = 1

                Catch ex As Exception


                    Qtr2BalOfDebtor = 0

                    TotalBalOfDebtor = 0

                End Try
                Qtr2TotalSalesAmt += (Qtr2BalOfDebtor)
                If maxQ2val <= (Qtr2BalOfDebtor) Then
                    maxQ2val = (Qtr2BalOfDebtor)
                End If
                If MinQ2val >= (Qtr2BalOfDebtor) Then
                    MinQ2val = (Qtr2BalOfDebtor)
                End If

            Next
            ' Same pass over the third-quarter grid.
            For cnt As Integer = 0 To DataGridView3.RowCount - 1
                Try

                    Qtr3BalOfDebtor = DataGridView3.Rows(cnt).Cells(m_Quartrly_Net_Amt_Filed).Value
                    TotalBalOfDebtor = 1

                Catch ex As Exception


                    Qtr3BalOfDebtor = 0

                    TotalBalOfDebtor = 0

                End Try
                Qtr3TotalSalesAmt += (Qtr3BalOfDebtor)
                If maxQ3val <= (Qtr3BalOfDebtor) Then
                    maxQ3val = (Qtr3BalOfDebtor)
                End If
                If MinQ3val >= (Qtr3BalOfDebtor) Then
                    MinQ3val = (Qtr3BalOfDebtor)
                End If

            Next
            ' Same pass over the fourth-quarter grid.
            For cnt As Integer = 0 To DataGridView4.RowCount - 1
                Try

                    Qtr4BalOfDebtor = DataGridView4.Rows(cnt).Cells(m_Quartrly_Net_Amt_Filed).Value
                    TotalBalOfDebtor = 1

                Catch ex As Exception
                    Qtr4BalOfDebtor = 0

                    TotalBalOfDebtor = 0
                End Try

                Qtr4TotalSalesAmt += (Qtr4BalOfDebtor)
                If maxQ4val <= (Qtr4BalOfDebtor) Then
                    maxQ4val = (Qtr4BalOfDebtor)
                End If
                If MinQ4val >= (Qtr4BalOfDebtor) Then
                    MinQ4val = (Qtr4BalOfDebtor)
                End If

            Next
            ' The all-records grid feeds TotalSalesAmt, which is the denominator of every amount
            ' share below.
            For cnt As Integer = 0 To DataGridView5.RowCount - 1
                Try

                    AllBalOfDebtor = DataGridView5.Rows(cnt).Cells(m_Quartrly_Net_Amt_Filed).Value
                    TotalBalOfDebtor = 1

                Catch ex As Exception
                    AllBalOfDebtor = 0

                    TotalBalOfDebtor = 0
                End Try

                TotalSalesAmt += (AllBalOfDebtor)
                If Q1maxval <= (AllBalOfDebtor) Then
                    Q1maxval = (AllBalOfDebtor)
                End If
                If Q1minval >= (AllBalOfDebtor) Then
                    Q1minval = (AllBalOfDebtor)
                End If

            Next

            ' Summary layout: column 0 is the label, 1 the record count, 2 the count share of all
            ' records in percent, 3 the rounded total and 4 the amount share in percent. Each
            ' share sits in its own Try, so one failure leaves only that cell empty.
            DataGridView7.Rows.Add()
            DataGridView7.Rows(0).Cells(0).Value = "Quarter1"
            DataGridView7.Rows(0).Cells(1).Value = DataGridView1.RowCount
            ' Math.Round without digits rounds halves to the even integer, so 2.5 shows as 2 and
            ' 3.5 as 4.
            DataGridView7.Rows(0).Cells(3).Value = Math.Round(Qtr1TotalSalesAmt)


            Try
                Dim QtroneOf As Double
                Dim QtrtwoOf As Double
                Dim OfoneQtr As Double
                QtroneOf = DataGridView1.RowCount
                QtrtwoOf = DataGridView5.RowCount
                ' For example, 25 of 200 records gives 12.5. With no records in DataGridView5
                ' the share is 0.
                OfoneQtr = If(QtrtwoOf = 0, 0, QtroneOf * 100 / QtrtwoOf)
                DataGridView7.Rows(0).Cells(2).Value = Math.Round(OfoneQtr, 2)

            Catch ex As Exception

            End Try
            Try
                Dim QtroneOfAmt As Double
                Dim QtrtwoOfAmt As Double
                Dim OfoneQtrAmt As Double
                ' The share is taken between the already rounded totals, not the raw sums. For
                ' example, 1234.6 of 5000.4 becomes 1235*100/5000 = 24.7. A zero total gives
                ' a share of 0.
                QtroneOfAmt = Math.Round(Qtr1TotalSalesAmt)
                QtrtwoOfAmt = Math.Round(TotalSalesAmt)
                OfoneQtrAmt = If(QtrtwoOfAmt = 0, 0, QtroneOfAmt * 100 / QtrtwoOfAmt)
                DataGridView7.Rows(0).Cells(4).Value = Math.Round(OfoneQtrAmt, 2)

            Catch ex As Exception

            End Try


            ' Rows are added one at a time and then addressed by index. Row 1 here is the row just
            ' added only when the grid started empty.
            DataGridView7.Rows.Add()
            DataGridView7.Rows(1).Cells(0).Value = "Quarter2"
            DataGridView7.Rows(1).Cells(1).Value = DataGridView2.RowCount
            DataGridView7.Rows(1).Cells(3).Value = Math.Round(Qtr2TotalSalesAmt)


            Try
                Dim QtrtwoOf As Double
                Dim QtrthreeOf As Double
                Dim OftwoQtr As Double
                QtrtwoOf = DataGridView2.RowCount
                QtrthreeOf = DataGridView5.RowCount
                OftwoQtr = If(QtrthreeOf = 0, 0, QtrtwoOf * 100 / QtrthreeOf)
                DataGridView7.Rows(1).Cells(2).Value = Math.Round(OftwoQtr, 2)

            Catch ex As Exception

            End Try
            Try
                Dim QtroneOfAmt As Double
                Dim QtrtwoOfAmt As Double
                Dim OfoneQtrAmt As Double
                QtroneOfAmt = Math.Round(Qtr2TotalSalesAmt)
                QtrtwoOfAmt = Math.Round(TotalSalesAmt)
                OfoneQtrAmt = If(QtrtwoOfAmt = 0, 0, QtroneOfAmt * 100 / QtrtwoOfAmt)
                DataGridView7.Rows(1).Cells(4).Value = Math.Round(OfoneQtrAmt, 2)

            Catch ex As Exception

            End Try

            ' Third-quarter row, built the same way as the first.
            DataGridView7.Rows.Add()
            DataGridView7.Rows(2).Cells(0).Value = "Quarter3"
            DataGridView7.Rows(2).Cells(1).Value = DataGridView3.RowCount
            DataGridView7.Rows(2).Cells(3).Value = Math.Round(Qtr3TotalSalesAmt)


            Try
                Dim QtrthreeOf As Double
                Dim QtrfourOf As Double
                Dim OfthreeQtr As Double
                QtrthreeOf = DataGridView3.RowCount
                QtrfourOf = DataGridView5.RowCount
                OfthreeQtr = If(QtrfourOf = 0, 0, QtrthreeOf * 100 / QtrfourOf)
                DataGridView7.Rows(2).Cells(2).Value = Math.Round(OfthreeQtr, 2)

            Catch ex As Exception

            End Try
            Try
                Dim QtroneOfAmt As Double
                Dim QtrtwoOfAmt As Double
                Dim OfoneQtrAmt As Double
                QtroneOfAmt = Math.Round(Qtr3TotalSalesAmt)
                QtrtwoOfAmt = Math.Round(TotalSalesAmt)
                OfoneQtrAmt = If(QtrtwoOfAmt = 0, 0, QtroneOfAmt * 100 / QtrtwoOfAmt)
                DataGridView7.Rows(2).Cells(4).Value = Math.Round(OfoneQtrAmt, 2)

            Catch ex As Exception

            End Try
            ' Fourth-quarter row, built the same way as the first.
            DataGridView7.Rows.Add()
            DataGridView7.Rows(3).Cells(0).Value = "Quarter4"
            DataGridView7.Rows(3).Cells(1).Value = DataGridView4.RowCount
            DataGridView7.Rows(3).Cells(3).Value = Math.Round(Qtr4TotalSalesAmt)


            Try
                Dim QtrfourOf As Double
                Dim QtroneOf As Double
                Dim OffourQtr As Double
                QtrfourOf = DataGridView4.RowCount
                QtroneOf = DataGridView5.RowCount
                OffourQtr = If(QtroneOf = 0, 0, QtrfourOf * 100 / QtroneOf)
                DataGridView7.Rows(3).Cells(2).Value = Math.Round(OffourQtr, 2)

            Catch ex As Exception

            End Try
            Try
                Dim QtroneOfAmt As Double
                Dim QtrtwoOfAmt As Double
                Dim OfoneQtrAmt As Double
                QtroneOfAmt = Math.Round(Qtr4TotalSalesAmt)
                QtrtwoOfAmt = Math.Round(TotalSalesAmt)
                OfoneQtrAmt = If(QtrtwoOfAmt = 0, 0, QtroneOfAmt * 100 / QtrtwoOfAmt)
                DataGridView7.Rows(3).Cells(4).Value = Math.Round(OfoneQtrAmt, 2)

            Catch ex As Exception

            End Try
            'All -----


            DataGridView7.Rows.Add()
            ' All row: both shares compare DataGridView5 with itself. Each gives 100 when there
            ' are records or a nonzero rounded total, and 0 otherwise.
            DataGridView7.Rows(4).Cells(0).Value = "All"
            DataGridView7.Rows(4).Cells(1).Value = DataGridView5.RowCount
            DataGridView7.Rows(4).Cells(3).Value = Math.Round(TotalSalesAmt)


            Try
                Dim QtroneOf As Double
                Dim QtrfourOf As Double
                Dim OftwoQtr As Double
                QtroneOf = DataGridView5.RowCount
                QtrfourOf = DataGridView5.RowCount
                OftwoQtr = If(QtrfourOf = 0, 0, QtroneOf * 100 / QtrfourOf)
                DataGridView7.Rows(4).Cells(2).Value = Math.Round(OftwoQtr, 2)

            Catch ex As Exception

            End Try
            Try
                Dim QtroneOfAmt As Double
                Dim QtrtwoOfAmt As Double
                Dim OfoneQtrAmt As Double
                QtroneOfAmt = Math.Round(TotalSalesAmt)
                QtrtwoOfAmt = Math.Round(TotalSalesAmt)
                OfoneQtrAmt = If(QtrtwoOfAmt = 0, 0, QtroneOfAmt * 100 / QtrtwoOfAmt)
                DataGridView7.Rows(4).Cells(4).Value = Math.Round(OfoneQtrAmt, 2)

            Catch ex As Exception

            End Try
            ' Count, share and total columns are right-aligned so the digits line up.
            DataGridView7.Columns(1).DefaultCellStyle.Alignment =
       DataGridViewContentAlignment.MiddleRight
            DataGridView7.Columns(2).DefaultCellStyle.Alignment =
      DataGridViewContentAlignment.MiddleRight
            DataGridView7.Columns(3).DefaultCellStyle.Alignment =
      DataGridViewContentAlignment.MiddleRight
            DataGridView7.Columns(4).DefaultCellStyle.Alignment =
        DataGridViewContentAlignment.MiddleRight

            ' Copies the summary into a new table whose columns take the grid header texts and the
            ' String type, then adds it to QtyS_cDs. Each call adds one more table there.
            dtgridDs = New DataTable
            For i As Integer = 0 To DataGridView7.ColumnCount - 1
                dtgridDs.Columns.Add(DataGridView7.Columns(i).HeaderText, Type.GetType("System.String"))
            Next
            ' Stops at RowCount - 2, so the grid's last row is not copied into the table.
            For cntRows As Integer = 0 To DataGridView7.RowCount - 2
                Dim dRow As DataRow

                dRow = dtgridDs.NewRow()
                For colCnt As Integer = 0 To DataGridView7.ColumnCount - 1

                    dRow(colCnt) = DataGridView7.Rows(cntRows).Cells(colCnt).Value


                Next
                dtgridDs.Rows.Add(dRow)
            Next
            QtyS_cDs.Tables.Add(dtgridDs)
            Try
                For i As Integer = 0 To DataGridView7.Rows.Count - 1
                    ' Rows whose count, count share, total and amount share are all zero are
                    ' hidden on screen only. They were already copied into the table above. An
                    ' exception in any comparison ends the loop and is ignored.
                    If DataGridView7.Rows(i).Cells(1).Value = 0 And DataGridView7.Rows(i).Cells(2).Value = 0.0 And DataGridView7.Rows(i).Cells(3).Value = 0.0 And DataGridView7.Rows(i).Cells(4).Value = 0.0 Then
                        DataGridView7.Rows(i).Visible = False
                    End If
                Next

            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try


    End Sub

End Class

' Summarises one numeric column taken from nine strata grids and one overall grid into a ten-row
' table on the form. The column name comes from the shared gReSecFld and gReGroupBy settings. Each
' grid is then walked row by row to total that column, and a cell that cannot be read adds 0. Each
' summary row pairs a grid's row count and rounded total with their percentage shares of the
' overall grid's count and total. Only what the grids hold at call time is read, so they must be
' filled before this runs, and the result is also left in CharS_cDs as a text table.
Option Compare Text
Imports System.Drawing.Drawing2D
Imports System.Math
Imports System.Drawing.Printing
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Tools.Excel
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Data
Imports SolroTix.ClsMain
Imports PRISAREX_GRD.CwinGrid
Imports System.Management
Imports SolroTix.MyDataGridView
Imports SolroTix.GlobalVariable1

Partial Public Class Frm_CharacterAnalysisResult

    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the ten-row summary in DataGridView11 from the nine strata grids (DataGridView1 to
    ''' DataGridView9) and the overall grid (DataGridView10). It then copies the summary into a new
    ''' table in CharS_cDs and hides rows whose four figures are all zero. Rows are written by index
    ''' 0 to 9, so the summary grid must hold no rows beforehand. A second call overwrites rows 0 to
    ''' 9 and appends ten more rows that are never filled. Any error not caught by an inner Try is
    ''' reported by the outer one in a message box, which can leave the summary partly filled.
    ''' </summary>
    Private Sub StatisticsTab()
        ' Name of the grid column read from every source grid. All ten grids are looked up by this
        ' same name, so each one needs a column called exactly this for its amounts to count.
        Dim StatType As String = Nothing
        ' Total_Amt1 to Total_Amt9 collect the column sum of DataGridView1 to DataGridView9, and
        ' total_Amt10 collects the sum of DataGridView10. Each starts at 0, so a grid with no rows
        ' reports a total of 0 without any special case.
        Dim Total_Amt1 As Double = 0
        Dim Total_Amt2 As Double = 0
        Dim Total_Amt3 As Double = 0
        Dim Total_Amt4 As Double = 0
        Dim Total_Amt5 As Double = 0
        Dim Total_Amt6 As Double = 0
        Dim Total_Amt7 As Double = 0
        Dim Total_Amt8 As Double = 0
        Dim Total_Amt9 As Double = 0
        Dim total_Amt10 As Double = 0
        Dim Total_Amt_BMUSSClSt_All As Double = 0

        ' The brackets are removed from the shared gReSecFld itself, not from a local copy, so any
        ' later reader of that setting also sees the bare name. For example, "[Net Amount]"
        ' becomes "Net Amount". Running this again finds no brackets and leaves the value
        ' unchanged.
        gReSecFld = gReSecFld.Replace("[", "")
        gReSecFld = gReSecFld.Replace("]", "")
        ' With no grouping set, the bare field name is read directly. Otherwise the column read is
        ' the field name prefixed with Sum_, so "Net Amount" becomes "Sum_Net Amount".
        If gReGroupBy = Nothing Then
            StatType = gReSecFld
        Else
            StatType = "Sum_" & gReSecFld
        End If

        ' Clears the label. Nothing in this method writes to it again.
        lblStat.Text = Nothing

        Try
            Dim Max_Valuetp1, Max_Valuetp2, Max_Valuetp3, Max_Valuetp4, Max_Valuetp5, Max_Valuetp6, Max_Valuetp7, Max_Valuetp8, Max_Valuetp9, Max_Values10, Max_Values11 As Double
            Try
                Max_Valuetp1 = Me.DataGridView1.Rows(0).Cells(StatType).Value
                Max_Valuetp2 = Me.DataGridView2.Rows(0).Cells(StatType).Value
                Max_Valuetp3 = Me.DataGridView3.Rows(0).Cells(StatType).Value
                Max_Valuetp4 = Me.DataGridView4.Rows(0).Cells(StatType).Value
                Max_Valuetp5 = Me.DataGridView5.Rows(0).Cells(StatType).Value
                Max_Valuetp6 = Me.DataGridView6.Rows(0).Cells(StatType).Value
                Max_Valuetp7 = Me.DataGridView7.Rows(0).Cells(StatType).Value
                Max_Valuetp8 = Me.DataGridView8.Rows(0).Cells(StatType).Value
                Max_Valuetp9 = Me.DataGridView9.Rows(0).Cells(StatType).Value
                Max_Values10 = Me.DataGridView10.Rows(0).Cells(StatType).Value
                Max_Values11 = Me.DataGridView11.Rows(0).Cells(StatType).Value
            Catch ex As Exception
                Max_Valuetp1 = 0
                Max_Valuetp2 = 0
                Max_Valuetp3 = 0
                Max_Valuetp4 = 0
                Max_Valuetp5 = 0
                Max_Valuetp6 = 0
                Max_Valuetp7 = 0
                Max_Valuetp8 = 0
                Max_Valuetp9 = 0
                Max_Values10 = 0
                Max_Values11 = 0
            End Try
            Dim Min_Valuetp1, Min_Valuetp2, Min_Valuetp3, Min_Valuetp4, Min_Valuetp5, Min_Valuetp6, Min_Valuetp7, Min_Valuetp8, Min_Valuetp9, Min_Values10, Min_Values11 As Double
            Try
                Min_Valuetp1 = Me.DataGridView1.Rows(0).Cells(StatType).Value
                Min_Valuetp2 = Me.DataGridView2.Rows(0).Cells(StatType).Value
                Min_Valuetp3 = Me.DataGridView3.Rows(0).Cells(StatType).Value
                Min_Valuetp4 = Me.DataGridView4.Rows(0).Cells(StatType).Value
                Min_Valuetp5 = Me.DataGridView5.Rows(0).Cells(StatType).Value
                Min_Valuetp6 = Me.DataGridView6.Rows(0).Cells(StatType).Value
                Min_Valuetp7 = Me.DataGridView7.Rows(0).Cells(StatType).Value
                Min_Valuetp8 = Me.DataGridView8.Rows(0).Cells(StatType).Value
                Min_Valuetp9 = Me.DataGridView9.Rows(0).Cells(StatType).Value
                Min_Values10 = Me.DataGridView10.Rows(0).Cells(StatType).Value
                Min_Values11 = Me.DataGridView11.Rows(0).Cells(StatType).Value
            Catch ex As Exception
                Min_Valuetp1 = 0
                Min_Valuetp2 = 0
                Min_Valuetp3 = 0
                Min_Valuetp4 = 0
                Min_Valuetp6 = 0
                Min_Valuetp6 = 0
                Min_Valuetp7 = 0
                Min_Valuetp8 = 0
                Min_Valuetp9 = 0
                Min_Values10 = 0
                Min_Values11 = 0
            End Try

            ' Assigning the cell's Object value to a Double converts it. A missing column, or a
            ' value that cannot convert such as DBNull, throws, and the catch sets that row's
            ' amount to 0. For example, cells holding 10, DBNull and 5.5 give Total_Amt1 = 15.5.
            ' An empty grid skips the loop entirely. The eight loops that follow repeat this
            ' pattern for their own grids.
            For j As Integer = 0 To DataGridView1.RowCount - 1
                Dim CharLoopAmt_Max_Charstats_1, MinDia1 As Double
                Try

                    CharLoopAmt_Max_Charstats_1 = Me.DataGridView1.Rows(j).Cells(StatType).Value
                    MinDia1 = 1
                Catch ex As Exception
                    CharLoopAmt_Max_Charstats_1 = 0
                    MinDia1 = 0
                End Try
                ' The addition sits outside the Try. A row that failed to read therefore still
                ' passes through here, but it adds the 0 set in the catch.
                Total_Amt1 += CharLoopAmt_Max_Charstats_1
                If Max_Valuetp1 <= CharLoopAmt_Max_Charstats_1 Then
                    Max_Valuetp1 = CharLoopAmt_Max_Charstats_1
                End If

                If Min_Valuetp1 >= CharLoopAmt_Max_Charstats_1 Then
                    Min_Valuetp1 = CharLoopAmt_Max_Charstats_1
                End If
            Next
            ' Same summing as above for DataGridView2 into Total_Amt2. A grid that lacks the
            ' StatType column contributes 0 on every row, yet its row count is still reported in
            ' full below.
            For j As Integer = 0 To DataGridView2.RowCount - 1
                Dim CharLoopAmt_Max_Charstats_2, MinDia2 As Double
                Try

                    CharLoopAmt_Max_Charstats_2 = Me.DataGridView2.Rows(j).Cells(StatType).Value
                    MinDia2 = 1
                Catch ex As Exception
                    CharLoopAmt_Max_Charstats_2 = 0
                    MinDia2 = 0
                End Try
                Total_Amt2 += CharLoopAmt_Max_Charstats_2
                If Max_Valuetp2 <= CharLoopAmt_Max_Charstats_2 Then
                    Max_Valuetp2 = CharLoopAmt_Max_Charstats_2
                End If

                If Min_Valuetp2 >= CharLoopAmt_Max_Charstats_2 Then
                    Min_Valuetp2 = CharLoopAmt_Max_Charstats_2
                End If
            Next
            For j As Integer = 0 To DataGridView3.RowCount - 1
                Dim CharLoopAmt_Max_Charstats_3, MinDia3 As Double
                Try

                    CharLoopAmt_Max_Charstats_3 = Me.DataGridView3.Rows(j).Cells(StatType).Value
                    MinDia3 = 1
                Catch ex As Exception
                    CharLoopAmt_Max_Charstats_3 = 0
                    MinDia3 = 0
                End Try
                Total_Amt3 += CharLoopAmt_Max_Charstats_3
                If Max_Valuetp3 <= CharLoopAmt_Max_Charstats_3 Then
                    Max_Valuetp3 = CharLoopAmt_Max_Charstats_3
                End If

                If Min_Valuetp3 >= CharLoopAmt_Max_Charstats_3 Then
                    Min_Valuetp3 = CharLoopAmt_Max_Charstats_3
                End If
            Next
            For j As Integer = 0 To DataGridView4.RowCount - 1
                Dim CharLoopAmt_Max_Charstats_4, MinDia4 As Double
                Try

                    CharLoopAmt_Max_Charstats_4 = Me.DataGridView4.Rows(j).Cells(StatType).Value
                    MinDia4 = 1
                Catch ex As Exception
                    CharLoopAmt_Max_Charstats_4 = 0
                    MinDia4 = 0
                End Try
                Total_Amt4 += CharLoopAmt_Max_Charstats_4
                If Max_Valuetp4 <= CharLoopAmt_Max_Charstats_4 Then
                    Max_Valuetp4 = CharLoopAmt_Max_Charstats_4
                End If

                If Min_Valuetp4 >= CharLoopAmt_Max_Charstats_4 Then
                    Min_Valuetp4 = CharLoopAmt_Max_Charstats_4
                End If
            Next
            ' Same summing for DataGridView5. Each loop uses its own locals and its own total, so
            ' a failure in one grid never affects another grid's sum.
            For j As Integer = 0 To DataGridView5.RowCount - 1
                Dim CharLoopAmt_Max_Charstats_5, MinDia5 As Double
                Try

                    CharLoopAmt_Max_Charstats_5 = Me.DataGridView5.Rows(j).Cells(StatType).Value
                    MinDia5 = 1
                Catch ex As Exception
                    CharLoopAmt_Max_Charstats_5 = 0
                    MinDia5 = 0
                End Try
                Total_Amt5 += CharLoopAmt_Max_Charstats_5
                If Max_Valuetp5 <= CharLoopAmt_Max_Charstats_5 Then
                    Max_Valuetp5 = CharLoopAmt_Max_Charstats_5
                End If

                If Min_Valuetp5 >= CharLoopAmt_Max_Charstats_5 Then
                    Min_Valuetp5 = CharLoopAmt_Max_Charstats_5
                End If
            Next

            For j As Integer = 0 To DataGridView6.RowCount - 1
                Dim CharLoopAmt_Max_Charstats_6, MinDia6 As Double
                Try

                    CharLoopAmt_Max_Charstats_6 = Me.DataGridView6.Rows(j).Cells(StatType).Value
                    MinDia6 = 1
                Catch ex As Exception
                    CharLoopAmt_Max_Charstats_6 = 0
                    MinDia6 = 0
                End Try
                Total_Amt6 += CharLoopAmt_Max_Charstats_6
                If Max_Valuetp6 <= CharLoopAmt_Max_Charstats_6 Then
                    Max_Valuetp6 = CharLoopAmt_Max_Charstats_6
                End If

                If Min_Valuetp6 >= CharLoopAmt_Max_Charstats_6 Then
                    Min_Valuetp6 = CharLoopAmt_Max_Charstats_6
                End If
            Next

            For j As Integer = 0 To DataGridView7.RowCount - 1
                Dim CharLoopAmt_Max_Charstats_7, MinDia7 As Double
                Try

                    CharLoopAmt_Max_Charstats_7 = Me.DataGridView7.Rows(j).Cells(StatType).Value
                    MinDia7 = 1
                Catch ex As Exception
                    CharLoopAmt_Max_Charstats_7 = 0
                    MinDia7 = 0
                End Try
                Total_Amt7 += CharLoopAmt_Max_Charstats_7
                If Max_Valuetp7 <= CharLoopAmt_Max_Charstats_7 Then
                    Max_Valuetp7 = CharLoopAmt_Max_Charstats_7
                End If

                If Min_Valuetp7 >= CharLoopAmt_Max_Charstats_7 Then
                    Min_Valuetp7 = CharLoopAmt_Max_Charstats_7
                End If
            Next

            For j As Integer = 0 To DataGridView8.RowCount - 1
                Dim CharLoopAmt_Max_Charstats_8, MinDia8 As Double
                Try

                    CharLoopAmt_Max_Charstats_8 = Me.DataGridView8.Rows(j).Cells(StatType).Value
                    MinDia8 = 1
                Catch ex As Exception
                    CharLoopAmt_Max_Charstats_8 = 0
                    MinDia8 = 0
                End Try
                Total_Amt8 += CharLoopAmt_Max_Charstats_8
                If Max_Valuetp8 <= CharLoopAmt_Max_Charstats_8 Then
                    Max_Valuetp8 = CharLoopAmt_Max_Charstats_8
                End If

                If Min_Valuetp8 >= CharLoopAmt_Max_Charstats_8 Then
                    Min_Valuetp8 = CharLoopAmt_Max_Charstats_8
                End If
            Next

            For j As Integer = 0 To DataGridView9.RowCount - 1
                Dim CharLoopAmt_Max_Charstats_9, MinDia9 As Double
                Try

                    CharLoopAmt_Max_Charstats_9 = Me.DataGridView9.Rows(j).Cells(StatType).Value
                    MinDia9 = 1
                Catch ex As Exception
                    CharLoopAmt_Max_Charstats_9 = 0
                    MinDia9 = 0
                End Try
                Total_Amt9 += CharLoopAmt_Max_Charstats_9
                If Max_Valuetp9 <= CharLoopAmt_Max_Charstats_9 Then
                    Max_Valuetp9 = CharLoopAmt_Max_Charstats_9
                End If

                If Min_Valuetp9 >= CharLoopAmt_Max_Charstats_9 Then
                    Min_Valuetp9 = CharLoopAmt_Max_Charstats_9
                End If
            Next

            ' The overall grid's sum, total_Amt10, is the denominator for the amount share of
            ' every summary row. Its row count is the denominator for every count share.
            For j As Integer = 0 To DataGridView10.RowCount - 1
                Dim CharLoopAmt_Max_Charstats_10, MinDia10 As Double
                Try

                    CharLoopAmt_Max_Charstats_10 = Me.DataGridView10.Rows(j).Cells(StatType).Value
                    MinDia10 = 1
                Catch ex As Exception
                    CharLoopAmt_Max_Charstats_10 = 0
                    MinDia10 = 0
                End Try
                total_Amt10 += CharLoopAmt_Max_Charstats_10
                If Max_Values10 <= CharLoopAmt_Max_Charstats_10 Then
                    Max_Values10 = CharLoopAmt_Max_Charstats_10
                End If

                If Min_Values10 >= CharLoopAmt_Max_Charstats_10 Then
                    Min_Values10 = CharLoopAmt_Max_Charstats_10
                End If
            Next

            DataGridView11.Rows.Add()
            ' Row layout: column 0 holds the label, column 1 the row count, column 2 the count
            ' share, column 3 the rounded total and column 4 the amount share. The hiding loop at
            ' the end relies on this layout.
            DataGridView11.Rows.Item(0).Cells(0).Value = "CharStrata-1"
            ' RowCount includes the blank new row when a grid lets users add rows. The count, and
            ' the share derived from it, therefore depend on that grid setting.
            DataGridView11.Rows.Item(0).Cells(1).Value = Me.DataGridView1.RowCount
            ' Math.Round with no digit count rounds to a whole number and sends midpoints to the
            ' even neighbour. For example, 12.5 gives 12 and 13.5 gives 14.
            DataGridView11.Rows.Item(0).Cells(3).Value = Round(Total_Amt1)
            Try
                Dim VarCWCharstat_1, VarCWCharstat_2, vrCWCharstat_3 As Double
                VarCWCharstat_1 = Me.DataGridView1.RowCount
                VarCWCharstat_2 = Me.DataGridView10.RowCount
                ' Share of records against the overall grid. For example, 37 of 250 rows gives
                ' 3700 / 250 = 14.8. Dividing a Double by zero does not throw, so an empty
                ' overall grid is checked first and gives a share of 0.
                vrCWCharstat_3 = If(VarCWCharstat_2 = 0, 0, ((VarCWCharstat_1 * 100) / VarCWCharstat_2))
                ' Rounded to two decimals with the same midpoint-to-even rule. Any error inside
                ' this Try is ignored, and the cell then stays empty.
                DataGridView11.Rows.Item(0).Cells(2).Value = Round(vrCWCharstat_3, 2)
            Catch ex As Exception

            End Try

            ' The amount share is computed from the already rounded totals, not the raw sums. For
            ' example, totals of 249.6 and 999.4 become 250 and 999, and 25000 / 999 gives 25.03
            ' after rounding.
            Try
                Dim VarCWCharstat_1, VarCWCharstat_2, vrCWCharstat_3 As Double
                VarCWCharstat_1 = Round(Total_Amt1)
                VarCWCharstat_2 = Round(total_Amt10)
                vrCWCharstat_3 = If(VarCWCharstat_2 = 0, 0, ((VarCWCharstat_1 * 100) / VarCWCharstat_2))
                DataGridView11.Rows.Item(0).Cells(4).Value = Round(vrCWCharstat_3, 2)
            Catch ex As Exception

            End Try

            ' Rows 1 to 8 follow the same pattern, and each row index is the stratum number minus
            ' one. Rows.Add must come before each block, because the cells are addressed by index.
            DataGridView11.Rows.Add()
            DataGridView11.Rows.Item(1).Cells(0).Value = "CharStrata-2"
            DataGridView11.Rows.Item(1).Cells(1).Value = Me.DataGridView2.RowCount
            DataGridView11.Rows.Item(1).Cells(3).Value = Round(Total_Amt2)

            Try
                Dim VarCWCharstat_1, VarCWCharstat_2, vrCWCharstat_3 As Double
                VarCWCharstat_1 = Me.DataGridView2.RowCount
                ' Every stratum's count share is taken against the overall grid. Nothing here
                ' makes the nine shares add up to 100.
                VarCWCharstat_2 = Me.DataGridView10.RowCount
                vrCWCharstat_3 = If(VarCWCharstat_2 = 0, 0, ((VarCWCharstat_1 * 100) / VarCWCharstat_2))
                DataGridView11.Rows.Item(1).Cells(2).Value = Round(vrCWCharstat_3, 2)
            Catch ex As Exception

            End Try

            Try
                Dim VarCWCharstat_1, VarCWCharstat_2, vrCWCharstat_3 As Double
                VarCWCharstat_1 = Round(Total_Amt2)
                VarCWCharstat_2 = Round(total_Amt10)
                vrCWCharstat_3 = If(VarCWCharstat_2 = 0, 0, ((VarCWCharstat_1 * 100) / VarCWCharstat_2))
                DataGridView11.Rows.Item(1).Cells(4).Value = Round(vrCWCharstat_3, 2)
            Catch ex As Exception

            End Try

            DataGridView11.Rows.Add()
            DataGridView11.Rows.Item(2).Cells(0).Value = "CharStrata-3"
            DataGridView11.Rows.Item(2).Cells(1).Value = Me.DataGridView3.RowCount
            DataGridView11.Rows.Item(2).Cells(3).Value = Round(Total_Amt3)


            Try
                Dim VarCWCharstat_1, VarCWCharstat_2, vrCWCharstat_3 As Double
                VarCWCharstat_1 = Me.DataGridView3.RowCount
                VarCWCharstat_2 = Me.DataGridView10.RowCount
                vrCWCharstat_3 = If(VarCWCharstat_2 = 0, 0, ((VarCWCharstat_1 * 100) / VarCWCharstat_2))
                DataGridView11.Rows.Item(2).Cells(2).Value = Round(vrCWCharstat_3, 2)
            Catch ex As Exception

            End Try

            Try
                Dim VarCWCharstat_1, VarCWCharstat_2, vrCWCharstat_3 As Double
                VarCWCharstat_1 = Round(Total_Amt3)
                VarCWCharstat_2 = Round(total_Amt10)
                vrCWCharstat_3 = If(VarCWCharstat_2 = 0, 0, ((VarCWCharstat_1 * 100) / VarCWCharstat_2))
                DataGridView11.Rows.Item(2).Cells(4).Value = Round(vrCWCharstat_3, 2)
            Catch ex As Exception

            End Try

            DataGridView11.Rows.Add()
            DataGridView11.Rows.Item(3).Cells(0).Value = "CharStrata-4"
            DataGridView11.Rows.Item(3).Cells(1).Value = Me.DataGridView4.RowCount
            DataGridView11.Rows.Item(3).Cells(3).Value = Round(Total_Amt4)

            Try
                Dim VarCWCharstat_1, VarCWCharstat_2, vrCWCharstat_3 As Double
                VarCWCharstat_1 = Me.DataGridView4.RowCount
                VarCWCharstat_2 = Me.DataGridView10.RowCount
                vrCWCharstat_3 = If(VarCWCharstat_2 = 0, 0, ((VarCWCharstat_1 * 100) / VarCWCharstat_2))
                DataGridView11.Rows.Item(3).Cells(2).Value = Round(vrCWCharstat_3, 2)
            Catch ex As Exception

            End Try

            Try
                Dim VarCWCharstat_1, VarCWCharstat_2, vrCWCharstat_3 As Double
                VarCWCharstat_1 = Round(Total_Amt4)
                VarCWCharstat_2 = Round(total_Amt10)
                vrCWCharstat_3 = If(VarCWCharstat_2 = 0, 0, ((VarCWCharstat_1 * 100) / VarCWCharstat_2))
                DataGridView11.Rows.Item(3).Cells(4).Value = Round(vrCWCharstat_3, 2)
            Catch ex As Exception

            End Try

            DataGridView11.Rows.Add()
            DataGridView11.Rows.Item(4).Cells(0).Value = "CharStrata-5"
            DataGridView11.Rows.Item(4).Cells(1).Value = Me.DataGridView5.RowCount
            DataGridView11.Rows.Item(4).Cells(3).Value = Round(Total_Amt5)

            Try
                Dim VarCWCharstat_1, VarCWCharstat_2, vrCWCharstat_3 As Double
                VarCWCharstat_1 = Me.DataGridView5.RowCount
                VarCWCharstat_2 = Me.DataGridView10.RowCount
                vrCWCharstat_3 = If(VarCWCharstat_2 = 0, 0, ((VarCWCharstat_1 * 100) / VarCWCharstat_2))
                DataGridView11.Rows.Item(4).Cells(2).Value = Round(vrCWCharstat_3, 2)
            Catch ex As Exception

            End Try

            Try
                Dim VarCWCharstat_1, VarCWCharstat_2, vrCWCharstat_3 As Double
                VarCWCharstat_1 = Round(Total_Amt5)
                VarCWCharstat_2 = Round(total_Amt10)
                vrCWCharstat_3 = If(VarCWCharstat_2 = 0, 0, ((VarCWCharstat_1 * 100) / VarCWCharstat_2))
                DataGridView11.Rows.Item(4).Cells(4).Value = Round(vrCWCharstat_3, 2)
            Catch ex As Exception

            End Try

            DataGridView11.Rows.Add()
            DataGridView11.Rows.Item(5).Cells(0).Value = "CharStrata-6"
            DataGridView11.Rows.Item(5).Cells(1).Value = Me.DataGridView6.RowCount
            DataGridView11.Rows.Item(5).Cells(3).Value = Round(Total_Amt6)

            Try
                Dim VarCWCharstat_1, VarCWCharstat_2, vrCWCharstat_3 As Double
                VarCWCharstat_1 = Me.DataGridView6.RowCount
                VarCWCharstat_2 = Me.DataGridView10.RowCount
                vrCWCharstat_3 = If(VarCWCharstat_2 = 0, 0, ((VarCWCharstat_1 * 100) / VarCWCharstat_2))
                DataGridView11.Rows.Item(5).Cells(2).Value = Round(vrCWCharstat_3, 2)
            Catch ex As Exception

            End Try

            Try
                Dim VarCWCharstat_1, VarCWCharstat_2, vrCWCharstat_3 As Double
                VarCWCharstat_1 = Round(Total_Amt6)
                VarCWCharstat_2 = Round(total_Amt10)
                vrCWCharstat_3 = If(VarCWCharstat_2 = 0, 0, ((VarCWCharstat_1 * 100) / VarCWCharstat_2))
                DataGridView11.Rows.Item(5).Cells(4).Value = Round(vrCWCharstat_3, 2)
            Catch ex As Exception

            End Try

            DataGridView11.Rows.Add()
            DataGridView11.Rows.Item(6).Cells(0).Value = "CharStrata-7"
            DataGridView11.Rows.Item(6).Cells(1).Value = Me.DataGridView7.RowCount
            DataGridView11.Rows.Item(6).Cells(3).Value = Round(Total_Amt7)

            Try
                Dim VarCWCharstat_1, VarCWCharstat_2, vrCWCharstat_3 As Double
                VarCWCharstat_1 = Me.DataGridView7.RowCount
                VarCWCharstat_2 = Me.DataGridView10.RowCount
                vrCWCharstat_3 = If(VarCWCharstat_2 = 0, 0, ((VarCWCharstat_1 * 100) / VarCWCharstat_2))
                DataGridView11.Rows.Item(6).Cells(2).Value = Round(vrCWCharstat_3, 2)
            Catch ex As Exception

            End Try

            Try
                Dim VarCWCharstat_1, VarCWCharstat_2, vrCWCharstat_3 As Double
                VarCWCharstat_1 = Round(Total_Amt7)
                VarCWCharstat_2 = Round(total_Amt10)
                vrCWCharstat_3 = If(VarCWCharstat_2 = 0, 0, ((VarCWCharstat_1 * 100) / VarCWCharstat_2))
                DataGridView11.Rows.Item(6).Cells(4).Value = Round(vrCWCharstat_3, 2)
            Catch ex As Exception

            End Try

            DataGridView11.Rows.Add()
            DataGridView11.Rows.Item(7).Cells(0).Value = "CharStrata-8"
            DataGridView11.Rows.Item(7).Cells(1).Value = Me.DataGridView8.RowCount
            DataGridView11.Rows.Item(7).Cells(3).Value = Round(Total_Amt8)


            Try
                Dim VarCWCharstat_1, VarCWCharstat_2, vrCWCharstat_3 As Double
                VarCWCharstat_1 = Me.DataGridView8.RowCount
                VarCWCharstat_2 = Me.DataGridView10.RowCount
                vrCWCharstat_3 = If(VarCWCharstat_2 = 0, 0, ((VarCWCharstat_1 * 100) / VarCWCharstat_2))
                DataGridView11.Rows.Item(7).Cells(2).Value = Round(vrCWCharstat_3, 2)
            Catch ex As Exception

            End Try

            Try
                Dim VarCWCharstat_1, VarCWCharstat_2, vrCWCharstat_3 As Double
                VarCWCharstat_1 = Round(Total_Amt8)
                VarCWCharstat_2 = Round(total_Amt10)
                vrCWCharstat_3 = If(VarCWCharstat_2 = 0, 0, ((VarCWCharstat_1 * 100) / VarCWCharstat_2))
                DataGridView11.Rows.Item(7).Cells(4).Value = Round(vrCWCharstat_3, 2)
            Catch ex As Exception

            End Try

            DataGridView11.Rows.Add()
            DataGridView11.Rows.Item(8).Cells(0).Value = "CharStrata-9"
            DataGridView11.Rows.Item(8).Cells(1).Value = Me.DataGridView9.RowCount
            DataGridView11.Rows.Item(8).Cells(3).Value = Round(Total_Amt9)


            Try
                Dim VarCWCharstat_1, VarCWCharstat_2, vrCWCharstat_3 As Double
                VarCWCharstat_1 = Me.DataGridView9.RowCount
                VarCWCharstat_2 = Me.DataGridView10.RowCount
                vrCWCharstat_3 = If(VarCWCharstat_2 = 0, 0, ((VarCWCharstat_1 * 100) / VarCWCharstat_2))
                DataGridView11.Rows.Item(8).Cells(2).Value = Round(vrCWCharstat_3, 2)
            Catch ex As Exception

            End Try

            Try
                Dim VarCWCharstat_1, VarCWCharstat_2, vrCWCharstat_3 As Double
                VarCWCharstat_1 = Round(Total_Amt9)
                VarCWCharstat_2 = Round(total_Amt10)
                vrCWCharstat_3 = If(VarCWCharstat_2 = 0, 0, ((VarCWCharstat_1 * 100) / VarCWCharstat_2))
                DataGridView11.Rows.Item(8).Cells(4).Value = Round(vrCWCharstat_3, 2)
            Catch ex As Exception

            End Try

            DataGridView11.Rows.Add()
            ' The overall row divides each figure by itself, so both shares read 100 unless the
            ' overall count or amount is 0, which gives 0.
            DataGridView11.Rows.Item(9).Cells(0).Value = "CharStrata-All"
            ' The overall row reads DataGridView10 for both its count and its total. Its shares
            ' are described above.
            DataGridView11.Rows.Item(9).Cells(1).Value = Me.DataGridView10.RowCount
            DataGridView11.Rows.Item(9).Cells(3).Value = Round(total_Amt10)

            Try
                Dim VarCWCharstat_1, VarCWCharstat_2, vrCWCharstat_3 As Double
                VarCWCharstat_1 = Me.DataGridView10.RowCount
                VarCWCharstat_2 = Me.DataGridView10.RowCount
                vrCWCharstat_3 = If(VarCWCharstat_2 = 0, 0, ((VarCWCharstat_1 * 100) / VarCWCharstat_2))
                DataGridView11.Rows.Item(9).Cells(2).Value = Round(vrCWCharstat_3, 2)
            Catch ex As Exception

            End Try

            Try
                Dim VarCWCharstat_1, VarCWCharstat_2, vrCWCharstat_3 As Double
                VarCWCharstat_1 = Round(total_Amt10)
                VarCWCharstat_2 = Round(total_Amt10)
                vrCWCharstat_3 = If(VarCWCharstat_2 = 0, 0, ((VarCWCharstat_1 * 100) / VarCWCharstat_2))
                DataGridView11.Rows.Item(9).Cells(4).Value = Round(vrCWCharstat_3, 2)
            Catch ex As Exception

            End Try

            ' Only the four numeric columns are right-aligned. The label column keeps its default
            ' alignment.
            DataGridView11.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DataGridView11.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DataGridView11.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DataGridView11.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            ' dt9 receives a copy of the summary as it stands before any rows are hidden.
            Dim dt9 As New DataTable
            ' Column names come from the header texts, so two columns with the same header text
            ' make Columns.Add throw. The outer Try reports that, and the table is neither stored
            ' nor are empty rows hidden.
            For i As Integer = 0 To DataGridView11.ColumnCount - 1
                ' Every column is created as String, so counts and shares are stored in the table
                ' as text and not as numbers.
                dt9.Columns.Add(DataGridView11.Columns(i).HeaderText, Type.GetType("System.String"))
            Next
            ' Rows 0 to RowCount - 2 are copied, so whichever row sits last in the grid is left
            ' out of the table.
            For j As Integer = 0 To DataGridView11.RowCount - 2
                Dim newRow As DataRow = dt9.NewRow
                For jk As Integer = 0 To DataGridView11.ColumnCount - 1
                    ' Cell index jk matches the column index, because the table's columns were
                    ' added in the same order as the grid's columns.
                    newRow(jk) = DataGridView11.Rows(j).Cells(jk).Value
                Next
                dt9.Rows.Add(newRow)
            Next
            ' Each call adds a further table to CharS_cDs. Tables added by earlier calls remain in
            ' the data set.
            CharS_cDs.Tables.Add(dt9)
            ' Errors while hiding rows are ignored. By this point the table has already been
            ' stored, so only the visibility of rows can be incomplete.
            Try
                ' And, not AndAlso, is used, so all four cells are compared on every row. A
                ' stratum with no rows shows 0, 0, 0, 0 and is hidden. If the overall count or
                ' amount is 0, its share is written as 0 and is compared like any other.
                For j As Integer = 0 To DataGridView11.Rows.Count - 1
                    ' Cell values are Objects and are compared through late binding. A cell that
                    ' was never set because an inner Try failed therefore compares equal to 0. A
                    ' stratum that has rows whose amounts are all 0 still shows a nonzero count
                    ' and stays visible.
                    If DataGridView11.Rows(j).Cells(1).Value = 0 And DataGridView11.Rows(j).Cells(2).Value = 0.0 And DataGridView11.Rows(j).Cells(3).Value = 0.0 And DataGridView11.Rows(j).Cells(4).Value = 0.0 Then
                        ' The row is only hidden. It remains in the grid, and it was already
                        ' copied into dt9, so the stored table still contains it.
                        DataGridView11.Rows(j).Visible = False
                    End If
                Next
            Catch ex As Exception

            End Try

        Catch ex As Exception
            ' Only the message is shown and nothing is rethrown. Summary rows and the stored table
            ' are left as far as they got.
            MessageBox.Show(ex.Message)
        End Try
    End Sub

End Class

' Splits the rows of the first table in the shared cDs data set into four ABCD classes by running
' cumulative share, after appending a running total and a running percentage column to that table.
' CallPatternAnalysis reads the thresholds from gReIncrVal and picks the column layout from
' Pareto_ChkFlag (1, 2 or 3). It fills the running columns, then walks the rows again and copies
' each one into one of four new class tables. Those tables go to ABCD_cDs1 to ABCD_cDs4 and then
' to one of three places: AddTo_TemplateLog in background mode, a modal Frm_PatternAnalysisResult,
' or, through that form, Excel sheets that can be copied into a new saved workbook. Option Compare
' Text makes every string = test here ignore case, including the tests on Result_Form,
' GroupByStatus and WB_Status.
Option Compare Text
Imports System.Net.Mail
Imports System.Net.Http
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Data.Common
Imports Microsoft.Office.Interop.Word
Imports Wincer_HtmlTextEditor
Imports System.Windows.Forms.DataVisualization.Charting
Imports Microsoft.VisualBasic.Logging
Imports Microsoft.Office.Interop
Imports System.Runtime.InteropServices
Imports SolroTix.Microsoft.Office.Core

Partial Public Class Server_Connection

#Region "Pattern Analysis"
    '#################################################################################################################################
    Public Shared Function CallPatternAnalysis() As String
        ' Every path returns String.Empty. Results leave only through shared state: the class
        ' tables in ABCD_cDs1 to ABCD_cDs4, the result window, or an exported workbook. Errors not
        ' caught by an inner Try reach the outer Catch, which closes the progress bar, switches
        ' alerts and screen updating back on, reports the error and returns.
        Try
        ' Both failure exits leave before any column is added to cDs: a False result shows
        ' WINCER_Err_Msg, and a True result with an empty first table shows "No Records Found".
        If FrmResultsEarlyBinding() = True Then
            If (cDs.Tables(0).Rows.Count = 0) Then
                EndProgressBar()
                System.Windows.Forms.MessageBox.Show("No Records Found", "eCAAT", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
                Return String.Empty
            End If
        Else
            System.Windows.Forms.MessageBox.Show(WINCER_Err_Msg, "eCAAT", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
            EndProgressBar()
            Return String.Empty
        End If

        ' EndProgressBar then StartPrB restart the progress display before the analysis.
        ' EndProgressBar is called again after classification and on each inner error exit.
        EndProgressBar()
        StartPrB()

        ' gReIncrVal must hold at least four hyphen-separated parts, for example "70 - 20 - 7 -
        ' 3", which trims to 70, 20, 7 and 3. Fewer parts make the Trim lines throw
        ' IndexOutOfRangeException, which reaches the outer Catch. Any extra parts are ignored,
        ' and the fourth part is used only as a tab caption.
        Dim Arytemp() As String = gReIncrVal.Split("-")
        Arytemp(0) = Arytemp(0).Trim
        Arytemp(1) = Arytemp(1).Trim
        Arytemp(2) = Arytemp(2).Trim
        Arytemp(3) = Arytemp(3).Trim
        ' LumpVal only feeds the result form's label. It stays 0 when Pareto_ChkFlag is not 1, 2
        ' or 3.
        Dim LumpVal As Double

        If Pareto_ChkFlag = 1 Then
            ' Flag 1 takes the first part as a percentage of Pareto_FldCount, and flags 2 and 3
            ' take it of Pareto_FldSum. For example, Pareto_FldSum 12345.678 and a first part of
            ' 70 give 8641.9746. CDbl throws on a non-numeric first part, and that goes to the
            ' outer Catch.
            LumpVal = Pareto_FldCount * CDbl(Arytemp(0)) / 100
        ElseIf Pareto_ChkFlag = 2 Then
            LumpVal = Pareto_FldSum * CDbl(Arytemp(0)) / 100
        ElseIf Pareto_ChkFlag = 3 Then
            LumpVal = Pareto_FldSum * CDbl(Arytemp(0)) / 100
        End If

#Region "Computing Cummulative frequency"
        ' Both new columns are appended, so the indexes below hold only if the table arrives with
        ' three columns for flag 1, four for flag 2 or five for flag 3. The running total and
        ' running percentage then sit at 3 and 4, 4 and 5, or 5 and 6. The total is Integer only
        ' for flag 1. A second call on the same table throws DuplicateNameException here, outside
        ' the inner Try.
        cDs.Tables(0).Columns.Add("CumulativeTotal", If(Pareto_ChkFlag = 1, GetType(Integer), GetType(Decimal)))
        cDs.Tables(0).Columns.Add("CumulativePercentage", GetType(Decimal))
        ' A failure stops the loop, is reported, and ends the run before classification.
        Try
            ' Each running value is the row's own value plus the previous row's running value,
            ' taken in the table's existing row order. Nothing is sorted here, so the classes
            ' follow whatever order the rows already have. Column 1 values 5, 3 and 2 give running
            ' totals 5, 8 and 10.
            For intergertimes1 As Integer = 0 To cDs.Tables(0).Rows.Count - 1
                If Pareto_ChkFlag = 1 Then
                    If (intergertimes1 = 0) Then
                        ' The first row has no predecessor, so its values are copied as they are.
                        ' For flag 1, column 1 feeds the running total at 3 and column 2 feeds the
                        ' running percentage at 4.
                        cDs.Tables(0).Rows(intergertimes1)(3) = cDs.Tables(0).Rows(intergertimes1)(1)
                        cDs.Tables(0).Rows(intergertimes1)(4) = cDs.Tables(0).Rows(intergertimes1)(2)
                    Else
                        ' The operands are Objects added through late binding, and the sum is
                        ' converted to the column type when assigned. A flag 1 total beyond
                        ' Integer range cannot be stored, and the Catch below then ends the run.
                        cDs.Tables(0).Rows(intergertimes1)(3) = cDs.Tables(0).Rows(intergertimes1)(1) + cDs.Tables(0).Rows(intergertimes1 - 1)(3)
                        cDs.Tables(0).Rows(intergertimes1)(4) = cDs.Tables(0).Rows(intergertimes1)(2) + cDs.Tables(0).Rows(intergertimes1 - 1)(4)
                    End If
                ElseIf Pareto_ChkFlag = 2 Then
                    ' Flag 2 shifts everything one column right: column 2 feeds the running total
                    ' at 4, and column 3 feeds the running percentage at 5.
                    If (intergertimes1 = 0) Then
                        cDs.Tables(0).Rows(intergertimes1)(4) = cDs.Tables(0).Rows(intergertimes1)(2)
                        cDs.Tables(0).Rows(intergertimes1)(5) = cDs.Tables(0).Rows(intergertimes1)(3)
                    Else
                        cDs.Tables(0).Rows(intergertimes1)(4) = cDs.Tables(0).Rows(intergertimes1)(2) + cDs.Tables(0).Rows(intergertimes1 - 1)(4)
                        cDs.Tables(0).Rows(intergertimes1)(5) = cDs.Tables(0).Rows(intergertimes1)(3) + cDs.Tables(0).Rows(intergertimes1 - 1)(5)
                    End If
                ElseIf Pareto_ChkFlag = 3 Then
                    ' Flag 3 shifts two columns right: column 3 feeds the total at 5, and column 4
                    ' feeds the percentage at 6.
                    If (intergertimes1 = 0) Then
                        cDs.Tables(0).Rows(intergertimes1)(5) = cDs.Tables(0).Rows(intergertimes1)(3)
                        cDs.Tables(0).Rows(intergertimes1)(6) = cDs.Tables(0).Rows(intergertimes1)(4)
                    Else
                        cDs.Tables(0).Rows(intergertimes1)(5) = cDs.Tables(0).Rows(intergertimes1)(3) + cDs.Tables(0).Rows(intergertimes1 - 1)(5)
                        cDs.Tables(0).Rows(intergertimes1)(6) = cDs.Tables(0).Rows(intergertimes1)(4) + cDs.Tables(0).Rows(intergertimes1 - 1)(6)
                    End If
                End If
            Next
        Catch ex As Exception
            EndProgressBar()
            System.Windows.Forms.MessageBox.Show(ex.Message, "eCAAT", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            Return String.Empty
        End Try
#End Region

#Region "ABCD Analysis"

        ' These four tables, one per class, receive copies of the source rows. They later become
        ' the only table of ABCD_cDs1 to ABCD_cDs4 and the data behind the first four grids.
        Dim Pareto_Ds1, Pareto_Ds2, Pareto_Ds3, Pareto_Ds4 As New DataTable
        ' An error in this block is reported and ends the run before the class tables are stored,
        ' shown or exported.
        Try
            Dim i As Integer
            ' Columns.Add with only a name creates String columns, so each class table mirrors the
            ' source's column names. Columns 0 and 1 stay String in every layout, so values copied
            ' into them are stored as text.
            For i = 0 To cDs.Tables(0).Columns.Count - 1
                Pareto_Ds1.Columns.Add(cDs.Tables(0).Columns(i).ColumnName)
                Pareto_Ds2.Columns.Add(cDs.Tables(0).Columns(i).ColumnName)
                Pareto_Ds3.Columns.Add(cDs.Tables(0).Columns(i).ColumnName)
                Pareto_Ds4.Columns.Add(cDs.Tables(0).Columns(i).ColumnName)
            Next
            ' The numeric columns are retyped while the tables are still empty, because a
            ' DataColumn refuses a type change once it holds data. Flag 1 makes columns 2 to 4
            ' numeric, with the running total at 3 as Integer to match the source. Flags 2 and 3
            ' make columns 2 to 5 or 2 to 6 Decimal.
            If Pareto_ChkFlag = 1 Then
                Pareto_Ds1.Columns(2).DataType = GetType(Decimal)
                Pareto_Ds1.Columns(3).DataType = GetType(Integer)
                Pareto_Ds1.Columns(4).DataType = GetType(Decimal)
                Pareto_Ds2.Columns(2).DataType = GetType(Decimal)
                Pareto_Ds2.Columns(3).DataType = GetType(Integer)
                Pareto_Ds2.Columns(4).DataType = GetType(Decimal)
                Pareto_Ds3.Columns(2).DataType = GetType(Decimal)
                Pareto_Ds3.Columns(3).DataType = GetType(Integer)
                Pareto_Ds3.Columns(4).DataType = GetType(Decimal)
                Pareto_Ds4.Columns(2).DataType = GetType(Decimal)
                Pareto_Ds4.Columns(3).DataType = GetType(Integer)
                Pareto_Ds4.Columns(4).DataType = GetType(Decimal)
            ElseIf Pareto_ChkFlag = 2 Then
                Pareto_Ds1.Columns(2).DataType = GetType(Decimal)
                Pareto_Ds1.Columns(3).DataType = GetType(Decimal)
                Pareto_Ds1.Columns(4).DataType = GetType(Decimal)
                Pareto_Ds1.Columns(5).DataType = GetType(Decimal)
                Pareto_Ds2.Columns(2).DataType = GetType(Decimal)
                Pareto_Ds2.Columns(3).DataType = GetType(Decimal)
                Pareto_Ds2.Columns(4).DataType = GetType(Decimal)
                Pareto_Ds2.Columns(5).DataType = GetType(Decimal)
                Pareto_Ds3.Columns(2).DataType = GetType(Decimal)
                Pareto_Ds3.Columns(3).DataType = GetType(Decimal)
                Pareto_Ds3.Columns(4).DataType = GetType(Decimal)
                Pareto_Ds3.Columns(5).DataType = GetType(Decimal)
                Pareto_Ds4.Columns(2).DataType = GetType(Decimal)
                Pareto_Ds4.Columns(3).DataType = GetType(Decimal)
                Pareto_Ds4.Columns(4).DataType = GetType(Decimal)
                Pareto_Ds4.Columns(5).DataType = GetType(Decimal)
            ElseIf Pareto_ChkFlag = 3 Then
                Pareto_Ds1.Columns(2).DataType = GetType(Decimal)
                Pareto_Ds1.Columns(3).DataType = GetType(Decimal)
                Pareto_Ds1.Columns(4).DataType = GetType(Decimal)
                Pareto_Ds1.Columns(5).DataType = GetType(Decimal)
                Pareto_Ds1.Columns(6).DataType = GetType(Decimal)
                Pareto_Ds2.Columns(2).DataType = GetType(Decimal)
                Pareto_Ds2.Columns(3).DataType = GetType(Decimal)
                Pareto_Ds2.Columns(4).DataType = GetType(Decimal)
                Pareto_Ds2.Columns(5).DataType = GetType(Decimal)
                Pareto_Ds2.Columns(6).DataType = GetType(Decimal)
                Pareto_Ds3.Columns(2).DataType = GetType(Decimal)
                Pareto_Ds3.Columns(3).DataType = GetType(Decimal)
                Pareto_Ds3.Columns(4).DataType = GetType(Decimal)
                Pareto_Ds3.Columns(5).DataType = GetType(Decimal)
                Pareto_Ds3.Columns(6).DataType = GetType(Decimal)
                Pareto_Ds4.Columns(2).DataType = GetType(Decimal)
                Pareto_Ds4.Columns(3).DataType = GetType(Decimal)
                Pareto_Ds4.Columns(4).DataType = GetType(Decimal)
                Pareto_Ds4.Columns(5).DataType = GetType(Decimal)
                Pareto_Ds4.Columns(6).DataType = GetType(Decimal)
            End If

            ' Cumulative_Sum rebuilds the running percentage row by row as Decimal, independently
            ' of the column filled above.
            Dim Cumulative_Sum As Decimal = 0
            ' Each counter counts the rows so far whose running value reached one threshold. Each
            ' test is nested in the one before, so ArtDs3_Cnt never exceeds ArtDs2_Cnt, and
            ' ArtDs2_Cnt never exceeds ArtDs1_Cnt.
            Dim ArtDs1_Cnt As Integer = 0
            Dim ArtDs2_Cnt As Integer = 0
            Dim ArtDs3_Cnt As Integer = 0
            Dim ArtDs4_Cnt As Integer = 0


            ' With any other Pareto_ChkFlag no branch runs. The class tables then stay empty with
            ' String columns, while cDs keeps its two new, unfilled columns.
            If Pareto_ChkFlag = 1 Then
                Dim dr As DataRow
                For j = 0 To cDs.Tables(0).Rows.Count - 1
                    ' Column 2 is the per-row value that also feeds the running percentage at
                    ' column 4, so Cumulative_Sum matches that column for the same row.
                    Cumulative_Sum += CDec(cDs.Tables(0).Rows(j)(2))
                    ' The thresholds are cumulative: the first part, then the first two parts
                    ' summed, then the first three summed. "70 - 20 - 7 - 3" gives 70, 90 and 97.
                    ' Arytemp(0) is a string compared as a number here, while the later parts go
                    ' through Val.
                    If Cumulative_Sum >= Arytemp(0) Then
                        ArtDs1_Cnt += 1
                        ' This test runs only for rows already at or past the first threshold, so
                        ' a row can count toward the second class only if it also counts toward
                        ' the first.
                        If Cumulative_Sum >= Val(Arytemp(1)) + Val(Arytemp(0)) Then
                            ArtDs2_Cnt += 1
                            If Cumulative_Sum >= Val(Arytemp(2)) + Val(Arytemp(1)) + Val(Arytemp(0)) Then
                                ArtDs3_Cnt += 1
                            End If
                        End If
                    End If

                    ' A row goes to the first class whose counter is still 0 or 1, so the row that
                    ' first reaches a threshold stays in the class that threshold closes. With
                    ' thresholds 70, 90 and 97 and values 40, 25, 10, 8, 7, 4, 3 and 3, the
                    ' running values 40, 65, 75, 83, 90, 94, 97 and 100 go A, A, A, B, B, C, C, D.
                    ' If the first threshold is never reached, every row lands in A.
                    If ArtDs1_Cnt <= 1 Then
                        dr = Pareto_Ds1.NewRow()
                        ' Every column is copied, including the two running columns. Each class
                        ' table therefore shows running figures for the whole data set, not
                        ' restarted per class.
                        dr(0) = cDs.Tables(0).Rows(j)(0)
                        dr(1) = cDs.Tables(0).Rows(j)(1)
                        dr(2) = cDs.Tables(0).Rows(j)(2)
                        dr(3) = cDs.Tables(0).Rows(j)(3)
                        dr(4) = cDs.Tables(0).Rows(j)(4)
                        Pareto_Ds1.Rows.Add(dr)
                    ElseIf ArtDs2_Cnt <= 1 Then
                        dr = Pareto_Ds2.NewRow()
                        dr(0) = cDs.Tables(0).Rows(j)(0)
                        dr(1) = cDs.Tables(0).Rows(j)(1)
                        dr(2) = cDs.Tables(0).Rows(j)(2)
                        dr(3) = cDs.Tables(0).Rows(j)(3)
                        dr(4) = cDs.Tables(0).Rows(j)(4)
                        Pareto_Ds2.Rows.Add(dr)
                    ElseIf ArtDs3_Cnt <= 1 Then
                        dr = Pareto_Ds3.NewRow()
                        dr(0) = cDs.Tables(0).Rows(j)(0)
                        dr(1) = cDs.Tables(0).Rows(j)(1)
                        dr(2) = cDs.Tables(0).Rows(j)(2)
                        dr(3) = cDs.Tables(0).Rows(j)(3)
                        dr(4) = cDs.Tables(0).Rows(j)(4)
                        Pareto_Ds3.Rows.Add(dr)
                    Else
                        dr = Pareto_Ds4.NewRow()
                        dr(0) = cDs.Tables(0).Rows(j)(0)
                        dr(1) = cDs.Tables(0).Rows(j)(1)
                        dr(2) = cDs.Tables(0).Rows(j)(2)
                        dr(3) = cDs.Tables(0).Rows(j)(3)
                        dr(4) = cDs.Tables(0).Rows(j)(4)
                        Pareto_Ds4.Rows.Add(dr)
                    End If
                Next
            ElseIf Pareto_ChkFlag = 2 Then
                Dim dr As DataRow
                For j = 0 To cDs.Tables(0).Rows.Count - 1

                    ' Flag 2 accumulates column 3, the value behind the running percentage at 5,
                    ' and copies six columns per row.
                    Cumulative_Sum += CDec(cDs.Tables(0).Rows(j)(3))
                    If Cumulative_Sum >= Arytemp(0) Then
                        ArtDs1_Cnt += 1

                        If Cumulative_Sum >= Val(Arytemp(1)) + Val(Arytemp(0)) Then
                            ArtDs2_Cnt += 1

                            If Cumulative_Sum >= Val(Arytemp(2)) + Val(Arytemp(1)) + Val(Arytemp(0)) Then
                                ArtDs3_Cnt += 1
                            End If
                        End If
                    End If

                    If ArtDs1_Cnt <= 1 Then
                        dr = Pareto_Ds1.NewRow()
                        dr(0) = cDs.Tables(0).Rows(j)(0)
                        dr(1) = cDs.Tables(0).Rows(j)(1)
                        dr(2) = cDs.Tables(0).Rows(j)(2)
                        dr(3) = cDs.Tables(0).Rows(j)(3)
                        dr(4) = cDs.Tables(0).Rows(j)(4)
                        dr(5) = cDs.Tables(0).Rows(j)(5)
                        Pareto_Ds1.Rows.Add(dr)
                    ElseIf ArtDs2_Cnt <= 1 Then
                        dr = Pareto_Ds2.NewRow()
                        dr(0) = cDs.Tables(0).Rows(j)(0)
                        dr(1) = cDs.Tables(0).Rows(j)(1)
                        dr(2) = cDs.Tables(0).Rows(j)(2)
                        dr(3) = cDs.Tables(0).Rows(j)(3)
                        dr(4) = cDs.Tables(0).Rows(j)(4)
                        dr(5) = cDs.Tables(0).Rows(j)(5)
                        Pareto_Ds2.Rows.Add(dr)
                    ElseIf ArtDs3_Cnt <= 1 Then
                        dr = Pareto_Ds3.NewRow()
                        dr(0) = cDs.Tables(0).Rows(j)(0)
                        dr(1) = cDs.Tables(0).Rows(j)(1)
                        dr(2) = cDs.Tables(0).Rows(j)(2)
                        dr(3) = cDs.Tables(0).Rows(j)(3)
                        dr(4) = cDs.Tables(0).Rows(j)(4)
                        dr(5) = cDs.Tables(0).Rows(j)(5)
                        Pareto_Ds3.Rows.Add(dr)
                    Else
                        dr = Pareto_Ds4.NewRow()
                        dr(0) = cDs.Tables(0).Rows(j)(0)
                        dr(1) = cDs.Tables(0).Rows(j)(1)
                        dr(2) = cDs.Tables(0).Rows(j)(2)
                        dr(3) = cDs.Tables(0).Rows(j)(3)
                        dr(4) = cDs.Tables(0).Rows(j)(4)
                        dr(5) = cDs.Tables(0).Rows(j)(5)
                        Pareto_Ds4.Rows.Add(dr)
                    End If
                Next
            ElseIf Pareto_ChkFlag = 3 Then
                Dim dr As DataRow
                For j = 0 To cDs.Tables(0).Rows.Count - 1
                    ' Flag 3 accumulates column 4, the value behind the running percentage at 6,
                    ' and copies seven columns per row.
                    Cumulative_Sum += CDec(cDs.Tables(0).Rows(j)(4))
                    If Cumulative_Sum >= Arytemp(0) Then
                        ArtDs1_Cnt += 1
                        If Cumulative_Sum >= Val(Arytemp(1)) + Val(Arytemp(0)) Then
                            ArtDs2_Cnt += 1
                            If Cumulative_Sum >= Val(Arytemp(2)) + Val(Arytemp(1)) + Val(Arytemp(0)) Then
                                ArtDs3_Cnt += 1
                            End If
                        End If
                    End If

                    If ArtDs1_Cnt <= 1 Then
                        dr = Pareto_Ds1.NewRow()
                        dr(0) = cDs.Tables(0).Rows(j)(0)
                        dr(1) = cDs.Tables(0).Rows(j)(1)
                        dr(2) = cDs.Tables(0).Rows(j)(2)
                        dr(3) = cDs.Tables(0).Rows(j)(3)
                        dr(4) = cDs.Tables(0).Rows(j)(4)
                        dr(5) = cDs.Tables(0).Rows(j)(5)
                        dr(6) = cDs.Tables(0).Rows(j)(6)
                        Pareto_Ds1.Rows.Add(dr)
                    ElseIf ArtDs2_Cnt <= 1 Then
                        dr = Pareto_Ds2.NewRow()
                        dr(0) = cDs.Tables(0).Rows(j)(0)
                        dr(1) = cDs.Tables(0).Rows(j)(1)
                        dr(2) = cDs.Tables(0).Rows(j)(2)
                        dr(3) = cDs.Tables(0).Rows(j)(3)
                        dr(4) = cDs.Tables(0).Rows(j)(4)
                        dr(5) = cDs.Tables(0).Rows(j)(5)
                        dr(6) = cDs.Tables(0).Rows(j)(6)
                        Pareto_Ds2.Rows.Add(dr)
                    ElseIf ArtDs3_Cnt <= 1 Then
                        dr = Pareto_Ds3.NewRow()
                        dr(0) = cDs.Tables(0).Rows(j)(0)
                        dr(1) = cDs.Tables(0).Rows(j)(1)
                        dr(2) = cDs.Tables(0).Rows(j)(2)
                        dr(3) = cDs.Tables(0).Rows(j)(3)
                        dr(4) = cDs.Tables(0).Rows(j)(4)
                        dr(5) = cDs.Tables(0).Rows(j)(5)
                        dr(6) = cDs.Tables(0).Rows(j)(6)
                        Pareto_Ds3.Rows.Add(dr)
                    Else
                        dr = Pareto_Ds4.NewRow()
                        dr(0) = cDs.Tables(0).Rows(j)(0)
                        dr(1) = cDs.Tables(0).Rows(j)(1)
                        dr(2) = cDs.Tables(0).Rows(j)(2)
                        dr(3) = cDs.Tables(0).Rows(j)(3)
                        dr(4) = cDs.Tables(0).Rows(j)(4)
                        dr(5) = cDs.Tables(0).Rows(j)(5)
                        dr(6) = cDs.Tables(0).Rows(j)(6)
                        Pareto_Ds4.Rows.Add(dr)
                    End If
                Next
            End If
        Catch ex As Exception
            EndProgressBar()
            System.Windows.Forms.MessageBox.Show(ex.Message, "eCAAT", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            Return String.Empty
        End Try
        ' This line is reached only after a complete classification, because each error exit above
        ' closes the bar itself.
        EndProgressBar()

#End Region

        Try

            ' New DataSets replace any left by an earlier run. A DataTable belongs to one DataSet
            ' at a time, and these are the same table objects bound to the grids below, so the
            ' form and ABCD_cDs1 to ABCD_cDs4 share one set of rows. An exception here is
            ' discarded and the run continues to display.
            ABCD_cDs1 = New DataSet
            ABCD_cDs2 = New DataSet
            ABCD_cDs3 = New DataSet
            ABCD_cDs4 = New DataSet
            ABCD_cDs1.Tables.Add(Pareto_Ds1)
            ABCD_cDs2.Tables.Add(Pareto_Ds2)
            ABCD_cDs3.Tables.Add(Pareto_Ds3)
            ABCD_cDs4.Tables.Add(Pareto_Ds4)

        Catch ex As Exception
        End Try


        ' Empty_Gridview_on_page_Load runs only when Svr_sCAAT_Active and
        ' Svr_sCAAT_Work_In_Background are both True.
        If Svr_sCAAT_Active = True Then
            If Svr_sCAAT_Work_In_Background = True Then
                Empty_Gridview_on_page_Load()
            End If
        End If
        ' In background mode no window or workbook is produced. The run copies GFName into
        ' temp_GFunName, calls AddTo_TemplateLog(1) and returns before the form is created.
        If Svr_sCAAT_Work_In_Background = True Then '<===== THIS CODE EXECUTE WHEN sCAAT_App RUNNING IN BACKGROUND
            temp_GFunName = GFName
            AddTo_TemplateLog(1)
            Return String.Empty
        End If

        ' When TrendLineStatus is True nothing is displayed or exported, and control falls through
        ' to the final Return.
        If TrendLineStatus = False Then

            ' Using disposes the form on every exit from this block, including the Return in the
            ' Excel branch and exceptions that reach the outer Catch.
            Using ffrm As New Frm_PatternAnalysisResult

                ' Math.Round to two digits rounds halves to even, so 8641.9746 shows as 8641.97
                ' and 2.125 becomes 2.12.
                Dim LumpVal_Rount As Double = Math.Round(LumpVal, 2)
                ' The caption embeds the raw first part of gReIncrVal, for example "ABCD Analysis
                ' - 70% Value : 8641.97".
                ffrm.Lbl_Parato1.Text = "ABCD Analysis - " & Arytemp(0) & "% Value : " & LumpVal_Rount
                ' The form receives the layout flag, gRePeriodType and the first two raw threshold
                ' parts before it is shown or exported.
                ffrm.ChkFlag = Pareto_ChkFlag
                ffrm.DisplayType = gRePeriodType
                ffrm.Rule1 = Arytemp(0)
                ffrm.Rule2 = Arytemp(1)
                ffrm.DataGridView1.DataSource = Nothing
                ffrm.DataGridView2.DataSource = Nothing
                ffrm.DataGridView3.DataSource = Nothing
                ffrm.DataGridView4.DataSource = Nothing
                ffrm.DataGridView5.DataSource = Nothing
                ' Each grid binds to a table's DefaultView, so the form reads the class tables
                ' themselves. Grid 5 shows the whole source table with its running columns.
                ffrm.DataGridView1.DataSource = Pareto_Ds1.DefaultView
                ffrm.DataGridView2.DataSource = Pareto_Ds2.DefaultView
                ffrm.DataGridView3.DataSource = Pareto_Ds3.DefaultView
                ffrm.DataGridView4.DataSource = Pareto_Ds4.DefaultView
                ffrm.DataGridView5.DataSource = cDs.Tables(0).DefaultView
                ' The tab captions use the raw gReIncrVal parts in order, for example ABCD-70,
                ' ABCD-20, ABCD-7 and ABCD-3. The fifth tab holds all rows.
                ffrm.TabControl1.TabPages(0).Text = "ABCD-" & Arytemp(0)
                ffrm.TabControl1.TabPages(1).Text = "ABCD-" & Arytemp(1)
                ffrm.TabControl1.TabPages(2).Text = "ABCD-" & Arytemp(2)
                ffrm.TabControl1.TabPages(3).Text = "ABCD-" & Arytemp(3)
                ffrm.TabControl1.TabPages(4).Text = "All"

                ' Result_Form chooses the output. Any value other than ResultForm or ExcelSheet
                ' (case ignored) shows nothing and just disposes the form.
                If Result_Form = "ResultForm" Then
                    ' ShowDialog blocks until the user closes the window. The run then ends at the
                    ' final Return.
                    ffrm.ShowDialog()
                ElseIf Result_Form = "ExcelSheet" Then

                    ' The active workbook's name is captured before export and copying. Copy later
                    ' makes a new workbook active, and this name is the way back to the source
                    ' workbook for the deletions.
                    Dim ExlWbName As String = Globals.ThisAddIn.Application.ActiveWorkbook.Name
                    ' Both lists are emptied before export and read afterwards to decide which
                    ' sheets to copy and which to delete, so names from an earlier run do not
                    ' carry over.
                    AryClassifyFld.Clear()
                    AryClassifyDel.Clear()
                    ' Prompts and redraws are off for the whole export, so Excel skips the
                    ' confirmations that a sheet Delete or a SaveAs over an existing file would
                    ' show. Both settings are restored after the inner Try and in the outer Catch.
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ScreenUpdating = False
                    ' GroupByValidation runs only when GroupByStatus is "True" in any case and
                    ' gReGroupBy compares unequal to Nothing. The empty Then branch does nothing
                    ' for the other case.
                    If GroupByStatus = "True" Then
                        If gReGroupBy = Nothing Then
                        Else
                            ffrm.GroupByValidation()
                        End If
                    End If
                    If GroupByStatus = "True" Then
                        If gReGroupBy = Nothing Then
                        Else
                            ffrm.GroupByValidation()
                        End If
                    End If
                    ' ExportToExcel is called on a form that is never shown on this path. The
                    ' sheet names used below are read from AryClassifyFld and AryClassifyDel after
                    ' this call returns.
                    ffrm.ExportToExcel()

                    Try

                        ' Only a WB_Status of New copies sheets out, saves them and deletes
                        ' sheets. Any other status skips all three steps.
                        If WB_Status = "New" Then

                            ' The target is WB_Location plus a backslash, and WB_Name plus .xlsx.
                            ' A folder F and a name R give F\R.xlsx.
                            Dim filePath As String = WB_Location & "\"
                            Dim xlWbName As String = WB_Name & ".xlsx"
                            Dim QrCnt As Integer = 0

                            ' The case is chosen by how many sheet names AryClassifyFld holds.
                            ' Each case builds a name array of exactly that length, so one to
                            ' fifteen sheets can be copied.
                            QrCnt = AryClassifyFld.Count
                            Select Case QrCnt
                                Case 1
                                    ' The named sheets are selected as a group with the first one
                                    ' active and then copied. Sheets(array).Copy with no Before or
                                    ' After argument creates a new workbook holding the copies and
                                    ' makes it active.
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Select()
                                    Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Copy()
                                Case 2
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Select()
                                    Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Copy()
                                Case 3
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2)}).Select()
                                    Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2)}).Copy()
                                Case 4
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3)}).Select()
                                    Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3)}).Copy()
                                Case 5
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4)}).Select()
                                    Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4)}).Copy()
                                Case 6
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5)}).Select()
                                    Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5)}).Copy()
                                Case 7
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6)}).Select()
                                    Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6)}).Copy()
                                Case 8
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7)}).Select()
                                    Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7)}).Copy()
                                Case 9
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8)}).Select()
                                    Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8)}).Copy()
                                Case 10
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9)}).Select()
                                    Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9)}).Copy()
                                Case 11
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10)}).Select()
                                    Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10)}).Copy()
                                Case 12
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11)}).Select()
                                    Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11)}).Copy()
                                Case 13
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11), AryClassifyFld(12)}).Select()
                                    Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11), AryClassifyFld(12)}).Copy()
                                Case 14
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11), AryClassifyFld(12), AryClassifyFld(13)}).Select()
                                    Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11), AryClassifyFld(12), AryClassifyFld(13)}).Copy()
                                Case 15
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11), AryClassifyFld(12), AryClassifyFld(13), AryClassifyFld(14)}).Select()
                                    Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11), AryClassifyFld(12), AryClassifyFld(13), AryClassifyFld(14)}).Copy()
                                ' Zero names, or more than fifteen, leave the Try at once. Nothing
                                ' is then saved or deleted, but alerts and screen updating are
                                ' still restored below.
                                Case Else
                                    Exit Try
                            End Select

                            ' ChDir changes the process's current directory to the target folder.
                            ' SaveAs still receives the full path.
                            ChDir(filePath)
                            ' SaveAs acts on the workbook that Copy made active and saves it in
                            ' the .xlsx format with no backup and an unchanged access mode. After
                            ' the save, the workbook's name is xlWbName.
                            CType(Globals.ThisAddIn.Application.ActiveWorkbook, Excel._Workbook).SaveAs(filePath & xlWbName, Excel.XlFileFormat.xlOpenXMLWorkbook, , , , False, Excel.XlSaveAsAccessMode.xlNoChange)

                            ' The source workbook is reactivated by its captured name, because
                            ' Application.Sheets refers to the active workbook and the deletions
                            ' must act on the source, not the new copy.
                            Globals.ThisAddIn.Application.Workbooks(ExlWbName).Activate()
                            For delExCnt As Integer = 0 To AryClassifyDel.Count - 1
                                Dim SheetName As String = Nothing
                                SheetName = AryClassifyDel(delExCnt).ToString
                                ' DisplayAlerts is switched off again before each Delete, so Excel
                                ' does not ask for confirmation. A name in AryClassifyDel that
                                ' matches no sheet throws into the inner Catch, and the names
                                ' after it are not deleted.
                                Globals.ThisAddIn.Application.DisplayAlerts = False
                                Globals.ThisAddIn.Application.Sheets(SheetName).Delete()
                            Next
                            ' The saved copy is activated last, so it ends the run as the active
                            ' workbook.
                            Globals.ThisAddIn.Application.Workbooks(xlWbName).Activate()


                        End If
                    Catch ex As Exception
                    ' Errors from selecting, copying, saving or deleting are shown, but execution
                    ' still reaches the cleanup lines below.
                    System.Windows.Forms.MessageBox.Show(ex.Message, "eCAAT", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                    End Try

                    ' These lines run whether or not the export succeeded. They close the bar and
                    ' turn back on the alerts and redraw that were switched off before export.
                    EndProgressBar()
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    Return String.Empty

                End If

            End Using
        End If


        Catch ex As Exception
            ' The outer handler turns both Excel flags back on every time, even when the failure
            ' came before they were changed, for example a short gReIncrVal or a duplicate column
            ' name.
            EndPrb()
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
            System.Windows.Forms.MessageBox.Show(ex.Message, "eCAAT", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            Return String.Empty
        End Try
        ' Control reaches this line after the modal window closes, when TrendLineStatus is True,
        ' or when Result_Form matches neither option.
        Return String.Empty
    End Function
#End Region

End Class

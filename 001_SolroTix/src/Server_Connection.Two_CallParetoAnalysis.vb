' Runs a Pareto analysis with two cut-offs on the first table of the shared data set cDs. It adds
' running-total and running-percentage columns to that table, then splits its rows into two new
' tables at the row where the running share first reaches the first cut-off. Every input comes
' from shared fields of the class, such as cDs, gReIncrVal, Pareto_ChkFlag, gReGroupBy and
' gRePeriodType. Column positions throughout depend on the Pareto_ChkFlag mode and on whether a
' group-by field is set. After the split, the method logs a template run, stops after storing the
' tables in P_cDs1 and P_cDs2, or shows or exports them through Frm_ParatoAnalysisResult according
' to Result_Form. Option Compare Text makes every string test here, such as those on eCTemp,
' gRePeriodType and Result_Form, case-insensitive.
Option Compare Text

Imports System.Data.OleDb
Imports System.Management
Imports System.Security.Cryptography
Imports System.Math
Imports Microsoft.VisualBasic.FileIO
Imports Microsoft.Office.Tools.Excel
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Excel = Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Core
Imports System.Net.Mail
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.html
Imports System.Text.Encoding
Imports System.DateTime
Imports System.Decimal
Imports Microsoft.Win32.TaskScheduler

Partial Public Class Server_Connection

    ''' <summary>
    ''' Takes no arguments and returns nothing, so the shared fields it reads must be set before the
    ''' call. Its results are left in cDs, P_cDs1, P_cDs2 or the result form. Errors at most steps
    ''' are shown in a message box rather than thrown, and every exit path ends the progress bar
    ''' before leaving.
    ''' </summary>
    Public Shared Sub Two_CallParetoAnalysis()

        Try
            Dim IncrVal() As String
            Dim va As Double
            ' FrmResultsEarlyBinding is called first, and cDs.Tables(0) is read only after it
            ' returns True. On False the shared WINCER_Err_Msg text is shown instead, and an empty
            ' first table gives a notice, so neither case reaches the column changes below.
            If FrmResultsEarlyBinding() = True Then
                If cDs.Tables(0).Rows.Count = 0 Then
                    EndProgressBar()
                    MessageBox.Show("No Records Found", "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            Else
                MessageBox.Show(WINCER_Err_Msg, "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                EndProgressBar()
                Exit Sub
            End If
            ' The progress bar for the load is stopped here and a new one is started for the
            ' cumulative and split passes.
            EndProgressBar()

            StartPrB()
            ' gReIncrVal must hold two numbers joined by "-", the first and second cut-off.
            ' Without a "-", IncrVal(1) is out of range and the outer Catch ends the method with
            ' a message.
            IncrVal = gReIncrVal.Split(New Char() {"-"c})
            ' Trimming lets input such as "80 - 95" work. The pieces stay strings and are
            ' converted to numbers wherever they are used.
            IncrVal(0) = IncrVal(0).Trim()
            IncrVal(1) = IncrVal(1).Trim()

            ' va is the first cut-off expressed in the units of the total: mode 1 scales
            ' Pareto_FldCount, and modes 2 and 3 scale Pareto_FldSum. For example, Pareto_FldSum =
            ' 2000 and a first cut-off of "80" give va = 2000 * 80 / 100 = 1600. With any other
            ' flag value va stays 0 and is still shown on the form label.
            If Pareto_ChkFlag = 1 Then
                va = Pareto_FldCount * IncrVal(0) / 100
            ElseIf Pareto_ChkFlag = 2 Then
                va = Pareto_FldSum * IncrVal(0) / 100
            ElseIf Pareto_ChkFlag = 3 Then
                va = Pareto_FldSum * IncrVal(0) / 100
            End If

            ' Both new columns are appended after the existing ones, so they take the old column
            ' count and the next index as positions. The index arithmetic in the loop below
            ' depends on that placement.
            cDs.Tables(0).Columns.Add("CumulativeTotal", If(Pareto_ChkFlag = 1, GetType(Integer), GetType(Decimal)))
            cDs.Tables(0).Columns.Add("CumulativePercentage", GetType(Decimal))

            ' Any error ends this pass with a warning. Rows after the failing one keep DBNull in the new
            ' columns, and the split below still runs.
            Try
                ' Each row's two new cells hold its own value plus the previous row's cumulative
                ' cell, so the totals follow the row order already in cDs. For a value column of
                ' 50, 30, 20 the running total becomes 50, 80, 100.
                For I As Integer = 0 To cDs.Tables(0).Rows.Count - 1
                    ' Ungrouped mode 1 has three source columns: column 1 accumulates into the new
                    ' column 3 and column 2 into the new column 4.
                    If Pareto_ChkFlag = 1 Then
                        ' Comparing a String to Nothing with = is true for both Nothing and an
                        ' empty string, so an empty group-by setting counts as no grouping here
                        ' and in every later test of gReGroupBy.
                        If gReGroupBy = Nothing Then
                            If I = 0 Then
                                cDs.Tables(0).Rows(I).Item(3) = cDs.Tables(0).Rows(I).Item(1)
                                cDs.Tables(0).Rows(I).Item(4) = cDs.Tables(0).Rows(I).Item(2)
                            Else
                                cDs.Tables(0).Rows(I).Item(3) = cDs.Tables(0).Rows(I).Item(1) + cDs.Tables(0).Rows(I - 1).Item(3)
                                cDs.Tables(0).Rows(I).Item(4) = cDs.Tables(0).Rows(I).Item(2) + cDs.Tables(0).Rows(I - 1).Item(4)
                            End If
                        Else
                            ' A group-by field adds one leading column, which moves every source
                            ' and target index one place to the right.
                            If I = 0 Then
                                cDs.Tables(0).Rows(I).Item(4) = cDs.Tables(0).Rows(I).Item(2)
                                cDs.Tables(0).Rows(I).Item(5) = cDs.Tables(0).Rows(I).Item(3)
                            Else
                                cDs.Tables(0).Rows(I).Item(4) = cDs.Tables(0).Rows(I).Item(2) + cDs.Tables(0).Rows(I - 1).Item(4)
                                cDs.Tables(0).Rows(I).Item(5) = cDs.Tables(0).Rows(I).Item(3) + cDs.Tables(0).Rows(I - 1).Item(5)
                            End If

                        End If
                    ElseIf Pareto_ChkFlag = 2 Then
                        ' Mode 2 has one more leading column than mode 1: columns 2 and 3 feed the
                        ' new columns 4 and 5, or 3 and 4 feed 5 and 6 when grouped.
                        If gReGroupBy = Nothing Then
                            If I = 0 Then
                                cDs.Tables(0).Rows(I).Item(4) = cDs.Tables(0).Rows(I).Item(2)
                                cDs.Tables(0).Rows(I).Item(5) = cDs.Tables(0).Rows(I).Item(3)
                            Else
                                cDs.Tables(0).Rows(I).Item(4) = cDs.Tables(0).Rows(I).Item(2) + cDs.Tables(0).Rows(I - 1).Item(4)
                                cDs.Tables(0).Rows(I).Item(5) = cDs.Tables(0).Rows(I).Item(3) + cDs.Tables(0).Rows(I - 1).Item(5)
                            End If
                        Else
                            If I = 0 Then
                                cDs.Tables(0).Rows(I).Item(5) = cDs.Tables(0).Rows(I).Item(3)
                                cDs.Tables(0).Rows(I).Item(6) = cDs.Tables(0).Rows(I).Item(4)
                            Else
                                cDs.Tables(0).Rows(I).Item(5) = cDs.Tables(0).Rows(I).Item(3) + cDs.Tables(0).Rows(I - 1).Item(5)
                                cDs.Tables(0).Rows(I).Item(6) = cDs.Tables(0).Rows(I).Item(4) + cDs.Tables(0).Rows(I - 1).Item(6)
                            End If
                        End If
                    ElseIf Pareto_ChkFlag = 3 Then
                        ' Mode 3 reads columns 3 and 4 into the new columns 5 and 6, or 4 and 5
                        ' into 6 and 7 when grouped. In every mode the two source columns are the
                        ' last two that existed before the new ones were added.
                        If gReGroupBy = Nothing Then
                            If I = 0 Then
                                cDs.Tables(0).Rows(I).Item(5) = cDs.Tables(0).Rows(I).Item(3)
                                cDs.Tables(0).Rows(I).Item(6) = cDs.Tables(0).Rows(I).Item(4)
                            Else
                                cDs.Tables(0).Rows(I).Item(5) = cDs.Tables(0).Rows(I).Item(3) + cDs.Tables(0).Rows(I - 1).Item(5)
                                cDs.Tables(0).Rows(I).Item(6) = cDs.Tables(0).Rows(I).Item(4) + cDs.Tables(0).Rows(I - 1).Item(6)
                            End If
                        Else
                            If I = 0 Then
                                cDs.Tables(0).Rows(I).Item(6) = cDs.Tables(0).Rows(I).Item(4)
                                cDs.Tables(0).Rows(I).Item(7) = cDs.Tables(0).Rows(I).Item(5)
                            Else
                                cDs.Tables(0).Rows(I).Item(6) = cDs.Tables(0).Rows(I).Item(4) + cDs.Tables(0).Rows(I - 1).Item(6)
                                cDs.Tables(0).Rows(I).Item(7) = cDs.Tables(0).Rows(I).Item(5) + cDs.Tables(0).Rows(I - 1).Item(7)
                            End If
                        End If
                    End If
                Next
            Catch ex As Exception
                MessageBox.Show(ex.Message, "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End Try

            ' dTb1 receives the rows up to and including the one where the running share reaches
            ' the first cut-off, and dTb2 receives the rest. Both copy the full column list of
            ' cDs.Tables(0), including the two new columns.
            Dim dTb1 As New System.Data.DataTable()
            Dim dTb2 As New System.Data.DataTable()
            Try
                Dim row As DataRow
                ' Columns added by name alone start as String, so any column not re-typed below
                ' stores its copied values as text.
                For I As Integer = 0 To cDs.Tables.Item(0).Columns.Count - 1
                    dTb1.Columns.Add(cDs.Tables(0).Columns(I).ColumnName)
                    dTb2.Columns.Add(cDs.Tables(0).Columns(I).ColumnName)
                Next

                ' Types are set while both tables are still empty, because a DataColumn's DataType
                ' cannot change once it holds data. The typed positions match each mode's value
                ' and cumulative columns: for ungrouped mode 1 these are columns 2, 3 and 4, with
                ' column 3 Integer like CumulativeTotal.
                If Pareto_ChkFlag = 1 Then
                    If gReGroupBy = Nothing Then
                        dTb1.Columns(2).DataType = GetType(Decimal)
                        dTb1.Columns(3).DataType = GetType(Integer)
                        dTb1.Columns(4).DataType = GetType(Decimal)

                        dTb2.Columns(2).DataType = GetType(Decimal)
                        dTb2.Columns(3).DataType = GetType(Integer)
                        dTb2.Columns(4).DataType = GetType(Decimal)
                    Else
                        dTb1.Columns(3).DataType = GetType(Decimal)
                        dTb1.Columns(4).DataType = GetType(Integer)
                        dTb1.Columns(5).DataType = GetType(Decimal)

                        dTb2.Columns(3).DataType = GetType(Decimal)
                        dTb2.Columns(4).DataType = GetType(Integer)
                        dTb2.Columns(5).DataType = GetType(Decimal)
                    End If

                ElseIf Pareto_ChkFlag = 2 Then
                    If gReGroupBy = Nothing Then
                        ' Ungrouped mode 2 types every column as Decimal, column 0 included. Each
                        ' value copied into it must therefore convert to a decimal, or the copy
                        ' fails and the handler of this block ends the method.
                        dTb1.Columns(0).DataType = GetType(Decimal)
                        dTb1.Columns(1).DataType = GetType(Decimal)
                        dTb1.Columns(2).DataType = GetType(Decimal)
                        dTb1.Columns(3).DataType = GetType(Decimal)
                        dTb1.Columns(4).DataType = GetType(Decimal)
                        dTb1.Columns(5).DataType = GetType(Decimal)

                        dTb2.Columns(0).DataType = GetType(Decimal)
                        dTb2.Columns(1).DataType = GetType(Decimal)
                        dTb2.Columns(2).DataType = GetType(Decimal)
                        dTb2.Columns(3).DataType = GetType(Decimal)
                        dTb2.Columns(4).DataType = GetType(Decimal)
                        dTb2.Columns(5).DataType = GetType(Decimal)
                    Else
                        ' Grouped mode 2 leaves columns 0 and 1 as text and types columns 2 to 6
                        ' as Decimal.
                        dTb1.Columns(2).DataType = GetType(Decimal)
                        dTb1.Columns(3).DataType = GetType(Decimal)
                        dTb1.Columns(4).DataType = GetType(Decimal)
                        dTb1.Columns(5).DataType = GetType(Decimal)
                        dTb1.Columns(6).DataType = GetType(Decimal)

                        dTb2.Columns(2).DataType = GetType(Decimal)
                        dTb2.Columns(3).DataType = GetType(Decimal)
                        dTb2.Columns(4).DataType = GetType(Decimal)
                        dTb2.Columns(5).DataType = GetType(Decimal)
                        dTb2.Columns(6).DataType = GetType(Decimal)
                    End If

                ElseIf Pareto_ChkFlag = 3 Then
                    If gReGroupBy = Nothing Then
                        dTb1.Columns(2).DataType = GetType(Decimal)
                        dTb1.Columns(3).DataType = GetType(Decimal)
                        dTb1.Columns(4).DataType = GetType(Decimal)
                        dTb1.Columns(5).DataType = GetType(Decimal)
                        dTb1.Columns(6).DataType = GetType(Decimal)

                        dTb2.Columns(2).DataType = GetType(Decimal)
                        dTb2.Columns(3).DataType = GetType(Decimal)
                        dTb2.Columns(4).DataType = GetType(Decimal)
                        dTb2.Columns(5).DataType = GetType(Decimal)
                        dTb2.Columns(6).DataType = GetType(Decimal)
                    Else
                        ' Grouped mode 3 also depends on gRePeriodType, compared without regard to
                        ' case. "Details" types column 3 as Integer and leaves column 2 as text,
                        ' and "Summary" also types column 2 as Integer. Any other value leaves
                        ' every column of both tables as String.
                        If gRePeriodType = "Details" Then
                            dTb1.Columns(3).DataType = GetType(Integer)
                            dTb1.Columns(4).DataType = GetType(Decimal)
                            dTb1.Columns(5).DataType = GetType(Decimal)
                            dTb1.Columns(6).DataType = GetType(Decimal)
                            dTb1.Columns(7).DataType = GetType(Decimal)

                            dTb2.Columns(3).DataType = GetType(Integer)
                            dTb2.Columns(4).DataType = GetType(Decimal)
                            dTb2.Columns(5).DataType = GetType(Decimal)
                            dTb2.Columns(6).DataType = GetType(Decimal)
                            dTb2.Columns(7).DataType = GetType(Decimal)

                        ElseIf gRePeriodType = "Summary" Then
                            dTb1.Columns(2).DataType = GetType(Integer)
                            dTb1.Columns(3).DataType = GetType(Decimal)
                            dTb1.Columns(4).DataType = GetType(Decimal)
                            dTb1.Columns(5).DataType = GetType(Decimal)
                            dTb1.Columns(6).DataType = GetType(Decimal)
                            dTb1.Columns(7).DataType = GetType(Decimal)

                            dTb2.Columns(2).DataType = GetType(Integer)
                            dTb2.Columns(3).DataType = GetType(Decimal)
                            dTb2.Columns(4).DataType = GetType(Decimal)
                            dTb2.Columns(5).DataType = GetType(Decimal)
                            dTb2.Columns(6).DataType = GetType(Decimal)
                            dTb2.Columns(7).DataType = GetType(Decimal)
                        End If

                    End If
                End If
                ' sumval rebuilds the running share from the source column rather than reading the
                ' cumulative column, so the split does not depend on the cumulative pass having
                ' completed. Count records how many rows have been reached at or past the cut-off.
                Dim sumval As Decimal = 0
                Dim Count As Integer = 0
                ' A row goes to dTb1 while Count is 0 or 1, so the first row whose running share
                ' meets the cut-off still lands in dTb1 and every later row goes to dTb2. With
                ' shares 50, 30, 20 and a cut-off of 80, row 0 gives 50 and Count 0 (dTb1), row 1
                ' gives 80 and Count 1 (dTb1), and row 2 gives 100 and Count 2 (dTb2). Only the
                ' first cut-off takes part in the split.
                If Pareto_ChkFlag = 1 Then

                    For I As Integer = 0 To cDs.Tables(0).Rows.Count - 1
                        If gReGroupBy = Nothing Then
                            ' Ungrouped mode 1 sums column 2, the column that was accumulated into
                            ' CumulativePercentage at column 4. A DBNull there makes CDec fail,
                            ' and the handler below then ends the method.
                            sumval = sumval + CDec(cDs.Tables(0).Rows(I).Item(2))

                            ' The comparison uses the raw first cut-off number with no scaling, so
                            ' a cut-off of 80 is met once the summed values reach 80.
                            If CDbl(sumval) >= CDbl(IncrVal(0)) Then
                                Count = Count + 1
                            End If
                            ' Columns 0 to 4 make up the whole ungrouped mode 1 layout, so each
                            ' copy carries every column.
                            If Count <= 1 Then
                                row = dTb1.NewRow
                                row.Item(0) = cDs.Tables(0).Rows(I).Item(0)
                                row.Item(1) = cDs.Tables(0).Rows(I).Item(1)
                                row.Item(2) = cDs.Tables(0).Rows(I).Item(2)
                                row.Item(3) = cDs.Tables(0).Rows(I).Item(3)
                                row.Item(4) = cDs.Tables(0).Rows(I).Item(4)
                                dTb1.Rows.Add(row)
                            Else
                                row = dTb2.NewRow
                                row.Item(0) = cDs.Tables(0).Rows(I).Item(0)
                                row.Item(1) = cDs.Tables(0).Rows(I).Item(1)
                                row.Item(2) = cDs.Tables(0).Rows(I).Item(2)
                                row.Item(3) = cDs.Tables(0).Rows(I).Item(3)
                                row.Item(4) = cDs.Tables(0).Rows(I).Item(4)

                                dTb2.Rows.Add(row)
                            End If
                        Else
                            ' Grouped mode 1 sums column 3, which fed CumulativePercentage at
                            ' column 5, and copies six columns.
                            sumval = sumval + CDec(cDs.Tables(0).Rows(I).Item(3))
                            If CDbl(sumval) >= CDbl(IncrVal(0)) Then
                                Count = Count + 1
                            End If
                            If Count <= 1 Then
                                row = dTb1.NewRow
                                row.Item(0) = cDs.Tables(0).Rows(I).Item(0)
                                row.Item(1) = cDs.Tables(0).Rows(I).Item(1)
                                row.Item(2) = cDs.Tables(0).Rows(I).Item(2)
                                row.Item(3) = cDs.Tables(0).Rows(I).Item(3)
                                row.Item(4) = cDs.Tables(0).Rows(I).Item(4)
                                row.Item(5) = cDs.Tables(0).Rows(I).Item(5)
                                dTb1.Rows.Add(row)
                            Else
                                row = dTb2.NewRow
                                row.Item(0) = cDs.Tables(0).Rows(I).Item(0)
                                row.Item(1) = cDs.Tables(0).Rows(I).Item(1)
                                row.Item(2) = cDs.Tables(0).Rows(I).Item(2)
                                row.Item(3) = cDs.Tables(0).Rows(I).Item(3)
                                row.Item(4) = cDs.Tables(0).Rows(I).Item(4)
                                row.Item(5) = cDs.Tables(0).Rows(I).Item(5)
                                dTb2.Rows.Add(row)
                            End If
                        End If
                    Next
                ElseIf Pareto_ChkFlag = 2 Then
                    For I As Integer = 0 To cDs.Tables(0).Rows.Count - 1
                        If gReGroupBy = Nothing Then
                            ' Ungrouped mode 2 sums column 3, which fed CumulativePercentage at
                            ' column 5, and copies columns 0 to 5.
                            sumval = sumval + CDec(cDs.Tables(0).Rows(I).Item(3))

                            If CDbl(sumval) >= CDbl(IncrVal(0)) Then
                                Count = Count + 1
                            End If
                            If Count <= 1 Then
                                row = dTb1.NewRow
                                row.Item(0) = cDs.Tables(0).Rows(I).Item(0)
                                row.Item(1) = cDs.Tables(0).Rows(I).Item(1)
                                row.Item(2) = cDs.Tables(0).Rows(I).Item(2)
                                row.Item(3) = cDs.Tables(0).Rows(I).Item(3)
                                row.Item(4) = cDs.Tables(0).Rows(I).Item(4)
                                row.Item(5) = cDs.Tables(0).Rows(I).Item(5)
                                dTb1.Rows.Add(row)
                            Else
                                row = dTb2.NewRow
                                row.Item(0) = cDs.Tables(0).Rows(I).Item(0)
                                row.Item(1) = cDs.Tables(0).Rows(I).Item(1)
                                row.Item(2) = cDs.Tables(0).Rows(I).Item(2)
                                row.Item(3) = cDs.Tables(0).Rows(I).Item(3)
                                row.Item(4) = cDs.Tables(0).Rows(I).Item(4)
                                row.Item(5) = cDs.Tables(0).Rows(I).Item(5)
                                dTb2.Rows.Add(row)
                            End If
                        Else
                            ' Grouped mode 2 sums column 4, which fed column 6, and copies seven
                            ' columns.
                            sumval = sumval + CDec(cDs.Tables(0).Rows(I).Item(4))

                            If CDbl(sumval) >= CDbl(IncrVal(0)) Then
                                Count = Count + 1
                            End If
                            If Count <= 1 Then
                                row = dTb1.NewRow
                                row.Item(0) = cDs.Tables(0).Rows(I).Item(0)
                                row.Item(1) = cDs.Tables(0).Rows(I).Item(1)
                                row.Item(2) = cDs.Tables(0).Rows(I).Item(2)
                                row.Item(3) = cDs.Tables(0).Rows(I).Item(3)
                                row.Item(4) = cDs.Tables(0).Rows(I).Item(4)
                                row.Item(5) = cDs.Tables(0).Rows(I).Item(5)
                                row.Item(6) = cDs.Tables(0).Rows(I).Item(6)
                                dTb1.Rows.Add(row)
                            Else
                                row = dTb2.NewRow
                                row.Item(0) = cDs.Tables(0).Rows(I).Item(0)
                                row.Item(1) = cDs.Tables(0).Rows(I).Item(1)
                                row.Item(2) = cDs.Tables(0).Rows(I).Item(2)
                                row.Item(3) = cDs.Tables(0).Rows(I).Item(3)
                                row.Item(4) = cDs.Tables(0).Rows(I).Item(4)
                                row.Item(5) = cDs.Tables(0).Rows(I).Item(5)
                                row.Item(6) = cDs.Tables(0).Rows(I).Item(6)
                                dTb2.Rows.Add(row)
                            End If
                        End If
                    Next
                ElseIf Pareto_ChkFlag = 3 Then
                    For I As Integer = 0 To cDs.Tables(0).Rows.Count - 1
                        If gReGroupBy = Nothing Then
                            ' Ungrouped mode 3 sums column 4, the source of CumulativePercentage
                            ' at column 6. Its seven-column layout matches grouped mode 2.
                            sumval = sumval + CDec(cDs.Tables(0).Rows(I).Item(4))

                            If CDbl(sumval) >= CDbl(IncrVal(0)) Then
                                Count = Count + 1
                            End If
                            If Count <= 1 Then
                                row = dTb1.NewRow
                                row.Item(0) = cDs.Tables(0).Rows(I).Item(0)
                                row.Item(1) = cDs.Tables(0).Rows(I).Item(1)
                                row.Item(2) = cDs.Tables(0).Rows(I).Item(2)
                                row.Item(3) = cDs.Tables(0).Rows(I).Item(3)
                                row.Item(4) = cDs.Tables(0).Rows(I).Item(4)
                                row.Item(5) = cDs.Tables(0).Rows(I).Item(5)
                                row.Item(6) = cDs.Tables(0).Rows(I).Item(6)
                                dTb1.Rows.Add(row)
                            Else
                                row = dTb2.NewRow
                                row.Item(0) = cDs.Tables(0).Rows(I).Item(0)
                                row.Item(1) = cDs.Tables(0).Rows(I).Item(1)
                                row.Item(2) = cDs.Tables(0).Rows(I).Item(2)
                                row.Item(3) = cDs.Tables(0).Rows(I).Item(3)
                                row.Item(4) = cDs.Tables(0).Rows(I).Item(4)
                                row.Item(5) = cDs.Tables(0).Rows(I).Item(5)
                                row.Item(6) = cDs.Tables(0).Rows(I).Item(6)
                                dTb2.Rows.Add(row)
                            End If

                        Else
                            ' Grouped mode 3 sums column 5, the source of column 7, and copies all
                            ' eight columns.
                            sumval = sumval + CDec(cDs.Tables(0).Rows(I).Item(5))

                            If CDbl(sumval) >= CDbl(IncrVal(0)) Then
                                Count = Count + 1
                            End If
                            If Count <= 1 Then
                                row = dTb1.NewRow
                                row.Item(0) = cDs.Tables(0).Rows(I).Item(0)
                                row.Item(1) = cDs.Tables(0).Rows(I).Item(1)
                                row.Item(2) = cDs.Tables(0).Rows(I).Item(2)
                                row.Item(3) = cDs.Tables(0).Rows(I).Item(3)
                                row.Item(4) = cDs.Tables(0).Rows(I).Item(4)
                                row.Item(5) = cDs.Tables(0).Rows(I).Item(5)
                                row.Item(6) = cDs.Tables(0).Rows(I).Item(6)
                                row.Item(7) = cDs.Tables(0).Rows(I).Item(7)
                                dTb1.Rows.Add(row)
                            Else
                                row = dTb2.NewRow
                                row.Item(0) = cDs.Tables(0).Rows(I).Item(0)
                                row.Item(1) = cDs.Tables(0).Rows(I).Item(1)
                                row.Item(2) = cDs.Tables(0).Rows(I).Item(2)
                                row.Item(3) = cDs.Tables(0).Rows(I).Item(3)
                                row.Item(4) = cDs.Tables(0).Rows(I).Item(4)
                                row.Item(5) = cDs.Tables(0).Rows(I).Item(5)
                                row.Item(6) = cDs.Tables(0).Rows(I).Item(6)
                                row.Item(7) = cDs.Tables(0).Rows(I).Item(7)
                                dTb2.Rows.Add(row)
                            End If

                        End If
                    Next
                End If

            Catch ex As Exception
                ' A failure while typing or splitting ends the whole method, unlike a failure in
                ' the cumulative pass. No partial tables then reach the form or P_cDs1 and P_cDs2.
                EndProgressBar()
                MessageBox.Show(ex.Message, "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End Try
            EndProgressBar()

            ' In template mode the run is only logged through AddTo_TemplateLog, after
            ' gReReRunStatus is cleared. The method returns before the tables are stored or any
            ' form is built.
            If eCTemp = "Yes" Then
                gReReRunStatus = False
                temp_GFunName = "Pareto Analysis Two"
                AddTo_TemplateLog(1)
                Exit Sub
            End If

            ' A first field of "None", in any letter case, is replaced by the second field, so
            ' gReFirstFld is not left as "None" for later code that reads it.
            If gReFirstFld = "None" Then
                gReFirstFld = gReSecFld
            Else
                gReFirstFld = gReFirstFld
            End If
            gReSecFld = gReSecFld
            ' Any error while attaching the tables is ignored, and the method carries on to the
            ' display using dTb1 and dTb2 directly.
            Try
                P_cDs1.Tables.Add(dTb1)
                P_cDs2.Tables.Add(dTb2)
            Catch ex As Exception
            End Try

            ' With TrendLineStatus set the method stops here, once the two tables have been placed
            ' in P_cDs1 and P_cDs2 unless attaching failed. This mode gets the split data without
            ' a form.
            If TrendLineStatus = True Then
                Exit Sub
            End If
            Dim ObjResult As New Frm_ParatoAnalysisResult()

            ' Math.Round with two digits rounds half to even by default. For example, 1599.999
            ' becomes 1600, and the label then reads "Pareto - 80% Value : 1600".
            va = Math.Round(va, 2) ''2 decimal

            ObjResult.Lbl_Parato1.Text = "Pareto - " & IncrVal(0) & "% Value : " & va
            ObjResult.ChkFlag = Pareto_ChkFlag
            ObjResult.DisplayType = gRePeriodType

            ' CInt rounds a fractional cut-off half to even, so "80.5" becomes 80. A non-numeric
            ' second cut-off fails here and is reported by the outer handler.
            ObjResult.Rule1 = CInt(IncrVal(0))
            ObjResult.Rule2 = CInt(IncrVal(1))
            ObjResult.DataGridView1.DataSource = Nothing
            ObjResult.DataGridView2.DataSource = Nothing
            ObjResult.DataGridView3.DataSource = Nothing
            ' The grids bind to each table's DefaultView, so they show the tables themselves. The
            ' third grid shows the full cDs table with both new cumulative columns.
            ObjResult.DataGridView1.DataSource = dTb1.DefaultView
            ObjResult.DataGridView2.DataSource = dTb2.DefaultView
            ObjResult.DataGridView3.DataSource = cDs.Tables(0).DefaultView
            ' The tab captions use the trimmed cut-off strings as entered, not the CInt values
            ' passed as Rule1 and Rule2.
            ObjResult.TabControl1.TabPages(0).Text = "Pareto - " & IncrVal(0)
            ObjResult.TabControl1.TabPages(1).Text = "Pareto - " & IncrVal(1)
            ObjResult.Btn_Excel_Chart.Visible = False

            ' Result_Form selects the output. A value other than "ResultForm" or "ExcelSheet"
            ' shows nothing, and the form is only disposed.
            If Result_Form = "ResultForm" Then
                ' ShowDialog blocks until the user closes the form, so the Dispose call below runs
                ' only after that.
                ObjResult.ShowDialog()
            ElseIf Result_Form = "ExcelSheet" Then
                Dim filename As String
                ' The active workbook's name is captured before the export, so the code can return
                ' to that workbook after the copied sheets open in a new one.
                filename = Globals.ThisAddIn.Application.ActiveWorkbook.Name

                ' Both lists are emptied here and read only after ExportToExcel. The sheets
                ' selected, copied and deleted below are therefore the ones listed once the export
                ' returns.
                AryClassifyFld.Clear()
                AryClassifyDel.Clear()
                ' Alerts and screen updating are turned off for the export and the sheet
                ' deletions. Both are turned back on after the inner handler, whether or not the
                ' export failed.
                Globals.ThisAddIn.Application.DisplayAlerts = False
                Globals.ThisAddIn.Application.ScreenUpdating = False

                Try
                    ObjResult.ExportToExcel()
                    ' Only when WB_Status is "New" are the listed sheets copied out and saved as
                    ' WB_Name.xlsx in the WB_Location folder.
                    If WB_Status = "New" Then

                        Dim folder As String = WB_Location & "\"
                        Dim filename1 As String = WB_Name & ".xlsx"

                        Dim GCount As Integer = 0
                        GCount = AryClassifyFld.Count
                        ' The cases for 1 to 15 sheets differ only in how many names go into the
                        ' array. A count of 0 or above 15 matches no case, so nothing is copied
                        ' and the SaveAs below acts on whichever workbook is active.
                        Select Case GCount

                            Case 1
                                ' Selecting the name array groups the sheets, and the first sheet
                                ' is made active. Calling Copy on the sheets with no destination
                                ' makes Excel place the copies in a new workbook, which becomes
                                ' the active one.
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld.Item(0)}).Select()
                                Globals.ThisAddIn.Application.Sheets(AryClassifyFld.Item(0)).Activate()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld.Item(0)}).Copy()

                            Case 2
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld.Item(0), AryClassifyFld.Item(1)}).Select()
                                Globals.ThisAddIn.Application.Sheets(AryClassifyFld.Item(0)).Activate()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld.Item(0), AryClassifyFld.Item(1)}).Copy()

                            Case 3
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld.Item(0), AryClassifyFld.Item(1), AryClassifyFld.Item(2)}).Select()
                                Globals.ThisAddIn.Application.Sheets(AryClassifyFld.Item(0)).Activate()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld.Item(0), AryClassifyFld.Item(1), AryClassifyFld.Item(2)}).Copy()

                            Case 4
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld.Item(0), AryClassifyFld.Item(1), AryClassifyFld.Item(2), AryClassifyFld.Item(3)}).Select()
                                Globals.ThisAddIn.Application.Sheets(AryClassifyFld.Item(0)).Activate()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld.Item(0), AryClassifyFld.Item(1), AryClassifyFld.Item(2), AryClassifyFld.Item(3)}).Copy()

                            Case 5
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld.Item(0), AryClassifyFld.Item(1), AryClassifyFld.Item(2), AryClassifyFld.Item(3), AryClassifyFld.Item(4)}).Select()
                                Globals.ThisAddIn.Application.Sheets(AryClassifyFld.Item(0)).Activate()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld.Item(0), AryClassifyFld.Item(1), AryClassifyFld.Item(2), AryClassifyFld.Item(3), AryClassifyFld.Item(4)}).Copy()

                            Case 6
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld.Item(0), AryClassifyFld.Item(1), AryClassifyFld.Item(2), AryClassifyFld.Item(3), AryClassifyFld.Item(4), AryClassifyFld.Item(5)}).Select()
                                Globals.ThisAddIn.Application.Sheets(AryClassifyFld.Item(0)).Activate()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld.Item(0), AryClassifyFld.Item(1), AryClassifyFld.Item(2), AryClassifyFld.Item(3), AryClassifyFld.Item(4), AryClassifyFld.Item(5)}).Copy()

                            Case 7
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld.Item(0), AryClassifyFld.Item(1), AryClassifyFld.Item(2), AryClassifyFld.Item(3), AryClassifyFld.Item(4), AryClassifyFld.Item(5), AryClassifyFld.Item(6)}).Select()
                                Globals.ThisAddIn.Application.Sheets(AryClassifyFld.Item(0)).Activate()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld.Item(0), AryClassifyFld.Item(1), AryClassifyFld.Item(2), AryClassifyFld.Item(3), AryClassifyFld.Item(4), AryClassifyFld.Item(5), AryClassifyFld.Item(6)}).Copy()

                            Case 8
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld.Item(0), AryClassifyFld.Item(1), AryClassifyFld.Item(2), AryClassifyFld.Item(3), AryClassifyFld.Item(4), AryClassifyFld.Item(5), AryClassifyFld.Item(6), AryClassifyFld.Item(7)}).Select()
                                Globals.ThisAddIn.Application.Sheets(AryClassifyFld.Item(0)).Activate()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld.Item(0), AryClassifyFld.Item(1), AryClassifyFld.Item(2), AryClassifyFld.Item(3), AryClassifyFld.Item(4), AryClassifyFld.Item(5), AryClassifyFld.Item(6), AryClassifyFld.Item(7)}).Copy()

                            Case 9
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld.Item(0), AryClassifyFld.Item(1), AryClassifyFld.Item(2), AryClassifyFld.Item(3), AryClassifyFld.Item(4), AryClassifyFld.Item(5), AryClassifyFld.Item(6), AryClassifyFld.Item(7), AryClassifyFld.Item(8)}).Select()
                                Globals.ThisAddIn.Application.Sheets(AryClassifyFld.Item(0)).Activate()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld.Item(0), AryClassifyFld.Item(1), AryClassifyFld.Item(2), AryClassifyFld.Item(3), AryClassifyFld.Item(4), AryClassifyFld.Item(5), AryClassifyFld.Item(6), AryClassifyFld.Item(7), AryClassifyFld.Item(8)}).Copy()

                            Case 10
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld.Item(0), AryClassifyFld.Item(1), AryClassifyFld.Item(2), AryClassifyFld.Item(3), AryClassifyFld.Item(4), AryClassifyFld.Item(5), AryClassifyFld.Item(6), AryClassifyFld.Item(7), AryClassifyFld.Item(8), AryClassifyFld.Item(9)}).Select()
                                Globals.ThisAddIn.Application.Sheets(AryClassifyFld.Item(0)).Activate()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld.Item(0), AryClassifyFld.Item(1), AryClassifyFld.Item(2), AryClassifyFld.Item(3), AryClassifyFld.Item(4), AryClassifyFld.Item(5), AryClassifyFld.Item(6), AryClassifyFld.Item(7), AryClassifyFld.Item(8), AryClassifyFld.Item(9)}).Copy()

                            Case 11
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld.Item(0), AryClassifyFld.Item(1), AryClassifyFld.Item(2), AryClassifyFld.Item(3), AryClassifyFld.Item(4), AryClassifyFld.Item(5), AryClassifyFld.Item(6), AryClassifyFld.Item(7), AryClassifyFld.Item(8), AryClassifyFld.Item(9), AryClassifyFld.Item(10)}).Select()
                                Globals.ThisAddIn.Application.Sheets(AryClassifyFld.Item(0)).Activate()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld.Item(0), AryClassifyFld.Item(1), AryClassifyFld.Item(2), AryClassifyFld.Item(3), AryClassifyFld.Item(4), AryClassifyFld.Item(5), AryClassifyFld.Item(6), AryClassifyFld.Item(7), AryClassifyFld.Item(8), AryClassifyFld.Item(9), AryClassifyFld.Item(10)}).Copy()

                            Case 12
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld.Item(0), AryClassifyFld.Item(1), AryClassifyFld.Item(2), AryClassifyFld.Item(3), AryClassifyFld.Item(4), AryClassifyFld.Item(5), AryClassifyFld.Item(6), AryClassifyFld.Item(7), AryClassifyFld.Item(8), AryClassifyFld.Item(9), AryClassifyFld.Item(10), AryClassifyFld.Item(11)}).Select()
                                Globals.ThisAddIn.Application.Sheets(AryClassifyFld.Item(0)).Activate()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld.Item(0), AryClassifyFld.Item(1), AryClassifyFld.Item(2), AryClassifyFld.Item(3), AryClassifyFld.Item(4), AryClassifyFld.Item(5), AryClassifyFld.Item(6), AryClassifyFld.Item(7), AryClassifyFld.Item(8), AryClassifyFld.Item(9), AryClassifyFld.Item(10), AryClassifyFld.Item(11)}).Copy()

                            Case 13
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld.Item(0), AryClassifyFld.Item(1), AryClassifyFld.Item(2), AryClassifyFld.Item(3), AryClassifyFld.Item(4), AryClassifyFld.Item(5), AryClassifyFld.Item(6), AryClassifyFld.Item(7), AryClassifyFld.Item(8), AryClassifyFld.Item(9), AryClassifyFld.Item(10), AryClassifyFld.Item(11), AryClassifyFld.Item(12)}).Select()
                                Globals.ThisAddIn.Application.Sheets(AryClassifyFld.Item(0)).Activate()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld.Item(0), AryClassifyFld.Item(1), AryClassifyFld.Item(2), AryClassifyFld.Item(3), AryClassifyFld.Item(4), AryClassifyFld.Item(5), AryClassifyFld.Item(6), AryClassifyFld.Item(7), AryClassifyFld.Item(8), AryClassifyFld.Item(9), AryClassifyFld.Item(10), AryClassifyFld.Item(11), AryClassifyFld.Item(12)}).Copy()

                            Case 14
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld.Item(0), AryClassifyFld.Item(1), AryClassifyFld.Item(2), AryClassifyFld.Item(3), AryClassifyFld.Item(4), AryClassifyFld.Item(5), AryClassifyFld.Item(6), AryClassifyFld.Item(7), AryClassifyFld.Item(8), AryClassifyFld.Item(9), AryClassifyFld.Item(10), AryClassifyFld.Item(11), AryClassifyFld.Item(12), AryClassifyFld.Item(13)}).Select()
                                Globals.ThisAddIn.Application.Sheets(AryClassifyFld.Item(0)).Activate()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld.Item(0), AryClassifyFld.Item(1), AryClassifyFld.Item(2), AryClassifyFld.Item(3), AryClassifyFld.Item(4), AryClassifyFld.Item(5), AryClassifyFld.Item(6), AryClassifyFld.Item(7), AryClassifyFld.Item(8), AryClassifyFld.Item(9), AryClassifyFld.Item(10), AryClassifyFld.Item(11), AryClassifyFld.Item(12), AryClassifyFld.Item(13)}).Copy()

                            Case 15
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld.Item(0), AryClassifyFld.Item(1), AryClassifyFld.Item(2), AryClassifyFld.Item(3), AryClassifyFld.Item(4), AryClassifyFld.Item(5), AryClassifyFld.Item(6), AryClassifyFld.Item(7), AryClassifyFld.Item(8), AryClassifyFld.Item(9), AryClassifyFld.Item(10), AryClassifyFld.Item(11), AryClassifyFld.Item(12), AryClassifyFld.Item(13), AryClassifyFld.Item(14)}).Select()
                                Globals.ThisAddIn.Application.Sheets(AryClassifyFld.Item(0)).Activate()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld.Item(0), AryClassifyFld.Item(1), AryClassifyFld.Item(2), AryClassifyFld.Item(3), AryClassifyFld.Item(4), AryClassifyFld.Item(5), AryClassifyFld.Item(6), AryClassifyFld.Item(7), AryClassifyFld.Item(8), AryClassifyFld.Item(9), AryClassifyFld.Item(10), AryClassifyFld.Item(11), AryClassifyFld.Item(12), AryClassifyFld.Item(13), AryClassifyFld.Item(14)}).Copy()
                        End Select

                        ' ChDir moves the process's current directory to the target folder. SaveAs
                        ' receives the full path and writes the active workbook in the .xlsx Open
                        ' XML format with no backup.
                        ChDir(folder)
                        Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(folder & filename1, FileFormat:=Microsoft.Office.Interop.Excel.XlFileFormat.xlOpenXMLWorkbook, CreateBackup:=False)

                        ' The source workbook is reactivated by its earlier name because
                        ' Application.Sheets refers to the active workbook. The deletions below
                        ' therefore act on the source and not on the saved copy.
                        Globals.ThisAddIn.Application.Workbooks(filename).Activate()
                        For i = 0 To AryClassifyDel.Count - 1 Step 1
                            Dim val As String = Nothing
                            val = AryClassifyDel.Item(i).ToString
                            ' Alerts are switched off again before each deletion so Excel does not
                            ' ask for confirmation.
                            Globals.ThisAddIn.Application.DisplayAlerts = False
                            Globals.ThisAddIn.Application.Sheets(val).Delete()
                        Next
                        ' SaveAs renames the new workbook to filename1, which is why it can be
                        ' reactivated by that name at the end.
                        Globals.ThisAddIn.Application.Workbooks(filename1).Activate()

                    End If
                Catch ex As Exception
                    ' An Excel failure is shown as a warning, and the method still ends the
                    ' progress bar and restores alerts and screen updating below.
                    MessageBox.Show(ex.Message, "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End Try

                EndProgressBar()
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
            End If
            ' Dispose runs after the dialog, after the Excel export and for any other Result_Form
            ' value. Exits taken before the form was created never reach it.
            ObjResult.Dispose()

        Catch ex As Exception
            ' This handler catches a gReIncrVal without a second part, conversion errors in the
            ' cut-offs and failures while building or filling the form. It ends the progress bar
            ' before showing the message.
            EndProgressBar()
            MessageBox.Show(ex.Message, "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub
End Class

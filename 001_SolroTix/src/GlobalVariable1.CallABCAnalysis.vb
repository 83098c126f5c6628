' Runs an ABC (Pareto) classification on the rows of cDs.Tables(0). It appends two running-total
' columns, then walks the rows in their existing order, summing one column and sending each row to
' one of three new tables according to where that sum crosses the cut-offs parsed from gReIncrVal.
' Pareto_ChkFlag (1, 2 or 3), gReGroupBy and SelectedFldsCount decide which column positions are
' read and written. The run then records a template log entry, shows the tables in
' Frm_ABCAnalysisResult, or exports them to Excel through that form. Option Compare Text makes
' each = string comparison here case-insensitive.
Option Compare Text

Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel

Imports System.Data.OleDb
Imports Microsoft.Office.Core
Imports WINCER_PF
Imports System.Net.NetworkInformation
Imports System.Management
Imports System.CodeDom.Compiler
Imports Microsoft.Win32.TaskScheduler
Imports Excel = Microsoft.Office.Interop.Excel.Application
Imports Excel1 = Microsoft.Office.Interop.Excel
Imports DataTable = System.Data.DataTable
Imports Newtonsoft.Json

Partial Public Class GlobalVariable1
    ''' <summary>
    ''' Takes no arguments and works only on shared state. Every normal or handled exit calls
    ''' EndProgressBar. Errors that reach the outer handler call EndPrb and show no message.
    ''' </summary>
    Public Shared Sub CallABCAnalysis()
        Try
            ' FrmResultsEarlyBinding decides whether cDs.Tables(0) can be used. When it returns
            ' True but the table has no rows, the run stops with a notice before any column is
            ' added.
            If FrmResultsEarlyBinding() Then
                If cDs.Tables(0).Rows.Count = 0 Then
                    EndProgressBar()
                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            Else
                ' A False result shows the current text of WINCER_Err_Msg and stops without
                ' touching cDs.
                MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                EndProgressBar()
                Exit Sub
            End If

            ' The bar is ended here and StartPrB is called just after, before the table work
            ' begins. EndProgressBar is called again once the class tables are built.
            EndProgressBar()

            StartPrB()
            ' gReIncrVal holds the three cut-offs separated by hyphens; for example "70-20-10"
            ' gives words = {"70","20","10"}. With fewer than three parts the Trim lines throw,
            ' and the outer handler ends the run silently. Parts past the third are ignored. Only
            ' words(0) and words(1) steer the classing; words(2) appears only as a tab caption.
            Dim words() As String = gReIncrVal.Split("-")

            words(0) = words(0).Trim()
            words(1) = words(1).Trim()
            words(2) = words(2).Trim()

            ' ParetoPercentage is words(0) percent of the field count (mode 1) or of the field sum
            ' (modes 2 and 3), and words(0) is converted from text implicitly. For example,
            ' Pareto_FldSum = 2000 and words(0) = "70" give 1400. In this method the value is used
            ' only in the result label. With any other flag value it keeps whatever value it held
            ' before.
            If Pareto_ChkFlag = 1 Then
                ParetoPercentage = (Pareto_FldCount * words(0)) / 100
            ElseIf Pareto_ChkFlag = 2 Then
                ParetoPercentage = (Pareto_FldSum * words(0)) / 100
            ElseIf Pareto_ChkFlag = 3 Then
                ParetoPercentage = (Pareto_FldSum * words(0)) / 100
            End If

            ' Both columns are appended after every existing column. The loop below writes to
            ' fixed indices plus SelCount, so those indices must equal the original column count;
            ' in mode 1 without group-by or selected fields they land at 3 and 4. CumulativeTotal
            ' is Int32 only in mode 1 and Decimal otherwise, which matches the name rule used
            ' later for the class tables. If the table already holds these column names, Add
            ' throws and the outer handler ends the run without a message.
            cDs.Tables(0).Columns.Add("CumulativeTotal", If(Pareto_ChkFlag = 1, GetType(Int32), GetType(Decimal)))
            cDs.Tables(0).Columns.Add("CumulativePercentage", GetType(Decimal))

            Dim dt As System.Data.DataTable
            Dim dt1 As System.Data.DataTable
            Dim dt2 As System.Data.DataTable


            ' Any error on a row ends this loop with a message. Rows from that point keep empty
            ' cumulative cells, and the classing below still runs.
            Try
                ' SelCount shifts only the two written cumulative cells. The source columns read
                ' from each row stay at the same positions for a given mode.
                Dim SelCount As Integer = SelectedFldsCount.Count

                ' Each row's two appended cells get running sums of two source columns. Row 0
                ' copies the sources, and each later row adds the previous row's cumulative cell.
                ' Example for mode 1 without group-by or selected fields: column 1 = 5, 3, 2 and
                ' column 2 = 50, 30, 20 give column 3 = 5, 8, 10 and column 4 = 50, 80, 100.
                For i As Integer = 0 To cDs.Tables(0).Rows.Count - 1
                    If Pareto_ChkFlag = 1 Then
                        ' Mode 1 without group-by reads columns 1 and 2 and writes columns 3 and
                        ' 4, each moved right by SelCount.
                        If gReGroupBy = Nothing Then
                            If i = 0 Then
                                If SelectedFldsCount.Count = 0 Then
                                    cDs.Tables(0).Rows(i)(3) = cDs.Tables(0).Rows(i)(1)
                                    cDs.Tables(0).Rows(i)(4) = cDs.Tables(0).Rows(i)(2)
                                Else
                                    cDs.Tables(0).Rows(i)(3 + SelCount) = cDs.Tables(0).Rows(i)(1)
                                    cDs.Tables(0).Rows(i)(4 + SelCount) = cDs.Tables(0).Rows(i)(2)
                                End If
                            Else
                                If SelectedFldsCount.Count = 0 Then
                                    cDs.Tables(0).Rows(i)(3) = cDs.Tables(0).Rows(i)(1) + cDs.Tables(0).Rows(i - 1)(3)
                                    cDs.Tables(0).Rows(i)(4) = cDs.Tables(0).Rows(i)(2) + cDs.Tables(0).Rows(i - 1)(4)
                                Else
                                    cDs.Tables(0).Rows(i)(3 + SelCount) = cDs.Tables(0).Rows(i)(1) + cDs.Tables(0).Rows(i - 1)(3 + SelCount)
                                    cDs.Tables(0).Rows(i)(4 + SelCount) = cDs.Tables(0).Rows(i)(2) + cDs.Tables(0).Rows(i - 1)(4 + SelCount)
                                End If
                            End If
                        Else
                            '  Must be activated in Group By
                            If i = 0 Then
                                ' With gReGroupBy set, every position moves one to the right:
                                ' sources 2 and 3, targets 4 and 5, plus SelCount.
                                If SelectedFldsCount.Count = 0 Then
                                    cDs.Tables(0).Rows(i)(4) = cDs.Tables(0).Rows(i)(2)
                                    cDs.Tables(0).Rows(i)(5) = cDs.Tables(0).Rows(i)(3)
                                Else
                                    cDs.Tables(0).Rows(i)(4 + SelCount) = cDs.Tables(0).Rows(i)(2)
                                    cDs.Tables(0).Rows(i)(5 + SelCount) = cDs.Tables(0).Rows(i)(3)
                                End If
                            Else
                                If SelectedFldsCount.Count = 0 Then
                                    cDs.Tables(0).Rows(i)(4) = cDs.Tables(0).Rows(i)(2) + cDs.Tables(0).Rows(i - 1)(4)
                                    cDs.Tables(0).Rows(i)(5) = cDs.Tables(0).Rows(i)(3) + cDs.Tables(0).Rows(i - 1)(5)
                                Else
                                    cDs.Tables(0).Rows(i)(4 + SelCount) = cDs.Tables(0).Rows(i)(2) + cDs.Tables(0).Rows(i - 1)(4 + SelCount)
                                    cDs.Tables(0).Rows(i)(5 + SelCount) = cDs.Tables(0).Rows(i)(3) + cDs.Tables(0).Rows(i - 1)(5 + SelCount)
                                End If
                            End If
                        End If
                    ElseIf Pareto_ChkFlag = 2 Then
                        ' Mode 2 reads one column further right than mode 1: columns 2 and 3 into
                        ' 4 and 5.
                        If gReGroupBy = Nothing Then
                            If i = 0 Then
                                If SelectedFldsCount.Count = 0 Then
                                    cDs.Tables(0).Rows(i)(4) = cDs.Tables(0).Rows(i)(2)
                                    cDs.Tables(0).Rows(i)(5) = cDs.Tables(0).Rows(i)(3)
                                Else
                                    cDs.Tables(0).Rows(i)(4 + SelCount) = cDs.Tables(0).Rows(i)(2)
                                    cDs.Tables(0).Rows(i)(5 + SelCount) = cDs.Tables(0).Rows(i)(3)
                                End If
                            Else
                                If SelectedFldsCount.Count = 0 Then
                                    cDs.Tables(0).Rows(i)(4) = cDs.Tables(0).Rows(i)(2) + cDs.Tables(0).Rows(i - 1)(4)
                                    cDs.Tables(0).Rows(i)(5) = cDs.Tables(0).Rows(i)(3) + cDs.Tables(0).Rows(i - 1)(5)
                                Else
                                    cDs.Tables(0).Rows(i)(4 + SelCount) = cDs.Tables(0).Rows(i)(2) + cDs.Tables(0).Rows(i - 1)(4 + SelCount)
                                    cDs.Tables(0).Rows(i)(5 + SelCount) = cDs.Tables(0).Rows(i)(3) + cDs.Tables(0).Rows(i - 1)(5 + SelCount)
                                End If
                            End If
                        Else
                            ' Mode 2 with group-by moves one further: columns 3 and 4 into 5 and
                            ' 6, plus SelCount.
                            If i = 0 Then
                                If SelectedFldsCount.Count = 0 Then
                                    cDs.Tables(0).Rows(i)(5) = cDs.Tables(0).Rows(i)(3)
                                    cDs.Tables(0).Rows(i)(6) = cDs.Tables(0).Rows(i)(4)
                                Else
                                    cDs.Tables(0).Rows(i)(5 + SelCount) = cDs.Tables(0).Rows(i)(3)
                                    cDs.Tables(0).Rows(i)(6 + SelCount) = cDs.Tables(0).Rows(i)(4)
                                End If
                            Else
                                If SelectedFldsCount.Count = 0 Then
                                    cDs.Tables(0).Rows(i)(5) = cDs.Tables(0).Rows(i)(3) + cDs.Tables(0).Rows(i - 1)(5)
                                    cDs.Tables(0).Rows(i)(6) = cDs.Tables(0).Rows(i)(4) + cDs.Tables(0).Rows(i - 1)(6)
                                Else
                                    cDs.Tables(0).Rows(i)(5 + SelCount) = cDs.Tables(0).Rows(i)(3) + cDs.Tables(0).Rows(i - 1)(5 + SelCount)
                                    cDs.Tables(0).Rows(i)(6 + SelCount) = cDs.Tables(0).Rows(i)(4) + cDs.Tables(0).Rows(i - 1)(6 + SelCount)
                                End If
                            End If
                        End If
                    ElseIf Pareto_ChkFlag = 3 Then
                        ' Mode 3 reads columns 3 and 4 into 5 and 6. Each step up in mode, and the
                        ' group-by case, adds one to every index.
                        If gReGroupBy = Nothing Then
                            If i = 0 Then
                                If SelectedFldsCount.Count = 0 Then
                                    cDs.Tables(0).Rows(i)(5) = cDs.Tables(0).Rows(i)(3)
                                    cDs.Tables(0).Rows(i)(6) = cDs.Tables(0).Rows(i)(4)
                                Else
                                    cDs.Tables(0).Rows(i)(5 + SelCount) = cDs.Tables(0).Rows(i)(3)
                                    cDs.Tables(0).Rows(i)(6 + SelCount) = cDs.Tables(0).Rows(i)(4)
                                End If
                            Else
                                If SelectedFldsCount.Count = 0 Then
                                    cDs.Tables(0).Rows(i)(5) = cDs.Tables(0).Rows(i)(3) + cDs.Tables(0).Rows(i - 1)(5)
                                    cDs.Tables(0).Rows(i)(6) = cDs.Tables(0).Rows(i)(4) + cDs.Tables(0).Rows(i - 1)(6)
                                Else
                                    cDs.Tables(0).Rows(i)(5 + SelCount) = cDs.Tables(0).Rows(i)(3) + cDs.Tables(0).Rows(i - 1)(5 + SelCount)
                                    cDs.Tables(0).Rows(i)(6 + SelCount) = cDs.Tables(0).Rows(i)(4) + cDs.Tables(0).Rows(i - 1)(6 + SelCount)
                                End If
                            End If
                        Else
                            ' Mode 3 with group-by reads columns 4 and 5 into 6 and 7, the
                            ' rightmost layout of all six.
                            If i = 0 Then
                                If SelectedFldsCount.Count = 0 Then
                                    cDs.Tables(0).Rows(i)(6) = cDs.Tables(0).Rows(i)(4)
                                    cDs.Tables(0).Rows(i)(7) = cDs.Tables(0).Rows(i)(5)
                                Else
                                    cDs.Tables(0).Rows(i)(6 + SelCount) = cDs.Tables(0).Rows(i)(4)
                                    cDs.Tables(0).Rows(i)(7 + SelCount) = cDs.Tables(0).Rows(i)(5)
                                End If
                            Else
                                If SelectedFldsCount.Count = 0 Then
                                    cDs.Tables(0).Rows(i)(6) = cDs.Tables(0).Rows(i)(4) + cDs.Tables(0).Rows(i - 1)(6)
                                    cDs.Tables(0).Rows(i)(7) = cDs.Tables(0).Rows(i)(5) + cDs.Tables(0).Rows(i - 1)(7)
                                Else
                                    cDs.Tables(0).Rows(i)(6 + SelCount) = cDs.Tables(0).Rows(i)(4) + cDs.Tables(0).Rows(i - 1)(6 + SelCount)
                                    cDs.Tables(0).Rows(i)(7 + SelCount) = cDs.Tables(0).Rows(i)(5) + cDs.Tables(0).Rows(i - 1)(7 + SelCount)
                                End If
                            End If
                        End If

                    End If

                Next
            Catch ex As Exception
                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try

            ' dt, dt1 and dt2 receive the first, second and third class in that order. They are
            ' bound to the first three tabs and stored in ABC_cDs1, ABC_cDs2 and ABC_cDs3.
            dt = New DataTable
            dt1 = New DataTable
            dt2 = New DataTable

            Try
                ' Each class table gets every cDs column under the same name and in the same
                ' order. The index-by-index row copy below depends on this.
                For c As Integer = 0 To cDs.Tables(0).Columns.Count - 1
                    Dim Col_Str As String = Nothing
                    Col_Str = cDs.Tables(0).Columns(c).ColumnName
                    ' Names are tested in this order. Any name containing Percentage_, Sum_ or
                    ' either cumulative-percentage spelling becomes Decimal, as does
                    ' CumulativeTotal outside mode 1. String.Contains is case-sensitive even under
                    ' Option Compare Text, so a differently cased name falls through to a later
                    ' branch. A name holding both a Decimal and an Int32 fragment, such as
                    ' Sum_Count_x, becomes Decimal.
                    If Col_Str.Contains("Percentage_") Or Col_Str.Contains("Sum_") Or Col_Str.Contains("CumulativePercentage") Or Col_Str.Contains("Cumulative Percentage") Or (Pareto_ChkFlag <> 1 And Col_Str.Contains("CumulativeTotal")) Then
                        dt.Columns.Add(cDs.Tables(0).Columns(c).ColumnName, GetType(Decimal))
                        dt1.Columns.Add(cDs.Tables(0).Columns(c).ColumnName, GetType(Decimal))
                        dt2.Columns.Add(cDs.Tables(0).Columns(c).ColumnName, GetType(Decimal))
                    ElseIf Col_Str.Contains("Count_") Or Col_Str.Contains("CumulativeTotal") Or Col_Str.Contains("Cumulative Total") Then
                        dt.Columns.Add(cDs.Tables(0).Columns(c).ColumnName, GetType(Int32))
                        dt1.Columns.Add(cDs.Tables(0).Columns(c).ColumnName, GetType(Int32))
                        dt2.Columns.Add(cDs.Tables(0).Columns(c).ColumnName, GetType(Int32))
                    Else
                        ' Every other column keeps the default string type, so a numeric value
                        ' copied into it is stored as text.
                        dt.Columns.Add(cDs.Tables(0).Columns(c).ColumnName)
                        dt1.Columns.Add(cDs.Tables(0).Columns(c).ColumnName)
                        dt2.Columns.Add(cDs.Tables(0).Columns(c).ColumnName)
                    End If
                Next

                ' With no selected fields, the name-based types are replaced by position for each
                ' mode. DataType can only be changed while a column holds no data, which is why
                ' this runs before any row is copied. An index past the last column throws. The
                ' shared handler then skips classing and ends the run with a message.
                If SelectedFldsCount.Count = 0 Then
                    ' Mode 1 without group-by: columns 1 and 2 become Decimal, 3 (CumulativeTotal)
                    ' Int32 and 4 (CumulativePercentage) Decimal. With group-by the same pattern
                    ' sits one column to the right.
                    If Pareto_ChkFlag = 1 Then
                        If gReGroupBy = Nothing Then
                            dt.Columns(1).DataType = GetType(Decimal)
                            dt.Columns(2).DataType = GetType(Decimal)
                            dt.Columns(3).DataType = GetType(Int32)
                            dt.Columns(4).DataType = GetType(Decimal)

                            dt1.Columns(1).DataType = GetType(Decimal)
                            dt1.Columns(2).DataType = GetType(Decimal)
                            dt1.Columns(3).DataType = GetType(Int32)
                            dt1.Columns(4).DataType = GetType(Decimal)

                            dt2.Columns(1).DataType = GetType(Decimal)
                            dt2.Columns(2).DataType = GetType(Decimal)
                            dt2.Columns(3).DataType = GetType(Int32)
                            dt2.Columns(4).DataType = GetType(Decimal)
                        Else
                            dt.Columns(2).DataType = GetType(Decimal)
                            dt.Columns(3).DataType = GetType(Decimal)
                            dt.Columns(4).DataType = GetType(Int32)
                            dt.Columns(5).DataType = GetType(Decimal)

                            dt1.Columns(2).DataType = GetType(Decimal)
                            dt1.Columns(3).DataType = GetType(Decimal)
                            dt1.Columns(4).DataType = GetType(Int32)
                            dt1.Columns(5).DataType = GetType(Decimal)

                            dt2.Columns(2).DataType = GetType(Decimal)
                            dt2.Columns(3).DataType = GetType(Decimal)
                            dt2.Columns(4).DataType = GetType(Int32)
                            dt2.Columns(5).DataType = GetType(Decimal)
                        End If
                    ElseIf Pareto_ChkFlag = 2 Then
                        ' In this mode column 0 is also made Decimal, so every value in that
                        ' column must convert to Decimal for the row copy below to succeed.
                        If gReGroupBy = Nothing Then
                            dt.Columns(0).DataType = GetType(Decimal)
                            dt.Columns(1).DataType = GetType(Decimal)
                            dt.Columns(2).DataType = GetType(Decimal)
                            dt.Columns(3).DataType = GetType(Decimal)
                            dt.Columns(4).DataType = GetType(Decimal)
                            dt.Columns(5).DataType = GetType(Decimal)

                            dt1.Columns(0).DataType = GetType(Decimal)
                            dt1.Columns(1).DataType = GetType(Decimal)
                            dt1.Columns(2).DataType = GetType(Decimal)
                            dt1.Columns(3).DataType = GetType(Decimal)
                            dt1.Columns(4).DataType = GetType(Decimal)
                            dt1.Columns(5).DataType = GetType(Decimal)

                            dt2.Columns(0).DataType = GetType(Decimal)
                            dt2.Columns(1).DataType = GetType(Decimal)
                            dt2.Columns(2).DataType = GetType(Decimal)
                            dt2.Columns(3).DataType = GetType(Decimal)
                            dt2.Columns(4).DataType = GetType(Decimal)
                            dt2.Columns(5).DataType = GetType(Decimal)
                        Else
                            dt.Columns(2).DataType = GetType(Decimal)
                            dt.Columns(3).DataType = GetType(Decimal)
                            dt.Columns(4).DataType = GetType(Decimal)
                            dt.Columns(5).DataType = GetType(Decimal)
                            dt.Columns(6).DataType = GetType(Decimal)

                            dt1.Columns(2).DataType = GetType(Decimal)
                            dt1.Columns(3).DataType = GetType(Decimal)
                            dt1.Columns(4).DataType = GetType(Decimal)
                            dt1.Columns(5).DataType = GetType(Decimal)
                            dt1.Columns(6).DataType = GetType(Decimal)

                            dt2.Columns(2).DataType = GetType(Decimal)
                            dt2.Columns(3).DataType = GetType(Decimal)
                            dt2.Columns(4).DataType = GetType(Decimal)
                            dt2.Columns(5).DataType = GetType(Decimal)
                            dt2.Columns(6).DataType = GetType(Decimal)
                        End If
                    ElseIf Pareto_ChkFlag = 3 Then
                        ' Mode 3 without group-by types columns 1 to 6 as Decimal, including
                        ' CumulativeTotal, which is Decimal outside mode 1.
                        If gReGroupBy = Nothing Then
                            dt.Columns(1).DataType = GetType(Decimal)
                            dt.Columns(2).DataType = GetType(Decimal)
                            dt.Columns(3).DataType = GetType(Decimal)
                            dt.Columns(4).DataType = GetType(Decimal)
                            dt.Columns(5).DataType = GetType(Decimal)
                            dt.Columns(6).DataType = GetType(Decimal)

                            dt1.Columns(1).DataType = GetType(Decimal)
                            dt1.Columns(2).DataType = GetType(Decimal)
                            dt1.Columns(3).DataType = GetType(Decimal)
                            dt1.Columns(4).DataType = GetType(Decimal)
                            dt1.Columns(5).DataType = GetType(Decimal)
                            dt1.Columns(6).DataType = GetType(Decimal)

                            dt2.Columns(1).DataType = GetType(Decimal)
                            dt2.Columns(2).DataType = GetType(Decimal)
                            dt2.Columns(3).DataType = GetType(Decimal)
                            dt2.Columns(4).DataType = GetType(Decimal)
                            dt2.Columns(5).DataType = GetType(Decimal)
                            dt2.Columns(6).DataType = GetType(Decimal)
                        Else
                            ' Mode 3 with group-by depends on gRePeriodType, compared without
                            ' regard to case. For any value other than Details or Summary the
                            ' name-based types stay unchanged.
                            If gRePeriodType = "Details" Then
                                ' A failure changing this single column is ignored, and the column
                                ' keeps its name-based type. The four changes after it have no
                                ' guard, so a failure there goes to the shared handler.
                                Try
                                    dt.Columns(3).DataType = GetType(Int32)
                                Catch ex As Exception

                                End Try

                                dt.Columns(4).DataType = GetType(Decimal)
                                dt.Columns(5).DataType = GetType(Decimal)
                                dt.Columns(6).DataType = GetType(Decimal)
                                dt.Columns(7).DataType = GetType(Decimal)

                                Try
                                    dt1.Columns(3).DataType = GetType(Int32)
                                Catch ex As Exception

                                End Try

                                dt1.Columns(4).DataType = GetType(Decimal)
                                dt1.Columns(5).DataType = GetType(Decimal)
                                dt1.Columns(6).DataType = GetType(Decimal)
                                dt1.Columns(7).DataType = GetType(Decimal)

                                Try
                                    dt2.Columns(3).DataType = GetType(Int32)
                                Catch ex As Exception

                                End Try

                                dt2.Columns(4).DataType = GetType(Decimal)
                                dt2.Columns(5).DataType = GetType(Decimal)
                                dt2.Columns(6).DataType = GetType(Decimal)
                                dt2.Columns(7).DataType = GetType(Decimal)
                            ElseIf gRePeriodType = "Summary" Then
                                ' Both changes share one guard, so if column 2 fails, column 3
                                ' also keeps its name-based type.
                                Try
                                    dt.Columns(2).DataType = GetType(Int32)
                                    dt.Columns(3).DataType = GetType(Decimal)
                                Catch ex As Exception

                                End Try

                                dt.Columns(4).DataType = GetType(Decimal)
                                dt.Columns(5).DataType = GetType(Decimal)
                                dt.Columns(6).DataType = GetType(Decimal)
                                dt.Columns(7).DataType = GetType(Decimal)

                                Try
                                    dt1.Columns(2).DataType = GetType(Int32)
                                    dt1.Columns(3).DataType = GetType(Decimal)
                                Catch ex As Exception

                                End Try

                                dt1.Columns(4).DataType = GetType(Decimal)
                                dt1.Columns(5).DataType = GetType(Decimal)
                                dt1.Columns(6).DataType = GetType(Decimal)
                                dt1.Columns(7).DataType = GetType(Decimal)

                                Try
                                    dt2.Columns(2).DataType = GetType(Int32)
                                    dt2.Columns(3).DataType = GetType(Decimal)
                                Catch ex As Exception

                                End Try

                                dt2.Columns(4).DataType = GetType(Decimal)
                                dt2.Columns(5).DataType = GetType(Decimal)
                                dt2.Columns(6).DataType = GetType(Decimal)
                                dt2.Columns(7).DataType = GetType(Decimal)
                            End If
                        End If
                    End If
                End If
                ' total is the running sum of the column that also feeds CumulativePercentage, so
                ' it equals that cell whenever the earlier loop completed. j counts rows whose sum
                ' has reached words(0), and k counts rows whose sum has reached words(0) +
                ' words(1). Both counters only grow, so each class is one unbroken run of rows in
                ' the table's existing order. Nothing here sorts the rows.
                Dim total As Decimal = 0

                Dim currentRow As DataRow
                Dim j As Integer = 0
                Dim k As Integer = 0
                ' Mode 1 sums column 2 without group-by and column 3 with it.
                If Pareto_ChkFlag = 1 Then
                    For i As Integer = 0 To cDs.Tables(0).Rows.Count - 1
                        If gReGroupBy = Nothing Then
                            total = total + CDec(cDs.Tables(0).Rows(i)(2))
                            ' words(0) is converted from text implicitly for this test, while the
                            ' upper cut-off adds Val of words(1) and words(0). The second test
                            ' sits inside the first, so k can never exceed j.
                            If Convert.ToDouble(total) >= words(0) Then
                                j = j + 1
                                If Convert.ToDouble(total) >= Val(words(1)) + Val(words(0)) Then
                                    k = k + 1
                                End If
                            End If
                            ' A row goes to dt while j <= 1, that is, every row up to and
                            ' including the first whose sum reaches words(0). Rows then go to dt1
                            ' up to and including the first row reaching words(0) + words(1), and
                            ' to dt2 after that. Example with cut-offs 70 and 20 and row values
                            ' 40, 25, 10, 8, 7, 5, 5: sums 40, 65 and 75 go to dt (75 sets j = 1),
                            ' 83 and 90 to dt1 (90 sets k = 1), and 95 and 100 to dt2.
                            If j <= 1 Then
                                currentRow = dt.NewRow()
                                For col As Integer = 0 To cDs.Tables(0).Columns.Count - 1
                                    ' Copying by index only works because the class table has the
                                    ' same column order as cDs. A value that cannot convert to the
                                    ' target column type throws and ends the run with a message.
                                    currentRow(col) = cDs.Tables(0).Rows(i)(col)
                                Next

                                dt.Rows.Add(currentRow)
                            Else
                                ' If one row reaches both cut-offs at once, j and k both become 1
                                ' there and that row stays in dt. Every later row then has k >= 2
                                ' and goes to dt2, which leaves dt1 empty. If the sum never
                                ' reaches words(0), all rows land in dt.
                                If k <= 1 Then
                                    currentRow = dt1.NewRow()
                                    For col As Integer = 0 To cDs.Tables(0).Columns.Count - 1
                                        currentRow(col) = cDs.Tables(0).Rows(i)(col)
                                    Next

                                    dt1.Rows.Add(currentRow)
                                Else
                                    currentRow = dt2.NewRow()
                                    For col As Integer = 0 To cDs.Tables(0).Columns.Count - 1
                                        currentRow(col) = cDs.Tables(0).Rows(i)(col)
                                    Next

                                    dt2.Rows.Add(currentRow)
                                End If
                            End If
                        Else
                            ' With group-by the summed column moves one to the right, matching the
                            ' shifted layout. The routing is unchanged.
                            total = total + CDec(cDs.Tables(0).Rows(i)(3))
                            If Convert.ToDouble(total) >= words(0) Then
                                j = j + 1
                                If Convert.ToDouble(total) >= Val(words(1)) + Val(words(0)) Then
                                    k = k + 1
                                End If
                            End If
                            If j <= 1 Then
                                currentRow = dt.NewRow()
                                For col As Integer = 0 To cDs.Tables(0).Columns.Count - 1
                                    currentRow(col) = cDs.Tables(0).Rows(i)(col)
                                Next

                                dt.Rows.Add(currentRow)
                            Else
                                If k <= 1 Then
                                    currentRow = dt1.NewRow()
                                    For col As Integer = 0 To cDs.Tables(0).Columns.Count - 1
                                        currentRow(col) = cDs.Tables(0).Rows(i)(col)
                                    Next

                                    dt1.Rows.Add(currentRow)
                                Else
                                    currentRow = dt2.NewRow()
                                    For col As Integer = 0 To cDs.Tables(0).Columns.Count - 1
                                        currentRow(col) = cDs.Tables(0).Rows(i)(col)
                                    Next

                                    dt2.Rows.Add(currentRow)
                                End If
                            End If
                        End If
                    Next
                ElseIf Pareto_ChkFlag = 2 Then
                    ' Mode 2 sums column 3, or column 4 with group-by. The thresholds and routing
                    ' are the same as in mode 1.
                    For i As Integer = 0 To cDs.Tables(0).Rows.Count - 1
                        If gReGroupBy = Nothing Then
                            total = total + CDec(cDs.Tables(0).Rows(i)(3))
                            If Convert.ToDouble(total) >= words(0) Then
                                j = j + 1
                                If Convert.ToDouble(total) >= Val(words(1)) + Val(words(0)) Then
                                    k = k + 1
                                End If
                            End If
                            If j <= 1 Then
                                currentRow = dt.NewRow()
                                For col As Integer = 0 To cDs.Tables(0).Columns.Count - 1
                                    currentRow(col) = cDs.Tables(0).Rows(i)(col)
                                Next

                                dt.Rows.Add(currentRow)
                            Else
                                If k <= 1 Then
                                    currentRow = dt1.NewRow()
                                    For col As Integer = 0 To cDs.Tables(0).Columns.Count - 1
                                        currentRow(col) = cDs.Tables(0).Rows(i)(col)
                                    Next

                                    dt1.Rows.Add(currentRow)
                                Else
                                    currentRow = dt2.NewRow()
                                    For col As Integer = 0 To cDs.Tables(0).Columns.Count - 1
                                        currentRow(col) = cDs.Tables(0).Rows(i)(col)
                                    Next

                                    dt2.Rows.Add(currentRow)
                                End If
                            End If
                        Else
                            total = total + CDec(cDs.Tables(0).Rows(i)(4))
                            If Convert.ToDouble(total) >= words(0) Then
                                j = j + 1
                                If Convert.ToDouble(total) >= Val(words(1)) + Val(words(0)) Then
                                    k = k + 1
                                End If
                            End If
                            If j <= 1 Then
                                currentRow = dt.NewRow()
                                For col As Integer = 0 To cDs.Tables(0).Columns.Count - 1
                                    currentRow(col) = cDs.Tables(0).Rows(i)(col)
                                Next

                                dt.Rows.Add(currentRow)
                            Else
                                If k <= 1 Then
                                    currentRow = dt1.NewRow()
                                    For col As Integer = 0 To cDs.Tables(0).Columns.Count - 1
                                        currentRow(col) = cDs.Tables(0).Rows(i)(col)
                                    Next

                                    dt1.Rows.Add(currentRow)
                                Else
                                    currentRow = dt2.NewRow()
                                    For col As Integer = 0 To cDs.Tables(0).Columns.Count - 1
                                        currentRow(col) = cDs.Tables(0).Rows(i)(col)
                                    Next

                                    dt2.Rows.Add(currentRow)
                                End If
                            End If
                        End If
                    Next
                ElseIf Pareto_ChkFlag = 3 Then
                    ' Mode 3 sums column 4, or column 5 with group-by. For a flag value outside 1
                    ' to 3 no loop runs, and all three class tables stay empty.
                    For i As Integer = 0 To cDs.Tables(0).Rows.Count - 1
                        If gReGroupBy = Nothing Then
                            total = total + CDec(cDs.Tables(0).Rows(i)(4))
                            If Convert.ToDouble(total) >= words(0) Then
                                j = j + 1
                                If Convert.ToDouble(total) >= Val(words(1)) + Val(words(0)) Then
                                    k = k + 1
                                End If
                            End If
                            If j <= 1 Then
                                currentRow = dt.NewRow()
                                For col As Integer = 0 To cDs.Tables(0).Columns.Count - 1
                                    currentRow(col) = cDs.Tables(0).Rows(i)(col)
                                Next
                                dt.Rows.Add(currentRow)
                            Else
                                If k <= 1 Then
                                    currentRow = dt1.NewRow()
                                    For col As Integer = 0 To cDs.Tables(0).Columns.Count - 1
                                        currentRow(col) = cDs.Tables(0).Rows(i)(col)
                                    Next
                                    dt1.Rows.Add(currentRow)
                                Else
                                    currentRow = dt2.NewRow()
                                    For col As Integer = 0 To cDs.Tables(0).Columns.Count - 1
                                        currentRow(col) = cDs.Tables(0).Rows(i)(col)
                                    Next
                                    dt2.Rows.Add(currentRow)
                                End If
                            End If
                        Else
                            ' The sum read here is the source of the rightmost cumulative cell,
                            ' column 7 (plus SelCount), in the group-by layout.
                            total = total + CDec(cDs.Tables(0).Rows(i)(5))
                            If Convert.ToDouble(total) >= words(0) Then
                                j = j + 1

                                If Convert.ToDouble(total) >= Val(words(1)) + Val(words(0)) Then
                                    k = k + 1
                                End If
                            End If
                            If j <= 1 Then
                                currentRow = dt.NewRow()
                                For col As Integer = 0 To cDs.Tables(0).Columns.Count - 1
                                    currentRow(col) = cDs.Tables(0).Rows(i)(col)
                                Next
                                dt.Rows.Add(currentRow)
                            Else
                                If k <= 1 Then
                                    currentRow = dt1.NewRow()
                                    For col As Integer = 0 To cDs.Tables(0).Columns.Count - 1
                                        currentRow(col) = cDs.Tables(0).Rows(i)(col)
                                    Next
                                    dt1.Rows.Add(currentRow)
                                Else
                                    currentRow = dt2.NewRow()
                                    For col As Integer = 0 To cDs.Tables(0).Columns.Count - 1
                                        currentRow(col) = cDs.Tables(0).Rows(i)(col)
                                    Next
                                    dt2.Rows.Add(currentRow)
                                End If
                            End If
                        End If
                    Next
                End If
            Catch ex As Exception
                ' Any failure while typing or filling the class tables stops the whole run here,
                ' and nothing is stored, shown or exported. Examples are a value that cannot
                ' convert to its target column type, or CDec on a non-numeric or empty cell.
                EndProgressBar()
                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End Try

            ' The classing is complete at this point. Everything after it only decides where the
            ' three tables go.
            EndProgressBar()

            ' A background trend-line run outside a template run calls Empty_Gridview_on_page_Load
            ' before taking the template branch below.
            If BG_TrendLine_Status = "Yes" And eCTemp <> "Yes" Then
                Call Empty_Gridview_on_page_Load()
            End If

            ' Template and background trend-line runs end here. They clear gReReRunStatus, set
            ' temp_GFunName and call AddTo_TemplateLog(1), and the class tables are neither stored
            ' nor shown.
            If eCTemp = "Yes" Or BG_TrendLine_Status = "Yes" Then
                gReReRunStatus = False
                temp_GFunName = "ABC Analysis"
                AddTo_TemplateLog(1)
            Else
                'Re-Sorting of Data Based SortBy field - Start
                If gReFirstFld = "None" Then
                    ' A first sort field of None, in any letter case, is replaced by the second
                    ' sort field.
                    gReFirstFld = gReSecFld
                Else
                    gReFirstFld = gReFirstFld
                End If
                gReSecFld = gReSecFld
                'Re-Sorting of Data Based SortBy field - End
                Try

                    ' The class tables are stored in the three shared DataSets before any form
                    ' binds to them. An exception from one Add is ignored and skips the Adds after
                    ' it, but the form below still receives all three tables.
                    ABC_cDs1.Tables.Add(dt)
                    ABC_cDs2.Tables.Add(dt1)
                    ABC_cDs3.Tables.Add(dt2)
                Catch ex As Exception

                End Try


                ' With TrendLineStatus True the tables stay stored above, but no form is built,
                ' shown or exported.
                If TrendLineStatus = False Then
                    ' The Using block disposes the form however the branch ends, including the
                    ' Exit Sub in the Excel path.
                    Using Fm As New Frm_ABCAnalysisResult
                    ' For example, cut-off 70 and ParetoPercentage 1400 give the caption "ABC
                    ' Analysis - 70% Value : 1400".
                    Fm.Lbl_Parato1.Text = "ABC Analysis" & " - " & words(0) & "% Value : " & ParetoPercentage
                    Fm.ChkFlag = Pareto_ChkFlag
                    Fm.DisplayType = gRePeriodType
                    Fm.Rule1 = words(0)
                    Fm.Rule2 = words(1)

                    'Focus.-Must Clear Gridview1,Gridview2,Gridview3 if change Current and Previous Option.
                    Fm.DataGridView1.DataSource = Nothing
                    Fm.DataGridView2.DataSource = Nothing
                    Fm.DataGridView3.DataSource = Nothing
                    Fm.DataGridView4.DataSource = Nothing

                    ' Each grid binds to the DefaultView of its table, a view over the same rows
                    ' stored in the DataSets. The fourth grid shows the full cDs table, including
                    ' both cumulative columns.
                    Fm.DataGridView1.DataSource = dt.DefaultView
                    Fm.DataGridView2.DataSource = dt1.DefaultView
                    Fm.DataGridView3.DataSource = dt2.DefaultView
                    Fm.DataGridView4.DataSource = cDs.Tables(0).DefaultView

                    ' The first three captions carry the three cut-offs, for example ABC-70,
                    ' ABC-20 and ABC-10. The tab control must have at least four pages.
                    Fm.TabControl1.TabPages(0).Text = "ABC" & "-" & words(0)
                    Fm.TabControl1.TabPages(1).Text = "ABC" & "-" & CStr(words(1))
                    Fm.TabControl1.TabPages(2).Text = "ABC" & "-" & CStr(words(2))
                    Fm.TabControl1.TabPages(3).Text = "All"

                    ' Result_Form chooses between a modal dialog and an Excel export. For any
                    ' other value the form is filled but never shown, and it is disposed at End
                    ' Using.
                    If Result_Form = "ResultForm" Then
                        Fm.ShowDialog()
                    ElseIf Result_Form = "ExcelSheet" Then
                        Dim dialog As DialogResult
                        Dim sPath_InitialPath As String

                        ' The name of the workbook active before the export is kept so it can be
                        ' reactivated after the sheet copy takes focus.
                        Dim Doubt_Wb_Name As String = Globals.ThisAddIn.Application.ActiveWorkbook.Name
                        ' Both shared lists are emptied before the form's export calls, so any
                        ' entries read afterwards were added after this point. AryClassifyFld
                        ' supplies the sheets to copy and AryClassifyDel the sheets to delete.
                        AryClassifyFld.Clear()
                        AryClassifyDel.Clear()
                        ' Alerts and screen updating stay off through the export, save and
                        ' deletions. Both are switched back on before this branch returns, and in
                        ' the outer handler.
                        Globals.ThisAddIn.Application.DisplayAlerts = False
                        Globals.ThisAddIn.Application.ScreenUpdating = False
                        ' GroupByValidation runs only when GroupByStatus is True and a group-by
                        ' field is set, and always before ExportToExcel.
                        If GroupByStatus = "True" Then
                            If gReGroupBy = Nothing Then
                            Else
                                Fm.GroupByValidation()
                            End If
                        End If
                        ' ExportToExcel works on the form filled above, which is never shown as a
                        ' dialog in this mode.
                        Fm.ExportToExcel()
                        Try
                            ' Only a WB_Status of New copies sheets into a separate workbook and
                            ' saves it. Otherwise nothing more is done after ExportToExcel.
                            If WB_Status = "New" Then
                                sPath_InitialPath = WB_Location
                                Dim sNew_WbName As String = WB_Name
                                Dim aryCount As Integer = 0
                                ' aryCount is the number of sheet names collected during the
                                ' export, and it chooses how many names the copy receives.
                                aryCount = AryClassifyFld.Count


                                ' Copy on a list of sheet names makes one new workbook that holds
                                ' all of them, and that workbook becomes active. Only counts 1 to
                                ' 15 are handled. With any other count nothing is copied or saved.
                                Select Case aryCount
                                    Case 1
                                        ' Every case runs the same three steps on the first
                                        ' aryCount names: select them together, activate the
                                        ' first, then copy. A name that is not a sheet of the
                                        ' active workbook throws, and the message below is shown
                                        ' before anything is saved.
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
                                    ' Leaving the Try here skips the sheet deletions as well as
                                    ' the save.
                                    Case Else
                                        Exit Try
                                End Select
                                ' Copy leaves the new workbook active, so it is captured here
                                ' before focus moves back. The reference is used at the end to
                                ' bring it to the front.
                                Dim NewWorkBook As Excel1._Workbook = CType(Globals.ThisAddIn.Application.ActiveWorkbook, Excel1._Workbook)

                                ' ChDir changes the process's current directory to the target
                                ' folder, and the change lasts beyond this call.
                                ChDir(sPath_InitialPath)
                                ' The file name is WB_Location and WB_Name joined with no
                                ' separator added, so WB_Location must end in one. The file is
                                ' saved as .xlsx without a backup, and with alerts off an existing
                                ' file of that name is replaced without a prompt.
                                Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(sPath_InitialPath & sNew_WbName, Excel1.XlFileFormat.xlOpenXMLWorkbook, , , , False)
                                ' Reactivating the original workbook by name makes the unqualified
                                ' Sheets calls below refer to it rather than to the new copy.
                                Globals.ThisAddIn.Application.Workbooks(Doubt_Wb_Name).Activate()

                                ' Each listed sheet is deleted from the original workbook, and
                                ' with alerts off Excel asks for no confirmation. A name that is
                                ' not found throws, so the remaining deletions are not done and
                                ' the new workbook is not brought forward.
                                For i As Integer = 0 To AryClassifyDel.Count - 1
                                    Dim Wb_StrName As String = Nothing
                                    Wb_StrName = AryClassifyDel(i).ToString
                                    Globals.ThisAddIn.Application.DisplayAlerts = False
                                    Globals.ThisAddIn.Application.Sheets(Wb_StrName).Delete()
                                Next
                                ' Leaves the new workbook in front.
                                NewWorkBook.Activate()
                            End If
                        Catch ex As Exception
                            ' Errors from the copy, save or delete steps are reported here. The
                            ' Excel settings are still restored below.
                            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End Try
                        EndProgressBar()
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                        ' The Excel path returns here, and leaving from inside Using still
                        ' disposes the form.
                        Exit Sub
                    End If
                    End Using
                End If
            End If
        Catch ex As Exception
            ' Errors not handled above end here silently after the Excel settings are restored.
            ' These include a gReIncrVal with too few parts and failures while showing or filling
            ' the form.
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
            EndPrb()
        End Try

    End Sub
End Class

' Splits the shared table cDs.Tables(0) into a Pareto head and tail, working only through shared
' state of GlobalVariable1. The caller must first set Pareto_ChkFlag (read as 1, 2 or 3),
' gReIncrVal, gReGroupBy, SelectedFldsCount and the output settings. After FrmResultsEarlyBinding
' succeeds and rows exist, two running-total columns are appended. Each row is then copied into
' one of two new typed tables: dt takes rows up to and including the one where a running sum first
' reaches the first percentage, and dt1 takes the rest. The run then either logs a template run
' through AddTo_TemplateLog, or stores dt and dt1 in P_cDs1 and P_cDs2 and passes them to a
' Frm_ParatoAnalysisResult dialog or its Excel export. Option Compare Text makes every = and <>
' string test here case-insensitive, such as eCTemp = "Yes", while String.Contains on column names
' stays case-sensitive.
Option Compare Text
Imports System.Net.Http
Imports System.Media
Imports System.IO
Imports Microsoft.Win32.TaskScheduler
Imports Prisarex_HtmlTextEditor
Imports System.Net.NetworkInformation
Imports System.Drawing.Text
Imports TaskScheduler
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports Microsoft.Office.Interop
Imports Excel = Microsoft.Office.Interop.Excel
Imports SolroTix.Frm_ParatoAnalysisResult
Imports vb = Microsoft.VisualBasic
Imports Outlook = Microsoft.Office.Interop.Outlook
Imports Word = Microsoft.Office.Interop.Word
Partial Public Class GlobalVariable1
#Region "Common-Function-Pareto"
    ''' <summary>
    ''' Runs the whole Pareto flow on cDs.Tables(0): appends running-total columns, splits the rows
    ''' into dt (up to the threshold) and dt1 (the rest), then logs the run, shows a result window
    ''' or exports to Excel. Every exception is caught and reported in an error
    ''' message.
    ''' </summary>
    Public Shared Sub CallParetoAnalysis()
        ' Failures that the inner Try blocks below do not handle land in the outer Catch, which
        ' ends the progress bar and shows the message. Examples are a bad gReIncrVal or a failure
        ' inside ExportToExcel.
        Try
            Dim aryPercentage() As String
            ' ParetoActualValue is used only for display: it is rounded and shown in the result
            ' label, and plays no part in deciding which rows go to dt or dt1.
            Dim ParetoActualValue As Double
            ' When FrmResultsEarlyBinding returns False, PRISAREX_Err_Msg is shown and the run
            ' stops. When it returns True but cDs.Tables(0) has no rows, "No Records Found" is
            ' shown instead. Both exits call EndProgressBar.
            If FrmResultsEarlyBinding() = True Then
                If cDs.Tables(0).Rows.Count = 0 Then
                    EndProgressBar()
                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            Else
                MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                EndProgressBar()
                Exit Sub
            End If

            ' EndProgressBar is followed at once by StartPrB, and EndProgressBar is called again
            ' on the later exit paths, including both Catch blocks that stop the run.
            EndProgressBar()
            StartPrB()

            ' gReIncrVal must hold two parts separated by "-", such as "80-20". Without a "-",
            ' index 1 throws and the outer Catch ends the run with an error message.
            aryPercentage = gReIncrVal.Split(CChar("-"))

            ' Trimming lets input such as "80 - 20" yield "80" and "20". The trimmed text feeds
            ' CDbl for the threshold, CInt for Rule1 and Rule2, and the label and tab captions, so
            ' surrounding spaces never reach those captions.
            aryPercentage(0) = aryPercentage(0).Trim
            aryPercentage(1) = aryPercentage(1).Trim

            ' The displayed value takes the first percentage of Pareto_FldCount for flag 1, or of
            ' Pareto_FldSum for flags 2 and 3. Example: "80-20" with Pareto_FldSum 5000 gives
            ' (5000 * 80) / 100 = 4000. Any other flag leaves it at 0.
            If Pareto_ChkFlag = 1 Then
                ParetoActualValue = (Pareto_FldCount * CDbl(aryPercentage(0))) / 100
            ElseIf Pareto_ChkFlag = 2 Then
                ParetoActualValue = (Pareto_FldSum * CDbl(aryPercentage(0))) / 100
            ElseIf Pareto_ChkFlag = 3 Then
                ParetoActualValue = (Pareto_FldSum * CDbl(aryPercentage(0))) / 100
            End If

            ' Both new columns go at the end of the table, after whatever columns the data already
            ' had, and the loop below reaches them by fixed index. For example, flag 1 with no
            ' group-by and no selected fields puts CumulativeTotal at 3 and CumulativePercentage
            ' at 4. Adding a name the table already holds throws, and the outer Catch reports it.
            cDs.Tables(0).Columns.Add("CumulativeTotal", If(Pareto_ChkFlag = 1, GetType(Integer), GetType(Decimal)))
            cDs.Tables(0).Columns.Add("CumulativePercentage", GetType(Decimal))

            ' Totals are filled strictly in row order, because each row adds its own value to the
            ' total already stored in the row before it. Values 50, 30 and 20 become totals 50, 80
            ' and 100.
            Try
                Dim k As Integer
                Dim groupby_fldscnt As Integer
                ' groupby_fldscnt is read once. When SelectedFldsCount is empty it is 0, so the
                ' offset branches would compute the same indices as the plain ones.
                groupby_fldscnt = SelectedFldsCount.Count
                ' Sources sit at fixed positions: flag 1 reads 1 and 2 (2 and 3 when grouped),
                ' flag 2 reads 2 and 3 (3 and 4), and flag 3 reads 3 and 4 (4 and 5). Each target
                ' is two columns further right. Only the target index is shifted by
                ' groupby_fldscnt.
                For k = 0 To cDs.Tables(0).Rows.Count - 1
                    If Pareto_ChkFlag = 1 Then
                        ' VB's = operator treats Nothing and "" alike, so either value of
                        ' gReGroupBy counts as no group-by. With a group-by, every source and
                        ' target moves one column right.
                        If gReGroupBy = vbNullString Then
                            If k = 0 Then
                                If SelectedFldsCount.Count = 0 Then
                                    ' Row 0 has no previous total, so each running total starts
                                    ' from that row's own value.
                                    cDs.Tables(0).Rows(k).Item(3) = cDs.Tables(0).Rows(k).Item(1)
                                    cDs.Tables(0).Rows(k).Item(4) = cDs.Tables(0).Rows(k).Item(2)
                                Else
                                    cDs.Tables(0).Rows(k).Item(3 + groupby_fldscnt) = cDs.Tables(0).Rows(k).Item(1)
                                    cDs.Tables(0).Rows(k).Item(4 + groupby_fldscnt) = cDs.Tables(0).Rows(k).Item(2)
                                End If

                            Else
                                If SelectedFldsCount.Count = 0 Then
                                    cDs.Tables(0).Rows(k).Item(3) = cDs.Tables(0).Rows(k).Item(1) + cDs.Tables(0).Rows(k - 1).Item(3)
                                    cDs.Tables(0).Rows(k).Item(4) = cDs.Tables(0).Rows(k).Item(2) + cDs.Tables(0).Rows(k - 1).Item(4)
                                Else
                                    cDs.Tables(0).Rows(k).Item(3 + groupby_fldscnt) = cDs.Tables(0).Rows(k).Item(1) + cDs.Tables(0).Rows(k - 1).Item(3 + groupby_fldscnt)
                                    cDs.Tables(0).Rows(k).Item(4 + groupby_fldscnt) = cDs.Tables(0).Rows(k).Item(2) + cDs.Tables(0).Rows(k - 1).Item(4 + groupby_fldscnt)
                                End If

                            End If
                        Else
                            ' With a group-by column present, the totals read from columns 2 and 3
                            ' and land in 4 and 5, before any groupby_fldscnt offset.
                            If k = 0 Then
                                If SelectedFldsCount.Count = 0 Then
                                    cDs.Tables(0).Rows(k).Item(4) = cDs.Tables(0).Rows(k).Item(2)
                                    cDs.Tables(0).Rows(k).Item(5) = cDs.Tables(0).Rows(k).Item(3)
                                Else
                                    cDs.Tables(0).Rows(k).Item(4 + groupby_fldscnt) = cDs.Tables(0).Rows(k).Item(2)
                                    cDs.Tables(0).Rows(k).Item(5 + groupby_fldscnt) = cDs.Tables(0).Rows(k).Item(3)
                                End If

                            Else
                                If SelectedFldsCount.Count = 0 Then
                                    cDs.Tables(0).Rows(k).Item(4) = cDs.Tables(0).Rows(k).Item(2) + cDs.Tables(0).Rows(k - 1).Item(4)
                                    cDs.Tables(0).Rows(k).Item(5) = cDs.Tables(0).Rows(k).Item(3) + cDs.Tables(0).Rows(k - 1).Item(5)
                                Else
                                    cDs.Tables(0).Rows(k).Item(4 + groupby_fldscnt) = cDs.Tables(0).Rows(k).Item(2) + cDs.Tables(0).Rows(k - 1).Item(4 + groupby_fldscnt)
                                    cDs.Tables(0).Rows(k).Item(5 + groupby_fldscnt) = cDs.Tables(0).Rows(k).Item(3) + cDs.Tables(0).Rows(k - 1).Item(5 + groupby_fldscnt)
                                End If


                            End If
                        End If

                    ElseIf Pareto_ChkFlag = 2 Then
                        ' Flag 2 applies the same running-total rule as flag 1, with every source
                        ' and target one column further right; flag 3 below is one column further
                        ' still.
                        If gReGroupBy = vbNullString Then
                            If k = 0 Then
                                If SelectedFldsCount.Count = 0 Then
                                    cDs.Tables(0).Rows(k).Item(4) = cDs.Tables(0).Rows(k).Item(2)
                                    cDs.Tables(0).Rows(k).Item(5) = cDs.Tables(0).Rows(k).Item(3)
                                Else
                                    cDs.Tables(0).Rows(k).Item(4 + groupby_fldscnt) = cDs.Tables(0).Rows(k).Item(2)
                                    cDs.Tables(0).Rows(k).Item(5 + groupby_fldscnt) = cDs.Tables(0).Rows(k).Item(3)
                                End If

                            Else
                                If SelectedFldsCount.Count = 0 Then
                                    cDs.Tables(0).Rows(k).Item(4) = cDs.Tables(0).Rows(k).Item(2) + cDs.Tables(0).Rows(k - 1).Item(4)
                                    cDs.Tables(0).Rows(k).Item(5) = cDs.Tables(0).Rows(k).Item(3) + cDs.Tables(0).Rows(k - 1).Item(5)
                                Else
                                    cDs.Tables(0).Rows(k).Item(4 + groupby_fldscnt) = cDs.Tables(0).Rows(k).Item(2) + cDs.Tables(0).Rows(k - 1).Item(4 + groupby_fldscnt)
                                    cDs.Tables(0).Rows(k).Item(5 + groupby_fldscnt) = cDs.Tables(0).Rows(k).Item(3) + cDs.Tables(0).Rows(k - 1).Item(5 + groupby_fldscnt)
                                End If

                            End If

                        Else
                            If k = 0 Then
                                If SelectedFldsCount.Count = 0 Then
                                    cDs.Tables(0).Rows(k).Item(5) = cDs.Tables(0).Rows(k).Item(3)
                                    cDs.Tables(0).Rows(k).Item(6) = cDs.Tables(0).Rows(k).Item(4)
                                Else
                                    cDs.Tables(0).Rows(k).Item(5 + groupby_fldscnt) = cDs.Tables(0).Rows(k).Item(3)
                                    cDs.Tables(0).Rows(k).Item(6 + groupby_fldscnt) = cDs.Tables(0).Rows(k).Item(4)
                                End If

                            Else
                                If SelectedFldsCount.Count = 0 Then
                                    cDs.Tables(0).Rows(k).Item(5) = cDs.Tables(0).Rows(k).Item(3) + cDs.Tables(0).Rows(k - 1).Item(5)
                                    cDs.Tables(0).Rows(k).Item(6) = cDs.Tables(0).Rows(k).Item(4) + cDs.Tables(0).Rows(k - 1).Item(6)
                                Else
                                    cDs.Tables(0).Rows(k).Item(5 + groupby_fldscnt) = cDs.Tables(0).Rows(k).Item(3) + cDs.Tables(0).Rows(k - 1).Item(5 + groupby_fldscnt)
                                    cDs.Tables(0).Rows(k).Item(6 + groupby_fldscnt) = cDs.Tables(0).Rows(k).Item(4) + cDs.Tables(0).Rows(k - 1).Item(6 + groupby_fldscnt)
                                End If


                            End If
                        End If

                    ElseIf Pareto_ChkFlag = 3 Then
                        If gReGroupBy = vbNullString Then
                            If k = 0 Then
                                If SelectedFldsCount.Count = 0 Then
                                    cDs.Tables(0).Rows(k).Item(5) = cDs.Tables(0).Rows(k).Item(3)
                                    cDs.Tables(0).Rows(k).Item(6) = cDs.Tables(0).Rows(k).Item(4)
                                Else
                                    cDs.Tables(0).Rows(k).Item(5 + groupby_fldscnt) = cDs.Tables(0).Rows(k).Item(3)
                                    cDs.Tables(0).Rows(k).Item(6 + groupby_fldscnt) = cDs.Tables(0).Rows(k).Item(4)
                                End If
                            Else
                                If SelectedFldsCount.Count = 0 Then
                                    cDs.Tables(0).Rows(k).Item(5) = cDs.Tables(0).Rows(k).Item(3) + cDs.Tables(0).Rows(k - 1).Item(5)
                                    cDs.Tables(0).Rows(k).Item(6) = cDs.Tables(0).Rows(k).Item(4) + cDs.Tables(0).Rows(k - 1).Item(6)
                                Else
                                    cDs.Tables(0).Rows(k).Item(5 + groupby_fldscnt) = cDs.Tables(0).Rows(k).Item(3) + cDs.Tables(0).Rows(k - 1).Item(5 + groupby_fldscnt)
                                    cDs.Tables(0).Rows(k).Item(6 + groupby_fldscnt) = cDs.Tables(0).Rows(k).Item(4) + cDs.Tables(0).Rows(k - 1).Item(6 + groupby_fldscnt)
                                End If

                            End If

                        Else
                            If k = 0 Then
                                If SelectedFldsCount.Count = 0 Then
                                    cDs.Tables(0).Rows(k).Item(6) = cDs.Tables(0).Rows(k).Item(4)
                                    cDs.Tables(0).Rows(k).Item(7) = cDs.Tables(0).Rows(k).Item(5)
                                Else
                                    cDs.Tables(0).Rows(k).Item(6 + groupby_fldscnt) = cDs.Tables(0).Rows(k).Item(4)
                                    cDs.Tables(0).Rows(k).Item(7 + groupby_fldscnt) = cDs.Tables(0).Rows(k).Item(5)
                                End If

                            Else
                                If SelectedFldsCount.Count = 0 Then
                                    cDs.Tables(0).Rows(k).Item(6) = cDs.Tables(0).Rows(k).Item(4) + cDs.Tables(0).Rows(k - 1).Item(6)
                                    cDs.Tables(0).Rows(k).Item(7) = cDs.Tables(0).Rows(k).Item(5) + cDs.Tables(0).Rows(k - 1).Item(7)
                                Else
                                    cDs.Tables(0).Rows(k).Item(6 + groupby_fldscnt) = cDs.Tables(0).Rows(k).Item(4) + cDs.Tables(0).Rows(k - 1).Item(6 + groupby_fldscnt)
                                    cDs.Tables(0).Rows(k).Item(7 + groupby_fldscnt) = cDs.Tables(0).Rows(k).Item(5) + cDs.Tables(0).Rows(k - 1).Item(7 + groupby_fldscnt)
                                End If

                            End If
                        End If
                    End If
                Next
            Catch ex As Exception
                ' Any error in the running totals only shows a warning and the run goes on. Rows
                ' already processed keep their totals, later ones keep DBNull, and the split below
                ' still works because it computes its own sum.
                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End Try

            ' dt and dt1 get identical schemas, in the same column order as cDs.Tables(0). The row
            ' copy below relies on this order because it sets values by index j.
            Dim dt = New DataTable
            Dim dt1 = New DataTable
            Try
                For i = 0 To cDs.Tables(0).Columns.Count - 1
                    Dim asd As String = Nothing
                    asd = cDs.Tables(0).Columns(i).ColumnName
                    ' The first matching test wins. Percentage, sum and CumulativePercentage
                    ' columns become Decimal, and so does CumulativeTotal unless the flag is 1.
                    ' Count columns and the flag 1 CumulativeTotal become Integer. Any other
                    ' column is added with no type and so holds String.
                    If asd.Contains("Percentage_") Or asd.Contains("Sum_") Or asd.Contains("CumulativePercentage") Or asd.Contains("Cumulative Percentage") Or (Pareto_ChkFlag <> 1 And asd.Contains("CumulativeTotal")) Then
                        dt.Columns.Add(cDs.Tables(0).Columns(i).ColumnName, GetType(Decimal))
                        dt1.Columns.Add(cDs.Tables(0).Columns(i).ColumnName, GetType(Decimal))
                    ElseIf asd.Contains("Count_") Or asd.Contains("CumulativeTotal") Or asd.Contains("Cumulative Total") Then
                        dt.Columns.Add(cDs.Tables(0).Columns(i).ColumnName, GetType(Integer))
                        dt1.Columns.Add(cDs.Tables(0).Columns(i).ColumnName, GetType(Integer))
                    Else
                        dt.Columns.Add(cDs.Tables(0).Columns(i).ColumnName)
                        dt1.Columns.Add(cDs.Tables(0).Columns(i).ColumnName)
                    End If

                Next

                ' With no selected fields, fixed positions are retyped after the name-based pass,
                ' overriding it. This works only because dt and dt1 hold no rows yet, since a
                ' DataColumn's DataType cannot change once its table has data. With selected
                ' fields, only the name-based types apply.
                If SelectedFldsCount.Count = 0 Then
                    If Pareto_ChkFlag = 1 Then
                        If gReGroupBy = vbNullString Then
                            ' Flag 1 with no group-by makes value columns 1 and 2 Decimal. The
                            ' appended CumulativeTotal at 3 and CumulativePercentage at 4 become
                            ' Integer and Decimal.
                            dt.Columns(1).DataType = GetType(Decimal)
                            dt.Columns(2).DataType = GetType(Decimal)
                            dt.Columns(3).DataType = GetType(Integer)
                            dt.Columns(4).DataType = GetType(Decimal)
                            dt1.Columns(1).DataType = GetType(Decimal)
                            dt1.Columns(2).DataType = GetType(Decimal)
                            dt1.Columns(3).DataType = GetType(Integer)
                            dt1.Columns(4).DataType = GetType(Decimal)
                        Else
                            dt.Columns(2).DataType = GetType(Decimal)
                            dt.Columns(3).DataType = GetType(Decimal)
                            dt.Columns(4).DataType = GetType(Integer)
                            dt.Columns(5).DataType = GetType(Decimal)

                            dt1.Columns(2).DataType = GetType(Decimal)
                            dt1.Columns(3).DataType = GetType(Decimal)
                            dt1.Columns(4).DataType = GetType(Integer)
                            dt1.Columns(5).DataType = GetType(Decimal)
                        End If
                    ElseIf Pareto_ChkFlag = 2 Then
                        If gReGroupBy = vbNullString Then
                            ' Flag 2 with no group-by also makes column 0 Decimal, so every value
                            ' in the first source column must convert to a number for the copy
                            ' below to succeed.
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
                        Else
                            ' Flag 2 with a group-by leaves columns 0 and 1 with their name-based
                            ' types and makes columns 2 to 6 Decimal.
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
                        End If
                    ElseIf Pareto_ChkFlag = 3 Then
                        If gReGroupBy = vbNullString Then
                            ' Flag 3 with no group-by makes columns 1 to 6 Decimal, and column 0
                            ' keeps its name-based type.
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
                        Else
                            ' Flag 3 with a group-by depends on gRePeriodType. "Details" makes
                            ' column 3 Integer and columns 4 to 7 Decimal. "Summary" makes column
                            ' 2 Integer and columns 3 to 7 Decimal. Any other value keeps every
                            ' name-based type.
                            If gRePeriodType = "Details" Then
                                ' A failure to retype column 3 is ignored and the column keeps its
                                ' name-based type. The retyping of columns 4 to 7 is not guarded,
                                ' so a failure there reaches the Catch that ends the run.
                                Try
                                    dt.Columns(3).DataType = GetType(Integer)
                                Catch ex As Exception

                                End Try
                                dt.Columns(4).DataType = GetType(Decimal)
                                dt.Columns(5).DataType = GetType(Decimal)
                                dt.Columns(6).DataType = GetType(Decimal)
                                dt.Columns(7).DataType = GetType(Decimal)

                                Try
                                    dt1.Columns(3).DataType = GetType(Integer)
                                Catch ex As Exception

                                End Try

                                dt1.Columns(4).DataType = GetType(Decimal)
                                dt1.Columns(5).DataType = GetType(Decimal)
                                dt1.Columns(6).DataType = GetType(Decimal)
                                dt1.Columns(7).DataType = GetType(Decimal)
                            ElseIf gRePeriodType = "Summary" Then
                                ' Both retypes share one guarded block, so if column 2 cannot
                                ' become Integer, column 3 also keeps its name-based type.
                                Try
                                    dt.Columns(2).DataType = GetType(Integer)
                                    dt.Columns(3).DataType = GetType(Decimal)
                                Catch ex As Exception

                                End Try

                                dt.Columns(4).DataType = GetType(Decimal)
                                dt.Columns(5).DataType = GetType(Decimal)
                                dt.Columns(6).DataType = GetType(Decimal)
                                dt.Columns(7).DataType = GetType(Decimal)

                                Try
                                    dt1.Columns(2).DataType = GetType(Integer)
                                    dt1.Columns(3).DataType = GetType(Decimal)
                                Catch ex As Exception

                                End Try

                                dt1.Columns(4).DataType = GetType(Decimal)
                                dt1.Columns(5).DataType = GetType(Decimal)
                                dt1.Columns(6).DataType = GetType(Decimal)
                                dt1.Columns(7).DataType = GetType(Decimal)

                            End If
                        End If
                    End If
                End If

                ' sum is a Decimal running total recomputed from the source values rather than
                ' read from the appended columns. ChkCnt counts rows whose running sum has reached
                ' the threshold. It never decreases, so once it passes 1 every later row goes to
                ' dt1.
                Dim dr As DataRow
                Dim sum As Decimal = 0
                Dim ChkCnt As Integer = 0
                ' Columns summed: flag 1 uses 2, or 3 when grouped. Flag 2 uses 3, or 4 when grouped.
                ' Flag 3 uses 4, or 5 when grouped.
                If Pareto_ChkFlag = 1 Then
                    ' Rows go to dt while ChkCnt is at most 1: every row before the threshold plus
                    ' the first row that reaches it. Example with threshold 80 and values 50, 25,
                    ' 15 and 10: sums are 50, 75, 90 and 100, and ChkCnt becomes 0, 0, 1 and 2.
                    ' The first three rows go to dt and the last to dt1. If the threshold is never
                    ' reached, dt1 stays empty.
                    For i = 0 To cDs.Tables(0).Rows.Count - 1

                        If gReGroupBy = vbNullString Then
                            ' CDec throws on a DBNull or non-numeric value, and the Catch below
                            ' then ends the run with nothing shown or stored.
                            sum = sum + CDec(cDs.Tables(0).Rows(i).Item(2))
                            ' The running sum is compared with the first percentage itself, such
                            ' as 80, and not with ParetoActualValue.
                            If sum >= CDbl(aryPercentage(0)) Then
                                ChkCnt = ChkCnt + 1
                            End If

                            If ChkCnt <= 1 Then
                                dr = dt.NewRow
                                ' Each value is converted to the column type of dt. A value that
                                ' cannot convert, such as text in a Decimal column, throws, and
                                ' the Catch below ends the run with an error message.
                                For j = 0 To cDs.Tables(0).Columns.Count - 1
                                    dr.Item(j) = cDs.Tables(0).Rows(i).Item(j)
                                Next
                                dt.Rows.Add(dr)
                            Else
                                dr = dt1.NewRow
                                For j = 0 To cDs.Tables(0).Columns.Count - 1
                                    dr.Item(j) = cDs.Tables(0).Rows(i).Item(j)
                                Next
                                dt1.Rows.Add(dr)
                            End If

                        Else
                            ' As in the other summing branches, the summed column index is not
                            ' shifted by groupby_fldscnt.
                            sum = sum + CDec(cDs.Tables(0).Rows(i).Item(3))
                            If sum >= CDbl(aryPercentage(0)) Then
                                ChkCnt = ChkCnt + 1
                            End If

                            If ChkCnt <= 1 Then
                                dr = dt.NewRow
                                For j = 0 To cDs.Tables(0).Columns.Count - 1
                                    dr.Item(j) = cDs.Tables(0).Rows(i).Item(j)
                                Next
                                dt.Rows.Add(dr)
                            Else
                                dr = dt1.NewRow
                                For j = 0 To cDs.Tables(0).Columns.Count - 1
                                    dr.Item(j) = cDs.Tables(0).Rows(i).Item(j)
                                Next
                                dt1.Rows.Add(dr)
                            End If
                        End If
                    Next

                ElseIf Pareto_ChkFlag = 2 Then
                    ' Flag 2 uses the same split rule as flag 1; only the summed column differs.
                    For i = 0 To cDs.Tables(0).Rows.Count - 1
                        If gReGroupBy = vbNullString Then
                            sum = sum + CDec(cDs.Tables(0).Rows(i).Item(3))
                            If sum >= CDbl(aryPercentage(0)) Then
                                ChkCnt = ChkCnt + 1
                            End If

                            If ChkCnt <= 1 Then
                                dr = dt.NewRow
                                For j = 0 To cDs.Tables(0).Columns.Count - 1
                                    dr.Item(j) = cDs.Tables(0).Rows(i).Item(j)
                                Next
                                dt.Rows.Add(dr)
                            Else
                                dr = dt1.NewRow
                                For j = 0 To cDs.Tables(0).Columns.Count - 1
                                    dr.Item(j) = cDs.Tables(0).Rows(i).Item(j)
                                Next
                                dt1.Rows.Add(dr)
                            End If
                        Else
                            sum = sum + CDec(cDs.Tables(0).Rows(i).Item(4))
                            If sum >= CDbl(aryPercentage(0)) Then
                                ChkCnt = ChkCnt + 1
                            End If

                            If ChkCnt <= 1 Then
                                dr = dt.NewRow
                                For j = 0 To cDs.Tables(0).Columns.Count - 1
                                    dr.Item(j) = cDs.Tables(0).Rows(i).Item(j)
                                Next
                                dt.Rows.Add(dr)
                            Else
                                dr = dt1.NewRow
                                For j = 0 To cDs.Tables(0).Columns.Count - 1
                                    dr.Item(j) = cDs.Tables(0).Rows(i).Item(j)
                                Next
                                dt1.Rows.Add(dr)
                            End If
                        End If

                    Next

                ElseIf Pareto_ChkFlag = 3 Then
                    ' Flag 3 uses the same split rule again, with the summed column one position
                    ' further right than for flag 2.
                    For i = 0 To cDs.Tables(0).Rows.Count - 1
                        If gReGroupBy = vbNullString Then
                            sum = sum + CDec(cDs.Tables(0).Rows(i).Item(4))
                            If sum >= CDbl(aryPercentage(0)) Then
                                ChkCnt = ChkCnt + 1
                            End If

                            If ChkCnt <= 1 Then
                                dr = dt.NewRow
                                For j = 0 To cDs.Tables(0).Columns.Count - 1
                                    dr.Item(j) = cDs.Tables(0).Rows(i).Item(j)
                                Next
                                dt.Rows.Add(dr)
                            Else
                                dr = dt1.NewRow
                                For j = 0 To cDs.Tables(0).Columns.Count - 1
                                    dr.Item(j) = cDs.Tables(0).Rows(i).Item(j)
                                Next
                                dt1.Rows.Add(dr)
                            End If
                        Else
                            sum = sum + CDec(cDs.Tables(0).Rows(i).Item(5))
                            If sum >= CDbl(aryPercentage(0)) Then
                                ChkCnt = ChkCnt + 1
                            End If

                            If ChkCnt <= 1 Then
                                dr = dt.NewRow
                                For j = 0 To cDs.Tables(0).Columns.Count - 1
                                    dr.Item(j) = cDs.Tables(0).Rows(i).Item(j)
                                Next
                                dt.Rows.Add(dr)
                            Else
                                dr = dt1.NewRow
                                For j = 0 To cDs.Tables(0).Columns.Count - 1
                                    dr.Item(j) = cDs.Tables(0).Rows(i).Item(j)
                                Next
                                dt1.Rows.Add(dr)
                            End If
                        End If
                    Next
                End If
            Catch ex As Exception
                ' An error while building or filling dt and dt1 stops the run, unlike the warning
                ' after the running totals, so nothing is logged, stored or shown.
                EndProgressBar()
                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
            EndProgressBar()

            ' Empty_Gridview_on_page_Load is called only when BG_TrendLine_Status is "Yes" and
            ' eCTemp is not "Yes", just before the template-log path below.
            If BG_TrendLine_Status = "Yes" And eCTemp <> "Yes" Then
                Empty_Gridview_on_page_Load()
            End If
            ' If either eCTemp or BG_TrendLine_Status is "Yes", the run ends by calling
            ' AddTo_TemplateLog(1), and dt and dt1 are neither stored nor shown. gReReRunStatus
            ' and temp_GFunName are set before that call, so their new values are already in place
            ' when it runs.
            If eCTemp = "Yes" Or BG_TrendLine_Status = "Yes" Then
                gReReRunStatus = False
                temp_GFunName = "Pareto Analysis"
                Call AddTo_TemplateLog(1)
            Else

                ' A first field of "None" is replaced by the value of gReSecFld.
                If gReFirstFld = "None" Then
                    gReFirstFld = gReSecFld
                Else
                    gReFirstFld = gReFirstFld
                End If
                gReSecFld = gReSecFld
                ' Adding dt and dt1 to P_cDs1 and P_cDs2 keeps them reachable after this method
                ' returns. Any error from these adds, such as an unset dataset, is ignored and the
                ' display step still runs.
                Try
                    P_cDs1.Tables.Add(dt)
                    P_cDs2.Tables.Add(dt1)
                Catch ex As Exception

                End Try


                ' With TrendLineStatus True nothing is shown, and the tables remain only in P_cDs1
                ' and P_cDs2.
                If TrendLineStatus = True Then
                Else

                    ' A new result form is built for each run and disposed at the end of this
                    ' branch, after the dialog closes or the export finishes.
                    Dim objResultForm As New Frm_ParatoAnalysisResult

                    ParetoActualValue = Math.Round(ParetoActualValue, 2)
                    ' Example: "80-20" with a flag 2 sum of 5000 gives the label "Pareto - 80%
                    ' Value : 4000".
                    objResultForm.Lbl_Parato1.Text = "Pareto - " & aryPercentage(0) & "% Value : " & ParetoActualValue
                    objResultForm.ChkFlag = Pareto_ChkFlag

                    objResultForm.DisplayType = gRePeriodType
                    ' CInt rounds halves to the nearest even integer, so "80.5" gives Rule1 80
                    ' while the split used 80.5. The second part is parsed as a number for the
                    ' first time here, so non-numeric text there throws into the outer Catch only
                    ' now, after the tables were already stored.
                    objResultForm.Rule1 = CInt(aryPercentage(0))
                    objResultForm.Rule2 = CInt(aryPercentage(1))


                    ' Grids 1 and 2 show dt and dt1 through their default views. Grid 3 shows the
                    ' whole source table, including the appended running-total columns.
                    objResultForm.DataGridView1.DataSource = Nothing
                    objResultForm.DataGridView2.DataSource = Nothing
                    objResultForm.DataGridView3.DataSource = Nothing
                    objResultForm.DataGridView1.DataSource = dt.DefaultView
                    objResultForm.DataGridView2.DataSource = dt1.DefaultView
                    objResultForm.DataGridView3.DataSource = cDs.Tables(0).DefaultView

                    ' Tab captions come from the two percentages, such as "Pareto - 80" and
                    ' "Pareto - 20".
                    objResultForm.TabControl1.TabPages(0).Text = "Pareto - " & aryPercentage(0) & ""
                    objResultForm.TabControl1.TabPages(1).Text = "Pareto - " & aryPercentage(1) & ""
                    objResultForm.Btn_Excel_Chart.Visible = False


                    ' ShowDialog blocks until the form closes, so Dispose runs only afterwards. A
                    ' Result_Form value other than "ResultForm" or "ExcelSheet" shows nothing and
                    ' just disposes the form.
                    If Result_Form = "ResultForm" Then
                        objResultForm.ShowDialog()

                    ElseIf Result_Form = "ExcelSheet" Then
                        ' The active workbook's name is kept so that workbook can be reactivated
                        ' after the copied sheets are saved as a separate workbook.
                        Dim BName As String
                        BName = Globals.ThisAddIn.Application.ActiveWorkbook.Name
                        ' Both lists are cleared before GroupByValidation and ExportToExcel, so
                        ' only entries added during this run are read below. AryClassifyFld gives
                        ' the sheet names to copy and AryClassifyDel the sheet names to delete.
                        AryClassifyFld.Clear()
                        AryClassifyDel.Clear()
                        ' Alerts and screen updates stay off through the export, copy, save and
                        ' deletions, so Excel does not ask before each sheet delete. Both are
                        ' turned back on after the inner Try, including when that Try caught an
                        ' error.
                        Globals.ThisAddIn.Application.DisplayAlerts = False
                        Globals.ThisAddIn.Application.ScreenUpdating = False
                        ' GroupByValidation runs only when GroupByStatus is "True" and gReGroupBy
                        ' is not empty, and always before ExportToExcel.
                        If GroupByStatus = "True" Then
                            If gReGroupBy = vbNullString Then
                            Else
                                objResultForm.GroupByValidation()
                            End If
                        End If

                        objResultForm.ExportToExcel()
                        Try
                            ' Only with WB_Status "New" are sheets copied into a new workbook;
                            ' otherwise the export stays in the current workbook.
                            If WB_Status = "New" Then
                                Dim Path As String
                                Dim filename As String
                                ' Path and filename are joined with no separator, so WB_Location
                                ' must end with a path separator. ChDir also makes that folder the
                                ' current directory.
                                Path = WB_Location
                                filename = WB_Name
                                Dim aryCnt As Integer = 0
                                aryCnt = AryClassifyFld.Count
                                ' Only 1 to 15 sheet names are handled. With zero names, or more
                                ' than 15, nothing is copied or saved.
                                Select Case aryCnt

                                    ' Each case selects the named sheets as a group, activates the
                                    ' first and copies the group. Copy with no destination places
                                    ' the sheets in a new workbook, which Excel makes active.
                                    Case 1
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Select()
                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate

                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Copy()
                                    ' Cases 2 to 15 repeat this with the first N names. A name
                                    ' with no matching sheet in the active workbook throws, and
                                    ' the Catch below reports it.
                                    Case 2
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Select()
                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate

                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Copy()

                                    Case 3
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2)}).Select()
                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate

                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2)}).Copy()

                                    Case 4
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3)}).Select()
                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate

                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3)}).Copy()

                                    Case 5
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4)}).Select()
                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate

                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4)}).Copy()

                                    Case 6
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5)}).Select()
                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate

                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5)}).Copy()

                                    Case 7
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6)}).Select()
                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate

                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6)}).Copy()

                                    Case 8
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7)}).Select()
                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate

                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7)}).Copy()

                                    Case 9
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8)}).Select()
                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate

                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8)}).Copy()

                                    Case 10
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9)}).Select()
                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate

                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9)}).Copy()

                                    Case 11
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10)}).Select()
                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate

                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10)}).Copy()

                                    Case 12
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11)}).Select()
                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate

                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11)}).Copy()

                                    Case 13
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11), AryClassifyFld(12)}).Select()
                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate

                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11), AryClassifyFld(12)}).Copy()

                                    Case 14
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11), AryClassifyFld(12), AryClassifyFld(13)}).Select()
                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate

                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11), AryClassifyFld(12), AryClassifyFld(13)}).Copy()

                                    Case 15
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11), AryClassifyFld(12), AryClassifyFld(13), AryClassifyFld(14)}).Select()
                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate

                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11), AryClassifyFld(12), AryClassifyFld(13), AryClassifyFld(14)}).Copy()

                                    Case Else
                                        ' Exit Try leaves the guarded block at once, so no sheet
                                        ' of the original workbook is deleted either.
                                        Exit Try
                                End Select
                                ' The reference is taken while the copied workbook is active, so
                                ' that workbook can be brought back after the original is
                                ' activated for deletions.
                                Dim NewWorkBook As Excel._Workbook = CType(Globals.ThisAddIn.Application.ActiveWorkbook, Excel._Workbook)

                                ChDir(Path)
                                ' The new workbook is saved in the xlsx format given by
                                ' xlOpenXMLWorkbook, with CreateBackup False. With alerts off, an
                                ' existing file of the same name is overwritten without a prompt.
                                Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(Path & filename, Excel.XlFileFormat.xlOpenXMLWorkbook, , , , False, Excel.XlSaveAsAccessMode.xlNoChange)
                                ' The original workbook, found by the name kept earlier, must be
                                ' active before the deletions because Application.Sheets refers to
                                ' the active workbook.
                                Globals.ThisAddIn.Application.Workbooks(BName).Activate()
                                ' Each sheet named in AryClassifyDel is deleted from the original
                                ' workbook. A name with no matching sheet throws, and the Catch
                                ' then skips the remaining deletions and the reactivation of the
                                ' new workbook.
                                For k = 0 To AryClassifyDel.Count - 1
                                    Dim SheetName As String = Nothing
                                    SheetName = AryClassifyDel(k).ToString
                                    Globals.ThisAddIn.Application.DisplayAlerts = False
                                    Globals.ThisAddIn.Application.Sheets(SheetName).Delete()
                                Next
                                ' Reactivating the copied workbook leaves it in front once the
                                ' deletions are done.
                                NewWorkBook.Activate()
                            Else

                            End If
                        Catch ex As Exception
                            ' An Excel error in the copy, save or delete steps only shows a
                            ' message. The progress bar, alerts and screen updating are still
                            ' restored just after.
                            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                        EndProgressBar()
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                    End If
                    ' Disposal follows the dialog or export, and also runs when Result_Form
                    ' matched neither output choice.
                    objResultForm.Dispose()

                End If

            End If
        Catch ex As Exception
            ' Errors outside the inner handlers end here: the progress bar is ended and the
            ' message shown. In the Excel branch, alerts and screen updating are then not turned
            ' back on.
            EndProgressBar()
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub

#End Region

End Class

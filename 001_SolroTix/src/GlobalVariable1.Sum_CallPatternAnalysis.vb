' Splits the rows of cDs into four ABCD bands, based on how their running share crosses cut-offs
' taken from gReIncrVal, then logs, shows or exports those bands. The method first adds two
' running-total columns to cDs. It then builds four empty tables with cDs's column names and
' mode-specific types, and copies each row into the band its cumulative share has reached.
' Pareto_ChkFlag (1, 2 or 3) and whether gReGroupBy is set decide which column indexes hold the
' measures and the running totals. The bands then go to the template log, to
' Frm_PatternAnalysisResult as a dialog, or to Excel through that form's export. Option Compare
' Text makes string tests such as eCTemp = "Yes" and gRePeriodType = "Details" ignore case.
Option Compare Text

Imports Microsoft.Office.Interop.Excel
Imports Microsoft.VisualStudio.Tools.Applications.Runtime
Imports Microsoft.Win32
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Decimal
Imports System.IO
Imports System.Net.NetworkInformation
Imports System.Runtime.InteropServices.ComTypes
Imports System.Security.Cryptography

Partial Public Class GlobalVariable1
    ''' <summary>
    ''' Works only on shared state: cDs must already hold the result table, gReIncrVal the cut-off
    ''' string, and Pareto_ChkFlag the mode. The indexes written below line up with the two added
    ''' columns only when cDs arrives with exactly three source columns for flag 1, four for flag 2
    ''' or five for flag 3, plus one more for each when gReGroupBy is set. Any other Pareto_ChkFlag
    ''' value still adds both columns but leaves them empty, leaves all four band tables without
    ''' rows, and leaves ValueLimit at 0.
    ''' </summary>
    Public Shared Sub Sum_CallPatternAnalysis()
        ' Holds the four trimmed cut-off parts. The first three set the band boundaries; the
        ' fourth is used only as the title of the last band's tab.
        Dim HVAL() As String
        ' ValueLimit keeps its default 0 unless Pareto_ChkFlag is 1, 2 or 3, and it is used only
        ' in the result form's label.
        Dim HValue, ValueLimit As Double

        Try
            ' On False, PRISAREX_Err_Msg is shown and nothing else runs. An empty result also stops
            ' here, before any columns are added.
            If FrmResultsEarlyBinding() = True Then
                ' Both early exits call EndProgressBar, as the normal path does just below, so
                ' every way out of this check calls it once before leaving.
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
            ' EndProgressBar and StartPrB are called before the parsing and summing below.
            ' EndProgressBar is called again once the band tables are filled, or from the
            ' band-building handler if filling them fails.
            EndProgressBar()

            StartPrB()

            ' The cut-off string holds four parts separated by "-", for example "70-20-5-5". Fewer
            ' than four parts throws on the HVAL indexes, and the outer catch ends the run with
            ' a message. A part with its own minus sign would also be split here.
            HVAL = gReIncrVal.Split("-")
            ' Trimming lets "70 - 20 - 5 - 5" behave like "70-20-5-5" and keeps spaces out of the
            ' tab titles and the label built from these parts later.
            HVAL(0) = HVAL(0).Trim()
            HVAL(1) = HVAL(1).Trim()
            HVAL(2) = HVAL(2).Trim()
            HVAL(3) = HVAL(3).Trim()

            ' Worked example: with gReIncrVal "70-20-5-5" and Pareto_FldSum 2000 under flag 2 or
            ' 3, ValueLimit is 2000 * 70 / 100 = 1400. Flag 1 takes the same share of
            ' Pareto_FldCount instead. CDbl throws on a non-numeric first part, and the outer
            ' handler then ends the run.
            If Pareto_ChkFlag = 1 Then
                ValueLimit = (Pareto_FldCount * CDbl(HVAL(0))) / 100
            ElseIf Pareto_ChkFlag = 2 Then
                ValueLimit = (Pareto_FldSum * CDbl(HVAL(0))) / 100
            ElseIf Pareto_ChkFlag = 3 Then
                ValueLimit = (Pareto_FldSum * CDbl(HVAL(0))) / 100
            End If
            ' CumulativeTotal is Integer for flag 1 and Decimal otherwise; CumulativePercentage is
            ' Decimal in every mode. These typed columns convert each sum assigned in the loop
            ' below, and a value that cannot be converted throws there and is reported by that
            ' loop's handler.
            cDs.Tables(0).Columns.Add("CumulativeTotal", If(Pareto_ChkFlag = 1, GetType(Integer), GetType(Decimal)))
            cDs.Tables(0).Columns.Add("CumulativePercentage", GetType(Decimal))


            Try
                ' Each row adds its own value to the previous row's running total, so the bands
                ' follow the row order in which cDs arrives; nothing here sorts it. Flag 1 sums
                ' columns 1 and 2, flag 2 sums columns 2 and 3, and flag 3 sums columns 3 and 4,
                ' each shifted one place right when gReGroupBy is set. Any exception stops the
                ' loop with a message; later rows keep DBNull in the two new columns.
                For C = 0 To cDs.Tables(0).Rows.Count - 1
                    ' Pareto_ChkFlag and gReGroupBy are tested again for every row, but neither
                    ' changes inside the loop, so every row of one run takes the same branch.
                    If Pareto_ChkFlag = 1 Then
                        If gReGroupBy = Nothing Then
                            ' Row 0 has no previous row to add to, so it copies its own values.
                            ' Every later row adds its values to the totals already stored one row
                            ' up. Example under flag 1 with no group-by: column 1 values 5, 3, 2
                            ' give column 3 values 5, 8, 10, and column 2 values 50, 30, 20 give
                            ' column 4 values 50, 80, 100.
                            If C = 0 Then
                                cDs.Tables(0).Rows(C)(3) = cDs.Tables(0).Rows(C)(1)
                                cDs.Tables(0).Rows(C)(4) = cDs.Tables(0).Rows(C)(2)
                            Else
                                ' Both operands are Object, so the addition is resolved at run
                                ' time from the stored values. A value that cannot be added as a
                                ' number throws, and the handler below reports it.
                                cDs.Tables(0).Rows(C)(3) = cDs.Tables(0).Rows(C)(1) + cDs.Tables(0).Rows(C - 1)(3)
                                cDs.Tables(0).Rows(C)(4) = cDs.Tables(0).Rows(C)(2) + cDs.Tables(0).Rows(C - 1)(4)
                            End If

                        Else
                            If C = 0 Then
                                cDs.Tables(0).Rows(C)(4) = cDs.Tables(0).Rows(C)(2)
                                cDs.Tables(0).Rows(C)(5) = cDs.Tables(0).Rows(C)(3)
                            Else
                                cDs.Tables(0).Rows(C)(4) = cDs.Tables(0).Rows(C)(2) + cDs.Tables(0).Rows(C - 1)(4)
                                cDs.Tables(0).Rows(C)(5) = cDs.Tables(0).Rows(C)(3) + cDs.Tables(0).Rows(C - 1)(5)
                            End If
                        End If
                    ElseIf Pareto_ChkFlag = 2 Then
                        If gReGroupBy = Nothing Then
                            If C = 0 Then
                                cDs.Tables(0).Rows(C)(4) = cDs.Tables(0).Rows(C)(2)
                                cDs.Tables(0).Rows(C)(5) = cDs.Tables(0).Rows(C)(3)
                            Else
                                cDs.Tables(0).Rows(C)(4) = cDs.Tables(0).Rows(C)(2) + cDs.Tables(0).Rows(C - 1)(4)
                                cDs.Tables(0).Rows(C)(5) = cDs.Tables(0).Rows(C)(3) + cDs.Tables(0).Rows(C - 1)(5)
                            End If
                        Else

                            If C = 0 Then

                                cDs.Tables(0).Rows(C)(5) = cDs.Tables(0).Rows(C)(3)
                                cDs.Tables(0).Rows(C)(6) = cDs.Tables(0).Rows(C)(4)
                            Else
                                cDs.Tables(0).Rows(C)(5) = cDs.Tables(0).Rows(C)(3) + cDs.Tables(0).Rows(C - 1)(5)
                                cDs.Tables(0).Rows(C)(6) = cDs.Tables(0).Rows(C)(4) + cDs.Tables(0).Rows(C - 1)(6)
                            End If
                        End If
                    ElseIf Pareto_ChkFlag = 3 Then
                        If gReGroupBy = Nothing Then
                            If C = 0 Then
                                cDs.Tables(0).Rows(C)(5) = cDs.Tables(0).Rows(C)(3)
                                cDs.Tables(0).Rows(C)(6) = cDs.Tables(0).Rows(C)(4)
                            Else
                                cDs.Tables(0).Rows(C)(5) = cDs.Tables(0).Rows(C)(3) + cDs.Tables(0).Rows(C - 1)(5)
                                cDs.Tables(0).Rows(C)(6) = cDs.Tables(0).Rows(C)(4) + cDs.Tables(0).Rows(C - 1)(6)
                            End If
                        Else
                            If C = 0 Then
                                cDs.Tables(0).Rows(C)(6) = cDs.Tables(0).Rows(C)(4)
                                cDs.Tables(0).Rows(C)(7) = cDs.Tables(0).Rows(C)(5)
                            Else
                                cDs.Tables(0).Rows(C)(6) = cDs.Tables(0).Rows(C)(4) + cDs.Tables(0).Rows(C - 1)(6)
                                cDs.Tables(0).Rows(C)(7) = cDs.Tables(0).Rows(C)(5) + cDs.Tables(0).Rows(C - 1)(7)
                            End If

                        End If
                    End If
                Next
            Catch ex As Exception
                ' The run continues after this message. The banding below sums the source column
                ' itself rather than reading the cumulative columns, so it is not affected. The
                ' cumulative columns are still copied into the band tables exactly as they stand.
                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

            ' There is one table per band. Each is built empty here and filled only by the band
            ' loop below. On the display path each is bound to its own grid, and on the
            ' non-template path each is also added to one of ABCD_cDs1 to ABCD_cDs4.
            Dim DsAry_T1 As New System.Data.DataTable
            Dim DsAry_T2 As New System.Data.DataTable
            Dim DsAry_T3 As New System.Data.DataTable
            Dim DsAry_T4 As New System.Data.DataTable

            Try
                ' Columns.Add with only a name creates String columns. Each band table therefore
                ' gets cDs's column names in cDs's order, including the two cumulative columns,
                ' and index i refers to the same column in both. The type settings below override
                ' String only at the indexes they list.
                For i = 0 To cDs.Tables(0).Columns.Count - 1
                    DsAry_T1.Columns.Add(cDs.Tables(0).Columns(i).ColumnName)
                    DsAry_T2.Columns.Add(cDs.Tables(0).Columns(i).ColumnName)
                    DsAry_T3.Columns.Add(cDs.Tables(0).Columns(i).ColumnName)
                    DsAry_T4.Columns.Add(cDs.Tables(0).Columns(i).ColumnName)
                Next
                ' DataType can only be changed while a table holds no rows, so every type is set
                ' here before the band loop adds any row. Indexes not listed stay String. A listed
                ' index beyond the column count throws, which ends the run through the handler of
                ' this block, unless that index sits inside one of the small Try blocks.
                If Pareto_ChkFlag = 1 Then
                    If gReGroupBy = Nothing Then
                        ' Flag 1 without group-by: columns 1 and 2 and the CumulativePercentage
                        ' position are Decimal, and column 3 is Integer to match CumulativeTotal.
                        ' Column 0 stays String. The same four settings repeat for each band
                        ' table, so all four bind to their grids with the same column types.
                        DsAry_T1.Columns(1).DataType = GetType(Decimal)
                        DsAry_T1.Columns(2).DataType = GetType(Decimal)
                        DsAry_T1.Columns(3).DataType = GetType(Integer)
                        DsAry_T1.Columns(4).DataType = GetType(Decimal)
                        DsAry_T2.Columns(1).DataType = GetType(Decimal)
                        DsAry_T2.Columns(2).DataType = GetType(Decimal)
                        DsAry_T2.Columns(3).DataType = GetType(Integer)
                        DsAry_T2.Columns(4).DataType = GetType(Decimal)
                        DsAry_T3.Columns(1).DataType = GetType(Decimal)
                        DsAry_T3.Columns(2).DataType = GetType(Decimal)
                        DsAry_T3.Columns(3).DataType = GetType(Integer)
                        DsAry_T3.Columns(4).DataType = GetType(Decimal)
                        DsAry_T4.Columns(1).DataType = GetType(Decimal)
                        DsAry_T4.Columns(2).DataType = GetType(Decimal)
                        DsAry_T4.Columns(3).DataType = GetType(Integer)
                        DsAry_T4.Columns(4).DataType = GetType(Decimal)
                    Else
                        ' With a group-by every index moves up by one, which leaves columns 0 and
                        ' 1 as String.
                        DsAry_T1.Columns(2).DataType = GetType(Decimal)
                        DsAry_T1.Columns(3).DataType = GetType(Decimal)
                        DsAry_T1.Columns(4).DataType = GetType(Integer)
                        DsAry_T1.Columns(5).DataType = GetType(Decimal)
                        DsAry_T2.Columns(2).DataType = GetType(Decimal)
                        DsAry_T2.Columns(3).DataType = GetType(Decimal)
                        DsAry_T2.Columns(4).DataType = GetType(Integer)
                        DsAry_T2.Columns(5).DataType = GetType(Decimal)
                        DsAry_T3.Columns(2).DataType = GetType(Decimal)
                        DsAry_T3.Columns(3).DataType = GetType(Decimal)
                        DsAry_T3.Columns(4).DataType = GetType(Integer)
                        DsAry_T3.Columns(5).DataType = GetType(Decimal)
                        DsAry_T4.Columns(2).DataType = GetType(Decimal)
                        DsAry_T4.Columns(3).DataType = GetType(Decimal)
                        DsAry_T4.Columns(4).DataType = GetType(Integer)
                        DsAry_T4.Columns(5).DataType = GetType(Decimal)
                    End If
                ElseIf Pareto_ChkFlag = 2 Then
                    If gReGroupBy = Nothing Then
                        ' Column 0 is typed Decimal here too. In this mode the first column must
                        ' therefore hold values convertible to Decimal; otherwise adding a band
                        ' row throws, and the handler of this block ends the run.
                        DsAry_T1.Columns(0).DataType = GetType(Decimal)
                        DsAry_T1.Columns(1).DataType = GetType(Decimal)
                        DsAry_T1.Columns(2).DataType = GetType(Decimal)
                        DsAry_T1.Columns(3).DataType = GetType(Decimal)
                        DsAry_T1.Columns(4).DataType = GetType(Decimal)
                        DsAry_T1.Columns(5).DataType = GetType(Decimal)
                        DsAry_T2.Columns(0).DataType = GetType(Decimal)
                        DsAry_T2.Columns(1).DataType = GetType(Decimal)
                        DsAry_T2.Columns(2).DataType = GetType(Decimal)
                        DsAry_T2.Columns(3).DataType = GetType(Decimal)
                        DsAry_T2.Columns(4).DataType = GetType(Decimal)
                        DsAry_T2.Columns(5).DataType = GetType(Decimal)
                        DsAry_T3.Columns(0).DataType = GetType(Decimal)
                        DsAry_T3.Columns(1).DataType = GetType(Decimal)
                        DsAry_T3.Columns(2).DataType = GetType(Decimal)
                        DsAry_T3.Columns(3).DataType = GetType(Decimal)
                        DsAry_T3.Columns(4).DataType = GetType(Decimal)
                        DsAry_T3.Columns(5).DataType = GetType(Decimal)
                        DsAry_T4.Columns(0).DataType = GetType(Decimal)
                        DsAry_T4.Columns(1).DataType = GetType(Decimal)
                        DsAry_T4.Columns(2).DataType = GetType(Decimal)
                        DsAry_T4.Columns(3).DataType = GetType(Decimal)
                        DsAry_T4.Columns(4).DataType = GetType(Decimal)
                        DsAry_T4.Columns(5).DataType = GetType(Decimal)
                    Else
                        ' With a group-by, flag 2 types columns 2 to 6 as Decimal and leaves
                        ' columns 0 and 1 as String.
                        DsAry_T1.Columns(2).DataType = GetType(Decimal)
                        DsAry_T1.Columns(3).DataType = GetType(Decimal)
                        DsAry_T1.Columns(4).DataType = GetType(Decimal)
                        DsAry_T1.Columns(5).DataType = GetType(Decimal)
                        DsAry_T1.Columns(6).DataType = GetType(Decimal)
                        DsAry_T2.Columns(2).DataType = GetType(Decimal)
                        DsAry_T2.Columns(3).DataType = GetType(Decimal)
                        DsAry_T2.Columns(4).DataType = GetType(Decimal)
                        DsAry_T2.Columns(5).DataType = GetType(Decimal)
                        DsAry_T2.Columns(6).DataType = GetType(Decimal)
                        DsAry_T3.Columns(2).DataType = GetType(Decimal)
                        DsAry_T3.Columns(3).DataType = GetType(Decimal)
                        DsAry_T3.Columns(4).DataType = GetType(Decimal)
                        DsAry_T3.Columns(5).DataType = GetType(Decimal)
                        DsAry_T3.Columns(6).DataType = GetType(Decimal)
                        DsAry_T4.Columns(2).DataType = GetType(Decimal)
                        DsAry_T4.Columns(3).DataType = GetType(Decimal)
                        DsAry_T4.Columns(4).DataType = GetType(Decimal)
                        DsAry_T4.Columns(5).DataType = GetType(Decimal)
                        DsAry_T4.Columns(6).DataType = GetType(Decimal)
                    End If
                ElseIf Pareto_ChkFlag = 3 Then
                    If gReGroupBy = Nothing Then
                        ' Flag 3 without group-by types columns 1 to 6 as Decimal and leaves
                        ' column 0 as String.
                        DsAry_T1.Columns(1).DataType = GetType(Decimal)
                        DsAry_T1.Columns(2).DataType = GetType(Decimal)
                        DsAry_T1.Columns(3).DataType = GetType(Decimal)
                        DsAry_T1.Columns(4).DataType = GetType(Decimal)
                        DsAry_T1.Columns(5).DataType = GetType(Decimal)
                        DsAry_T1.Columns(6).DataType = GetType(Decimal)
                        DsAry_T2.Columns(1).DataType = GetType(Decimal)
                        DsAry_T2.Columns(2).DataType = GetType(Decimal)
                        DsAry_T2.Columns(3).DataType = GetType(Decimal)
                        DsAry_T2.Columns(4).DataType = GetType(Decimal)
                        DsAry_T2.Columns(5).DataType = GetType(Decimal)
                        DsAry_T2.Columns(6).DataType = GetType(Decimal)
                        DsAry_T3.Columns(1).DataType = GetType(Decimal)
                        DsAry_T3.Columns(2).DataType = GetType(Decimal)
                        DsAry_T3.Columns(3).DataType = GetType(Decimal)
                        DsAry_T3.Columns(4).DataType = GetType(Decimal)
                        DsAry_T3.Columns(5).DataType = GetType(Decimal)
                        DsAry_T3.Columns(6).DataType = GetType(Decimal)
                        DsAry_T4.Columns(1).DataType = GetType(Decimal)
                        ' Both settings share one Try, so a failure on column 2 also skips column
                        ' 3, which then stays String. The empty handler lets the remaining
                        ' settings for DsAry_T4 go on.
                        Try
                            DsAry_T4.Columns(2).DataType = GetType(Decimal)
                            DsAry_T4.Columns(3).DataType = GetType(Decimal)
                        Catch ex As Exception

                        End Try
                        DsAry_T4.Columns(4).DataType = GetType(Decimal)
                        DsAry_T4.Columns(5).DataType = GetType(Decimal)
                        DsAry_T4.Columns(6).DataType = GetType(Decimal)
                    Else
                        ' With a group-by, flag 3 types columns only when gRePeriodType is
                        ' "Details" or "Summary". Any other value leaves every column of all four
                        ' tables as String. "Details" makes column 3 Integer. "Summary" makes
                        ' column 2 Integer and column 3 Decimal. Both make columns 4 to 7 Decimal.
                        If gRePeriodType = "Details" Then
                            Try
                                ' A failure here is ignored, so columns 4 to 7 of this table are
                                ' still typed.
                                DsAry_T1.Columns(3).DataType = GetType(Integer)
                            Catch ex As Exception

                            End Try
                            DsAry_T1.Columns(4).DataType = GetType(Decimal)
                            DsAry_T1.Columns(5).DataType = GetType(Decimal)
                            DsAry_T1.Columns(6).DataType = GetType(Decimal)
                            DsAry_T1.Columns(7).DataType = GetType(Decimal)
                            Try
                                DsAry_T2.Columns(3).DataType = GetType(Integer)
                            Catch ex As Exception

                            End Try
                            DsAry_T2.Columns(4).DataType = GetType(Decimal)
                            DsAry_T2.Columns(5).DataType = GetType(Decimal)
                            DsAry_T2.Columns(6).DataType = GetType(Decimal)
                            DsAry_T2.Columns(7).DataType = GetType(Decimal)
                            Try
                                DsAry_T3.Columns(3).DataType = GetType(Integer)
                            Catch ex As Exception

                            End Try
                            DsAry_T3.Columns(4).DataType = GetType(Decimal)
                            DsAry_T3.Columns(5).DataType = GetType(Decimal)
                            DsAry_T3.Columns(6).DataType = GetType(Decimal)
                            DsAry_T3.Columns(7).DataType = GetType(Decimal)

                            Try
                                DsAry_T4.Columns(3).DataType = GetType(Integer)
                            Catch ex As Exception

                            End Try
                            DsAry_T4.Columns(4).DataType = GetType(Decimal)
                            DsAry_T4.Columns(5).DataType = GetType(Decimal)
                            DsAry_T4.Columns(6).DataType = GetType(Decimal)
                            DsAry_T4.Columns(7).DataType = GetType(Decimal)
                        ElseIf gRePeriodType = "Summary" Then
                            Try
                                ' If the Integer setting on column 2 fails, the Decimal setting on
                                ' column 3 is skipped as well, and that column stays String.
                                DsAry_T1.Columns(2).DataType = GetType(Integer)
                                DsAry_T1.Columns(3).DataType = GetType(Decimal)
                            Catch ex As Exception

                            End Try
                            DsAry_T1.Columns(4).DataType = GetType(Decimal)
                            DsAry_T1.Columns(5).DataType = GetType(Decimal)
                            DsAry_T1.Columns(6).DataType = GetType(Decimal)
                            DsAry_T1.Columns(7).DataType = GetType(Decimal)
                            Try
                                DsAry_T2.Columns(2).DataType = GetType(Integer)
                                DsAry_T2.Columns(3).DataType = GetType(Decimal)
                            Catch ex As Exception

                            End Try
                            DsAry_T2.Columns(4).DataType = GetType(Decimal)
                            DsAry_T2.Columns(5).DataType = GetType(Decimal)
                            DsAry_T2.Columns(6).DataType = GetType(Decimal)
                            DsAry_T2.Columns(7).DataType = GetType(Decimal)
                            Try
                                DsAry_T3.Columns(2).DataType = GetType(Integer)
                                DsAry_T3.Columns(3).DataType = GetType(Decimal)
                            Catch ex As Exception

                            End Try
                            DsAry_T3.Columns(4).DataType = GetType(Decimal)
                            DsAry_T3.Columns(5).DataType = GetType(Decimal)
                            DsAry_T3.Columns(6).DataType = GetType(Decimal)
                            DsAry_T3.Columns(7).DataType = GetType(Decimal)

                            Try
                                DsAry_T4.Columns(2).DataType = GetType(Integer)
                                DsAry_T4.Columns(3).DataType = GetType(Decimal)
                            Catch ex As Exception

                            End Try
                            DsAry_T4.Columns(4).DataType = GetType(Decimal)
                            DsAry_T4.Columns(5).DataType = GetType(Decimal)
                            DsAry_T4.Columns(6).DataType = GetType(Decimal)
                            DsAry_T4.Columns(7).DataType = GetType(Decimal)
                        End If

                    End If
                End If

                ' TotalVal redoes the running sum of the column that feeds CumulativePercentage
                ' instead of reading that column. When the running-total loop above completed, it
                ' equals that column row by row. When that loop stopped early, banding still sees
                ' the full sums.
                Dim TotalVal As Decimal
                ' Each count records how many rows so far have brought TotalVal to or past the
                ' first, second and third cumulative cut-off. The counts only grow, and a row
                ' still belongs to a band while that band's count is at most 1.
                Dim RowCount1, RowCount2, RowCount3 As Integer

                ' Assigning Nothing to a Decimal sets it to 0, so the sum starts from zero on
                ' every run.
                TotalVal = Nothing
                RowCount1 = 0
                RowCount2 = 0
                RowCount3 = 0

                ' Worked example with cut-offs "70-20-5-5" and summed values 40, 25, 10, 12, 6, 4,
                ' 3. The running totals are 40, 65, 75, 87, 93, 97, 100. The first three rows go
                ' to DsAry_T1 (75 is the first to reach 70), the next two to DsAry_T2 (93 is the
                ' first to reach 90), 97 to DsAry_T3 (the first to reach 95) and 100 to DsAry_T4.
                If Pareto_ChkFlag = 1 Then

                    For T = 0 To cDs.Tables(0).Rows.Count - 1

                        If gReGroupBy = Nothing Then

                            ' CDec throws on a null share. The catch below then reports the error
                            ' and ends the run before anything is displayed or exported.
                            TotalVal = TotalVal + CDec(cDs.Tables(0).Rows(T)(2))
                            ' HVAL(0) is a String, and Visual Basic converts it to Double for this
                            ' comparison. The cut-offs are therefore matched directly against the
                            ' running sum and must be in the same units as the summed column.
                            If Convert.ToDouble(TotalVal) >= HVAL(0) Then
                                RowCount1 += 1
                                ' The later tests use Val, which reads leading digits and gives 0
                                ' for text that does not start with a number. A bad second or
                                ' third part therefore lowers that cut-off instead of throwing.
                                ' The cut-offs add up: 70, 20 and 5 give 70, 90 and 95. Because
                                ' the tests are nested, a later count rises only on a row that
                                ' also raises the earlier ones.
                                If Convert.ToDouble(TotalVal) >= Val(HVAL(1)) + Val(HVAL(0)) Then
                                    RowCount2 += 1
                                    If Convert.ToDouble(TotalVal) >= Val(HVAL(2)) + Val(HVAL(1)) + Val(HVAL(0)) Then
                                        RowCount3 += 1
                                    End If
                                End If
                            End If

                            ' A row goes to the first band whose count is still 0 or 1, which
                            ' keeps the row that crosses a cut-off in the band it completes. If
                            ' one row passes several cut-offs at once, say 65 then 96, it lands in
                            ' DsAry_T1 with all three counts at 1. The next row then finds every
                            ' count at 2 and goes to DsAry_T4, leaving DsAry_T2 and DsAry_T3
                            ' empty.
                            If RowCount1 <= 1 Then
                                Dim row As DataRow = DsAry_T1.NewRow()
                                ' Columns 0 to 4 are copied by position. Each assignment into a
                                ' typed band column converts the value, and a value that cannot be
                                ' converted throws to the handler at the end of this block.
                                row(0) = cDs.Tables(0).Rows(T)(0)
                                row(1) = cDs.Tables(0).Rows(T)(1)
                                row(2) = cDs.Tables(0).Rows(T)(2)
                                row(3) = cDs.Tables(0).Rows(T)(3)
                                row(4) = cDs.Tables(0).Rows(T)(4)
                                DsAry_T1.Rows.Add(row)
                            ElseIf RowCount2 <= 1 Then
                                Dim row As DataRow = DsAry_T2.NewRow()
                                row(0) = cDs.Tables(0).Rows(T)(0)
                                row(1) = cDs.Tables(0).Rows(T)(1)
                                row(2) = cDs.Tables(0).Rows(T)(2)
                                row(3) = cDs.Tables(0).Rows(T)(3)
                                row(4) = cDs.Tables(0).Rows(T)(4)
                                DsAry_T2.Rows.Add(row)
                            ElseIf RowCount3 <= 1 Then
                                Dim row As DataRow = DsAry_T3.NewRow()
                                row(0) = cDs.Tables(0).Rows(T)(0)
                                row(1) = cDs.Tables(0).Rows(T)(1)
                                row(2) = cDs.Tables(0).Rows(T)(2)
                                row(3) = cDs.Tables(0).Rows(T)(3)
                                row(4) = cDs.Tables(0).Rows(T)(4)
                                DsAry_T3.Rows.Add(row)
                            Else
                                Dim row As DataRow = DsAry_T4.NewRow()
                                row(0) = cDs.Tables(0).Rows(T)(0)
                                row(1) = cDs.Tables(0).Rows(T)(1)
                                row(2) = cDs.Tables(0).Rows(T)(2)
                                row(3) = cDs.Tables(0).Rows(T)(3)
                                row(4) = cDs.Tables(0).Rows(T)(4)
                                DsAry_T4.Rows.Add(row)
                            End If

                        Else

                            ' With a group-by, flag 1 sums column 3, whose running sum fills
                            ' column 5, and copies six columns. Every index is one higher than in
                            ' the branch above.
                            TotalVal = TotalVal + CDec(cDs.Tables(0).Rows(T)(3))
                            If Convert.ToDouble(TotalVal) >= HVAL(0) Then
                                RowCount1 += 1
                                If Convert.ToDouble(TotalVal) >= Val(HVAL(1)) + Val(HVAL(0)) Then
                                    RowCount2 += 1
                                    If Convert.ToDouble(TotalVal) >= Val(HVAL(2)) + Val(HVAL(1)) + Val(HVAL(0)) Then
                                        RowCount3 += 1
                                    End If
                                End If
                            End If

                            If RowCount1 <= 1 Then
                                Dim row As DataRow = DsAry_T1.NewRow()
                                row(0) = cDs.Tables(0).Rows(T)(0)
                                row(1) = cDs.Tables(0).Rows(T)(1)
                                row(2) = cDs.Tables(0).Rows(T)(2)
                                row(3) = cDs.Tables(0).Rows(T)(3)
                                row(4) = cDs.Tables(0).Rows(T)(4)
                                row(5) = cDs.Tables(0).Rows(T)(5)
                                DsAry_T1.Rows.Add(row)
                            ElseIf RowCount2 <= 1 Then
                                Dim row As DataRow = DsAry_T2.NewRow()
                                row(0) = cDs.Tables(0).Rows(T)(0)
                                row(1) = cDs.Tables(0).Rows(T)(1)
                                row(2) = cDs.Tables(0).Rows(T)(2)
                                row(3) = cDs.Tables(0).Rows(T)(3)
                                row(4) = cDs.Tables(0).Rows(T)(4)
                                row(5) = cDs.Tables(0).Rows(T)(5)
                                DsAry_T2.Rows.Add(row)
                            ElseIf RowCount3 <= 1 Then
                                Dim row As DataRow = DsAry_T3.NewRow()
                                row(0) = cDs.Tables(0).Rows(T)(0)
                                row(1) = cDs.Tables(0).Rows(T)(1)
                                row(2) = cDs.Tables(0).Rows(T)(2)
                                row(3) = cDs.Tables(0).Rows(T)(3)
                                row(4) = cDs.Tables(0).Rows(T)(4)
                                row(5) = cDs.Tables(0).Rows(T)(5)
                                DsAry_T3.Rows.Add(row)
                            Else
                                Dim row As DataRow = DsAry_T4.NewRow()
                                row(0) = cDs.Tables(0).Rows(T)(0)
                                row(1) = cDs.Tables(0).Rows(T)(1)
                                row(2) = cDs.Tables(0).Rows(T)(2)
                                row(3) = cDs.Tables(0).Rows(T)(3)
                                row(4) = cDs.Tables(0).Rows(T)(4)
                                row(5) = cDs.Tables(0).Rows(T)(5)
                                DsAry_T4.Rows.Add(row)
                            End If

                        End If
                    Next

                ElseIf Pareto_ChkFlag = 2 Then

                    For T = 0 To cDs.Tables(0).Rows.Count - 1
                        If gReGroupBy = Nothing Then

                            ' Flag 2 sums column 3 without a group-by, whose running sum fills
                            ' column 5, and copies six columns. The thresholds and band choice
                            ' work exactly as for flag 1.
                            TotalVal = TotalVal + CDec(cDs.Tables(0).Rows(T)(3))
                            If Convert.ToDouble(TotalVal) >= HVAL(0) Then
                                RowCount1 += 1
                                If Convert.ToDouble(TotalVal) >= Val(HVAL(1)) + Val(HVAL(0)) Then
                                    RowCount2 += 1
                                    If Convert.ToDouble(TotalVal) >= Val(HVAL(2)) + Val(HVAL(1)) + Val(HVAL(0)) Then
                                        RowCount3 += 1
                                    End If
                                End If
                            End If

                            If RowCount1 <= 1 Then
                                Dim row As DataRow = DsAry_T1.NewRow()
                                row(0) = cDs.Tables(0).Rows(T)(0)
                                row(1) = cDs.Tables(0).Rows(T)(1)
                                row(2) = cDs.Tables(0).Rows(T)(2)
                                row(3) = cDs.Tables(0).Rows(T)(3)
                                row(4) = cDs.Tables(0).Rows(T)(4)
                                row(5) = cDs.Tables(0).Rows(T)(5)
                                DsAry_T1.Rows.Add(row)
                            ElseIf RowCount2 <= 1 Then
                                Dim row As DataRow = DsAry_T2.NewRow()
                                row(0) = cDs.Tables(0).Rows(T)(0)
                                row(1) = cDs.Tables(0).Rows(T)(1)
                                row(2) = cDs.Tables(0).Rows(T)(2)
                                row(3) = cDs.Tables(0).Rows(T)(3)
                                row(4) = cDs.Tables(0).Rows(T)(4)
                                row(5) = cDs.Tables(0).Rows(T)(5)
                                DsAry_T2.Rows.Add(row)
                            ElseIf RowCount3 <= 1 Then
                                Dim row As DataRow = DsAry_T3.NewRow()
                                row(0) = cDs.Tables(0).Rows(T)(0)
                                row(1) = cDs.Tables(0).Rows(T)(1)
                                row(2) = cDs.Tables(0).Rows(T)(2)
                                row(3) = cDs.Tables(0).Rows(T)(3)
                                row(4) = cDs.Tables(0).Rows(T)(4)
                                row(5) = cDs.Tables(0).Rows(T)(5)
                                DsAry_T3.Rows.Add(row)
                            Else
                                Dim row As DataRow = DsAry_T4.NewRow()
                                row(0) = cDs.Tables(0).Rows(T)(0)
                                row(1) = cDs.Tables(0).Rows(T)(1)
                                row(2) = cDs.Tables(0).Rows(T)(2)
                                row(3) = cDs.Tables(0).Rows(T)(3)
                                row(4) = cDs.Tables(0).Rows(T)(4)
                                row(5) = cDs.Tables(0).Rows(T)(5)
                                DsAry_T4.Rows.Add(row)
                            End If


                        Else
                            ' With a group-by, flag 2 sums column 4, whose running sum fills
                            ' column 6, and copies seven columns.
                            TotalVal = TotalVal + CDec(cDs.Tables(0).Rows(T)(4))
                            If Convert.ToDouble(TotalVal) >= HVAL(0) Then
                                RowCount1 += 1
                                If Convert.ToDouble(TotalVal) >= Val(HVAL(1)) + Val(HVAL(0)) Then
                                    RowCount2 += 1
                                    If Convert.ToDouble(TotalVal) >= Val(HVAL(2)) + Val(HVAL(1)) + Val(HVAL(0)) Then
                                        RowCount3 += 1
                                    End If
                                End If
                            End If

                            If RowCount1 <= 1 Then
                                Dim row As DataRow = DsAry_T1.NewRow()
                                row(0) = cDs.Tables(0).Rows(T)(0)
                                row(1) = cDs.Tables(0).Rows(T)(1)
                                row(2) = cDs.Tables(0).Rows(T)(2)
                                row(3) = cDs.Tables(0).Rows(T)(3)
                                row(4) = cDs.Tables(0).Rows(T)(4)
                                row(5) = cDs.Tables(0).Rows(T)(5)
                                row(6) = cDs.Tables(0).Rows(T)(6)
                                DsAry_T1.Rows.Add(row)
                            ElseIf RowCount2 <= 1 Then
                                Dim row As DataRow = DsAry_T2.NewRow()
                                row(0) = cDs.Tables(0).Rows(T)(0)
                                row(1) = cDs.Tables(0).Rows(T)(1)
                                row(2) = cDs.Tables(0).Rows(T)(2)
                                row(3) = cDs.Tables(0).Rows(T)(3)
                                row(4) = cDs.Tables(0).Rows(T)(4)
                                row(5) = cDs.Tables(0).Rows(T)(5)
                                row(6) = cDs.Tables(0).Rows(T)(6)
                                DsAry_T2.Rows.Add(row)
                            ElseIf RowCount3 <= 1 Then
                                Dim row As DataRow = DsAry_T3.NewRow()
                                row(0) = cDs.Tables(0).Rows(T)(0)
                                row(1) = cDs.Tables(0).Rows(T)(1)
                                row(2) = cDs.Tables(0).Rows(T)(2)
                                row(3) = cDs.Tables(0).Rows(T)(3)
                                row(4) = cDs.Tables(0).Rows(T)(4)
                                row(5) = cDs.Tables(0).Rows(T)(5)
                                row(6) = cDs.Tables(0).Rows(T)(6)
                                DsAry_T3.Rows.Add(row)
                            Else
                                Dim row As DataRow = DsAry_T4.NewRow()
                                row(0) = cDs.Tables(0).Rows(T)(0)
                                row(1) = cDs.Tables(0).Rows(T)(1)
                                row(2) = cDs.Tables(0).Rows(T)(2)
                                row(3) = cDs.Tables(0).Rows(T)(3)
                                row(4) = cDs.Tables(0).Rows(T)(4)
                                row(5) = cDs.Tables(0).Rows(T)(5)
                                row(6) = cDs.Tables(0).Rows(T)(6)
                                DsAry_T4.Rows.Add(row)
                            End If

                        End If
                    Next
                ElseIf Pareto_ChkFlag = 3 Then

                    For T = 0 To cDs.Tables(0).Rows.Count - 1
                        If gReGroupBy = Nothing Then
                            ' Flag 3 sums column 4 without a group-by, whose running sum fills
                            ' column 6, and copies seven columns.
                            TotalVal = TotalVal + CDec(cDs.Tables(0).Rows(T)(4))
                            If Convert.ToDouble(TotalVal) >= HVAL(0) Then
                                RowCount1 += 1
                                If Convert.ToDouble(TotalVal) >= Val(HVAL(1)) + Val(HVAL(0)) Then
                                    RowCount2 += 1
                                    If Convert.ToDouble(TotalVal) >= Val(HVAL(2)) + Val(HVAL(1)) + Val(HVAL(0)) Then
                                        RowCount3 += 1
                                    End If
                                End If
                            End If

                            If RowCount1 <= 1 Then
                                Dim row As DataRow = DsAry_T1.NewRow()
                                row(0) = cDs.Tables(0).Rows(T)(0)
                                row(1) = cDs.Tables(0).Rows(T)(1)
                                row(2) = cDs.Tables(0).Rows(T)(2)
                                row(3) = cDs.Tables(0).Rows(T)(3)
                                row(4) = cDs.Tables(0).Rows(T)(4)
                                row(5) = cDs.Tables(0).Rows(T)(5)
                                row(6) = cDs.Tables(0).Rows(T)(6)
                                DsAry_T1.Rows.Add(row)
                            ElseIf RowCount2 <= 1 Then
                                Dim row As DataRow = DsAry_T2.NewRow()
                                row(0) = cDs.Tables(0).Rows(T)(0)
                                row(1) = cDs.Tables(0).Rows(T)(1)
                                row(2) = cDs.Tables(0).Rows(T)(2)
                                row(3) = cDs.Tables(0).Rows(T)(3)
                                row(4) = cDs.Tables(0).Rows(T)(4)
                                row(5) = cDs.Tables(0).Rows(T)(5)
                                row(6) = cDs.Tables(0).Rows(T)(6)
                                DsAry_T2.Rows.Add(row)
                            ElseIf RowCount3 <= 1 Then
                                Dim row As DataRow = DsAry_T3.NewRow()
                                row(0) = cDs.Tables(0).Rows(T)(0)
                                row(1) = cDs.Tables(0).Rows(T)(1)
                                row(2) = cDs.Tables(0).Rows(T)(2)
                                row(3) = cDs.Tables(0).Rows(T)(3)
                                row(4) = cDs.Tables(0).Rows(T)(4)
                                row(5) = cDs.Tables(0).Rows(T)(5)
                                row(6) = cDs.Tables(0).Rows(T)(6)
                                DsAry_T3.Rows.Add(row)
                            Else
                                Dim row As DataRow = DsAry_T4.NewRow()
                                row(0) = cDs.Tables(0).Rows(T)(0)
                                row(1) = cDs.Tables(0).Rows(T)(1)
                                row(2) = cDs.Tables(0).Rows(T)(2)
                                row(3) = cDs.Tables(0).Rows(T)(3)
                                row(4) = cDs.Tables(0).Rows(T)(4)
                                row(5) = cDs.Tables(0).Rows(T)(5)
                                row(6) = cDs.Tables(0).Rows(T)(6)
                                DsAry_T4.Rows.Add(row)
                            End If


                        Else
                            ' With a group-by, flag 3 sums column 5, whose running sum fills
                            ' column 7, and copies eight columns.
                            TotalVal = TotalVal + CDec(cDs.Tables(0).Rows(T)(5))

                            If Convert.ToDouble(TotalVal) >= HVAL(0) Then
                                RowCount1 += 1
                                If Convert.ToDouble(TotalVal) >= Val(HVAL(1)) + Val(HVAL(0)) Then
                                    RowCount2 += 1
                                    If Convert.ToDouble(TotalVal) >= Val(HVAL(2)) + Val(HVAL(1)) + Val(HVAL(0)) Then
                                        RowCount3 += 1
                                    End If
                                End If
                            End If

                            If RowCount1 <= 1 Then
                                Dim row As DataRow = DsAry_T1.NewRow()
                                row(0) = cDs.Tables(0).Rows(T)(0)
                                row(1) = cDs.Tables(0).Rows(T)(1)
                                row(2) = cDs.Tables(0).Rows(T)(2)
                                row(3) = cDs.Tables(0).Rows(T)(3)
                                row(4) = cDs.Tables(0).Rows(T)(4)
                                row(5) = cDs.Tables(0).Rows(T)(5)
                                row(6) = cDs.Tables(0).Rows(T)(6)
                                row(7) = cDs.Tables(0).Rows(T)(7)
                                DsAry_T1.Rows.Add(row)
                            ElseIf RowCount2 <= 1 Then
                                Dim row As DataRow = DsAry_T2.NewRow()
                                row(0) = cDs.Tables(0).Rows(T)(0)
                                row(1) = cDs.Tables(0).Rows(T)(1)
                                row(2) = cDs.Tables(0).Rows(T)(2)
                                row(3) = cDs.Tables(0).Rows(T)(3)
                                row(4) = cDs.Tables(0).Rows(T)(4)
                                row(5) = cDs.Tables(0).Rows(T)(5)
                                row(6) = cDs.Tables(0).Rows(T)(6)
                                row(7) = cDs.Tables(0).Rows(T)(7)
                                DsAry_T2.Rows.Add(row)
                            ElseIf RowCount3 <= 1 Then
                                Dim row As DataRow = DsAry_T3.NewRow()
                                row(0) = cDs.Tables(0).Rows(T)(0)
                                row(1) = cDs.Tables(0).Rows(T)(1)
                                row(2) = cDs.Tables(0).Rows(T)(2)
                                row(3) = cDs.Tables(0).Rows(T)(3)
                                row(4) = cDs.Tables(0).Rows(T)(4)
                                row(5) = cDs.Tables(0).Rows(T)(5)
                                row(6) = cDs.Tables(0).Rows(T)(6)
                                row(7) = cDs.Tables(0).Rows(T)(7)
                                DsAry_T3.Rows.Add(row)
                            Else
                                Dim row As DataRow = DsAry_T4.NewRow()
                                row(0) = cDs.Tables(0).Rows(T)(0)
                                row(1) = cDs.Tables(0).Rows(T)(1)
                                row(2) = cDs.Tables(0).Rows(T)(2)
                                row(3) = cDs.Tables(0).Rows(T)(3)
                                row(4) = cDs.Tables(0).Rows(T)(4)
                                row(5) = cDs.Tables(0).Rows(T)(5)
                                row(6) = cDs.Tables(0).Rows(T)(6)
                                row(7) = cDs.Tables(0).Rows(T)(7)
                                DsAry_T4.Rows.Add(row)
                            End If

                        End If
                    Next
                End If

            Catch ex As Exception
                ' A failure while typing or filling the band tables stops the progress bar,
                ' reports the error and ends the run. Bands that were only partly filled are then
                ' never shown, exported, logged or added to ABCD_cDs1 to ABCD_cDs4.
                EndProgressBar()
                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try

            EndProgressBar()

            ' In template mode the bands are neither stored nor shown. The run is recorded through
            ' AddTo_TemplateLog under the name "ABCD Analysis Sum" with gReReRunStatus cleared,
            ' and everything in the Else branch is skipped.
            If eCTemp = "Yes" Then
                gReReRunStatus = False
                temp_GFunName = "ABCD Analysis Sum"
                AddTo_TemplateLog(1)
            Else
                ' When the first field is "None" in any letter case, the second field is used as
                ' the first field as well.
                If gReFirstFld = "None" Then
                    gReFirstFld = gReSecFld
                Else
                    gReFirstFld = gReFirstFld
                End If
                gReSecFld = gReSecFld


                Try
                    ' Each band table joins its own result set. A DataTable can belong to only one
                    ' DataSet, and an Add that throws is ignored. Because all four Adds share one
                    ' Try, the Adds after a failing one are skipped too.
                    ABCD_cDs1.Tables.Add(DsAry_T1)
                    ABCD_cDs2.Tables.Add(DsAry_T2)
                    ABCD_cDs3.Tables.Add(DsAry_T3)
                    ABCD_cDs4.Tables.Add(DsAry_T4)
                Catch ex As Exception

                End Try


                ' When TrendLineStatus is set, nothing is shown or exported, and the bands are
                ' kept only through the result sets above.
                If TrendLineStatus = False Then

                    Dim FrmData As New Frm_PatternAnalysisResult
                    ' The value is rounded to two places for the label only. Example: 1400.456
                    ' becomes 1400.46, and the label reads "ABCD Analysis - 70% Value : 1400.46".
                    ValueLimit = Math.Round(ValueLimit, 2)
                    FrmData.Lbl_Parato1.Text = "ABCD Analysis - " & HVAL(0) & "% Value : " & ValueLimit
                    ' The form receives the mode flag, gRePeriodType and the first two cut-off
                    ' parts as they appear in gReIncrVal, not the cumulative cut-offs.
                    FrmData.ChkFlag = Pareto_ChkFlag
                    FrmData.DisplayType = gRePeriodType
                    FrmData.Rule1 = HVAL(0)
                    FrmData.Rule2 = HVAL(1)
                    FrmData.DataGridView1.DataSource = Nothing
                    FrmData.DataGridView2.DataSource = Nothing
                    FrmData.DataGridView3.DataSource = Nothing
                    FrmData.DataGridView4.DataSource = Nothing
                    FrmData.DataGridView5.DataSource = Nothing

                    ' Grids 1 to 4 show the four bands, and grid 5 shows the whole of cDs,
                    ' including both cumulative columns, each through its table's DefaultView.
                    FrmData.DataGridView1.DataSource = DsAry_T1.DefaultView
                    FrmData.DataGridView2.DataSource = DsAry_T2.DefaultView
                    FrmData.DataGridView3.DataSource = DsAry_T3.DefaultView
                    FrmData.DataGridView4.DataSource = DsAry_T4.DefaultView
                    FrmData.DataGridView5.DataSource = cDs.Tables(0).DefaultView
                    ' Tab titles use the raw cut-off parts: "70-20-5-5" gives ABCD-70, ABCD-20,
                    ' ABCD-5, ABCD-5 and All.
                    FrmData.TabControl1.TabPages.Item(0).Text = "ABCD-" & HVAL(0)
                    FrmData.TabControl1.TabPages.Item(1).Text = "ABCD-" & HVAL(1)
                    FrmData.TabControl1.TabPages.Item(2).Text = "ABCD-" & HVAL(2)
                    FrmData.TabControl1.TabPages.Item(3).Text = "ABCD-" & HVAL(3)
                    FrmData.TabControl1.TabPages.Item(4).Text = "All"
                    ' "ResultForm" shows the form modally and disposes it once it closes.
                    ' "ExcelSheet" exports without showing the form. Any other value disposes the
                    ' form unused.
                    If Result_Form = "ResultForm" Then
                        FrmData.ShowDialog()
                    ElseIf Result_Form = "ExcelSheet" Then

                        ' The name of the workbook that is active before the export is kept, so it
                        ' can be activated again for the sheet deletions once the copy has been
                        ' saved.
                        Dim WB_Name1 As String = Globals.ThisAddIn.Application.ActiveWorkbook.Name

                        ' Both lists start this export empty, so the copy and delete steps below
                        ' read only names added after this point.
                        AryClassifyFld.Clear()
                        AryClassifyDel.Clear()


                        ' Alerts stay off so Excel does not prompt on SaveAs or on sheet deletion.
                        ' Both settings are restored at the end of this branch, and by the outer
                        ' handler on an error.
                        Globals.ThisAddIn.Application.DisplayAlerts = False
                        ' Screen updating stays off while sheets are built, selected and copied.
                        ' It is restored together with DisplayAlerts after the copy steps, or by
                        ' the outer handler on an error.
                        Globals.ThisAddIn.Application.ScreenUpdating = False

                        ' Validation runs only when GroupByStatus is "True" and a group-by field
                        ' is set, and always before the export.
                        If GroupByStatus = "True" Then
                            If gReGroupBy = Nothing Then
                            Else
                                FrmData.GroupByValidation()
                            End If
                        End If

                        ' The export runs on every ExcelSheet run. The copy, save and delete steps
                        ' below run only when WB_Status is "New".
                        FrmData.ExportToExcel()

                        ' Any failure while copying, saving or deleting is reported, and the
                        ' remaining steps in this block are skipped.
                        Try
                            If WB_Status = "New" Then
                                Dim Path As String = WB_Location
                                Dim Wb_Nm As String = WB_Name

                                Dim AryClassify As Integer = AryClassifyFld.Count
                                ' Copying all listed sheets in one call puts them into a single
                                ' new workbook, and that workbook becomes the active one that
                                ' SaveAs writes. Only 1 to 15 sheet names are handled. With 0 or
                                ' more than 15 names nothing is copied or saved.
                                Select Case AryClassify
                                    Case 1
                                        ' In every case the group is selected and its first sheet
                                        ' activated before Copy, so the copied sheets are the
                                        ' current selection with a known first sheet. Each case
                                        ' passes the names from index 0 up to the count minus one.
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Select
                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Copy
                                    Case 2
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Select
                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Copy
                                    Case 3
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2)}).Select
                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2)}).Copy
                                    Case 4
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3)}).Select
                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3)}).Copy
                                    Case 5
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4)}).Select
                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4)}).Copy
                                    Case 6
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5)}).Select
                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5)}).Copy
                                    Case 7
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6)}).Select
                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6)}).Copy
                                    Case 8
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7)}).Select
                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7)}).Copy
                                    Case 9
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8)}).Select
                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8)}).Copy
                                    Case 10
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9)}).Select
                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9)}).Copy
                                    Case 11
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10)}).Select
                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10)}).Copy
                                    Case 12
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11)}).Select
                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11)}).Copy
                                    Case 13
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11), AryClassifyFld(12)}).Select
                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11), AryClassifyFld(12)}).Copy
                                    Case 14
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11), AryClassifyFld(12), AryClassifyFld(13)}).Select
                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11), AryClassifyFld(12), AryClassifyFld(13)}).Copy
                                    Case 15
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11), AryClassifyFld(12), AryClassifyFld(13), AryClassifyFld(14)}).Select
                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11), AryClassifyFld(12), AryClassifyFld(13), AryClassifyFld(14)}).Copy
                                    Case Else
                                        ' Exit Try continues after End Try, so the progress bar is
                                        ' still stopped and alerts and screen updating are still
                                        ' restored.
                                        Exit Try
                                End Select
                                ' The copy is captured while it is active. The original workbook
                                ' is activated next, and this reference brings the copy back to
                                ' the front at the end.
                                Dim NewWorkBook As Excel._Workbook = CType(Globals.ThisAddIn.Application.ActiveWorkbook, Excel._Workbook)

                                ' ChDir changes the process's current directory to Path and throws
                                ' if it cannot, which the handler below reports. The directory
                                ' stays changed after the run.
                                ChDir(Path)

                                ' Path and Wb_Nm are joined with no separator, so Path must end
                                ' with one. The file is saved in the Open XML workbook format with
                                ' no backup copy.
                                Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(Path & Wb_Nm, XlFileFormat.xlOpenXMLWorkbook, Type.Missing, Type.Missing, Type.Missing, False, XlSaveAsAccessMode.xlNoChange, Type.Missing, Type.Missing, Type.Missing, Type.Missing, Type.Missing)

                                ' Application.Sheets refers to the active workbook, so the
                                ' original workbook is activated first. The deletions below then
                                ' act on it and not on the saved copy.
                                Globals.ThisAddIn.Application.Workbooks(WB_Name1).Activate()
                                ' Deletes each sheet named in AryClassifyDel. A name that is not
                                ' present throws, which stops the remaining deletions and skips
                                ' bringing the copy back to the front.
                                For x = 0 To AryClassifyDel.Count - 1
                                    Dim Sheetname As String = Nothing
                                    Sheetname = AryClassifyDel(x).ToString
                                    Globals.ThisAddIn.Application.DisplayAlerts = False
                                    Globals.ThisAddIn.Application.Sheets(Sheetname).Delete
                                Next
                                ' Leaves the saved copy as the active workbook.
                                NewWorkBook.Activate()
                            End If

                        Catch ex As Exception
                            ' The error is shown, and the run then goes on to stop the bar and
                            ' restore Excel's settings.
                            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try

                        EndProgressBar()

                        ' Both settings are restored on every path out of the export, including
                        ' after an error above or an unhandled sheet count.
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Globals.ThisAddIn.Application.ScreenUpdating = True

                        ' Exit Sub follows the Dispose directly, so the Dispose after this branch
                        ' does not run a second time on the same form.
                        FrmData.Dispose()
                        Exit Sub
                    End If
                    ' Reached after the dialog closes, or when Result_Form matches neither value.
                    FrmData.Dispose()
                End If

            End If

        Catch ex As Exception
            ' Any other failure, including a cut-off string with fewer than four parts, ends the
            ' run here with a message.
            Globals.ThisAddIn.Application.DisplayAlerts = True
            ' Excel's alerts and screen updating are turned back on whether or not this run turned
            ' them off, since the failure may have come from inside the export.
            Globals.ThisAddIn.Application.ScreenUpdating = True
            EndPrb()
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class

' Splits the rows of the shared dataset cDs into four ABCD bands by running total and exports them
' through a result form; a second routine runs the export of a pattern-analysis form. The ABCD
' routine loads data through FrmResultsEarlyBinding and adds two running-total columns to
' cDs.Tables(0). It then walks the rows again, sending each one to one of four band tables by
' comparing a running sum with thresholds parsed from gReIncrVal. Pareto_ChkFlag (1, 2 or 3)
' decides which column positions hold the accumulated values, so the layout of cDs must match the
' flag. The bands and settings go to a form that is never shown: its load and export handlers are
' called directly, and the form is then disposed.
Option Compare Text
Imports System.Security.Cryptography
Imports System.Math
Imports System.IO.Packaging
Imports Microsoft.Office.Interop
Imports WINCER_Tab
Imports Microsoft.Office
Imports System.Management
Imports Microsoft.Win32
Imports System.Net.Mail
Imports System.Management.Automation
Imports System.Web
Imports System.Web.HttpUtility
Imports System.Data.OleDb
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Web.Script.Serialization
Imports Newtonsoft
Imports Newtonsoft.Json
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports System.Drawing.Printing
Imports Microsoft.Office.Interop.Excel

Partial Public Class GlobalVariable1

    ''' <summary>
    ''' Takes no parameters and reads only shared state: cDs, gReIncrVal, Pareto_ChkFlag,
    ''' Pareto_FldCount, Pareto_FldSum, gReFirstFld, gReSecFld and gRePeriodType. It also changes
    ''' cDs.Tables(0) by adding two named columns. A second call on the same table therefore fails
    ''' with a duplicate column name, which the outer Catch reports.
    ''' </summary>
    Public Shared Sub SumCallABCDAnalysis_Template_Function()
        Try

            ' FrmResultsEarlyBinding must fill cDs before anything else runs. When it returns
            ' False, only the text in WINCER_Err_Msg is shown. When it returns True with zero
            ' rows, a notice is shown and the routine stops.
            If FrmResultsEarlyBinding() = True Then
                If cDs.Tables(0).Rows.Count = 0 Then
                    EndProgressBar()
                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            Else
                MessageBox.Show(GlobalVariable1.WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                EndProgressBar()
                Exit Sub
            End If
            ' Closes the bar left by data loading and starts a new one for the calculation and
            ' banding below; that bar is closed again before the form is built.
            EndProgressBar()
            StartPrB()
            ' gReIncrVal must hold at least four values separated by "-", for example "70-20-5-5".
            ' With fewer parts the indexing throws, and the outer Catch ends the progress bar
            ' and shows the error.
            Dim numbers() As String = gReIncrVal.Split("-")
            ' Trimming lets input such as "70 - 20 - 5 - 5" work, so CDbl and the tab captions see
            ' "70" rather than "70 " or " 20".
            numbers(0) = numbers(0).Trim
            numbers(1) = numbers(1).Trim
            numbers(2) = numbers(2).Trim
            numbers(3) = numbers(3).Trim
            Dim Amt As Double
            ' Amt is the figure shown in the form label: numbers(0) percent of the field count for
            ' flag 1, or of the field sum for flags 2 and 3. For example, a sum of 2000 with
            ' "70-20-5-5" gives 2000 * 70 / 100 = 1400. With any other flag Amt stays 0, and the
            ' band tables receive no rows.
            If Pareto_ChkFlag = 1 Then
                Amt = Pareto_FldCount * CDbl(numbers(0)) / 100
            ElseIf Pareto_ChkFlag = 2 Then
                Amt = Pareto_FldSum * CDbl(numbers(0)) / 100
            ElseIf Pareto_ChkFlag = 3 Then
                Amt = Pareto_FldSum * CDbl(numbers(0)) / 100
            End If
            ' The new columns go after the existing ones, and the loops write them by position: 3
            ' and 4 for flag 1, 4 and 5 for flag 2, 5 and 6 for flag 3. Those positions are the
            ' added columns only if cDs arrived with exactly three, four or five columns
            ' respectively.
            cDs.Tables(0).Columns.Add("CumulativeTotal", If(Pareto_ChkFlag = 1, GetType(Integer), GetType(Decimal)))
            cDs.Tables(0).Columns.Add("CumulativePercentage", GetType(Decimal))
            Try
                ' Each row's total is its own value plus the previous row's total, so the row
                ' order in cDs decides the cumulative figures and the grouping. An error here,
                ' such as a DBNull value, stops the analysis and is reported by the outer
                ' Catch.
                For i = 0 To cDs.Tables(0).Rows.Count - 1
                    ' For flag 1, column 1 accumulates into CumulativeTotal (3) and column 2 into
                    ' CumulativePercentage (4); row 0 just copies its own values. For example,
                    ' column 2 values 50, 25, 10 give 50, 75, 85.
                    If Pareto_ChkFlag = 1 Then
                        If i = 0 Then
                            cDs.Tables(0).Rows(i).Item(3) = cDs.Tables(0).Rows(i).Item(1)
                            cDs.Tables(0).Rows(i).Item(4) = cDs.Tables(0).Rows(i).Item(2)
                        Else
                            cDs.Tables(0).Rows(i).Item(3) = cDs.Tables(0).Rows(i).Item(1) + cDs.Tables(0).Rows(i - 1).Item(3)
                            cDs.Tables(0).Rows(i).Item(4) = cDs.Tables(0).Rows(i).Item(2) + cDs.Tables(0).Rows(i - 1).Item(4)
                        End If
                    ElseIf Pareto_ChkFlag = 2 Then
                        ' Flag 2 uses the same pattern one position to the right: column 2
                        ' accumulates into 4 and column 3 into 5.
                        If i = 0 Then
                            cDs.Tables(0).Rows(i).Item(4) = cDs.Tables(0).Rows(i).Item(2)
                            cDs.Tables(0).Rows(i).Item(5) = cDs.Tables(0).Rows(i).Item(3)
                        Else
                            cDs.Tables(0).Rows(i).Item(4) = cDs.Tables(0).Rows(i).Item(2) + cDs.Tables(0).Rows(i - 1).Item(4)
                            cDs.Tables(0).Rows(i).Item(5) = cDs.Tables(0).Rows(i).Item(3) + cDs.Tables(0).Rows(i - 1).Item(5)
                        End If
                    ElseIf Pareto_ChkFlag = 3 Then
                        ' Flag 3 shifts once more: column 3 accumulates into 5 and column 4 into
                        ' 6.
                        If i = 0 Then
                            cDs.Tables(0).Rows(i).Item(5) = cDs.Tables(0).Rows(i).Item(3)
                            cDs.Tables(0).Rows(i).Item(6) = cDs.Tables(0).Rows(i).Item(4)
                        Else
                            cDs.Tables(0).Rows(i).Item(5) = cDs.Tables(0).Rows(i).Item(3) + cDs.Tables(0).Rows(i - 1).Item(5)
                            cDs.Tables(0).Rows(i).Item(6) = cDs.Tables(0).Rows(i).Item(4) + cDs.Tables(0).Rows(i - 1).Item(6)
                        End If
                    End If
                Next
            Catch ex As Exception
                Throw
            End Try
            ' One table per band. Each cDs row is copied into exactly one of them, keeping its
            ' original order.
            Dim dt1 As New DataTable
            Dim dt2 As New DataTable
            Dim dt3 As New DataTable
            Dim dt4 As New DataTable
            Try
                ' Each band table gets the same column names as cDs. A column added by name alone
                ' is of type String; it can still be retyped below because the tables hold no rows
                ' yet.
                For A = 0 To cDs.Tables(0).Columns.Count - 1
                    dt1.Columns.Add(cDs.Tables(0).Columns(A).ColumnName)
                    dt2.Columns.Add(cDs.Tables(0).Columns(A).ColumnName)
                    dt3.Columns.Add(cDs.Tables(0).Columns(A).ColumnName)
                    dt4.Columns.Add(cDs.Tables(0).Columns(A).ColumnName)
                Next
                ' Retypes the value and cumulative columns while columns 0 and 1 stay String. As
                ' in the running-total loop, the positions move right by one for each step of the
                ' flag.
                If Pareto_ChkFlag = 1 Then
                    dt1.Columns(2).DataType = GetType(Decimal)
                    dt1.Columns(3).DataType = GetType(Integer)
                    dt1.Columns(4).DataType = GetType(Decimal)
                    dt2.Columns(2).DataType = GetType(Decimal)
                    dt2.Columns(3).DataType = GetType(Integer)
                    dt2.Columns(4).DataType = GetType(Decimal)
                    dt3.Columns(2).DataType = GetType(Decimal)
                    dt3.Columns(3).DataType = GetType(Integer)
                    dt3.Columns(4).DataType = GetType(Decimal)
                    dt4.Columns(2).DataType = GetType(Decimal)
                    dt4.Columns(3).DataType = GetType(Integer)
                    dt4.Columns(4).DataType = GetType(Decimal)
                ElseIf Pareto_ChkFlag = 2 Then
                    dt1.Columns(2).DataType = GetType(Decimal)
                    dt1.Columns(3).DataType = GetType(Decimal)
                    dt1.Columns(4).DataType = GetType(Decimal)
                    dt1.Columns(5).DataType = GetType(Decimal)
                    dt2.Columns(2).DataType = GetType(Decimal)
                    dt2.Columns(3).DataType = GetType(Decimal)
                    dt2.Columns(4).DataType = GetType(Decimal)
                    dt2.Columns(5).DataType = GetType(Decimal)
                    dt3.Columns(2).DataType = GetType(Decimal)
                    dt3.Columns(3).DataType = GetType(Decimal)
                    dt3.Columns(4).DataType = GetType(Decimal)
                    dt3.Columns(5).DataType = GetType(Decimal)
                    dt4.Columns(2).DataType = GetType(Decimal)
                    dt4.Columns(3).DataType = GetType(Decimal)
                    dt4.Columns(4).DataType = GetType(Decimal)
                    dt4.Columns(5).DataType = GetType(Decimal)
                ElseIf Pareto_ChkFlag = 3 Then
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
                    dt3.Columns(2).DataType = GetType(Decimal)
                    dt3.Columns(3).DataType = GetType(Decimal)
                    dt3.Columns(4).DataType = GetType(Decimal)
                    dt3.Columns(5).DataType = GetType(Decimal)
                    dt3.Columns(6).DataType = GetType(Decimal)
                    dt4.Columns(2).DataType = GetType(Decimal)
                    dt4.Columns(3).DataType = GetType(Decimal)
                    dt4.Columns(4).DataType = GetType(Decimal)
                    dt4.Columns(5).DataType = GetType(Decimal)
                    dt4.Columns(6).DataType = GetType(Decimal)
                End If
                Dim dr As datarow
                ' sum1 rebuilds the running total of the column that feeds CumulativePercentage.
                ' Count1, Count2 and Count3 count how many rows have reached the first, second and
                ' third cumulative thresholds.
                Dim sum1 As Decimal = 0
                Dim Count1 As Integer = 0
                Dim Count2 As Integer = 0
                Dim Count3 As Integer = 0
                If Pareto_ChkFlag = 1 Then
                    For B = 0 To cDs.Tables(0).Rows.Count - 1
                        sum1 = sum1 + CDec(cDs.Tables(0).Rows(B).Item(2))
                        ' The thresholds are cumulative: with "70-20-5-5" they are 70, 90 and 95,
                        ' and numbers(3) is used only for the fourth tab caption. The checks nest,
                        ' so a row that reaches 90 is also counted as reaching 70.
                        If CDbl(sum1) >= CDbl(numbers(0)) Then
                            Count1 = Count1 + 1
                            If CDbl(sum1) >= CDbl(numbers(1)) + CDbl(numbers(0)) Then
                                Count2 = Count2 + 1
                                If CDbl(sum1) >= CDbl(numbers(2)) + CDbl(numbers(1)) + CDbl(numbers(0)) Then
                                    Count3 = Count3 + 1
                                End If
                            End If
                        End If
                        ' A band takes every row up to and including the first row whose running
                        ' sum reaches its threshold. Trace with column 2 values 50, 25, 10, 8, 4,
                        ' 3 and "70-20-5-5": sums 50 and 75 go to dt1, 85 and 93 to dt2, 97 to
                        ' dt3, and 100 to dt4. If one row jumps past two thresholds at once, the
                        ' band between them gets no rows.
                        If Count1 <= 1 Then
                            dr = dt1.NewRow()
                            dr(0) = cDs.Tables(0).Rows(B).Item(0)
                            dr(1) = cDs.Tables(0).Rows(B).Item(1)
                            dr(2) = cDs.Tables(0).Rows(B).Item(2)
                            dr(3) = cDs.Tables(0).Rows(B).Item(3)
                            dr(4) = cDs.Tables(0).Rows(B).Item(4)
                            dt1.Rows.Add(dr)
                        ElseIf Count2 <= 1 Then
                            dr = dt2.NewRow()
                            dr(0) = cDs.Tables(0).Rows(B).Item(0)
                            dr(1) = cDs.Tables(0).Rows(B).Item(1)
                            dr(2) = cDs.Tables(0).Rows(B).Item(2)
                            dr(3) = cDs.Tables(0).Rows(B).Item(3)
                            dr(4) = cDs.Tables(0).Rows(B).Item(4)
                            dt2.Rows.Add(dr)
                        ElseIf Count3 <= 1 Then
                            dr = dt3.NewRow()
                            dr(0) = cDs.Tables(0).Rows(B).Item(0)
                            dr(1) = cDs.Tables(0).Rows(B).Item(1)
                            dr(2) = cDs.Tables(0).Rows(B).Item(2)
                            dr(3) = cDs.Tables(0).Rows(B).Item(3)
                            dr(4) = cDs.Tables(0).Rows(B).Item(4)
                            dt3.Rows.Add(dr)
                        Else
                            dr = dt4.NewRow()
                            dr(0) = cDs.Tables(0).Rows(B).Item(0)
                            dr(1) = cDs.Tables(0).Rows(B).Item(1)
                            dr(2) = cDs.Tables(0).Rows(B).Item(2)
                            dr(3) = cDs.Tables(0).Rows(B).Item(3)
                            dr(4) = cDs.Tables(0).Rows(B).Item(4)
                            dt4.Rows.Add(dr)
                        End If
                    Next
                ElseIf Pareto_ChkFlag = 2 Then
                    ' Flag 2 bands on column 3, the value that accumulates into
                    ' CumulativePercentage (5), and copies six columns per row.
                    For B = 0 To cDs.Tables(0).Rows.Count - 1
                        sum1 = sum1 + CDec(cDs.Tables(0).Rows(B).Item(3))
                        If CDbl(sum1) >= CDbl(numbers(0)) Then
                            Count1 = Count1 + 1
                            If CDbl(sum1) >= CDbl(numbers(1)) + CDbl(numbers(0)) Then
                                Count2 = Count2 + 1
                                If CDbl(sum1) >= CDbl(numbers(2)) + CDbl(numbers(1)) + CDbl(numbers(0)) Then
                                    Count3 = Count3 + 1
                                End If
                            End If
                        End If
                        If Count1 <= 1 Then
                            dr = dt1.NewRow()
                            dr(0) = cDs.Tables(0).Rows(B).Item(0)
                            dr(1) = cDs.Tables(0).Rows(B).Item(1)
                            dr(2) = cDs.Tables(0).Rows(B).Item(2)
                            dr(3) = cDs.Tables(0).Rows(B).Item(3)
                            dr(4) = cDs.Tables(0).Rows(B).Item(4)
                            dr(5) = cDs.Tables(0).Rows(B).Item(5)
                            dt1.Rows.Add(dr)
                        ElseIf Count2 <= 1 Then
                            dr = dt2.NewRow()
                            dr(0) = cDs.Tables(0).Rows(B).Item(0)
                            dr(1) = cDs.Tables(0).Rows(B).Item(1)
                            dr(2) = cDs.Tables(0).Rows(B).Item(2)
                            dr(3) = cDs.Tables(0).Rows(B).Item(3)
                            dr(4) = cDs.Tables(0).Rows(B).Item(4)
                            dr(5) = cDs.Tables(0).Rows(B).Item(5)
                            dt2.Rows.Add(dr)
                        ElseIf Count3 <= 1 Then
                            dr = dt3.NewRow()
                            dr(0) = cDs.Tables(0).Rows(B).Item(0)
                            dr(1) = cDs.Tables(0).Rows(B).Item(1)
                            dr(2) = cDs.Tables(0).Rows(B).Item(2)
                            dr(3) = cDs.Tables(0).Rows(B).Item(3)
                            dr(4) = cDs.Tables(0).Rows(B).Item(4)
                            dr(5) = cDs.Tables(0).Rows(B).Item(5)
                            dt3.Rows.Add(dr)
                        Else
                            dr = dt4.NewRow()
                            dr(0) = cDs.Tables(0).Rows(B).Item(0)
                            dr(1) = cDs.Tables(0).Rows(B).Item(1)
                            dr(2) = cDs.Tables(0).Rows(B).Item(2)
                            dr(3) = cDs.Tables(0).Rows(B).Item(3)
                            dr(4) = cDs.Tables(0).Rows(B).Item(4)
                            dr(5) = cDs.Tables(0).Rows(B).Item(5)
                            dt4.Rows.Add(dr)
                        End If
                    Next
                ElseIf Pareto_ChkFlag = 3 Then
                    ' Flag 3 bands on column 4, the value that accumulates into column 6, and
                    ' copies seven columns per row.
                    For B = 0 To cDs.Tables(0).Rows.Count - 1
                        sum1 = sum1 + CDec(cDs.Tables(0).Rows(B).Item(4))
                        If CDbl(sum1) >= CDbl(numbers(0)) Then
                            Count1 = Count1 + 1
                            ' These thresholds use Val, which reads only a leading number and
                            ' yields 0 for non-numeric text. numbers(0) goes through CDbl, which
                            ' throws on such text.
                            If CDbl(sum1) >= Val(numbers(1)) + Val(numbers(0)) Then
                                Count2 = Count2 + 1
                                If CDbl(sum1) >= Val(numbers(2)) + Val(numbers(1)) + Val(numbers(0)) Then
                                    Count3 = Count3 + 1
                                End If
                            End If
                        End If
                        If Count1 <= 1 Then
                            dr = dt1.NewRow()
                            dr(0) = cDs.Tables(0).Rows(B).Item(0)
                            dr(1) = cDs.Tables(0).Rows(B).Item(1)
                            dr(2) = cDs.Tables(0).Rows(B).Item(2)
                            dr(3) = cDs.Tables(0).Rows(B).Item(3)
                            dr(4) = cDs.Tables(0).Rows(B).Item(4)
                            dr(5) = cDs.Tables(0).Rows(B).Item(5)
                            dr(6) = cDs.Tables(0).Rows(B).Item(6)
                            dt1.Rows.Add(dr)
                        ElseIf Count2 <= 1 Then
                            dr = dt2.NewRow()
                            dr(0) = cDs.Tables(0).Rows(B).Item(0)
                            dr(1) = cDs.Tables(0).Rows(B).Item(1)
                            dr(2) = cDs.Tables(0).Rows(B).Item(2)
                            dr(3) = cDs.Tables(0).Rows(B).Item(3)
                            dr(4) = cDs.Tables(0).Rows(B).Item(4)
                            dr(5) = cDs.Tables(0).Rows(B).Item(5)
                            dr(6) = cDs.Tables(0).Rows(B).Item(6)
                            dt2.Rows.Add(dr)
                        ElseIf Count3 <= 1 Then
                            dr = dt3.NewRow()
                            dr(0) = cDs.Tables(0).Rows(B).Item(0)
                            dr(1) = cDs.Tables(0).Rows(B).Item(1)
                            dr(2) = cDs.Tables(0).Rows(B).Item(2)
                            dr(3) = cDs.Tables(0).Rows(B).Item(3)
                            dr(4) = cDs.Tables(0).Rows(B).Item(4)
                            dr(5) = cDs.Tables(0).Rows(B).Item(5)
                            dr(6) = cDs.Tables(0).Rows(B).Item(6)
                            dt3.Rows.Add(dr)
                        Else
                            dr = dt4.NewRow()
                            dr(0) = cDs.Tables(0).Rows(B).Item(0)
                            dr(1) = cDs.Tables(0).Rows(B).Item(1)
                            dr(2) = cDs.Tables(0).Rows(B).Item(2)
                            dr(3) = cDs.Tables(0).Rows(B).Item(3)
                            dr(4) = cDs.Tables(0).Rows(B).Item(4)
                            dr(5) = cDs.Tables(0).Rows(B).Item(5)
                            dr(6) = cDs.Tables(0).Rows(B).Item(6)
                            dt4.Rows.Add(dr)
                        End If
                    Next
                End If
            Catch ex As Exception
                Throw
            End Try

            EndProgressBar()
            Dim frm As Temp_Frm_ABCDAnalysisResult
            frm = New Temp_Frm_ABCDAnalysisResult
            ' Rounded to two decimals only for the label. For example, 1234.5678 shows as "ABCD
            ' Analysis - 70% Value : 1234.57".
            Amt = Math.Round(Amt, 2)
            frm.Lbl_Parato1.Text = "ABCD Analysis - " & numbers(0) & "% Value : " & Amt
            ' When the first field is "None" (matched without regard to case under Option Compare
            ' Text), the shared gReFirstFld takes the second field's name, and this change remains
            ' for later calls.
            If gReFirstFld = "None" Then
                gReFirstFld = gReSecFld
            Else
                gReFirstFld = gReFirstFld
            End If
            gReSecFld = gReSecFld
            ' The form receives the flag, the period type, and only the first two rule values as
            ' strings. numbers(2) and numbers(3) reach it only through the tab captions.
            frm.ChkFlag = Pareto_ChkFlag
            frm.DisplayType = gRePeriodType
            frm.Rule1 = numbers(0)
            frm.Rule2 = numbers(1)

            frm.DataGridView1.DataSource = Nothing
            frm.DataGridView2.DataSource = Nothing
            frm.DataGridView3.DataSource = Nothing
            frm.DataGridView4.DataSource = Nothing
            ' Each grid shows one band table through its DefaultView, in band order dt1 to dt4.
            frm.DataGridView1.DataSource = dt1.DefaultView
            frm.DataGridView2.DataSource = dt2.DefaultView
            frm.DataGridView3.DataSource = dt3.DefaultView
            frm.DataGridView4.DataSource = dt4.DefaultView
            ' Tab captions come from the trimmed parts in order, for example "ABCD-70", "ABCD-20",
            ' "ABCD-5", "ABCD-5".
            frm.TabControl1.TabPages(0).Text = "ABCD-" & numbers(0)
            frm.TabControl1.TabPages(1).Text = "ABCD-" & numbers(1)
            frm.TabControl1.TabPages(2).Text = "ABCD-" & numbers(2)
            frm.TabControl1.TabPages(3).Text = "ABCD-" & numbers(3)
            With frm
                ' The form is never shown. Its Load handler is called directly, with Nothing for
                ' sender and event arguments, after the data and properties are set. The export
                ' handler then produces the output, and the form is hidden and disposed.
                .Temp_Frm_ABCDAnalysisResult_Load(Nothing, Nothing)
                .Btn_Export_Click(Nothing, Nothing)
                .Hide()
                .Dispose()
            End With
        Catch ex As Exception
            ' Any failure, including a bad split string or a missing form control, closes the
            ' progress bar and shows the error message.
            EndPrb()
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub


    ''' <summary>
    ''' Runs the pattern-analysis form's load and export steps without showing the form. It binds no
    ''' data and sets no properties, so the output depends on what that form reads during load. It
    ''' has no Try block, so an error in either step reaches the caller.
    ''' </summary>
    Public Shared Sub CallQuadrantAnalysis_Template_Function()
        Dim Frm As Frm_ResultForm_PatternAnalysis
        Frm = New Frm_ResultForm_PatternAnalysis()
        With Frm

            ' The Load handler runs first, with Nothing for sender and event arguments, followed
            ' by the export handler, which is called here with no arguments.
            .Frm_ResultForm_PatternAnalysis_Load(Nothing, Nothing)

            .Btn_Export1_Click()
            .Hide()
            .Dispose()
        End With
    End Sub

End Class

' Classifies the rows that FrmResultsEarlyBinding leaves in cDs.Tables(0) into four bands, using
' the hyphen-separated band sizes in gReIncrVal and the mode held in Pareto_ChkFlag. Once the load
' succeeds, it appends a running-total column and a running-percentage column. It then walks the
' rows in their existing order, accumulating one percentage column and routing each row into one
' of four new DataTables as the accumulated value crosses the first, second and third boundaries.
' The four tables are bound to a Temp_Frm_ABCDAnalysisResult that is never shown; its load and
' export handlers are invoked directly, so the outcome of the routine is the export. Any failure
' ends in a message box after the progress bar is closed.
Option Compare Text

Imports Microsoft.Win32
Imports System.Data.SqlClient
Imports System.Math
Imports WINCER_GRD
Imports Microsoft.VisualBasic.FileIO
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports System.Net.Mail
Imports System.Net.Http
Imports System.Runtime.CompilerServices
Imports Microsoft
Imports System.Data.OleDb
Imports System.Data.Odbc
Imports System.Xml.Serialization
Imports System.Windows.Forms

Partial Public Class GlobalVariable1
    ''' <summary>
    ''' Expects gReIncrVal to hold at least four hyphen-separated numbers such as "70-20-5-5" and
    ''' Pareto_ChkFlag to be 1, 2 or 3. For those modes the loaded table must have exactly 3, 4 or 5
    ''' columns, so that the two appended columns land at the indexes used below. With fewer parts,
    ''' indexing into words throws and the outer Catch reports it. Any other flag value leaves every
    ''' loop idle and exports four empty tables.
    ''' </summary>
    Public Shared Sub CallABCDAnalysis_Template_Function()
        Try

            ' A False result means the load failed and WINCER_Err_Msg carries the text shown. True
            ' with zero rows is treated as an empty result, not an error. Both cases leave before
            ' any column is added to cDs.
            If FrmResultsEarlyBinding() = True Then
                If cDs.Tables(0).Rows.Count = 0 Then
                    EndProgressBar()
                    MessageBox.Show("No Records Found", "eCAAT",
                           MessageBoxButtons.OK,
                           MessageBoxIcon.Information)
                    Exit Sub
                End If
            Else
                MessageBox.Show(WINCER_Err_Msg, "eCAAT",
                           MessageBoxButtons.OK,
                           MessageBoxIcon.Information)
                EndProgressBar()
                Exit Sub
            End If


            ' The progress bar from the load phase is closed and a new one is started for the
            ' classification and export work.
            EndProgressBar()
            StartPrB()
            ' Split the string based on the hyphen delimiter.
            Dim words As String() = gReIncrVal.Split(New Char() {"-"c})
            ' Only the first four parts are trimmed and used, so spaces around the hyphens, as in
            ' "70 - 20 - 5 - 5", are accepted. Any further parts are ignored.
            words(0) = words(0).Trim()
            words(1) = words(1).Trim()
            words(2) = words(2).Trim()
            words(3) = words(3).Trim()
            ' Takes words(0) percent of a count total in mode 1, or of a sum total in modes 2 and
            ' 3. With Pareto_FldSum at 50000 and words(0) "70", the value becomes 35000. In this
            ' routine it only feeds the result label.
            If Pareto_ChkFlag = 1 Then
                ParetoPercentage = Pareto_FldCount * words(0) / 100
            ElseIf Pareto_ChkFlag = 2 Then
                ParetoPercentage = Pareto_FldSum * words(0) / 100
            ElseIf Pareto_ChkFlag = 3 Then
                ParetoPercentage = Pareto_FldSum * words(0) / 100
            End If


            ' New columns go to the end of the table, so they take indexes 3-4, 4-5 or 5-6
            ' depending on the mode. The Integer type in mode 1 matches the Integer given to
            ' column 3 of the band tables below.
            cDs.Tables(0).Columns.Add("CumulativeTotal", If(Pareto_ChkFlag = 1, GetType(Integer), GetType(Decimal)))
            cDs.Tables(0).Columns.Add("CumulativePercentage", GetType(Decimal))


            ' Any error in the running sums ends the routine through the outer Catch, so no
            ' partial result is exported.
            Try
                ' Each row's new columns hold its own value plus the previous row's running value,
                ' so the loader's row order decides the result. For example, column 1 values 10,
                ' 20 and 30 in mode 1 give 10, 30 and 60 in column 3.
                For i As Integer = 0 To cDs.Tables(0).Rows.Count - 1 Step 1
                    If Pareto_ChkFlag = 1 Then
                        If i = 0 Then
                            cDs.Tables(0).Rows(i)(3) = cDs.Tables(0).Rows(i)(1)
                            cDs.Tables(0).Rows(i)(4) = cDs.Tables(0).Rows(i)(2)
                        Else
                            cDs.Tables(0).Rows(i)(3) = cDs.Tables(0).Rows(i)(1) + cDs.Tables(0).Rows(i - 1)(3)
                            cDs.Tables(0).Rows(i)(4) = cDs.Tables(0).Rows(i)(2) + cDs.Tables(0).Rows(i - 1)(4)
                        End If
                    ElseIf Pareto_ChkFlag = 2 Then
                        ' Mode 2 has one more leading source column, so the same running sums read
                        ' columns 2 and 3 and write columns 4 and 5.
                        If i = 0 Then
                            cDs.Tables(0).Rows(i)(4) = cDs.Tables(0).Rows(i)(2)
                            cDs.Tables(0).Rows(i)(5) = cDs.Tables(0).Rows(i)(3)
                        Else
                            cDs.Tables(0).Rows(i)(4) = cDs.Tables(0).Rows(i)(2) + cDs.Tables(0).Rows(i - 1)(4)
                            cDs.Tables(0).Rows(i)(5) = cDs.Tables(0).Rows(i)(3) + cDs.Tables(0).Rows(i - 1)(5)
                        End If
                    ElseIf Pareto_ChkFlag = 3 Then
                        ' Mode 3 shifts once more: columns 3 and 4 feed the running sums in
                        ' columns 5 and 6.
                        If i = 0 Then
                            cDs.Tables(0).Rows(i)(5) = cDs.Tables(0).Rows(i)(3)
                            cDs.Tables(0).Rows(i)(6) = cDs.Tables(0).Rows(i)(4)
                        Else
                            cDs.Tables(0).Rows(i)(5) = cDs.Tables(0).Rows(i)(3) + cDs.Tables(0).Rows(i - 1)(5)
                            cDs.Tables(0).Rows(i)(6) = cDs.Tables(0).Rows(i)(4) + cDs.Tables(0).Rows(i - 1)(6)
                        End If
                    End If
                Next
            Catch ex As Exception
                Throw
            End Try

            ' Holds one table per band, filled in order from the first boundary through to the
            ' remainder.
            Dim dt1_desc As DataTable = New DataTable()
            Dim dt2_desc As DataTable = New DataTable()
            Dim dt3_desc As DataTable = New DataTable()
            Dim dt4_desc As DataTable = New DataTable()
            Try
                ' Columns are copied by name only, so they start as String. Changing their
                ' DataType afterwards is allowed because the tables are still empty. Column 0
                ' stays String in every mode.
                For i As Integer = 0 To cDs.Tables(0).Columns.Count - 1 Step 1
                    dt1_desc.Columns.Add(cDs.Tables(0).Columns(i).ColumnName)
                    dt2_desc.Columns.Add(cDs.Tables(0).Columns(i).ColumnName)
                    dt3_desc.Columns.Add(cDs.Tables(0).Columns(i).ColumnName)
                    dt4_desc.Columns.Add(cDs.Tables(0).Columns(i).ColumnName)

                Next
                ' Mode 1 keeps CumulativeTotal as Integer and makes the other numeric columns
                ' Decimal. Modes 2 and 3 make every column after column 0 Decimal.
                If Pareto_ChkFlag = 1 Then
                    dt1_desc.Columns(1).DataType = GetType(Decimal)
                    dt1_desc.Columns(2).DataType = GetType(Decimal)
                    dt1_desc.Columns(3).DataType = GetType(Integer)
                    dt1_desc.Columns(4).DataType = GetType(Decimal)

                    dt2_desc.Columns(1).DataType = GetType(Decimal)
                    dt2_desc.Columns(2).DataType = GetType(Decimal)
                    dt2_desc.Columns(3).DataType = GetType(Integer)
                    dt2_desc.Columns(4).DataType = GetType(Decimal)

                    dt3_desc.Columns(1).DataType = GetType(Decimal)
                    dt3_desc.Columns(2).DataType = GetType(Decimal)
                    dt3_desc.Columns(3).DataType = GetType(Integer)
                    dt3_desc.Columns(4).DataType = GetType(Decimal)

                    dt4_desc.Columns(1).DataType = GetType(Decimal)
                    dt4_desc.Columns(2).DataType = GetType(Decimal)
                    dt4_desc.Columns(3).DataType = GetType(Integer)
                    dt4_desc.Columns(4).DataType = GetType(Decimal)
                ElseIf Pareto_ChkFlag = 2 Then
                    dt1_desc.Columns(1).DataType = GetType(Decimal)
                    dt1_desc.Columns(2).DataType = GetType(Decimal)
                    dt1_desc.Columns(3).DataType = GetType(Decimal)
                    dt1_desc.Columns(4).DataType = GetType(Decimal)
                    dt1_desc.Columns(5).DataType = GetType(Decimal)

                    dt2_desc.Columns(1).DataType = GetType(Decimal)
                    dt2_desc.Columns(2).DataType = GetType(Decimal)
                    dt2_desc.Columns(3).DataType = GetType(Decimal)
                    dt2_desc.Columns(4).DataType = GetType(Decimal)
                    dt2_desc.Columns(5).DataType = GetType(Decimal)

                    dt3_desc.Columns(1).DataType = GetType(Decimal)
                    dt3_desc.Columns(2).DataType = GetType(Decimal)
                    dt3_desc.Columns(3).DataType = GetType(Decimal)
                    dt3_desc.Columns(4).DataType = GetType(Decimal)
                    dt3_desc.Columns(5).DataType = GetType(Decimal)

                    dt4_desc.Columns(1).DataType = GetType(Decimal)
                    dt4_desc.Columns(2).DataType = GetType(Decimal)
                    dt4_desc.Columns(3).DataType = GetType(Decimal)
                    dt4_desc.Columns(4).DataType = GetType(Decimal)
                    dt4_desc.Columns(5).DataType = GetType(Decimal)
                ElseIf Pareto_ChkFlag = 3 Then
                    dt1_desc.Columns(1).DataType = GetType(Decimal)
                    dt1_desc.Columns(2).DataType = GetType(Decimal)
                    dt1_desc.Columns(3).DataType = GetType(Decimal)
                    dt1_desc.Columns(4).DataType = GetType(Decimal)
                    dt1_desc.Columns(5).DataType = GetType(Decimal)
                    dt1_desc.Columns(6).DataType = GetType(Decimal)

                    dt2_desc.Columns(1).DataType = GetType(Decimal)
                    dt2_desc.Columns(2).DataType = GetType(Decimal)
                    dt2_desc.Columns(3).DataType = GetType(Decimal)
                    dt2_desc.Columns(4).DataType = GetType(Decimal)
                    dt2_desc.Columns(5).DataType = GetType(Decimal)
                    dt2_desc.Columns(6).DataType = GetType(Decimal)

                    dt3_desc.Columns(1).DataType = GetType(Decimal)
                    dt3_desc.Columns(2).DataType = GetType(Decimal)
                    dt3_desc.Columns(3).DataType = GetType(Decimal)
                    dt3_desc.Columns(4).DataType = GetType(Decimal)
                    dt3_desc.Columns(5).DataType = GetType(Decimal)
                    dt3_desc.Columns(6).DataType = GetType(Decimal)

                    dt4_desc.Columns(1).DataType = GetType(Decimal)
                    dt4_desc.Columns(2).DataType = GetType(Decimal)
                    dt4_desc.Columns(3).DataType = GetType(Decimal)
                    dt4_desc.Columns(4).DataType = GetType(Decimal)
                    dt4_desc.Columns(5).DataType = GetType(Decimal)
                    dt4_desc.Columns(6).DataType = GetType(Decimal)
                End If

                ' PageSize, and PageSize1 or PageSize5 in the other modes, accumulates the same
                ' column whose running sum fills CumulativePercentage. The three counters record
                ' how many rows have been seen at or beyond each boundary.
                Dim PageSize As Decimal = 0
                Dim Totakl_Records1 As Integer = 0
                Dim Totakl_Records2 As Integer = 0
                Dim Totakl_Records3 As Integer = 0

                If Pareto_ChkFlag = 1 Then
                    For i As Integer = 0 To cDs.Tables(0).Rows.Count - 1 Step 1
                        PageSize = PageSize + CDec(cDs.Tables(0).Rows(i)(2))

                        ' Boundaries are cumulative: words "70-20-5-5" give 70, 90 and 95.
                        ' words(3) never enters a test, so the fourth band is whatever is left. A
                        ' counter only grows once the boundary before it has been reached, which
                        ' keeps the counters nested while values are non-negative.
                        If Convert.ToDecimal(PageSize) >= words(0) Then
                            Totakl_Records1 = Totakl_Records1 + 1

                            If Convert.ToDecimal(PageSize) >= Val(words(1)) + Val(words(0)) Then
                                Totakl_Records2 = Totakl_Records2 + 1

                                If Convert.ToDecimal(PageSize) >= Val(words(2)) + Val(words(1)) + Val(words(0)) Then
                                    Totakl_Records3 = Totakl_Records3 + 1

                                End If
                            End If
                        End If
                        ' A counter of 0 or 1 keeps the row in the current band, so the row that
                        ' first reaches a boundary still belongs to that band. With percentages
                        ' 40, 35, 15, 6 and 4 against "70-20-5-5", the running values are 40, 75,
                        ' 90, 96 and 100. The rows at 40 and 75 go to the first table, 90 to the
                        ' second, 96 to the third and 100 to the fourth.
                        If Totakl_Records1 <= 1 Then

                            Dim dr As DataRow
                            dr = dt1_desc.NewRow()
                            dr.Item(0) = cDs.Tables(0).Rows(i)(0)
                            dr.Item(1) = cDs.Tables(0).Rows(i)(1)
                            dr.Item(2) = cDs.Tables(0).Rows(i)(2)
                            dr.Item(3) = cDs.Tables(0).Rows(i)(3)
                            dr.Item(4) = cDs.Tables(0).Rows(i)(4)
                            dt1_desc.Rows.Add(dr)
                        ElseIf Totakl_Records2 <= 1 Then
                            Dim dr As DataRow
                            dr = dt2_desc.NewRow()
                            dr.Item(0) = cDs.Tables(0).Rows(i)(0)
                            dr.Item(1) = cDs.Tables(0).Rows(i)(1)
                            dr.Item(2) = cDs.Tables(0).Rows(i)(2)
                            dr.Item(3) = cDs.Tables(0).Rows(i)(3)
                            dr.Item(4) = cDs.Tables(0).Rows(i)(4)
                            dt2_desc.Rows.Add(dr)
                        ElseIf Totakl_Records3 <= 1 Then
                            Dim dr As DataRow
                            dr = dt3_desc.NewRow()
                            dr.Item(0) = cDs.Tables(0).Rows(i)(0)
                            dr.Item(1) = cDs.Tables(0).Rows(i)(1)
                            dr.Item(2) = cDs.Tables(0).Rows(i)(2)
                            dr.Item(3) = cDs.Tables(0).Rows(i)(3)
                            dr.Item(4) = cDs.Tables(0).Rows(i)(4)
                            dt3_desc.Rows.Add(dr)
                        Else
                            Dim dr As DataRow
                            dr = dt4_desc.NewRow()
                            dr.Item(0) = cDs.Tables(0).Rows(i)(0)
                            dr.Item(1) = cDs.Tables(0).Rows(i)(1)
                            dr.Item(2) = cDs.Tables(0).Rows(i)(2)
                            dr.Item(3) = cDs.Tables(0).Rows(i)(3)
                            dr.Item(4) = cDs.Tables(0).Rows(i)(4)
                            dt4_desc.Rows.Add(dr)
                        End If
                    Next
                ElseIf Pareto_ChkFlag = 2 Then
                    ' Mode 2 accumulates column 3 and copies six columns; otherwise the banding
                    ' works as in mode 1.
                    Dim PageSize1 As Decimal = 0
                    For i As Integer = 0 To cDs.Tables(0).Rows.Count - 1 Step 1
                        PageSize1 = PageSize1 + CDec(cDs.Tables(0).Rows(i)(3))

                        If Convert.ToDecimal(PageSize1) >= words(0) Then
                            Totakl_Records1 = Totakl_Records1 + 1

                            If Convert.ToDecimal(PageSize1) >= Val(words(1)) + Val(words(0)) Then
                                Totakl_Records2 = Totakl_Records2 + 1

                                If Convert.ToDecimal(PageSize1) >= Val(words(2)) + Val(words(1)) + Val(words(0)) Then
                                    Totakl_Records3 = Totakl_Records3 + 1

                                End If
                            End If
                        End If
                        If Totakl_Records1 <= 1 Then
                            Dim dr As DataRow
                            dr = dt1_desc.NewRow()
                            dr.Item(0) = cDs.Tables(0).Rows(i)(0)
                            dr.Item(1) = cDs.Tables(0).Rows(i)(1)
                            dr.Item(2) = cDs.Tables(0).Rows(i)(2)
                            dr.Item(3) = cDs.Tables(0).Rows(i)(3)
                            dr.Item(4) = cDs.Tables(0).Rows(i)(4)
                            dr.Item(5) = cDs.Tables(0).Rows(i)(5)
                            dt1_desc.Rows.Add(dr)
                        ElseIf Totakl_Records2 <= 1 Then
                            Dim dr As DataRow
                            dr = dt2_desc.NewRow()
                            dr.Item(0) = cDs.Tables(0).Rows(i)(0)
                            dr.Item(1) = cDs.Tables(0).Rows(i)(1)
                            dr.Item(2) = cDs.Tables(0).Rows(i)(2)
                            dr.Item(3) = cDs.Tables(0).Rows(i)(3)
                            dr.Item(4) = cDs.Tables(0).Rows(i)(4)
                            dr.Item(5) = cDs.Tables(0).Rows(i)(5)
                            dt2_desc.Rows.Add(dr)
                        ElseIf Totakl_Records3 <= 1 Then
                            Dim dr As DataRow
                            dr = dt3_desc.NewRow()
                            dr.Item(0) = cDs.Tables(0).Rows(i)(0)
                            dr.Item(1) = cDs.Tables(0).Rows(i)(1)
                            dr.Item(2) = cDs.Tables(0).Rows(i)(2)
                            dr.Item(3) = cDs.Tables(0).Rows(i)(3)
                            dr.Item(4) = cDs.Tables(0).Rows(i)(4)
                            dr.Item(5) = cDs.Tables(0).Rows(i)(5)
                            dt3_desc.Rows.Add(dr)
                        Else
                            Dim dr As DataRow
                            dr = dt4_desc.NewRow()
                            dr.Item(0) = cDs.Tables(0).Rows(i)(0)
                            dr.Item(1) = cDs.Tables(0).Rows(i)(1)
                            dr.Item(2) = cDs.Tables(0).Rows(i)(2)
                            dr.Item(3) = cDs.Tables(0).Rows(i)(3)
                            dr.Item(4) = cDs.Tables(0).Rows(i)(4)
                            dr.Item(5) = cDs.Tables(0).Rows(i)(5)
                            dt4_desc.Rows.Add(dr)
                        End If
                    Next
                ElseIf Pareto_ChkFlag = 3 Then
                    ' Mode 3 accumulates column 4 and copies seven columns; otherwise the banding
                    ' works as in mode 1.
                    Dim PageSize5 As Decimal = 0
                    For i As Integer = 0 To cDs.Tables(0).Rows.Count - 1 Step 1
                        PageSize5 = PageSize5 + CDec(cDs.Tables(0).Rows(i)(4))

                        If Convert.ToDecimal(PageSize5) >= words(0) Then
                            Totakl_Records1 = Totakl_Records1 + 1

                            If Convert.ToDecimal(PageSize5) >= Val(words(1)) + Val(words(0)) Then
                                Totakl_Records2 = Totakl_Records2 + 1

                                If Convert.ToDecimal(PageSize5) >= Val(words(2)) + Val(words(1)) + Val(words(0)) Then
                                    Totakl_Records3 = Totakl_Records3 + 1

                                End If
                            End If
                        End If
                        If Totakl_Records1 <= 1 Then
                            Dim dr As DataRow
                            dr = dt1_desc.NewRow()
                            dr.Item(0) = cDs.Tables(0).Rows(i)(0)
                            dr.Item(1) = cDs.Tables(0).Rows(i)(1)
                            dr.Item(2) = cDs.Tables(0).Rows(i)(2)
                            dr.Item(3) = cDs.Tables(0).Rows(i)(3)
                            dr.Item(4) = cDs.Tables(0).Rows(i)(4)
                            dr.Item(5) = cDs.Tables(0).Rows(i)(5)
                            dr.Item(6) = cDs.Tables(0).Rows(i)(6)
                            dt1_desc.Rows.Add(dr)
                        ElseIf Totakl_Records2 <= 1 Then
                            Dim dr As DataRow
                            dr = dt2_desc.NewRow()
                            dr.Item(0) = cDs.Tables(0).Rows(i)(0)
                            dr.Item(1) = cDs.Tables(0).Rows(i)(1)
                            dr.Item(2) = cDs.Tables(0).Rows(i)(2)
                            dr.Item(3) = cDs.Tables(0).Rows(i)(3)
                            dr.Item(4) = cDs.Tables(0).Rows(i)(4)
                            dr.Item(5) = cDs.Tables(0).Rows(i)(5)
                            dr.Item(6) = cDs.Tables(0).Rows(i)(6)
                            dt2_desc.Rows.Add(dr)
                        ElseIf Totakl_Records3 <= 1 Then
                            Dim dr As DataRow
                            dr = dt3_desc.NewRow()
                            dr.Item(0) = cDs.Tables(0).Rows(i)(0)
                            dr.Item(1) = cDs.Tables(0).Rows(i)(1)
                            dr.Item(2) = cDs.Tables(0).Rows(i)(2)
                            dr.Item(3) = cDs.Tables(0).Rows(i)(3)
                            dr.Item(4) = cDs.Tables(0).Rows(i)(4)
                            dr.Item(5) = cDs.Tables(0).Rows(i)(5)
                            dr.Item(6) = cDs.Tables(0).Rows(i)(6)
                            dt3_desc.Rows.Add(dr)
                        Else
                            Dim dr As DataRow
                            dr = dt4_desc.NewRow()
                            dr.Item(0) = cDs.Tables(0).Rows(i)(0)
                            dr.Item(1) = cDs.Tables(0).Rows(i)(1)
                            dr.Item(2) = cDs.Tables(0).Rows(i)(2)
                            dr.Item(3) = cDs.Tables(0).Rows(i)(3)
                            dr.Item(4) = cDs.Tables(0).Rows(i)(4)
                            dr.Item(5) = cDs.Tables(0).Rows(i)(5)
                            dr.Item(6) = cDs.Tables(0).Rows(i)(6)
                            dt4_desc.Rows.Add(dr)
                        End If
                    Next
                End If

            Catch ex As Exception
                Throw
            End Try

            ' The progress bar is closed before the form is built, so it is already gone if the
            ' export fails.
            EndProgressBar()

            ' The result form only runs its export. Its label, properties, grids and tab titles
            ' are all set before its load handler is invoked below.
            Dim frm As New Temp_Frm_ABCDAnalysisResult
            ' Rounds to two places, with halves going to the even digit, so 35000.125 becomes
            ' 35000.12.
            ParetoPercentage = Math.Round(ParetoPercentage, 2)
            frm.Lbl_Parato1.Text = "ABCD Analysis - " + words(0) + "% Value : " & ParetoPercentage
            ' Option Compare Text makes this test case-insensitive, so "none" also falls back to
            ' gReSecFld. The change stays in the shared field after the call returns.
            If gReFirstFld = "None" Then
                gReFirstFld = gReSecFld
            Else
                gReFirstFld = gReFirstFld
            End If
            gReSecFld = gReSecFld
            ' The form receives the mode, the period type and the first two band sizes as text
            ' from words.
            frm.ChkFlag = Pareto_ChkFlag
            frm.DisplayType = gRePeriodType
            frm.Rule1 = words(0)
            frm.Rule2 = words(1)
            ' Each grid is cleared before being bound to the DefaultView of its band table, in the
            ' same order as the tables were filled.
            frm.DataGridView1.DataSource = Nothing
            frm.DataGridView2.DataSource = Nothing
            frm.DataGridView3.DataSource = Nothing
            frm.DataGridView4.DataSource = Nothing
            frm.DataGridView1.DataSource = dt1_desc.DefaultView
            frm.DataGridView2.DataSource = dt2_desc.DefaultView
            frm.DataGridView3.DataSource = dt3_desc.DefaultView
            frm.DataGridView4.DataSource = dt4_desc.DefaultView
            ' Tab titles come from the four parts in band order, so a fourth part that is absent
            ' or blank still needs to exist to avoid an index error.
            frm.TabControl1.TabPages(0).Text = "ABCD-" + words(0)
            frm.TabControl1.TabPages(1).Text = "ABCD-" + words(1)
            frm.TabControl1.TabPages(2).Text = "ABCD-" + words(2)
            frm.TabControl1.TabPages(3).Text = "ABCD-" + words(3)
            With frm
                Try
                    ' Handlers are called with Nothing for both sender and event arguments.
                    ' Dispose in Finally releases the form even when the export throws, and that
                    ' exception then reaches the outer Catch.
                    .Temp_Frm_ABCDAnalysisResult_Load(Nothing, Nothing)
                    .Btn_Export_Click(Nothing, Nothing)
                    .Hide()
                Finally
                    .Dispose()
                End Try
            End With


        Catch ex As Exception
            ' An unhandled failure anywhere above closes the progress bar and shows the error
            ' message to the user.
            EndPrb()
            ' Only the message text is shown. The routine then returns normally, so its caller
            ' never sees the failure.
            MessageBox.Show(ex.Message, "eCAAT",
                           MessageBoxButtons.OK,
                           MessageBoxIcon.Error)
        End Try
    End Sub
End Class

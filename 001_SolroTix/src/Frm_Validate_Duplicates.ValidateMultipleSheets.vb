Option Compare Text
Imports System.Data
Imports System.Data.OleDb
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Windows.Forms
Imports System.Math
Imports VB = Microsoft.VisualBasic
Imports Microsoft.Office.Interop

Partial Public Class Frm_Validate_Duplicates
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Branches on the Primary/Secondary radio buttons, then on Details/Summary, so there are four
    ''' near-identical paths. If neither Rb_Primary nor Rb_Secondary is checked, the method does
    ''' nothing. Errors before the inner Try reach the outer Catch, which ends the progress bar and
    ''' shows the message.
    ''' </summary>
    Private Sub ValidateMultipleSheets()
        Try

            ' Primary: the result is primary keys whose value also appears in the secondary
            ' sheet's chosen column.
            If Rb_Primary.Checked = True Then
                ' resultform chooses between ExportToExcel (False) and ShowDialog (True) at the
                ' end. It is reset here and set True before any query is built.
                resultform = False
                DetailsOrSummary = ""
                Dim gRePrimFld As String = Nothing
                ' If no sheet is selected, SelectedItem is Nothing and ToString throws, which the
                ' outer Catch reports.
                gRePrimFld = cboPrimarySheet.SelectedItem.ToString()
                ' The progress bar starts here. The no-records, success and inner-exception paths
                ' call EndProgressBar. The template-log and binding-error paths do not call it.
                StartPrB()

                Dim gReSelFields_ToDisplay As String = Nothing

                ' gRESelFld_ToDis gets the raw checked items, while gReSelFields_ToDisplay gets
                ' them as a bracketed SQL list. For example, checking Name and Amount gives
                ' "[Name],[Amount]," and then "[Name],[Amount]" after TrimEnd. With nothing
                ' checked the string stays Nothing, and TrimEnd on it throws into the outer Catch.
                gRESelFld_ToDis.Clear()
                For zX = 0 To lstSelFldsToDisplay.CheckedItems.Count - 1
                    gRESelFld_ToDis.Add(lstSelFldsToDisplay.CheckedItems(zX))
                    gReSelFields_ToDisplay = gReSelFields_ToDisplay + "[" + lstSelFldsToDisplay.CheckedItems(zX).ToString() + "],"
                Next
                gReSelFields_ToDisplay = gReSelFields_ToDisplay.TrimEnd(","c)
                ' Shared flag recording that two sheets are involved in this run.
                SinglsheetOrMultipleSheet = "Multiple"


                ' Reset so that a grouping from an earlier run cannot leak in. It stays Nothing
                ' when no group field is checked, and that Nothing selects the ungrouped query
                ' shapes and the ungrouped drill-down below.
                gReGroupBy = Nothing
                Dim gRegFields As String = Nothing
                If lstGrpSelFlds.CheckedItems.Count > 0 Then
                    Dim gRegFlds As String = Nothing
                    ' Builds the bracketed group list the same way. For example, Region and Branch
                    ' become "[Region],[Branch]".
                    For intgr As Integer = 0 To lstGrpSelFlds.CheckedItems.Count - 1
                        gRegFlds = gRegFlds + "[" + lstGrpSelFlds.CheckedItems(intgr).ToString() + "],"
                        gRegFields = "Cstr(IIf(IsNull([" + lstGrpSelFlds.CheckedItems(intgr).ToString() + "]))) = '" & CelValue1 & "' And"
                    Next
                    gReGroupBy = gRegFlds.TrimEnd(","c)
                End If


                resultform = True


                Try
                    Dim z As String = Nothing
                    ' z is the primary sheet's key column and Q the secondary sheet's column. A
                    ' missing selection throws here into the inner Catch, which only ends the
                    ' progress bar and shows no message.
                    z = cb_PriShtCols.SelectedItem.ToString()
                    Dim Q As String = Nothing
                    Q = cb_SecShtCols.SelectedItem.ToString()


                    ' The Excel OLE DB provider addresses a whole worksheet as [Name$], so a sheet
                    ' called Sales is queried as [Sales$].
                    gReFirstFld = gRePrimFld + "$"
                    GFName = "ValidateDuplicates"
                    gReSecFld = cboSecondarySheet.SelectedItem.ToString() + "$"

                    ' Details mode: list the matching keys, then fetch every primary row for each
                    ' of those keys.
                    If rb_Details.Checked = True Then
                        DetailsOrSummary = "Details"
                        ' These shared fields record the run's parameters: the key column, the
                        ' secondary column, which comparison was made, the mode, and a fixed "2"
                        ' in gReRngTo.
                        gReRngFrom = z
                        gReMinVal = Q
                        gReintFld = "Primary"
                        gRePeriodType = DetailsOrSummary
                        gReRngTo = "2"
                        ' EmptyAuditLogVariables runs before the ALgRe* copies, so the copies are
                        ' what remains afterwards. gReIncrVal, gReActualcond, gReCondtoDisp and
                        ' gReTblNo are not set in this method, so they pass on whatever values
                        ' they already hold.
                        EmptyAuditLogVariables()

                        ALgReFirstFld = gReFirstFld
                        ALgReSecFld = gReSecFld
                        ALgReMinVal = gReMinVal
                        ALgRePeriodType = gRePeriodType
                        ALgReIncrVal = gReIncrVal
                        ALgReActualcond = gReActualcond
                        ALgReCondtoDisp = gReCondtoDisp
                        ALgReRngFrom = gReRngFrom
                        ALgReRngTo = gReRngTo
                        ALgReTblNo = gReTblNo

                        ' When template recording is on, the run is only logged through
                        ' AddTo_TemplateLog(1), and no query or result form follows.
                        If eCTemp = "Yes" Then
                            gReReRunStatus = False
                            temp_GFunName = "ValidateDuplicates"
                            Call AddTo_TemplateLog(1)
                        Else
                            ' Ungrouped example with z = InvNo, Q = RefNo and sheets Sales and
                            ' Ledger: SELECT Distinct [InvNo] FROM [Sales$] WHERE [InvNo] In
                            ' (SELECT [RefNo] FROM [Ledger$]). The grouped shape puts the group
                            ' columns first, so the key is column 0 only when there is no
                            ' grouping.
                            If gReGroupBy = Nothing Then
                                gREQryStr = "SELECT Distinct [" + z + "] FROM [" + gReFirstFld + "] WHERE [" + z + "] In" + " (SELECT [" + Q + "] FROM [" + gReSecFld + "] )"
                            Else
                                gREQryStr = "SELECT Distinct " + gReGroupBy + ", [" + z + "] FROM [" _
                                          + gReFirstFld + "] WHERE [" + z + "] In" + " (SELECT [" + Q + "] FROM [" + gReSecFld + "] ) Group By " + gReGroupBy + ",[" + z + "]"
                            End If

                            ' The full path of the active workbook becomes the OLE DB Data Source
                            ' for the per-key queries below.
                            s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                            Dim FrmRst As New FrmNavigate
                            With FrmRst
                                ' On True, the code immediately reads cDs.Tables(0), so this call
                                ' must leave the key list there.
                                If FrmResultsEarlyBinding() = True Then
                                    ' An empty key list ends the method here, and the FrmNavigate
                                    ' instance is never shown.
                                    If cDs.Tables(0).Rows.Count = 0 Then
                                        EndProgressBar()
                                        MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Exit Sub
                                    End If
                                    Try
                                        ' The key list is bound to the grid so the loop can walk
                                        ' .DataGridView1.Rows. Each grid row is one distinct key,
                                        ' or one group-plus-key combination.
                                        .DataGridView1.DataSource = cDs.Tables(0)

                                        ' A fresh, non-Nothing DataSet, so every successful fill
                                        ' below goes through Merge.
                                        DrillDataSet = New DataSet()

                                        Dim cmd As OleDb.OleDbCommand = Nothing
                                        Dim da As OleDb.OleDbDataAdapter = Nothing
                                        Dim ds As New DataSet()
                                        ' HDR=YES makes the first row of each sheet the column
                                        ' names, which is what the bracketed field names refer to.
                                        ' One connection is opened and reused for every per-key
                                        ' query.
                                        Using cn As New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" + s + ";Extended Properties=""Excel 12.0;HDR=YES;""")
                                            cn.Open()
                                            Dim dblVariable As String = Nothing
                                            For i As Integer = 0 To .DataGridView1.Rows.Count - 1
                                                Dim strOleSelCriteria As String = Nothing
                                            Dim KeyParameters() As OleDbParameter = Nothing
                                                ' In the ungrouped query the only column is the key,
                                                ' so Cells(0) is the key value. In the grouped case
                                                ' Cells(0) is the first group column, which is why
                                                ' that path reads the key through Cells(z) instead.
                                                CelValue = .DataGridView1.Rows(i).Cells(0).Value
                                                ' Grouped: each row's group values become equality
                                                ' conditions joined with And.
                                                If gReGroupBy <> Nothing Then
                                                    Dim gIMCelvalue As String = Nothing
                                                    Try
                                                        For intgr As Integer = 0 To lstGrpSelFlds.CheckedItems.Count - 1
                                                            Dim strValue As String
                                                        ' Reads the grid cell named by the group field and
                                                        ' doubles single quotes, so O'Neil becomes O''Neil
                                                        ' inside the quoted literal.
                                                        dblVariable = Replace(CStr(.DataGridView1.Rows(i).Cells(lstGrpSelFlds.CheckedItems(intgr).ToString()).Value & ""), "'", "''")


                                                            strValue = lstGrpSelFlds.CheckedItems(intgr).ToString()
                                                            ' Fields in gCFStr are compared as they are. Fields
                                                            ' in gCFNum are wrapped in Cstr so a numeric cell
                                                            ' compares against the quoted text. A field in
                                                            ' neither list adds no condition.
                                                            ' IIf(IsNull(...),'',...) turns null cells into ''
                                                            ' so they match an empty grid value.
                                                            If gCFStr.Contains(lstGrpSelFlds.CheckedItems(intgr).ToString()) Then
                                                                gIMCelvalue = gIMCelvalue + "IIf(IsNull([" + strValue + "]),'', [" + strValue + "]) = '" + dblVariable + "' And "
                                                            ElseIf gCFNum.Contains(lstGrpSelFlds.CheckedItems(intgr).ToString()) Then
                                                                gIMCelvalue = gIMCelvalue + "Cstr(IIf(IsNull([" + strValue + "]),'',[" + strValue + "])) = '" + dblVariable + "' And "

                                                            End If
                                                        Next

                                                    Catch ex As Exception

                                                    End Try


                                                    ' Strips the trailing " And " one character class at
                                                    ' a time. For example, "[Region] = 'N' And " becomes
                                                    ' "[Region] = 'N' And", then "[Region] = 'N' An",
                                                    ' "[Region] = 'N' A", "[Region] = 'N' " and finally
                                                    ' "[Region] = 'N'".
                                                    gIMCelvalue = gIMCelvalue.TrimEnd(" ")
                                                    gIMCelvalue = gIMCelvalue.TrimEnd("d")
                                                    gIMCelvalue = gIMCelvalue.TrimEnd("n")
                                                    gIMCelvalue = gIMCelvalue.TrimEnd("A")
                                                    gIMCelvalue = gIMCelvalue.TrimEnd(" ")


                                                    If rb_Details.Checked = True Then
                                                    ' The key goes in as a positional OLE DB parameter,
                                                    ' with both sides compared as text. Example: WHERE
                                                    ' IIf(IsNull([Region]),'',[Region]) = 'North' And
                                                    ' Cstr(IIf(IsNull([InvNo]),'',[InvNo])) = ? with
                                                    ' "1001" bound.
                                                    strOleSelCriteria = "Select " + gReSelFields_ToDisplay + " From [" + gReFirstFld + "] WHERE " + gIMCelvalue + " And Cstr(IIf(IsNull([" + z + "]),'',[" + z + "])) = ?"
                                                    KeyParameters = {New OleDbParameter("?", CStr(.DataGridView1.Rows(i).Cells(z).Value & ""))}
                                                    ElseIf rb_Summary.Checked = True Then

                                                    End If
                                                Else

                                                    If rb_Details.Checked = True Then
                                                        ' Ungrouped text keys are quoted with doubled quotes
                                                        ' (WHERE [InvNo] = 'A''1'). Other keys are inserted
                                                        ' bare (WHERE [InvNo] = 1001). KeyParameters stays
                                                        ' Nothing on this path and reaches AssignParameters
                                                        ' that way.
                                                        If gCFStr.Contains(z) Then
                                                        strOleSelCriteria = "Select " + gReSelFields_ToDisplay + " From [" + gReFirstFld + "] WHERE [" + z + "] = '" & Replace(CelValue & "", "'", "''") & "'"
                                                        Else
                                                        strOleSelCriteria = "Select " + gReSelFields_ToDisplay + " From [" + gReFirstFld + "] WHERE [" + z + "] = " & CelValue & ""
                                                        End If

                                                    ElseIf rb_Summary.Checked = True Then

                                                    End If
                                                End If

                                                ' Each key's query has its own Try, so a failing key
                                                ' is skipped silently and the loop continues. The
                                                ' drill result then just lacks that key's rows.
                                                Try
                                                    Dim drnew As DataSet = New DataSet()

                                                    cmd = New OleDbCommand(strOleSelCriteria, cn)
                                                    cmd.CommandType = CommandType.Text
                                                    ' Each per-key query may run for up to 300 seconds.
                                                    cmd.CommandTimeout = 300

                                                AssignParameters(cmd, KeyParameters)
                                                    da = New OleDbDataAdapter(cmd)
                                                    ' Fill puts the rows in a new table named "Table"
                                                    ' inside drnew.
                                                    da.Fill(drnew)

                                                    cmd.Cancel()
                                                    ' Each fill produces a table named "Table" with the
                                                    ' same columns, and no primary key is set, so Merge
                                                    ' appends rows into one table. For example, keys
                                                    ' with 2, 1 and 4 rows give Tables(0) with 7 rows.
                                                    If IsNothing(DrillDataSet) Then
                                                        DrillDataSet = drnew
                                                    Else
                                                        DrillDataSet.Merge(drnew)
                                                    End If

                                                Catch ex1 As Exception

                                                End Try
                                            Next
                                            cn.Close()
                                        End Using


                                        ' If every per-key query failed, DrillDataSet has no
                                        ' tables, and Tables(0) throws into the Catch below, which
                                        ' shows the message. After this step cDs refers to the
                                        ' detail rows rather than the key list.
                                        .DataGridView1.DataSource = DrillDataSet.Tables(0)
                                        cDs = New DataSet
                                        cDs = DrillDataSet

                                        EndProgressBar()

                                        ' ShowDialog blocks until the user closes the results
                                        ' form, which is then disposed.
                                        If resultform = False Then
                                            If DrillDataSet.Tables(0).Rows.Count <> 0 Then
                                                .DataGridView1.DataSource = DrillDataSet.Tables(0)
                                            End If

                                            .ExportToExcel()
                                        Else
                                            .ShowDialog()
                                            .Dispose()
                                        End If

                                    Catch ex As Exception
                                        ' Errors in the drill-down stage end the progress bar and
                                        ' show the exception text.
                                        EndProgressBar()
                                        MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    End Try

                                Else

                                    ' On the binding-failure path, Excel alerts and screen
                                    ' updating are turned back on, and PRISAREX_Err_Msg supplies
                                    ' the error detail.
                                    Globals.ThisAddIn.Application.DisplayAlerts = True
                                    Globals.ThisAddIn.Application.ScreenUpdating = True

                                    MessageBox.Show("Error in Result Binding" & Chr(13) & Chr(10) & PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                End If

                            End With
                        End If

                    Else
                        ' Summary mode: one grouped count query and no per-key drill-down. The
                        ' shared fields are recorded exactly as in Details.
                        DetailsOrSummary = "Summary"
                        gReRngFrom = z
                        gReMinVal = Q
                        gReintFld = "Primary"
                        gRePeriodType = DetailsOrSummary
                        gReRngTo = "2"
                        EmptyAuditLogVariables()

                        ALgReFirstFld = gReFirstFld
                        ALgReSecFld = gReSecFld
                        ALgReMinVal = gReMinVal
                        ALgRePeriodType = gRePeriodType
                        ALgReIncrVal = gReIncrVal
                        ALgReActualcond = gReActualcond
                        ALgReCondtoDisp = gReCondtoDisp
                        ALgReRngFrom = gReRngFrom
                        ALgReRngTo = gReRngTo
                        ALgReTblNo = gReTblNo

                        If eCTemp = "Yes" Then
                            gReReRunStatus = False
                            temp_GFunName = "ValidateDuplicates"
                            Call AddTo_TemplateLog(1)
                        Else
                            If gReGroupBy = Nothing Then
                                ' Example: SELECT Distinct [InvNo], Count([InvNo]) as
                                ' [Count_InvNo] FROM [Sales$] WHERE [InvNo] In (...) Group By
                                ' [InvNo]. If invoice 1001 occurs three times on Sales, the result
                                ' row is 1001, 3.
                                gREQryStr = "SELECT Distinct [" + z + "], Count([" + z + "]) as [Count_" + z + "] FROM [" + gReFirstFld + "] WHERE [" + z + "] In" + " (SELECT [" + Q + "] FROM [" + gReSecFld + "] ) Group By [" + z + "]"

                            Else
                                ' With grouping, each group/key combination gets its own count,
                                ' for example North, 1001, 2 and South, 1001, 1.
                                gREQryStr = "SELECT Distinct " + gReGroupBy + ",[" + z + "],Count([" + z + "]) as [Count_" + z + "] FROM [" _
                                          + gReFirstFld + "] WHERE [" + z + "] In" + " (SELECT [" + Q + "] FROM [" + gReSecFld + "] ) Group By " + gReGroupBy + ",[" + z + "]"
                            End If

                            s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                            Dim FrmRst As New FrmNavigate
                            With FrmRst
                                If FrmResultsEarlyBinding() = True Then
                                    ' The count result in cDs is what the results form works with.
                                    ' Only the empty case is checked here.
                                    If cDs.Tables(0).Rows.Count = 0 Then
                                        EndProgressBar()
                                        MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Exit Sub
                                    End If
                                    If resultform = False Then
                                        .ExportToExcel()
                                    Else
                                        .ShowDialog()
                                        .Dispose()
                                    End If

                                Else

                                    Globals.ThisAddIn.Application.DisplayAlerts = True
                                    Globals.ThisAddIn.Application.ScreenUpdating = True

                                    MessageBox.Show("Error in Result Binding" & Chr(13) & Chr(10) & PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                End If

                            End With
                        End If

                    End If


                Catch ex As Exception
                    ' Failures in this stage, including missing column selections, end the
                    ' progress bar without any message.
                    EndProgressBar()
                End Try

            ElseIf Rb_Secondary.Checked = True Then
                ' Secondary mirrors the Primary branch step for step. The differences are that it
                ' uses Not In, so it lists primary keys absent from the secondary column, and it
                ' records "Secondary" in gReintFld.
                resultform = False
                DetailsOrSummary = ""

                Dim gRePrimFld As String = Nothing
                gRePrimFld = cboPrimarySheet.SelectedItem.ToString()
                StartPrB()

                Dim gReSelFields_ToDisplay As String = Nothing

                gRESelFld_ToDis.Clear()
                For zX = 0 To lstSelFldsToDisplay.CheckedItems.Count - 1
                    gRESelFld_ToDis.Add(lstSelFldsToDisplay.CheckedItems(zX))
                    gReSelFields_ToDisplay = gReSelFields_ToDisplay + "[" + lstSelFldsToDisplay.CheckedItems(zX).ToString() + "],"
                Next
                gReSelFields_ToDisplay = gReSelFields_ToDisplay.TrimEnd(","c)
                SinglsheetOrMultipleSheet = "Multiple"


                gReGroupBy = Nothing
                Dim gRegFields As String = Nothing
                If lstGrpSelFlds.CheckedItems.Count > 0 Then
                    Dim gRegFlds As String = Nothing
                    For intgr As Integer = 0 To lstGrpSelFlds.CheckedItems.Count - 1
                        gRegFlds = gRegFlds + "[" + lstGrpSelFlds.CheckedItems(intgr).ToString() + "],"
                        gRegFields = "Cstr(IIf(IsNull([" + lstGrpSelFlds.CheckedItems(intgr).ToString() + "]))) = '" & CelValue1 & "' And"
                    Next
                    gReGroupBy = gRegFlds.TrimEnd(","c)
                End If


                resultform = True


                Try
                    Dim z As String = Nothing
                    ' The same column choices as Primary: z on the primary sheet, Q on the
                    ' secondary.
                    z = cb_PriShtCols.SelectedItem.ToString()
                    Dim Q As String = Nothing
                    Q = cb_SecShtCols.SelectedItem.ToString()


                    gReFirstFld = gRePrimFld + "$"
                    GFName = "ValidateDuplicates"
                    gReSecFld = cboSecondarySheet.SelectedItem.ToString() + "$"

                    If rb_Details.Checked = True Then
                        DetailsOrSummary = "Details"
                        gReRngFrom = z
                        gReMinVal = Q
                        ' The only audit difference from the Primary branch.
                        gReintFld = "Secondary"
                        gRePeriodType = DetailsOrSummary
                        gReRngTo = "2"
                        EmptyAuditLogVariables()

                        ALgReFirstFld = gReFirstFld
                        ALgReSecFld = gReSecFld
                        ALgReMinVal = gReMinVal
                        ALgRePeriodType = gRePeriodType
                        ALgReIncrVal = gReIncrVal
                        ALgReActualcond = gReActualcond
                        ALgReCondtoDisp = gReCondtoDisp
                        ALgReRngFrom = gReRngFrom
                        ALgReRngTo = gReRngTo
                        ALgReTblNo = gReTblNo

                        If eCTemp = "Yes" Then
                            gReReRunStatus = False
                            temp_GFunName = "ValidateDuplicates"
                            Call AddTo_TemplateLog(1)
                        Else
                            If gReGroupBy = Nothing Then
                                ' Example: SELECT Distinct [InvNo] FROM [Sales$] WHERE [InvNo] Not
                                ' In (SELECT [RefNo] FROM [Ledger$]) returns invoices with no
                                ' reference on Ledger.
                                gREQryStr = "SELECT Distinct [" + z + "] FROM [" + gReFirstFld + "] WHERE [" + z + "] Not In" + " (SELECT [" + Q + "] FROM [" + gReSecFld + "] )"
                            Else
                                gREQryStr = "SELECT Distinct " + gReGroupBy + ", [" + z + "] FROM [" _
                                          + gReFirstFld + "] WHERE [" + z + "] Not In" + " (SELECT [" + Q + "] FROM [" + gReSecFld + "] ) Group By " + gReGroupBy + ",[" + z + "]"
                            End If

                            s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                            Dim FrmRst As New FrmNavigate
                            With FrmRst
                                If FrmResultsEarlyBinding() = True Then
                                    If cDs.Tables(0).Rows.Count = 0 Then
                                        EndProgressBar()
                                        MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Exit Sub
                                    End If
                                    Try
                                        .DataGridView1.DataSource = cDs.Tables(0)

                                        DrillDataSet = New DataSet()

                                        Dim cmd As OleDb.OleDbCommand = Nothing
                                        Dim da As OleDb.OleDbDataAdapter = Nothing
                                        Dim ds As New DataSet()
                                        ' As in Primary, a single connection to the saved workbook
                                        ' file serves every per-key detail query.
                                        Using cn As New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" + s + ";Extended Properties=""Excel 12.0;HDR=YES;""")
                                            cn.Open()
                                            Dim dblVariable As String = Nothing
                                            For i As Integer = 0 To .DataGridView1.Rows.Count - 1
                                                Dim strOleSelCriteria As String = Nothing
                                            Dim KeyParameters() As OleDbParameter = Nothing
                                                ' Key value for the ungrouped drill-down. The
                                                ' grouped path reads Cells(z) instead.
                                                CelValue = .DataGridView1.Rows(i).Cells(0).Value
                                                If gReGroupBy <> Nothing Then
                                                    Dim gIMCelvalue As String = Nothing
                                                    Try
                                                        For intgr As Integer = 0 To lstGrpSelFlds.CheckedItems.Count - 1
                                                            Dim strValue As String
                                                        dblVariable = Replace(CStr(.DataGridView1.Rows(i).Cells(lstGrpSelFlds.CheckedItems(intgr).ToString()).Value & ""), "'", "''")


                                                            strValue = lstGrpSelFlds.CheckedItems(intgr).ToString()
                                                            If gCFStr.Contains(lstGrpSelFlds.CheckedItems(intgr).ToString()) Then
                                                                gIMCelvalue = gIMCelvalue + "IIf(IsNull([" + strValue + "]),'', [" + strValue + "]) = '" + dblVariable + "' And "
                                                            ElseIf gCFNum.Contains(lstGrpSelFlds.CheckedItems(intgr).ToString()) Then
                                                                gIMCelvalue = gIMCelvalue + "Cstr(IIf(IsNull([" + strValue + "]),'',[" + strValue + "])) = '" + dblVariable + "' And "

                                                            End If
                                                        Next

                                                    Catch ex As Exception

                                                    End Try


                                                    ' The same five-step trim of the trailing " And " as
                                                    ' in the Primary branch.
                                                    gIMCelvalue = gIMCelvalue.TrimEnd(" ")
                                                    gIMCelvalue = gIMCelvalue.TrimEnd("d")
                                                    gIMCelvalue = gIMCelvalue.TrimEnd("n")
                                                    gIMCelvalue = gIMCelvalue.TrimEnd("A")
                                                    gIMCelvalue = gIMCelvalue.TrimEnd(" ")


                                                    If rb_Details.Checked = True Then
                                                    ' The detail query always reads from the primary
                                                    ' sheet, so missing keys return their primary rows.
                                                    strOleSelCriteria = "Select " + gReSelFields_ToDisplay + " From [" + gReFirstFld + "] WHERE " + gIMCelvalue + " And Cstr(IIf(IsNull([" + z + "]),'',[" + z + "])) = ?"
                                                    KeyParameters = {New OleDbParameter("?", CStr(.DataGridView1.Rows(i).Cells(z).Value & ""))}
                                                    ElseIf rb_Summary.Checked = True Then

                                                    End If
                                                Else

                                                    If rb_Details.Checked = True Then
                                                        If gCFStr.Contains(z) Then
                                                            strOleSelCriteria = "Select " + gReSelFields_ToDisplay + " From [" + gReFirstFld + "] WHERE [" + z + "] = '" & Replace(CelValue & "", "'", "''") & "'"
                                                        Else
                                                            strOleSelCriteria = "Select " + gReSelFields_ToDisplay + " From [" + gReFirstFld + "] WHERE [" + z + "] = " & CelValue & ""
                                                        End If

                                                    ElseIf rb_Summary.Checked = True Then

                                                    End If
                                                End If

                                                Try
                                                    Dim drnew As DataSet = New DataSet()

                                                    cmd = New OleDbCommand(strOleSelCriteria, cn)
                                                    cmd.CommandType = CommandType.Text
                                                    cmd.CommandTimeout = 300

                                                ' KeyParameters is Nothing on the ungrouped path and
                                                ' holds one "?" parameter on the grouped path.
                                                AssignParameters(cmd, KeyParameters)
                                                    da = New OleDbDataAdapter(cmd)
                                                    da.Fill(drnew)

                                                    cmd.Cancel()
                                                    If IsNothing(DrillDataSet) Then
                                                        DrillDataSet = drnew
                                                    Else
                                                        ' Rows from every key are appended into one table,
                                                        ' as in the Primary branch.
                                                        DrillDataSet.Merge(drnew)
                                                    End If

                                                Catch ex1 As Exception

                                                End Try
                                            Next
                                            cn.Close()
                                        End Using

                                        ' The detail rows replace the key list both in the grid
                                        ' and in cDs.
                                        .DataGridView1.DataSource = DrillDataSet.Tables(0)
                                        cDs = New DataSet
                                        cDs = DrillDataSet

                                        EndProgressBar()

                                        If resultform = False Then
                                            If DrillDataSet.Tables(0).Rows.Count <> 0 Then
                                                .DataGridView1.DataSource = DrillDataSet.Tables(0)
                                            End If
                                            .ExportToExcel()
                                        Else
                                            .ShowDialog()
                                            .Dispose()
                                        End If

                                    Catch ex As Exception
                                        EndProgressBar()
                                        MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    End Try

                                Else

                                    Globals.ThisAddIn.Application.DisplayAlerts = True
                                    Globals.ThisAddIn.Application.ScreenUpdating = True

                                    MessageBox.Show("Error in Result Binding" & Chr(13) & Chr(10) & PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                End If

                            End With
                        End If

                    Else
                        DetailsOrSummary = "Summary"
                        gReRngFrom = z
                        gReMinVal = Q
                        gReintFld = "Secondary"
                        gRePeriodType = DetailsOrSummary
                        gReRngTo = "2"
                        EmptyAuditLogVariables()

                        ALgReFirstFld = gReFirstFld
                        ALgReSecFld = gReSecFld
                        ALgReMinVal = gReMinVal
                        ALgRePeriodType = gRePeriodType
                        ALgReIncrVal = gReIncrVal
                        ALgReActualcond = gReActualcond
                        ALgReCondtoDisp = gReCondtoDisp
                        ALgReRngFrom = gReRngFrom
                        ALgReRngTo = gReRngTo
                        ALgReTblNo = gReTblNo

                        If eCTemp = "Yes" Then
                            gReReRunStatus = False
                            temp_GFunName = "ValidateDuplicates"
                            Call AddTo_TemplateLog(1)
                        Else
                            If gReGroupBy = Nothing Then
                                ' Counts how often each primary key that is missing from the
                                ' secondary column occurs, for example 1005, 2.
                                gREQryStr = "SELECT Distinct [" + z + "], Count([" + z + "]) as [Count_" + z + "] FROM [" + gReFirstFld + "] WHERE [" + z + "] Not In" + " (SELECT [" + Q + "] FROM [" + gReSecFld + "] ) Group By [" + z + "]"

                            Else
                                gREQryStr = "SELECT Distinct " + gReGroupBy + ", [" + z + "],Count([" + z + "]) as [Count_" + z + "] FROM [" _
                                          + gReFirstFld + "] WHERE [" + z + "] Not In" + " (SELECT [" + Q + "] FROM [" + gReSecFld + "] ) Group By " + gReGroupBy + ",[" + z + "]"
                            End If

                            s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                            Dim FrmRst As New FrmNavigate
                            With FrmRst
                                If FrmResultsEarlyBinding() = True Then
                                    ' Nothing is missing, so the method reports no records and
                                    ' returns.
                                    If cDs.Tables(0).Rows.Count = 0 Then
                                        EndProgressBar()
                                        MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Exit Sub
                                    End If
                                    If resultform = False Then
                                        .ExportToExcel()
                                    Else
                                        .ShowDialog()
                                        .Dispose()
                                    End If

                                Else

                                    Globals.ThisAddIn.Application.DisplayAlerts = True
                                    Globals.ThisAddIn.Application.ScreenUpdating = True

                                    MessageBox.Show("Error in Result Binding" & Chr(13) & Chr(10) & PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                End If

                            End With
                        End If

                    End If


                Catch ex As Exception
                    ' Ends the progress bar silently, as in the Primary branch.
                    EndProgressBar()
                End Try
            End If


        Catch ex As Exception
            ' Last-resort handler for errors raised before or outside the inner Try blocks, such
            ' as a missing sheet selection or an empty display-field list.
            EndProgressBar()
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

End Class

' Checks whether key values from a chosen primary worksheet occur in a column of a chosen
' secondary worksheet, and repeats the run for each selected worksheet name found in each selected
' open workbook. The single method reads the form's radio buttons, combo boxes and list boxes, and
' copies the choices into shared globals and their audit-log copies. It then builds an ACE SQL
' query and calls FrmResultsEarlyBinding, whose shared DataSet cDs is read afterwards. The Primary
' radio keeps keys that are found (In) and the Secondary radio keeps keys that are not (Not In).
' In Details mode each result row is expanded into its records by one extra query per row, merged
' into DrillDataSet and exported; in Summary mode the query counts each key and its result is
' exported as returned. Option Compare Text makes the file's = and <> string tests ignore case.
Option Compare Text
Imports SolroTix.GlobalVariable1
Imports System.Data.OleDb
Partial Public Class Frm_Validate_Existence

    ''' <summary>
    ''' Does nothing unless Rb_Primary or Rb_Secondary is checked. Every exception that escapes the
    ''' inner handlers lands in the empty Catch at the end and ends the run with no message.
    ''' </summary>
    Private Sub eLambda_ValidateMultipleSheets()
        Try
            ' The Primary and Secondary branches differ only in In versus Not In in the queries
            ' and in the value written to gReintFld. Every other step is duplicated, so a change
            ' to one branch must be copied to the other.
            If Rb_Primary.Checked = True Then 'Primary Sheet
                resultform = False 'For Navigation Form Binding
                DetailsOrSummary = "" 'Check whether Summary/Details
                Dim primarysheet_0 As String = Nothing
                ' SelectedItem.ToString throws when no primary sheet is picked. This line is
                ' outside the inner Try, so the outer empty Catch ends the method before the
                ' progress bar is started.
                primarysheet_0 = cboPrimarySheet.SelectedItem.ToString

                StartPrB()
                Dim SelectedFieldsToDisplay As String = Nothing
                ' gRESelFld_ToDis is shared state. It is cleared first so that it holds only this
                ' run's checked display fields, in the list box's checked order.
                gRESelFld_ToDis.Clear()

                ' Each checked field becomes a bracketed column for the drill-down SELECT list.
                ' Checking Name and Amount gives "[Name],[Amount],", and the trim below leaves
                ' "[Name],[Amount]".
                For i As Integer = 0 To lstSelFldsToDisplay.CheckedItems.Count - 1
                    gRESelFld_ToDis.Add(lstSelFldsToDisplay.CheckedItems.Item(i))
                    SelectedFieldsToDisplay = SelectedFieldsToDisplay & "[" & lstSelFldsToDisplay.CheckedItems.Item(i).ToString & "],"
                Next i
                ' With no display field checked, SelectedFieldsToDisplay is still Nothing here and
                ' TrimEnd throws. The outer empty Catch then ends the run after StartPrB, with no
                ' message and no EndProgressBar call.
                SelectedFieldsToDisplay = SelectedFieldsToDisplay.TrimEnd(",")

                SinglsheetOrMultipleSheet = "Multiple"
                ' gReGroupBy is shared between runs. Resetting it means a run with no group field
                ' checked takes the ungrouped query and the single-key drill filter below. The
                ' later tests use = Nothing, which in VB is also true for an empty string.
                gReGroupBy = Nothing

                Dim PrimaryFld As String = Nothing
                If lstGrpSelFlds.CheckedItems.Count > 0 Then
                    Dim Grpfr_Str As String = Nothing
                    For i As Integer = 0 To lstGrpSelFlds.CheckedItems.Count - 1
                        Grpfr_Str = Grpfr_Str & "[" & lstGrpSelFlds.CheckedItems.Item(i).ToString & "],"
                        PrimaryFld = "Cstr(IIf(IsNull([" & lstGrpSelFlds.CheckedItems.Item(i).ToString & "]))) = '" & CelValue1 & "' And"
                    Next i
                    ' Checked group fields become one bracketed list, used both as extra SELECT
                    ' columns and in Group By. For Region and Dept the list is "[Region],[Dept]".
                    gReGroupBy = Grpfr_Str.TrimEnd(",")
                End If

                resultform = True 'Open result form or not
                ' Any exception from here on is caught at the end of this Try, which only ends the
                ' progress bar; the remaining workbooks and sheets are not processed.
                Try
                    Dim PrimaryCol As String = Nothing
                    ' Both column combos must have a selection. SelectedItem.ToString on an empty
                    ' selection throws into the Catch of this Try.
                    PrimaryCol = cb_PriShtCols.SelectedItem.ToString

                    Dim SecondaryCol As String = Nothing
                    SecondaryCol = cb_SecShtCols.SelectedItem.ToString

                    ' The ACE Excel provider names a worksheet table with a trailing $, so a sheet
                    ' called Sales is queried as [Sales$].
                    gReFirstFld = primarysheet_0 & "$"
                    GFName = "ValidateExistence"
                    ' gReSecFld is the sheet the In subquery reads; gReFirstFld is the sheet whose
                    ' rows are returned.
                    gReSecFld = cboSecondarySheet.SelectedItem.ToString & "$"

                    ' Details and Summary set the same shared values and audit-log copies. They
                    ' differ in the query text and in whether the per-row drill-down runs.
                    If rb_Details.Checked = True Then 'Multiple Sheets--Details
                        DetailsOrSummary = "Details"
                        gReRngFrom = PrimaryCol
                        gReMinVal = SecondaryCol
                        gReintFld = "Primary"
                        gRePeriodType = DetailsOrSummary
                        gReRngTo = "2"

                        ' The audit-log copies are taken after EmptyAuditLogVariables so they hold
                        ' this run's values. gReIncrVal, gReActualcond, gReCondtoDisp and gReTblNo
                        ' are not set in this method, so whatever they already hold is copied.
                        Call EmptyAuditLogVariables()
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

                        'Execute For Selected WorkBooks
                        For WB As Integer = 0 To eLambda_WorkbookNames.Count - 1
                            ' Workbooks are found by window caption in Application.Windows.
                            ' Activating one makes it the ActiveWorkbook that the path, the sheet
                            ' list and the saves below refer to.
                            Dim eLambda_WorkbookName As String = eLambda_WorkbookNames(WB).ToString
                            'Switch to the Selected Workbook
                            Try
                                ' If the window cannot be activated, this workbook is skipped.
                                Globals.ThisAddIn.Application.Windows(eLambda_WorkbookName).Activate() ' Select
                            Catch ex As Exception
                                Continue For
                            End Try
                            ' s is the active workbook's full path. It becomes the Data Source of
                            ' the OLE DB connection, so the queries read that workbook's file.
                            s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                            'Execute Operation for selected Sheets in the Selected WorkBook
                            'This code is for Multiple Sheet Selection

                            'Code to check for Xl Work Sheet Exists or Not in the Work Book
                            'Start
                            Dim lst_Wcs As New ArrayList
                            ' If reading the sheet names fails, the list stays partial or empty,
                            ' and the missing sheets are skipped below rather than stopping the
                            ' run.
                            Try
                                For Each item As Object In (Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets)
                                    lst_Wcs.Add(item.Name)
                                Next
                            Catch ex As Exception
                            End Try

                            ' ArrayList.Contains compares with String.Equals, which is
                            ' case-sensitive despite Option Compare Text. A selected name must
                            ' therefore match the sheet name exactly.
                            For SheetIdx As Integer = 0 To eLambda_WorksheetNames.Count - 1
                                Dim eLambda_WorksheetName As String = eLambda_WorksheetNames(SheetIdx).ToString
                                'Skip a worksheet that does not exist in the workbook
                                If lst_Wcs.Contains(eLambda_WorksheetName) = True Then
                                Else
                                    ' The jump lands on Nextlab, so a skipped sheet still ends the
                                    ' progress bar and saves the active workbook.
                                    GoTo Nextlab
                                End If
                                'End


                                WINCER_PF.processThread.Show("Loading """ & eLambda_WorksheetName & """ Results...Please Wait")
                                ' tabname is the only per-sheet value set here. The query text
                                ' below is built from the primary and secondary sheets chosen on
                                ' the form.
                                tabname = eLambda_WorksheetName & "$" 'Delete Bin Selected Sheet Data

                                ' Under Option Compare Text this also matches "yes" or "YES". In
                                ' that mode the sheet is only logged through AddTo_TemplateLog,
                                ' with no query and no export.
                                If eCTemp = "Yes" Then
                                    gReReRunStatus = False
                                    temp_GFunName = "ValidateExistence"
                                    Call AddTo_TemplateLog(1)

                                Else

                                    If gReGroupBy = Nothing Then
                                        ' For example, PrimaryCol ID, SecondaryCol Code and sheets
                                        ' Sales and Master give SELECT Distinct [ID] FROM [Sales$]
                                        ' WHERE [ID] In (SELECT [Code] FROM [Master$] ). That
                                        ' returns one row per ID that also occurs in Master's Code
                                        ' column.
                                        gREQryStr = "SELECT Distinct [" & PrimaryCol & "] FROM [" & gReFirstFld & "] WHERE [" & PrimaryCol & "] In (SELECT [" & SecondaryCol & "] FROM [" & gReSecFld & "] )"
                                    Else
                                        ' With the group field [Region], the query selects
                                        ' [ID],[Region] and groups by [Region],[ID], so an ID
                                        ' appears once for each distinct Region it has. The
                                        ' drill-down later reads these grid columns by name.
                                        gREQryStr = "SELECT Distinct [" & PrimaryCol & "]," & gReGroupBy & " FROM [" & gReFirstFld & "] WHERE [" & PrimaryCol & "] In (SELECT [" & SecondaryCol & "] FROM [" & gReSecFld & "] ) Group By " & gReGroupBy & ",[" & PrimaryCol & "]"
                                    End If
                                    s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName 'Get the WorkBook full path
                                    ' f is never shown here. It holds DataGridView1 and
                                    ' ExportToExcel for this sheet and is released at the end of
                                    ' the sheet.
                                    Dim f As New FrmNavigate

                                    ' Only a True result leads to reading cDs.Tables(0). On False,
                                    ' the shared WINCER_Err_Msg is shown instead.
                                    If FrmResultsEarlyBinding() = True Then
                                        'Executing the Navigate Form - For Both Binding Parameters
                                        With f

                                            ' When no key matches, the sheet gets a message and no
                                            ' export, and the loop still goes on to the next
                                            ' sheet.
                                            If cDs.Tables(0).Rows.Count = 0 Then
                                                EndProgressBar()
                                                MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                            Else

                                                ' Binding the key table to the grid gives the loop
                                                ' below its rows. The first cell of each row is the
                                                ' key because the query selects PrimaryCol first.
                                                Try
                                                    'For Binding Purpose and For a Normal View
                                                    .DataGridView1.DataSource = cDs.Tables(0)

                                                    'For Collecting Records from all the worksheets 
                                                    DrillDataSet = New System.Data.DataSet

                                                    Dim cmd As OleDbCommand = Nothing
                                                    Dim Olec As OleDbDataAdapter = Nothing
                                                    Dim cDs_1 = New DataSet
                                                    ' HDR=YES makes the ACE provider read the first
                                                    ' sheet row as column names, so the bracketed field
                                                    ' names in the queries resolve to those headers.
                                                    Dim c_Conn As OleDbConnection = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                                                    ' One connection serves every drill query for this
                                                    ' sheet. The Finally below closes it even when the
                                                    ' row loop throws.
                                                    c_Conn.Open()
                                                    Try
                                                        Dim StoValue As String = Nothing
                                                        ' Each key row costs one drill query, so a result
                                                        ' with 1,000 keys runs 1,000 queries against the
                                                        ' file.
                                                        For cellRow As Integer = 0 To .DataGridView1.Rows.Count - 1
                                                            Dim WhereCond As String = Nothing
                                                            CelValue = .DataGridView1.Rows(cellRow).Cells(0).Value


                                                            ' Without group fields, the drill filter is on the
                                                            ' key alone. With group fields, it is on the group
                                                            ' values alone, built in the Else part.
                                                            If gReGroupBy = Nothing Then
                                                                If rb_Details.Checked = True Then 'Multiple Sheets--Details
                                                                    If gCFStr.Contains(PrimaryCol) = True Then 'Compare Group field(Where Cond) field -To Handle String Field
                                                                    ' Only [PrimaryCol] of the primary sheet table
                                                                    ' gReFirstFld is matched. Quotes are doubled: a'b
                                                                    ' becomes 'a''b'.
                                                                    WhereCond = "Select " & SelectedFieldsToDisplay & " From [" & gReFirstFld & "] WHERE [" & PrimaryCol & "] = '" & Replace(CStr(CelValue & ""), "'", "''") & "'"
                                                                    Else
                                                                        ' Non-text values go in unquoted. For example, 42
                                                                    ' gives "[Col] = 42". An empty cell
                                                                        ' leaves "= " with no operand; that command fails
                                                                        ' and the Catch below skips the row.
                                                                    WhereCond = "Select " & SelectedFieldsToDisplay & " From [" & gReFirstFld & "] WHERE [" & PrimaryCol & "] = " & CelValue & ""
                                                                    End If
                                                                ElseIf rb_Summary.Checked = True Then 'Multiple Sheets--Summary
                                                                End If

                                                            Else

                                                                'Validate Checked Items which is used in Group Selected Fields List Box
                                                                Dim f_str As String = Nothing
                                                                Try
                                                                    ' The loop sits in a Try. A failure part-way, such
                                                                    ' as a group name with no matching grid column,
                                                                    ' keeps the conditions built so far, and the row's
                                                                    ' query runs with them.
                                                                    For FGrp As Integer = 0 To lstGrpSelFlds.CheckedItems.Count - 1
                                                                        ' Grid columns carry the group field names because
                                                                        ' the query above selects them under those names.
                                                                    ' A DBNull cell is read as an empty string.
                                                                    StoValue = CStr(.DataGridView1.Rows(cellRow).Cells(lstGrpSelFlds.CheckedItems(FGrp).ToString).Value & "")
                                                                        Dim GCol As String = lstGrpSelFlds.CheckedItems(FGrp).ToString
                                                                        ' A group field listed in neither gCFStr nor gCFNum
                                                                        ' adds no condition, so the rows are not filtered on
                                                                        ' it.
                                                                        If gCFStr.Contains(lstGrpSelFlds.CheckedItems(FGrp).ToString) = True Then 'Compare Group field(Where Cond) field -To Handle String Field
                                                                            ' Null cells compare as ''. A row whose Region is
                                                                            ' blank therefore matches IIf(IsNull([Region]),'',
                                                                            ' [Region]) = '', just as the empty grid value does.
                                                                            f_str = f_str & "IIf(IsNull([" & GCol & "]),'', [" & GCol & "]) = '" & Replace(StoValue, "'", "''") & "' And "
                                                                        ElseIf gCFNum.Contains(lstGrpSelFlds.CheckedItems(FGrp).ToString) = True Then 'Compare Group field(Where Cond) field -To Handle Numeric Field
                                                                            ' Numeric fields are compared as text. A grid value
                                                                            ' 5 yields Cstr(IIf(IsNull([Qty]),'',[Qty])) = '5',
                                                                            ' and a null Qty gives '' instead of an empty
                                                                            ' operand.
                                                                            f_str = f_str & "Cstr(IIf(IsNull([" & GCol & "]),'',[" & GCol & "])) = '" & Replace(StoValue, "'", "''") & "' And "
                                                                        End If
                                                                    Next
                                                                Catch ex As Exception
                                                                End Try

                                                                ' These five trims strip the trailing " And " left
                                                                ' by the loop, one character kind at a time. TrimEnd
                                                                ' removes every trailing match, so "[X] = 'a' And "
                                                                ' becomes "[X] = 'a'"; the closing quote stops the
                                                                ' trim before the value. If no checked group field
                                                                ' is in gCFStr or gCFNum, f_str stays Nothing and
                                                                ' this call throws, so the Catch at the end of the
                                                            ' Try opened before the grid binding shows the error
                                                            ' and drops the drill-down and export for this sheet.
                                                                f_str = f_str.TrimEnd(" ")
                                                                f_str = f_str.TrimEnd("d")
                                                                f_str = f_str.TrimEnd("n")
                                                                f_str = f_str.TrimEnd("A")
                                                                f_str = f_str.TrimEnd(" ")
                                                                ' This code is inside the Details branch, so only
                                                                ' the Details choice fills WhereCond; the Summary
                                                                ' ElseIf adds nothing here.
                                                                If rb_Details.Checked = True Then 'Multiple Sheets--Details
                                                                    ' For Region = 'East', this gives Select
                                                                    ' [Name],[Amount] From [Sales$] WHERE
                                                                    ' IIf(IsNull([Region]),'', [Region]) = 'East'.
                                                                    WhereCond = "Select " & SelectedFieldsToDisplay & " From [" & gReFirstFld & "] WHERE " & f_str & ""
                                                                ElseIf rb_Summary.Checked = True Then 'Multiple Sheets--Summary
                                                                End If

                                                            End If
                                                            ' Each row gets a fresh cDs_1, so a failed fill
                                                            ' cannot leave the previous row's records to be
                                                            ' merged a second time.
                                                            Try
                                                                cDs_1 = New DataSet
                                                                cmd = New OleDbCommand(WhereCond, c_Conn)
                                                                cmd.CommandType = CommandType.Text
                                                                ' CommandTimeout is in seconds, so each drill query
                                                                ' may run for up to five minutes.
                                                                cmd.CommandTimeout = 300
                                                                AssignParameters(cmd, Nothing)
                                                                Olec = New OleDbDataAdapter(cmd)
                                                                Olec.Fill(cDs_1)
                                                                cmd.Cancel()

                                                                ' DrillDataSet was created just before the row loop,
                                                                ' so the Merge branch always runs. Fill names its
                                                                ' table Table, so every row's result lands in that
                                                                ' one merged table.
                                                                If IsNothing(DrillDataSet) = True Then
                                                                    DrillDataSet = cDs_1
                                                                Else
                                                                    ' The filled table has no primary key, so Merge
                                                                    ' appends rows rather than matching them. Records
                                                                    ' returned for two grid rows appear twice.
                                                                    DrillDataSet.Merge(cDs_1)
                                                                End If

                                                            Catch ex As Exception
                                                            End Try

                                                        Next
                                                    Finally
                                                        c_Conn.Close()
                                                    End Try

                                                    ' Tables(0) exists only if at least one drill query
                                                    ' filled. If every query failed, this throws and the
                                                    ' Catch below shows the error and ends the sheet with
                                                    ' no export.
                                                    .DataGridView1.DataSource = DrillDataSet.Tables(0)
                                                    'Assign the Drill Down Data to cDS -Needed to View the Drill Data Successfully
                                                    cDs = New DataSet : cDs = DrillDataSet

                                                    ' By this point the shared cDs refers to
                                                    ' DrillDataSet. Code that reads cDs afterwards sees
                                                    ' the detail records rather than the key list.
                                                    EndProgressBar()

                                                    'Pass Drill Down DataSet to DataGridView
                                                    If DrillDataSet.Tables(0).Rows.Count = 0 Then
                                                    Else
                                                        .DataGridView1.DataSource = DrillDataSet.Tables(0)
                                                    End If
                                                    'Export to Excel Code
                                                    .ExportToExcel()

                                                Catch ex As Exception
                                                    ' The error text is shown, and the loop moves on to
                                                    ' the next sheet.
                                                    EndProgressBar()
                                                    MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                                End Try
                                            End If


                                        End With
                                    Else
                                        ' Excel alerts and screen updating are turned back on
                                        ' before the binding error message is shown.
                                        Globals.ThisAddIn.Application.DisplayAlerts = True
                                        Globals.ThisAddIn.Application.ScreenUpdating = True
                                        MessageBox.Show("Error in Result Binding" & vbNewLine & WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    End If
                                    f = Nothing


                                End If

Nextlab:
                                ' Every sheet, processed or skipped, ends here: the progress bar
                                ' is closed and the active workbook is saved. A workbook with
                                ' three selected sheets is therefore saved three times, plus once
                                ' after the loop.
                                EndProgressBar()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                            Next
                            ' This save runs even when every selected sheet was skipped.
                            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                        Next
                    Else 'Multiple Sheets--Summary
                        ' Summary runs the same workbook and sheet loop as Details, but with a
                        ' counting query and no drill-down.
                        DetailsOrSummary = "Summary" 'To ensure Details Or Summary Procedure
                        gReRngFrom = PrimaryCol
                        gReMinVal = SecondaryCol
                        gReintFld = "Primary"
                        gRePeriodType = DetailsOrSummary
                        gReRngTo = "2"

                        Call EmptyAuditLogVariables()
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

                        'Execute For Selected WorkBooks
                        For WB As Integer = 0 To eLambda_WorkbookNames.Count - 1
                            Dim eLambda_WorkbookName As String = eLambda_WorkbookNames(WB).ToString
                            'Switch to the Selected Workbook
                            Try
                                Globals.ThisAddIn.Application.Windows(eLambda_WorkbookName).Activate() ' Select
                            Catch ex As Exception
                                Continue For
                            End Try
                            s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                            'Execute Operation for selected Sheets in the Selected WorkBook
                            'This code is for Multiple Sheet Selection

                            'Code to check for Xl Work Sheet Exists or Not in the Work Book
                            'Start
                            Dim lst_Wcs As New ArrayList
                            Try
                                For Each item As Object In (Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets)
                                    lst_Wcs.Add(item.Name)
                                Next
                            Catch ex As Exception
                            End Try

                            For SheetIdx As Integer = 0 To eLambda_WorksheetNames.Count - 1
                                Dim eLambda_WorksheetName As String = eLambda_WorksheetNames(SheetIdx).ToString
                                'Skip a worksheet that does not exist in the workbook
                                If lst_Wcs.Contains(eLambda_WorksheetName) = True Then
                                Else
                                    GoTo Nextlab2
                                End If
                                'End


                                WINCER_PF.processThread.Show("Loading """ & eLambda_WorksheetName & """ Results...Please Wait")
                                tabname = eLambda_WorksheetName & "$" 'Delete Bin Selected Sheet Data

                                If eCTemp = "Yes" Then
                                    gReReRunStatus = False
                                    temp_GFunName = "ValidateExistence"
                                    Call AddTo_TemplateLog(1)

                                Else
                                    If gReGroupBy = Nothing Then
                                        ' For example, an ID found in Master that occurs three
                                        ' times in Sales gives the row ID, Count_ID = 3. Count
                                        ' counts only non-null values of PrimaryCol.
                                        gREQryStr = "SELECT Distinct [" & PrimaryCol & "], Count([" & PrimaryCol & "]) as [Count_" & PrimaryCol & "] FROM [" & gReFirstFld & "] WHERE [" & PrimaryCol & "] In (SELECT [" & SecondaryCol & "] FROM [" & gReSecFld & "] ) Group By [" & PrimaryCol & "]"
                                    Else
                                        ' With group fields, the count is per key and group. ID 7
                                        ' with two East rows and one West row gives two rows, with
                                        ' counts 2 and 1.
                                        gREQryStr = "SELECT Distinct [" & PrimaryCol & "]," & gReGroupBy & ",Count([" & PrimaryCol & "]) as [Count_" & PrimaryCol & "] FROM [" & gReFirstFld & "] WHERE [" & PrimaryCol & "] In (SELECT [" & SecondaryCol & "] FROM [" & gReSecFld & "] ) Group By " & gReGroupBy & ",[" & PrimaryCol & "]"
                                    End If
                                    s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName 'Get the WorkBook full path
                                    Dim f As New FrmNavigate
                                    If FrmResultsEarlyBinding() = True Then
                                        'Executing the Navigate Form - For Both Binding Parameters
                                        With f

                                            If cDs.Tables(0).Rows.Count = 0 Then
                                                EndProgressBar()
                                                MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                                ' Later sheets and workbooks are still processed.
                                            Else
                                                ' The key counts in cDs are exported as returned,
                                                ' without per-row queries.
                                                .ExportToExcel()
                                            End If

                                        End With
                                    Else
                                        Globals.ThisAddIn.Application.DisplayAlerts = True
                                        Globals.ThisAddIn.Application.ScreenUpdating = True
                                        MessageBox.Show("Error in Result Binding" & vbNewLine & WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    End If
                                    f = Nothing
                                End If

' This is the same per-sheet end as in Details: the progress bar is closed and the workbook is
' saved.
Nextlab2:
                                EndProgressBar()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                            Next
                            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                        Next

                    End If
                Catch ex As Exception
                    ' Errors here end the progress bar with no message, and the remaining
                    ' workbooks and sheets are not processed.
                    EndProgressBar()
                End Try

            ElseIf Rb_Secondary.Checked = True Then 'Secondary Sheet
                ' Setup is the same as in the Primary branch: the same shared globals, the same
                ' display and group field lists, and the same failure when no display field is
                ' checked.
                resultform = False 'For Navigation Form Binding
                DetailsOrSummary = "" 'Check whether Summary/Details
                Dim primarysheet_0 As String = Nothing
                primarysheet_0 = cboPrimarySheet.SelectedItem.ToString

                StartPrB()
                Dim SelectedFieldsToDisplay As String = Nothing
                gRESelFld_ToDis.Clear()

                For i As Integer = 0 To lstSelFldsToDisplay.CheckedItems.Count - 1
                    gRESelFld_ToDis.Add(lstSelFldsToDisplay.CheckedItems.Item(i))
                    SelectedFieldsToDisplay = SelectedFieldsToDisplay & "[" & lstSelFldsToDisplay.CheckedItems.Item(i).ToString & "],"
                Next i
                SelectedFieldsToDisplay = SelectedFieldsToDisplay.TrimEnd(",")

                SinglsheetOrMultipleSheet = "Multiple"
                gReGroupBy = Nothing

                Dim PrimaryFld As String = Nothing
                If lstGrpSelFlds.CheckedItems.Count > 0 Then
                    Dim Grpfr_Str As String = Nothing
                    For i As Integer = 0 To lstGrpSelFlds.CheckedItems.Count - 1
                        Grpfr_Str = Grpfr_Str & "[" & lstGrpSelFlds.CheckedItems.Item(i).ToString & "],"
                        PrimaryFld = "Cstr(IIf(IsNull([" & lstGrpSelFlds.CheckedItems.Item(i).ToString & "]))) = '" & CelValue1 & "' And"
                    Next i
                    gReGroupBy = Grpfr_Str.TrimEnd(",")
                End If

                resultform = True 'Open result form or not
                Try
                    Dim PrimaryCol As String = Nothing
                    ' As in the Exists branch, PrimaryCol is the primary-sheet column and
                    ' SecondaryCol the secondary-sheet one, matching the sheets named by
                    ' gReFirstFld and gReSecFld.
                    PrimaryCol = cb_PriShtCols.SelectedItem.ToString

                    Dim SecondaryCol As String = Nothing
                    SecondaryCol = cb_SecShtCols.SelectedItem.ToString

                    ' gReFirstFld is still the primary sheet, so the results list primary-sheet
                    ' records, not secondary-sheet ones.
                    gReFirstFld = primarysheet_0 & "$"
                    GFName = "ValidateExistence"
                    gReSecFld = cboSecondarySheet.SelectedItem.ToString & "$"

                    If rb_Details.Checked = True Then 'Multiple Sheets--Details
                        DetailsOrSummary = "Details"
                        gReRngFrom = PrimaryCol
                        gReMinVal = SecondaryCol
                        ' Among the shared setup values, gReintFld is the only one that differs
                        ' from a Primary run.
                        gReintFld = "Secondary"
                        gRePeriodType = DetailsOrSummary
                        gReRngTo = "2"

                        Call EmptyAuditLogVariables()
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

                        'Execute For Selected WorkBooks
                        For WB As Integer = 0 To eLambda_WorkbookNames.Count - 1
                            Dim eLambda_WorkbookName As String = eLambda_WorkbookNames(WB).ToString
                            'Switch to the Selected Workbook
                            Try
                                ' As above, a workbook whose window cannot be activated is skipped
                                ' without a message.
                                Globals.ThisAddIn.Application.Windows(eLambda_WorkbookName).Activate() ' Select
                            Catch ex As Exception
                                Continue For
                            End Try
                            s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                            'Execute Operation for selected Sheets in the Selected WorkBook
                            'This code is for Multiple Sheet Selection

                            'Code to check for Xl Work Sheet Exists or Not in the Work Book
                            'Start
                            Dim lst_Wcs As New ArrayList
                            Try
                                For Each item As Object In (Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets)
                                    lst_Wcs.Add(item.Name)
                                Next
                            Catch ex As Exception
                            End Try

                            ' Sheet names are again matched case-sensitively against the active
                            ' workbook's list.
                            For SheetIdx As Integer = 0 To eLambda_WorksheetNames.Count - 1
                                Dim eLambda_WorksheetName As String = eLambda_WorksheetNames(SheetIdx).ToString
                                'Skip a worksheet that does not exist in the workbook
                                If lst_Wcs.Contains(eLambda_WorksheetName) = True Then
                                Else
                                    GoTo Nextlab3
                                End If
                                'End

                                WINCER_PF.processThread.Show("Loading """ & eLambda_WorksheetName & """ Results...Please Wait")
                                tabname = eLambda_WorksheetName & "$" 'Delete Bin Selected Sheet Data

                                If eCTemp = "Yes" Then
                                    gReReRunStatus = False
                                    temp_GFunName = "ValidateExistence"
                                    Call AddTo_TemplateLog(1)

                                Else

                                    If gReGroupBy = Nothing Then
                                        ' For example, with ID values 1, 2 and 3 in Sales and only
                                        ' 2 in Master's Code, the query returns 1 and 3.
                                        gREQryStr = "SELECT Distinct [" & PrimaryCol & "] FROM [" & gReFirstFld & "] WHERE [" & PrimaryCol & "] Not In (SELECT [" & SecondaryCol & "] FROM [" & gReSecFld & "] )"
                                    Else
                                        ' In the grouped form, there is one row per key and group
                                        ' combination whose key is missing from the secondary
                                        ' column.
                                        gREQryStr = "SELECT Distinct [" & PrimaryCol & "]," & gReGroupBy & " FROM [" & gReFirstFld & "] WHERE [" & PrimaryCol & "] Not In (SELECT [" & SecondaryCol & "] FROM [" & gReSecFld & "] ) Group By " & gReGroupBy & ",[" & PrimaryCol & "]"
                                    End If
                                    s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName 'Get the WorkBook full path
                                    Dim f As New FrmNavigate

                                    If FrmResultsEarlyBinding() = True Then
                                        'Executing the Navigate Form - For Both Binding Parameters
                                        With f

                                            ' If no key is missing, the sheet gets a message and
                                            ' no export.
                                            If cDs.Tables(0).Rows.Count = 0 Then
                                                EndProgressBar()
                                                MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                            Else

                                                Try
                                                    'For Binding Purpose and For a Normal View
                                                    .DataGridView1.DataSource = cDs.Tables(0)

                                                    'For Collecting Records from all the worksheets 
                                                    DrillDataSet = New System.Data.DataSet

                                                    Dim cmd As OleDbCommand = Nothing
                                                    Dim Olec As OleDbDataAdapter = Nothing
                                                    Dim cDs_1 = New DataSet
                                                    ' This uses the same connection pattern as the
                                                    ' Primary details branch, opened on the active
                                                    ' workbook path s.
                                                    Dim c_Conn As OleDbConnection = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                                                    c_Conn.Open()
                                                    Try
                                                        Dim StoValue As String = Nothing
                                                        For cellRow As Integer = 0 To .DataGridView1.Rows.Count - 1
                                                            Dim WhereCond As String = Nothing
                                                            ' Cell 0 is the missing key, since PrimaryCol is the
                                                            ' first selected column.
                                                            CelValue = .DataGridView1.Rows(cellRow).Cells(0).Value


                                                            If gReGroupBy = Nothing Then
                                                                If rb_Details.Checked = True Then 'Multiple Sheets--Details
                                                                    If gCFStr.Contains(PrimaryCol) = True Then 'Compare Group field(Where Cond) field -To Handle String Field
                                                                        ' Drill rows are read from the primary sheet, since
                                                                        ' the missing keys have no rows in the secondary
                                                                        ' sheet.
                                                                        WhereCond = "Select " & SelectedFieldsToDisplay & " From [" & gReFirstFld & "] WHERE [" & PrimaryCol & "] = '" & Replace(CStr(CelValue & ""), "'", "''") & "'"
                                                                    Else
                                                                        ' A key containing letters is read as a name rather
                                                                        ' than a value, so the command fails and the row
                                                                        ' adds nothing.
                                                                        WhereCond = "Select " & SelectedFieldsToDisplay & " From [" & gReFirstFld & "] WHERE [" & PrimaryCol & "] = " & CelValue & ""
                                                                    End If
                                                                ElseIf rb_Summary.Checked = True Then 'Multiple Sheets--Summary
                                                                End If

                                                            Else

                                                                'Validate Checked Items which is used in Group Selected Fields List Box
                                                                Dim f_str As String = Nothing
                                                                Try
                                                                    For FGrp As Integer = 0 To lstGrpSelFlds.CheckedItems.Count - 1
                                                                        ' Same lookup by group field name. A DBNull cell
                                                                    ' is read as an empty string.
                                                                    StoValue = CStr(.DataGridView1.Rows(cellRow).Cells(lstGrpSelFlds.CheckedItems(FGrp).ToString).Value & "")
                                                                        ' Group values come from this grid row, so each
                                                                        ' missing key pulls every primary row that shares
                                                                        ' its group values.
                                                                        Dim GCol As String = lstGrpSelFlds.CheckedItems(FGrp).ToString
                                                                        If gCFStr.Contains(lstGrpSelFlds.CheckedItems(FGrp).ToString) = True Then 'Compare Group field(Where Cond) field -To Handle String Field
                                                                            f_str = f_str & "IIf(IsNull([" & GCol & "]),'', [" & GCol & "]) = '" & Replace(StoValue, "'", "''") & "' And "
                                                                        ElseIf gCFNum.Contains(lstGrpSelFlds.CheckedItems(FGrp).ToString) = True Then 'Compare Group field(Where Cond) field -To Handle Numeric Field
                                                                            f_str = f_str & "Cstr(IIf(IsNull([" & GCol & "]),'',[" & GCol & "])) = '" & Replace(StoValue, "'", "''") & "' And "
                                                                        End If
                                                                    Next
                                                                Catch ex As Exception
                                                                End Try

                                                                ' This is trimmed the same way as in the Primary
                                                                ' branch. If no condition was built, f_str is
                                                                ' Nothing and this throws into the Catch below,
                                                                ' which skips drill-down and export for the sheet.
                                                                f_str = f_str.TrimEnd(" ")
                                                                f_str = f_str.TrimEnd("d")
                                                                f_str = f_str.TrimEnd("n")
                                                                f_str = f_str.TrimEnd("A")
                                                                f_str = f_str.TrimEnd(" ")
                                                                If rb_Details.Checked = True Then 'Multiple Sheets--Details
                                                                    WhereCond = "Select " & SelectedFieldsToDisplay & " From [" & gReFirstFld & "] WHERE " & f_str & ""
                                                                ElseIf rb_Summary.Checked = True Then 'Multiple Sheets--Summary
                                                                End If

                                                            End If
                                                            ' A failed row query is ignored; the rows that did
                                                            ' fill are still merged.
                                                            Try
                                                                cDs_1 = New DataSet
                                                                cmd = New OleDbCommand(WhereCond, c_Conn)
                                                                cmd.CommandType = CommandType.Text
                                                                cmd.CommandTimeout = 300
                                                                AssignParameters(cmd, Nothing)
                                                                Olec = New OleDbDataAdapter(cmd)
                                                                Olec.Fill(cDs_1)
                                                                cmd.Cancel()

                                                                If IsNothing(DrillDataSet) = True Then
                                                                    DrillDataSet = cDs_1
                                                                Else
                                                                    ' The rows for each missing key are appended into
                                                                    ' the one merged table.
                                                                    DrillDataSet.Merge(cDs_1)
                                                                End If

                                                            Catch ex As Exception
                                                            End Try

                                                        Next
                                                    Finally
                                                        c_Conn.Close()
                                                    End Try

                                                    .DataGridView1.DataSource = DrillDataSet.Tables(0)
                                                    'Assign the Drill Down Data to cDS -Needed to View the Drill Data Successfully
                                                    cDs = New DataSet : cDs = DrillDataSet

                                                    EndProgressBar()

                                                    'Pass Drill Down DataSet to DataGridView
                                                    If DrillDataSet.Tables(0).Rows.Count = 0 Then
                                                    Else
                                                        .DataGridView1.DataSource = DrillDataSet.Tables(0)
                                                    End If
                                                    'Export to Excel Code
                                                    .ExportToExcel()

                                                Catch ex As Exception
                                                    ' The error is shown, and the next sheet is still
                                                    ' processed.
                                                    EndProgressBar()
                                                    MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                                End Try
                                            End If


                                        End With
                                    Else
                                        Globals.ThisAddIn.Application.DisplayAlerts = True
                                        Globals.ThisAddIn.Application.ScreenUpdating = True
                                        MessageBox.Show("Error in Result Binding" & vbNewLine & WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    End If
                                    f = Nothing


                                End If

' Skipped sheets jump here too and still trigger a save.
Nextlab3:
                                EndProgressBar()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                            Next
                            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                        Next
                    Else 'Multiple Sheets--Summary
                        ' Secondary Summary counts how often each missing key occurs in the
                        ' primary sheet.
                        DetailsOrSummary = "Summary" 'To ensure Details Or Summary Procedure
                        gReRngFrom = PrimaryCol
                        gReMinVal = SecondaryCol
                        gReintFld = "Secondary"
                        gRePeriodType = DetailsOrSummary
                        gReRngTo = "2"

                        Call EmptyAuditLogVariables()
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

                        'Execute For Selected WorkBooks
                        For WB As Integer = 0 To eLambda_WorkbookNames.Count - 1
                            Dim eLambda_WorkbookName As String = eLambda_WorkbookNames(WB).ToString
                            'Switch to the Selected Workbook
                            Try
                                Globals.ThisAddIn.Application.Windows(eLambda_WorkbookName).Activate() ' Select
                            Catch ex As Exception
                                Continue For
                            End Try
                            s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                            'Execute Operation for selected Sheets in the Selected WorkBook
                            'This code is for Multiple Sheet Selection

                            'Code to check for Xl Work Sheet Exists or Not in the Work Book
                            'Start
                            Dim lst_Wcs As New ArrayList
                            Try
                                For Each item As Object In (Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets)
                                    lst_Wcs.Add(item.Name)
                                Next
                            Catch ex As Exception
                            End Try

                            For SheetIdx As Integer = 0 To eLambda_WorksheetNames.Count - 1
                                Dim eLambda_WorksheetName As String = eLambda_WorksheetNames(SheetIdx).ToString
                                'Skip a worksheet that does not exist in the workbook
                                If lst_Wcs.Contains(eLambda_WorksheetName) = True Then

                                Else
                                    GoTo Nextlab4
                                End If
                                'End


                                WINCER_PF.processThread.Show("Loading """ & eLambda_WorksheetName & """ Results...Please Wait")
                                tabname = eLambda_WorksheetName & "$" 'Delete Bin Selected Sheet Data

                                ' Template mode again logs the run instead of querying.
                                If eCTemp = "Yes" Then
                                    gReReRunStatus = False
                                    temp_GFunName = "ValidateExistence"
                                    Call AddTo_TemplateLog(1)

                                Else

                                    If gReGroupBy = Nothing Then
                                        ' This summary query uses Not In, so it counts values that are
                                        ' not found in the secondary sheet.
                                        gREQryStr = "SELECT Distinct [" & PrimaryCol & "], Count([" & PrimaryCol & "]) as [Count_" & PrimaryCol & "] FROM [" & gReFirstFld & "] WHERE [" & PrimaryCol & "] Not In (SELECT [" & SecondaryCol & "] FROM [" & gReSecFld & "] ) Group By [" & PrimaryCol & "]"
                                    Else
                                        ' This is the grouped count of missing keys, with one row
                                        ' per group and key combination.
                                        gREQryStr = "SELECT Distinct [" & PrimaryCol & "]," & gReGroupBy & ",Count([" & PrimaryCol & "]) as [Count_" & PrimaryCol & "] FROM [" & gReFirstFld & "] WHERE [" & PrimaryCol & "] Not In (SELECT [" & SecondaryCol & "] FROM [" & gReSecFld & "] ) Group By " & gReGroupBy & ",[" & PrimaryCol & "]"
                                    End If
                                    s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName 'Get the WorkBook full path
                                    Dim f As New FrmNavigate
                                    If FrmResultsEarlyBinding() = True Then
                                        'Executing the Navigate Form - For Both Binding Parameters
                                        With f

                                            If cDs.Tables(0).Rows.Count = 0 Then
                                                EndProgressBar()
                                                MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                            Else
                                                ' This export runs only when records were found.
                                                .ExportToExcel()
                                            End If

                                        End With
                                    Else
                                        Globals.ThisAddIn.Application.DisplayAlerts = True
                                        Globals.ThisAddIn.Application.ScreenUpdating = True
                                        MessageBox.Show("Error in Result Binding" & vbNewLine & WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    End If
                                    f = Nothing
                                End If

Nextlab4:

                                EndProgressBar()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                            Next
                            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                        Next

                    End If
                Catch ex As Exception
                    ' As in the Primary branch, an error here stops all remaining sheets and
                    ' workbooks, with only the progress bar closed.
                    EndProgressBar()
                End Try
            End If
        Catch ex As Exception
        End Try
    End Sub


End Class

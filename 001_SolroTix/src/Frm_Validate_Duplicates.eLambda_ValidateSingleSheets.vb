' Runs a check between two columns of one worksheet, built from the form's selections, and shows
' the result in a FrmNavigate window. The Primary option lists values of the primary column that
' also occur in the secondary column. The Secondary option swaps the columns and lists values that
' do not occur in the other column. Details mode gets those values and then queries the workbook
' once per value, gathering the full rows in DrillDataSet; Summary mode returns each value with a
' row count and stops there. Option Compare Text makes string = and <> case-insensitive here, so
' the eCTemp test also matches "yes".
Option Compare Text

Partial Public Class Frm_Validate_Duplicates
    Inherits Form

    ''' <summary>
    ''' Both branches take the sheet from cboPrimarySheet, so the two columns are always compared
    ''' within the same worksheet. The outer Catch is empty, so a failure that no inner block
    ''' handles ends the method with no message. The inner Catch blocks are the ones that close the
    ''' progress bar, and some of them also report the error.
    ''' </summary>
    Private Sub eLambda_ValidateSingleSheets()
        Try


            ' Primary direction: cb_PriShtCols gives the column whose values are listed, and
            ' cb_SecShtCols gives the column they are looked up in.
            If Rb_Primary.Checked = True Then
                resultform = False
                DetailsOrSummary = ""
                Dim sheet As String = Nothing
                ' SelectedItem.ToString throws when no sheet is selected. That happens before
                ' StartPrB, so the empty outer Catch ends the method before any progress bar
                ' starts.
                sheet = cboPrimarySheet.SelectedItem.ToString
                StartPrB()
                Dim FldNames As String = Nothing
                gRESelFld_ToDis.Clear()
                ' FldNames becomes the SELECT list of every drill-down query; for example, checked
                ' Name and Amount give "[Name],[Amount]" once the trailing comma is trimmed.
                ' gRESelFld_ToDis keeps the same checked items in the same order.
                For sf As Integer = 0 To lstSelFldsToDisplay.CheckedItems.Count - 1
                    gRESelFld_ToDis.Add(lstSelFldsToDisplay.CheckedItems(sf))
                    FldNames = FldNames + "[" + lstSelFldsToDisplay.CheckedItems(sf).ToString + "]" + ","
                Next
                FldNames = FldNames.TrimEnd(",")
                SinglsheetOrMultipleSheet = "Single"
                ' Clearing gReGroupBy first stops a grouping list from an earlier run carrying
                ' into this one. It stays Nothing when no grouping field is checked, and the later
                ' gReGroupBy = Nothing tests use that to pick the ungrouped queries.
                gReGroupBy = Nothing
                Dim gReGroupBy_With_ZLS As String = Nothing
                If lstGrpSelFlds.CheckedItems.Count > 0 Then
                    Dim GrpingFldNames As String = Nothing
                    For gbf As Integer = 0 To lstGrpSelFlds.CheckedItems.Count - 1
                        GrpingFldNames = GrpingFldNames + "[" + lstGrpSelFlds.CheckedItems(gbf).ToString + "]" + ","
                        gReGroupBy_With_ZLS = "Cstr(IIf(IsNull([" + lstGrpSelFlds.CheckedItems(gbf).ToString + "]))) = '" & CelValue1 & "' And"
                    Next
                    ' For example, checked Region and Year give "[Region],[Year]". That text is
                    ' pasted unchanged into both the SELECT list and the GROUP BY clause of the
                    ' summary query.
                    gReGroupBy = GrpingFldNames.TrimEnd(",")
                End If
                resultform = True
                Try
                    Dim cell_Value As String = Nothing
                    Dim cell_Value1 As String = Nothing
                    ' Both column selections are read inside this Try. If one is missing, the
                    ' Catch below only ends the progress bar and shows no message.
                    cell_Value = cb_PriShtCols.SelectedItem.ToString
                    cell_Value1 = cb_SecShtCols.SelectedItem.ToString
                    gReMinVal = cell_Value1
                    ' Appending "$" turns the sheet name into the table name the ACE OLE DB Excel
                    ' provider uses for a whole worksheet; for example, Sheet1 becomes [Sheet1$]
                    ' in every FROM clause.
                    gReFirstFld = sheet + "$"
                    GFName = "ValidateDuplicates"
                    ' cDs is replaced here with an empty DataSet. The cDs.Tables(0) reads further
                    ' down expect FrmResultsEarlyBinding to have added the result table by the
                    ' time it returns True.
                    cDs = New DataSet
                    If rb_Details.Checked = True Then
                        DetailsOrSummary = "Details"
                        ' These shared fields record the run: gReSecFld holds the listed column,
                        ' gReMinVal the lookup column, gReintFld the direction and gRePeriodType
                        ' the mode. All of them are then copied into the ALg* audit fields.
                        gReSecFld = cell_Value
                        gReMinVal = cell_Value1
                        gReintFld = "Primary"
                        gRePeriodType = DetailsOrSummary
                        gReRngTo = "1"
                        ' EmptyAuditLogVariables runs before the copies, so each ALg* field ends
                        ' up with this run's value. gReIncrVal, gReActualcond, gReCondtoDisp,
                        ' gReRngFrom and gReTblNo are not set in this method, so their audit
                        ' copies take whatever those fields already hold.
                        Call EmptyAuditLogVariables()
                        '/////////////Audit Log Variables..............11/01/2014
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
                        ' When eCTemp is "Yes", the method sets gReReRunStatus and temp_GFunName
                        ' and calls AddTo_TemplateLog(1). No query is built or executed here in
                        ' that case.
                        If eCTemp = "Yes" Then
                            gReReRunStatus = False
                            temp_GFunName = "ValidateDuplicates"
                            AddTo_TemplateLog(1)
                        Else

                            ' Primary Details summary: the distinct primary-column values that
                            ' also occur anywhere in the secondary column of the same sheet. For
                            ' example, a primary column of 101, 102, 103 and a secondary column of
                            ' 102, 103, 103 yield 102 and 103.
                            If gReGroupBy = Nothing Then
                                gREQryStr = "SELECT Distinct [" + cell_Value + "] FROM [" + gReFirstFld + "] WHERE [" + cell_Value + "] In (SELECT [" + cell_Value1 + "] FROM [" + gReFirstFld + "] ) "

                            Else
                                ' With grouping, each distinct combination of primary value and
                                ' grouping fields is its own row. For example, 102 appearing in
                                ' both North and South gives two rows, and each is drilled into
                                ' separately.
                                gREQryStr = "SELECT Distinct [" + cell_Value + "]," + gReGroupBy + " FROM [" + gReFirstFld + "] WHERE [" + cell_Value + "] In (SELECT [" + cell_Value1 + "] FROM [" + gReFirstFld + "] ) Group By " + gReGroupBy + ",[" + cell_Value + "]"

                            End If
                            ' The connection below opens the workbook file at this path, so the
                            ' drill queries read the file rather than the open Excel window.
                            s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                            Dim FrmRs1 = New FrmNavigate
                            With FrmRs1
                                ' Only a True result leads to reading cDs. On False, Excel's
                                ' alerts and screen updating are switched back on and
                                ' WINCER_Err_Msg is shown.
                                If FrmResultsEarlyBinding() Then
                                    ' An empty summary stops here with a message. No drill-down
                                    ' runs, and in Details mode ExportToExcel is not reached.
                                    If cDs.Tables(0).Rows.Count = 0 Then
                                        EndProgressBar()

                                        MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Else
                                        Dim OleDbCon As System.Data.OleDb.OleDbConnection = Nothing
                                        Try
                                            ' The summary is bound to the grid first because the
                                            ' loop below reads its drill keys back from
                                            ' FrmRs1.DataGridView1, not from cDs.
                                            FrmRs1.DataGridView1.DataSource = cDs.Tables(0)
                                            DrillDataSet = New DataSet
                                            Dim OleDbcmd As System.Data.OleDb.OleDbCommand = Nothing
                                            Dim OleDbDa As System.Data.OleDb.OleDbDataAdapter = Nothing
                                            Dim DrillDs1 As New DataSet
                                            ' HDR=YES makes the provider treat the sheet's first
                                            ' row as column names, which lets the bracketed names
                                            ' in the queries resolve. One connection serves every
                                            ' drill query in the loop and is closed after the loop
                                            ' or in the Catch.
                                            OleDbCon = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                                            OleDbCon.Open()
                                            Dim gReGroupByValue As String = Nothing
                                            ' One drill query is built per summary row. Cells(0)
                                            ' holds the listed column because every summary query
                                            ' selects it first. For example, a numeric ID of 102
                                            ' with no grouping gives Select [Name],[Amount] From
                                            ' [Sheet1$] WHERE [ID] = 102.
                                            For ar As Integer = 0 To FrmRs1.DataGridView1.Rows.Count - 1
                                                Dim DrillDataQuery As String = Nothing
                                                CelValue = FrmRs1.DataGridView1.Rows.Item(ar).Cells(0).Value
                                                If gReGroupBy <> Nothing Then
                                                    Dim gReGroupByZLS As String = Nothing

                                                    Try
                                                        ' Builds one condition per grouping field from this
                                                        ' row's grid cell, looked up by column name. A null
                                                        ' cell or a missing column fails the assignment to
                                                        ' the String, and the Catch then uses "". That
                                                        ' matches the IIf, which maps a null field to ''.
                                                        For gbf As Integer = 0 To lstGrpSelFlds.CheckedItems.Count - 1

                                                            Try
                                                                gReGroupByValue = FrmRs1.DataGridView1.Rows.Item(ar).Cells(lstGrpSelFlds.CheckedItems(gbf).ToString).Value
                                                            Catch ex As Exception
                                                                gReGroupByValue = ""
                                                            End Try

                                                            Dim ValueOFF As String = Nothing
                                                            ValueOFF = lstGrpSelFlds.CheckedItems(gbf).ToString
                                                            ' Fields listed in gCFStr are compared as text.
                                                            ' Fields in gCFNum are wrapped in CStr so they
                                                            ' compare as text against the grid value. A field in
                                                            ' neither list adds no condition. Doubling single
                                                            ' quotes keeps a value like it's inside the literal.
                                                            If gCFStr.Contains(lstGrpSelFlds.CheckedItems(gbf).ToString) Then
                                                                gReGroupByZLS = gReGroupByZLS & "IIf(IsNull([" + ValueOFF + "]),'', [" + ValueOFF + "]) = '" + Replace(gReGroupByValue, "'", "''") + "' And "

                                                            ElseIf gCFNum.Contains(lstGrpSelFlds.CheckedItems(gbf).ToString) Then
                                                                gReGroupByZLS = gReGroupByZLS & "Cstr(IIf(IsNull([" + ValueOFF + "]),'',[" + ValueOFF + "])) = '" + Replace(gReGroupByValue, "'", "''") + "' And "

                                                            End If
                                                        Next
                                                    Catch ex As Exception

                                                    End Try
                                                    ' These five trims strip only the final " And "
                                                    ' connector, working back from the end: space, d, n,
                                                    ' A, space. For example, "[Region]) = 'North' And "
                                                    ' becomes "[Region]) = 'North'". Each condition ends
                                                    ' with a quote before its connector, so the trimming
                                                    ' stops there.
                                                    gReGroupByZLS = gReGroupByZLS.TrimEnd(" ")
                                                    gReGroupByZLS = gReGroupByZLS.TrimEnd("d")
                                                    gReGroupByZLS = gReGroupByZLS.TrimEnd("n")
                                                    gReGroupByZLS = gReGroupByZLS.TrimEnd("A")
                                                    gReGroupByZLS = gReGroupByZLS.TrimEnd(" ")
                                                    If rb_Details.Checked = True Then
                                                        ' Whether the key is quoted depends on the listed
                                                        ' column being in gCFStr: text values go inside
                                                        ' single quotes, and anything else is pasted bare,
                                                        ' as in = 102. The grouping conditions come first
                                                        ' and are joined to the key test with "and".
                                                        If gCFStr.Contains(cell_Value) Then
                                                            ' Primary Details keeps the rows where the primary
                                                            ' column holds this value. CelValue & "" turns Nothing into
                                                            ' "" before quotes are doubled.
                                                            DrillDataQuery = "Select " + FldNames + " From [" + gReFirstFld + "] WHERE " + gReGroupByZLS + " and [" + cell_Value + "] = '" & Replace(CelValue & "", "'", "''") & "'"
                                                        Else
                                                            DrillDataQuery = "Select " + FldNames + " From [" + gReFirstFld + "] WHERE " + gReGroupByZLS + " and [" + cell_Value + "] = " & CelValue & ""


                                                        End If

                                                    ElseIf rb_Summary.Checked = True Then

                                                    End If
                                                Else
                                                    ' Without grouping, the key test alone filters the
                                                    ' drill query. Every sheet row holding that value
                                                    ' comes back, so a value found in 3 rows returns 3
                                                    ' rows.
                                                    If rb_Details.Checked = True Then
                                                        If gCFStr.Contains(cell_Value) Then
                                                            DrillDataQuery = "Select " + FldNames + " From [" + gReFirstFld + "] WHERE [" + cell_Value + "] = '" & Replace(CelValue & "", "'", "''") & "'"
                                                        Else
                                                            DrillDataQuery = "Select " + FldNames + " From [" + gReFirstFld + "] WHERE [" + cell_Value + "] = " & CelValue & ""


                                                        End If

                                                    ElseIf rb_Summary.Checked = True Then

                                                    End If
                                                End If
                                                ' Each drill query fills a fresh DataSet. A failing
                                                ' query is swallowed, so that summary row adds
                                                ' nothing and the loop moves on. CommandTimeout
                                                ' allows each query up to 300 seconds.
                                                Try
                                                    DrillDs1 = New DataSet
                                                    OleDbcmd = New System.Data.OleDb.OleDbCommand(DrillDataQuery, OleDbCon)
                                                    OleDbcmd.CommandType = CommandType.Text
                                                    OleDbcmd.CommandTimeout = 300
                                                    AssignParameters(OleDbcmd, Nothing)
                                                    OleDbDa = New System.Data.OleDb.OleDbDataAdapter(OleDbcmd)
                                                    OleDbDa.Fill(DrillDs1)
                                                    OleDbcmd.Cancel()
                                                    ' DrillDataSet is created before the loop, so each
                                                    ' batch reaches Merge. Fill names its table "Table"
                                                    ' every time, so Merge appends each batch to that
                                                    ' single table. For example, 3 rows for 102 and 2
                                                    ' rows for 103 leave Tables(0) with 5 rows.
                                                    If IsNothing(DrillDataSet) Then
                                                        DrillDataSet = DrillDs1
                                                    Else
                                                        DrillDataSet.Merge(DrillDs1)
                                                    End If
                                                Catch ex As Exception

                                                End Try

                                            Next
                                            OleDbCon.Close()
                                            ' If no drill query succeeded, DrillDataSet has no
                                            ' table. Tables(0) then throws, and the Catch around
                                            ' this block reports it.
                                            FrmRs1.DataGridView1.DataSource = DrillDataSet.Tables(0)
                                            ' After this, cDs points at the detail rows instead of
                                            ' the summary rows.
                                            cDs = New DataSet
                                            cDs = DrillDataSet
                                            Call EndProgressBar()

                                            If DrillDataSet.Tables(0).Rows.Count = 0 Then

                                            Else
                                                FrmRs1.DataGridView1.DataSource = DrillDataSet.Tables(0)
                                            End If
                                            ' The export runs whether or not any detail rows came
                                            ' back.
                                            .ExportToExcel()

                                        Catch ex As Exception
                                            ' OleDbCon is still Nothing if the failure came before
                                            ' the connection was created, hence the check.
                                            If OleDbCon IsNot Nothing Then OleDbCon.Close()
                                            Call EndProgressBar()
                                            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        End Try

                                    End If
                                Else
                                    ' Excel alerts and screen updating are turned back on before
                                    ' the error text is shown.
                                    Globals.ThisAddIn.Application.DisplayAlerts = True
                                    Globals.ThisAddIn.Application.ScreenUpdating = True
                                    MessageBox.Show("Error in Result Binding" + vbNewLine + "" + WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                End If
                            End With
                        End If
                    Else
                        DetailsOrSummary = "Summary"
                        gReSecFld = cell_Value
                        gReMinVal = cell_Value1
                        gReintFld = "Primary"
                        gRePeriodType = DetailsOrSummary
                        gReRngTo = "1"
                        Call EmptyAuditLogVariables()
                        '/////////////Audit Log Variables..............11/01/2014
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
                            AddTo_TemplateLog(1)
                        Else
                            If gReGroupBy = Nothing Then
                                ' Primary Summary gives one row per primary value found in the
                                ' secondary column, with its count of non-null occurrences as
                                ' Count_<column>. For example, a primary column of A, A, B with
                                ' both values in the secondary column gives A 2 and B 1.
                                gREQryStr = "SELECT Distinct [" + cell_Value + "], Count([" + cell_Value + "]) as [Count_" + cell_Value + "] FROM [" + gReFirstFld + "] WHERE [" + cell_Value + "] In (SELECT [" + cell_Value1 + "] FROM [" + gReFirstFld + "] ) Group By [" + cell_Value + "]"
                            Else
                                ' With grouping, the count is per combination. For example, A
                                ' twice in North and once in South gives (A, North, 2) and (A,
                                ' South, 1).
                                gREQryStr = "SELECT Distinct [" + cell_Value + "]," + gReGroupBy + ",Count([" + cell_Value + "]) as [Count_" + cell_Value + "] FROM [" + gReFirstFld + "] WHERE [" + cell_Value + "] In (SELECT [" + cell_Value1 + "] FROM [" + gReFirstFld + "] ) Group By " + gReGroupBy + ",[" + cell_Value + "]"
                            End If
                            s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName

                            Dim FrmRs1 = New FrmNavigate
                            With FrmRs1
                                If FrmResultsEarlyBinding() Then
                                    If cDs.Tables(0).Rows.Count = 0 Then
                                        EndProgressBar()

                                        MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    End If
                                    ' ExportToExcel sits outside the zero-rows test, so a summary
                                    ' is exported even after the "No Records Found" message.
                                    ' Summary mode has no drill-down step.
                                    .ExportToExcel()
                                Else
                                    Globals.ThisAddIn.Application.DisplayAlerts = True
                                    Globals.ThisAddIn.Application.ScreenUpdating = True
                                    MessageBox.Show("Error in Result Binding" + vbNewLine + "" + WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                End If
                            End With
                        End If
                    End If
                Catch ex As System.Exception
                    ' Errors while reading selections or building queries only end the progress
                    ' bar; no message is shown.
                    Call EndProgressBar()

                End Try

            ElseIf Rb_Secondary.Checked = True Then
                resultform = False
                DetailsOrSummary = ""
                Dim sheet As String = Nothing
                sheet = cboPrimarySheet.SelectedItem.ToString
                StartPrB()
                Dim FldNames As String = Nothing
                gRESelFld_ToDis.Clear()
                ' Builds the same display and grouping lists as the Primary branch, from the same
                ' checked items.
                For sf As Integer = 0 To lstSelFldsToDisplay.CheckedItems.Count - 1
                    gRESelFld_ToDis.Add(lstSelFldsToDisplay.CheckedItems(sf))
                    FldNames = FldNames + "[" + lstSelFldsToDisplay.CheckedItems(sf).ToString + "]" + ","
                Next
                FldNames = FldNames.TrimEnd(",")
                SinglsheetOrMultipleSheet = "Single"
                gReGroupBy = Nothing
                Dim gReGroupBy_With_ZLS As String = Nothing
                If lstGrpSelFlds.CheckedItems.Count > 0 Then
                    Dim GrpingFldNames As String = Nothing
                    For gbf As Integer = 0 To lstGrpSelFlds.CheckedItems.Count - 1
                        GrpingFldNames = GrpingFldNames + "[" + lstGrpSelFlds.CheckedItems(gbf).ToString + "]" + ","
                        gReGroupBy_With_ZLS = "Cstr(IIf(IsNull([" + lstGrpSelFlds.CheckedItems(gbf).ToString + "]))) = '" & CelValue1 & "' And"
                    Next
                    gReGroupBy = GrpingFldNames.TrimEnd(",")
                End If
                resultform = True
                Try
                    Dim cell_Value As String = Nothing
                    Dim cell_Value1 As String = Nothing
                    ' The columns are swapped relative to the Primary branch. gReMinVal is set
                    ' only inside the mode branches below.
                    cell_Value = cb_SecShtCols.SelectedItem.ToString
                    cell_Value1 = cb_PriShtCols.SelectedItem.ToString
                    gReFirstFld = sheet + "$"
                    GFName = "ValidateDuplicates"
                    cDs = New DataSet
                    If rb_Details.Checked = True Then
                        DetailsOrSummary = "Details"
                        gReSecFld = cell_Value
                        gReMinVal = cell_Value1
                        ' Apart from the swapped column fields, gReintFld "Secondary" is what
                        ' separates this direction from Primary in the audit copies.
                        gReintFld = "Secondary"
                        gRePeriodType = DetailsOrSummary
                        gReRngTo = "1"
                        Call EmptyAuditLogVariables()
                        '/////////////Audit Log Variables..............11/01/2014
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
                        ' As in the Primary branch, a template run only logs through
                        ' AddTo_TemplateLog(1) and executes nothing.
                        If eCTemp = "Yes" Then
                            gReReRunStatus = False
                            temp_GFunName = "ValidateDuplicates"
                            AddTo_TemplateLog(1)
                        Else

                            If gReGroupBy = Nothing Then
                                ' Secondary Details summary: the distinct secondary-column values
                                ' that never occur in the primary column. For example, a secondary
                                ' column of 102, 104 and a primary column of 101, 102 yield 104.
                                gREQryStr = "SELECT Distinct [" + cell_Value + "] FROM [" + gReFirstFld + "] WHERE [" + cell_Value + "] Not In (SELECT [" + cell_Value1 + "] FROM [" + gReFirstFld + "] ) "
                            Else
                                ' With grouping, each missing value is paired with its grouping
                                ' fields, one row per distinct combination.
                                gREQryStr = "SELECT Distinct [" + cell_Value + "]," + gReGroupBy + " FROM [" + gReFirstFld + "] WHERE [" + cell_Value + "] Not In (SELECT [" + cell_Value1 + "] FROM [" + gReFirstFld + "] ) Group By " + gReGroupBy + ",[" + cell_Value + "]"
                            End If
                            s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                            Dim FrmRs1 = New FrmNavigate
                            With FrmRs1
                                If FrmResultsEarlyBinding() Then
                                    If cDs.Tables(0).Rows.Count = 0 Then
                                        EndProgressBar()

                                        MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Else
                                        Dim OleDbCon As System.Data.OleDb.OleDbConnection = Nothing
                                        Try
                                            FrmRs1.DataGridView1.DataSource = cDs.Tables(0)
                                            DrillDataSet = New DataSet
                                            Dim OleDbcmd As System.Data.OleDb.OleDbCommand = Nothing
                                            Dim OleDbDa As System.Data.OleDb.OleDbDataAdapter = Nothing
                                            Dim DrillDs1 As New DataSet
                                            OleDbCon = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                                            OleDbCon.Open()
                                            Dim gReGroupByValue As String = Nothing
                                            ' The drill loop works as in the Primary branch but is
                                            ' keyed on the secondary column, so each missing value
                                            ' is fetched back with all of its sheet rows.
                                            For ar As Integer = 0 To FrmRs1.DataGridView1.Rows.Count - 1
                                                Dim DrillDataQuery As String = Nothing
                                                CelValue = FrmRs1.DataGridView1.Rows.Item(ar).Cells(0).Value
                                                If gReGroupBy <> Nothing Then
                                                    Dim gReGroupByZLS As String = Nothing
                                                    Try
                                                        For gbf As Integer = 0 To lstGrpSelFlds.CheckedItems.Count - 1
                                                            ' As in the Primary branch, a failed lookup uses ""
                                                            ' for this field and the loop goes on.
                                                            Try
                                                                gReGroupByValue = FrmRs1.DataGridView1.Rows.Item(ar).Cells(lstGrpSelFlds.CheckedItems(gbf).ToString).Value
                                                            Catch ex As Exception
                                                                gReGroupByValue = ""
                                                            End Try
                                                            Dim ValueOFF As String = Nothing
                                                            ValueOFF = lstGrpSelFlds.CheckedItems(gbf).ToString

                                                            If gCFStr.Contains(lstGrpSelFlds.CheckedItems(gbf).ToString) Then
                                                                gReGroupByZLS = gReGroupByZLS & "IIf(IsNull([" + ValueOFF + "]),'', [" + ValueOFF + "]) = '" + Replace(gReGroupByValue, "'", "''") + "' And "
                                                            ElseIf gCFNum.Contains(lstGrpSelFlds.CheckedItems(gbf).ToString) Then
                                                                gReGroupByZLS = gReGroupByZLS & "Cstr(IIf(IsNull([" + ValueOFF + "]),'',[" + ValueOFF + "])) = '" + Replace(gReGroupByValue, "'", "''") + "' And "

                                                            End If
                                                        Next
                                                    Catch ex As Exception

                                                    End Try

                                                    ' Strips the trailing " And " connector in the same
                                                    ' way as the Primary branch.
                                                    gReGroupByZLS = gReGroupByZLS.TrimEnd(" ")
                                                    gReGroupByZLS = gReGroupByZLS.TrimEnd("d")
                                                    gReGroupByZLS = gReGroupByZLS.TrimEnd("n")
                                                    gReGroupByZLS = gReGroupByZLS.TrimEnd("A")
                                                    gReGroupByZLS = gReGroupByZLS.TrimEnd(" ")
                                                    If rb_Details.Checked = True Then
                                                        ' The key is quoted when the secondary column is in
                                                        ' gCFStr; otherwise the value is pasted bare.
                                                        If gCFStr.Contains(cell_Value) Then
                                                            DrillDataQuery = "Select " + FldNames + " From [" + gReFirstFld + "] WHERE " + gReGroupByZLS + " and [" + cell_Value + "] = '" & Replace(CelValue & "", "'", "''") & "'"
                                                        Else
                                                            DrillDataQuery = "Select " + FldNames + " From [" + gReFirstFld + "] WHERE " + gReGroupByZLS + " and [" + cell_Value + "] = " & CelValue & ""


                                                        End If

                                                    ElseIf rb_Summary.Checked = True Then

                                                    End If


                                                Else
                                                    ' Without grouping, only the key test filters, so
                                                    ' every row holding the missing value is returned.
                                                    If rb_Details.Checked = True Then
                                                        If gCFStr.Contains(cell_Value) Then
                                                            DrillDataQuery = "Select " + FldNames + " From [" + gReFirstFld + "] WHERE [" + cell_Value + "] = '" & Replace(CelValue & "", "'", "''") & "'"
                                                        Else
                                                            DrillDataQuery = "Select " + FldNames + " From [" + gReFirstFld + "] WHERE [" + cell_Value + "] = " & CelValue & ""

                                                        End If

                                                    ElseIf rb_Summary.Checked = True Then

                                                    End If
                                                End If
                                                ' A failed drill query is swallowed, and the loop
                                                ' continues with the next summary row.
                                                Try
                                                    DrillDs1 = New DataSet
                                                    OleDbcmd = New System.Data.OleDb.OleDbCommand(DrillDataQuery, OleDbCon)
                                                    OleDbcmd.CommandType = CommandType.Text
                                                    OleDbcmd.CommandTimeout = 300
                                                    AssignParameters(OleDbcmd, Nothing)
                                                    OleDbDa = New System.Data.OleDb.OleDbDataAdapter(OleDbcmd)
                                                    OleDbDa.Fill(DrillDs1)
                                                    OleDbcmd.Cancel()
                                                    ' Each batch is appended to the one "Table" table
                                                    ' through Merge.
                                                    If IsNothing(DrillDataSet) Then
                                                        DrillDataSet = DrillDs1
                                                    Else
                                                        DrillDataSet.Merge(DrillDs1)
                                                    End If
                                                Catch ex As Exception

                                                End Try

                                            Next
                                            ' If every drill query failed, there is no Tables(0).
                                            ' This line then throws into the Catch below, which
                                            ' closes the connection and shows the message.
                                            OleDbCon.Close()
                                            FrmRs1.DataGridView1.DataSource = DrillDataSet.Tables(0)
                                            cDs = New DataSet
                                            cDs = DrillDataSet
                                            Call EndProgressBar()

                                            If DrillDataSet.Tables(0).Rows.Count = 0 Then

                                            Else
                                                FrmRs1.DataGridView1.DataSource = DrillDataSet.Tables(0)
                                            End If
                                            ' The export happens even when no detail rows were
                                            ' gathered.
                                            .ExportToExcel()

                                        Catch ex As Exception
                                            ' Closes the connection only if it was created, then
                                            ' ends the progress bar and shows the error text.
                                            If OleDbCon IsNot Nothing Then OleDbCon.Close()
                                            Call EndProgressBar()
                                            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        End Try

                                    End If
                                Else
                                    ' The same result-binding failure path as in the Primary
                                    ' branch.
                                    Globals.ThisAddIn.Application.DisplayAlerts = True
                                    Globals.ThisAddIn.Application.ScreenUpdating = True
                                    MessageBox.Show("Error in Result Binding" + vbNewLine + "" + WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                End If
                            End With
                        End If
                    Else
                        ' Secondary Summary records the same audit fields as Details, with the
                        ' mode set to "Summary".
                        DetailsOrSummary = "Summary"
                        gReSecFld = cell_Value
                        gReMinVal = cell_Value1
                        gReintFld = "Secondary"
                        gRePeriodType = DetailsOrSummary
                        gReRngTo = "1"
                        Call EmptyAuditLogVariables()
                        '/////////////Audit Log Variables..............11/01/2014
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
                            AddTo_TemplateLog(1)
                        Else
                            If gReGroupBy = Nothing Then
                                ' Counts each secondary value that never occurs in the primary
                                ' column. For example, a secondary column of 104, 104, 105, with
                                ' neither value in the primary column, gives 104 2 and 105 1.
                                gREQryStr = "SELECT Distinct [" + cell_Value + "], Count([" + cell_Value + "]) as [Count_" + cell_Value + "] FROM [" + gReFirstFld + "] WHERE [" + cell_Value + "] Not In (SELECT [" + cell_Value1 + "] FROM [" + gReFirstFld + "] ) Group By [" + cell_Value + "]"
                            Else
                                ' With grouping, the count is per combination of missing value and
                                ' grouping fields.
                                gREQryStr = "SELECT Distinct [" + cell_Value + "]," + gReGroupBy + ",Count([" + cell_Value + "]) as [Count_" + cell_Value + "] FROM [" + gReFirstFld + "] WHERE [" + cell_Value + "] Not In (SELECT [" + cell_Value1 + "] FROM [" + gReFirstFld + "] ) Group By " + gReGroupBy + ",[" + cell_Value + "]"
                            End If
                            s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName

                            Dim FrmRs1 = New FrmNavigate
                            With FrmRs1
                                If FrmResultsEarlyBinding() Then
                                    If cDs.Tables(0).Rows.Count = 0 Then
                                        EndProgressBar()

                                        MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    End If

                                    ' As in the Primary Summary, an empty result is still exported
                                    ' after the message.
                                    .ExportToExcel()
                                Else
                                    Globals.ThisAddIn.Application.DisplayAlerts = True
                                    Globals.ThisAddIn.Application.ScreenUpdating = True
                                    MessageBox.Show("Error in Result Binding" + vbNewLine + "" + WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                End If
                            End With
                        End If
                    End If
                Catch ex As System.Exception
                    ' Only the progress bar is closed here; no message is shown.
                    Call EndProgressBar()
                End Try
            End If
        Catch ex As Exception

        End Try
    End Sub

End Class

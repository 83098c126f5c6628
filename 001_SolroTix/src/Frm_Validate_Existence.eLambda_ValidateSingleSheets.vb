' Runs an existence check between two columns of one worksheet and exports the result for each
' listed workbook and sheet. The Primary option keeps values of the primary column that appear in
' the secondary column, using In and the tag 'Exist'. The Secondary option swaps the two columns
' and keeps values that do not appear, using Not In and the tag 'Not Exist'. Each branch first
' copies the checked display fields, group fields and chosen columns into shared gRe* fields and
' their ALgRe* audit copies. It then activates each workbook by window name, builds gREQryStr for
' each matching sheet name, calls FrmResultsEarlyBinding and reads cDs. In Details mode, each
' distinct value is drilled back into the sheet over an ACE OLEDB connection and the merged rows
' are exported through FrmNavigate. In Summary mode, the counted result is exported as it is.
' Option Compare Text makes the = and <> string tests below case-insensitive.
Option Compare Text
Imports System.Drawing.Drawing2D
Imports System.Text.RegularExpressions
Imports Excel = Microsoft.Office.Interop.Excel
Imports commonfun
Imports WINCER_TAB
Imports System.Windows.Forms
Partial Public Class Frm_Validate_Existence
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes no arguments. It reads all its input from the form's controls and shared fields, and
    ''' it reports to the user only through message boxes. The Primary and Secondary branches differ
    ''' only in which combo box supplies the checked column and which supplies the lookup column, in
    ''' In versus Not In, in the Remarks text and in gReintFld. A change to one branch usually needs
    ''' the same change in the other.
    ''' </summary>
    Private Sub eLambda_ValidateSingleSheets()
        ' Any exception that no inner Try catches ends the method silently here. For example, if
        ' nothing is selected in cboPrimarySheet, SelectedItem is Nothing and the ToString call
        ' throws before StartPrB runs.
        Try


            ' If neither Rb_Primary nor Rb_Secondary is checked, the method does nothing at all.
            If Rb_Primary.Checked = True Then
                Dim k As Integer


                ' resultform is False while the field lists are rebuilt and is set True before any
                ' query runs, so a failure in the query stage still leaves it True.
                resultform = False
                DetailsOrSummary = ""
                Dim sheetName As String = Nothing
                ' Both branches take the sheet from cboPrimarySheet. It becomes gReFirstFld below
                ' and stays the same for every workbook and sheet name in the loops.
                sheetName = cboPrimarySheet.SelectedItem.ToString()
                StartPrB()
                '------------------------- added for individual testing 7/5/2013----------------------------------
                Dim gReFirstCol As String = Nothing
                ' Cleared first so that a second run does not add to the previous run's display
                ' fields. The loop builds a bracketed list: checked fields Name and Amount give
                ' "[Name],[Amount]," before the trailing comma is trimmed.
                gRESelFld_ToDis.Clear()

                For k = 0 To lstSelFldsToDisplay.CheckedItems.Count - 1
                    gRESelFld_ToDis.Add(lstSelFldsToDisplay.CheckedItems(k))
                    gReFirstCol = gReFirstCol & "[" & lstSelFldsToDisplay.CheckedItems(k).ToString() & "],"
                Next
                ' If no display field is checked, gReFirstCol is still Nothing here and TrimEnd
                ' throws. StartPrB has already run, the outermost Catch absorbs the exception, and
                ' no query runs.
                gReFirstCol = gReFirstCol.TrimEnd(","c)
                SinglsheetOrMultipleSheet = "Single"
                ' Reset so that the gReGroupBy = Nothing tests below take the ungrouped path when
                ' no group field is checked. In a VB string comparison, an empty string also
                ' counts as equal to Nothing.
                gReGroupBy = Nothing
                '-------21/06/2013--------
                Dim gReGroup As String = Nothing
                ' Group fields are optional. With none checked, every query and every drill-down
                ' below uses its ungrouped form.
                If (lstGrpSelFlds.CheckedItems.Count > 0) Then
                    Dim gReGroupBy1 As String = Nothing


                    For j As Integer = 0 To lstGrpSelFlds.CheckedItems.Count - 1

                        ' Builds the same bracketed list as for the display fields, for example
                        ' "[Region],[Year]" after trimming. The list is used both as extra SELECT
                        ' columns and as the Group By list.
                        gReGroupBy1 = gReGroupBy1 & "[" & lstGrpSelFlds.CheckedItems(j).ToString() & "],"
                        gReGroup = "Cstr(IIf(IsNull([" & lstGrpSelFlds.CheckedItems(j).ToString() & "]))) = '" & CelValue1 & "' And"
                    Next
                    gReGroupBy = gReGroupBy1.TrimEnd(","c)
                    '---------------END------------------
                End If


                resultform = True


                ' If either column combo box has no selection, the next lines throw. The Catch at
                ' the end of this Try then only ends the progress bar and skips every workbook.
                Try
                    Dim gReFirstCol1 As String = Nothing
                    ' gReFirstCol1 comes from cb_PriShtCols and is the column whose values are
                    ' tested. gReSecCol1 comes from cb_SecShtCols and is the column they are
                    ' looked up in. The Secondary branch swaps these two sources.
                    gReFirstCol1 = cb_PriShtCols.SelectedItem.ToString()
                    Dim gReSecCol1 As String = Nothing
                    gReSecCol1 = cb_SecShtCols.SelectedItem.ToString()


                    gReMinVal = gReSecCol1


                    ' The $ suffix is how the ACE OLEDB Excel provider addresses a whole
                    ' worksheet, so every query reads FROM [SheetName$].
                    gReFirstFld = sheetName & "$"
                    ' GFName, and temp_GFunName in the template path, carry the label
                    ' "ValidateExistence" for code outside this method.
                    GFName = "ValidateExistence"
                    ' Replaced before the loops so that a previous run's table is not left in cDs.
                    cDs = New DataSet


                    ' Details mode drills each matching value back into the sheet and exports the
                    ' full rows. Summary mode, in the Else, exports only the distinct values with
                    ' their counts.
                    If rb_Details.Checked = True Then
                        DetailsOrSummary = "Details"
                        gReSecFld = gReFirstCol1
                        gReMinVal = gReSecCol1
                        gReintFld = "Primary"
                        gRePeriodType = DetailsOrSummary
                        gReRngTo = "1"


                        ' Called before the ALgRe* copies, so any value it sets is overwritten by
                        ' the lines that follow. gReIncrVal, gReActualcond, gReCondtoDisp,
                        ' gReRngFrom and gReTblNo are not set in this method, so they copy
                        ' whatever earlier code left in them.
                        EmptyAuditLogVariables()
                        ALgReFirstFld = gReFirstFld
                        ALgReSecFld = gReSecFld
                        '.............AuditLog Update.............
                        ALgReMinVal = gReMinVal
                        ALgRePeriodType = gRePeriodType
                        ALgReIncrVal = gReIncrVal
                        ALgReActualcond = gReActualcond
                        ALgReCondtoDisp = gReCondtoDisp
                        ALgReRngFrom = gReRngFrom
                        ALgReRngTo = gReRngTo
                        ALgReTblNo = gReTblNo

                        'sWorkbook Multilpe 
                        For cm = 0 To eLambda_WorkbookNames.Count - 1
                            Dim eLambda_WorkbookNames1 As String = eLambda_WorkbookNames(cm).ToString
                            Try
                                ' If the window cannot be activated, this workbook is skipped.
                                Globals.ThisAddIn.Application.Windows(If(eLambda_WorkbookNames1 Is Nothing, "", eLambda_WorkbookNames1)).Activate()
                            Catch ex As Exception
                                Continue For
                            End Try
                            ' s receives the active workbook's full path. It later becomes the
                            ' Data Source of the OLEDB connection, so the drill queries read the
                            ' file at that path, not the open window.
                            s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                            ' Sheet names are collected first so the inner loop can skip names
                            ' this workbook lacks. ArrayList.Contains compares with String.Equals,
                            ' which is case-sensitive and ignores Option Compare Text, so "Data"
                            ' and "data" do not match. If enumerating Worksheets fails, the list
                            ' stays partial and the names it lacks are skipped.
                            Dim wbSheetNames As New ArrayList
                            Try

                                '----------------------------- 7/5/2013 ------------------------------------
                                For Each XLSheet1 As Object In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                                    ' Name is read late-bound because XLSheet1 is typed Object.
                                    wbSheetNames.Add(XLSheet1.Name)
                                Next
                            Catch ex As Exception
                            End Try
                            '----------------------------- 7/5/2013 -----------------------------------
                            For cSheets = 0 To eLambda_WorksheetNames.Count - 1
                                Dim eLambda_WorksheetNames1 As String = eLambda_WorksheetNames(cSheets).ToString

                                '----------------------- 7/5/2013 ------------------------------

                                If (wbSheetNames.Contains(eLambda_WorksheetNames1)) Then
                                Else
                                    ' The jump still reaches EndProgressBar and Save at the label.
                                    ' A sheet name that is skipped therefore still ends the
                                    ' progress bar and saves the active workbook.
                                    GoTo NextSheet1
                                End If
                                '----------------------- 7/5/2013 ------------------------------
                                WINCER_PF.processThread.Show("Loading " & ChrW(34) & eLambda_WorksheetNames1 & ChrW(34) & " Results...Please Wait")
                                ' tabname holds the loop's sheet name with the provider's $
                                ' suffix. The queries in this method read gReFirstFld, the sheet
                                ' from the combo box, in every pass.
                                tabname = eLambda_WorksheetNames1 & "$"


                                ' When eCTemp equals "Yes" (in any case, because of Option Compare
                                ' Text), no query runs for the sheet. The rerun flag is cleared,
                                ' AddTo_TemplateLog(1) is called, and control falls through to the
                                ' label.
                                If eCTemp = "Yes" Then
                                    gReReRunStatus = False
                                    temp_GFunName = "ValidateExistence"
                                    AddTo_TemplateLog(1)
                                Else
                                    If gReGroupBy = Nothing Then

                                        ' Example: with gReFirstCol1 = ID and gReSecCol1 = RefID,
                                        ' ID values {1,1,2,3} and RefID values {1,3} give the
                                        ' distinct rows 1 and 3. Both columns are read from the
                                        ' same sheet, gReFirstFld.
                                        gREQryStr = "SELECT Distinct [" & gReFirstCol1 & "] FROM [" & gReFirstFld & "] WHERE [" & gReFirstCol1 & "] In (SELECT [" & gReSecCol1 & "] FROM [" & gReFirstFld & "] ) "
                                    Else
                                        ' With grouping, the rows become unique combinations of
                                        ' the group fields and the checked column. The drill-down
                                        ' below reads these group columns back from the grid by
                                        ' name.
                                        gREQryStr = "SELECT Distinct [" & gReFirstCol1 & "]," & gReGroupBy & " FROM [" & gReFirstFld & "] WHERE [" & gReFirstCol1 & "] In (SELECT [" & gReSecCol1 & "] FROM [" & gReFirstFld & "] ) Group By " & gReGroupBy & ",[" & gReFirstCol1 & "]"

                                    End If


                                    ' Read again just before the connection is built, so the
                                    ' connection targets whichever workbook is active at this
                                    ' point.
                                    s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                                    ' frmd and frm1 refer to the same FrmNavigate instance. Its
                                    ' grid is bound through frmd, and ExportToExcel is called
                                    ' through frm1.
                                    Dim frmd = New FrmNavigate()
                                    Dim frm1 As FrmNavigate = frmd
                                    '----------------- 30/01/2014 Change GridVIew to DGV-------------
                                    If FrmResultsEarlyBinding() Then
                                        ' Reached only when FrmResultsEarlyBinding returns True.
                                        ' The code then reads cDs.Tables(0), so it depends on that
                                        ' call having put the query result into cDs. An empty
                                        ' result gives a message and no export for this sheet.
                                        If cDs.Tables(0).Rows.Count = 0 Then
                                            EndProgressBar()
                                            MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Else
                                            Dim ExcelConnection As OleDb.OleDbConnection = Nothing
                                            Try
                                                ' The grid is bound to the In result only so that
                                                ' its rows can be walked. It is rebound to the drill
                                                ' rows further down.
                                                frmd.DataGridView1.DataSource = cDs.Tables(0)
                                                ' Starts empty for each sheet, and every drill
                                                ' query's rows are merged into it. Merging into an
                                                ' empty DataSet copies the incoming table. Later
                                                ' merges of a table with the same name and no
                                                ' primary key append that table's rows.
                                                DrillDataSet = New DataSet
                                                Dim mCmd As OleDb.OleDbCommand = Nothing
                                                Dim mAdp As OleDb.OleDbDataAdapter = Nothing
                                                Dim mDs As New DataSet()
                                                ' HDR=YES makes the provider treat the sheet's first
                                                ' row as column names, which is what lets the
                                                ' queries use [column] names. One connection is
                                                ' opened and reused for every drill query of this
                                                ' sheet.
                                                ExcelConnection = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                                                ExcelConnection.Open()
                                                Dim CelValue2 As String = Nothing 'Gridview value for Same column name of Grouped fields
                                                'Test Loop
                                                For drilldown As Integer = 0 To frmd.DataGridView1.Rows.Count - 1
                                                    Dim Select_Query As String = Nothing
                                                    ' Cell 0 holds the checked column, because the query
                                                    ' places [gReFirstCol1] first in its SELECT list.
                                                    CelValue = frmd.DataGridView1.Rows(drilldown).Cells(0).Value
                                                    ' Single quotes are doubled for the text literal, so
                                                    ' O'Neil becomes O''Neil. Appending "" turns a null
                                                    ' cell into an empty string. The numeric form
                                                    ' further down uses CelValue unchanged.
                                                    Dim CelText As String = Replace(CelValue & "", "'", "''")
                                                    If gReGroupBy <> Nothing Then
                                                        Dim Group As String = Nothing
                                                        Try
                                                            For j As Integer = 0 To lstGrpSelFlds.CheckedItems.Count - 1
                                                                ' The grid column is found by the group field's
                                                                ' name, which exists because the grouped query
                                                                ' selected it. A null cell becomes an empty string.
                                                                ' This matches the IIf(IsNull(...),'',...) form in
                                                                ' the condition, so rows whose group value is empty
                                                                ' are still found.
                                                                CelValue2 = CStr(frmd.DataGridView1.Rows(drilldown).Cells(lstGrpSelFlds.CheckedItems(j).ToString()).Value & "")
                                                                CelValue2 = Replace(CelValue2, "'", "''")
                                                                Dim gReGroupCol As String = lstGrpSelFlds.CheckedItems(j).ToString()
                                                                ' Text group columns compare the value directly.
                                                                ' Numeric group columns go through Cstr so that both
                                                                ' sides are text. A group field in neither gCFStr
                                                                ' nor gCFNum adds no condition. If no group field
                                                                ' matches either list, Group stays Nothing and the
                                                                ' TrimEnd below throws; the Catch around this
                                                                ' drill-down reports that as a binding error.
                                                                If (gCFStr.Contains(lstGrpSelFlds.CheckedItems(j).ToString())) Then
                                                                    Group = Group & "IIf(IsNull([" & gReGroupCol & "]),'', [" & gReGroupCol & "]) = '" & CelValue2 & "' And "
                                                                    'Condition for NUMERIC
                                                                ElseIf (gCFNum.Contains(lstGrpSelFlds.CheckedItems(j).ToString())) Then
                                                                    Group = Group & "Cstr(IIf(IsNull([" & gReGroupCol & "]),'',[" & gReGroupCol & "])) = '" & CelValue2 & "' And "
                                                                End If
                                                            Next
                                                        Catch ex As Exception
                                                        End Try
                                                        ' These five trims remove the trailing " And " left
                                                        ' by the loop. Example: "... = 'North' And " loses
                                                        ' the space, then d, then n, then A, then the space,
                                                        ' leaving "... = 'North'". The closing quote of the
                                                        ' last value stops the trims from reaching into the
                                                        ' value itself.
                                                        Group = Group.TrimEnd(" ")
                                                        Group = Group.TrimEnd("d")
                                                        Group = Group.TrimEnd("n")
                                                        Group = Group.TrimEnd("A")
                                                        Group = Group.TrimEnd(" ")

                                                        'Testing this condition
                                                        If rb_Details.Checked = True Then
                                                            ' Membership in gCFStr decides the quoting. Text
                                                            ' columns get CelText in quotes; any other column
                                                            ' gets CelValue unquoted, so the value 42 gives "=
                                                            ' 42". An empty numeric cell leaves "= " with
                                                            ' nothing after it. That query fails, and the Catch
                                                            ' below drops the row.
                                                            If gCFStr.Contains(gReFirstCol1) Then
                                                                ' Only the checked column is filtered. The drill value
                                                                ' came from the In result; rows are tagged 'Exist'.
                                                                Select_Query = "Select " & gReFirstCol & ",'Exist' As Remarks From [" & gReFirstFld & "] WHERE " & Group & " and [" & gReFirstCol1 & "] = '" & CelText & "'"
                                                            Else
                                                                Select_Query = "Select " & gReFirstCol & ",'Exist' As Remarks From [" & gReFirstFld & "] WHERE " & Group & " and [" & gReFirstCol1 & "] = " & CelValue & ""
                                                            End If
                                                        ElseIf rb_Summary.Checked = True Then

                                                        End If
                                                    Else
                                                        ' Without grouping, each drill query returns every
                                                        ' sheet row whose checked column equals the grid
                                                        ' value. For example, the value 3 returns all rows
                                                        ' with ID = 3, each carrying the literal Remarks
                                                        ' column.
                                                        If rb_Details.Checked = True Then
                                                            If gCFStr.Contains(gReFirstCol1) Then
                                                                Select_Query = "Select " & gReFirstCol & ",'Exist' As Remarks From [" & gReFirstFld & "] WHERE [" & gReFirstCol1 & "] = '" & CelText & "'"

                                                            Else
                                                                Select_Query = "Select " & gReFirstCol & ",'Exist' As Remarks From [" & gReFirstFld & "] WHERE [" & gReFirstCol1 & "] = " & CelValue & ""
                                                            End If
                                                        ElseIf rb_Summary.Checked = True Then

                                                        End If
                                                    End If
                                                    Try
                                                        mDs = New DataSet()
                                                        ' Each grid row gets its own command on the shared
                                                        ' connection, with a 300-second timeout. Nothing is
                                                        ' passed to AssignParameters.
                                                        mCmd = New OleDb.OleDbCommand(Select_Query, ExcelConnection)
                                                        mCmd.CommandType = CommandType.Text
                                                        mCmd.CommandTimeout = 300
                                                        AssignParameters(mCmd, Nothing)
                                                        mAdp = New OleDb.OleDbDataAdapter(mCmd)
                                                        ' Fill creates a table in mDs even when no row
                                                        ' matches, so that merge adds the columns but no
                                                        ' rows. A failing query is swallowed by the empty
                                                        ' Catch, and that grid row contributes nothing.
                                                        mAdp.Fill(mDs)
                                                        mCmd.Cancel()
                                                        '---------- mDs merge to DrillDataSet 26/06/2014 ----------------
                                                        If (IsNothing(DrillDataSet)) Then
                                                            DrillDataSet = mDs
                                                        Else
                                                            DrillDataSet.Merge(mDs)
                                                        End If
                                                        '-------------------------------------------------
                                                    Catch ex As Exception
                                                    End Try
                                                Next  'end drill down 29/08/2014
                                                ' If every drill-down query failed, DrillDataSet has
                                                ' no table. The Tables(0) access that follows then
                                                ' throws, and the Catch below reports it and skips
                                                ' the export for this sheet.
                                                ExcelConnection.Close()
                                                'End
                                                frmd.DataGridView1.DataSource = DrillDataSet.Tables(0)

                                                ' From here, cDs and the grid both hold the merged
                                                ' detail rows instead of the distinct-value result.
                                                cDs = New Data.DataSet
                                                cDs = DrillDataSet
                                                EndProgressBar()


                                                ' ExportToExcel runs whether or not the drill
                                                ' produced rows; only the rebinding depends on the
                                                ' row count.
                                                If DrillDataSet.Tables(0).Rows.Count = 0 Then

                                                Else
                                                    frmd.DataGridView1.DataSource = DrillDataSet.Tables(0)
                                                End If

                                                ' Called on the same form whose grid was just bound
                                                ' to the drill rows.
                                                frm1.ExportToExcel()
                                                '---------------------- Drill Down 09/04/2014 --------------------
                                            Catch ex As Exception
                                                ' The connection is closed here too, because an
                                                ' exception skips the Close that follows the drill
                                                ' loop.
                                                If ExcelConnection IsNot Nothing Then ExcelConnection.Close()
                                                MessageBox.Show("Error in Result Binding" & vbCrLf & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                            End Try
                                        End If
                                    Else
                                        ' Excel's alerts and screen updating are turned back on
                                        ' before the message is shown. WINCER_Err_Msg supplies the
                                        ' error text shown with it.
                                        Globals.ThisAddIn.Application.DisplayAlerts = True
                                        Globals.ThisAddIn.Application.ScreenUpdating = True
                                        MessageBox.Show("Error in Result Binding" & vbCrLf & WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    End If
                                    frm1 = Nothing

                                End If
NextSheet1:
                                ' Both processed and skipped sheet names arrive here, so each one
                                ' ends the progress bar and saves the active workbook.
                                EndProgressBar()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                            Next
                            ' One more save after all sheet names have been tried against this
                            ' workbook.
                            Globals.ThisAddIn.Application.ActiveWorkbook.Save()

                        Next
                    Else
                        ' Summary mode sets the same shared fields and audit copies as Details,
                        ' except that gRePeriodType becomes "Summary".
                        DetailsOrSummary = "Summary"

                        gReSecFld = gReFirstCol1
                        gReMinVal = gReSecCol1
                        gReintFld = "Primary"
                        gRePeriodType = DetailsOrSummary
                        gReRngTo = "1"


                        ' The same ordering applies here: the ALgRe* copies must follow
                        ' EmptyAuditLogVariables, or any value it sets would replace them.
                        EmptyAuditLogVariables()
                        ALgReFirstFld = gReFirstFld
                        ALgReSecFld = gReSecFld
                        '.............AuditLog Update.............
                        ALgReMinVal = gReMinVal
                        ALgRePeriodType = gRePeriodType
                        ALgReIncrVal = gReIncrVal
                        ALgReActualcond = gReActualcond
                        ALgReCondtoDisp = gReCondtoDisp
                        ALgReRngFrom = gReRngFrom
                        ALgReRngTo = gReRngTo
                        ALgReTblNo = gReTblNo
                        'sWorkbook Multilpe 
                        For cm = 0 To eLambda_WorkbookNames.Count - 1
                            Dim eLambda_WorkbookNames1 As String = eLambda_WorkbookNames(cm).ToString
                            Try
                                Globals.ThisAddIn.Application.Windows(If(eLambda_WorkbookNames1 Is Nothing, "", eLambda_WorkbookNames1)).Activate()
                            Catch ex As Exception
                                Continue For
                            End Try
                            ' Unlike Details mode, this loop opens no OLEDB connection, so s is
                            ' only refreshed and nothing here reads it.
                            s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                            Dim wbSheetNames As New ArrayList
                            Try

                                '----------------------------- 7/5/2013 ------------------------------------
                                For Each XLSheet1 As Object In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                                    wbSheetNames.Add(XLSheet1.Name)
                                Next
                            Catch ex As Exception
                            End Try
                            '----------------------------- 7/5/2013 -----------------------------------
                            For cSheets = 0 To eLambda_WorksheetNames.Count - 1
                                Dim eLambda_WorksheetNames1 As String = eLambda_WorksheetNames(cSheets).ToString

                                '----------------------- 7/5/2013 ------------------------------

                                If (wbSheetNames.Contains(eLambda_WorksheetNames1)) Then
                                Else
                                    GoTo NextSheet2
                                End If
                                '----------------------- 7/5/2013 ------------------------------
                                WINCER_PF.processThread.Show("Loading " & ChrW(34) & eLambda_WorksheetNames1 & ChrW(34) & " Results...Please Wait")
                                tabname = eLambda_WorksheetNames1 & "$"


                                If eCTemp = "Yes" Then
                                    gReReRunStatus = False
                                    temp_GFunName = "ValidateExistence"
                                    AddTo_TemplateLog(1)
                                Else
                                    If gReGroupBy = Nothing Then

                                        ' Example: ID values {A,A,B,C} and RefID values {A,B} give
                                        ' the rows (A,2) and (B,1), with the count column named
                                        ' Count_ID. Count skips nulls in the checked column.
                                        gREQryStr = "SELECT Distinct [" & gReFirstCol1 & "], Count([" & gReFirstCol1 & "]) as [Count_" & gReFirstCol1 & "] FROM [" & gReFirstFld & "] WHERE [" & gReFirstCol1 & "] In (SELECT [" & gReSecCol1 & "] FROM [" & gReFirstFld & "] ) Group By [" & gReFirstCol1 & "]"
                                    Else
                                        ' With grouping, the counts are per combination of group
                                        ' fields and checked value. A value that appears once in
                                        ' each of two regions gives two rows, each with a count of
                                        ' 1.
                                        gREQryStr = "SELECT Distinct [" & gReFirstCol1 & "]," & gReGroupBy & ",Count([" & gReFirstCol1 & "]) as [Count_" & gReFirstCol1 & "] FROM [" & gReFirstFld & "] WHERE [" & gReFirstCol1 & "] In (SELECT [" & gReSecCol1 & "] FROM [" & gReFirstFld & "] ) Group By " & gReGroupBy & ",[" & gReFirstCol1 & "]"

                                    End If


                                    s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                                    Dim frmd = New FrmNavigate()
                                    Dim frm1 As FrmNavigate = frmd


                                    '----------------- 30/01/2014 Change GridVIew to DGV-------------
                                    If FrmResultsEarlyBinding() Then
                                        ' No drill-down runs in summary mode. An empty result
                                        ' is not exported.
                                        If cDs.Tables(0).Rows.Count = 0 Then
                                            EndProgressBar()
                                            MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Else
                                            ' Exports the counted result as it stands; cDs is not
                                            ' replaced as it is in Details mode.
                                            frm1.ExportToExcel()
                                        End If
                                        '--------------------- 30/01/2014 ----------------------------------
                                    Else
                                        ' Same restore of alerts and screen updating, and the same
                                        ' message, as in the Details loop.
                                        Globals.ThisAddIn.Application.DisplayAlerts = True
                                        Globals.ThisAddIn.Application.ScreenUpdating = True
                                        MessageBox.Show("Error in Result Binding" & vbCrLf & WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    End If
                                    frm1 = Nothing


                                End If
NextSheet2:
                                EndProgressBar()
                                ' Saves after each sheet name, whether it was processed or
                                ' skipped.
                                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                            Next
                            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                        Next
                    End If
                Catch ex As Exception
                    EndProgressBar()
                End Try

            ElseIf Rb_Secondary.Checked = True Then
                ' The Secondary branch repeats the Primary setup without change up to the column
                ' choice.
                Dim k As Integer
                resultform = False
                DetailsOrSummary = ""
                Dim sheetName As String = Nothing
                ' Also reads cboPrimarySheet, so both columns still come from that one sheet.
                sheetName = cboPrimarySheet.SelectedItem.ToString()
                StartPrB()
                '------------------------- added for individual testing 7/5/2013----------------------------------
                Dim gReFirstCol As String = Nothing
                gRESelFld_ToDis.Clear()

                For k = 0 To lstSelFldsToDisplay.CheckedItems.Count - 1
                    gRESelFld_ToDis.Add(lstSelFldsToDisplay.CheckedItems(k))
                    gReFirstCol = gReFirstCol & "[" & lstSelFldsToDisplay.CheckedItems(k).ToString() & "],"
                Next
                gReFirstCol = gReFirstCol.TrimEnd(","c)
                SinglsheetOrMultipleSheet = "Single"
                gReGroupBy = Nothing
                Dim gReGroup As String = Nothing
                '-------21/06/2013--------
                If (lstGrpSelFlds.CheckedItems.Count > 0) Then
                    Dim gReGroupBy1 As String = Nothing

                    For j As Integer = 0 To lstGrpSelFlds.CheckedItems.Count - 1

                        gReGroupBy1 = gReGroupBy1 & "[" & lstGrpSelFlds.CheckedItems(j).ToString() & "],"
                        gReGroup = "Cstr(IIf(IsNull([" & lstGrpSelFlds.CheckedItems(j).ToString() & "]))) = '" & CelValue1 & "' And"
                    Next
                    gReGroupBy = gReGroupBy1.TrimEnd(","c)
                    '---------------END------------------
                End If
                ' Set True here before the query stage, as in the Primary branch.
                resultform = True

                '-----------------------------------------------------------------------------------------------------------------


                Try
                    Dim gReFirstCol1 As String = Nothing
                    ' The sources are swapped. gReFirstCol1 now comes from cb_SecShtCols and is
                    ' the column tested. gReSecCol1 comes from cb_PriShtCols and is the lookup
                    ' list. As a result, gReSecFld, gReMinVal and their audit copies hold the
                    ' reverse of a Primary run.
                    gReFirstCol1 = cb_SecShtCols.SelectedItem.ToString()

                    Dim gReSecCol1 As String = Nothing
                    gReSecCol1 = cb_PriShtCols.SelectedItem.ToString()

                    gReFirstFld = sheetName & "$"
                    GFName = "ValidateExistence"
                    cDs = New DataSet


                    If rb_Details.Checked = True Then
                        DetailsOrSummary = "Details"
                        gReSecFld = gReFirstCol1
                        gReMinVal = gReSecCol1
                        ' gReintFld records which direction ran: "Secondary" here, "Primary" in
                        ' the first branch.
                        gReintFld = "Secondary"
                        gRePeriodType = DetailsOrSummary
                        gReRngTo = "1"


                        EmptyAuditLogVariables()
                        ALgReFirstFld = gReFirstFld
                        ALgReSecFld = gReSecFld
                        '.............AuditLog Update.............
                        ALgReMinVal = gReMinVal
                        ALgRePeriodType = gRePeriodType
                        ALgReIncrVal = gReIncrVal
                        ALgReActualcond = gReActualcond
                        ALgReCondtoDisp = gReCondtoDisp
                        ALgReRngFrom = gReRngFrom
                        ALgReRngTo = gReRngTo
                        ALgReTblNo = gReTblNo
                        'sWorkbook Multilpe 
                        For cm = 0 To eLambda_WorkbookNames.Count - 1
                            Dim eLambda_WorkbookNames1 As String = eLambda_WorkbookNames(cm).ToString
                            Try
                                Globals.ThisAddIn.Application.Windows(If(eLambda_WorkbookNames1 Is Nothing, "", eLambda_WorkbookNames1)).Activate()
                            Catch ex As Exception
                                Continue For
                            End Try
                            s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                            Dim wbSheetNames As New ArrayList
                            Try

                                '----------------------------- 7/5/2013 ------------------------------------
                                For Each XLSheet1 As Object In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                                    wbSheetNames.Add(XLSheet1.Name)
                                Next
                            Catch ex As Exception
                            End Try
                            '----------------------------- 7/5/2013 -----------------------------------
                            For cSheets = 0 To eLambda_WorksheetNames.Count - 1
                                Dim eLambda_WorksheetNames1 As String = eLambda_WorksheetNames(cSheets).ToString

                                '----------------------- 7/5/2013 ------------------------------

                                If (wbSheetNames.Contains(eLambda_WorksheetNames1)) Then
                                Else
                                    GoTo NextSheet3
                                End If
                                '----------------------- 7/5/2013 ------------------------------
                                WINCER_PF.processThread.Show("Loading " & ChrW(34) & eLambda_WorksheetNames1 & ChrW(34) & " Results...Please Wait")
                                tabname = eLambda_WorksheetNames1 & "$"


                                If eCTemp = "Yes" Then
                                    gReReRunStatus = False
                                    temp_GFunName = "ValidateExistence"
                                    AddTo_TemplateLog(1)
                                Else
                                    If gReGroupBy = Nothing Then

                                        ' Not In keeps the values of the checked column that are
                                        ' absent from the lookup column. Example: values {1,2,3}
                                        ' checked against lookup values {1,3} leave only 2.
                                        gREQryStr = "SELECT Distinct [" & gReFirstCol1 & "] FROM [" & gReFirstFld & "] WHERE [" & gReFirstCol1 & "] Not In (SELECT [" & gReSecCol1 & "] FROM [" & gReFirstFld & "] ) "
                                    Else
                                        ' The grouped form keeps each missing value once for each
                                        ' combination of group fields it appears with.
                                        gREQryStr = "SELECT Distinct [" & gReFirstCol1 & "]," & gReGroupBy & " FROM [" & gReFirstFld & "] WHERE [" & gReFirstCol1 & "] Not In (SELECT [" & gReSecCol1 & "] FROM [" & gReFirstFld & "] ) Group By " & gReGroupBy & ",[" & gReFirstCol1 & "]"

                                    End If


                                    s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                                    Dim frmd = New FrmNavigate()
                                    Dim frm1 As FrmNavigate = frmd


                                    '----------------- 30/01/2014 Change GridVIew to DGV-------------
                                    If FrmResultsEarlyBinding() Then
                                        If cDs.Tables(0).Rows.Count = 0 Then
                                            EndProgressBar()
                                            MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Else
                                            Dim ExcelConnection As OleDb.OleDbConnection = Nothing
                                            Try
                                                frmd.DataGridView1.DataSource = cDs.Tables(0)
                                                DrillDataSet = New DataSet
                                                Dim mCmd As OleDb.OleDbCommand = Nothing
                                                Dim mAdp As OleDb.OleDbDataAdapter = Nothing
                                                Dim mDs As New DataSet()
                                                ExcelConnection = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                                                ExcelConnection.Open()
                                                Dim CelValue2 As String = Nothing 'Gridview value for Same column name of Grouped fields
                                                'Test Loop
                                                For drilldown As Integer = 0 To frmd.DataGridView1.Rows.Count - 1
                                                    Dim Select_Query As String = Nothing
                                                    ' Cell 0 again holds the checked column, which is
                                                    ' now the cb_SecShtCols column.
                                                    CelValue = frmd.DataGridView1.Rows(drilldown).Cells(0).Value
                                                    Dim CelText As String = Replace(CelValue & "", "'", "''")
                                                    If gReGroupBy <> Nothing Then
                                                        Dim Group As String = Nothing
                                                        Try
                                                            For j As Integer = 0 To lstGrpSelFlds.CheckedItems.Count - 1
                                                                CelValue2 = CStr(frmd.DataGridView1.Rows(drilldown).Cells(lstGrpSelFlds.CheckedItems(j).ToString()).Value & "")
                                                                CelValue2 = Replace(CelValue2, "'", "''")
                                                                Dim gReGroupCol As String = lstGrpSelFlds.CheckedItems(j).ToString()
                                                                If (gCFStr.Contains(lstGrpSelFlds.CheckedItems(j).ToString())) Then
                                                                    Group = Group & "IIf(IsNull([" & gReGroupCol & "]),'', [" & gReGroupCol & "]) = '" & CelValue2 & "' And "
                                                                    'Condition for NUMERIC
                                                                ElseIf (gCFNum.Contains(lstGrpSelFlds.CheckedItems(j).ToString())) Then
                                                                    Group = Group & "Cstr(IIf(IsNull([" & gReGroupCol & "]),'',[" & gReGroupCol & "])) = '" & CelValue2 & "' And "
                                                                End If
                                                            Next
                                                        Catch ex As Exception
                                                        End Try
                                                        Group = Group.TrimEnd(" ")
                                                        Group = Group.TrimEnd("d")
                                                        Group = Group.TrimEnd("n")
                                                        Group = Group.TrimEnd("A")
                                                        Group = Group.TrimEnd(" ")

                                                        'Testing this condition
                                                        If rb_Details.Checked = True Then
                                                            If gCFStr.Contains(gReFirstCol1) Then
                                                                ' Same filter shape as the Primary drill-down,
                                                                ' tagged 'Not Exist'. Every row fetched has a
                                                                ' checked value absent from the lookup column,
                                                                ' because the grid values came from the Not In
                                                                ' result.
                                                                Select_Query = "Select " & gReFirstCol & ",'Not Exist' As Remarks From [" & gReFirstFld & "] WHERE " & Group & " and [" & gReFirstCol1 & "] = '" & CelText & "'"
                                                            Else
                                                                Select_Query = "Select " & gReFirstCol & ",'Not Exist' As Remarks From [" & gReFirstFld & "] WHERE " & Group & " and [" & gReFirstCol1 & "] = " & CelValue & ""
                                                            End If
                                                        ElseIf rb_Summary.Checked = True Then

                                                        End If
                                                        '---------------------------------END------------------------------
                                                    Else
                                                        If rb_Details.Checked = True Then
                                                            If gCFStr.Contains(gReFirstCol1) Then
                                                                Select_Query = "Select " & gReFirstCol & ",'Not Exist' As Remarks From [" & gReFirstFld & "] WHERE [" & gReFirstCol1 & "] = '" & CelText & "'"
                                                            Else
                                                                Select_Query = "Select " & gReFirstCol & ",'Not Exist' As Remarks From [" & gReFirstFld & "] WHERE [" & gReFirstCol1 & "] = " & CelValue & ""
                                                            End If
                                                        ElseIf rb_Summary.Checked = True Then

                                                        End If
                                                    End If
                                                    Try
                                                        mDs = New DataSet()
                                                        mCmd = New OleDb.OleDbCommand(Select_Query, ExcelConnection)
                                                        mCmd.CommandType = CommandType.Text
                                                        mCmd.CommandTimeout = 300
                                                        AssignParameters(mCmd, Nothing)
                                                        mAdp = New OleDb.OleDbDataAdapter(mCmd)
                                                        mAdp.Fill(mDs)
                                                        mCmd.Cancel()
                                                        '---------- mDs merge to DrillDataSet 26/06/2014 ----------------
                                                        If (IsNothing(DrillDataSet)) Then
                                                            DrillDataSet = mDs
                                                        Else
                                                            DrillDataSet.Merge(mDs)
                                                        End If
                                                        '-------------------------------------------------
                                                    Catch ex As Exception
                                                    End Try
                                                Next  'end drill down 29/08/2014
                                                ' Closed before the grid is rebound and the export
                                                ' runs, so this connection does not hold the file
                                                ' open during ExportToExcel.
                                                ExcelConnection.Close()
                                                'End
                                                frmd.DataGridView1.DataSource = DrillDataSet.Tables(0)

                                                ' cDs is replaced by the drill rows, now tagged 'Not
                                                ' Exist'.
                                                cDs = New Data.DataSet
                                                cDs = DrillDataSet
                                                EndProgressBar()


                                                If DrillDataSet.Tables(0).Rows.Count = 0 Then

                                                Else
                                                    frmd.DataGridView1.DataSource = DrillDataSet.Tables(0)
                                                End If

                                                ' Exported even when the drill rows are empty, as in
                                                ' the Primary branch.
                                                frm1.ExportToExcel()
                                                '---------------------- Drill Down 09/04/2014 --------------------
                                            Catch ex As Exception
                                                ' Closes the connection when an exception jumps past
                                                ' the normal Close.
                                                If ExcelConnection IsNot Nothing Then ExcelConnection.Close()
                                                MessageBox.Show("Error in Result Binding" & vbCrLf & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                            End Try
                                        End If
                                    Else
                                        Globals.ThisAddIn.Application.DisplayAlerts = True
                                        Globals.ThisAddIn.Application.ScreenUpdating = True
                                        MessageBox.Show("Error in Result Binding" & vbCrLf & WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    End If
                                    frm1 = Nothing

                                End If
NextSheet3:
                                ' Skipped and processed sheet names both end the progress bar and
                                ' save here.
                                EndProgressBar()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                            Next
                            Globals.ThisAddIn.Application.ActiveWorkbook.Save()

                        Next
                    Else
                        ' The Summary form of the Secondary check uses the same shared and audit
                        ' fields as above, with gRePeriodType "Summary" and gReintFld "Secondary".
                        DetailsOrSummary = "Summary"
                        gReSecFld = gReFirstCol1
                        gReMinVal = gReSecCol1
                        gReintFld = "Secondary"
                        gRePeriodType = DetailsOrSummary
                        gReRngTo = "1"


                        EmptyAuditLogVariables()
                        ALgReFirstFld = gReFirstFld
                        ALgReSecFld = gReSecFld
                        '.............AuditLog Update.............
                        ALgReMinVal = gReMinVal
                        ALgRePeriodType = gRePeriodType
                        ALgReIncrVal = gReIncrVal
                        ALgReActualcond = gReActualcond
                        ALgReCondtoDisp = gReCondtoDisp
                        ALgReRngFrom = gReRngFrom
                        ALgReRngTo = gReRngTo
                        ALgReTblNo = gReTblNo
                        'sWorkbook Multilpe 
                        For cm = 0 To eLambda_WorkbookNames.Count - 1
                            Dim eLambda_WorkbookNames1 As String = eLambda_WorkbookNames(cm).ToString
                            Try
                                Globals.ThisAddIn.Application.Windows(If(eLambda_WorkbookNames1 Is Nothing, "", eLambda_WorkbookNames1)).Activate()
                            Catch ex As Exception
                                Continue For
                            End Try
                            s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                            Dim wbSheetNames As New ArrayList
                            Try

                                '----------------------------- 7/5/2013 ------------------------------------
                                For Each XLSheet1 As Object In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                                    wbSheetNames.Add(XLSheet1.Name)
                                Next
                            Catch ex As Exception
                            End Try
                            '----------------------------- 7/5/2013 -----------------------------------
                            For cSheets = 0 To eLambda_WorksheetNames.Count - 1
                                Dim eLambda_WorksheetNames1 As String = eLambda_WorksheetNames(cSheets).ToString

                                '----------------------- 7/5/2013 ------------------------------

                                If (wbSheetNames.Contains(eLambda_WorksheetNames1)) Then
                                Else
                                    GoTo NextSheet4
                                End If
                                '----------------------- 7/5/2013 ------------------------------
                                WINCER_PF.processThread.Show("Loading " & ChrW(34) & eLambda_WorksheetNames1 & ChrW(34) & " Results...Please Wait")
                                tabname = eLambda_WorksheetNames1 & "$"


                                If eCTemp = "Yes" Then
                                    gReReRunStatus = False
                                    temp_GFunName = "ValidateExistence"
                                    AddTo_TemplateLog(1)
                                Else
                                    If gReGroupBy = Nothing Then

                                        ' Same query shape as the Primary summary, with the
                                        ' columns swapped by the assignments above and Not In,
                                        ' so it counts the values missing from the other column.
                                        gREQryStr = "SELECT Distinct [" & gReFirstCol1 & "], Count([" & gReFirstCol1 & "]) as [Count_" & gReFirstCol1 & "] FROM [" & gReFirstFld & "] WHERE [" & gReFirstCol1 & "] Not In (SELECT [" & gReSecCol1 & "] FROM [" & gReFirstFld & "] ) Group By [" & gReFirstCol1 & "]"
                                    Else
                                        ' The grouped count of missing values places the checked
                                        ' value first, the group fields next and the count last. A
                                        ' checked value 5 missing from the lookup column and
                                        ' appearing twice under region North gives (5, North, 2).
                                        gREQryStr = "SELECT Distinct [" & gReFirstCol1 & "]," & gReGroupBy & ",Count([" & gReFirstCol1 & "]) as [Count_" & gReFirstCol1 & "] FROM [" & gReFirstFld & "] WHERE [" & gReFirstCol1 & "] Not In (SELECT [" & gReSecCol1 & "] FROM [" & gReFirstFld & "] ) Group By " & gReGroupBy & ",[" & gReFirstCol1 & "]"

                                    End If


                                    s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                                    Dim frmd = New FrmNavigate()
                                    Dim frm1 As FrmNavigate = frmd



                                    '----------------- 30/01/2014 Change GridVIew to DGV-------------
                                    If FrmResultsEarlyBinding() Then
                                        If cDs.Tables(0).Rows.Count = 0 Then
                                            EndProgressBar()
                                            MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Else
                                            ' The counted result is exported directly, as in the
                                            ' Primary summary.
                                            frm1.ExportToExcel()
                                        End If
                                        '--------------------- 30/01/2014 ----------------------------------

                                    Else
                                        Globals.ThisAddIn.Application.DisplayAlerts = True
                                        Globals.ThisAddIn.Application.ScreenUpdating = True
                                        MessageBox.Show("Error in Result Binding" & vbCrLf & WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    End If
                                    frm1 = Nothing


                                End If
NextSheet4:
                                EndProgressBar()
                                ' Saves after each sheet name in this loop, as in the other three
                                ' loops.
                                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                            Next
                            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                        Next

                    End If
                Catch ex As Exception
                    ' Any failure in this branch's setup or loops lands here and only ends the
                    ' progress bar. The remaining workbooks and sheet names are not processed.
                    EndProgressBar()
                End Try
            End If
        Catch ex As Exception

        End Try

    End Sub
End Class

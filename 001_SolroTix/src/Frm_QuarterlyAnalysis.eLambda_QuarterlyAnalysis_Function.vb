' Runs a quarterly analysis from this form inside the Excel add-in. It checks the form's inputs
' and builds SQL fragments: aggregate columns with percentage columns, a WHERE condition and a
' GROUP BY list. These are stored in shared gRe* variables and copied to the audit-log variables.
' The form then closes. For each listed workbook and sheet, the method sets the shared values
' tabname and s, then either shows the result form or calls Load_Event_Code and then
' ExportToExcel. An export can also copy its sheets into a new saved workbook. Option Compare Text
' makes the string comparisons with = here case-insensitive.
Option Compare Text
Imports System.Data.OleDb
Imports Excel = Microsoft.Office.Interop.Excel
Partial Public Class Frm_QuarterlyAnalysis
    Inherits System.Windows.Forms.Form

    Private Sub eLambda_QuarterlyAnalysis_Function()

        ' Alerts and screen updating stay off for the whole run. Every early exit below turns both
        ' back on before leaving, so a new exit path must do the same.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False

        ' The flag is kept as the text "True" or "False" rather than a Boolean.
        If Chk_Statistics.Checked = True Then
            QuarterStatistics = "True"
        ElseIf Chk_Statistics.Checked = False Then
            QuarterStatistics = "False"
        End If

        '*********************************************************************

        If Rb_ExcelSheet.Checked = True Then
            ' A new-workbook export needs both a save location and a name before any work starts.
            ' With an existing workbook, neither is checked.
            If ExcelSheetLoc_NewWB = "New_WB" Then
                If ExcelSheetLoc_WBLocation = Nothing Then
                    MessageBox.Show("Please Enter/Select Workbook save location.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    Exit Sub
                End If
                If ExcelSheetLoc_WBName = Nothing Then
                    MessageBox.Show("Please Enter Workbook Name.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    Exit Sub
                End If
            End If
        End If

        ' The progress bar starts here, so each exit from this point on also calls EndProgressBar.
        STartProgressBar()
        Try
            ' If no date field is selected, ToString throws and the empty Catch lets the run
            ' continue.
            If cboMISDate.SelectedItem.ToString = "None" Then
                MessageBox.Show("Please select fields to Perform Numeric Analysis.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Show()
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                EndProgressBar()
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Exit Sub
            End If
        Catch ex As Exception
        End Try

        ' This runs before any shared gRe* value below is assigned.
        Call EmptyGlobalVariables()

        Dim BenfordWorksheet As String
        BenfordWorksheet = Nothing
        ' This holds the name of the workbook active at the start. It is read again after each
        ' export and used to return to the source workbook after a SaveAs.
        BenfordWorksheet = Globals.ThisAddIn.Application.ActiveWorkbook.Name

        ActiveSheet = Globals.ThisAddIn.Application.ActiveSheet.Name
        AryBenfordFld.Add(ActiveSheet)

        ' The condition and range are built before the row loop, so the SUM and COUNT(*) totals
        ' queried inside the loop cover the filtered rows, and the percentages compare each group
        ' with the filtered totals.
        gReActualcond = Nothing
        If Trim(txtCondition.Text) <> Nothing Then
            gReActualcond = " WHERE " & Trim(txtCondition.Text)
        End If
        If OptRange.Checked = True Then
            ' With the condition "Amount > 0" and a range of 1 to 50, this gives " WHERE Amount >
            ' 0 AND  sc_no BETWEEN 1 AND 50".
            gReActualcond = If(gReActualcond = Nothing, " WHERE ", gReActualcond & " AND ") & " sc_no BETWEEN " & txtFrom.Text & " AND " & txtTo.Text
        End If
        ' These shared values are cleared so that fragments from an earlier run are not appended
        ' to.
        gReFirstFld = ""
        gReSecFld = ""
        gRePeriodType = ""
        gReIncrVal = ""
        gReCondtoDisp = ""
        gLowerBound.Clear()
        gUpperBound.Clear()
        Try
            If lstSelFlds.CheckedItems.Count = 0 Then
                MessageBox.Show("Please select a field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' Setting DialogResult to None keeps a modally shown form open so the user can
                ' correct the selection.
                Me.DialogResult = DialogResult.None
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                EndProgressBar()
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Exit Sub
            End If

            ' The date field is wrapped in brackets so that names with spaces work in the SQL.
            gReFirstFld = "[" & cboMISDate.SelectedItem & "]"
            ' Each grid row is one numeric field. Cell 0 holds its name, and cells 1 to 5 are the
            ' Count, Sum, Avg, Max and Min choices.
            For Each Row As DataGridViewRow In DataGridView1.Rows
                ' Row mustn't be the 'new' row
                If Not Row.IsNewRow Then
                    ' Add the columns with the values we want to copy
                    gReSecFld = gReSecFld & "[" & Row.Cells(0).Value & "],"
                    ' ToColumn is the bare name used inside the alias names. For example,
                    ' "[Amount]" becomes "Amount", and "'Amount" also becomes "Amount".
                    Dim ToColumn As String = Row.Cells(0).Value
                    ToColumn = ToColumn.TrimStart("[")
                    ToColumn = ToColumn.TrimEnd("]")
                    ToColumn = ToColumn.TrimStart("'")

                    Dim SumFld As String = Nothing
                    Dim CounFld As String = Nothing
                    ' The totals query and the column fragments are built only when
                    ' Svr_sCAAT_Active is False. Otherwise gRePeriodType stays empty for every
                    ' row.
                    If Not Server_Connection.Svr_sCAAT_Active Then
                        Dim oledbConn As OleDbConnection = Nothing
                        Try
                            ' One aggregate row gives the denominators for the percentage columns
                            ' below. If the query fails (or the sum is null), the value not read
                            ' is set to Null.
                            Dim SumCon As String = "select sum([" + Row.Cells(0).Value + "]),count(*) from [" + tabname & "] " & gReActualcond & ""
                            Dim Con_Str As String
                            ' In demo mode the totals come from the Access database. Otherwise
                            ' they come from the workbook at path s, read through ACE with
                            ' HDR=YES, so the first sheet row supplies the column names.
                            If gREeCAATDemo Then
                                Con_Str = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;"
                            Else
                                Con_Str = "Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;"""
                            End If
                            oledbConn = New OleDbConnection(Con_Str)
                            oledbConn.Open()
                            Dim Cmd As OleDbCommand = New OleDbCommand(SumCon, oledbConn)
                            Cmd.CommandType = CommandType.Text
                            Dim SumReader As OleDbDataReader = Cmd.ExecuteReader()
                            ' The query returns a single aggregate row. If more rows came back,
                            ' the last one read would win.
                            Do While SumReader.Read()
                                ' The count is read before the sum. When the sum is DBNull, its
                                ' assignment to a String throws, and the count already read is
                                ' kept.
                                CounFld = SumReader.Item(1)
                                SumFld = SumReader.Item(0)
                            Loop
                            SumReader.Close()
                        Catch ex As Exception
                            ' If() keeps any value that was read. The text "Null" then becomes the
                            ' divisor in the SQL expressions below, so those percentage columns
                            ' evaluate to Null.
                            SumFld = If(SumFld, "Null")
                            CounFld = If(CounFld, "Null")
                        Finally
                            ' The connection is disposed on success and on failure alike.
                            If oledbConn IsNot Nothing Then oledbConn.Dispose()
                        End Try
                    End If

                    If Not Server_Connection.Svr_sCAAT_Active Then
                        If Row.Cells(1).Value = True Then
                            ' IsNull returns True or False rather than Null, so this Count counts
                            ' every row in the group. For example, 40 rows in a quarter out of 200
                            ' filtered rows gives a PercentageOfCount of 20.
                            gRePeriodType = gRePeriodType & "" & "(Count(isnull([" & Row.Cells(0).Value & "]))) As [Count_" & ToColumn & "], ((Count(isnull([" & Row.Cells(0).Value & "])))/" & CounFld & ")*100 As [PercentageOfCount_" & ToColumn & "],"
                        End If
                        If Row.Cells(2).Value = True Then
                            ' The group sum over the filtered sum, times 100. For example, 500 in a
                            ' quarter out of a total of 2000 gives 25.
                            gRePeriodType = gRePeriodType & "" & "(Sum([" & Row.Cells(0).Value & "])) As [Sum_" & ToColumn & "],((Sum([" & Row.Cells(0).Value & "]))/" & SumFld & ")*100 As [PercentageOf" & ToColumn & "],"
                        End If
                        If Row.Cells(3).Value = True Then
                            ' Avg, Max and Min get no percentage column. Each fragment ends with a
                            ' comma, which is trimmed after the loop.
                            gRePeriodType = gRePeriodType & "" & "(Avg([" & Row.Cells(0).Value & "])) As [Avg_" & ToColumn & "],"
                        End If
                        If Row.Cells(4).Value = True Then
                            gRePeriodType = gRePeriodType & "" & "(Max([" & Row.Cells(0).Value & "])) As [Max_" & ToColumn & "],"
                        End If
                        If Row.Cells(5).Value = True Then
                            gRePeriodType = gRePeriodType & "" & "(Min([" & Row.Cells(0).Value & "])) As [Min_" & ToColumn & "],"
                        End If
                    End If
                End If
            Next
            ' Drops the trailing comma. An empty string here makes Substring throw. The outer
            ' Catch then reports the error and ends the run. An empty gRePeriodType is left empty.
            gReSecFld = gReSecFld.Substring(0, gReSecFld.Length - 1)
            If gRePeriodType.Length > 0 Then gRePeriodType = gRePeriodType.Substring(0, gRePeriodType.Length - 1)
            ' The range text is kept as typed for the result and the audit log.
            gReRngFrom = txtFrom.Text
            gReRngTo = txtTo.Text

            ' gReActualcond is reset to the bare condition text, which replaces the WHERE form
            ' used for the totals. It is rebuilt below only when Quarter is checked.
            gReCondtoDisp = Trim(txtCondition.Text)
            gReActualcond = Trim(txtCondition.Text)
            ' Everything up to the end label runs only when Quarter is checked. Otherwise control
            ' falls through to Jump_To_Result_End, which cleans up and closes the form.
            If Chk_Quarter.Checked = True Then
                gReIncrVal = "Quarter"

                Dim i As Integer
                For i = 0 To lstGrpSelFlds.Items.Count - 1
                    If lstGrpSelFlds.GetItemChecked(i) = True Then
                        ' The date field cannot also be a grouping field, since the quarter is
                        ' derived from it.
                        If cboMISDate.SelectedItem.ToString = lstGrpSelFlds.Items.Item(i) Then
                            MessageBox.Show("Cannot Group By Field " & cboMISDate.SelectedItem & "", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                            EndProgressBar()
                            Globals.ThisAddIn.Application.DisplayAlerts = True
                            Globals.ThisAddIn.Application.ScreenUpdating = True
                            Exit Sub
                        End If
                    End If
                Next

                ' Four cases combine All or Range with an empty or filled condition. Note the two
                ' spaces before sc_no in the range cases. If neither option is checked, the values
                ' set just above stay as they are.
                If OptAll.Checked And Trim(txtCondition.Text) = Nothing Then
                    gReCondtoDisp = Nothing
                    gReActualcond = Nothing
                ElseIf OptAll.Checked And Trim(txtCondition.Text) <> Nothing Then
                    gReCondtoDisp = Trim(txtCondition.Text)
                    gReActualcond = " WHERE " & Trim(txtCondition.Text)
                ElseIf OptRange.Checked And Trim(txtCondition.Text) = Nothing Then
                    gReCondtoDisp = Trim(txtCondition.Text)
                    gReActualcond = " WHERE  sc_no BETWEEN " & txtFrom.Text & " AND " & txtTo.Text
                ElseIf OptRange.Checked And Trim(txtCondition.Text) <> Nothing Then
                    gReCondtoDisp = Trim(txtCondition.Text)
                    gReActualcond = " WHERE " & Trim(txtCondition.Text) & " AND  sc_no BETWEEN " & txtFrom.Text & " AND " & txtTo.Text
                End If

                ' gReGroupBy is read right after this call.
                Call AddGroupByFieldsPost(lstGrpSelFlds)

                ' With strings, = Nothing is also true for "". So an empty or unset group list
                ' leaves out both the Group By keyword and its separating comma.
                If gReGroupBy = Nothing Then
                    gReGroupCmd = Nothing
                    gReComma = Nothing
                Else
                    gReGroupCmd = "Group By"
                    gReComma = ","
                End If

                ' This trims spaces and then a trailing comma. For example, "[Region],[Branch], "
                ' becomes "[Region],[Branch]". If gReGroupBy is Nothing, Trim throws and the empty
                ' Catch leaves it unset.
                Try
                    gReGroupBy = gReGroupBy.Trim()
                    gReGroupBy = gReGroupBy.TrimEnd(CType(",", Char))
                Catch ex As Exception
                End Try

                Try
                    ' Result_Form chooses the path in the sheet loop below. WB_Status "New" later
                    ' triggers the copy into a separate workbook.
                    If Rb_ResultForm.Checked = True Then
                        Result_Form = "ResultForm"
                    ElseIf Rb_ExcelSheet.Checked = True Then
                        Result_Form = "ExcelSheet"
                        If ExcelSheetLoc_NewWB = "Old_WB" Then
                            WB_Status = "Existing"
                            WB_Location = ""
                            WB_Name = ""
                        ElseIf ExcelSheetLoc_NewWB = "New_WB" Then
                            WB_Status = "New"
                            WB_Location = ExcelSheetLoc_WBLocation
                            WB_Name = ExcelSheetLoc_WBName
                        End If
                    End If
                Catch ex As Exception

                End Try

                ' The audit values are copied after the condition has been rebuilt, so the log
                ' records the WHERE form that was actually used.
                EmptyAuditLogVariables()

                ALgReFirstFld = gReFirstFld
                ALgReSecFld = gReSecFld
                ALgRePeriodType = gRePeriodType
                ALgReIncrVal = gReIncrVal
                ALgReRngFrom = gReRngFrom
                ALgReRngTo = gReRngTo
                ALgReCondtoDisp = gReCondtoDisp
                ALgReActualcond = gReActualcond
                ALgRechkFunc = "Quarterly"
                ALgReActualFuncName = "Quarterly"

                Try
                    ' A fresh list is made on each run, so it holds only the input fields checked
                    ' now.
                    gRESelFld_ToDis = New ArrayList
                    For i = 0 To Lst_SelInputFld.Items.Count - 1
                        If Lst_SelInputFld.GetItemChecked(i) = True Then
                            gRESelFld_ToDis.Add(Lst_SelInputFld.Items(i).ToString)
                        End If
                    Next
                Catch ex As Exception
                End Try
                ' After this point no form control is read, so the form can close before the
                ' results are produced.
                Call Application.DoEvents()
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                Me.Close()

                GFName = "Quarterly"

                ' Each listed workbook is found by its window caption. It must become active,
                ' because s, the sheet list and the Save calls all use the active workbook.
                Dim w As Integer = eLambda_WorkbookNames.Count - 1
                For i = 0 To w
                    Dim WorkbookCount As String = eLambda_WorkbookNames(i).ToString
                    Try
                        ' If the window cannot be activated, this workbook is skipped.
                        Globals.ThisAddIn.Application.Windows(WorkbookCount).Activate()
                    Catch ex As Exception
                        Continue For
                    End Try

                    ' s is the shared path that the ACE connection string above reads as its Data
                    ' Source.
                    s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                    Dim sheetNames As New ArrayList
                    Try
                        ' If listing fails partway, sheetNames keeps the names collected so far
                        ' and the others are skipped.
                        For Each sheet As Object In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                            sheetNames.Add(sheet.Name)
                        Next
                    Catch ex As Exception
                    End Try

                    Dim v As Integer = eLambda_WorksheetNames.Count - 1
                    For j As Integer = 0 To v
                        Dim FieldName As String = eLambda_WorksheetNames(j).ToString
                        ' ArrayList.Contains uses Equals, so this match is case-sensitive even
                        ' under Option Compare Text. A sheet not found jumps to the label, which
                        ' still ends the progress bar and saves.
                        If sheetNames.Contains(FieldName) Then
                        Else
                            GoTo Jump_To_NextSheet
                        End If
                        PRISAREX_PF.processThread.Show("Loading """ & FieldName & """ Results...Please Wait")
                        ' ACE addresses a worksheet as its name plus "$". For example, sheet Sales
                        ' is queried as [Sales$].
                        tabname = FieldName & "$"
                        Dim showform As New Frm_Quarterly_Analysis_Result
                        ' The result form is shown for the first matching sheet only. The GoTo
                        ' then leaves both loops and skips their Save calls.
                        If Result_Form = "ResultForm" Then
                            showform.ShowDialog()
                            GoTo Jump_To_Result_End
                        ElseIf Result_Form = "ExcelSheet" Then
                            STartProgressBar()

                            ' Load_Event_Code runs before ExportToExcel. The active workbook name
                            ' is then read again so that the Activate after SaveAs returns to it.
                            showform.Load_Event_Code()
                            BenfordWorksheet = Globals.ThisAddIn.Application.ActiveWorkbook.Name

                            ' Both lists are read after ExportToExcel returns. Clearing them first
                            ' keeps sheet names from an earlier sheet or workbook out of them.
                            AryClassifyFld.Clear()
                            AryClassifyDel.Clear()
                            Globals.ThisAddIn.Application.DisplayAlerts = False
                            Globals.ThisAddIn.Application.ScreenUpdating = False
                            showform.ExportToExcel()

                            Try
                                If WB_Status = "New" Then  ' New workbook details
                                    Dim TmpNewWB_Loc As String = WB_Location
                                    ' For sheet Sales in the first workbook with name Report, this
                                    ' gives "Sales_1_Report". SaveAs joins it directly to the
                                    ' location, so the location needs a trailing path separator.
                                    Dim TmpNewWB_Name As String = FieldName & "_" & (i + 1) & "_" & WB_Name
                                    Dim TmpWorksheetCount As Integer = 0
                                    TmpWorksheetCount = AryClassifyFld.Count
                                    ' Between 1 and 15 exported sheets are selected and then
                                    ' copied together. Excel puts the copies in a new workbook and
                                    ' makes it active. For 0 or more than 15 sheets, Exit Try
                                    ' skips the save and the deletion.
                                    Select Case TmpWorksheetCount
                                        Case 1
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
                                        Case Else
                                            Exit Try
                                    End Select
                                    Dim NewWorkBook As Excel._Workbook = CType(Globals.ThisAddIn.Application.ActiveWorkbook, Excel._Workbook)
                                    ChDir(TmpNewWB_Loc)
                                    ' The active workbook at this point is the new copy. It is
                                    ' saved as .xlsx, and the last argument turns off the backup
                                    ' file.
                                    Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(TmpNewWB_Loc & TmpNewWB_Name, Excel.XlFileFormat.xlOpenXMLWorkbook, , , , False)
                                    ' The source workbook is reactivated so that the sheets listed
                                    ' in AryClassifyDel are deleted from it. Turning alerts off
                                    ' again suppresses Excel's delete confirmation.
                                    Globals.ThisAddIn.Application.Workbooks(BenfordWorksheet).Activate()
                                    Dim TmpDeleteWS_Loc As Integer = AryClassifyDel.Count - 1
                                    For strDeleteWSQty As Integer = 0 To TmpDeleteWS_Loc
                                        Dim TmpNewWB_DelSheet As String = Nothing
                                        TmpNewWB_DelSheet = AryClassifyDel(strDeleteWSQty).ToString
                                        Globals.ThisAddIn.Application.DisplayAlerts = False
                                        Globals.ThisAddIn.Application.Sheets(TmpNewWB_DelSheet).Delete()
                                    Next
                                    ' The source stays active, so later sheets export into it and
                                    ' the Save calls below write to it.
                                End If
                            Catch ex As Exception
                                ' A failure here ends only this sheet's export. The loop goes on
                                ' to the label and the next sheet.
                                MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End Try
                        End If
Jump_To_NextSheet:
                        Call EndProgressBar()
                        ' The active workbook is saved after each sheet, including sheets that
                        ' were skipped.
                        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                    Next
                    ' The active workbook is saved again after each listed workbook.
                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                Next
            End If
        Catch ex As Exception
            ' Any error not caught further in closes the form, shows the message and restores the
            ' cursor, alerts and screen updating.
            Me.Close()
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            EndProgressBar()
            MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Exit Sub
        End Try

' This is reached on normal completion and from the result-form GoTo. It restores what the method
' turned off at the start.
Jump_To_Result_End:
        EndProgressBar()
        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Me.Close()
    End Sub
End Class

' Handles the OK button of the day-of-week analysis dialog in an Excel add-in. It checks the
' user's choices and turns them into SQL pieces stored in GlobalVariable1: the date field, the
' selected fields, an aggregate select list, the WHERE text and the grouping. For each selected
' field, the grid's tick boxes add Count, Sum, Avg, Max or Min columns, and the two percentage
' columns divide by a sum and a row count read beforehand through OLE DB with the same filter. The
' values are then copied into the audit-log fields, and Frm_DayofWeek_Analysis_Result either opens
' modally or exports to sheets, which for a new workbook are copied out and saved. Option Compare
' Text makes every string comparison here ignore case, so "true", "new_wb" or "none" match too.
Option Compare Text
Imports System.Reflection
Imports Microsoft.Office.Interop
Partial Public Class Frm_DayofWeek_Analysis
    Inherits System.Windows.Forms.Form

    Private Sub buttonOK_Click(sender As System.Object, e As System.EventArgs) Handles buttonOK.Click
        ' When eLambda_Status is "True", the whole job goes to eLambda_DayOfWeekAnalysis_Function,
        ' and none of the checks, globals or Excel settings below are touched.
        If GlobalVariable1.eLambda_Status = "True" Then
            eLambda_DayOfWeekAnalysis_Function()
        Else


            ' Alerts and screen redraws are off for the whole run. Each Exit Sub below turns both
            ' back on first, so any new early exit must do the same or Excel is left without
            ' redraws or prompts.
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Globals.ThisAddIn.Application.ScreenUpdating = False

            ' The statistics choice is kept as the text "True" or "False" in a shared field rather
            ' than as a Boolean. The ElseIf covers every remaining case, so the field is always
            ' set.
            If Chk_Statistics.Checked = True Then
                GlobalVariable1.DayWeekStatistics = "True"
            ElseIf Chk_Statistics.Checked = False Then
                GlobalVariable1.DayWeekStatistics = "False"
            End If

            ' Only an export to a new workbook needs a save location and name up front. In VB,
            ' comparing a String to Nothing is also true for an empty string, so a blank entry is
            ' rejected as well as a missing one.
            If Rb_ExcelSheet.Checked = True Then
                If GlobalVariable1.ExcelSheetLoc_NewWB = "New_WB" Then
                    If GlobalVariable1.ExcelSheetLoc_WBLocation = Nothing Then
                        MessageBox.Show("Please Enter/Select Workbook save location.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                        Exit Sub
                    End If
                    If GlobalVariable1.ExcelSheetLoc_WBName = Nothing Then
                        MessageBox.Show("Please Enter Workbook Name.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                        Exit Sub
                    End If

                End If
            End If

            ' If no date field is selected, SelectedItem is Nothing and ToString throws. The empty
            ' Catch swallows that, and the run continues to the field checks below.
            Try
                If cboMISDate.SelectedItem.ToString() = "None" Then
                    MessageBox.Show("Please select fields to Perform Day of Week Analysis.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    ' The dialog is shown again so that a date field can be picked without
                    ' reopening it.
                    Me.Show()
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    Exit Sub
                End If
            Catch ex As Exception

            End Try

            ' Shared globals are reset before anything new is written. The active workbook's name
            ' is kept so that the export step can return to this workbook after saving a copy of
            ' the result sheets.
            GlobalVariable1.EmptyGlobalVariables()
            Dim Wbook_name As String = Nothing
            Wbook_name = Globals.ThisAddIn.Application.ActiveWorkbook.Name ' taking Workbook name


            ' ActiveSheet and AryBenfordFld are members declared outside this method. The current
            ' sheet name is appended to the list, not put in place of what it holds.
            ActiveSheet = Globals.ThisAddIn.Application.ActiveSheet.Name ' taking active sheet name
            AryBenfordFld.Add(ActiveSheet)

            ' The condition is built before the loop from the condition box and the range, so the
            ' sum and count queries below run on the same rows as the analysis. Percentages are
            ' therefore taken against the filtered totals.
            GlobalVariable1.gReActualcond = Nothing
            If Trim(txtCondition.Text) <> Nothing Then
                GlobalVariable1.gReActualcond = " WHERE " & Trim(txtCondition.Text)
            End If
            ' With condition "Amount > 0" and range 1 to 50, this gives " WHERE Amount > 0 AND
            ' sc_no BETWEEN 1 AND 50". With the range alone, it gives " WHERE  sc_no BETWEEN 1 AND
            ' 50".
            If OptRange.Checked = True Then
                GlobalVariable1.gReActualcond = If(GlobalVariable1.gReActualcond = Nothing, " WHERE ", GlobalVariable1.gReActualcond & " AND ") & " sc_no BETWEEN " & txtFrom.Text & " AND " & txtTo.Text
            End If
            ' These are cleared here because the loop below only appends to gReSecFld and
            ' gRePeriodType, and the bound lists must not hold entries from an earlier run.
            GlobalVariable1.gReFirstFld = ""
            GlobalVariable1.gReSecFld = ""
            GlobalVariable1.gRePeriodType = ""
            GlobalVariable1.gReIncrVal = ""
            GlobalVariable1.gReCondtoDisp = ""
            GlobalVariable1.gLowerBound.Clear()
            GlobalVariable1.gUpperBound.Clear()


            Try
                ' With no field ticked, setting DialogResult to None keeps a modally shown dialog
                ' open so that the choice can be corrected.
                If lstSelFlds.CheckedItems.Count = 0 Then
                    MessageBox.Show("Please select a field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    DialogResult = Windows.Forms.DialogResult.None
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    Exit Sub
                Else
                    ' The date field is wrapped in brackets so that a name with spaces stays one
                    ' identifier in the SQL built from it.
                    GlobalVariable1.gReFirstFld = "[" & cboMISDate.SelectedItem & "]"
                    For Each row As DataGridViewRow In DataGridView1.Rows
                        ' The grid's blank new-entry row has no field name and is skipped.
                        If row.IsNewRow Then
                            Continue For
                        End If
                        ' Each field is appended as "[name]," and the last comma is cut after the
                        ' loop. For fields Amount and Qty, the result is "[Amount],[Qty]".
                        GlobalVariable1.gReSecFld = GlobalVariable1.gReSecFld + _
                                       "[" & row.Cells(0).Value & "],"
                        ' FieldName is used only inside the alias names. TrimStart and TrimEnd
                        ' remove every repeat of their character, so "[Amount]" becomes "Amount".
                        ' A quote after a bracket, as in "['Qty]", also ends as "Qty" because the
                        ' bracket is stripped first.
                        Dim FieldName As String = row.Cells(0).Value
                        FieldName = FieldName.TrimStart(CChar("["))
                        FieldName = FieldName.TrimEnd(CChar("]"))
                        FieldName = FieldName.TrimStart(CChar("'"))

                        Dim FieldPerSum As String = Nothing
                        Dim FieldPewCount As String = Nothing
                        ' The two totals are read only when Svr_sCAAT_Active is False. Otherwise
                        ' both stay Nothing when the percentage expressions below use them.
                        If Server_Connection.Svr_sCAAT_Active = False Then
                            ' A failure while reading totals (or a null sum) sets the total not
                            ' read to Null.
                            Dim eConn1 As OleDb.OleDbConnection = Nothing
                            Try

                                ''To get sum and count for given field
                                Dim str As Object = "select sum([" + row.Cells(0).Value + "]),count(*) from [" +
                                                    GlobalVariable1.tabname & "] " &
                                                      GlobalVariable1.gReActualcond & ""
                                ' The totals query uses the same table and WHERE text as the
                                ' analysis, so one row comes back with the field's sum and the
                                ' filtered row count. The demo flag switches the source between a
                                ' fixed database file and the workbook at GlobalVariable1.s. That
                                ' workbook is read through the ACE OLE DB provider with HDR=YES,
                                ' so its first row supplies the column names.
                                If GlobalVariable1.gREeCAATDemo = True Then
                                    eConn1 = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;" &
                                                        "Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                                Else

                                    eConn1 = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & GlobalVariable1.s &
                                                ";Extended Properties=""Excel 12.0;HDR=YES;""")
                                End If

                                eConn1.Open()
                                Dim Cmd As New OleDb.OleDbCommand(str, eConn1)
                                Cmd.CommandType = CommandType.Text
                                Dim eRs As OleDb.OleDbDataReader = Cmd.ExecuteReader()
                                ' The aggregate query returns a single row. Count is read before
                                ' sum, so when the sum is NULL and converting it to String throws,
                                ' the count is already kept and only the sum falls back to "Null"
                                ' in the Catch.
                                While eRs.Read()
                                    FieldPewCount = eRs(1)
                                    FieldPerSum = eRs(0)
                                End While
                                eRs.Close()
                            Catch ex As Exception
                                ' If() keeps any value already read and puts the text Null only
                                ' where none was. That text lands in the SQL as the divisor, and
                                ' dividing by Null gives Null in the matching percentage column.
                                FieldPerSum = If(FieldPerSum, "Null")
                                FieldPewCount = If(FieldPewCount, "Null")
                            Finally
                                ' The connection is disposed on both the success and the failure
                                ' path, so a failed read still releases the source file.
                                If eConn1 IsNot Nothing Then eConn1.Dispose()
                            End Try
                        End If
                        ' Cells 1 to 5 are tick boxes for Count, Sum, Avg, Max and Min. Each
                        ' ticked box appends its select-list expressions ending in a comma, so one
                        ' field can add several columns.
                        If row.Cells(1).Value = True Then
                            ' IsNull returns True or False for every row, so this Count includes
                            ' rows where the field is empty. The percentage divides by the filtered
                            ' row count, so 40 rows in a group out of 200 gives 20.
                            GlobalVariable1.gRePeriodType = GlobalVariable1.gRePeriodType + "(Count(isnull([" & row.Cells(0).Value & "]))) As [Count_" & FieldName & "], " &
                            "((Count(isnull([" & row.Cells(0).Value & "])))/" & FieldPewCount & ")*100 As [PercentageOfCount_" & FieldName & "],"
                        End If
                        If row.Cells(2).Value = True Then
                            ' The percentage divides the group sum by the filtered sum; a group
                            ' summing 2500 out of a total of 10000 gives 25. The alias is
                            ' PercentageOf plus the name, unlike the Count alias, which has a
                            ' trailing underscore pattern.
                            GlobalVariable1.gRePeriodType = GlobalVariable1.gRePeriodType + "(Sum([" & row.Cells(0).Value & "])) As [Sum_" & FieldName & "],((Sum([" & row.Cells(0).Value & "]))/" & FieldPerSum & ")*100 As [PercentageOf" & FieldName & "],"
                        End If
                        ' Avg, Max and Min each add one column and no percentage, so they do not
                        ' depend on the totals read above.
                        If row.Cells(3).Value = True Then
                            GlobalVariable1.gRePeriodType = GlobalVariable1.gRePeriodType + "(Avg([" & row.Cells(0).Value & "])) As [Avg_" & FieldName & "],"
                        End If
                        If row.Cells(4).Value = True Then
                            GlobalVariable1.gRePeriodType = GlobalVariable1.gRePeriodType + "(Max([" & row.Cells(0).Value & "])) As [Max_" & FieldName & "],"
                        End If
                        If row.Cells(5).Value = True Then
                            GlobalVariable1.gRePeriodType = GlobalVariable1.gRePeriodType + "(Min([" & row.Cells(0).Value & "])) As [Min_" & FieldName & "],"
                        End If
                    Next
                    ' Cutting the last character removes the trailing comma. If the grid holds
                    ' only its new-entry row, gReSecFld is empty, Substring gets a length of -1
                    ' and throws, and the outer Catch shows the error message.
                    GlobalVariable1.gReSecFld = GlobalVariable1.gReSecFld.Substring(0, GlobalVariable1.gReSecFld.Length - 1)
                    ' If no aggregate box is ticked on any row, gRePeriodType is empty and is left so.
                    If GlobalVariable1.gRePeriodType.Length > 0 Then GlobalVariable1.gRePeriodType = GlobalVariable1.gRePeriodType.Substring(0, GlobalVariable1.gRePeriodType.Length - 1)

                    ' The range and condition are stored for display. gReActualcond is set back to
                    ' the bare condition here and gets its WHERE form again only in the option
                    ' branches further down.
                    GlobalVariable1.gReRngFrom = txtFrom.Text
                    GlobalVariable1.gReRngTo = txtTo.Text
                    GlobalVariable1.gReCondtoDisp = Trim(txtCondition.Text)
                    GlobalVariable1.gReActualcond = Trim(txtCondition.Text)
                    ' Everything from here to the audit log runs only with the day-of-week box
                    ' ticked. Without it, the method goes to the final lines, which restore Excel
                    ' and close the form with no output.
                    If Chk_DayofWeek.Checked = True Then
                        GlobalVariable1.gReIncrVal = "WeekDay"
                        For i As Integer = 0 To lstGrpSelFlds.Items.Count - 1
                            If lstGrpSelFlds.GetItemChecked(i) = True Then
                                ' The date field being analysed may not also be a grouping field.
                                ' Under Option Compare Text, the match ignores case.
                                If cboMISDate.SelectedItem.ToString() = lstGrpSelFlds.Items(i) Then
                                    MessageBox.Show("Cannot Group By Field " & cboMISDate.SelectedItem & "", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Globals.ThisAddIn.Application.DisplayAlerts = True
                                    Globals.ThisAddIn.Application.ScreenUpdating = True
                                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault

                                    Exit Sub
                                End If
                            End If
                        Next

                        Try
                            ' When a saved template is being updated, it is flagged as modified
                            ' and its selected row is deleted. Any failure here is ignored, so the
                            ' analysis still goes ahead.
                            If GlobalVariable1.SavedTemplate_UpdateStatus = "True" Then
                                GlobalVariable1.SavedTemplate_ModifiedStatus = "True"
                                GlobalVariable1.Delete_SavedTemplate_SelectedRow()
                            End If
                        Catch ex As Exception
                        End Try


                        ' These branches rebuild the same WHERE text as the one built before the
                        ' loop, for the All and Range options. If neither option is checked, no
                        ' branch runs and gReActualcond keeps the bare condition text, without
                        ' WHERE.
                        If OptAll.Checked = True And Trim(txtCondition.Text) = Nothing Then
                            GlobalVariable1.gReCondtoDisp = Nothing
                            GlobalVariable1.gReActualcond = Nothing
                        ElseIf OptAll.Checked = True And Trim(txtCondition.Text) <> Nothing Then
                            GlobalVariable1.gReCondtoDisp = Trim(txtCondition.Text)
                            GlobalVariable1.gReActualcond = " WHERE " & Trim(txtCondition.Text)
                        ElseIf OptRange.Checked = True And Trim(txtCondition.Text) = Nothing Then
                            GlobalVariable1.gReCondtoDisp = Trim(txtCondition.Text)
                            GlobalVariable1.gReActualcond = " WHERE " & " sc_no BETWEEN " & txtFrom.Text & " AND " & txtTo.Text
                        ElseIf OptRange.Checked = True And Trim(txtCondition.Text) <> Nothing Then
                            GlobalVariable1.gReCondtoDisp = Trim(txtCondition.Text)
                            GlobalVariable1.gReActualcond = " WHERE " & Trim(txtCondition.Text) & " AND " & " sc_no BETWEEN " & txtFrom.Text & " AND " & txtTo.Text
                        End If


                        ' The test below reads gReGroupBy after AddGroupByFieldsPost has been
                        ' given the grouping list. A value of Nothing means no grouping, so both
                        ' the Group By keyword and its joining comma stay Nothing.
                        AddGroupByFieldsPost(lstGrpSelFlds)

                        If GlobalVariable1.gReGroupBy = Nothing Then
                            GlobalVariable1.gReGroupCmd = Nothing
                            GlobalVariable1.gReComma = Nothing
                        Else
                            GlobalVariable1.gReGroupCmd = "Group By"
                            GlobalVariable1.gReComma = ","
                        End If
                        Try
                            ' Trim runs first so that a trailing comma followed by spaces is
                            ' exposed to TrimEnd, which removes every trailing comma: "
                            ' [Branch],[Region], " becomes "[Branch],[Region]". A Nothing value
                            ' makes Trim throw, and the empty Catch ignores it.
                            GlobalVariable1.gReGroupBy = GlobalVariable1.gReGroupBy.Trim
                            GlobalVariable1.gReGroupBy = GlobalVariable1.gReGroupBy.TrimEnd(",")
                        Catch ex As Exception
                        End Try
                        Try
                            ' Result_Form chooses the output path further down. An existing
                            ' workbook needs no location or name, so those are blanked. A new
                            ' workbook takes the values that were checked at the top of the
                            ' method.
                            If Rb_ResultForm.Checked = True Then
                                GlobalVariable1.Result_Form = "ResultForm"
                            ElseIf Rb_ExcelSheet.Checked = True Then
                                GlobalVariable1.Result_Form = "ExcelSheet"
                                If GlobalVariable1.ExcelSheetLoc_NewWB = "Old_WB" Then
                                    GlobalVariable1.WB_Status = "Existing"
                                    GlobalVariable1.WB_Location = ""
                                    GlobalVariable1.WB_Name = ""
                                ElseIf GlobalVariable1.ExcelSheetLoc_NewWB = "New_WB" Then
                                    GlobalVariable1.WB_Status = "New"
                                    GlobalVariable1.WB_Location = GlobalVariable1.ExcelSheetLoc_WBLocation
                                    GlobalVariable1.WB_Name = GlobalVariable1.ExcelSheetLoc_WBName
                                End If
                            End If
                        Catch ex As Exception
                        End Try
                        ' The audit-log fields are cleared first and then copied from the final
                        ' analysis values. The copy must therefore come after every gRe field
                        ' above is settled.
                        GlobalVariable1.EmptyAuditLogVariables()

                        GlobalVariable1.ALgReFirstFld = GlobalVariable1.gReFirstFld
                        GlobalVariable1.ALgReSecFld = GlobalVariable1.gReSecFld
                        GlobalVariable1.ALgRePeriodType = GlobalVariable1.gRePeriodType
                        GlobalVariable1.ALgReIncrVal = GlobalVariable1.gReIncrVal
                        GlobalVariable1.ALgReRngFrom = GlobalVariable1.gReRngFrom
                        GlobalVariable1.ALgReRngTo = GlobalVariable1.gReRngTo
                        GlobalVariable1.ALgReCondtoDisp = GlobalVariable1.gReCondtoDisp
                        GlobalVariable1.ALgReActualcond = GlobalVariable1.gReActualcond
                        GlobalVariable1.ALgRechkFunc = "Day Of Week Analysis"
                        GlobalVariable1.ALgReActualFuncName = "Day Of Week Analysis"

                        ' gRESelFld_ToDis Contains the Selected Fields for diplay in each Sub_Rpt
                        Try
                            ' A fresh list is created on each run, so fields ticked in an earlier
                            ' run do not carry over.
                            GlobalVariable1.gRESelFld_ToDis = New ArrayList()
                            For i As Integer = 0 To Lst_SelInputFld.Items.Count - 1
                                If Lst_SelInputFld.GetItemChecked(i) = True Then
                                    GlobalVariable1.gRESelFld_ToDis.Add(Lst_SelInputFld.Items(i).ToString)
                                End If
                            Next
                        Catch ex As Exception
                        End Try
                        ' DoEvents lets pending window messages run before this dialog closes and
                        ' the result work starts.
                        Application.DoEvents()
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        ' This dialog is closed before the result form is created, and GFName
                        ' records which function produced the result.
                        Me.Close()
                        GlobalVariable1.GFName = "Day Of Week Analysis"
                        Dim ResultForm As New Frm_DayofWeek_Analysis_Result
                        If GlobalVariable1.Result_Form = "ResultForm" Then

                            ' The result form is shown modally. Exit Try then jumps past the
                            ' audit-log step to the final restore lines.
                            ResultForm.ShowDialog()
                            Exit Try
                        ElseIf GlobalVariable1.Result_Form = "ExcelSheet" Then
                            ' For Excel output, the result form's load code and export run without
                            ' the form being shown.
                            GlobalVariable1.STartProgressBar()

                            ResultForm.Load_Event_Code()
                            ' The workbook name is read again after the load code, because the
                            ' copy step below must return to the workbook that is active at this
                            ' point.
                            Wbook_name = Globals.ThisAddIn.Application.ActiveWorkbook.Name 'taking Workbook name

                            ' Both sheet lists are cleared just before ExportToExcel and read
                            ' after it. AryClassifyFld gives the sheets to copy, and
                            ' AryClassifyDel gives those to delete from the source workbook.
                            GlobalVariable1.AryClassifyFld.Clear()
                            GlobalVariable1.AryClassifyDel.Clear()
                            Globals.ThisAddIn.Application.DisplayAlerts = False
                            Globals.ThisAddIn.Application.ScreenUpdating = False
                            ResultForm.ExportToExcel()
                            Try
                                ' Only a new workbook is copied and saved here. For an existing
                                ' workbook, nothing further is done after the export.
                                If GlobalVariable1.WB_Status = "New" Then
                                    Dim Location As String
                                    Dim WBName As String
                                    Location = GlobalVariable1.WB_Location
                                    WBName = GlobalVariable1.WB_Name
                                    Dim numSheets As Integer = 0
                                    numSheets = GlobalVariable1.AryClassifyFld.Count
                                    ' Copying a group of sheets with no destination creates a new
                                    ' workbook, which becomes active and is then saved by SaveAs.
                                    ' Counts above 15 are copied as one array; with 0 sheets,
                                    ' nothing is copied or saved.
                                    Select Case numSheets
                                        ' Each case selects the first n names in order, activates
                                        ' the first one, and then copies them together. With 3
                                        ' sheets, the array holds names 0, 1 and 2. The case above
                                        ' 15 builds the same kind of array in a loop.
                                        Case 1
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {GlobalVariable1.AryClassifyFld(0)}).Select()
                                            Globals.ThisAddIn.Application.Sheets(GlobalVariable1.AryClassifyFld(0)).Activate()
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {GlobalVariable1.AryClassifyFld(0)}).Copy()
                                        Case 2
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {GlobalVariable1.AryClassifyFld(0), GlobalVariable1.AryClassifyFld(1)}).Select()
                                            Globals.ThisAddIn.Application.Sheets(GlobalVariable1.AryClassifyFld(0)).Activate()
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {GlobalVariable1.AryClassifyFld(0), GlobalVariable1.AryClassifyFld(1)}).Copy()
                                        Case 3
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {GlobalVariable1.AryClassifyFld(0), GlobalVariable1.AryClassifyFld(1), GlobalVariable1.AryClassifyFld(2)}).Select()
                                            Globals.ThisAddIn.Application.Sheets(GlobalVariable1.AryClassifyFld(0)).Activate()
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {GlobalVariable1.AryClassifyFld(0), GlobalVariable1.AryClassifyFld(1), GlobalVariable1.AryClassifyFld(2)}).Copy()
                                        Case 4
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {GlobalVariable1.AryClassifyFld(0), GlobalVariable1.AryClassifyFld(1), GlobalVariable1.AryClassifyFld(2), GlobalVariable1.AryClassifyFld(3)}).Select()
                                            Globals.ThisAddIn.Application.Sheets(GlobalVariable1.AryClassifyFld(0)).Activate()
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {GlobalVariable1.AryClassifyFld(0), GlobalVariable1.AryClassifyFld(1), GlobalVariable1.AryClassifyFld(2), GlobalVariable1.AryClassifyFld(3)}).Copy()
                                        Case 5
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {GlobalVariable1.AryClassifyFld(0), GlobalVariable1.AryClassifyFld(1), GlobalVariable1.AryClassifyFld(2), GlobalVariable1.AryClassifyFld(3), GlobalVariable1.AryClassifyFld(4)}).Select()
                                            Globals.ThisAddIn.Application.Sheets(GlobalVariable1.AryClassifyFld(0)).Activate()
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {GlobalVariable1.AryClassifyFld(0), GlobalVariable1.AryClassifyFld(1), GlobalVariable1.AryClassifyFld(2), GlobalVariable1.AryClassifyFld(3), GlobalVariable1.AryClassifyFld(4)}).Copy()
                                        Case 6
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {GlobalVariable1.AryClassifyFld(0), GlobalVariable1.AryClassifyFld(1), GlobalVariable1.AryClassifyFld(2), GlobalVariable1.AryClassifyFld(3), GlobalVariable1.AryClassifyFld(4), GlobalVariable1.AryClassifyFld(5)}).Select()
                                            Globals.ThisAddIn.Application.Sheets(GlobalVariable1.AryClassifyFld(0)).Activate()
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {GlobalVariable1.AryClassifyFld(0), GlobalVariable1.AryClassifyFld(1), GlobalVariable1.AryClassifyFld(2), GlobalVariable1.AryClassifyFld(3), GlobalVariable1.AryClassifyFld(4), GlobalVariable1.AryClassifyFld(5)}).Copy()
                                        Case 7
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {GlobalVariable1.AryClassifyFld(0), GlobalVariable1.AryClassifyFld(1), GlobalVariable1.AryClassifyFld(2), GlobalVariable1.AryClassifyFld(3), GlobalVariable1.AryClassifyFld(4), GlobalVariable1.AryClassifyFld(5), GlobalVariable1.AryClassifyFld(6)}).Select()
                                            Globals.ThisAddIn.Application.Sheets(GlobalVariable1.AryClassifyFld(0)).Activate()
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {GlobalVariable1.AryClassifyFld(0), GlobalVariable1.AryClassifyFld(1), GlobalVariable1.AryClassifyFld(2), GlobalVariable1.AryClassifyFld(3), GlobalVariable1.AryClassifyFld(4), GlobalVariable1.AryClassifyFld(5), GlobalVariable1.AryClassifyFld(6)}).Copy()
                                        Case 8
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {GlobalVariable1.AryClassifyFld(0), GlobalVariable1.AryClassifyFld(1), GlobalVariable1.AryClassifyFld(2), GlobalVariable1.AryClassifyFld(3), GlobalVariable1.AryClassifyFld(4), GlobalVariable1.AryClassifyFld(5), GlobalVariable1.AryClassifyFld(6), GlobalVariable1.AryClassifyFld(7)}).Select()
                                            Globals.ThisAddIn.Application.Sheets(GlobalVariable1.AryClassifyFld(0)).Activate()
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {GlobalVariable1.AryClassifyFld(0), GlobalVariable1.AryClassifyFld(1), GlobalVariable1.AryClassifyFld(2), GlobalVariable1.AryClassifyFld(3), GlobalVariable1.AryClassifyFld(4), GlobalVariable1.AryClassifyFld(5), GlobalVariable1.AryClassifyFld(6), GlobalVariable1.AryClassifyFld(7)}).Copy()
                                        Case 9
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {GlobalVariable1.AryClassifyFld(0), GlobalVariable1.AryClassifyFld(1), GlobalVariable1.AryClassifyFld(2), GlobalVariable1.AryClassifyFld(3), GlobalVariable1.AryClassifyFld(4), GlobalVariable1.AryClassifyFld(5), GlobalVariable1.AryClassifyFld(6), GlobalVariable1.AryClassifyFld(7), GlobalVariable1.AryClassifyFld(8)}).Select()
                                            Globals.ThisAddIn.Application.Sheets(GlobalVariable1.AryClassifyFld(0)).Activate()
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {GlobalVariable1.AryClassifyFld(0), GlobalVariable1.AryClassifyFld(1), GlobalVariable1.AryClassifyFld(2), GlobalVariable1.AryClassifyFld(3), GlobalVariable1.AryClassifyFld(4), GlobalVariable1.AryClassifyFld(5), GlobalVariable1.AryClassifyFld(6), GlobalVariable1.AryClassifyFld(7), GlobalVariable1.AryClassifyFld(8)}).Copy()
                                        Case 10
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {GlobalVariable1.AryClassifyFld(0), GlobalVariable1.AryClassifyFld(1), GlobalVariable1.AryClassifyFld(2), GlobalVariable1.AryClassifyFld(3), GlobalVariable1.AryClassifyFld(4), GlobalVariable1.AryClassifyFld(5), GlobalVariable1.AryClassifyFld(6), GlobalVariable1.AryClassifyFld(7), GlobalVariable1.AryClassifyFld(8), GlobalVariable1.AryClassifyFld(9)}).Select()
                                            Globals.ThisAddIn.Application.Sheets(GlobalVariable1.AryClassifyFld(0)).Activate()
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {GlobalVariable1.AryClassifyFld(0), GlobalVariable1.AryClassifyFld(1), GlobalVariable1.AryClassifyFld(2), GlobalVariable1.AryClassifyFld(3), GlobalVariable1.AryClassifyFld(4), GlobalVariable1.AryClassifyFld(5), GlobalVariable1.AryClassifyFld(6), GlobalVariable1.AryClassifyFld(7), GlobalVariable1.AryClassifyFld(8), GlobalVariable1.AryClassifyFld(9)}).Copy()
                                        Case 11
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {GlobalVariable1.AryClassifyFld(0), GlobalVariable1.AryClassifyFld(1), GlobalVariable1.AryClassifyFld(2), GlobalVariable1.AryClassifyFld(3), GlobalVariable1.AryClassifyFld(4), GlobalVariable1.AryClassifyFld(5), GlobalVariable1.AryClassifyFld(6), GlobalVariable1.AryClassifyFld(7), GlobalVariable1.AryClassifyFld(8), GlobalVariable1.AryClassifyFld(9), GlobalVariable1.AryClassifyFld(10)}).Select()
                                            Globals.ThisAddIn.Application.Sheets(GlobalVariable1.AryClassifyFld(0)).Activate()
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {GlobalVariable1.AryClassifyFld(0), GlobalVariable1.AryClassifyFld(1), GlobalVariable1.AryClassifyFld(2), GlobalVariable1.AryClassifyFld(3), GlobalVariable1.AryClassifyFld(4), GlobalVariable1.AryClassifyFld(5), GlobalVariable1.AryClassifyFld(6), GlobalVariable1.AryClassifyFld(7), GlobalVariable1.AryClassifyFld(8), GlobalVariable1.AryClassifyFld(9), GlobalVariable1.AryClassifyFld(10)}).Copy()
                                        Case 12
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {GlobalVariable1.AryClassifyFld(0), GlobalVariable1.AryClassifyFld(1), GlobalVariable1.AryClassifyFld(2), GlobalVariable1.AryClassifyFld(3), GlobalVariable1.AryClassifyFld(4), GlobalVariable1.AryClassifyFld(5), GlobalVariable1.AryClassifyFld(6), GlobalVariable1.AryClassifyFld(7), GlobalVariable1.AryClassifyFld(8), GlobalVariable1.AryClassifyFld(9), GlobalVariable1.AryClassifyFld(10), GlobalVariable1.AryClassifyFld(11)}).Select()
                                            Globals.ThisAddIn.Application.Sheets(GlobalVariable1.AryClassifyFld(0)).Activate()
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {GlobalVariable1.AryClassifyFld(0), GlobalVariable1.AryClassifyFld(1), GlobalVariable1.AryClassifyFld(2), GlobalVariable1.AryClassifyFld(3), GlobalVariable1.AryClassifyFld(4), GlobalVariable1.AryClassifyFld(5), GlobalVariable1.AryClassifyFld(6), GlobalVariable1.AryClassifyFld(7), GlobalVariable1.AryClassifyFld(8), GlobalVariable1.AryClassifyFld(9), GlobalVariable1.AryClassifyFld(10), GlobalVariable1.AryClassifyFld(11)}).Copy()
                                        Case 13
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {GlobalVariable1.AryClassifyFld(0), GlobalVariable1.AryClassifyFld(1), GlobalVariable1.AryClassifyFld(2), GlobalVariable1.AryClassifyFld(3), GlobalVariable1.AryClassifyFld(4), GlobalVariable1.AryClassifyFld(5), GlobalVariable1.AryClassifyFld(6), GlobalVariable1.AryClassifyFld(7), GlobalVariable1.AryClassifyFld(8), GlobalVariable1.AryClassifyFld(9), GlobalVariable1.AryClassifyFld(10), GlobalVariable1.AryClassifyFld(11), GlobalVariable1.AryClassifyFld(12)}).Select()
                                            Globals.ThisAddIn.Application.Sheets(GlobalVariable1.AryClassifyFld(0)).Activate()
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {GlobalVariable1.AryClassifyFld(0), GlobalVariable1.AryClassifyFld(1), GlobalVariable1.AryClassifyFld(2), GlobalVariable1.AryClassifyFld(3), GlobalVariable1.AryClassifyFld(4), GlobalVariable1.AryClassifyFld(5), GlobalVariable1.AryClassifyFld(6), GlobalVariable1.AryClassifyFld(7), GlobalVariable1.AryClassifyFld(8), GlobalVariable1.AryClassifyFld(9), GlobalVariable1.AryClassifyFld(10), GlobalVariable1.AryClassifyFld(11), GlobalVariable1.AryClassifyFld(12)}).Copy()
                                        Case 14
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {GlobalVariable1.AryClassifyFld(0), GlobalVariable1.AryClassifyFld(1), GlobalVariable1.AryClassifyFld(2), GlobalVariable1.AryClassifyFld(3), GlobalVariable1.AryClassifyFld(4), GlobalVariable1.AryClassifyFld(5), GlobalVariable1.AryClassifyFld(6), GlobalVariable1.AryClassifyFld(7), GlobalVariable1.AryClassifyFld(8), GlobalVariable1.AryClassifyFld(9), GlobalVariable1.AryClassifyFld(10), GlobalVariable1.AryClassifyFld(11), GlobalVariable1.AryClassifyFld(12), GlobalVariable1.AryClassifyFld(13)}).Select()
                                            Globals.ThisAddIn.Application.Sheets(GlobalVariable1.AryClassifyFld(0)).Activate()
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {GlobalVariable1.AryClassifyFld(0), GlobalVariable1.AryClassifyFld(1), GlobalVariable1.AryClassifyFld(2), GlobalVariable1.AryClassifyFld(3), GlobalVariable1.AryClassifyFld(4), GlobalVariable1.AryClassifyFld(5), GlobalVariable1.AryClassifyFld(6), GlobalVariable1.AryClassifyFld(7), GlobalVariable1.AryClassifyFld(8), GlobalVariable1.AryClassifyFld(9), GlobalVariable1.AryClassifyFld(10), GlobalVariable1.AryClassifyFld(11), GlobalVariable1.AryClassifyFld(12), GlobalVariable1.AryClassifyFld(13)}).Copy()
                                        Case 15
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {GlobalVariable1.AryClassifyFld(0), GlobalVariable1.AryClassifyFld(1), GlobalVariable1.AryClassifyFld(2), GlobalVariable1.AryClassifyFld(3), GlobalVariable1.AryClassifyFld(4), GlobalVariable1.AryClassifyFld(5), GlobalVariable1.AryClassifyFld(6), GlobalVariable1.AryClassifyFld(7), GlobalVariable1.AryClassifyFld(8), GlobalVariable1.AryClassifyFld(9), GlobalVariable1.AryClassifyFld(10), GlobalVariable1.AryClassifyFld(11), GlobalVariable1.AryClassifyFld(12), GlobalVariable1.AryClassifyFld(13), GlobalVariable1.AryClassifyFld(14)}).Select()
                                            Globals.ThisAddIn.Application.Sheets(GlobalVariable1.AryClassifyFld(0)).Activate()
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {GlobalVariable1.AryClassifyFld(0), GlobalVariable1.AryClassifyFld(1), GlobalVariable1.AryClassifyFld(2), GlobalVariable1.AryClassifyFld(3), GlobalVariable1.AryClassifyFld(4), GlobalVariable1.AryClassifyFld(5), GlobalVariable1.AryClassifyFld(6), GlobalVariable1.AryClassifyFld(7), GlobalVariable1.AryClassifyFld(8), GlobalVariable1.AryClassifyFld(9), GlobalVariable1.AryClassifyFld(10), GlobalVariable1.AryClassifyFld(11), GlobalVariable1.AryClassifyFld(12), GlobalVariable1.AryClassifyFld(13), GlobalVariable1.AryClassifyFld(14)}).Copy()
                                        Case Is > 15
                                            ' AllSheets is declared with numSheets - 1 because VB
                                            ' array bounds give the upper index. For 20 sheets, it
                                            ' holds indices 0 to 19.
                                            Dim AllSheets(numSheets - 1) As String
                                            For k As Integer = 0 To numSheets - 1
                                                AllSheets(k) = GlobalVariable1.AryClassifyFld(k)
                                            Next
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(AllSheets).Select()
                                            Globals.ThisAddIn.Application.Sheets(GlobalVariable1.AryClassifyFld(0)).Activate()
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(AllSheets).Copy()
                                        Case Else
                                            ' With no sheet names, Exit Try skips the copy, save
                                            ' and delete steps and goes straight to
                                            ' EndProgressBar.
                                            Exit Try
                                    End Select

                                    ' Location and WBName are joined with no separator, so
                                    ' Location must end with one. For example, "D:\Reports\" and
                                    ' "DayWeek" give "D:\Reports\DayWeek", which is saved in the
                                    ' .xlsx workbook format.
                                    ChDir(Location)
                                    Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(Location + WBName, Excel.XlFileFormat.xlOpenXMLWorkbook, Missing.Value, _
                                                            Missing.Value, Missing.Value, False, _
                                                            Excel.XlSaveAsAccessMode.xlNoChange, _
                                                            Missing.Value, Missing.Value, _
                                                            Missing.Value, Missing.Value, Missing.Value)
                                    ' After saving, the source workbook is made active again so
                                    ' that the sheets in AryClassifyDel are deleted from it.
                                    ' Alerts are off, so Excel asks for no confirmation. The new
                                    ' workbook is then activated by its name.
                                    Globals.ThisAddIn.Application.Workbooks(Wbook_name).Activate()
                                    For i = 0 To GlobalVariable1.AryClassifyDel.Count - 1
                                        Dim Sh_Nm As String = Nothing
                                        Sh_Nm = GlobalVariable1.AryClassifyDel(i).ToString
                                        Globals.ThisAddIn.Application.DisplayAlerts = False
                                        Globals.ThisAddIn.Application.Sheets(Sh_Nm).Delete()
                                    Next
                                    Globals.ThisAddIn.Application.Workbooks(WBName).Activate()
                                End If
                            Catch ex As Exception
                                ' On failure, the progress bar is ended here and again just below,
                                ' and the shared error text is shown. Excel settings are restored
                                ' afterwards in both cases.
                                GlobalVariable1.EndProgressBar()
                                MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End Try

                            GlobalVariable1.EndProgressBar()
                            Globals.ThisAddIn.Application.DisplayAlerts = True
                            Globals.ThisAddIn.Application.ScreenUpdating = True

                            Exit Sub
                        End If
                        '*****************insert data in Audit_Log table
                        If Server_Connection.Svr_sCAAT_Active = False Then
                            ' This is reached only when Result_Form matches neither value, because
                            ' both branches above leave by Exit Try or Exit Sub. The count logged
                            ' is the row count of the first table in GlobalVariable1.cDs.
                            AddToAuditLog(GlobalVariable1.cDs.Tables(0).Rows.Count)
                        End If

                    End If
                End If


            Catch ex As Exception
                ' Any failure not caught locally closes the dialog and ends the progress bar. It
                ' also restores the cursor and the Excel settings before showing the shared error
                ' message.
                Me.Close()
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                GlobalVariable1.EndProgressBar()
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
                MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                Exit Sub
            End Try
            ' These lines are reached after the modal result form returns, when the day-of-week
            ' box is unticked, or after the audit-log step. They restore the cursor and the Excel
            ' settings.
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Me.Close()
        End If

    End Sub

End Class

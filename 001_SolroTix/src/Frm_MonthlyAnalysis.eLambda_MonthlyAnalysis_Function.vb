' Runs the monthly analysis for the ticked fields across a set of workbooks and worksheets. It
' checks the form's inputs, then builds the shared global strings that describe the query: the
' date field, the filter condition, the grouping list, the field list and the aggregate column
' list. It then closes the form and loops over every name in eLambda_WorkbookNames and
' eLambda_WorksheetNames. For each sheet it reads a filtered sum and row count through OLE DB,
' builds the aggregate columns, and passes the work to Frm_Monthly_Analysis_Result, either as a
' dialog or as an export to Excel. Option Compare Text makes every string `=` in this file
' case-insensitive, so "new_wb" matches "New_WB".
Option Compare Text
Imports System.Data.OleDb
Imports System.IO
Imports System.Data
Imports System.Text.RegularExpressions
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports System.Windows.Forms.DataVisualization.Charting
Partial Public Class Frm_MonthlyAnalysis
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' All work happens in one pass. Validation exits come first, then the globals are filled, then
    ''' the per-workbook and per-sheet loop runs. Every exit path ends the progress bar and restores
    ''' the cursor, DisplayAlerts and ScreenUpdating. The globals must hold their final values
    ''' before Frm_Monthly_Analysis_Result is created, because that form is built after they are
    ''' assigned.
    ''' </summary>
    Private Sub eLambda_MonthlyAnalysis_Function()

        Dim cnt As Int16
        Dim WBName As String
        ' Alerts and screen updating are switched back on at the Result_Form_Show label and before each early exit.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        ' MonthlyStatistics is stored as the text "True" or "False", not as a Boolean.
        If Chk_Statistics.Checked = True Then
            MonthlyStatistics = "True"
        ElseIf Chk_Statistics.Checked = False Then
            MonthlyStatistics = "False"
        End If

        ' A save location and a workbook name are needed only when results go to a new workbook.
        ' These checks run before the progress bar starts, so their exits restore only the two
        ' Excel flags.
        If Rb_ExcelSheet.Checked = True Then

            If ExcelSheetLoc_NewWB = "New_WB" Then

                ' In VB a String compared `= Nothing` is also True for "", so an empty text counts
                ' as not entered.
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
        ' The progress bar starts before the field checks, so exits after this point end it
        ' first.
        Call StartProgressBar()
        ' Any exception raised by this check is ignored and the run carries on past it.
        Try
            If cboMISDate.SelectedItem.ToString() = "None" Then
                MessageBox.Show("Please select fields to Perform Numeric Analysis.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Show()
                Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                Call EndProgressBar()
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Exit Sub
            End If
        Catch ex As Exception

        End Try

        ' This is called before any of the analysis globals below are assigned.
        Call EmptyGlobalVariables()
        WBName = Nothing
        WBName = Globals.ThisAddIn.Application.ActiveWorkbook.Name
        ActiveSheet = CStr(Globals.ThisAddIn.Application.ActiveSheet.Name)
        ' The name of the sheet that is active when the run starts is added to AryBenfordFld.
        AryBenfordFld.Add(ActiveSheet)
        gReActualcond = Nothing
        ' Worked example: condition "Amt > 0" with the range option set to 1 and 50 gives " WHERE
        ' Amt > 0 AND  sc_no BETWEEN 1 AND 50". With only the range option set, it gives " WHERE
        ' sc_no BETWEEN 1 AND 50".
        If Trim(txtCondition.Text) <> Nothing Then
            gReActualcond = " WHERE " & Trim(txtCondition.Text)
        End If
        If OptRange.Checked = True Then
            gReActualcond = If(gReActualcond = Nothing, " WHERE ", gReActualcond & " AND ") & " sc_no BETWEEN " & txtFrom.Text & " AND " & txtTo.Text
        End If
        gReFirstFld = ""
        gReSecFld = ""
        gRePeriodType = ""
        gReIncrVal = ""
        gReCondtoDisp = ""
        gLowerBound.Clear()
        gUpperBound.Clear()
        Try
            ' At least one item in lstSelFlds must be checked. Otherwise the run stops here and
            ' the form's DialogResult is set to None.
            If lstSelFlds.CheckedItems.Count = 0 Then
                MessageBox.Show("Please select a field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.DialogResult = System.Windows.Forms.DialogResult.None
                Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                Call EndProgressBar()
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Exit Sub
            End If
            ' The date field name is wrapped in square brackets so it can be used directly as a
            ' column name in the query text.
            gReFirstFld = "[" & cboMISDate.SelectedItem & "]"
            gReRngFrom = txtFrom.Text
            gReRngTo = txtTo.Text
            gReCondtoDisp = Trim(txtCondition.Text)
            ' This resets gReActualcond to the bare condition, with no WHERE. Only the Chk_Monthly
            ' branch rebuilds it; when Chk_Monthly is unchecked the method falls through to
            ' Result_Form_Show with only these values set.
            gReActualcond = Trim(txtCondition.Text)
            If Chk_Monthly.Checked = True Then
                gReIncrVal = "Month"
                ' A field cannot be both the date field and a grouping field. Because of Option
                ' Compare Text, the match ignores case.
                For count1 = 0 To lstGrpSelFlds.Items.Count - 1
                    If lstGrpSelFlds.GetItemChecked(count1) Then
                        If cboMISDate.SelectedItem.ToString() = lstGrpSelFlds.Items(count1) Then

                            MessageBox.Show("Cannot Group By Field " & cboMISDate.SelectedItem & "", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                            Call EndProgressBar()
                            Globals.ThisAddIn.Application.DisplayAlerts = True
                            Globals.ThisAddIn.Application.ScreenUpdating = True
                            Exit Sub
                        End If
                    End If

                Next
                ' The four cases rebuild gReActualcond from the All/Range option and whether a
                ' condition was typed. gReCondtoDisp keeps only the user's own text, never the
                ' sc_no range. If neither option is checked, the bare condition from above stays
                ' as it is.
                If OptAll.Checked = True And Trim(txtCondition.Text) = Nothing Then
                    gReCondtoDisp = Nothing
                    gReActualcond = Nothing
                ElseIf OptAll.Checked = True And Trim(txtCondition.Text) <> Nothing Then
                    gReCondtoDisp = Trim(txtCondition.Text)
                    gReActualcond = " WHERE " & Trim(txtCondition.Text)
                ElseIf OptRange.Checked = True And Trim(txtCondition.Text) = Nothing Then
                    gReCondtoDisp = Trim(txtCondition.Text)
                    gReActualcond = " WHERE  sc_no BETWEEN " & txtFrom.Text & " AND " & txtTo.Text
                ElseIf OptRange.Checked = True And Trim(txtCondition.Text) <> Nothing Then
                    gReCondtoDisp = Trim(txtCondition.Text)
                    gReActualcond = " WHERE " & Trim(txtCondition.Text) & " AND " & " sc_no BETWEEN " & txtFrom.Text & " AND " & txtTo.Text
                End If

                ' gReGroupBy is read straight after this call to decide whether a GROUP BY clause
                ' and its comma are used.
                AddGroupByFieldsPost(lstGrpSelFlds)

                ' gReGroupCmd and gReComma are either both empty or both set, so the query never
                ' has a dangling comma or keyword.
                If gReGroupBy = Nothing Then
                    gReGroupCmd = Nothing
                    gReComma = Nothing
                Else
                    gReGroupCmd = "Group By"
                    gReComma = ","
                End If
                ' If gReGroupBy is Nothing, Trim throws and the exception is ignored, which leaves
                ' it Nothing. Example: "[Region],[Branch], " becomes "[Region],[Branch]".
                Try
                    gReGroupBy = gReGroupBy.Trim()
                    gReGroupBy = gReGroupBy.TrimEnd(",")
                Catch ex As Exception

                End Try
                Try


                    ' Result_Form chooses the output route in the loop below: "ResultForm" shows a
                    ' dialog, and "ExcelSheet" exports and may copy the results into a new
                    ' workbook.
                    If Rb_ResultForm.Checked = True Then
                        Result_Form = "ResultForm"

                    ElseIf Rb_ExcelSheet.Checked = True Then

                        Result_Form = "ExcelSheet"
                        ' With "Old_WB", results stay in the workbook being processed. With
                        ' "New_WB", the location and name entered earlier are copied into
                        ' WB_Location and WB_Name for the SaveAs below.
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

                Call EmptyAuditLogVariables()

                ' The AL-prefixed copies take the values as they stand at this point, after the
                ' condition has been rebuilt.
                ALgReFirstFld = gReFirstFld
                ALgReIncrVal = gReIncrVal
                ALgReRngFrom = gReRngFrom
                ALgReRngTo = gReRngTo
                ALgReCondtoDisp = gReCondtoDisp
                ALgReActualcond = gReActualcond
                ALgRechkFunc = "Monthly"
                ALgReActualFuncName = "Monthly"

                Try
                    ' A new list is created on each run, so only the currently checked input
                    ' fields are carried forward, in list order.
                    gRESelFld_ToDis = New ArrayList()

                    For i As Integer = 0 To Lst_SelInputFld.Items.Count - 1
                        If Lst_SelInputFld.GetItemChecked(i) = True Then
                            gRESelFld_ToDis.add(Lst_SelInputFld.Items(i).ToString())
                        End If
                    Next
                Catch ex As Exception

                End Try
                ' DoEvents lets pending window messages run before the cursor is reset and the
                ' form is closed.
                System.Windows.Forms.Application.DoEvents()
                Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                Me.Close()
                GFName = "Monthly"

                ' Each workbook is reached through its window caption. If Activate fails, for
                ' example because no window has that name, that workbook is skipped.
                For icount = 0 To eLambda_WorkbookNames.Count - 1
                    Dim wcnt As String = eLambda_WorkbookNames(icount).ToString()

                    Try
                        Globals.ThisAddIn.Application.Windows(wcnt).Activate()

                    Catch ex As Exception
                        Continue For
                    End Try

                    ' The OLE DB connection uses this path as its data source, so it must be the
                    ' workbook just activated.
                    s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName

                    ' This holds the sheet names of the workbook just activated, so each requested
                    ' worksheet can be checked before it is queried.
                    Dim myArrayList As New ArrayList()
                    Try
                        For Each o As Object In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                            myArrayList.Add(o.Name)
                        Next
                    Catch ex As Exception

                    End Try

                    ' A requested sheet that this workbook lacks jumps to Worksheet_DoesntExist.
                    ' That label still ends the progress bar and saves the active workbook, then
                    ' the loop moves on to the next name.
                    For icnt = 0 To eLambda_WorksheetNames.Count - 1
                        Dim wscnt As String = eLambda_WorksheetNames(icnt).ToString()
                        If myArrayList.Contains(wscnt) Then ''Workbook contains Worksheet
                        Else
                            GoTo Worksheet_DoesntExist
                        End If

                        WINCER_PF.processThread.Show("Loading """ & wscnt & """ Results...Please Wait")

                        ' The ACE provider addresses a worksheet as a table whose name is the
                        ' sheet name followed by "$".
                        tabname = wscnt & "$"
                        ' Both strings are rebuilt from scratch for each sheet, so columns from
                        ' the previous sheet never carry over.
                        gReSecFld = ""
                        gRePeriodType = ""
                        ' Each grid row describes one field. Cell 0 holds the field name, and
                        ' cells 1 to 5 are the tick boxes for count, sum, average, maximum and
                        ' minimum. The empty new-row placeholder is skipped.
                        For Each row As DataGridViewRow In DataGridView1.Rows
                            If row.IsNewRow Then

                            Else
                                ' Example: rows Amount and Qty give "[Amount],[Qty],"; the
                                ' trailing comma is cut off after the loop.
                                gReSecFld = gReSecFld & "[" & row.Cells(0).Value & "],"

                                ' FldName is the name without its brackets or a leading quote, and
                                ' it is used to build the column aliases. Example: "[Amount]"
                                ' becomes "Amount", so the alias is Sum_Amount.
                                Dim FldName As String = CStr(row.Cells(0).Value)
                                FldName = FldName.TrimStart("[")
                                FldName = FldName.TrimEnd("]")
                                FldName = FldName.TrimStart("'")

                                Dim Countofsc_No As String = Nothing
                                Dim TotalRecords As String = Nothing
                                ' The sum and count are queried only when Svr_sCAAT_Active is
                                ' False. Otherwise both stay Nothing and no aggregate columns are
                                ' built.
                                If Svr_sCAAT_Active = False Then
                                    Dim oconn25 As OleDbConnection = Nothing
                                    Try
                                        ' gReActualcond holds the condition and range built above, so the
                                        ' sum and row count cover the filtered rows. Both values
                                        ' feed the percentage columns below. tabname and s are those of the
                                        ' sheet and workbook of this pass.
                                        Dim cmd25 As String = "select sum([" + row.Cells(0).Value + "]),count(*) from [" + tabname + "] " & gReActualcond & ""

                                        ' When gREeCAATDemo is True, the query runs against a
                                        ' fixed Access database file instead of the workbook in s.
                                        If gREeCAATDemo = True Then
                                            oconn25 = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                                        Else
                                            ' HDR=YES makes the provider treat each sheet's first
                                            ' row as column names, which is what lets the
                                            ' bracketed field names resolve.
                                            oconn25 = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                                        End If
                                        oconn25.Open()
                                        Dim ocmd25 As New OleDb.OleDbCommand(cmd25, oconn25)
                                        ocmd25.CommandType = CommandType.Text
                                        ' The aggregate query returns a single row. Column 0 (the
                                        ' sum) goes into Countofsc_No and column 1 (the row count)
                                        ' into TotalRecords. If more rows were returned, the last
                                        ' one would win.
                                        Using odr22 As OleDbDataReader = ocmd25.ExecuteReader
                                            While odr22.Read()
                                                TotalRecords = odr22(1)
                                                Countofsc_No = odr22(0)

                                            End While
                                        End Using
                                    Catch ex As Exception
                                        ' If the query fails, any value not read yet becomes the
                                        ' text "Null". That text is then spliced into the
                                        ' percentage expressions below as the divisor.
                                        Countofsc_No = If(Countofsc_No, "Null")
                                        TotalRecords = If(TotalRecords, "Null")
                                    Finally
                                        ' Disposing the connection also closes it, whether the
                                        ' query succeeded or failed.
                                        If oconn25 IsNot Nothing Then oconn25.Dispose()
                                    End Try
                                End If

                                If Svr_sCAAT_Active = False Then

                                    If row.Cells(1).Value = True Then
                                        ' The percentage is this group's count divided by the
                                        ' filtered row count, times 100. Example: 40 of 200 rows
                                        ' gives 40/200*100 = 20.
                                        gRePeriodType = gRePeriodType & "(Count(isnull([" & row.Cells(0).Value & "]))) As [Count_" & FldName & "], ((Count(isnull([" & row.Cells(0).Value & "])))/" & TotalRecords & ")*100 As [PercentageOfCount_" & FldName & "],"

                                    End If

                                    If row.Cells(2).Value = True Then
                                        ' The divisor here is Countofsc_No, which holds the
                                        ' filtered total sum, not a row count. Example: a group
                                        ' sum of 250 against a total of 1000 gives 25.
                                        gRePeriodType = gRePeriodType & "(Sum([" & row.Cells(0).Value & "])) As [Sum_" & FldName & "],((Sum([" & row.Cells(0).Value & "]))/" & Countofsc_No & ")*100 As [PercentageOf" & FldName & "],"
                                    End If

                                    If row.Cells(3).Value = True Then
                                        ' Average, maximum and minimum have no percentage column,
                                        ' only an alias of the form Avg_, Max_ or Min_ followed by
                                        ' FldName.
                                        gRePeriodType = gRePeriodType & "(Avg([" & row.Cells(0).Value & "])) As [Avg_" & FldName & "],"
                                    End If

                                    If row.Cells(4).Value = True Then
                                        gRePeriodType = gRePeriodType & "(Max([" & row.Cells(0).Value & "])) As [Max_" & FldName & "],"
                                    End If

                                    If row.Cells(5).Value = True Then
                                        gRePeriodType = gRePeriodType & "(Min([" & row.Cells(0).Value & "])) As [Min_" & FldName & "],"
                                    End If

                                End If
                            End If

                        Next
                        ' This drops the trailing comma. If no field rows exist, the string is
                        ' empty and Substring throws; the outer Catch then shows WINCER_Err_Msg
                        ' and ends the run.
                        gReSecFld = gReSecFld.Substring(0, gReSecFld.Length - 1)
                        ' Stays empty when Svr_sCAAT_Active is True or no statistic box is ticked. In that
                        ' case there is no trailing comma to drop and it is left empty.
                        If gRePeriodType.Length > 0 Then gRePeriodType = gRePeriodType.Substring(0, gRePeriodType.Length - 1)
                        ' The audit copies are refreshed per sheet, so they always describe the
                        ' sheet being processed at that moment.
                        ALgReSecFld = gReSecFld
                        ALgRePeriodType = gRePeriodType

                        ' A new result form is created for each sheet. Every global it could
                        ' depend on has already been set for this sheet.
                        Dim frmResult As New Frm_Monthly_Analysis_Result()

                        ' In ResultForm mode the dialog is shown for the first matching sheet
                        ' only. The GoTo then leaves both loops, so later sheets, later workbooks
                        ' and the in-loop Save calls are not reached.
                        If Result_Form = "ResultForm" Then
                            frmResult.ShowDialog()
                            frmResult.Dispose()
                            GoTo Result_Form_Show
                        ElseIf Result_Form = "ExcelSheet" Then
                            ' The progress bar is started again because the Worksheet_DoesntExist
                            ' label ends it after every sheet.
                            Call StartProgressBar()
                            ' Load_Event_Code is called directly, without showing the form, before
                            ' ExportToExcel. This runs the result form's setup as part of the
                            ' export.
                            frmResult.Load_Event_Code()

                            ' The source workbook's name is captured before the Copy below makes a
                            ' new workbook active, so the code can return to the source
                            ' afterwards.
                            WBName = Globals.ThisAddIn.Application.ActiveWorkbook.Name
                            ' Both lists are emptied here and read after ExportToExcel returns.
                            ' AryClassifyFld names the sheets to copy and AryClassifyDel the
                            ' sheets to delete from the source.
                            AryClassifyFld.Clear()
                            AryClassifyDel.Clear()
                            ' Both flags are switched off again before the export, since other
                            ' code may have turned them back on during this pass.
                            Globals.ThisAddIn.Application.DisplayAlerts = False
                            Globals.ThisAddIn.Application.ScreenUpdating = False

                            frmResult.ExportToExcel()

                            Try
                                ' Copying and saving to a separate file happen only for "New"
                                ' status. With "Existing", the exported sheets stay where they
                                ' are.
                                If WB_Status = "New" Then
                                    Dim Path As String
                                    Dim Name As String
                                    Path = WB_Location
                                    ' Example: sheet "Data" in the second workbook (icount 1) with
                                    ' WB_Name "Report" gives "Data_2_Report". Path and Name are
                                    ' joined with no separator, so WB_Location must already end
                                    ' with one.
                                    Name = wscnt & "_" & (icount + 1) & "_" & WB_Name

                                    ' Only 1 to 15 result sheets are handled. With any other count
                                    ' nothing is copied or saved.
                                    Select Case AryClassifyFld.Count

                                        Case 1
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Select()
                                            Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                            ' Copy with no Before or After puts the selected
                                            ' sheets into a new workbook, which becomes the active
                                            ' workbook. The SaveAs and the later Activate depend
                                            ' on that.
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Copy()
                                        ' Cases 2 to 15 repeat the steps of Case 1, each with the
                                        ' first N names of AryClassifyFld. First they select that
                                        ' group of sheets, then activate the first one, then copy
                                        ' the whole group into one new workbook.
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

                                        ' For any other count, Exit Try skips the SaveAs and the
                                        ' sheet deletions, and execution resumes at
                                        ' frmResult.Dispose.
                                        Case Else
                                            Exit Try
                                    End Select
                                    Dim NewWorkBook As Excel._Workbook = CType(Globals.ThisAddIn.Application.ActiveWorkbook, Excel._Workbook)

                                    ' ChDir sets the process's current directory to the save
                                    ' location before saving.
                                    ChDir(Path)
                                    ' The copy is saved as an .xlsx workbook. The sixth argument,
                                    ' False, is SaveAs's CreateBackup.
                                    Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(Path & Name, Microsoft.Office.Interop.Excel.XlFileFormat.xlOpenXMLWorkbook, , , , False)

                                    ' Control returns to the source workbook so that the deletions
                                    ' below act on its sheets, not on the new copy.
                                    Globals.ThisAddIn.Application.Workbooks(WBName).Activate()

                                    ' Each sheet named in AryClassifyDel is deleted from the
                                    ' source workbook. DisplayAlerts is False, so Excel deletes
                                    ' each one without a confirmation prompt.
                                    For i = 0 To AryClassifyDel.Count - 1
                                        Dim ts As String = Nothing
                                        ts = AryClassifyDel(i).ToString()
                                        Globals.ThisAddIn.Application.DisplayAlerts = False
                                        Globals.ThisAddIn.Application.Sheets(ts).Delete()

                                    Next

                                End If
                            Catch ex As Exception
                                ' A failure in the copy, save or delete steps shows
                                ' WINCER_Err_Msg, then the loop carries on with the next sheet.
                                MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End Try
                            frmResult.Dispose()
                        End If
' This label is reached both when a sheet is missing and after each exported sheet, so the
' progress bar is ended and the active workbook is saved in either case.
Worksheet_DoesntExist:
                        Call EndProgressBar()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Save()

                    Next
                    ' After all sheets of a workbook are handled, whichever workbook is active at
                    ' that point is saved once more.
                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                Next
            End If

        Catch ex As Exception
            ' Any exception not handled further in closes the form, shows WINCER_Err_Msg, restores
            ' the cursor and both Excel flags, and skips Result_Form_Show.
            Me.Close()
            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
            Call EndProgressBar()
            MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Exit Sub
        End Try
' This is the normal exit. It is reached after a ResultForm dialog, after the Excel loops finish,
' or when Chk_Monthly is unchecked.
Result_Form_Show:
        Call EndProgressBar()
        Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Me.Close()
    End Sub

End Class

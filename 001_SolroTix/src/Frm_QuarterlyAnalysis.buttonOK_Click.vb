' Runs the quarterly analysis when the dialog's OK button is pressed. It checks the inputs, then
' turns each grid row's ticked statistics into SQL select fragments, using totals read from the
' data source for the percentage columns. It also builds WHERE and GROUP BY text, all kept in
' shared globals (gRe*, then copied to ALgRe* for the audit log), and only then opens
' Frm_Quarterly_Analysis_Result as a dialog or exports its output to Excel. The order matters: the
' globals must be filled before the result form is created, and ExportToExcel must run before
' AryClassifyFld is read, because that list is cleared just before the export.
Option Compare Text
Option Strict Off
Imports Microsoft.Office.Interop.Excel
Imports System.Data.OleDb

Partial Public Class Frm_QuarterlyAnalysis
    Inherits System.Windows.Forms.Form

    Private Sub buttonOK_Click(sender As System.Object, e As System.EventArgs) Handles buttonOK.Click

        ' Option Compare Text makes this and the file's other string comparisons ignore case, so
        ' "true" matches as well.
        If eLambda_Status = "True" Then
            ' The whole analysis is handed to another routine and nothing below runs, not even the
            ' changes to alerts and screen updating.
            Call eLambda_QuarterlyAnalysis_Function()
            Exit Sub
        End If

        ' Alerts and redrawing are switched off while sheets are built. Every Exit Sub after this
        ' point turns both back on first.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False

        ' QuarterStatistics holds the text "True" or "False", not a Boolean. Checked has no third
        ' value, so one of the two is always set.
        If Chk_Statistics.Checked = True Then
            QuarterStatistics = "True"
        ElseIf Chk_Statistics.Checked = False Then
            QuarterStatistics = "False"
        End If

        ' The save location and name are checked only for output to a new workbook. The location
        ' is checked first, so when both are missing only its message appears.
        If Rb_ExcelSheet.Checked = True Then
            If ExcelSheetLoc_NewWB = "New_WB" Then
                If ExcelSheetLoc_WBLocation = Nothing Then
                    MessageBox.Show("Please Enter/Select Workbook save location.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    Exit Sub
                ElseIf ExcelSheetLoc_WBName = Nothing Then
                    MessageBox.Show("Please Enter Workbook Name.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    Exit Sub
                End If
            End If
        End If

        STartProgressBar()
        Try
            ' With no item selected, SelectedItem is Nothing, ToString throws, and the empty Catch
            ' lets the handler continue past this check.
            If cboMISDate.SelectedItem.ToString = "None" Then
                MessageBox.Show("Please select fields to Perform Numeric Analysis.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' Show keeps the dialog on screen so the user can pick a date field and press OK
                ' again.
                Show()
                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                EndProgressBar()
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Exit Sub
            End If
        Catch ex As Exception

        End Try

        ' This is called before any shared value is set here, so whatever it resets cannot wipe
        ' the values built below.
        EmptyGlobalVariables()
        Dim strWorkbook As String = Nothing

        ' The source workbook's name is kept so the code can return to it by name after copied
        ' sheets make a new workbook active.
        strWorkbook = Globals.ThisAddIn.Application.ActiveWorkbook.Name
        ActiveSheet = Globals.ThisAddIn.Application.ActiveSheet.Name
        AryBenfordFld.Add(ActiveSheet)
        gReActualcond = Nothing
        ' When a string is compared with Nothing using =, Nothing counts as "", so this is true
        ' only when the trimmed condition has text.
        If Trim(txtCondition.Text) <> Nothing Then
            gReActualcond = " WHERE " & Trim(txtCondition.Text)
        End If
        ' The range is ANDed onto any condition. With condition "Amount > 0" and range 1 to 50,
        ' the result is " WHERE Amount > 0 AND  sc_no BETWEEN 1 AND 50", or " WHERE  sc_no BETWEEN
        ' 1 AND 50" with no condition. This value feeds the totals query below.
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
            ' Setting DialogResult to None keeps a modally shown dialog open so the user can
            ' correct the selection.
            If lstSelFlds.CheckedItems.Count = 0 Then
                MessageBox.Show("Please select a field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.DialogResult = Windows.Forms.DialogResult.None
                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                EndProgressBar()
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Exit Sub
            End If
            ' The date field is wrapped in brackets, for example "[InvDate]". An unselected item
            ' gives "[]".
            gReFirstFld = "[" & cboMISDate.SelectedItem & "]"

            ' Each grid row names one field in column 0. Columns 1 to 5 are tick boxes for count,
            ' sum, average, max and min, as the aliases below show.
            For Each row As DataGridViewRow In Me.DataGridView1.Rows
                If row.IsNewRow = False Then

                    ' Every row is added here, whatever statistics are ticked. Rows A and B give
                    ' "[A],[B],", and the trailing comma is removed after the loop.
                    gReSecFld = gReSecFld + "[" & row.Cells(0).Value & "],"

                    ' TrimStart and TrimEnd remove every leading "[" and trailing "]", then any
                    ' leading apostrophe, so a cell value of "[Amt]" gives alias names such as
                    ' Sum_Amt.
                    Dim str As String = row.Cells(0).Value
                    str = str.TrimStart("["c)
                    str = str.TrimEnd("]"c)
                    str = str.TrimStart("'"c)

                    Dim gRe_FillSum As String = Nothing
                    Dim gre_fillcount As String = Nothing

                    ' The totals query gives each field's overall sum and row count, which are the
                    ' denominators of the percentage columns. gReActualcond holds the condition
                    ' and range built above, so the totals cover the filtered rows.
                    ' On a failure (or a null sum) the value not read is set to Null.
                    If Svr_sCAAT_Active = False Then
                        ' The connection is declared outside the Try so that Finally can dispose
                        ' it even when Open or the query fails.
                        Dim csb As OleDbConnection = Nothing
                        Try
                            ' For field Amt in table T this gives "select sum([Amt]),count(*) from
                            ' [T] " followed by the condition. Option Strict Off lets + join the
                            ' cell value as text.
                            Dim gRe_DBFumAmt As Object = "select sum([" + row.Cells(0).Value + "]),count(*) from [" + tabname + "] " & gReActualcond & ""
                            ' One branch uses a fixed database file. The other reads a workbook
                            ' through the ACE provider with HDR=YES, so the sheet's first row
                            ' supplies the column names the query uses.
                            If gREeCAATDemo = True Then
                                csb = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;" & _
                                                     "Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;" & _
                                                     "Jet OLEDB:Database Password=;")
                            Else
                                csb = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & GlobalVariable1.s & ";Extended Properties=" & Chr(34) & "Excel 12.0;HDR=YES;" & Chr(34) & "") ' connection to excel sheet
                            End If
                            csb.Open()      ' open the connection
                            Dim comb4 As New OleDbCommand(gRe_DBFumAmt, csb)
                            comb4.CommandType = CommandType.Text
                            Dim Drb1 As OleDbDataReader 'reader is what you set an allocate when doing a reading
                            Drb1 = comb4.ExecuteReader()
                            Do While Drb1.Read()
                                ' The count is read before the sum. When the sum is null and
                                ' converting it to String throws, the count already read is kept.
                                gre_fillcount = Drb1.Item(1)
                                gRe_FillSum = Drb1.Item(0)
                            Loop
                            Drb1.Close()
                        Catch ex As Exception
                            ' The text "Null" is placed into the SQL below as the divisor of the
                            ' percentage expression.
                            gRe_FillSum = If(gRe_FillSum, "Null")
                            gre_fillcount = If(gre_fillcount, "Null")
                        Finally
                            If csb IsNot Nothing Then csb.Dispose()
                        End Try
                    End If

                    ' Statistics are built only on this path. Otherwise gRePeriodType stays empty.
                    If Svr_sCAAT_Active = False Then
                        If row.Cells(1).Value = True Then
                            ' IsNull returns True or False for every row, so Count(isnull(...))
                            ' counts all rows in the group. Dividing by the overall count gives a
                            ' share: 25 rows out of 200 gives (25/200)*100 = 12.5.
                            gRePeriodType = gRePeriodType + "(Count(isnull([" & row.Cells(0).Value & "]))) As [Count_" & str & "], ((Count(isnull([" & row.Cells(0).Value & "])))/" & gre_fillcount & ")*100 As [PercentageOfCount_" & str & "],"
                        End If

                        If row.Cells(2).Value = True Then
                            ' The group sum is taken as a percentage of the overall sum. A quarter
                            ' summing to 3000 against a total of 12000 gives 25.
                            gRePeriodType = gRePeriodType + "(Sum([" & row.Cells(0).Value & "])) As [Sum_" & str & "],((Sum([" & row.Cells(0).Value & "]))/" & gRe_FillSum & ")*100 As [PercentageOf" & str & "],"
                        End If

                        ' Average, maximum and minimum get a column each, with no percentage
                        ' column.
                        If row.Cells(3).Value = True Then
                            gRePeriodType = gRePeriodType + "(Avg([" & row.Cells(0).Value & "])) As [Avg_" & str & "],"
                        End If
                        If row.Cells(4).Value = True Then
                            gRePeriodType = gRePeriodType + "(Max([" & row.Cells(0).Value & "])) As [Max_" & str & "],"
                        End If
                        If row.Cells(5).Value = True Then
                            gRePeriodType = gRePeriodType + "(Min([" & row.Cells(0).Value & "])) As [Min_" & str & "],"
                        End If
                    End If
                End If
            Next
            ' Both lines drop the trailing comma. If no field was appended, gReSecFld is empty,
            ' Substring throws, and the outer catch closes the dialog and shows the general error
            ' message. gRePeriodType is left empty when no statistic was appended.
            gReSecFld = gReSecFld.Substring(0, gReSecFld.Length - 1)
            If gRePeriodType.Length > 0 Then gRePeriodType = gRePeriodType.Substring(0, gRePeriodType.Length - 1)

            ' The range bounds are stored even when OptAll is chosen.
            gReRngFrom = txtFrom.Text
            gReRngTo = txtTo.Text

            ' Both globals are reset to the bare condition text here, discarding the WHERE clause
            ' used for the totals. On the quarterly path they are rebuilt below.
            gReCondtoDisp = Trim(txtCondition.Text)
            gReActualcond = Trim(txtCondition.Text)

            ' When Quarter is not ticked, nothing up to the end of this block runs. The handler
            ' restores the Excel settings and closes the dialog without a result.
            If Chk_Quarter.Checked = True Then
                gReIncrVal = "Quarter"
                For ic = 0 To lstGrpSelFlds.Items.Count - 1 Step 1
                    If lstGrpSelFlds.GetItemChecked(ic) Then
                        ' The date field cannot also be a group-by field. Under Option Compare
                        ' Text the match ignores case.
                        If cboMISDate.SelectedItem.ToString = lstGrpSelFlds.Items(ic) Then
                            MessageBox.Show("Cannot Group By Field " & cboMISDate.SelectedItem & "", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                            EndProgressBar()
                            Globals.ThisAddIn.Application.DisplayAlerts = True
                            Globals.ThisAddIn.Application.ScreenUpdating = True
                            Exit Sub
                        End If
                    End If
                Next

                Try
                    ' When a saved template is being updated, it is marked as modified and its
                    ' selected row is deleted. Any error here is ignored.
                    If SavedTemplate_UpdateStatus = "True" Then
                        SavedTemplate_ModifiedStatus = "True"
                        Call GlobalVariable1.Delete_SavedTemplate_SelectedRow()
                    End If
                Catch ex As Exception

                End Try

                ' These four cases rebuild the actual condition. gReCondtoDisp never includes the
                ' range. If neither option button is checked, both globals keep the bare condition
                ' text set above, with no WHERE.
                If OptAll.Checked = True And Trim(txtCondition.Text) = Nothing Then
                    gReCondtoDisp = Nothing
                    gReActualcond = Nothing

                ElseIf OptAll.Checked = True And Trim(txtCondition.Text) <> Nothing Then
                    gReCondtoDisp = Trim(txtCondition.Text)
                    gReActualcond = " WHERE " + Trim(txtCondition.Text)

                ElseIf OptRange.Checked = True And Trim(txtCondition.Text) = Nothing Then
                    gReCondtoDisp = Trim(txtCondition.Text)
                    ' With range 1 to 50 this gives " WHERE  sc_no BETWEEN 1 AND 50".
                    gReActualcond = " WHERE " + " sc_no" + " BETWEEN " & txtFrom.Text & " AND " & txtTo.Text & ""

                ElseIf OptRange.Checked = True And Trim(txtCondition.Text) <> Nothing Then
                    gReCondtoDisp = Trim(txtCondition.Text)

                    ' With condition "Amount > 0" and range 1 to 50 this gives " WHERE Amount > 0
                    ' AND  sc_no BETWEEN 1 AND 50".
                    gReActualcond = " WHERE " + Trim(txtCondition.Text) + (" AND " + " sc_no" + " BETWEEN " & txtFrom.Text & " AND " & txtTo.Text & "")
                End If

                ' AddGroupByFieldsPost sets gReGroupBy from the checked grouping fields. When it
                ' leaves that value empty, the group command and separator are empty as well.
                ' Otherwise they are "Group By" and ",".
                Call AddGroupByFieldsPost(lstGrpSelFlds)
                If gReGroupBy = Nothing Then
                    gReGroupCmd = Nothing
                    gReComma = Nothing
                Else
                    gReGroupCmd = "Group By"
                    gReComma = ","
                End If

                Try
                    ' When gReGroupBy is Nothing, Trim throws and the empty Catch leaves it
                    ' Nothing. Trimming spaces first stops them hiding the last comma, so
                    ' "[Region],[Branch], " becomes "[Region],[Branch]".
                    gReGroupBy = gReGroupBy.Trim()
                    gReGroupBy = gReGroupBy.TrimEnd(",")
                Catch ex As Exception

                End Try

                Try
                    ' An existing workbook gets an empty location and name. A new workbook copies
                    ' the location and name checked at the start.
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

                ' The audit copies are taken after the condition has been rebuilt, so they record
                ' the final SQL pieces.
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
                    Dim i As Integer
                    ' A new list is made on each run, holding the text of every checked input
                    ' field.
                    gRESelFld_ToDis = New ArrayList
                    For i = 0 To Lst_SelInputFld.Items.Count - 1
                        If Lst_SelInputFld.GetItemChecked(i) Then
                            gRESelFld_ToDis.Add(Lst_SelInputFld.Items(i).ToString)
                        End If

                    Next
                Catch ex As Exception
                End Try


                ' DoEvents processes pending window messages before the dialog closes and the
                ' result form is created.
                System.Windows.Forms.Application.DoEvents()
                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault

                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                ' Close does not stop this handler. The result form is created afterwards and
                ' reads the shared globals set above.
                Me.Close()
                GFName = "Quarterly"
                Dim fs8 As Frm_Quarterly_Analysis_Result = New Frm_Quarterly_Analysis_Result
                If Result_Form = "ResultForm" Then
                    ' ShowDialog blocks until the result form closes. Control then reaches the end
                    ' of the handler, which restores the Excel settings.
                    fs8.ShowDialog()

                ElseIf Result_Form = "ExcelSheet" Then
                    ' Load_Event_Code does the form's loading work without showing it, and
                    ' ExportToExcel writes the output sheets. The two lists are cleared just
                    ' before the export, so any entries read after it come from this run.
                    STartProgressBar()
                    fs8.Load_Event_Code()
                    strWorkbook = Globals.ThisAddIn.Application.ActiveWorkbook.Name
                    AryClassifyFld.Clear()
                    AryClassifyDel.Clear()
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ScreenUpdating = False
                    fs8.ExportToExcel()

                    Try
                        ' Only output to a new workbook copies sheets out and saves them. For an
                        ' existing workbook the sheets stay where the export put them.
                        If WB_Status = "New" Then
                            Dim ddir As String
                            Dim fname As String
                            ddir = WB_Location
                            fname = WB_Name
                            Dim rowno As Integer = 0
                            ' rowno is the number of sheet names in AryClassifyFld, and it picks
                            ' one of the cases below.
                            rowno = AryClassifyFld.Count
                            ' Copying an array of sheet names puts all of them into one new
                            ' workbook, and that workbook becomes active. Only counts from 1 to 15
                            ' are handled. Any other count copies or saves nothing.
                            Select Case rowno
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
                            ' The new workbook is captured before the source workbook is
                            ' activated, so it can be made active again after the deletions.
                            Dim NewWorkBook As Excel._Workbook = CType(Globals.ThisAddIn.Application.ActiveWorkbook, Excel._Workbook)

                            ChDir((ddir))
                            ' The file path is the location and name joined with nothing between
                            ' them, so the location must end with a separator: "D:\Out\" and "Q1"
                            ' give "D:\Out\Q1". The file is saved in .xlsx format, and with alerts
                            ' off an existing file is replaced without a prompt.
                            Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs((ddir & fname), XlFileFormat.xlOpenXMLWorkbook, , , , False, XlSaveAsAccessMode.xlNoChange)

                            ' Goes back to the source workbook to delete the sheets listed in
                            ' AryClassifyDel, then activates the new workbook again.
                            Globals.ThisAddIn.Application.Workbooks(strWorkbook).Activate()
                            ' Each sheet named in AryClassifyDel is deleted from the source
                            ' workbook. Turning alerts off again stops Excel asking to confirm
                            ' each deletion.
                            For i2 As Integer = 0 To AryClassifyDel.Count - 1 Step 1
                                Dim Abc As String = Nothing
                                Abc = AryClassifyDel(i2).ToString()
                                Globals.ThisAddIn.Application.DisplayAlerts = False
                                Globals.ThisAddIn.Application.Sheets(Abc).Delete()
                            Next
                            NewWorkBook.Activate()
                        End If
                    Catch ex As Exception
                        ' Any failure in copying, saving or deleting shows the general message.
                        ' The progress bar is still ended and the settings restored below.
                        MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End Try

                    Call GlobalVariable1.EndProgressBar()
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    Exit Sub
                Else
                    ' Runs only when Result_Form holds neither "ResultForm" nor "ExcelSheet". The
                    ' audit log gets the row count of cDs's first table, and a failure is ignored.
                    Try
                        If Svr_sCAAT_Active = False Then
                            AddToAuditLog(cDs.Tables(0).Rows.Count)
                        End If
                    Catch ex As Exception

                    End Try
                End If

            End If
        Catch ex As Exception
            ' Any exception while building the query pieces closes the dialog, resets the cursor,
            ' progress bar and Excel settings, and then shows the general error message.
            Me.Close()
            Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
            EndProgressBar()
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
            MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
            Exit Sub
        End Try

        ' This point is reached after the result dialog closes, after the audit-log branch, or
        ' when Quarter is not ticked. Close runs again even on the path that already called it.
        Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Me.Close()
    End Sub
End Class

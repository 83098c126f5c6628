' Handles the OK click of the monthly analysis form. It checks the choices, then turns the chosen
' date field, the grid of numeric fields with their aggregate tick boxes, an optional condition
' and an sc_no range into SQL fragments, and stores them in shared gRe* variables that the result
' form reads. Before building the Count and Sum expressions, it queries the source for each
' field's filtered total and row count, so that percentage columns can divide by them. On the
' monthly path it also records the group-by text, the output target and audit-log copies. It then
' closes itself and either shows the result form modally or exports it to sheets, which can be
' copied into a newly saved workbook. Option Compare Text makes every string comparison in the
' file case-insensitive.
Option Compare Text

Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Interop.Excel.Workbook
Imports Microsoft.Office.Interop.Excel.Worksheet
Imports Microsoft.Office.Tools.Ribbon
Imports Microsoft.Office.Core
Imports Microsoft.Office.Core.MsoTextOrientation
Imports System.Windows.Forms.DataVisualization
Imports System.Windows.Forms.DataVisualization.Charting

Imports System.Data.OleDb
Imports System.Math

Partial Public Class Frm_MonthlyAnalysis
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Excel alerts and screen updating are switched off for most of this handler. Each exit after
    ''' that point, including the validation exits and the outer Catch, turns them back on before
    ''' returning.
    ''' </summary>
    Private Sub buttonOK_Click(sender As Object, e As EventArgs) Handles buttonOK.Click

        ' When the eLambda status is the text "True", eLambda_MonthlyAnalysis_Function does the
        ' whole job and nothing below runs. This leaves Excel's alert and screen settings as they
        ' were. Because comparison is case-insensitive, "true" matches as well.
        If GlobalVariable1.eLambda_Status = "True" Then
            eLambda_MonthlyAnalysis_Function()
            Exit Sub
        End If

        ' Turning these off hides Excel's prompts and redraws while sheets are built and deleted.
        ' Every exit path from here on must restore both.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False

        ' The tick box is stored as the text "True" or "False" rather than as a Boolean, because
        ' the shared variable is a string that other code reads.
        If Chk_Statistics.Checked = True Then
            GlobalVariable1.MonthlyStatistics = "True"
        ElseIf Chk_Statistics.Checked = False Then
            GlobalVariable1.MonthlyStatistics = "False"
        End If


        ' Saving to a new workbook needs both a folder and a file name. The folder is checked
        ' first, so when both are blank only the folder message appears. Comparing a String with
        ' Nothing in VB also treats an empty string as missing.
        If Rb_ExcelSheet.Checked Then
            If GlobalVariable1.ExcelSheetLoc_NewWB = "New_WB" Then

                If GlobalVariable1.ExcelSheetLoc_WBLocation = Nothing Then
                    MessageBox.Show("Please Enter/Select Workbook save location.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    Exit Sub
                ElseIf GlobalVariable1.ExcelSheetLoc_WBName = Nothing Then
                    MessageBox.Show("Please Enter Workbook Name.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    Exit Sub
                End If
            End If
        End If


        ' The progress bar starts here, so each exit from this point on must also call
        ' EndProgressBar.
        STartProgressBar()

        ' Only the explicit "None" entry stops the run here. If nothing is selected, SelectedItem
        ' is Nothing and ToString throws; the empty Catch swallows that and execution continues.
        ' Me.Show puts the form back on screen so the user can choose a field.
        Try
            If cboMISDate.SelectedItem.ToString = "None" Then
                MessageBox.Show("Please select fields to Perform Numeric Analysis.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Show()
                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                EndProgressBar()
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Exit Sub
            End If
        Catch ex As Exception

        End Try

        ' Shared result state left over from an earlier run is cleared before this run fills it
        ' again.
        EmptyGlobalVariables() 'Added on 020517

        Dim Cur_WB_Name As String = Nothing
        ' The starting workbook's name is kept so that the export can switch back to it after
        ' copying sheets into a new workbook.
        Cur_WB_Name = Globals.ThisAddIn.Application.ActiveWorkbook.Name
        ActiveSheet = Globals.ThisAddIn.Application.ActiveSheet.Name
        AryBenfordFld.Add(ActiveSheet)
        ' The condition and range are built here, before the loop, so the totals query runs on
        ' the same rows as the analysis and the percentages below are measured against the
        ' filtered totals.
        gReActualcond = Nothing
        ' Trim(...) <> Nothing means the condition box is not blank, and its text goes into the
        ' SQL unchanged. Example: condition "Amount > 0" with range 1 to 50 gives " WHERE Amount >
        ' 0 AND  sc_no BETWEEN 1 AND 50". The range alone gives " WHERE  sc_no BETWEEN 1 AND 50".
        ' The From and To boxes are pasted as typed, so they must hold numbers.
        If Microsoft.VisualBasic.Trim(txtCondition.Text) <> Nothing Then
            gReActualcond = " WHERE " & Microsoft.VisualBasic.Trim(txtCondition.Text)
        End If
        If OptRange.Checked = True Then
            gReActualcond = If(gReActualcond = Nothing, " WHERE ", gReActualcond & " AND ") & " sc_no BETWEEN " & txtFrom.Text & " AND " & txtTo.Text
        End If
        ' These shared fragments are rebuilt from nothing on each run. gReSecFld collects the
        ' bracketed numeric field names, and gRePeriodType collects the aggregate select
        ' expressions.
        gReFirstFld = ""
        gReSecFld = ""
        gRePeriodType = ""
        gReIncrVal = ""
        gReCondtoDisp = ""
        gLowerBound.Clear()
        gUpperBound.Clear()

        Try
            ' At least one entry in the field list must be ticked. Setting DialogResult to None
            ' keeps a modal form from closing on this click, so the user can correct the choice.
            If lstSelFlds.CheckedItems.Count = 0 Then
                MessageBox.Show("Please select a field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.DialogResult = System.Windows.Forms.DialogResult.None
                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                EndProgressBar()
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Exit Sub
            Else


                ' The chosen date field, in brackets, becomes the first field of the result query.
                ' The grid rows below supply the other fields.
                gReFirstFld = "[" & cboMISDate.SelectedItem & "]"

                ' Each committed grid row describes one numeric field. Cell 0 holds its name, and
                ' cells 1 to 5 are the Count, Sum, Avg, Max and Min tick boxes. The empty
                ' placeholder row for new entries is skipped.
                For Each row_DGV As DataGridViewRow In DataGridView1.Rows
                    If row_DGV.IsNewRow = False Then
                        gReSecFld &= "[" & row_DGV.Cells(0).Value & "],"

                        ' Builds the bare name used in column aliases such as [Sum_Amount].
                        ' TrimStart and TrimEnd remove every leading "[" and every trailing "]",
                        ' then any leading apostrophe. Example: "[Amount]" becomes "Amount".
                        Dim _Field_Name As String = row_DGV.Cells(0).Value
                        _Field_Name = _Field_Name.TrimStart("[")
                        _Field_Name = _Field_Name.TrimEnd("]")
                        _Field_Name = _Field_Name.TrimStart("'")

                        Dim _Total_SumValue As String = Nothing
                        Dim _Total_Records As String = Nothing

                        ' Totals are fetched only when the server flag is off. Otherwise both
                        ' totals stay Nothing, and the aggregate block below is skipped as well.
                        If Svr_sCAAT_Active = False Then
                            ' to remove extra zero in the result
                            Dim assetConn As OleDbConnection = Nothing
                            Try
                                ' This returns a single row with the column total and the row
                                ' count of the filtered rows, which the percentage columns divide
                                ' by.
                                Dim assetcommand = "select sum([" + row_DGV.Cells(0).Value + "]),count(*) from [" + tabname & "] " & gReActualcond & ""
                                ' In demo mode the query reads the bundled Access database.
                                ' Otherwise the ACE provider opens the workbook path held in
                                ' GlobalVariable1.s as an Excel 12.0 source with a header row, so
                                ' tabname must name a table in that source.
                                If GlobalVariable1.gREeCAATDemo Then
                                    assetConn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                                Else
                                    assetConn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & GlobalVariable1.s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                                End If
                                assetConn.Open()
                                Dim assetcmd As OleDbCommand = New OleDbCommand(assetcommand, assetConn)
                                assetcmd.CommandType = CommandType.Text
                                Using assetdataReader As OleDbDataReader = assetcmd.ExecuteReader()

                                    ' Only one row comes back, so the loop keeps that row's values. If
                                    ' the read fails or the sum is null, the Catch puts Null in its place.
                                    While assetdataReader.Read()
                                        ' The count is read before the sum. So if reading the sum
                                        ' fails, the real row count has already been stored.
                                        _Total_Records = assetdataReader.Item(1)
                                        _Total_SumValue = assetdataReader.Item(0)
                                    End While
                                End Using

                            Catch ex As Exception
                                ' The two-argument If keeps any value already read and fills in
                                ' the literal Null only where nothing arrived. Example: a count of
                                ' 120 with a null sum gives "/120" in the count percentage and
                                ' "/Null" in the sum percentage. This way the text pasted into the
                                ' SQL is never empty.
                                _Total_SumValue = If(_Total_SumValue, "Null")
                                _Total_Records = If(_Total_Records, "Null")
                            Finally
                                ' A new connection is opened and disposed for every grid field,
                                ' whether its query succeeded or not.
                                If assetConn IsNot Nothing Then assetConn.Dispose()
                            End Try
                        End If


                        If Svr_sCAAT_Active = False Then
                            ' Each ticked box adds an aggregate column, and Count and Sum also add
                            ' a percentage against the totals fetched above. Example: Sum ticked
                            ' for Amount with a filtered total of 5000 gives
                            ' "((Sum([Amount]))/5000)*100", so a month summing 1250 shows 25.
                            ' isnull returns True or False, never Null, so the Count expression
                            ' counts every row in the group; 30 of 120 rows shows 25.
                            If row_DGV.Cells(1).Value = True Then
                                gRePeriodType = gRePeriodType & "(Count(isnull([" & row_DGV.Cells(0).Value & "]))) As [Count_" & _Field_Name & "], ((Count(isnull([" & row_DGV.Cells(0).Value & "])))/" & _Total_Records & ")*100 As [PercentageOfCount_" & _Field_Name & "],"
                            End If
                            If row_DGV.Cells(2).Value = True Then
                                gRePeriodType = gRePeriodType & "(Sum([" & row_DGV.Cells(0).Value & "])) As [Sum_" & _Field_Name & "],((Sum([" & row_DGV.Cells(0).Value & "]))/" & _Total_SumValue & ")*100 As [PercentageOf" & _Field_Name & "],"
                            End If
                            If row_DGV.Cells(3).Value = True Then
                                gRePeriodType = gRePeriodType & "(Avg([" & row_DGV.Cells(0).Value & "])) As [Avg_" & _Field_Name & "],"
                            End If
                            If row_DGV.Cells(4).Value = True Then
                                gRePeriodType = gRePeriodType & "(Max([" & row_DGV.Cells(0).Value & "])) As [Max_" & _Field_Name & "],"
                            End If
                            If row_DGV.Cells(5).Value = True Then
                                gRePeriodType = gRePeriodType & "(Min([" & row_DGV.Cells(0).Value & "])) As [Min_" & _Field_Name & "],"
                            End If
                        End If
                    End If
                Next

                ' Removes the trailing comma. If the grid has no committed row, gReSecFld is
                ' empty, Substring(0, -1) throws, and the outer Catch shows the error message.
                ' gRePeriodType is guarded because it stays empty in server mode or when no box is
                ' ticked.
                gReSecFld = gReSecFld.Substring(0, gReSecFld.Length - 1)     'To remove last character comma(,)
                If gRePeriodType.Length > 0 Then gRePeriodType = gRePeriodType.Substring(0, gRePeriodType.Length - 1)    'To remove last character comma(,)

                ' The range bounds are kept as typed, for the result form and for the audit log.
                gReRngFrom = txtFrom.Text
                gReRngTo = txtTo.Text

                gReCondtoDisp = Microsoft.VisualBasic.Trim(txtCondition.Text)
                ' This resets gReActualcond to the bare condition text, without WHERE and without
                ' the range. The monthly branch below rebuilds the full clause from the All or
                ' Range choice.
                gReActualcond = Microsoft.VisualBasic.Trim(txtCondition.Text)

                ' Only the monthly option goes on to produce a result. If it is unticked, the
                ' handler skips to the end and simply closes the form with the shared fields set.
                If Chk_Monthly.Checked = True Then
                    gReIncrVal = "Month"

                    '''''''' This part of code is to display the dialog box To filter out and add group by in same field::
                    For i As Integer = 0 To lstGrpSelFlds.Items.Count - 1 Step 1
                        If lstGrpSelFlds.GetItemChecked(i) = True Then
                            If cboMISDate.SelectedItem.ToString = lstGrpSelFlds.Items(i) Then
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
                        ' When a saved template is being updated, it is flagged as modified and
                        ' its selected row is deleted through GlobalVariable1. Any failure here is
                        ' ignored so that the analysis still runs.
                        If GlobalVariable1.SavedTemplate_UpdateStatus = "True" Then
                            GlobalVariable1.SavedTemplate_ModifiedStatus = "True" ' Added on 090819 to know if the Saved Template is Modified and Saved AS
                            GlobalVariable1.Delete_SavedTemplate_SelectedRow()
                        End If
                    Catch ex As Exception

                    End Try

                    ' These are the same four combinations built before the loop. gReCondtoDisp
                    ' holds only the user's text for display, while gReActualcond holds the full
                    ' WHERE clause. If neither All nor Range is ticked, both keep the bare
                    ' condition set earlier.
                    If OptAll.Checked = True And Microsoft.VisualBasic.Trim(txtCondition.Text) = Nothing Then
                        gReCondtoDisp = Nothing
                        gReActualcond = Nothing
                    ElseIf OptAll.Checked = True And Microsoft.VisualBasic.Trim(txtCondition.Text) <> Nothing Then
                        gReCondtoDisp = Microsoft.VisualBasic.Trim(txtCondition.Text)
                        gReActualcond = " WHERE " & Microsoft.VisualBasic.Trim(txtCondition.Text)
                    ElseIf OptRange.Checked = True And Microsoft.VisualBasic.Trim(txtCondition.Text) = Nothing Then
                        gReCondtoDisp = Microsoft.VisualBasic.Trim(txtCondition.Text)
                        gReActualcond = " WHERE  sc_no BETWEEN " & txtFrom.Text & " AND " & txtTo.Text
                    ElseIf OptRange.Checked = True And Microsoft.VisualBasic.Trim(txtCondition.Text) <> Nothing Then
                        gReCondtoDisp = Microsoft.VisualBasic.Trim(txtCondition.Text)
                        gReActualcond = " WHERE " & Microsoft.VisualBasic.Trim(txtCondition.Text) & " AND  sc_no BETWEEN " & txtFrom.Text & " AND " & txtTo.Text
                    End If

                    ' AddGroupByFieldsPost fills gReGroupBy from the ticked group list. When the
                    ' result is empty, the Group By keyword and the joining comma are blanked, so
                    ' the result query gets no grouping text.
                    AddGroupByFieldsPost(lstGrpSelFlds)

                    If gReGroupBy = Nothing Then
                        gReGroupCmd = Nothing
                        gReComma = Nothing
                    Else
                        gReGroupCmd = "Group By"
                        gReComma = ","
                    End If

                    Try
                        ' Trim and then TrimEnd remove trailing spaces and commas. Example:
                        ' "[Region], " becomes "[Region]". When gReGroupBy is Nothing, Trim throws
                        ' and the empty Catch leaves it as Nothing.
                        gReGroupBy = gReGroupBy.Trim
                        gReGroupBy = gReGroupBy.TrimEnd(",")
                    Catch

                    End Try

                    ''####### Added on 081121
                    Try
                        ' The output target is recorded for the steps that run after this form
                        ' closes. For an existing workbook the location and name are blanked. For
                        ' a new one they come from the settings checked at the start.
                        If Rb_ResultForm.Checked Then
                            GlobalVariable1.Result_Form = "ResultForm"
                        ElseIf Rb_ExcelSheet.Checked Then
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

                    'Added on 300817 to implement Log
                    EmptyAuditLogVariables()

                    ' The AL copies take a snapshot of this run's settings for the audit log,
                    ' tagged with the function name "Monthly".
                    ALgReFirstFld = gReFirstFld
                    ALgReSecFld = gReSecFld
                    ALgRePeriodType = gRePeriodType
                    ALgReIncrVal = gReIncrVal
                    ALgReRngFrom = gReRngFrom
                    ALgReRngTo = gReRngTo
                    ALgReCondtoDisp = gReCondtoDisp
                    ALgReActualcond = gReActualcond
                    ALgRechkFunc = "Monthly"
                    ALgReActualFuncName = "Monthly"
                    'Till here Added on 300817 for Log Purpose


                    ''''''''''Added these two lines as on 140318 for selected input fields for reports in Label Header
                    Try
                        ' The ticked input fields are collected afresh for the report header
                        ' labels. If an error occurs, the list may be only partly filled, and the
                        ' run continues.
                        gRESelFld_ToDis = New ArrayList
                        For i As Integer = 0 To Lst_SelInputFld.Items.Count - 1 Step 1
                            If Lst_SelInputFld.GetItemChecked(i) = True Then
                                gRESelFld_ToDis.Add(Lst_SelInputFld.Items(i).ToString())
                            End If
                        Next
                    Catch ex As Exception

                    End Try
                    ''''''''''Added these two lines as on 140318 for selected input fields for reports in Label Header

                    System.Windows.Forms.Application.DoEvents()
                    Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                    Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                    ' This form closes before the result is produced. Everything the result form
                    ' needs has already been placed in the shared variables above.
                    Me.Close()

                    ' GFName records which analysis is running, for the shared code that builds
                    ' the result.
                    GFName = "Monthly"
                    Dim Frm_Monthly_Analysis_Result As New Frm_Monthly_Analysis_Result
                    ' For on-screen output, the result form runs modally and is disposed once the
                    ' user closes it.
                    If GlobalVariable1.Result_Form = "ResultForm" Then
                        Frm_Monthly_Analysis_Result.ShowDialog()
                        Frm_Monthly_Analysis_Result.Dispose()
                    ElseIf GlobalVariable1.Result_Form = "ExcelSheet" Then
                        STartProgressBar()
                        ' For sheet output the result form is never shown; Load_Event_Code
                        ' prepares its data and ExportToExcel writes the sheets. Afterwards,
                        ' AryClassifyFld is read as the names of sheets to copy and AryClassifyDel
                        ' as the names of sheets to delete, which is why both lists are cleared
                        ' before the export.
                        Frm_Monthly_Analysis_Result.Load_Event_Code() '## Added on 031218 to remove handle from DV

                        ' The name is read again here, so it is the workbook that is active just
                        ' before the export.
                        Cur_WB_Name = Globals.ThisAddIn.Application.ActiveWorkbook.Name
                        AryClassifyFld.Clear()
                        AryClassifyDel.Clear()
                        Globals.ThisAddIn.Application.DisplayAlerts = False
                        Globals.ThisAddIn.Application.ScreenUpdating = False

                        Frm_Monthly_Analysis_Result.ExportToExcel()
                        Try
                            ' For a new workbook, the listed sheets are selected together and
                            ' copied. Sheets.Copy with no destination puts them into a new
                            ' workbook, which becomes the active one. Only counts from 1 to 15 are
                            ' handled. Example: two sheets take Case 2 and form a two-sheet
                            ' workbook. Any other count leaves the Try without saving or deleting
                            ' anything.
                            If GlobalVariable1.WB_Status = "New" Then
                                Dim WB_Location As String
                                Dim WB_Name As String

                                WB_Location = GlobalVariable1.WB_Location
                                WB_Name = GlobalVariable1.WB_Name

                                Dim no_of_Sheets As Integer = 0
                                no_of_Sheets = AryClassifyFld.Count
                                Select Case no_of_Sheets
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
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11), AryClassifyFld(12),
                                                                           AryClassifyFld(13)}).Select()
                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11), AryClassifyFld(12),
                                                                          AryClassifyFld(13)}).Copy()
                                    Case 15
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11), AryClassifyFld(12),
                                                                          AryClassifyFld(13), AryClassifyFld(14)}).Select()
                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11), AryClassifyFld(12),
                                                                          AryClassifyFld(13), AryClassifyFld(14)}).Copy()
                                    Case Else
                                        Exit Try
                                End Select
                                ' The new workbook is captured while it is still active, before
                                ' the code switches back to the source workbook.
                                Dim NewWorkBook As Excel._Workbook = CType(Globals.ThisAddIn.Application.ActiveWorkbook, Excel._Workbook)

                                ' The save name is the location and the name joined with no
                                ' separator, so the location must end with a path separator. The
                                ' file is saved in the Open XML workbook format.
                                ChDir(WB_Location)
                                Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(Filename:=WB_Location & WB_Name,
                                                      FileFormat:=XlFileFormat.xlOpenXMLWorkbook, CreateBackup:=False)

                                ' Back in the source workbook, the sheets named in AryClassifyDel
                                ' are deleted with alerts off, so Excel asks no confirmation. The
                                ' new workbook is then brought back to the front.
                                Globals.ThisAddIn.Application.Workbooks(Cur_WB_Name).Activate()

                                For i As Integer = 0 To AryClassifyDel.Count - 1 Step 1
                                    Dim iSheet_to_Del As String = Nothing
                                    iSheet_to_Del = AryClassifyDel(i).ToString
                                    Globals.ThisAddIn.Application.DisplayAlerts = False
                                    Globals.ThisAddIn.Application.Sheets(iSheet_to_Del).Delete()
                                Next

                                NewWorkBook.Activate()

                            End If
                        Catch ex As Exception
                            ' Any failure while copying, saving or deleting shows the shared error
                            ' message. The result form is still disposed, and the Excel settings
                            ' are restored afterwards.
                            MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End Try
                        Frm_Monthly_Analysis_Result.Dispose()

                        EndProgressBar()
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                        Exit Sub
                    Else
                        ' When the target is neither the result form nor a sheet, the row count of
                        ' the first table in cDs is written to the audit log, but only outside
                        ' server mode. Any error in this step is ignored.
                        Try
                            If Svr_sCAAT_Active = False Then
                                AddToAuditLog(cDs.Tables(0).Rows.Count)
                            End If
                        Catch ex As Exception

                        End Try
                    End If

                End If
            End If
        Catch
            ' Any unhandled error in building the query text ends here. The form closes, the
            ' progress bar stops, the shared error message is shown, and the cursor and Excel
            ' settings are restored.
            Me.Close()
            Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
            EndProgressBar()
            MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Exit Sub
        End Try

        ' This is the normal end of the handler: the cursor and Excel settings are restored and
        ' the form is closed. Close may already have been called on the monthly path.
        Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True

        Me.Close()

    End Sub

End Class

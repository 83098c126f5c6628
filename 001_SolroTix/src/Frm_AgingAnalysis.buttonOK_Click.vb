' Checks the aging-analysis settings entered on this form, copies them into shared global
' variables and then produces the result, either in a result dialog or as sheets exported to
' Excel. Unless eLambda_Status hands the work to eLambda_AgingAnalysis_Function, the click first
' rejects missing output locations, field selections, intervals and group-by clashes, and each
' rejection exits early. It then builds the WHERE clause from the condition and range options,
' mirrors the settings into the AL* variables and closes the form before creating
' Frm_AgingAnalysisResult. For a new workbook, the exported sheets are copied into a workbook of
' their own, saved, and then deleted from the source workbook. Option Compare Text makes every
' string comparison with = in this file case-insensitive, so "none" matches "None" and "true"
' matches "True".
Option Compare Text
Imports System.Windows.Forms
Imports Microsoft.Office.Interop
Imports System.Data.OleDb
Imports System.Windows.Forms.DataVisualization.Charting
Imports Microsoft.Office.Tools.Excel
Imports Microsoft.Office.Tools.Ribbon
Imports SC = System.ComponentModel
Imports Word = Microsoft.Office.Interop.Word
Imports PRISAREX_TAB.CustomTabControl
Imports PrisarexTextEditor
Imports iTextSharp
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.html

Partial Public Class Frm_AgingAnalysis
    Inherits System.Windows.Forms.Form

    Private Sub buttonOK_Click(sender As Object, e As EventArgs) Handles buttonOK.Click
        ' Under Option Compare Text any casing of "True" sends the click to
        ' eLambda_AgingAnalysis_Function, and none of the checks or global assignments below run.
        If eLambda_Status = "True" Then
            eLambda_AgingAnalysis_Function()
            Return
        End If

        ' dglin is taken once here and later bounds the interval loop, which stops at dglin - 2,
        ' so the last grid row is never read; with 4 rows, rows 0 to 2 are read.
        Dim dglin As Integer
        ' This runs before any global is assigned below, so whatever it resets cannot overwrite
        ' the values this click sets.
        EmptyGlobalVariables()
        ErrorProvider1.Clear()
        gReActualcond = Nothing
        dglin = dgIntervals.Rows.Count
        ' AgingStatistics holds the text "True" or "False" rather than a Boolean, and one of the
        ' two is always assigned because a check box has no third state here.
        If Chk_Statistics.Checked = True Then
            AgingStatistics = "True"
        ElseIf Chk_Statistics.Checked = False Then
            AgingStatistics = "False"
        End If
        '' Condition Checking for Excel Sheet and New Workbook
        If Rb_ExcelSheet.Checked = True Then
            ' Only a new-workbook target needs a location and a name. Comparing a String with =
            ' Nothing in VB is also true for an empty string, so blank text fails the check just
            ' as an unset value does.
            If ExcelSheetLoc_NewWB = "New_WB" Then
                If ExcelSheetLoc_WBLocation = Nothing Then
                    MessageBox.Show("Please Enter/Select Workbook save location.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                ElseIf ExcelSheetLoc_WBName = Nothing Then
                    MessageBox.Show("Please Enter Workbook Name.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If
        End If
        ' An exception raised while testing the selections is caught and ignored, and execution
        ' continues to the interval checks.
        Try
            ' A combo with no selection is treated like "None". OrElse stops at the first true
            ' test, so ToString is never called on a missing selection.
            If CboAgNumFlds.SelectedItem Is Nothing OrElse cmbAgFld.SelectedItem Is Nothing OrElse CboAgNumFlds.SelectedItem.ToString = "None" OrElse cmbAgFld.SelectedItem.ToString = "None" Then
                System.Windows.Forms.MessageBox.Show("Please select fields to Perform Aging Analysis.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Show()
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                Exit Sub
            End If
        Catch ex As Exception

        End Try
        ' Selecting tab 0 brings the interval grid into view, and setting DialogResult to None
        ' keeps a modal form open after this click, so the user can correct the input.
        If dgIntervals.Rows.Count = 0 Then
            tabCtrlAnalysisAging.SelectedIndex = 0
            ErrorProvider1.SetError(dgIntervals, "Please Provide Aging Intervals")
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            Me.DialogResult = DialogResult.None
            Exit Sub
        Else
            ' A single row is rejected only in free-interval mode; with one row the loop below
            ' would run from 0 to -1 and read nothing. And evaluates both sides, which has no side
            ' effect here.
            If dgIntervals.Rows.Count = 1 And radioFreeInterval.Checked = True Then
                tabCtrlAnalysisAging.SelectedIndex = 0
                ErrorProvider1.SetError(dgIntervals, "Please Provide Aging Intervals")
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                Me.DialogResult = DialogResult.None
                Exit Sub
            End If
        End If
        Try
            ' Field names are wrapped in brackets so that names with spaces work as SQL
            ' identifiers; "Due Date" becomes "[Due Date]".
            gReFirstFld = "[" & cmbAgFld.Text & "]"
            gmax = Nothing
            gmin = Nothing
            ' gmin and gmax are set to Nothing and then overwritten at once with the raw text of
            ' the minimum and maximum boxes, without any numeric check.
            gmin = Me.txtAgMin.Text
            gmax = Me.txtAgMax.Text
            gReSecFld = "[" & CboAgNumFlds.SelectedItem & "]"
            gReMinVal = txtAgMin.Text
            gReMaxVal = txtAgMax.Text

            ' gReIncrVal takes the short date string of AgingDate only when the server connection
            ' is inactive; otherwise this routine does not assign it.
            If Server_Connection.Svr_sCAAT_Active = False Then
                gReIncrVal = AgingDate.Value.ToShortDateString()
            End If


            ' Both lists are emptied, so the Count = 0 test below always passes. Only gLowerBound
            ' receives values in this routine.
            gLowerBound.Clear()
            gUpperBound.Clear()
            Try
                If gLowerBound.Count = 0 And gUpperBound.Count = 0 Then
                    With dgIntervals
                        For int_row = 0 To dglin - 2
                            ' The first cell of each row must pass IsNumeric. At the first failure
                            ' the click stops, and values already added stay in the list; with
                            ' rows "0", "30", "abc", the values 0 and 30 remain.
                            If IsNumeric(.Rows(int_row).Cells(0).Value) Then
                                gLowerBound.Add(.Rows(int_row).Cells(0).Value)
                            Else

                                tabCtrlAnalysisAging.SelectedIndex = 0
                                MessageBox.Show("Please enter numeric values for stratums", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                                Me.DialogResult = DialogResult.None

                                Exit Sub
                            End If

                        Next

                    End With
                End If
            Catch ex As Exception

            End Try


            ' Both values are provisional: the option block further down replaces them for either
            ' the All or the Range choice.
            gReCondtoDisp = Trim(txtCondition.Text)
            gReActualcond = Trim(txtCondition.Text)
            gReRngFrom = txtFrom.Text
            gReRngTo = txtTo.Text

            ' If neither radio button is checked, gReintFld is not assigned here.
            If radioAgingDetails.Checked Then
                gReintFld = "details"
            ElseIf radioAgingSummary.Checked Then
                gReintFld = "summary"
            End If

            ' A checked group-by field may not be the aging field itself. The names are compared
            ' case-insensitively because of Option Compare Text.
            For vnt_i = 0 To Me.lstGrpSelFlds.Items.Count - 1
                If Me.lstGrpSelFlds.GetItemChecked(vnt_i) = True Then
                    If cmbAgFld.Text = lstGrpSelFlds.Items(vnt_i) Then
                        System.Windows.Forms.MessageBox.Show("Cannot Group By Field " & cmbAgFld.Text & "", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        Me.DialogResult = DialogResult.None
                        Exit Sub
                    End If
                End If
            Next
            ' The template row is removed only after every input check above has passed, so a
            ' rejected click leaves the saved template untouched.
            Try
                ' When an update of a saved template is running, the selected template row is removed
                ' once the checks above have passed. Any failure there is swallowed so that it never
                ' blocks the analysis.
                If SavedTemplate_UpdateStatus = "True" Then
                    SavedTemplate_ModifiedStatus = "True"
                    Delete_SavedTemplate_SelectedRow()
                End If
            Catch ex As Exception

            End Try
            ' gReCondtoDisp keeps only the user's condition, while gReActualcond becomes a full
            ' clause. For a range of 1 to 100 with the condition "Amt > 0", the clause is " WHERE
            ' Amt > 0 AND  sc_no BETWEEN 1 AND 100". If neither option is checked, both keep the
            ' trimmed text set earlier.
            If OptAll.Checked = True And Trim(txtCondition.Text) = "" Then
                gReCondtoDisp = Nothing
                gReActualcond = Nothing
            ElseIf OptAll.Checked = True And Trim(txtCondition.Text) <> "" Then
                gReCondtoDisp = Trim(txtCondition.Text)
                gReActualcond = " WHERE " & Trim(txtCondition.Text)
            ElseIf OptRange.Checked = True And Trim(txtCondition.Text) = "" Then
                gReCondtoDisp = Trim(txtCondition.Text)
                gReActualcond = " WHERE  sc_no BETWEEN " & txtFrom.Text & " AND " & txtTo.Text
            ElseIf OptRange.Checked = True And Trim(txtCondition.Text) <> "" Then
                gReCondtoDisp = Trim(txtCondition.Text)
                gReActualcond = " WHERE " & Trim(txtCondition.Text) & " AND  sc_no BETWEEN " & txtFrom.Text & " AND " & txtTo.Text
            End If
            ' The Try below trims spaces and then trailing commas from gReGroupBy, so "[A],[B], "
            ' becomes "[A],[B]". If gReGroupBy is Nothing, Trim throws and the Catch leaves it
            ' unchanged.
            AddGroupByFieldsPost(lstGrpSelFlds)
            Try
                gReGroupBy = gReGroupBy.Trim
                gReGroupBy = gReGroupBy.TrimEnd(",")
            Catch ex As Exception

            End Try
            Try
                ' An existing workbook target clears WB_Location and WB_Name. A new one copies the
                ' location and name that were validated at the start of the click.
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

            ' The AL* variables receive copies of the settings just built, after
            ' EmptyAuditLogVariables has run.
            EmptyAuditLogVariables()
            ALgReFirstFld = gReFirstFld
            ALgReSecFld = gReSecFld
            ALgReMinVal = gReMinVal
            ALgReMaxVal = gReMaxVal
            ALgReIncrVal = gReIncrVal
            ALgReRngFrom = gReRngFrom
            ALgReRngTo = gReRngTo
            ALgRePeriodType = gRePeriodType
            ALgReCondtoDisp = gReCondtoDisp
            ALgReActualcond = gReActualcond
            ALgReActualFuncName = "Aging Analysis"
            ALgRechkFunc = "Aging Analysis"
            Try
                ' The bounds are joined with commas and the trailing comma is removed, so 0, 30
                ' and 60 give "0,30,60". The text is appended to whatever ALgLowerBound holds
                ' after EmptyAuditLogVariables, and the upper-bound loop runs zero times while
                ' gUpperBound is empty.
                For ictr = 0 To gLowerBound.Count - 1
                    ALgLowerBound = ALgLowerBound & gLowerBound(ictr) & ","
                Next
                ALgLowerBound = ALgLowerBound.TrimEnd(",")
                For ictr = 0 To gUpperBound.Count - 1
                    AlgUpperBound = AlgUpperBound & gUpperBound(ictr) & ","
                Next
                AlgUpperBound = AlgUpperBound.TrimEnd(",")
            Catch ex As Exception

            End Try

            Try
                ' A new list is created on each run and filled with the checked display fields, in
                ' their list order.
                gRESelFld_ToDis = New ArrayList
                For cr As Integer = 0 To Lst_SelInputFld.Items.Count - 1               'SELECTED FIELDS FOR DISPLAY 
                    If Lst_SelInputFld.GetItemChecked(cr) = True Then
                        gRESelFld_ToDis.Add(Lst_SelInputFld.Items(cr).ToString)
                    End If
                Next
            Catch ex As Exception

            End Try
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            Globals.ThisAddIn.Application.DisplayFormulaBar = True
            ' The form closes here, but the handler keeps running, and the result work below
            ' happens after the form has closed.
            Me.Close()

            GFName = "Aging Analysis"
            ' GFName is set before the result form is created.
            Dim aging_result As New Frm_AgingAnalysisResult()
            ' The ResultForm path shows the result as a modal dialog. The ExcelSheet path shows no
            ' dialog: it runs Load_Event_Code and then ExportToExcel on the same instance, in that
            ' order.
            If Result_Form = "ResultForm" Then
                aging_result.ShowDialog() ' moved the result form inside result form condition 
            ElseIf Result_Form = "ExcelSheet" Then
                STartProgressBar()
                aging_result.Load_Event_Code()
                Dim temp_name As String
                ' The active workbook's name is saved because Copy below makes the new workbook
                ' active, and the source workbook must be found again to delete sheets from it.
                temp_name = Globals.ThisAddIn.Application.ActiveWorkbook.Name
                ' Both lists are cleared before the export and read after it, to find the sheet
                ' names to copy and the sheet names to delete.
                AryClassifyFld.Clear()
                AryClassifyDel.Clear()
                ' Alerts are turned off so the sheet deletions below run without confirmation
                ' prompts, and screen updating is turned off while sheets are copied.
                Globals.ThisAddIn.Application.DisplayAlerts = False
                Globals.ThisAddIn.Application.ScreenUpdating = False
                aging_result.ExportToExcel()
                'INSERT WORKSHEET 
                Try
                    If WB_Status = "New" Then
                        Dim filepath, filename As String
                        filepath = WB_Location
                        filename = WB_Name
                        Dim newrownm As Integer = 0
                        newrownm = AryClassifyFld.Count
                        ' Each case passes the first n sheet names as one array, so Copy moves all
                        ' of them together into a single new workbook. The first sheet is
                        ' activated so it is the active sheet of the selected group. A count of 0
                        ' or more than 15 takes Case Else, which leaves the Try and skips the save
                        ' and the deletions.
                        Select Case newrownm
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
                        ' The new workbook is captured while it is still active, so it can be
                        ' brought back to the front after the source workbook is used.
                        Dim NewWorkBook As Excel._Workbook = CType(Globals.ThisAddIn.Application.ActiveWorkbook, Excel._Workbook)
                        ' SaveAs joins filepath and filename directly, with no separator between
                        ' them, so "D:\Reports\" and "Aging" give "D:\Reports\Aging". The file is
                        ' saved in the xlOpenXMLWorkbook format with CreateBackup set to False.
                        ChDir(filepath)

                        Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(filepath & filename, Excel.XlFileFormat.xlOpenXMLWorkbook, , , , False, Excel.XlSaveAsAccessMode.xlNoChange)
                        ' Application.Sheets acts on the active workbook, so the source workbook
                        ' is reactivated first; this makes the deletions remove the listed sheets
                        ' from the source and not from the saved copy.
                        Globals.ThisAddIn.Application.Workbooks(temp_name).Activate()
                        Dim sheet_del As String
                        For k As Integer = 0 To AryClassifyDel.Count - 1
                            sheet_del = Nothing
                            sheet_del = AryClassifyDel(k).ToString()
                            Globals.ThisAddIn.Application.DisplayAlerts = False
                            Globals.ThisAddIn.Application.Sheets(sheet_del).Delete()
                        Next
                        ' The saved copy is left as the active workbook when the routine ends.
                        NewWorkBook.Activate()
                    End If
                Catch ex As Exception
                    ' The exception text is shown, and control then falls through to the cleanup
                    ' below.
                    MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End Try
                ' This runs even when the copy or save failed, because the Catch above only
                ' reports that failure. The progress bar ends and alerts and screen updating are restored.
                EndProgressBar()
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
                ' The Excel path ends here, so the final cursor reset and Close at the end of the
                ' handler run only on the other paths.
                Exit Sub
            End If


        Catch
            ' Any exception from the settings block that no inner Catch handled restores the Excel
            ' cursor, alerts and screen updating, closes the form and ends the progress bar. It
            ' then shows PRISAREX_Err_Msg instead of the exception text. EndProgressBar is called
            ' even if the failure came before STartProgressBar.
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True

            Me.Close()
            EndProgressBar()
            MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            Exit Sub
        End Try
        ' This line is reached after the result dialog closes, or when Result_Form matches neither
        ' value. Close is called again here even though the form was already closed above.
        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault

        Me.Close()

    End Sub


End Class

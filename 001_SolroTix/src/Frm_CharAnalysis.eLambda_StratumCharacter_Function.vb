' Runs a character stratification analysis from this form and sends its results either to a result
' dialog or into Excel workbooks. It first checks the form's inputs, then copies fields, bounds,
' filter, grouping and output choices into shared global variables and audit-log copies, and
' closes the form. It then activates each listed workbook by window caption and, for each listed
' worksheet found there, creates a Frm_CharacterAnalysisResult that reads those globals. In Excel
' mode, the sheets named in AryClassifyFld can be copied to a new saved workbook, and the sheets
' in AryClassifyDel are then deleted from the source. Option Compare Text makes every = and <>
' string comparison in this file case-insensitive.
Option Compare Text
Imports System.Data.OleDb
Imports System.Windows.Forms.DataVisualization.Charting
Imports Microsoft.Office.Interop.Excel
Imports PRISAREX_PF
Partial Public Class Frm_CharAnalysis
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every early exit shows a message and leaves the globals partly filled, so the result form
    ''' must only run once this method reaches the workbook loop.
    ''' </summary>
    Private Sub eLambda_StratumCharacter_Function()

        ' Shared state is reset before anything is read from the form, so values from an earlier
        ' analysis cannot leak into this one; gReActualcond is also set to Nothing so an empty
        ' filter stays empty.
        GlobalVariable1.EmptyGlobalVariables()
        GlobalVariable1.gReActualcond = Nothing

        'Last Modified 10-July-2007
        Try
            'Check if fields selected for Character Analysis
            If cboCharStratFieldToTotal.SelectedItem Is Nothing OrElse cboCharStratFieldToStrat.SelectedItem Is Nothing OrElse cboCharStratFieldToTotal.SelectedItem.ToString = "None" OrElse cboCharStratFieldToStrat.SelectedItem.ToString = "None" Then
                ' This check sits in a Try with an empty Catch, so if it throws, execution simply
                ' goes on to the checks below. Me.Show keeps the form visible for the user to
                ' choose fields again.
                MessageBox.Show("Please select fields to Perform Character Analysis.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Show()
                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault

                Exit Sub
            End If
        Catch ex As Exception
        End Try
        ' Check if Result Option is excel then check whether Workbook Name and location are given by user or not
        If Rb_ExcelSheet.Checked = True Then
            ' Only a new workbook needs a save location and a name; for an existing workbook,
            ' results go into the workbook that is active, and these fields are ignored.
            If ExcelSheetLoc_NewWB = "New_WB" Then
                If ExcelSheetLoc_WBLocation = vbNullString Then
                    MessageBox.Show("Please Enter/Select Workbook save location.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                ElseIf ExcelSheetLoc_WBName = vbNullString Then
                    MessageBox.Show("Please Enter Workbook Name.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If
        End If
#Region "Header Option string"
        ' The statistics choice is stored as the text "True" or "False", not as a Boolean.
        If Chk_Statistics.Checked = True Then
            CharStatistics = "True"
        ElseIf Chk_Statistics.Checked = False Then
            CharStatistics = "False"
        End If
#End Region
        Try

            ' Unlike the other failed checks, this one closes the form and ends the progress bar,
            ' because there is no character field to work with at all.
            If cboCharStratFieldToStrat.Text = vbNullString Then
                TabControl1.SelectedIndex = 0

                MessageBox.Show("No Character Field available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                EndProgressBar()
                Me.Close()
                Exit Sub
            End If

            'If intervals not filled,then message is displayed
            If dgIntervals.RowCount = 0 Then
                ' Setting DialogResult to None keeps the form open when it was shown modally, so
                ' the user can fill the interval grid and try again.
                TabControl1.SelectedIndex = 0
                MessageBox.Show("Please fill the Intervals", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                Me.DialogResult = System.Windows.Forms.DialogResult.None
                Exit Sub
            ElseIf dgIntervals.RowCount = 1 And dgIntervals.Rows(0).Cells(0).Value = Nothing Then


                ' A grid with one row whose lower-bound cell is empty counts as having no
                ' intervals.
                TabControl1.SelectedIndex = 0
                MessageBox.Show("Please fill the Intervals", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                Me.DialogResult = System.Windows.Forms.DialogResult.None

                Exit Sub
            End If


            ' Each grid row gives one interval, with cell 0 as the lower bound and cell 1 as the
            ' upper bound, added in row order, so gLowerBound(j) and gUpperBound(j) always form a
            ' pair.
            Dim count As Integer = dgIntervals.Rows.Count
            gLowerBound.Clear()
            gUpperBound.Clear()
            'Reloading gLowerBound and gUpperBound Becoz its making problem of not capturing datagriview vals when Result form open is closed and normal report is fired.
            If gLowerBound.Count = 0 And gUpperBound.Count = 0 Then
                With dgIntervals
                    For j = 0 To count - 1 Step 1

                        gLowerBound.Add(.Rows(j).Cells(0).Value)
                        gUpperBound.Add(.Rows(j).Cells(1).Value)

                    Next j
                End With
            End If

            ' Field names are wrapped in brackets so names with spaces can be used as column
            ' identifiers, e.g. Customer Name becomes [Customer Name].
            gReFirstFld = "[" & cboCharStratFieldToStrat.Text & "]"
            gReSecFld = "[" & cboCharStratFieldToTotal.Text & "]"

            ' Min, max and range values are copied as raw text; nothing here checks that they are
            ' numbers.
            gReMinVal = txtResultCharStratMinValue.Text
            gReMaxVal = txtResultCharStratMaxValue.Text
            gReCondtoDisp = Trim(txtCondition.Text)
            gReActualcond = Trim(txtCondition.Text)
            gReRngFrom = txtFrom.Text
            gReRngTo = txtTo.Text
            gReTblNo = gCurrentFileNo
            'Code To check if Sel Input field and 2nd Field Group By same
            For j = 0 To lstGrpSelFlds.Items.Count - 1
                If lstGrpSelFlds.GetItemChecked(j) Then
                    If cboCharStratFieldToStrat.Text = lstGrpSelFlds.Items(j) Then
                        TabControl1.SelectedIndex = 0
                        MessageBox.Show("Cannot Group By Field " & gReFirstFld & "", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                        Me.DialogResult = System.Windows.Forms.DialogResult.None
                        Exit Sub
                    End If

                End If
            Next

            'modified on 26 dec
            If OptAll.Checked = True And Trim(txtCondition.Text) = vbNullString Then
                gReCondtoDisp = Nothing
                gReActualcond = Nothing
            ElseIf OptAll.Checked = True And Trim(txtCondition.Text) <> vbNullString Then
                gReCondtoDisp = Trim(txtCondition.Text)
                gReActualcond = " WHERE " & Trim(txtCondition.Text)
            ElseIf OptRange.Checked = True And Trim(txtCondition.Text) = vbNullString Then
                gReCondtoDisp = Trim(txtCondition.Text)
                gReActualcond = " WHERE " & " sc_no BETWEEN " & txtFrom.Text & " AND " & txtTo.Text
            ElseIf OptRange.Checked = True And Trim(txtCondition.Text) <> vbNullString Then
                gReCondtoDisp = txtCondition.Text
                gReActualcond = " WHERE " & Trim(txtCondition.Text) & " AND " & " sc_no BETWEEN " & txtFrom.Text & " AND " & txtTo.Text
            End If
            'modification ends here 
            Call AddGroupByFieldsPost(lstGrpSelFlds)
            Try
                ' gReGroupBy is read right after AddGroupByFieldsPost. Trim runs first so that a
                ' trailing comma can then be removed, e.g. "[Region],[Branch], " becomes
                ' "[Region],[Branch]". If gReGroupBy is Nothing, Trim throws and the empty Catch
                ' leaves it as Nothing.
                gReGroupBy = gReGroupBy.Trim
                gReGroupBy = gReGroupBy.TrimEnd(",")

            Catch ex As Exception
            End Try

            Try
                ' Result_Form decides which branch runs for each worksheet in the loop below.
                ' WB_Status "New" is the only status that triggers the copy-and-save step.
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
            ' The audit-log copies are taken after this call, so whatever it resets is filled
            ' again from the current run's values.
            Call EmptyAuditLogVariables()
            'Temp Global variables
            ALgReFirstFld = gReFirstFld
            ALgReSecFld = gReSecFld
            ALgReMinVal = gReMinVal
            ALgReMaxVal = gReMaxVal
            ALgReRngFrom = gReRngFrom
            ALgReRngTo = gReRngTo
            ALgReCondtoDisp = gReCondtoDisp
            ALgReActualcond = gReActualcond
            ALgReActualFuncName = "SCharacter"
            ALgRechkFunc = "SCharacter"
            gReintFld = "1"
#Region "Selected field to display"

            Try
                ' A fresh list is made on each run, so only the fields checked now are passed on
                ' for display.
                gRESelFld_ToDis = New ArrayList
                For i = 0 To Lst_SelInputFld.Items.Count - 1
                    If Lst_SelInputFld.GetItemChecked(i) Then
                        gRESelFld_ToDis.Add(Lst_SelInputFld.Items(i).ToString)
                    End If

                Next
            Catch ex As Exception
            End Try
#End Region

            Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
            Globals.ThisAddIn.Application.DisplayFormulaBar = True
            ' The form closes here, but this method keeps running; the loop below works only from
            ' the globals set above.
            Me.Close()
            Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
            GFName = "Analysis_SCharacter"

            ' Each workbook is activated through its window caption. A failed Activate skips that
            ' workbook.
            For k = 0 To eLambda_WorkbookNames.Count - 1
                Dim wbtoactivate As String = eLambda_WorkbookNames(k).ToString
                Try
                    Globals.ThisAddIn.Application.Windows(wbtoactivate & "").Activate()
                Catch ex As Exception
                    Continue For
                End Try
                ' s holds the full path of the workbook that was just activated.
                s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                Dim ws_Names_InWorkbook As New ArrayList
                ' If reading the sheet names fails partway, the list holds only the names read so
                ' far, and the remaining worksheets are treated as absent.
                Try
                    For Each sheet In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                        ws_Names_InWorkbook.Add(sheet.Name)
                    Next
                Catch ex As Exception
                End Try
                ' The worksheet names requested are checked against this workbook's sheets using
                ' ArrayList.Contains, which compares exactly, case included, despite Option
                ' Compare Text. A missing sheet jumps to LoopEnd, which still ends the progress
                ' bar and saves the workbook.
                For n = 0 To eLambda_WorksheetNames.Count - 1
                    Dim sh As String
                    sh = eLambda_WorksheetNames(n).ToString
                    If ws_Names_InWorkbook.Contains(sh) = True Then
                        Call processThread.Show("Loading """ & sh & """ Results...Please Wait")
                    Else
                        GoTo LoopEnd
                    End If
                    ' A "$" is appended to the sheet name, e.g. Sales becomes Sales$, which is the
                    ' form OLE DB uses for an Excel worksheet table.
                    tabname = "" & sh & "$" ' Global Variable to later hold Sheetname for which Audit trail is displaying 
                    ' Each worksheet gets its own result form. In ResultForm mode, ShowDialog
                    ' blocks until the user closes it. In ExcelSheet mode, the form is loaded and
                    ' exported without being shown.
                    Dim rf As New Frm_CharacterAnalysisResult
                    If Result_Form = "ResultForm" Then
                        rf.ShowDialog()
                    ElseIf Result_Form = "ExcelSheet" Then
                        Call STartProgressBar()
                        rf.Load_Event_Code()

                        ' The source workbook's name is saved now because copying sheets makes a
                        ' new workbook active; this name is used to return to the source workbook
                        ' before deleting sheets.
                        Dim oworkbookname As String = Globals.ThisAddIn.Application.ActiveWorkbook.Name

                        'Emptying arraylist before sending data to excel for Classifying fields
                        AryClassifyFld.Clear()
                        AryClassifyDel.Clear()
                        ' Alerts and screen updating stay off until the end of the method or the
                        ' outer Catch, which are the only places that turn them back on.
                        Globals.ThisAddIn.Application.DisplayAlerts = False
                        Globals.ThisAddIn.Application.ScreenUpdating = False

                        rf.ExportToExcel()
                        Try
                            If WB_Status = "New" Then
                                Dim location As String = WB_Location
                                ' The file name is built from the sheet name, the workbook's
                                ' 1-based position and the user's name, e.g. sheet Sales, k = 0
                                ' and name Report give Sales_1_Report.
                                Dim Name As String = sh & "_" & (k + 1) & "_" & WB_Name

                                Dim sheetCount As Integer = 0
                                sheetCount = AryClassifyFld.Count
                                ' From 1 to 15 sheets are grouped by name, the first is activated,
                                ' and the group is copied with no target, which Excel places in a
                                ' new workbook that then becomes active. With 0 or more than 15
                                ' names, Exit Try skips saving and deleting for this worksheet.
                                Select Case sheetCount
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
                                ' No separator is inserted between location and Name, so the
                                ' location must already end with a path separator.
                                ' xlOpenXMLWorkbook saves in the .xlsx format.
                                ChDir(location)
                                Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(location & Name, FileFormat:=XlFileFormat.xlOpenXMLWorkbook)
                                ' The source workbook is activated again by name, so the sheets in
                                ' AryClassifyDel are deleted from it and not from the new copy.
                                Globals.ThisAddIn.Application.Workbooks(oworkbookname).Activate()
                                For k1 As Integer = 0 To AryClassifyDel.Count - 1
                                    Dim delsht As String = Nothing
                                    delsht = AryClassifyDel(k1).ToString
                                    Globals.ThisAddIn.Application.DisplayAlerts = False
                                    Globals.ThisAddIn.Application.Sheets(delsht).Delete()
                                Next
                            End If
                        Catch ex As Exception
                            ' A failure in copying, saving or deleting is shown as a warning, and
                            ' the loop goes on with the next worksheet.
                            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        End Try

                    End If
LoopEnd:
                    ' Skipped and processed worksheets both reach this point. EndProgressBar is
                    ' called even when no bar was started. The active workbook, which is the
                    ' source workbook after a new-workbook save, is saved after each worksheet.
                    Call EndProgressBar()
                    'Code to save Workbook after performing function
                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                Next
                'Code to save Workbook after performing function
                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            Next

        Catch ex As Exception
            ' On any error in the main block, the dialog closes, the progress bar ends and
            ' PRISAREX_Err_Msg is shown.
            Globals.ThisAddIn.Application.DisplayAlerts = True
            ' Alerts and screen updating are restored here because the Excel branch turned them
            ' off, and Exit Sub below skips the normal restore at the end.
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Me.Close()
            Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault

            Call EndProgressBar()
            MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

            Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
            Exit Sub
        End Try
        ' On normal completion, the cursor, progress bar, alerts and screen updating are reset
        ' after every workbook has been handled; Me.Close runs again even though the form was
        ' already closed before the loop.
        Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
        Me.Close()
        Call EndProgressBar()

        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True

    End Sub

End Class

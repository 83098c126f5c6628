' Validates the date stratification form, turns its choices into shared variables for a result
' form, and then runs that result for each selected worksheet of each selected workbook. The
' checks run first, and a failed check shows a message and exits before anything is exported.
' Interval grid rows become the lower and upper bound lists, the filter and sheet-number range
' become a WHERE clause, and the same values are copied into audit-log variables. After the form
' closes, each workbook is activated by its window caption, and each named sheet found in it gets
' a Frm_DateAnalysisResult, which is either shown as a dialog or exported into Excel and, when a
' new workbook was chosen, copied into a new saved workbook. The active workbook is saved after
' every sheet and after every workbook.
Option Compare Text

Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Tools.Excel
Imports WINCER_PF

Partial Public Class Frm_DateAnalysis
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs one date stratification. A failed check returns early with a message, and an exception
    ''' after the field check lands in the outer Catch, which restores Excel's alerts, screen
    ''' updating and cursor.
    ''' </summary>
    Private Sub eLambda_StratumDate_Function()

        EmptyGlobalVariables()

        ' Cleared before the checks, so a run that stops early leaves no filter from an earlier
        ' run in this shared value. It is set again only after the interval checks pass.
        gReActualcond = Nothing

        ' The option is kept as the text "True" or "False", not as a Boolean.
        If Chk_Statistics.Checked = True Then
            DateStatistics = "True"
        ElseIf Chk_Statistics.Checked = False Then
            DateStatistics = "False"
        End If

        ' For Excel output to a new workbook, both a save location and a workbook name must
        ' already be set. The location is checked first, so only the first missing item is
        ' reported.
        If Rb_ExcelSheet.Checked = True Then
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

        Try
            ' A combo with no selection is treated like "None". OrElse stops at the first true
            ' test, so ToString is never called on Nothing. Option Compare Text makes "None"
            ' match in any letter case.
            If cboDateStratFieldToStrat.SelectedItem Is Nothing OrElse cboDateStratFieldToTotal.SelectedItem Is Nothing OrElse cboDateStratFieldToStrat.SelectedItem.ToString = "None" OrElse cboDateStratFieldToTotal.SelectedItem.ToString = "None" Then
                MessageBox.Show("Please select fields to Perform Date Analysis.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' Shows the form again so the user can pick the fields.
                Me.Show()
                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                Exit Sub
            End If
        Catch ex As Exception

        End Try


        Try

            ' Auto-filled intervals are not checked here; only free intervals are tested for a row
            ' whose start equals its end.
            If radioAutoFill.Checked = True Then
            ElseIf radioFreeIntervals.Checked = True Then

                ' The limit Count - 1 - 1 leaves out the grid's last row: with 3 rows, ifrow takes
                ' 0 and 1 only. The same limit is used when the bounds are read below.
                For ifrow = 0 To dgIntervals.Rows.Count - 1 - 1
                    ' Columns 2 and 3 hold a free interval's start and end. If they are equal, the
                    ' whole grid is cleared so the intervals must be entered again, and setting
                    ' DialogResult to None does not close the form.
                    If (dgIntervals.Rows(ifrow).Cells(2).Value = dgIntervals.Rows(ifrow).Cells(3).Value) Then
                        TabControl1.SelectedIndex = 0
                        MessageBox.Show("Please check the Intervals", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        dgIntervals.Rows.Clear()
                        Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                        DialogResult = DialogResult.None
                        Exit Sub
                    End If
                Next
            End If


            ' Both shared lists are emptied here and then refilled from the grid, so bounds from
            ' an earlier run are not kept.
            gLowerBound.Clear()
            gUpperBound.Clear()

            If dgIntervals.RowCount = 0 Then
                TabControl1.SelectedIndex = 0
                MessageBox.Show("Please fill the Intervals", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                DialogResult = DialogResult.None
                Exit Sub
            End If

            ' The RowCount = 0 exit above guarantees that Rows(0) exists here, which matters
            ' because And evaluates both sides. A single row with an empty first cell counts as no
            ' intervals.
            If dgIntervals.RowCount = 1 And dgIntervals.Rows(0).Cells(0).Value = Nothing Then
                TabControl1.SelectedIndex = 0
                MessageBox.Show("Please fill the Intervals", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                DialogResult = DialogResult.None
                Exit Sub
            End If

            Dim totalrows As Integer = dgIntervals.Rows.Count

            ' Both lists were emptied just above and nothing in between adds to them, so this
            ' block always runs.
            If gLowerBound.Count = 0 And gUpperBound.Count = 0 Then
                With dgIntervals
                    ' Each row up to the second-to-last gives one pair. Auto-fill rows are read as
                    ' text from columns 0 and 1, while free-interval rows are read from columns 2
                    ' and 3, parsed with CDate and rewritten in the general date format. An empty
                    ' cell fails on ToString and text that is not a date fails in CDate; both go
                    ' to the outer Catch.
                    For ICUL = 0 To totalrows - 2
                        If radioAutoFill.Checked = True Then
                            gLowerBound.Add(.Rows(ICUL).Cells(0).Value.ToString)
                            gUpperBound.Add(.Rows(ICUL).Cells(1).Value.ToString)
                        ElseIf radioFreeIntervals.Checked = True Then
                            gLowerBound.Add(FormatDateTime(CDate(.Rows(ICUL).Cells(2).Value.ToString), DateFormat.GeneralDate))
                            gUpperBound.Add(FormatDateTime(CDate(.Rows(ICUL).Cells(3).Value.ToString), DateFormat.GeneralDate))
                        End If
                    Next
                End With
            End If

            ' gmin is the first row's lower bound and gmax is the last read row's upper bound,
            ' taken by grid order rather than by comparing values. With 4 grid rows, rows 0 to 2
            ' are read, so gmin comes from row 0 and gmax from row 2. If no row was read,
            ' gLowerBound(0) throws and the outer Catch ends the run.
            gmin = Nothing
            gmax = Nothing
            gmin = gLowerBound(0)
            gmax = gUpperBound.Item(gUpperBound.Count - 1)

            ' Field names are wrapped in square brackets, so a field named Invoice Date becomes
            ' [Invoice Date].
            gReFirstFld = "[" & cboDateStratFieldToStrat.Text & "]"
            gReSecFld = "[" & cboDateStratFieldToTotal.Text & "]"
            gReMinVal = DateStratMinVal.Text
            gReMaxVal = DateStratMaxVal.Text
            gReIncrVal = txtResultIncVal.Text
            gReTblNo = gCurrentFileNo
            gReCondtoDisp = txtCondition.Text
            ' Both condition values start as the raw filter text. The branches below replace them
            ' when OptAll or OptRange is checked; if neither is checked, the text stays without a
            ' WHERE keyword.
            gReActualcond = txtCondition.Text
            gReRngFrom = txtFrom.Text
            gReRngTo = txtTo.Text
            gRePeriodType = cboDateStratPeriodType.Text


            ' Four cases build the filter. All with a blank condition gives no filter, and All
            ' with text gives " WHERE " plus the text. Range with a blank condition gives only the
            ' sc_no range. Range with text joins both with AND, so condition Amount > 100 with
            ' From 1 and To 50 gives " WHERE Amount > 100 AND  sc_no BETWEEN 1 AND 50". The
            ' display value never includes the range.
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
                gReActualcond = " WHERE " & Trim(txtCondition.Text) & " AND  sc_no BETWEEN " & txtFrom.Text & " AND " & txtTo.Text
            End If


            ' A field cannot be both the stratified field and a checked group-by field. Finding it
            ' stops the run with a message that shows the bracketed name.
            For counter As Integer = 0 To lstGrpSelFlds.Items.Count - 1

                If lstGrpSelFlds.GetItemChecked(counter) = True Then
                    If cboDateStratFieldToStrat.Text = lstGrpSelFlds.Items(counter) Then
                        TabControl1.SelectedIndex = 0
                        MessageBox.Show("Cannot Group By Field " & gReFirstFld & "", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If

                End If
            Next

            AddGroupByFieldsPost(lstGrpSelFlds)


            Try
                ' Trim and then TrimEnd remove surrounding spaces and then trailing commas, so "A,
                ' B, " becomes "A, B". If gReGroupBy is Nothing, the call throws, the empty Catch
                ' swallows it, and the value stays Nothing.
                gReGroupBy = gReGroupBy.Trim()
                gReGroupBy = gReGroupBy.TrimEnd(",")
            Catch ex As Exception

            End Try

            Try
                ' Result_Form decides later whether each sheet's result is shown as a dialog or
                ' exported. For an existing workbook the location and name are blanked; for a new
                ' one they come from the values checked at the start.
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
            ALgReActualFuncName = "SDate"
            ALgRechkFunc = "SDate"
            gReintFld = "1"


            Try
                For IClCnt = 0 To gLowerBound.Count - 1
                    ' Each bound list is joined into one comma-separated string: bounds a, b, c
                    ' give "a,b,c," and TrimEnd then drops the final comma. Values are appended to
                    ' whatever the audit variable already holds.
                    ALgLowerBound = ALgLowerBound & gLowerBound(IClCnt) & ","
                Next
                ALgLowerBound = ALgLowerBound.TrimEnd(",")

                For IClCnt = 0 To gUpperBound.Count - 1
                    AlgUpperBound = AlgUpperBound & gUpperBound(IClCnt) & ","
                Next
                AlgUpperBound = AlgUpperBound.TrimEnd(",")

            Catch ex As Exception

            End Try

            Try
                gRESelFld_ToDis = New ArrayList
                ' Checked input fields are collected in list order into a new ArrayList, so fields
                ' from an earlier run are not kept.
                For i = 0 To Lst_SelInputFld.Items.Count - 1
                    If Lst_SelInputFld.GetItemChecked(i) = True Then
                        gRESelFld_ToDis.Add(Lst_SelInputFld.Items(i).ToString)
                    End If
                Next

            Catch ex As Exception
            End Try


            Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
            Globals.ThisAddIn.Application.DisplayFormulaBar = True

            ' This method reads no controls after this point, because every value it needs was
            ' copied into shared variables. The form can therefore close now; Close does not end
            ' the running method.
            Me.Close()
            Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault

            GFName = "Analysis_SDate"

            ' Workbooks are found by window caption, and one that cannot be activated is skipped
            ' without a message.
            For wb = 0 To eLambda_WorkbookNames.Count - 1
                Dim gW As String = eLambda_WorkbookNames(wb).ToString

                Try
                    ' If no window has this caption, this workbook is skipped.
                    Globals.ThisAddIn.Application.Windows(gW).Activate()
                Catch ex As Exception
                    Continue For
                End Try

                s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName

                Dim wsheetnames As New ArrayList

                ' The sheet list is built from the workbook just activated. If enumeration fails
                ' part way, the names read so far are kept.
                Try
                    For Each sh In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                        wsheetnames.Add(sh.Name)
                    Next

                Catch ex As Exception

                End Try

                For ws = 0 To eLambda_WorksheetNames.Count - 1
                    Dim gWS As String = eLambda_WorksheetNames(ws).ToString


                    ' Only requested sheets that are present in this workbook run.
                    ' ArrayList.Contains compares with String.Equals, which is case sensitive, and
                    ' Option Compare Text does not apply to it. A missing sheet jumps to Nextws,
                    ' so the progress bar is still ended and the workbook is still saved.
                    If wsheetnames.Contains(gWS) Then
                    Else
                        GoTo Nextws
                    End If

                    ' Chr(34) is a double quote, so for sheet Sales the message reads Loading
                    ' "Sales" Results...Please Wait.
                    processThread.Show("Loading " & Chr(34) & "" & gWS & "" & Chr(34) & " Results...Please Wait")

                    ' For sheet Sales, tabname becomes Sales$.
                    tabname = gWS & "$"

                    ' A new result form is made for each sheet and disposed after it. In
                    ' ResultForm mode, ShowDialog blocks until the user closes it. In ExcelSheet
                    ' mode the form is never shown, and Load_Event_Code runs before ExportToExcel.
                    Dim Res As New Frm_DateAnalysisResult
                    If Result_Form = "ResultForm" Then
                        Res.ShowDialog()

                    ElseIf Result_Form = "ExcelSheet" Then
                        STartProgressBar()
                        Res.Load_Event_Code()
                        ' The active workbook's name is kept before exporting, so it can be
                        ' reactivated after Copy makes a new workbook the active one.
                        Dim WB_Sheet As String = Globals.ThisAddIn.Application.ActiveWorkbook.Name
                        ' Both shared name lists are emptied before each export, so the copy and
                        ' delete steps below see nothing left from a previous sheet.
                        AryClassifyFld.Clear()
                        AryClassifyDel.Clear()

                        ' Alerts and screen updating stay off for all remaining sheets and are
                        ' restored at the end of the method, whether the run completes or fails.
                        Globals.ThisAddIn.Application.DisplayAlerts = False
                        Globals.ThisAddIn.Application.ScreenUpdating = False
                        Res.ExportToExcel()


                        Try
                            If WB_Status = "New" Then
                                Dim Location As String = WB_Location
                                ' The file name joins the sheet name, the 1-based workbook
                                ' position and the chosen name: sheet Sales in the second workbook
                                ' with name Report gives Sales_2_Report. Location is joined to it
                                ' with no separator added, so it must already end with one.
                                Dim Book_Name As String = gWS & "_" & (wb + 1) & "_" & WB_Name
                                Dim Count As Integer = 0

                                Count = AryClassifyFld.Count
                                ' Only counts 1 to 15 copy anything. For 0 or more than 15 names
                                ' nothing is copied or saved.
                                Select Case Count
                                    Case 1
                                        ' Sheets(array).Copy with no target puts copies of the
                                        ' listed sheets into a new workbook, which becomes the
                                        ' active workbook. The Select and Activate before it set
                                        ' up that selection with the first named sheet active.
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
                                        ' Leaving the Try here also skips deleting the
                                        ' AryClassifyDel sheets from the source.
                                        Exit Try
                                End Select
                                Dim NewWorkBook As Excel._Workbook = CType(Globals.ThisAddIn.Application.ActiveWorkbook, Excel._Workbook)

                                ' ChDir changes the process's current directory to Location before
                                ' saving.
                                ChDir(Location)

                                ' SaveAs applies to the new workbook made by Copy and writes it in
                                ' the Open XML workbook format, with CreateBackup turned off.
                                Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(Location & Book_Name, XlFileFormat.xlOpenXMLWorkbook, , , , False)
                                ' The source workbook is reactivated by the name kept before the
                                ' export, so the deletions below act on it and not on the new
                                ' file.
                                Globals.ThisAddIn.Application.Workbooks(WB_Sheet).Activate()

                                ' Each name in AryClassifyDel is deleted from the source. Alerts
                                ' are off, so Excel does not ask to confirm each deletion.
                                For W As Integer = 0 To AryClassifyDel.Count - 1
                                    Dim sh_Name As String = Nothing
                                    sh_Name = AryClassifyDel(W).ToString
                                    Globals.ThisAddIn.Application.DisplayAlerts = False
                                    Globals.ThisAddIn.Application.Sheets(sh_Name).Delete()
                                Next

                                ' The source stays active, so the Save at the end of this pass
                                ' goes to it and later sheets export into it.
                            End If

                        Catch ex As Exception
                            ' A failure in the copy or save ends the progress bar and shows a
                            ' warning with the exception text. The loop then continues with the
                            ' next sheet rather than ending the run.
                            EndProgressBar()
                            MessageBox.Show("The result workbook could not be saved. " & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        End Try


                    End If
                    ' Disposed after each sheet in both output modes.
                    Res.Dispose()

Nextws:
                    ' Runs for every sheet, including sheets skipped through Nextws.
                    EndProgressBar()

                    ' The active workbook is saved after every sheet and once more after each
                    ' workbook, whichever workbook is active at that moment.
                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                Next
                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            Next

        Catch ex As Exception
            ' Any exception after the field check ends here. The form closes, Excel's alerts and
            ' screen updating are restored, and a fixed message is shown instead of the exception
            ' text.
            Me.Close()
            Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
            EndProgressBar()
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
            MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
            Exit Sub
        End Try

        ' On normal completion the cursor, alerts and screen updating are restored, undoing the
        ' changes made before exporting.
        Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
        Me.Close()

        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

End Class

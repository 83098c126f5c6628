' Validates the aging-analysis dialog, turns its choices into shared values and then produces
' results for each listed workbook and worksheet. Field names, interval lower bounds, a WHERE
' clause, group-by text and the output mode are written to GlobalVariable1 and module-level
' fields, then copied into the AL audit-log fields. After the dialog closes, each workbook in
' eLambda_WorkbookNames is activated by window name. Each listed sheet found in it gets its own
' Frm_AgingAnalysisResult, created only after all shared values and that sheet's tabname are set.
' The result form is either shown modally or used to export to Excel; with the new-workbook
' option, the exported sheets are copied into a separately saved file.
Option Compare Text

#Region " Imports Statements "

Imports Microsoft.Office.Interop
Imports System
Imports System.Windows.Forms
Imports System.Management
Imports System.Runtime.InteropServices

#End Region

Partial Public Class Frm_AgingAnalysis
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Checks run in a fixed order: new-workbook location and name, then the two fields, then the
    ''' interval grid, then numeric bounds and the group-by clash. The interval and later checks set
    ''' DialogResult to None, which keeps a modal dialog open after the button click. The first
    ''' checks only show a message and return.
    ''' </summary>
    Private Sub eLambda_AgingAnalysis_Function()
        ' Runs before any check, so it happens even when validation below exits early.
        GlobalVariable1.EmptyGlobalVariables()
        ErrorProvider1.Clear()
        ' The condition is cleared before validation, so an early exit leaves gReActualcond as
        ' Nothing rather than holding an earlier run's clause.
        GlobalVariable1.gReActualcond = Nothing
        ' Taken once here. The bound loop reads rows 0 to intervals - 2, so the last grid row is
        ' never read: with 4 rows, rows 0, 1 and 2 become lower bounds.
        Dim intervals As Integer = Me.dgIntervals.Rows.Count
        '''''''''''Statistics chk
        If Chk_Statistics.Checked = True Then
            ' Stored as the text "True" or "False", not as a Boolean.
            AgingStatistics = "True"
        ElseIf Chk_Statistics.Checked = False Then
            AgingStatistics = "False"
        End If
        '' Check the New WB Location  & Name  
        If Rb_ExcelSheet.Checked = True Then
            ' Only the new-workbook choice needs a location and a name; any other setting skips
            ' these checks. In VB a string compared with Nothing is treated as empty, so an empty
            ' text fails the test just as an unset value does.
            If GlobalVariable1.ExcelSheetLoc_NewWB = "New_WB" Then
                If GlobalVariable1.ExcelSheetLoc_WBLocation = Nothing Then

                    MessageBox.Show("Please Enter/Select Workbook save location.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub

                ElseIf GlobalVariable1.ExcelSheetLoc_WBName = Nothing Then
                    MessageBox.Show("Please Enter Workbook Name.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub

                End If
            End If

        End If
        Try
            ' "None" is the placeholder item for no field chosen, and a combo with no selection is
            ' treated the same. Under Option Compare Text this and the other string tests in this
            ' method ignore case.
            If CboAgNumFlds.SelectedItem Is Nothing OrElse cmbAgFld.SelectedItem Is Nothing OrElse CboAgNumFlds.SelectedItem.ToString = "None" OrElse cmbAgFld.SelectedItem.ToString = "None" Then
                System.Windows.Forms.MessageBox.Show("Please select fields to Perform Aging Analysis.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' The form is shown again and the cursor reset so the user can correct the
                ' selection.
                Me.Show()
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                Exit Sub
            End If
        Catch ex As Exception

        End Try

        ' With no rows there are no bounds at all. ErrorProvider marks the grid, and tab 0 is
        ' brought to the front.
        If Me.dgIntervals.Rows.Count = 0 Then
            Me.tabCtrlAnalysisAging.SelectedIndex = 0
            Me.ErrorProvider1.SetError(Me.dgIntervals, "Please Provide Aging Intervals")
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            Me.DialogResult = DialogResult.None
        ElseIf Me.dgIntervals.Rows.Count = 1 And Me.radioFreeInterval.Checked = True Then
            Me.tabCtrlAnalysisAging.SelectedIndex = 0
            Me.ErrorProvider1.SetError(Me.dgIntervals, "Please Provide Aging Intervals")
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            Me.DialogResult = DialogResult.None
        Else
            Try
                ' Field names are wrapped in square brackets, so a field named Due Date becomes
                ' [Due Date]. The aging field comes from the combo text, the numeric field from
                ' the selected item.
                gReFirstFld = "[" & Me.cmbAgFld.Text & "]"
                gmax = Nothing
                gmin = Nothing
                ' gmin and gmax, like gReMinVal and gReMaxVal, keep the raw text of the min and
                ' max boxes, unconverted.
                gmin = txtAgMin.Text
                gmax = txtAgMax.Text
                gReSecFld = "[" & Me.CboAgNumFlds.SelectedItem & "]"
                gReMinVal = txtAgMin.Text
                gReMaxVal = txtAgMax.Text
                ' The aging date is taken from the date picker as a short date string only when
                ' the server connection is not active; otherwise gReIncrVal is left as it stands.
                If Not Server_Connection.Svr_sCAAT_Active Then
                    gReIncrVal = Me.AgingDate.Value.ToShortDateString
                End If

                ' Both bound lists are emptied first, so bounds from an earlier run never mix with
                ' this one. Only lower bounds are filled below.
                gLowerBound.Clear()
                gUpperBound.Clear()
                Try
                    If gLowerBound.Count = 0 And gUpperBound.Count = 0 Then
                        With Me.dgIntervals
                            For i As Integer = 0 To intervals - 2
                                ' Each cell must pass IsNumeric. The first cell that fails (for
                                ' example "abc" in row 2 after "0" and "30") shows a message and
                                ' ends the method. The bounds added before it stay in the list,
                                ' and the dialog is kept open.
                                If IsNumeric(.Rows(i).Cells(0).Value) Then
                                    gLowerBound.Add(.Rows(i).Cells(0).Value)
                                Else
                                    Me.tabCtrlAnalysisAging.SelectedIndex = 0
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

                ' These are provisional values. The option block further down overwrites both when
                ' All or Range is checked; if neither is checked, gReActualcond stays the bare
                ' condition text with no WHERE.
                gReCondtoDisp = Trim(Me.txtCondition.Text)
                gReActualcond = Trim(Me.txtCondition.Text)
                gReRngFrom = Me.txtFrom.Text
                gReRngTo = Me.txtTo.Text

                ' gReintFld names the report layout; if neither radio button is checked it keeps
                ' whatever value it had.
                If Me.radioAgingDetails.Checked = True Then
                    gReintFld = "details"
                ElseIf Me.radioAgingSummary.Checked = True Then
                    gReintFld = "summary"
                End If


                'Check For GRoup BY Feature in Frm-Specific Condition

                For count As Integer = 0 To Me.lstGrpSelFlds.Items.Count - 1
                    ' Only checked group-by entries count. Grouping by the aging field itself is
                    ' refused, and the dialog stays open.
                    If Me.lstGrpSelFlds.GetItemChecked(count) Then
                        If cmbAgFld.Text = Me.lstGrpSelFlds.Items(count) Then
                            MessageBox.Show("Cannot Group By Field " & Me.cmbAgFld.Text & "", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                            Me.DialogResult = DialogResult.None
                            Exit Sub
                        End If

                    End If
                Next

                ''When All and Nothing in Cond field
                If OptAll.Checked = True And Trim(Me.txtCondition.Text) = Nothing Then
                    gReCondtoDisp = Nothing
                    gReActualcond = Nothing
                ElseIf OptAll.Checked = True And Trim(Me.txtCondition.Text) <> Nothing Then
                    gReCondtoDisp = Trim(Me.txtCondition.Text)
                    gReActualcond = " WHERE " & Trim(Me.txtCondition.Text)
                ElseIf OptRange.Checked = True And Trim(Me.txtCondition.Text) = Nothing Then
                    gReCondtoDisp = Trim(Me.txtCondition.Text)
                    gReActualcond = " WHERE  sc_no BETWEEN " & Me.txtFrom.Text & " AND " & Me.txtTo.Text
                ElseIf OptRange.Checked = True And Trim(Me.txtCondition.Text) <> Nothing Then
                    gReCondtoDisp = Trim(Me.txtCondition.Text)
                    gReActualcond = " WHERE " & Trim(Me.txtCondition.Text) & " AND " & " sc_no BETWEEN " & Me.txtFrom.Text & " AND " & Me.txtTo.Text
                End If

                'GroupBY-Script For Adding all the GroupByFlds
                AddGroupByFieldsPost(Me.lstGrpSelFlds)

                ' Cleans whatever gReGroupBy holds after AddGroupByFieldsPost: spaces are trimmed
                ' first, then every trailing comma, so "Region, Branch, " becomes "Region,
                ' Branch". If gReGroupBy is Nothing, Trim throws and the empty catch leaves it as
                ' is.
                Try
                    gReGroupBy = gReGroupBy.Trim
                    gReGroupBy = gReGroupBy.TrimEnd(CType(",", Char))
                Catch ex As Exception

                End Try

                Try

                    ' Result_Form decides below whether each sheet's result is shown in a dialog
                    ' or exported. For an existing workbook the location and name are blanked; for
                    ' a new one they are copied from the settings checked at the top.
                    If Me.Rb_ResultForm.Checked Then
                        Result_Form = "ResultForm"
                    ElseIf Me.Rb_ExcelSheet.Checked Then
                        Result_Form = "ExcelSheet"
                        If GlobalVariable1.ExcelSheetLoc_NewWB = "Old_WB" Then
                            WB_Status = "Existing"
                            WB_Location = ""
                            WB_Name = ""
                        ElseIf GlobalVariable1.ExcelSheetLoc_NewWB = "New_WB" Then
                            WB_Status = "New"
                            WB_Location = GlobalVariable1.ExcelSheetLoc_WBLocation
                            WB_Name = GlobalVariable1.ExcelSheetLoc_WBName
                        End If
                    End If
                Catch ex As Exception

                End Try
                '---------------------------------------------------------------
                EmptyAuditLogVariables()
                ' The AL fields mirror this run's settings for the audit log. They are filled
                ' after EmptyAuditLogVariables and before any result is produced, and the function
                ' name is fixed text.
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
                    ' Bounds are joined with commas and the trailing comma is removed, so lower
                    ' bounds 0, 30 and 60 give "0,30,60". The text is appended to whatever
                    ' ALgLowerBound holds after EmptyAuditLogVariables.
                    For j As Integer = 0 To gLowerBound.Count - 1
                        ALgLowerBound = ALgLowerBound & (gLowerBound(j)) & ","
                    Next
                    ALgLowerBound = ALgLowerBound.TrimEnd(CType(",", Char))
                    For j As Integer = 0 To gUpperBound.Count - 1
                        AlgUpperBound = AlgUpperBound & (gUpperBound(j)) & ","
                    Next

                    AlgUpperBound = AlgUpperBound.TrimEnd(CType(",", Char))
                Catch ex As Exception

                End Try

                Try
                    ' A fresh list each run holds the names of the checked input fields in list
                    ' order; unchecked fields are left out.
                    gRESelFld_ToDis = New ArrayList()

                    For col As Integer = 0 To Lst_SelInputFld.Items.Count - 1
                        If Lst_SelInputFld.GetItemChecked(col) Then
                            gRESelFld_ToDis.Add(Lst_SelInputFld.Items(col).ToString())
                        End If
                    Next
                Catch ex As Exception

                End Try
                ' The cursor and formula bar are restored and the dialog is closed before any
                ' result is built. Everything after this works from the globals and Excel, not
                ' from the dialog's controls.
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault

                Globals.ThisAddIn.Application.DisplayFormulaBar = True

                Me.Close()
                GFName = "Aging Analysis"
                ' The outer loop makes one pass per name in eLambda_WorkbookNames, read by index,
                ' so the order of that list sets the order of output.
                For i As Integer = 0 To GlobalVariable1.eLambda_WorkbookNames.Count - 1
                    Dim lobj_WbName As String = eLambda_WorkbookNames(i).ToString()
                    Try
                        ' If activation fails, this workbook is skipped.
                        Globals.ThisAddIn.Application.Windows(If(lobj_WbName, "")).Activate()
                    Catch ex As Exception
                        Continue For
                    End Try
                    ' The active workbook's full path is kept in s.
                    s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName

                    Dim lobjArray_ExcelSheets As New ArrayList
                    Try
                        ' Sheet names are gathered once per workbook so each requested name can be
                        ' tested with Contains. ArrayList.Contains uses String.Equals, which is
                        ' case-sensitive regardless of Option Compare Text, so "sales" does not
                        ' match a sheet named "Sales".
                        For Each ws As Object In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                            lobjArray_ExcelSheets.Add(ws.Name)
                        Next
                    Catch ex As Exception

                    End Try

                    ' Requested names missing from this workbook are skipped without a message.
                    ' The progress-bar end and the save after this If still run for them.
                    For j As Integer = 0 To GlobalVariable1.eLambda_WorksheetNames.Count - 1
                        Dim lobjString_Sheet As String = eLambda_WorksheetNames(j).ToString()
                        If lobjArray_ExcelSheets.Contains(lobjString_Sheet) = True Then

                            ' The progress text puts the sheet name in double quotes via Chr(34),
                            ' e.g. Loading "Sales" Results...Please Wait.
                            WINCER_PF.processThread.Show("Loading " & Chr(34) & lobjString_Sheet & Chr(34) & " Results...Please Wait")
                            ' tabname is the sheet name plus "$" (so "Sales" becomes "Sales$"),
                            ' the form used to name a worksheet as a table for the Excel data
                            ' providers. It is set before the result form for that sheet is
                            ' created.
                            tabname = lobjString_Sheet & "$"

                            ' A new result form is made per sheet and disposed after either
                            ' branch. In ResultForm mode it is shown modally, so the loop waits
                            ' until the user closes it.
                            Dim frm = New Frm_AgingAnalysisResult
                            If GlobalVariable1.Result_Form = "ResultForm" Then
                                frm.ShowDialog()
                            ElseIf GlobalVariable1.Result_Form = "ExcelSheet" Then

                                ' In ExcelSheet mode the form is never shown: Load_Event_Code is
                                ' called directly, then ExportToExcel. The active workbook's name
                                ' is captured first, because copying sheets later makes a
                                ' different workbook active.
                                GlobalVariable1.STartProgressBar()
                                frm.Load_Event_Code()
                                Dim Wb_Name As String = Globals.ThisAddIn.Application.ActiveWorkbook.Name
                                ' Both lists are cleared just before ExportToExcel, so the copy
                                ' and delete steps below see only names present after this sheet's
                                ' export.
                                GlobalVariable1.AryClassifyFld.Clear()
                                GlobalVariable1.AryClassifyDel.Clear()
                                ' With alerts off, the sheet deletes and saves below don't prompt.
                                ' Alerts and screen updating are turned back on at the end of the
                                ' run, whether it completes or fails.
                                Globals.ThisAddIn.Application.DisplayAlerts = False
                                Globals.ThisAddIn.Application.ScreenUpdating = False
                                frm.ExportToExcel()
                                Try
                                    If WB_Status = "New" Then
                                        Dim lstring_WBLocation As String = GlobalVariable1.WB_Location
                                        ' The new file name joins the sheet name, the workbook
                                        ' position (i + 1) and the chosen name: sheet Sales in the
                                        ' second workbook with name Aging gives Sales_2_Aging.
                                        ' SaveAs joins location and name directly, so the location
                                        ' must end with a path separator.
                                        Dim lstring_WBName As String = lobjString_Sheet & "_" & (i + 1) & "_" & GlobalVariable1.WB_Name
                                        Dim lint_Count As Integer = 0
                                        lint_Count = GlobalVariable1.AryClassifyFld.Count
                                        ' There is one Case per count from 1 to 15. The listed
                                        ' sheets are selected together, the first is activated,
                                        ' and the group is copied. Sheets.Copy with no target
                                        ' creates a new workbook holding those sheets and makes it
                                        ' active. A count of 0 or above 15 leaves by Exit Try, so
                                        ' nothing is saved and no AryClassifyDel sheet is deleted
                                        ' for that sheet.
                                        Select Case lint_Count
                                            Case 1
                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Select()

                                                Globals.ThisAddIn.Application.Sheets(GlobalVariable1.AryClassifyFld(0)).Activate()
                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Copy()

                                            Case 2
                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Select()

                                                Globals.ThisAddIn.Application.Sheets(GlobalVariable1.AryClassifyFld(0)).Activate()
                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Copy()
                                            Case 3
                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2)}).Select()

                                                Globals.ThisAddIn.Application.Sheets(GlobalVariable1.AryClassifyFld(0)).Activate()
                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2)}).Copy()
                                            Case 4
                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3)}).Select()

                                                Globals.ThisAddIn.Application.Sheets(GlobalVariable1.AryClassifyFld(0)).Activate()
                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3)}).Copy()
                                            Case 5
                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4)}).Select()

                                                Globals.ThisAddIn.Application.Sheets(GlobalVariable1.AryClassifyFld(0)).Activate()
                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4)}).Copy()
                                            Case 6
                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5)}).Select()
                                                Globals.ThisAddIn.Application.Sheets(GlobalVariable1.AryClassifyFld(0)).Activate()
                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5)}).Copy()

                                            Case 7
                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6)}).Select()
                                                Globals.ThisAddIn.Application.Sheets(GlobalVariable1.AryClassifyFld(0)).Activate()
                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6)}).Copy()

                                            Case 8
                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7)}).Select()
                                                Globals.ThisAddIn.Application.Sheets(GlobalVariable1.AryClassifyFld(0)).Activate()
                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7)}).Copy()

                                            Case 9
                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8)}).Select()
                                                Globals.ThisAddIn.Application.Sheets(GlobalVariable1.AryClassifyFld(0)).Activate()
                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8)}).Copy()

                                            Case 10
                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9)}).Select()
                                                Globals.ThisAddIn.Application.Sheets(GlobalVariable1.AryClassifyFld(0)).Activate()
                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9)}).Copy()
                                            Case 11
                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10)}).Select()
                                                Globals.ThisAddIn.Application.Sheets(GlobalVariable1.AryClassifyFld(0)).Activate()
                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10)}).Copy()
                                            Case 12
                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11)}).Select()
                                                Globals.ThisAddIn.Application.Sheets(GlobalVariable1.AryClassifyFld(0)).Activate()
                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11)}).Copy()

                                            Case 13
                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11), AryClassifyFld(12)}).Select()
                                                Globals.ThisAddIn.Application.Sheets(GlobalVariable1.AryClassifyFld(0)).Activate()
                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11), AryClassifyFld(12)}).Copy()

                                            Case 14
                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11), AryClassifyFld(12), AryClassifyFld(13)}).Select()
                                                Globals.ThisAddIn.Application.Sheets(GlobalVariable1.AryClassifyFld(0)).Activate()
                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11), AryClassifyFld(12), AryClassifyFld(13)}).Copy()

                                            Case 15
                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11), AryClassifyFld(12), AryClassifyFld(13), AryClassifyFld(14)}).Select()
                                                Globals.ThisAddIn.Application.Sheets(GlobalVariable1.AryClassifyFld(0)).Activate()
                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4), AryClassifyFld(5), AryClassifyFld(6), AryClassifyFld(7), AryClassifyFld(8), AryClassifyFld(9), AryClassifyFld(10), AryClassifyFld(11), AryClassifyFld(12), AryClassifyFld(13), AryClassifyFld(14)}).Copy()
                                            Case Else
                                                Exit Try
                                        End Select
                                        ' The workbook holding the copied sheets is still active
                                        ' here, so SaveAs writes the new file in the xlsx workbook
                                        ' format. ChDir also moves the process's current directory
                                        ' to the location.
                                        Dim NewWorkBook As Excel._Workbook = CType(Globals.ThisAddIn.Application.ActiveWorkbook, Excel._Workbook)
                                        ChDir(lstring_WBLocation)
                                        Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(lstring_WBLocation & lstring_WBName, Excel.XlFileFormat.xlOpenXMLWorkbook)
                                        ' Go back to the source workbook to remove the sheets
                                        ' listed in AryClassifyDel; it stays active, so later
                                        ' sheets export into it.
                                        Globals.ThisAddIn.Application.Workbooks(Wb_Name).Activate()
                                        ' Each name in AryClassifyDel is deleted from the source
                                        ' workbook. A name that is not a sheet there throws, and
                                        ' the catch below ends the remaining deletes for this
                                        ' sheet.
                                        For k As Integer = 0 To GlobalVariable1.AryClassifyDel.Count - 1
                                            Dim lobjString_WsName As String = Nothing
                                            lobjString_WsName = GlobalVariable1.AryClassifyDel(k).ToString()
                                            Globals.ThisAddIn.Application.DisplayAlerts = False
                                            Globals.ThisAddIn.Application.Sheets(lobjString_WsName).Delete()
                                        Next
                                    End If
                                Catch ex As Exception
                                    ' Any failure while copying, saving or deleting shows its
                                    ' exception message, and the loop then goes on with the next
                                    ' sheet name.
                                    MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                End Try
                            End If
                            frm.Dispose()
                        End If

                        ' Runs for every requested sheet name, found or not, in ResultForm mode as
                        ' well as ExcelSheet mode.
                        GlobalVariable1.EndProgressBar()
                        ' After a New_WB export, the active workbook here is the source again.
                        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                    Next

                    ' Saves the workbook once more after all its sheets are done, before the next
                    ' workbook is activated.
                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                Next

            Catch ex As Exception
                ' Any error not caught inside the loops ends the whole run: the remaining
                ' workbooks and sheets are not processed, and the text in WINCER_Err_Msg is shown
                ' instead of the exception's message.
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                Me.Close()
                GlobalVariable1.EndProgressBar()
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
                MessageBox.Show(GlobalVariable1.WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                Exit Sub
            End Try

            ' On normal completion this is the same clean-up as the failure path, without a
            ' message.
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            Me.Close()
            GlobalVariable1.EndProgressBar()
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
        End If
    End Sub
End Class

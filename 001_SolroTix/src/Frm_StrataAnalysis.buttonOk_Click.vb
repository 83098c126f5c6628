' Runs a numeric strata analysis for each field checked on the form, then merges the per-field
' result sheets into the original worksheet. The grid intervals are first checked and copied into
' the shared gLowerBound and gUpperBound lists. For each checked field, the form settings go into
' the gRe* globals and their ALgRe* audit copies, results load through FrmResultsEarlyBinding and
' Load_to_Excel_Sheet, and the row count is logged. Afterwards, the sheets listed in Ary_SheetName
' are copied into Org_SheetName, side by side (row-wise) or stacked (column-wise), deleted, and
' their columns formatted by header text. Option Compare Text makes = and <> on strings ignore
' case, so flags such as "True" or "Yes" match in any casing.
Option Compare Text

Imports System.Reflection.Emit
Imports WINCER_PF.commonFunctionUtilities
Imports WINCER_GRD
Imports System.Runtime.Serialization.Formatters.Binary
Imports Microsoft.Office.Interop.Excel

Partial Public Class Frm_StrataAnalysis
    Inherits Form

    ''' <summary>
    ''' The work runs in three stages: interval validation, one pass per checked field, and the
    ''' sheet merge. An uncaught error in the validation or the passes lands in the outer Catch.
    ''' Errors in the merge stage are swallowed by its own Try.
    ''' </summary>
    Private Sub buttonOk_Click(sender As Object, e As EventArgs) Handles buttonOk.Click

        ' Because of Option Compare Text, "true" or "TRUE" also takes this branch. The lambda path
        ' returns before any Excel setting or global below is touched.
        If eLambda_Status = "True" Then
            eLambda_ByStrata_Function()
            Exit Sub
        End If

        

        ' These stay off until the end of this handler. Every Exit Sub below switches them back
        ' on first.
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Globals.ThisAddIn.Application.DisplayAlerts = False

        ' Ary_SheetName is read by the merge stage as the list of sheets to copy and delete.
        ' Clearing it first keeps names from an earlier run out of that list.
        Ary_SheetName.Clear()
        EmptyGlobalVariables()

        gReActualcond = Nothing
        ' Rows.Count may include the grid's blank new-entry row, which is why the bound loop below
        ' stops one row short of it.
        Dim TotRows As Integer = dgIntervals.Rows.Count

        'Global Declarations
        gLowerBound.Clear()
        gUpperBound.Clear()
        gReGroupBy = Nothing
        gReGroupByQry = Nothing

        Dim rowCount As Integer = dgIntervals.RowCount
        ' With no rows at all, the user is sent back to the first tab and DialogResult.None keeps
        ' the dialog from closing on its own.
        If dgIntervals.RowCount = 0 Then

            tabCtrlNumericStrat.SelectedIndex = 0

            MessageBox.Show("Please fill the Intervals", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
            Me.DialogResult = DialogResult.None
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Exit Sub

        ElseIf (dgIntervals.RowCount = 1 And dgIntervals.Rows(0).Cells(0).Value = Nothing) Then

            tabCtrlNumericStrat.SelectedIndex = 0
            MessageBox.Show("Please fill the Intervals", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
            Me.DialogResult = DialogResult.None
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Exit Sub
        End If

        Try

            Dim dtFrom As DataGridView
            ' Both lists were cleared above, so this branch fills them afresh from the grid, one
            ' lower and one upper bound per row.
            If gLowerBound.Count = 0 And gUpperBound.Count = 0 Then
                dtFrom = dgIntervals
                ' Worked example: three filled intervals plus the entry row give TotRows = 4, so x
                ' runs 0 to 2 and the last row is never read.
                For x = 0 To TotRows - 2
                    ' Cell values are stored as they are, not converted. A non-numeric value in
                    ' either column stops the whole run, and the lists keep whatever rows were
                    ' added before it.
                    If IsNumeric(dtFrom.Rows(x).Cells(0).Value) = True Then
                        gLowerBound.Add(dtFrom.Rows(x).Cells(0).Value)
                    Else
                        tabCtrlNumericStrat.SelectedIndex = 0
                        MessageBox.Show("Please enter numeric values for stratums", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                        Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                        Me.DialogResult = DialogResult.None
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Exit Sub
                    End If
                    If IsNumeric(dtFrom.Rows(x).Cells(1).Value) = True Then
                        gUpperBound.Add(dtFrom.Rows(x).Cells(1).Value)
                    Else
                        tabCtrlNumericStrat.SelectedIndex = 0
                        MessageBox.Show("Please enter numeric values for stratums", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                        Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                        Me.DialogResult = DialogResult.None
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Exit Sub
                    End If
                Next
                dtFrom = Nothing
            End If

            Try
                ' Any error from the saved-template step is swallowed, so the analysis still runs
                ' even if the selected template row cannot be deleted.
                If SavedTemplate_UpdateStatus = "True" Then
                    SavedTemplate_ModifiedStatus = "True"
                    Delete_SavedTemplate_SelectedRow()
                End If
            Catch ex As Exception

            End Try

            EmptyGlobalVariables()

            gmax = Nothing
            gmin = Nothing
            Dim max As Integer
            ' gmin comes from the first row's lower bound and gmax from the upper bound of row
            ' Rows.Count - 2, the last row the bound loop read. For example, 4 rows give max = 3
            ' and gmax from row 2. If either read fails, the value stays Nothing.
            max = dgIntervals.Rows.Count - 1
            Try
                gmin = dgIntervals.Rows(0).Cells(0).Value
                gmax = dgIntervals.Rows(max - 1).Cells(1).Value
            Catch ex As Exception
            End Try

            GFName = "StrataAnalysis"
            ' Each checked field gets its own pass with its own result sheet. All gRe* globals are
            ' reassigned per pass from the same form controls, and only the field name changes.
            For iField = 0 To cboFieldToStratify.CheckedItems.Count - 1             'for showing the result in different sheets

                ' Both field globals get the same bracketed name, so one field serves as both
                ' first and second field of the analysis.
                gReFirstFld = "[" & cboFieldToStratify.CheckedItems.Item(iField).ToString & "]"
                gReSecFld = "[" & cboFieldToStratify.CheckedItems.Item(iField).ToString & "]"
                gReMinVal = txtResultMinValue.Text
                gReMaxVal = txtResultMaxValue.Text
                gReIncrVal = txtResultIncrementValue.Text
                ' A blank or all-space condition trims to an empty string, which = Nothing treats
                ' as equal. OptAll turns a non-empty condition into a WHERE clause. With OptRange,
                ' gReActualcond is not assigned here, so it keeps the Nothing set before the loop.
                If OptAll.Checked = True And Trim(txtCondition.Text) = Nothing Then
                    gReCondtoDisp = Nothing
                    gReActualcond = Nothing
                ElseIf OptAll.Checked = True And Trim(txtCondition.Text) <> Nothing Then
                    gReCondtoDisp = Trim(txtCondition.Text)
                    gReActualcond = " WHERE " & Trim(txtCondition.Text)
                ElseIf OptRange.Checked = True And Trim(txtCondition.Text) = Nothing Then
                    gReCondtoDisp = Trim(txtCondition.Text)
                ElseIf OptRange.Checked = True And Trim(txtCondition.Text) <> Nothing Then
                    gReCondtoDisp = Trim(txtCondition.Text)
                End If
                ' If neither option is checked, gRePeriodType keeps its earlier value. The same
                ' two buttons later decide how the result sheets are merged.
                If Rb_RowWise.Checked = True Then
                    gRePeriodType = "Row-Wise"
                ElseIf Rb_ColWise.Checked = True Then
                    gRePeriodType = "Column-Wise"
                End If
                gReRngFrom = txtFrom.Text
                gReRngTo = txtTo.Text
                EmptyAuditLogVariables()


                ' The ALgRe* copies feed the audit log and are written again after the form
                ' closes.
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
                Try
                    ' Bounds are joined with commas and the trailing comma is trimmed. Lower
                    ' bounds 0, 100 and 500 become "0,100,500". Any error while joining is ignored
                    ' and leaves the string as built so far.
                    For iFrom = 0 To gLowerBound.Count - 1
                        ALgLowerBound = ALgLowerBound & gLowerBound(iFrom) & ","
                    Next
                    ALgLowerBound = ALgLowerBound.TrimEnd(",")
                    For iTo = 0 To gUpperBound.Count - 1
                        AlgUpperBound = AlgUpperBound & gUpperBound(iTo) & ","
                    Next
                    AlgUpperBound = AlgUpperBound.TrimEnd(",")
                Catch ex As Exception
                End Try
                ALgReActualFuncName = "StrataAnalysis"


                'getting the selected output fields'--
                ALgRechkFunc = "StrataAnalysis"

                Try
                    ' A new list is built on every pass, holding only the output fields checked in
                    ' Lst_SelInputFld, in list order.
                    gRESelFld_ToDis = New ArrayList
                    For iOutputFld = 0 To Lst_SelInputFld.Items.Count - 1

                        If Lst_SelInputFld.GetItemChecked(iOutputFld) Then
                            gRESelFld_ToDis.Add(Lst_SelInputFld.Items.Item(iOutputFld).ToString)
                        End If
                    Next
                Catch ex As Exception
                End Try

                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                Globals.ThisAddIn.Application.DisplayFormulaBar = True

                ' Closing the form does not end this handler. The rest of this pass, any later
                ' passes and the merge stage still run afterwards.
                Me.Close()
                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault

                ALgReFirstFld = gReFirstFld
                ALgReSecFld = gReSecFld
                ALgReMinVal = gReMinVal
                ALgReMaxVal = gReMaxVal
                ALgReIncrVal = gReIncrVal
                ALgReintFld = gReintFld
                ALgRePeriodType = gRePeriodType
                ALgReCondtoDisp = gReCondtoDisp
                ALgReActualcond = gReActualcond
                ALgReRngFrom = gReRngFrom
                ALgReRngTo = gReRngTo
                ' Both strings are reset before the second join. Otherwise the bounds would be
                ' appended to the first result, turning "0,100,500" into "0,100,5000,100,500".
                ALgLowerBound = Nothing
                AlgUpperBound = Nothing
                Try
                    For iFrom = 0 To gLowerBound.Count - 1
                        ALgLowerBound = ALgLowerBound & gLowerBound(iFrom) & ","
                    Next
                    ALgLowerBound = ALgLowerBound.TrimEnd(",")
                    For iTo = 0 To gUpperBound.Count - 1
                        AlgUpperBound = AlgUpperBound & gUpperBound(iTo) & ","
                    Next
                    AlgUpperBound = AlgUpperBound.TrimEnd(",")
                Catch ex As Exception
                End Try
                ALgReActualFuncName = "StrataAnalysis"

                ' The grid reset runs only when the trendline flag is "Yes" and eCTemp is not
                ' "Yes".
                If BG_TrendLine_Status = "Yes" And eCTemp <> "Yes" Then   'added for trendline
                    Empty_Gridview_on_page_Load()
                End If


                'CONNECTION TO WINCER_TCAL FOR GETTING FILTERED RECORDS
                Dim frmResults As New FrmNavigate

                ' The progress bar starts once per pass. EndProgressBar is called on each way out
                ' of the pass, including once more after the load.
                STartProgressBar()

                With frmResults

                    ' If loading fails, the message is shown and the loop stops. The remaining
                    ' fields are not run, and the sheets loaded so far are merged.
                    If FrmResultsEarlyBinding() = True Then
                        ' An empty first table means nothing is written to Excel for this field,
                        ' so no sheet from this pass is merged. The pass is still logged below
                        ' with a count of zero.
                        If cDs.Tables(0).Rows.Count = 0 Then

                            EndProgressBar()

                        Else
                            Load_to_Excel_Sheet()
                        End If
                    Else
                        MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                        EndProgressBar()
                        Exit For
                    End If


                    EndProgressBar()


                    'addition for Audit_Log
                    AddToAuditLog(cDs.Tables(0).Rows.Count)

                End With
            Next

            Try
                ' Row-wise merge: each result block is pasted to the right of what Org_SheetName
                ' already holds, so the fields sit side by side.
                If Rb_RowWise.Checked = True Then
                    Globals.ThisAddIn.Application.Sheets(Org_SheetName).Select()
                    Globals.ThisAddIn.Application.Range("A1").Select()

                    For i = 0 To Ary_SheetName.Count - 1
                        Dim strTempName As String = Nothing
                        strTempName = Ary_SheetName.Item(i).ToString
                        Globals.ThisAddIn.Application.Sheets(strTempName).Select()
                        Globals.ThisAddIn.Application.Range("A1").Select()
                        ' The block runs from A1 rightward to the last filled cell in row 1, then
                        ' down to the last filled cell below it. A gap in the header row or in
                        ' column A cuts the copy short there.
                        Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(XlDirection.xlToRight)).Select()
                        Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(XlDirection.xlDown)).Select()
                        Globals.ThisAddIn.Application.Selection.Copy()
                        Globals.ThisAddIn.Application.Sheets(Org_SheetName).Select()
                        Dim rowcnt As Integer = 0
                        ' The paste column is one past the used-range column count. A sheet using
                        ' columns A to D gives 4, so the block lands at column 5 (E).
                        rowcnt = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                        rowcnt = rowcnt + 1
                        Globals.ThisAddIn.Application.Cells(1, rowcnt).Select()
                        Globals.ThisAddIn.Application.ActiveSheet.Paste()
                        Globals.ThisAddIn.Application.Cells.EntireColumn.AutoFit()
                        Globals.ThisAddIn.Application.Range("A1").Select()


                    Next
                    ' Alerts stay off so Excel deletes each sheet without asking for confirmation.
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    For i = 0 To Ary_SheetName.Count - 1
                        Dim strTempName As String = Nothing
                        strTempName = Ary_SheetName.Item(i).ToString
                        Globals.ThisAddIn.Application.Sheets(strTempName).Select()
                        ' Copy mode is cleared before each sheet is deleted, which drops the
                        ' pending copy left over from the paste loop.
                        Globals.ThisAddIn.Application.Application.CutCopyMode = False
                        Globals.ThisAddIn.Application.ActiveWindow.SelectedSheets.Delete()
                    Next

                    Globals.ThisAddIn.Application.Sheets(Org_SheetName).Select()
                    Globals.ThisAddIn.Application.Range("A1").Select()

                    Try
                        Globals.ThisAddIn.Application.ScreenUpdating = False
                        Globals.ThisAddIn.Application.DisplayAlerts = False

                        Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
                        Dim celldata As String = Nothing
                        ' Only row 1, columns 50 down to 1, is scanned. Headers beyond column 50
                        ' get no formatting.
                        Dim i As Integer = 50
                        Do While i >= 1
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).Select()
                            ' An empty cell converts to an empty string, which falls into the
                            ' final Else, so blank columns also get the Comma style.
                            celldata = Convert.ToString(Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).Value)

                            ' String.Contains is case-sensitive and ignores Option Compare Text.
                            ' The checks run in order, so a header holding both "Range" and "Cnt"
                            ' is treated as a range column.
                            If celldata.Contains("Range") Then
                                Try
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).Select()
                                    ' The selected cell's address goes through REMOVEALPHA, and
                                    ' the result is used as the key for Columns(...).
                                    Dim SEL_ADD = Globals.ThisAddIn.Application.Selection.Address
                                    SEL_ADD = REMOVEALPHA(SEL_ADD)
                                    Globals.ThisAddIn.Application.ActiveSheet.Columns("" & SEL_ADD & "").EntireColumn.Select()
                                    Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight

                                Catch ex As Exception

                                End Try

                            ElseIf celldata.Contains("PercOfCount") Then

                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).EntireColumn.Style = "Comma"

                            ElseIf celldata.Contains("Cnt") Then
                            Else
                                ' Any header matching none of the words above gets the Comma
                                ' style. Headers containing "Cnt" are the only ones left
                                ' unformatted.
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).EntireColumn.Style = "Comma"
                            End If
                            i = i - 1
                        Loop

                        Globals.ThisAddIn.Application.Cells(1, 1).Select()
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = XlHAlign.xlHAlignCenter

                        EmpCol()
                        EmpRow()

                        Try
                            ' Only two to five stratified fields have a matching CondN routine. A
                            ' single field, or more than five, gets no extra step here.
                            If cboFieldToStratify.CheckedItems.Count = 5 Then
                                Cond5()
                            ElseIf cboFieldToStratify.CheckedItems.Count = 4 Then
                                Cond4()
                            ElseIf cboFieldToStratify.CheckedItems.Count = 3 Then
                                Cond3()
                            ElseIf cboFieldToStratify.CheckedItems.Count = 2 Then
                                Cond2()
                            End If
                        Catch ex As Exception
                        End Try

                        Globals.ThisAddIn.Application.Range("A1").Select()
                    Catch ex As Exception
                    End Try

                    EndProgressBar()
                ElseIf Rb_ColWise.Checked = True Then
                    ' Column-wise merge: each result block is pasted below what Org_SheetName
                    ' already holds, so the fields stack vertically.
                    Globals.ThisAddIn.Application.Sheets(Org_SheetName).Select()
                    Globals.ThisAddIn.Application.Range("A1").Select()

                    For i = 0 To Ary_SheetName.Count - 1
                        Dim strTempName As String = Nothing
                        strTempName = Ary_SheetName.Item(i).ToString
                        Globals.ThisAddIn.Application.Sheets(strTempName).Select()
                        Globals.ThisAddIn.Application.Range("A1").Select()

                        Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(XlDirection.xlToRight)).Select()
                        Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(XlDirection.xlDown)).Select()
                        Globals.ThisAddIn.Application.Selection.Copy()
                        Globals.ThisAddIn.Application.Sheets(Org_SheetName).Select()
                        Dim rowcnt As Integer = 0



                        ' The paste row is one past the used-range row count. A sheet using 12
                        ' rows gives row 13.
                        rowcnt = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count

                        rowcnt = rowcnt + 1
                        Globals.ThisAddIn.Application.Cells(rowcnt, 1).Select()
                        Globals.ThisAddIn.Application.ActiveSheet.Paste()
                        Globals.ThisAddIn.Application.Cells.EntireColumn.AutoFit()
                        Globals.ThisAddIn.Application.Range("A1").Select()

                        ' Each pasted block's header row is centered as it lands, since the
                        ' header-row centering after the row-wise merge is not done on this path.
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(rowcnt, 1).EntireRow.HorizontalAlignment = XlHAlign.xlHAlignCenter

                        Globals.ThisAddIn.Application.Range("A1").Select()


                    Next
                    Globals.ThisAddIn.Application.DisplayAlerts = False

                    For i = 0 To Ary_SheetName.Count - 1
                        Dim strTempName As String = Nothing
                        strTempName = Ary_SheetName.Item(i).ToString
                        Globals.ThisAddIn.Application.Sheets(strTempName).Select()
                        Globals.ThisAddIn.Application.Application.CutCopyMode = False
                        Globals.ThisAddIn.Application.ActiveWindow.SelectedSheets.Delete()
                    Next

                    Globals.ThisAddIn.Application.Sheets(Org_SheetName).Select()
                    Globals.ThisAddIn.Application.Range("A1").Select()

                    Try
                        Globals.ThisAddIn.Application.ScreenUpdating = False
                        Globals.ThisAddIn.Application.DisplayAlerts = False

                        Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
                        Dim celldata As String = Nothing
                        Dim i As Integer = 50
                        Do While i >= 1
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).Select()
                            celldata = Convert.ToString(Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).Value)

                            If celldata.Contains("Range") Then
                                Try
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).Select()
                                    Dim SEL_ADD = Globals.ThisAddIn.Application.Selection.Address
                                    SEL_ADD = REMOVEALPHA(SEL_ADD)
                                    Globals.ThisAddIn.Application.ActiveSheet.Columns("" & SEL_ADD & "").EntireColumn.Select()
                                    Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight

                                Catch ex As Exception

                                End Try

                            ElseIf celldata.Contains("PercOfCount") Then

                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).EntireColumn.Style = "Comma"

                            ElseIf celldata.Contains("Cnt") Then
                            Else
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).EntireColumn.Style = "Comma"
                            End If
                            i = i - 1

                        Loop
                        ' Unlike the row-wise path, no CondN routine runs after the column-wise
                        ' merge.
                        Globals.ThisAddIn.Application.Cells(1, 1).Select()
                       
                        EmpCol()
                        EmpRow()
                        Globals.ThisAddIn.Application.Range("A1").Select()
                    Catch ex As Exception
                    End Try


                    EndProgressBar()

                End If


            Catch ex As Exception
            End Try

        Catch ex As Exception
            ' A failure before or during the per-field loop closes the form and shows
            ' WINCER_Err_Msg. It switches ScreenUpdating and DisplayAlerts back on before exiting.
            Me.Close()
            Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
            EndProgressBar()

            MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Exit Sub
        End Try
        ' This restores the Excel settings that were switched off at the start. It is reached
        ' when the run completes, when loading a field fails, or when merge errors are swallowed.
        Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Globals.ThisAddIn.Application.DisplayAlerts = True
    End Sub
End Class

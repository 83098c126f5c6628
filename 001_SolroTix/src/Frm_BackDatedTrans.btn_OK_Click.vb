' Handles the OK button: it checks the form's choices, prepares the chosen worksheet, and then
' either records the run as a template or runs the backdated, duplicate and gap checks at once.
' Option Compare Text makes every string "=" and Contains-free comparison here case-insensitive,
' so header matching at 105 and the placeholder checks ignore case. Control flows from the
' validation chain, to removing any saved template row, to opening and activating the workbook.
' For sorted data it then cleans, sorts, saves and reopens the sheet before branching on eCTemp.
' Alerts and screen updating are switched off for the run and switched back on whether it ends
' normally or through the outer Catch.
Option Compare Text
Imports System.IO
Imports WINCER_PF
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class Frm_BackDatedTrans
    Inherits System.Windows.Forms.Form

    Private Sub btn_OK_Click(sender As Object, e As EventArgs) Handles btn_OK.Click

        ' When eLambda_Status is "True", eLambda_BackdatedEntires_Function takes over the click
        ' and none of the checks below run.
        If eLambda_Status = "True" Then
            eLambda_BackdatedEntires_Function()
            Exit Sub
        End If
        ' Only the "select workbook" option needs a path; the current-workbook option uses
        ' ActiveWorkbook at 73.
        If rb_SelectWorkbook.Checked = True And txt_WorkbookPath.Text = "" Then
            MessageBox.Show("Please select the workbook.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        If chk_DispBackDated.Checked = False And chk_DispDuplicates.Checked = False And chk_DispGaps.Checked = False Then
            MessageBox.Show("Please select at least one select option", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        ' The primary and date fields are required only for the backdated and duplicate checks,
        ' and an unchosen combo is detected by its placeholder text.
        If (chk_DispBackDated.Checked = True Or chk_DispDuplicates.Checked = True) Then
            If cb_SelectPrimaryField.SelectedItem = "-----------Select Primary Field-----------" Then
                MessageBox.Show("Please select the primary field.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            If cb_SelectDateField.SelectedItem = "-------------Select Date Field-------------" Then
                MessageBox.Show("Please select the date field.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        End If
        If chk_DispBackDated.Checked = False And chk_DispDuplicates.Checked = False And chk_DispGaps.Checked = False Then
            MessageBox.Show("Please select the result options.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        If chk_DispBackDated.Checked = True Or chk_DispDuplicates.Checked = True Then
            ' Backdated or duplicate results need at least one output mode, comments or
            ' extraction.
            If chk_AddComments.Checked = False And Chk_ExtractResults.Checked = False Then
                MessageBox.Show("Please select the display options.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        End If
        ' Under VB's rules a combo with no selection (Nothing) compares equal to "", so an
        ' unselected gap field is also caught here.
        If chk_DispGaps.Checked = True And cb_SelectGapField.SelectedItem = "" Then
            MessageBox.Show("Please select the field for which the gap has to be found.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        ' Template mode needs a display field. This is checked here, before the saved template row
        ' is removed and before alerts and screen updating are switched off.
        If eCTemp = "Yes" And Lst_SelInputFld.CheckedItems.Count = 0 Then
            MessageBox.Show("Please select a Field from Select Fields.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Try
            ' When an existing saved template is being edited, its row is removed once the checks
            ' above have passed, so it can be recorded again. Any failure here is ignored so the
            ' run still goes ahead.
            If SavedTemplate_UpdateStatus = "True" Then
                SavedTemplate_ModifiedStatus = "True"
                Delete_SavedTemplate_SelectedRow()
            End If

        Catch ex As Exception

        End Try
        ' Any exception from here on, including the rethrow at 85, lands in the Catch at 284,
        ' which restores alerts and screen updating and closes the form.
        Try
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Globals.ThisAddIn.Application.ScreenUpdating = False
            STartProgressBar()
            Dim workSheetName As String
            ' pathname is kept outside this method because the sorted-data branch reopens the
            ' workbook from it at 169-170.
            If rb_CurrentWorkbook.Checked = True Then
                pathname = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
            Else
                pathname = txt_WorkbookPath.Text
                Try
                    ' If the chosen workbook is not the active one after a failure here, the run
                    ' stops with a message.
                    Globals.ThisAddIn.Application.Workbooks.Open(pathname, IgnoreReadOnlyRecommended:=True)
                    ' Activating the opened workbook makes every later ActiveWorkbook and
                    ' ActiveSheet reference point at it.
                    Globals.ThisAddIn.Application.Workbooks(Path.GetFileNameWithoutExtension(pathname)).Activate()
                Catch ex As Exception
                    ' An error is tolerated when the requested file is still the active workbook,
                    ' so the run continues as though the open had succeeded.
                    If Globals.ThisAddIn.Application.ActiveWorkbook Is Nothing OrElse Globals.ThisAddIn.Application.ActiveWorkbook.FullName <> pathname Then
                        GlobalVariable1.EndPrb()
                        MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Throw
                    End If
                End Try
            End If
            workSheetName = cb_SelectWorksheet.SelectedItem.ToString
            Dim prifield As String
            prifield = cb_SelectPrimaryField.SelectedItem.ToString
            Dim datfield As String
            datfield = cb_SelectDateField.SelectedItem.ToString

            ' All later ActiveSheet, Selection and ActiveCell references depend on this
            ' activation.
            Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(workSheetName).Activate()
            Dim firstVal As Int32 = 0
            Dim startColumn As Int32 = 0
            Dim EndRow As Int32 = 0
            Dim AlphabetCol As String = ""
            ' Rows are reordered only for sorted data with a character-type primary field;
            ' otherwise the sheet is left in its original order.
            If rb_SortedData.Checked = True Then
                If charFields.Contains(prifield) = True Then
                    ' startColumn first holds the used-range column count, so the copy lands in
                    ' the first column to the right. For example, with 5 used columns and the
                    ' primary field in column 3, the copy goes to column 6 with header prifield &
                    ' "Asc".
                    startColumn = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                    EndRow = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                    For i As Integer = 1 To startColumn
                        If Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).Value = prifield Then
                            Globals.ThisAddIn.Application.ActiveSheet.Columns(i).Select()
                            Globals.ThisAddIn.Application.Selection.Copy()
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, startColumn + 1).Select()
                            Globals.ThisAddIn.Application.ActiveSheet.Paste()
                            Globals.ThisAddIn.Application.CutCopyMode = False
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, startColumn + 1).Value = prifield & "Asc"
                            Globals.ThisAddIn.Application.ActiveSheet.Columns(startColumn + 1).Select()
                            Exit For
                        End If
                    Next

                    ' startColumn is reused for the selection's column count, which is 1 after the
                    ' single helper column was selected, so the inner loop runs once per row.
                    startColumn = Globals.ThisAddIn.Application.Selection.Columns.Count

                    ' With a whole column selected, the active cell is in row 1, so firstVal is 1
                    ' and the header row is skipped below.
                    firstVal = Globals.ThisAddIn.Application.ActiveCell.Row
                    For k As Integer = 1 To EndRow

                        For j As Integer = 1 To startColumn
                            ' Raising k to 2 on the first pass skips the header. Because the loop
                            ' variable was changed, the next pass starts at 3: with EndRow = 4,
                            ' rows 2, 3 and 4 are cleaned.
                            If k = 1 And firstVal = 1 Then
                                k = k + 1
                                With Globals.ThisAddIn.Application.Selection.Cells(k, j)
                                    Try
                                        ' The leading apostrophe makes Excel store the cleaned
                                        ' value as text. A failure on one cell is swallowed so the
                                        ' remaining rows are still processed.
                                        Globals.ThisAddIn.Application.Selection.Cells(k, j).value = "'" & REMOVENUMERIC(Globals.ThisAddIn.Application.Selection.Cells(k, j).value)
                                        Globals.ThisAddIn.Application.Selection.Cells(k, j).value = REMOVESpace(Globals.ThisAddIn.Application.Selection.Cells(k, j).value)
                                    Catch ex As Exception
                                    End Try
                                End With

                            Else

                                With Globals.ThisAddIn.Application.Selection.Cells(k, j)
                                    Try
                                        Globals.ThisAddIn.Application.Selection.Cells(k, j).value = "'" & REMOVENUMERIC(Globals.ThisAddIn.Application.Selection.Cells(k, j).value)
                                        Globals.ThisAddIn.Application.Selection.Cells(k, j).value = REMOVESpace(Globals.ThisAddIn.Application.Selection.Cells(k, j).value)
                                    Catch ex As Exception

                                    End Try
                                End With
                            End If

                        Next


                    Next


                    ' An address such as "$F$1" splits on "$" into "", "F" and "1", so index 1
                    ' gives the helper column's letter, "F".
                    Dim colLetter As String = Split(Globals.ThisAddIn.Application.ActiveCell.Address, "$")(1)
                    ' The used-range address, such as "$A$1:$F$200", becomes the sort range once
                    ' "$" is stripped at 159.
                    Dim REFEREN As String = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address
                    ' Clearing earlier sort fields leaves the cleaned helper column as the only
                    ' sort key.
                    Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(workSheetName).Sort.SortFields.Clear()

                    With Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(workSheetName).Sort.SortFields
                        .Add(Key:=Globals.ThisAddIn.Application.ActiveSheet.Range(colLetter & ":" & colLetter), SortOn:=Microsoft.Office.Interop.Excel.XlSortOn.xlSortOnValues, Order:=Microsoft.Office.Interop.Excel.XlSortOrder.xlAscending, DataOption:=Microsoft.Office.Interop.Excel.XlSortDataOption.xlSortNormal)
                    End With
                    With Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(workSheetName).Sort
                        .SetRange(Globals.ThisAddIn.Application.ActiveSheet.Range(REFEREN.Replace("$", "")))
                        ' xlYes keeps the header row fixed at the top while the data rows are
                        ' sorted.
                        .Header = Microsoft.Office.Interop.Excel.XlYesNoGuess.xlYes
                        .MatchCase = False
                        .Orientation = Microsoft.Office.Interop.Excel.Constants.xlBoth
                        .SortMethod = Microsoft.Office.Interop.Excel.XlSortMethod.xlPinYin
                        .Apply()
                    End With
                    ' The helper column is the last used column, so deleting that column removes
                    ' it and leaves the rows in the order of the cleaned key. This assumes the
                    ' used range starts in column A.
                    Globals.ThisAddIn.Application.ActiveSheet.Columns(Globals.ThisAddIn.Application.ActiveSheet.USedRange.Columns.COunt).Entirecolumn.Delete()
                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                    Globals.ThisAddIn.Application.ActiveWorkbook.Close()
                    ' The file attribute is reset to Normal before reopening, so the saved
                    ' workbook reopens writable as the active workbook for the steps below.
                    SetAttr(pathname, FileAttribute.Normal)
                    Globals.ThisAddIn.Application.Workbooks.Open(pathname, ReadOnly:=False, IgnoreReadOnlyRecommended:=True)
                End If
            End If

            EndPrb()
            ' In template mode the choices are stored in the audit-log variables and passed to
            ' AddTo_TemplateLog instead of running the analysis here.
            If eCTemp = "Yes" Then
                EmptyAuditLogVariables()
                ALgReFirstFld = cb_SelectPrimaryField.SelectedItem.ToString
                ALgReSecFld = cb_SelectDateField.SelectedItem.ToString
                ' The options build a comma list. Backdated plus Gaps gives "Backdated,Gaps," and
                ' the TrimEnd at 195 reduces it to "Backdated,Gaps".
                If chk_DispBackDated.Checked = True Then ALgRePeriodType = ALgRePeriodType & "Backdated" & ","
                If chk_DispDuplicates.Checked = True Then ALgRePeriodType = ALgRePeriodType & "Duplicates" & ","
                If chk_DispGaps.Checked = True Then
                    ALgRePeriodType = ALgRePeriodType & "Gaps" & ","
                    ALgReMinVal = cb_SelectGapField.SelectedItem.ToString
                    Dim varactualcond As String = Nothing
                    ' Headers in row 1 are scanned across gCFOrderFields.Count columns, and the
                    ' row-2 value under the gap field is recorded. If no header matches, the value
                    ' stays Nothing.
                    For icnt As Integer = 0 To gCFOrderFields.Count - 1
                        If Globals.ThisAddIn.Application.ActiveSheet.Cells(1, icnt + 1).Value = cb_SelectGapField.SelectedItem.ToString Then
                            varactualcond = Globals.ThisAddIn.Application.ActiveSheet.Cells(2, icnt + 1).Value
                            Exit For
                        End If
                    Next

                    ALgReActualcond = varactualcond
                End If
                Try
                    ALgRePeriodType = ALgRePeriodType.TrimEnd(",")

                Catch ex As Exception

                End Try

                ' Output modes follow the same pattern, for example "Comments,Extract" after
                ' trimming at 205.
                If chk_AddComments.Checked = True Then ALgReIncrVal = ALgReIncrVal & "Comments" & ","
                If Chk_ExtractResults.Checked = True Then ALgReIncrVal = ALgReIncrVal & "Extract" & ","

                Try
                    ALgReIncrVal = ALgReIncrVal.TrimEnd(",")

                Catch ex As Exception

                End Try


                If rb_OriginalData.Checked = True Then
                    ALgReRngFrom = "Original"
                ElseIf rb_SortedData.Checked = True Then
                    ALgReRngFrom = "Sorted"
                End If
                Try
                    ' Checked fields are collected in list order. If none are checked, the form is
                    ' shown again and the method returns.
                    gRESelFld_ToDis = New ArrayList
                    For intcnt = 0 To Lst_SelInputFld.Items.Count - 1
                        If Lst_SelInputFld.GetItemChecked(intcnt) = True Then
                            gRESelFld_ToDis.Add(Lst_SelInputFld.Items(intcnt).ToString)
                        End If
                    Next
                    If gRESelFld_ToDis.Count = 0 Then
                        MessageBox.Show("Please select a Field from Select Fields.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Me.Show()
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        Exit Sub
                    End If
                Catch ex As Exception

                End Try

                Try
                    ' Starting from Nothing, each field adds "name,", so fields A and B give
                    ' "A,B," and then "A,B" after TrimEnd.
                    gReintFld = Nothing
                    For intcnt = 0 To gRESelFld_ToDis.Count - 1
                        gReintFld = gReintFld & gRESelFld_ToDis(intcnt) & ","
                    Next
                    gReintFld = gReintFld.TrimEnd(",")
                Catch ex As Exception

                End Try

                Try
                    ' The worksheet name is kept in ALgReMaxVal for the template log.
                    ALgReMaxVal = cb_SelectWorksheet.SelectedItem.ToString
                Catch ex As Exception

                End Try

                ' The function name is recorded both as GFName and as temp_GFunName for the
                ' template log entry.
                GFName = "Back Dated"
                gReReRunStatus = False
                temp_GFunName = "Back Dated"

                AddTo_TemplateLog(1)

            Else
                ' Outside template mode, backdated and duplicate results go through
                ' AddDataToAccess, while gaps are handled separately below.
                If chk_DispBackDated.Checked = True Or chk_DispDuplicates.Checked = True Then
                    AddDataToAccess()
                End If
                GlobalVariable1.EndPrb()
                If (chk_DispGaps.Checked = True) Then
                    processThread.Show("Finding gaps...Please wait.")
                    Dim gapField As String = ""
                    gapField = cb_SelectGapField.SelectedItem.ToString
                    ' The gap routine is chosen by the list that holds the gap field: character,
                    ' numeric or date. A field in none of the three lists runs no gap check.
                    If charFields.Contains(gapField) = True Then
                        CharGaps()
                    ElseIf NumField.Contains(gapField) = True Then
                        GapsNumeric()
                    ElseIf DateField.Contains(gapField) = True Then
                        DateGaps()
                    End If


                End If
            End If

            GlobalVariable1.EndPrb()
            ' Selecting A1 leaves the sheet at its top-left corner when the form closes.
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
            GlobalVariable1.EndPrb()

            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Me.Close()
        Catch ex As Exception
            GlobalVariable1.EndPrb()
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Me.Close()
        End Try

    End Sub

End Class

' Runs the OK action of a form that builds date-based reports from the active Excel sheet. Under
' Option Compare Text every string "=" here ignores case, so a flag holding "TRUE" or "true"
' matches "True". The handler checks the form's inputs and fills Ary_GrpByFld. It reads
' StartingDateValue and EndingDateValue from the DMin and DMax formulas placed in a temporary row,
' then runs each checked report routine against the source sheet. Ary_NewSheets and
' Ary_NewSheetsDel are cleared before the report routines run and are read afterwards to copy,
' save and delete sheets. Alerts and screen updating are off for the run and switched back on at
' the very end.
Option Compare Text

Imports System.Windows.Forms
Imports System.Drawing.Drawing2D
Imports Wincer_HtmlTextEditor
Imports WINCER_PF.Modules
Imports Excel = Microsoft.Office.Interop.Excel
Partial Public Class Frm_MIS_3D
    Inherits System.Windows.Forms.Form

#Region "Button Functions"

    ''' <summary>
    ''' Work runs top to bottom in separate Try blocks, and most of them swallow errors. A failure
    ''' in one stage skips the rest of that stage only, and the following stages still run. The one
    ''' exception is the copy-and-save stage, which jumps to SkipDelete.
    ''' </summary>
    Private Sub buttonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonOK.Click

        ' When eLambda_Status is "True", the whole run is handed to eLambda_3D_MIS_Function. Every
        ' check and step below is skipped, including the progress bar and the Alerts and
        ' ScreenUpdating changes.
        If eLambda_Status = "True" Then
            eLambda_3D_MIS_Function()
            Exit Sub
        End If

        ' Only the placeholder entry is rejected here. Any other selected item passes on to the
        ' later checks.
        If Cbo_PrimaryFld.SelectedItem = "--Select Primary Field--" Then
            MessageBox.Show("Please Select Primary Field to perform this function.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        If Cbo_DateFld.SelectedItem = "--Select Date Field--" Then
            MessageBox.Show("Please Select Date Field to perform this function.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If


        ' At least one summarized field must be ticked. The group-by list, by contrast, may be
        ' empty.
        If Chk_SummarizedFlds.CheckedItems.Count = 0 Then
            MessageBox.Show("Please Select Summarized Field to perform this function.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' The list is rebuilt on every click with the primary field first, then the ticked
        ' group-by fields in list order. For example, primary "Region" with "Branch" and "Product"
        ' ticked gives {"Region", "Branch", "Product"}. If an exception occurs, the list stays as
        ' far as it was filled.
        Ary_GrpByFld.Clear()
        Try
            Ary_GrpByFld.Add(Cbo_PrimaryFld.SelectedItem.ToString)
            For chkindex = 0 To Chk_GrpByFlds.CheckedItems.Count - 1
                Ary_GrpByFld.Add(Chk_GrpByFlds.CheckedItems(chkindex).ToString)
            Next
        Catch ex As Exception

        End Try


        ' Both lists are cleared on each run, so sheet names from an earlier click are not copied
        ' or deleted again.
        Ary_NewSheets.Clear()
        Ary_NewSheetsDel.Clear()


        ' A target folder and a workbook name are only needed when output goes to a new workbook.
        ' Trim makes an all-blank entry count as empty.
        If Rb_NewWorkbook.Checked = True Then
            If Trim(Txt_ExistingLocation.Text) = "" Then
                MessageBox.Show("Please Select path to save workbook.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            If Trim(Txt_TempName.Text) = "" Then
                MessageBox.Show("Please Enter Workbook Name.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

        End If

        Try
            ' A day count is required only when the sum-of-days report is ticked. The text is not
            ' checked for being a number at this point.
            If Chk_SumOfDays.Checked = True Then
                If Trim(Txt_SumOfDays.Text) = "" Then
                    MessageBox.Show("Please Enter No. of Days", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If
        Catch ex As Exception

        End Try

        Try
            ' When a saved template is being updated, its selected row is deleted here. This
            ' happens after the field checks above, so it is kept if one of them exits.
            If SavedTemplate_UpdateStatus = "True" Then
                ' The modified flag is set before the row is deleted. It stays set even if the
                ' delete throws, because the exception is swallowed.
                SavedTemplate_ModifiedStatus = "True"
                Delete_SavedTemplate_SelectedRow()
            End If
        Catch ex As Exception

        End Try

        ' Alerts are off so the sheet deletions and saves below run without Excel prompts. Screen
        ' updating is off so Excel does not redraw each step. Both are switched back on after
        ' SkipDelete, on every path that gets past the checks.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False

        ' The progress bar is closed by EndProgressBar at SkipDelete. On a copy or save error it
        ' is also closed in the Catch before the jump.
        STartProgressBar()
        Dim SelectedFile As String = Nothing

        ' The source workbook and sheet names are captured now. Copy later makes a new workbook
        ' active, and these names are used to return to the source.
        SelectedFile = Globals.ThisAddIn.Application.ActiveWorkbook.Name
        ASheetName = Globals.ThisAddIn.Application.ActiveSheet.Name
        Try

            ' A blank row is inserted above the data so the DMin formula can go in B1 without
            ' overwriting any data. The row is deleted again below, which puts the data back in
            ' its original rows.
            Globals.ThisAddIn.Application.Rows("1:1").Select()
            Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlDown, CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
            Globals.ThisAddIn.Application.Range("B1").Select()
            ' DMin is written as an R1C1 formula. The three number formats end on "0", so B1 is no
            ' longer date-formatted and Value returns the serial number rather than a Date. For
            ' example, 1 Jan 2020 reads back as 43831.
            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = DMin
            Globals.ThisAddIn.Application.Range("B1").Select()
            Globals.ThisAddIn.Application.Selection.NumberFormat = "0.00"
            Globals.ThisAddIn.Application.Selection.NumberFormat = "0.0"
            Globals.ThisAddIn.Application.Selection.NumberFormat = "0"
            StartingDateValue = Globals.ThisAddIn.Application.Range("B1").Value

            ' CutCopyMode is cleared before the helper row is deleted, and the data shifts back
            ' up. A1 is selected afterwards so the next Rows("1:1") insert starts from the
            ' top-left.
            Globals.ThisAddIn.Application.Rows("1:1").Select()
            Globals.ThisAddIn.Application.Application.CutCopyMode = False
            Globals.ThisAddIn.Application.Selection.Delete(Shift:=Excel.XlDirection.xlUp)

            Globals.ThisAddIn.Application.Range("A1").Select()

            ' This repeats the same temporary-row pattern for the latest date: DMax goes into C1,
            ' its value is read as EndingDateValue, and the row is removed.
            Globals.ThisAddIn.Application.Rows("1:1").Select()
            Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlDown, CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
            Globals.ThisAddIn.Application.Range("C1").Select()
            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = DMax
            Globals.ThisAddIn.Application.Range("C1").Select()
            Globals.ThisAddIn.Application.Selection.NumberFormat = "0.00"
            Globals.ThisAddIn.Application.Selection.NumberFormat = "0.0"
            Globals.ThisAddIn.Application.Selection.NumberFormat = "0"
            EndingDateValue = Globals.ThisAddIn.Application.Range("C1").Value

            Globals.ThisAddIn.Application.Rows("1:1").Select()
            Globals.ThisAddIn.Application.Application.CutCopyMode = False
            Globals.ThisAddIn.Application.Selection.Delete(Shift:=Excel.XlDirection.xlUp)
            Globals.ThisAddIn.Application.Range("A1").Select()

            ' The source workbook is saved with its data back in place before any report runs. If
            ' any step in this block throws, the remaining steps are skipped silently and the date
            ' values keep whatever they held before.
            Globals.ThisAddIn.Application.ActiveWorkbook.Save()

        Catch ex As Exception

        End Try


        Try

            ' The source sheet is activated before every report because each routine works from
            ' the active sheet and may leave another sheet active. Reports run in a fixed order:
            ' year, quarter, month, day, weekly, sum of days, day of month, day of week. An
            ' exception in one report skips all the reports after it.
            Globals.ThisAddIn.Application.Sheets(ASheetName).Activate()

            If Chk_Years.Checked = True Then
                MIS_3D_Year()
            End If
            Globals.ThisAddIn.Application.Sheets(ASheetName).Activate()
            If Chk_Quarterly.Checked = True Then
                MIS_3D_Quarter()
            End If

            Globals.ThisAddIn.Application.Sheets(ASheetName).Activate()
            If Chk_Monthly.Checked = True Then
                MIS_3D_Months()
            End If

            Globals.ThisAddIn.Application.Sheets(ASheetName).Activate()
            If Chk_Days.Checked = True Then
                MIS_3D_Days()
            End If

            Globals.ThisAddIn.Application.Sheets(ASheetName).Activate()
            If Chk_Weekly.Checked = True Then
                MIS_Weekly()
            End If

            Globals.ThisAddIn.Application.Sheets(ASheetName).Activate()
            If Chk_SumOfDays.Checked = True Then
                MIS_SumOfDays()
            End If

            Globals.ThisAddIn.Application.Sheets(ASheetName).Activate()
            If Chk_DayOfMonth.Checked = True Then
                MIS_DayOfMonth()
            End If

            Globals.ThisAddIn.Application.Sheets(ASheetName).Activate()
            If Chk_DayOfWeek.Checked = True Then
                MIS_DayOfWeek()
            End If

            Globals.ThisAddIn.Application.Sheets(ASheetName).Activate()

        Catch ex As Exception

        End Try

        Try


            ' With the existing-workbook option, nothing is copied. The report sheets stay in the
            ' source workbook, and the Save further down stores them there.
            If Rb_NewWorkbook.Checked = True Then

                ' NewFileName is kept beyond this block because the new workbook is activated by
                ' that name after the deletions. For example, location "D:\Out" and name "Q1" give
                ' the path "D:\Out\Q1.xlsx".
                Dim NewLocation As String = Txt_ExistingLocation.Text & "\"
                NewFileName = Txt_TempName.Text & ".xlsx"
                Dim SheetCount As Integer = 0

                SheetCount = Ary_NewSheets.Count

                ' The name array passed to Sheets must hold exactly the collected names, which is
                ' why each case lists them out. Counts 1 to 16 are handled (eight reports, each a
                ' result sheet and a kept pivot sheet). With 0 names nothing is copied or saved.
                Select Case SheetCount

                    Case 1
                        ' Sheets are selected and the first one is activated before Copy. Copy
                        ' with no destination places the listed sheets into a new workbook, which
                        ' becomes the active workbook. That is why SaveAs below acts on the new
                        ' file.
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_NewSheets(0)}).Select()
                        Globals.ThisAddIn.Application.Sheets(Ary_NewSheets(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_NewSheets(0)}).Copy()

                    Case 2
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_NewSheets(0), Ary_NewSheets(1)}).Select()
                        Globals.ThisAddIn.Application.Sheets(Ary_NewSheets(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_NewSheets(0), Ary_NewSheets(1)}).Copy()

                    Case 3
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_NewSheets(0), Ary_NewSheets(1), Ary_NewSheets(2)}).Select()
                        Globals.ThisAddIn.Application.Sheets(Ary_NewSheets(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_NewSheets(0), Ary_NewSheets(1), Ary_NewSheets(2)}).Copy()

                    Case 4
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_NewSheets(0), Ary_NewSheets(1), Ary_NewSheets(2), Ary_NewSheets(3)}).Select()
                        Globals.ThisAddIn.Application.Sheets(Ary_NewSheets(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_NewSheets(0), Ary_NewSheets(1), Ary_NewSheets(2), Ary_NewSheets(3)}).Copy()

                    Case 5
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_NewSheets(0), Ary_NewSheets(1), Ary_NewSheets(2), Ary_NewSheets(3), Ary_NewSheets(4)}).Select()
                        Globals.ThisAddIn.Application.Sheets(Ary_NewSheets(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_NewSheets(0), Ary_NewSheets(1), Ary_NewSheets(2), Ary_NewSheets(3), Ary_NewSheets(4)}).Copy()


                    Case 6
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_NewSheets(0), Ary_NewSheets(1), Ary_NewSheets(2), Ary_NewSheets(3), Ary_NewSheets(4), Ary_NewSheets(5)}).Select()
                        Globals.ThisAddIn.Application.Sheets(Ary_NewSheets(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_NewSheets(0), Ary_NewSheets(1), Ary_NewSheets(2), Ary_NewSheets(3), Ary_NewSheets(4), Ary_NewSheets(5)}).Copy()

                    Case 7
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_NewSheets(0), Ary_NewSheets(1), Ary_NewSheets(2), Ary_NewSheets(3), Ary_NewSheets(4), Ary_NewSheets(5), Ary_NewSheets(6)}).Select()
                        Globals.ThisAddIn.Application.Sheets(Ary_NewSheets(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_NewSheets(0), Ary_NewSheets(1), Ary_NewSheets(2), Ary_NewSheets(3), Ary_NewSheets(4), Ary_NewSheets(5), Ary_NewSheets(6)}).Copy()

                    Case 8
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_NewSheets(0), Ary_NewSheets(1), Ary_NewSheets(2), Ary_NewSheets(3), Ary_NewSheets(4), Ary_NewSheets(5), Ary_NewSheets(6), Ary_NewSheets(7)}).Select()
                        Globals.ThisAddIn.Application.Sheets(Ary_NewSheets(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_NewSheets(0), Ary_NewSheets(1), Ary_NewSheets(2), Ary_NewSheets(3), Ary_NewSheets(4), Ary_NewSheets(5), Ary_NewSheets(6), Ary_NewSheets(7)}).Copy()


                    Case 9
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_NewSheets(0), Ary_NewSheets(1), Ary_NewSheets(2), Ary_NewSheets(3), Ary_NewSheets(4), Ary_NewSheets(5), Ary_NewSheets(6), Ary_NewSheets(7), Ary_NewSheets(8)}).Select()
                        Globals.ThisAddIn.Application.Sheets(Ary_NewSheets(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_NewSheets(0), Ary_NewSheets(1), Ary_NewSheets(2), Ary_NewSheets(3), Ary_NewSheets(4), Ary_NewSheets(5), Ary_NewSheets(6), Ary_NewSheets(7), Ary_NewSheets(8)}).Copy()


                    Case 10
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_NewSheets(0), Ary_NewSheets(1), Ary_NewSheets(2), Ary_NewSheets(3), Ary_NewSheets(4), Ary_NewSheets(5), Ary_NewSheets(6), Ary_NewSheets(7), Ary_NewSheets(8), Ary_NewSheets(9)}).Select()
                        Globals.ThisAddIn.Application.Sheets(Ary_NewSheets(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_NewSheets(0), Ary_NewSheets(1), Ary_NewSheets(2), Ary_NewSheets(3), Ary_NewSheets(4), Ary_NewSheets(5), Ary_NewSheets(6), Ary_NewSheets(7), Ary_NewSheets(8), Ary_NewSheets(9)}).Copy()

                    Case 11
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_NewSheets(0), Ary_NewSheets(1), Ary_NewSheets(2), Ary_NewSheets(3), Ary_NewSheets(4), Ary_NewSheets(5), Ary_NewSheets(6), Ary_NewSheets(7), Ary_NewSheets(8), Ary_NewSheets(9), Ary_NewSheets(10)}).Select()
                        Globals.ThisAddIn.Application.Sheets(Ary_NewSheets(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_NewSheets(0), Ary_NewSheets(1), Ary_NewSheets(2), Ary_NewSheets(3), Ary_NewSheets(4), Ary_NewSheets(5), Ary_NewSheets(6), Ary_NewSheets(7), Ary_NewSheets(8), Ary_NewSheets(9), Ary_NewSheets(10)}).Copy()

                    Case 12
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_NewSheets(0), Ary_NewSheets(1), Ary_NewSheets(2), Ary_NewSheets(3), Ary_NewSheets(4), Ary_NewSheets(5), Ary_NewSheets(6), Ary_NewSheets(7), Ary_NewSheets(8), Ary_NewSheets(9), Ary_NewSheets(10), Ary_NewSheets(11)}).Select()
                        Globals.ThisAddIn.Application.Sheets(Ary_NewSheets(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_NewSheets(0), Ary_NewSheets(1), Ary_NewSheets(2), Ary_NewSheets(3), Ary_NewSheets(4), Ary_NewSheets(5), Ary_NewSheets(6), Ary_NewSheets(7), Ary_NewSheets(8), Ary_NewSheets(9), Ary_NewSheets(10), Ary_NewSheets(11)}).Copy()

                    Case 13
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_NewSheets(0), Ary_NewSheets(1), Ary_NewSheets(2), Ary_NewSheets(3), Ary_NewSheets(4), Ary_NewSheets(5), Ary_NewSheets(6), Ary_NewSheets(7), Ary_NewSheets(8), Ary_NewSheets(9), Ary_NewSheets(10), Ary_NewSheets(11), Ary_NewSheets(12)}).Select()
                        Globals.ThisAddIn.Application.Sheets(Ary_NewSheets(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_NewSheets(0), Ary_NewSheets(1), Ary_NewSheets(2), Ary_NewSheets(3), Ary_NewSheets(4), Ary_NewSheets(5), Ary_NewSheets(6), Ary_NewSheets(7), Ary_NewSheets(8), Ary_NewSheets(9), Ary_NewSheets(10), Ary_NewSheets(11), Ary_NewSheets(12)}).Copy()

                    Case 14
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_NewSheets(0), Ary_NewSheets(1), Ary_NewSheets(2), Ary_NewSheets(3), Ary_NewSheets(4), Ary_NewSheets(5), Ary_NewSheets(6), Ary_NewSheets(7), Ary_NewSheets(8), Ary_NewSheets(9), Ary_NewSheets(10), Ary_NewSheets(11), Ary_NewSheets(12), Ary_NewSheets(13)}).Select()
                        Globals.ThisAddIn.Application.Sheets(Ary_NewSheets(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_NewSheets(0), Ary_NewSheets(1), Ary_NewSheets(2), Ary_NewSheets(3), Ary_NewSheets(4), Ary_NewSheets(5), Ary_NewSheets(6), Ary_NewSheets(7), Ary_NewSheets(8), Ary_NewSheets(9), Ary_NewSheets(10), Ary_NewSheets(11), Ary_NewSheets(12), Ary_NewSheets(13)}).Copy()

                    Case 15
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_NewSheets(0), Ary_NewSheets(1), Ary_NewSheets(2), Ary_NewSheets(3), Ary_NewSheets(4), Ary_NewSheets(5), Ary_NewSheets(6), Ary_NewSheets(7), Ary_NewSheets(8), Ary_NewSheets(9), Ary_NewSheets(10), Ary_NewSheets(11), Ary_NewSheets(12), Ary_NewSheets(13), Ary_NewSheets(14)}).Select()
                        Globals.ThisAddIn.Application.Sheets(Ary_NewSheets(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_NewSheets(0), Ary_NewSheets(1), Ary_NewSheets(2), Ary_NewSheets(3), Ary_NewSheets(4), Ary_NewSheets(5), Ary_NewSheets(6), Ary_NewSheets(7), Ary_NewSheets(8), Ary_NewSheets(9), Ary_NewSheets(10), Ary_NewSheets(11), Ary_NewSheets(12), Ary_NewSheets(13), Ary_NewSheets(14)}).Copy()

                    Case 16
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_NewSheets(0), Ary_NewSheets(1), Ary_NewSheets(2), Ary_NewSheets(3), Ary_NewSheets(4), Ary_NewSheets(5), Ary_NewSheets(6), Ary_NewSheets(7), Ary_NewSheets(8), Ary_NewSheets(9), Ary_NewSheets(10), Ary_NewSheets(11), Ary_NewSheets(12), Ary_NewSheets(13), Ary_NewSheets(14), Ary_NewSheets(15)}).Select()
                        Globals.ThisAddIn.Application.Sheets(Ary_NewSheets(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {Ary_NewSheets(0), Ary_NewSheets(1), Ary_NewSheets(2), Ary_NewSheets(3), Ary_NewSheets(4), Ary_NewSheets(5), Ary_NewSheets(6), Ary_NewSheets(7), Ary_NewSheets(8), Ary_NewSheets(9), Ary_NewSheets(10), Ary_NewSheets(11), Ary_NewSheets(12), Ary_NewSheets(13), Ary_NewSheets(14), Ary_NewSheets(15)}).Copy()

                End Select

                ' The current directory is set to the target folder. SaveAs is still given the
                ' full path, so the file location does not depend on that directory.
                ChDir(NewLocation)
                ' With no collected sheets, nothing was copied and the source workbook is still
                ' active. The count check keeps that workbook from being saved under the new name.
                If SheetCount > 0 Then Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(Filename:=NewLocation & NewFileName, FileFormat:=Excel.XlFileFormat.xlOpenXMLWorkbook, CreateBackup:=False)
            End If

        Catch ex As Exception
            ' A copy or save error is reported and the run jumps to SkipDelete. Sheet deletion and
            ' the final Save are skipped, so the source workbook keeps its report sheets.
            EndProgressBar()
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
            GoTo SkipDelete
        End Try


        Try
            If Rb_NewWorkbook.Checked = True Then

                ' The source workbook is reactivated by name so the deletions hit its sheets and
                ' not the new copy. DisplayAlerts is cleared on every pass so Excel's delete
                ' confirmation never appears.
                Globals.ThisAddIn.Application.Workbooks(SelectedFile).Activate()
                For lstindex = 0 To Ary_NewSheetsDel.Count - 1
                    Dim ASheet As String = Nothing
                    ASheet = Ary_NewSheetsDel(lstindex).ToString
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.Sheets(ASheet).Delete()

                Next

                ' The new workbook is made active again so the Save below writes the new file. If
                ' a deletion throws, this step is skipped and the Save then applies to the source
                ' workbook.
                Globals.ThisAddIn.Application.Workbooks(NewFileName).Activate()

            End If
        Catch ex As Exception

        End Try

        Try
            ' The Save targets whichever workbook is active. With the new-workbook option that is
            ' the saved copy; otherwise it is the source workbook, which holds the report sheets.
            ' Unlike most stages, an error here is shown to the user.
            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


' This label is reached both by normal flow and by the jump from a copy or save error. On the jump
' path EndProgressBar runs a second time.
SkipDelete:
        EndProgressBar()
        ' Closing the form does not end this method. The two Excel settings below are still
        ' restored after the Close call.
        Me.Close()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

#End Region


End Class

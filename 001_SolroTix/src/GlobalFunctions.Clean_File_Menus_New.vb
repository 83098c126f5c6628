' Menu actions of an Excel add-in, each working on the active workbook or sheet: trimming trailing
' empty rows and columns, clearing the recent-file list, closing and deleting the file, copying
' visible cells to a new sheet, opening date, trim-and-clean and harmonise forms, and exporting to
' PDF. The trimming and harmonising actions first save an undo copy under a per-user folder and
' keep its path in the shared UndoFileName and UndoFileLocation fields. The form-based actions run
' LoadGlobalVariables and test the shared CheckVal before anything else. Most paths end by passing
' a label to eCAAT_UpdateMostUsedFunctions.
Imports System.IO
Imports Microsoft.Office.Interop.Excel
Imports WINCER_PF

Partial Public Class GlobalFunctions


    Public Shared Sub Mnu_DeleteEndingEmptyRC_Click_new()
        Dim rowCount As Integer
        Dim colCount As Integer

        ' Both are reset on each run so an earlier path cannot remain; if the name split fails,
        ' UndoFileLocation stays Nothing.
        UndoFileLocation = Nothing
        UndoFileName = Nothing
        Try
            Dim directorylocation As String = Nothing
            directorylocation = "C:\ProgramData\PRISAREX\eCAAT\" & Environment.UserName & "\UndoFiles"
            UndoFileName = Globals.ThisAddIn.Application.ActiveWorkbook.Name
            Dim strArr() As String = Nothing
            ' The text before the last dot and the part after it are kept, so "Report.xlsx"
            ' becomes "Report_undo.xlsx". A name with no dot makes strArr(1) fail, which ends this
            ' block without saving a copy.
            strArr = System.Text.RegularExpressions.Regex.Split(Globals.ThisAddIn.Application.ActiveWorkbook.Name, "\.(?=[^.]*$)")
            strArr(0) = strArr(0) & "_undo"
            ' An older undo copy with the same name is removed first; if the UndoFiles folder is
            ' missing, File.Delete throws and no copy is saved.
            System.IO.File.Delete(directorylocation & "\" & strArr(0) & "." & strArr(1))
            ' UndoFileLocation is set before SaveCopyAs, so it still holds the path if the save
            ' itself fails.
            UndoFileLocation = directorylocation & "\" & strArr(0) & "." & strArr(1) & ""
            Globals.ThisAddIn.Application.ActiveWorkbook.SaveCopyAs(UndoFileLocation)
        Catch ex As Exception
        End Try


        Try
            Dim Result As DialogResult = MessageBox.Show("This Function removes the ending empty rows/columns." & vbNewLine & "Do you want to continue.", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
            If Result.Equals(DialogResult.Yes) Then
                Globals.ThisAddIn.Application.ScreenUpdating = False

                ' UsedRange may start below row 1, so the last used row is its first row plus its
                ' row count minus one; a used range starting at row 3 with 10 rows ends at row 12.
                rowCount = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Row + Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count - 1

                ' Same sum for columns: a used range starting in column 2 and 5 columns wide ends
                ' at column 6.
                colCount = Globals.ThisAddIn.Application.ActiveSheet.usedrange.column + Globals.ThisAddIn.Application.ActiveSheet.usedrange.columns.count - 1

                'Deleting ending empty rows
                For x As Integer = rowCount To 1 Step -1
                    ' Rows are walked from the bottom up because deleting a row shifts the rows
                    ' below it upward. A top-down loop would skip the row after each deletion.
                    ' COUNTA of 0 means the row holds no values or formulas. The walk stops at the
                    ' last row that holds any, so empty rows between the data stay.
                    If (Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.Rows(x)) = 0) Then
                        Globals.ThisAddIn.Application.ActiveSheet.Rows(x).EntireRow.Delete()
                    Else
                        Exit For
                    End If
                Next

                'Deleting ending empty columns
                For x As Integer = colCount To 1 Step -1
                    ' Columns follow the same rule from right to left, stopping at the rightmost
                    ' column that holds any value.
                    If (Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.Columns(x)) = 0) Then
                        Globals.ThisAddIn.Application.ActiveSheet.Columns(x).EntireColumn.Delete()
                    Else
                        Exit For
                    End If
                Next
                Globals.ThisAddIn.Application.ScreenUpdating = True

            End If

            ' Reached on a No answer as well, but skipped when an Excel call above throws.
            eCAAT_UpdateMostUsedFunctions("Ending Empty Rows / Columns")
        Catch ex As Exception
            Globals.ThisAddIn.Application.ScreenUpdating = True
        End Try
        ' Set again after the Try so screen updating is back on after a No, a finished run or a
        ' caught exception.
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    Public Shared Sub Mnu_DeleteRecentlyUsedFileList_Click_new()

        Try
            Dim Result As DialogResult = MessageBox.Show("This Function clear the recent file list. " & vbNewLine & " Undo Operations is not Possible. Do you want to continue?", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
            If Result.Equals(DialogResult.Yes) Then
                ' Walked from the last entry down because deleting an entry renumbers the later
                ' ones in this 1-based collection.
                For i As Integer = Globals.ThisAddIn.Application.RecentFiles.Count To 1 Step -1

                    Globals.ThisAddIn.Application.RecentFiles(i).Delete()

                Next


            End If
            eCAAT_UpdateMostUsedFunctions("Recently Used File List")
        Catch ex As Exception

        End Try
    End Sub
    Public Shared Sub Mnu_CloseDeleteCurrentFile_Click_new()
        Try
            Dim Result As DialogResult = MessageBox.Show("This Function will permanently delete the current file." & vbNewLine & " Undo Operations is not Possible. Do you want to continue?", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
            If Result.Equals(DialogResult.Yes) Then
                ' The full path is read before Close, since the workbook object cannot be queried
                ' once it is closed.
                Dim fName As String = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                ' An empty Path means the workbook was never saved, so there is no file on disk to
                ' delete.
                If String.IsNullOrEmpty(Globals.ThisAddIn.Application.ActiveWorkbook.Path) Then
                    MessageBox.Show("The current file has not been saved to disk.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                ' Closing first makes Excel release the file before File.Delete removes it.
                Globals.ThisAddIn.Application.ActiveWorkbook.Close()
                File.Delete(fName)
                MessageBox.Show("Successfully deleted the current file.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            ' Reached after a deletion or a No answer, but not after the unsaved-file exit above.
            eCAAT_UpdateMostUsedFunctions("Close & Delete Current File")
        Catch ex As Exception
            MessageBox.Show("The current file could not be deleted." & vbNewLine & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Public Shared Sub Mnu_ExtractVisibleCells_Click_new()
        Try
            Try
                ' Only visible cells of the used range are copied, so rows or columns hidden by a
                ' filter are left out; if none are visible, SpecialCells throws and the outer
                ' Catch ends the action.
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.SpecialCells(XlCellType.xlCellTypeVisible).Copy()
                Dim fname As String
                Dim fname2 As String

                fname = Globals.ThisAddIn.Application.ActiveSheet.Name
                fname2 = fname.Replace("$", "")
                fname2 = fname2 & "_EC"
                ' Excel sheet names are limited to 31 characters, so a name that would be longer
                ' falls back to a fixed one.
                If fname2.Length > 31 Then
                    fname2 = "ExtractVisibleCells"
                End If
                fname2 = ListOfSheetNames(fname2)
                Try
                    ' The new sheet is added after the current one and becomes active, so every
                    ' ActiveSheet call below targets it.
                    Globals.ThisAddIn.Application.Sheets.Add(, Globals.ThisAddIn.Application.Sheets(Globals.ThisAddIn.Application.ActiveSheet.Name))
                    Globals.ThisAddIn.Application.ActiveSheet.Paste()
                    Globals.ThisAddIn.Application.ActiveSheet.name = fname2
                    ' Clears Excel's copy mode once the paste is done.
                    Globals.ThisAddIn.Application.CutCopyMode = False
                    Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33

                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select()
                    Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()

                Catch ex As Exception

                End Try
            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try

        ' Outside all three Try blocks, so the use is recorded even when the copy or paste failed.
        eCAAT_UpdateMostUsedFunctions("Extract Visible Cells")
    End Sub

    Public Shared Sub Mnu_Fill_Selected_Cells_Click_new()
        Try

            LoadGlobalVariables()
            If CheckVal = 1 Then
            Else
                CheckVal = 0
            End If

            eCAAT_UpdateMostUsedFunctions("Fill Selected Cells")
        Catch ex As Exception

        End Try
    End Sub

    Public Shared Sub Mnu_FixDate_Click_new()
        Try

            LoadGlobalVariables()
            ' A CheckVal of 1 after LoadGlobalVariables is reported as a sheet-name problem; the
            ' form opens only when gCFAllFields holds at least one field.
            If CheckVal = 1 Then
                EndProgressBar()
                MessageBox.Show("Please rename Worksheet with valid name (without special characters).", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                CheckVal = 0

                EndProgressBar()
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ' This exit also skips the usage record below.
                    Exit Sub
                End If

                Dim frmToShow As New Frm_FixDates
                frmToShow.ShowDialog()
            End If

            eCAAT_UpdateMostUsedFunctions("Fix Date")
        Catch ex As Exception

        End Try
    End Sub

    Public Shared Sub Mnu_TrimAndClean_Click()
        GFName = "Trim and Clean"
        Try

            ' The wait message covers LoadGlobalVariables; EndProgressBar closes it on every path,
            ' including the Catch.
            processThread.Show("Validating Column Name And Identifying Column Data Type...Please Wait")
            LoadGlobalVariables()
            If CheckVal = 1 Then
                EndProgressBar()
            Else
                CheckVal = 0

                EndProgressBar()
                Dim frmToShow As New Frm_TrimAndClean
                frmToShow.ShowDialog()
            End If

        Catch ex As Exception
            EndProgressBar()
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

        ' Outside the Try, so the use is recorded even after an error message.
        eCAAT_UpdateMostUsedFunctions("Trim and Clean")
    End Sub

    Public Shared Sub Mnu_PurifyExcel_Click_new()


        UndoFileLocation = Nothing
        UndoFileName = Nothing
        Try
            Dim directorylocation As String = Nothing
            directorylocation = "C:\ProgramData\PRISAREX\eCAAT\" & Environment.UserName & "\UndoFiles"
            UndoFileName = Globals.ThisAddIn.Application.ActiveWorkbook.Name
            Dim strArr() As String = Nothing
            strArr = System.Text.RegularExpressions.Regex.Split(Globals.ThisAddIn.Application.ActiveWorkbook.Name, "\.(?=[^.]*$)")
            ' Appending the current day, month, year, hour, minute and second keeps a separate
            ' undo copy per run instead of overwriting one; the numbers are not zero-padded, so
            ' minute 5 appears as "5".
            strArr(0) = strArr(0) & "_undo" & (Date.Now.Day) & "_" & (Date.Now.Month) & "_" & (Date.Now.Year) & "_" & (Date.Now.Hour) & "_" & (Date.Now.Minute) & "_" & (Date.Now.Second)
            System.IO.File.Delete(directorylocation & "\" & strArr(0) & "." & strArr(1))
            UndoFileLocation = directorylocation & "\" & strArr(0) & "." & strArr(1) & ""
            Globals.ThisAddIn.Application.ActiveWorkbook.SaveCopyAs(UndoFileLocation)
        Catch ex As Exception
        End Try


        Try
            Dim frmProcessVariable As New Frm_HarmoniseWorksheet

            frmProcessVariable.ShowDialog()

        Catch ex As Exception

        End Try
        eCAAT_UpdateMostUsedFunctions("Harmonise Sheet")
    End Sub


    Public Shared Sub Mnu_FileFormat_Click_new()
        Try
            Dim result As DialogResult = MessageBox.Show("Do you want to convert the workbook to Pdf Format?", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
            If result = DialogResult.Yes Then
                If Globals.ThisAddIn.Application.ActiveWorkbook.Path = "" Then
                    MessageBox.Show("Save the workbook to proceed", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                    Exit Sub
                End If
                Globals.ThisAddIn.Application.ScreenUpdating = False
                ' Alerts are turned off so Excel prompts do not interrupt the export; both
                ' settings are restored after it and in the Catch.
                Globals.ThisAddIn.Application.DisplayAlerts = False
                Dim filepath As String = Globals.ThisAddIn.Application.ActiveWorkbook.Path & "\"
                Dim strArr() As String = Nothing
                strArr = System.Text.RegularExpressions.Regex.Split(Globals.ThisAddIn.Application.ActiveWorkbook.Name, "\.(?=[^.]*$)")
                ' The extension is dropped and the timestamp is joined straight to the base name;
                ' "Report.xlsx" exported at 9:05:07 gives a name that starts with "Report" and
                ' ends with "_9_5_7.pdf", written beside the workbook.
                strArr(0) = strArr(0) & (Date.Now.Day) & "_" & (Date.Now.Month) & "_" & (Date.Now.Year) & "_" & (Date.Now.Hour) & "_" & (Date.Now.Minute) & "_" & (Date.Now.Second) & ".pdf"
                ' Only the active sheet is exported, with its print areas respected.
                Globals.ThisAddIn.Application.ActiveSheet.ExportAsFixedFormat(Type:=XlFixedFormatType.xlTypePDF, Filename:=filepath & strArr(0), Quality:=XlFixedFormatQuality.xlQualityStandard, IncludeDocProperties:=True, IgnorePrintAreas:=False, OpenAfterPublish:=False)
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Dim result1 As DialogResult = MessageBox.Show("File exported successfully. Do you want to open the file now?", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                If result1 = DialogResult.Yes Then
                    ' Opens the PDF with whatever program Windows associates with that file type.
                    System.Diagnostics.Process.Start(filepath & strArr(0))
                End If
            End If
            eCAAT_UpdateMostUsedFunctions("PDF Format")
        Catch ex As Exception
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

End Class

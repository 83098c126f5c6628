' Menu handlers for the add-in's search, sort, validation and sheet tools; each one either works
' on the active workbook directly or opens a modal form. Most handlers call LoadGlobalVariables
' first, read CheckVal, and then check a collection such as gCFAllFields, gCFStr or
' AvailableSheets, so that call must come before the checks. Each handler passes its feature name
' to eCAAT_UpdateMostUsedFunctions, but some exit paths return before that call. Option Compare
' Text makes the = string comparisons in this file ignore case.
Option Compare Text
Option Strict Off
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Interop
Imports System.Security.Cryptography
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Data.OleDb
Partial Public Class GlobalFunctions
    ''' <summary>
    ''' Highlights every cell in the active sheet's used area that contains any of the
    ''' space-separated words the user types. The match is a case-insensitive substring test.
    ''' </summary>
    Public Shared Sub Mnu_SmartSearchByValues_Click()
        Try
            LoadGlobalVariables()
            ' Exit Try jumps past the outer Catch, so when CheckVal is 1 the search is skipped but
            ' the usage count is still recorded.
            If CheckVal = 1 Then
                Exit Try
            End If
            CheckVal = 0
            Try
                Dim val As String
                val = InputBox("Specify the value to Find", "")
                ' In VB, comparing a String to Nothing with = treats Nothing as an empty string,
                ' so both a Cancel and an empty entry end the handler here without recording
                ' usage.
                If val = Nothing Then
                    Exit Sub
                End If
                Dim ar() As String
                Dim str As String
                Dim Colcount As Long
                Dim Rowcount As Integer
                Dim ColIteration As Long
                Dim RowIteration As Integer
                StartPrB()
                Dim recFound As Integer = 0
                ' RemoveEmptyEntries drops repeated spaces. If the input is only spaces, ar is
                ' empty, no cell is tested, and the "No records found" branch runs.
                ar = val.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
                ' The last used column is the first used column plus the column count minus one.
                ' For a used range B3:F10 that is 2 + 5 - 1 = 6, and the last row is 3 + 8 - 1 =
                ' 10.
                Colcount = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Column + Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count - 1
                Rowcount = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Row + Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count - 1
                ' Scanning starts at row 2 and column 1 whatever the used range's top-left corner
                ' is, so row 1 is never searched.
                For RowIteration = 2 To Rowcount
                    For ColIteration = 1 To Colcount
                        Try
                            For ss = 0 To ar.Count - 1
                                Dim sstr As String = Nothing
                                sstr = ar(ss).ToString()
                                Dim val1 As String
                                Try
                                    val1 = Nothing
                                    ' An empty cell's value is Nothing, so ToString throws here.
                                    ' The Catch below then leaves the term loop, and that cell is
                                    ' skipped with no error shown.
                                    val1 = Globals.ThisAddIn.Application.ActiveSheet.cells(RowIteration, ColIteration).value.ToString
                                    If Globals.ThisAddIn.Application.ActiveSheet.Cells(RowIteration, ColIteration) Is DBNull.Value Then
                                        Exit For
                                    End If
                                Catch ex As Exception
                                    Exit For
                                End Try
                                str = Globals.ThisAddIn.Application.ActiveSheet.Cells(RowIteration, ColIteration).value.ToString
                                ' Each matching term adds one to recFound. A cell that matches two
                                ' terms is counted twice but only coloured once.
                                If LCase(str).Contains(LCase(sstr)) Then
                                    ' Nothing here clears earlier fills, so cells highlighted by a
                                    ' previous search keep their colour.
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(RowIteration, ColIteration).Interior.ColorIndex = 40
                                    recFound += 1
                                End If
                            Next
                        Catch ex1 As Exception
                            ' Any other failure while testing or colouring a cell ends the whole
                            ' search. Cells already coloured stay coloured, and usage is not
                            ' recorded.
                            EndPrb()
                            MessageBox.Show("Could not complete Search", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End Try
                    Next
                Next
                ' Only a search with zero matches exits early. Otherwise control falls through to
                ' the EndPrb call after the Try block, and usage is then recorded.
                If recFound = 0 Then
                    EndPrb()
                    MessageBox.Show("No records found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    EndPrb()
                    Globals.ThisAddIn.Application.ActiveWorkbook.Activate()
                    MessageBox.Show("All results have been highlighted", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Catch ex As Exception
                EndPrb()
                MessageBox.Show("Could not complete Search. Please check your input", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
            ' This EndPrb runs after the success branch and after the outer Catch, so on those
            ' paths the progress bar is ended a second time.
            EndPrb()
        Catch ex As Exception
        End Try
        eCAAT_UpdateMostUsedFunctions("Smart Search By Values")
    End Sub
    Public Shared Sub Mnu_SpecificComments_Click()
        Try
            Dim FrmSpecificComments As New Frm_SpecificComments
            FrmSpecificComments.ShowDialog()
        Catch ex As Exception

        End Try
        eCAAT_UpdateMostUsedFunctions("Search Specific Comments")
    End Sub
    Public Shared Sub Mnu_ErrorCells_Click()
        Try
            Dim FrmErrorCells As New Frm_FindErrorCells
            FrmErrorCells.ShowDialog()
        Catch ex As Exception

        End Try
        eCAAT_UpdateMostUsedFunctions("Find Error Cells")
    End Sub
    ''' <summary>
    ''' This handler has no Try block, so an exception from the form propagates to the caller. The
    ''' warning appears before the form is even created.
    ''' </summary>
    Public Shared Sub Mnu_Global_Find_Replace_Click()
        Dim tst As DialogResult = MessageBox.Show("Take the backup of your folder/files before replace." & vbNewLine & " Once you replace cannot revert back. Do you want to continue?", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
        ' A Yes/No message box returns only Yes or No, so any answer other than No opens the form.
        If tst = System.Windows.Forms.DialogResult.No Then
            Exit Sub
        End If
        Dim FrmGlobal_Find_Replace As New Frm_Global_Find_Replace
        FrmGlobal_Find_Replace.ShowDialog()
        eCAAT_UpdateMostUsedFunctions("Global Find And Replace")
    End Sub
    Public Shared Sub Mnu_FormattingCharacter_Click()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then
                Exit Try
            End If
            CheckVal = 0
            ' Exit Sub here skips the usage record. The CheckVal = 1 path above uses Exit Try
            ' instead, so it still records usage.
            If gCFAllFields.Count = 0 Then
                MessageBox.Show("No Fields available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Dim Formatting As New Frm_FormattingCharacters
            Formatting.ShowDialog()
        Catch ex As Exception

        End Try
        eCAAT_UpdateMostUsedFunctions("Identify Format")
    End Sub
    Public Shared Sub Mnu_Arrange_Click()
        Try
            LoadGlobalVariables()
            ' When CheckVal is 1 the form is skipped but usage is still recorded. When no fields
            ' are available, Exit Sub returns before the usage record.
            If CheckVal <> 1 Then
                CheckVal = 0
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Dim Arrange As New Frm_Arrange
                Arrange.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("Arrange")
        Catch ex As Exception

        End Try
    End Sub
    Public Shared Sub Mnu_Near_Click()
        Try
            LoadGlobalVariables()
            If CheckVal <> 1 Then
                CheckVal = 0
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Dim Near As New Frm_Near
                Near.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("Near")
        Catch ex As Exception

        End Try
    End Sub
    Public Shared Sub Mnu_Normalize_Click()
        Try
            LoadGlobalVariables()
            If CheckVal <> 1 Then
                CheckVal = 0
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Dim Normalize As New Frm_Normalize
                Normalize.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("Normalize")
        Catch ex As Exception

        End Try
    End Sub
    Public Shared Sub Mnu_Similar_Click()
        Try
            LoadGlobalVariables()
            If CheckVal <> 1 Then
                CheckVal = 0
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Dim Similar As New Frm_Similar
                Similar.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("Similar")
        Catch ex As Exception

        End Try
    End Sub
    Public Shared Sub Mnu_Soundex_Click()
        Try
            LoadGlobalVariables()
            If CheckVal <> 1 Then
                CheckVal = 0
                ' Unlike the handlers above, this one requires at least one entry in gCFStr rather
                ' than gCFAllFields.
                If gCFStr.Count = 0 Then
                    MessageBox.Show("No Character Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Dim SoundLike As New Frm_SoundEx
                SoundLike.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("Soundex/ SoundsLike")
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Sorts each visible worksheet from row 2 down by column A in ascending order. Row 1 is left
    ''' in place.
    ''' </summary>
    Public Shared Sub Mnu_SortAllSheet_Click()
        Try
            Dim tst As DialogResult = MessageBox.Show("This function sort all the sheet in the current workbook," & vbNewLine _
            & " based on the first column. Do you want to perform?", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
            If tst = System.Windows.Forms.DialogResult.No Then
                ' Exit Try skips the sorting loop, but usage is still recorded for a declined
                ' prompt.
                Exit Try
            End If
            ' Screen updating and alerts stay off for the whole loop. Both the success path and
            ' the Catch turn them back on.
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Dim SheetCount As Integer = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Count
            For j = 1 To SheetCount
                Dim sheetname As String
                sheetname = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(j).Name
                ' Hidden and very hidden sheets are skipped. Sheets cannot be activated while
                ' hidden, and the range below is taken from the active sheet.
                If Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(j).Visible <> XlSheetVisibility.xlSheetVisible Then
                    Continue For
                End If
                ' The sort key and range below are taken from ActiveSheet, so the sheet must be
                ' activated first. When the loop ends, the last visible sheet processed stays
                ' active.
                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(sheetname).activate
                Dim usedrngaddrss As String
                ' UsedRange.Address comes back like "$A$1:$F$200". The part after the colon,
                ' stripped of "$", gives "F200", so the sort range becomes "A2:F200". If the used
                ' range is a single cell, the address has no colon and the sheet is skipped.
                usedrngaddrss = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.address()
                Dim strarr() As String
                strarr = usedrngaddrss.Split(":")
                If strarr.Length < 2 Then
                    Continue For
                End If
                ' The range always starts at column A even if the used range starts further right.
                ' For example, "$C$3:$F$20" gives "A2:F20".
                strarr(1) = strarr(1).Replace("$", "")
                Globals.ThisAddIn.Application.ActiveSheet.Range("A2").Select()
                ' SortFields persist on a sheet's Sort object, so they are cleared first;
                ' otherwise keys from an earlier sort would be combined with this one.
                Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(sheetname).Sort.SortFields.Clear()
                Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(sheetname).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.ActiveSheet.Range("A2"), _
                               SortOn:=XlSortOn.xlSortOnValues, _
                               Order:=XlSortOrder.xlAscending, _
                               DataOption:=XlSortDataOption.xlSortNormal)
                With Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(sheetname).Sort
                    .SetRange(Globals.ThisAddIn.Application.ActiveSheet.Range("A2:" & strarr(1)))
                    ' The range already begins at row 2, below row 1, so no header row is declared
                    ' inside it.
                    .Header = XlYesNoGuess.xlNo
                    .MatchCase = False
                    .Orientation = Constants.xlBoth
                    .SortMethod = XlSortMethod.xlPinYin
                    .Apply()
                End With
            Next
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
            MessageBox.Show("Successfully Sorted all the sheets.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            ' Display settings are restored on failure as well. Sheets sorted before the failing
            ' one stay sorted, and a message is shown.
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
            MessageBox.Show("Could not sort all the sheets.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
        eCAAT_UpdateMostUsedFunctions("Sort To All Sheet")
    End Sub
    Public Shared Sub Mnu_PANValidation_Click()
        Try
            LoadGlobalVariables()
            If CheckVal <> 1 Then
                CheckVal = 0
                If gCFStr.Count = 0 Then
                    MessageBox.Show("No Character Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Dim ValPattern As New Frm_PANValidation
                ValPattern.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("Verify Pattern")
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' This is the only validation handler here that opens its form without first checking a field
    ''' collection.
    ''' </summary>
    Public Shared Sub Mnu_LuhnAlgorithm_Click()
        Try
            LoadGlobalVariables()
            If CheckVal <> 1 Then
                CheckVal = 0
                Dim LuhnAlgorithm As New Frm_LuhnAlgorithm
                LuhnAlgorithm.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("Luhn Algorithm")
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Usage is recorded inside the Try, so it is skipped if the form throws.
    ''' </summary>
    Public Shared Sub Mnu_InsertMultipleSheets_Click()
        Try
            Dim Sheet As New Frm_InsertMultipleSheets
            Sheet.ShowDialog()
            eCAAT_UpdateMostUsedFunctions("Insert Multiple Copies")
        Catch ex As Exception
        End Try
    End Sub
    Public Shared Sub Mnu_Import_File_Folder_Listings_Click()
        Try
            Dim ImportFolderAndFileListings As New FrmImportFolderAndFileListings
            ImportFolderAndFileListings.ShowDialog()
            eCAAT_UpdateMostUsedFunctions("Import Filelist")
        Catch ex As Exception

        End Try
    End Sub

    Public Shared Sub Mnu_ReRunTask_Click()
        Try
            Dim frmReRunTask As New Frm_RerunTasks
            ' Results are loaded before the dialog is shown so the row count can be checked first.
            ' An empty grid ends the handler without showing the form or recording usage.
            frmReRunTask.LoadResultsInformation()
            If frmReRunTask.DGVResults.RowCount = 0 Then
                MessageBox.Show("No Task(s) available.")
                ' The form was created but will never be shown, so it is disposed here.
                frmReRunTask.Dispose()
                Exit Sub
            End If
            frmReRunTask.ShowDialog()
            eCAAT_UpdateMostUsedFunctions("Rerun Tasks")
        Catch ex As Exception
        End Try
    End Sub
    Public Shared Sub Mnu_MergeSheets_Click()
        Try
            LoadGlobalVariables()
            If CheckVal <> 1 Then
                CheckVal = 0
                ' Merging needs at least one available sheet. Printing multiple sheets below needs
                ' at least two.
                If AvailableSheets.Count < 1 Then
                    MessageBox.Show("No sheets available.", "eCAAT TS", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If
                Dim FormMerge As New Frm_MergeWorksheets
                FormMerge.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("Merge Sheet(s)")
        Catch ex As Exception
        End Try
    End Sub
    Public Shared Sub Mnu_MergeWorkbooks_Click()
        Try
            Dim FormMerge As New Frm_MergeWorkbooks
            FormMerge.ShowDialog()
            eCAAT_UpdateMostUsedFunctions("Merge Workbooks")
        Catch ex As Exception
        End Try
    End Sub
    Public Shared Sub Mnu_PrintMultipleSheets_Click()
        Try
            LoadGlobalVariables()
            If CheckVal <> 1 Then
                CheckVal = 0
                If AvailableSheets.Count <= 1 Then
                    MessageBox.Show("More than one sheets to perform this function.", "eCAAT_TS", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If
                Dim FormPrintSetup As New Frm_PrintSetup
                ' ShowDialog is modal, so SheetOptions has to be set before the call to have any
                ' effect while the dialog is open.
                FormPrintSetup.SheetOptions = 3
                FormPrintSetup.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("Print Multiple Sheets")
        Catch ex As Exception
        End Try
    End Sub
End Class

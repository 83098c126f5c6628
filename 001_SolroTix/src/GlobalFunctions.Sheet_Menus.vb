' Handlers behind the add-in's sheet menu commands, each either acting directly on the active
' sheet through Globals.ThisAddIn.Application or opening a modal dialog. Most of them first call
' LoadGlobalVariables and stop when the shared CheckVal is 1, then check a shared collection
' (AvailableSheets or gCFAllFields) and show an information box if it is empty. The Sheets variant
' of Delete, Copy and Format reuses one dialog, and Insert Rows and Insert Columns share another,
' with a flag set before ShowDialog choosing the mode. Most handlers wrap their work in an empty
' Catch, so failures end the command without a message.
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Tools.Ribbon
Imports System.Data.SqlClient
Imports System.IO
Imports System.Management
Imports System.Web
Imports System.Windows
Imports Microsoft.VisualBasic.FileIO
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Toolbar


Partial Public Class GlobalFunctions

    Public Shared Sub Mnu_Format_Sheet_Click()
        Try

            'Get the Heading Row Into vieiw all the time
            'Gets the second row into view all the time
            Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select
            ' Excel freezes the rows above the selected row, so row 2 must be selected first for
            ' row 1 to stay fixed while scrolling.
            Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True

            'Set the Focus/Selection back to the first Cell
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
            'Sets the heading row with Center Alignment
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter

            'Sets the font of the heading row as BOLD.
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True

            'sets the autofit() for all the columns
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

        Catch ex As Exception

        End Try

    End Sub

    Public Shared Sub Mnu_Combine_Sheets_Click()
        Try

            LoadGlobalVariables()
            ' CheckVal is read right after LoadGlobalVariables; a value of 1 ends the command
            ' silently, and any other value is reset to 0 before continuing.
            If CheckVal = 1 Then : Exit Sub : Else : CheckVal = 0
            End If

            ' The message below is shown only when AvailableSheets is empty, and no dialog is
            ' opened.
            If AvailableSheets.Count = 0 Then
                MessageBox.Show("More than One sheet is available to perform this function.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            Dim FCS As New FrmCombineSheets
            FCS.ShowDialog()

        Catch ex As Exception

        End Try
    End Sub

    Public Shared Sub Mnu_Duplicate_Sheet_Click()
        Try
            'Dimared Variable
            Dim USERNAME

            'Duplicates the current worksheet
            USERNAME = Globals.ThisAddIn.Application.ActiveSheet.name
            ' Copying a sheet After itself puts the copy immediately to its right, and Excel gives
            ' it the original name with a numeric suffix.
            objExcel.ActiveWorkbook.Sheets(USERNAME).Copy(After:=objExcel.ActiveWorkbook.Sheets(USERNAME))

            ' Alerts are switched off only around the save so that Excel's prompts do not
            ' interrupt it, then restored.
            Globals.ThisAddIn.Application.DisplayAlerts = False
            objExcel.activeworkbook.save()
            Globals.ThisAddIn.Application.DisplayAlerts = True

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' This does the same as Mnu_Duplicate_Sheet_Click but has no Try block, so any exception from
    ''' the copy or the save reaches the caller.
    ''' </summary>
    Public Shared Sub Duplicate_Visible_Sheet_Click()

        'Dimared Variable
        Dim USERNAME

        'Duplicates the current worksheet
        USERNAME = Globals.ThisAddIn.Application.ActiveSheet.name
        objExcel.ActiveWorkbook.Sheets(USERNAME).Copy(After:=objExcel.ActiveWorkbook.Sheets(USERNAME))
        Globals.ThisAddIn.Application.DisplayAlerts = False
        objExcel.activeworkbook.save()
        Globals.ThisAddIn.Application.DisplayAlerts = True

    End Sub

    Public Shared Sub Mnu_Sort_To_New_Sheet_Click()
        Try
            LoadGlobalVariables()
            ' When CheckVal is 1 the dialog is skipped but the usage count below is still updated;
            ' an empty gCFAllFields instead exits before that update.
            If CheckVal = 1 Then
            Else
                CheckVal = 0

                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Fields Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                Dim sNSForm As New FrmSortToNewSheet
                sNSForm.ShowDialog()
            End If

            ' This records the command under the given label, and it runs after the dialog has
            ' closed.
            eCAAT_UpdateMostUsedFunctions("Sort To New Sheet")

        Catch ex As Exception

        End Try

    End Sub

    Public Shared Sub Mnu_Tag_Rows_With_Blank_Cells_Click()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then : Exit Sub : Else : CheckVal = 0
            End If

            If gCFAllFields.Count = 0 Then
                MessageBox.Show("No Fields Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' This runs only when CheckVal was not 1 and gCFAllFields has at least one entry.
            eCAAT_TagRowsWithBlankCells()

        Catch ex As Exception

        End Try
    End Sub

    Public Shared Sub Mnu_Tag_Blank_Rows_Click()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then : Exit Sub : Else : CheckVal = 0
            End If

            If gCFAllFields.Count = 0 Then
                MessageBox.Show("No Fields Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            eCAAT_TagBlankRows()

        Catch ex As Exception

        End Try
    End Sub

    Public Shared Sub Mnu_Column_Properties_Click()
        Try
            LoadGlobalVariables()
            ' Same flow as Sort To New Sheet: CheckVal 1 skips the dialog but still counts the use
            ' under "Column Properties".
            If CheckVal = 1 Then
            Else
                CheckVal = 0

                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Fields Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                Dim objColProp As New FrmColumnProperties
                objColProp.ShowDialog()
            End If

            eCAAT_UpdateMostUsedFunctions("Column Properties")

        Catch ex As Exception

        End Try
    End Sub

    Public Shared Sub List_Files_And_Folders_Click()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then : Exit Sub : Else : CheckVal = 0
            End If

            Dim frmFormatDate As New Frm_FormatDate
            frmFormatDate.ShowDialog()

        Catch ex As Exception

        End Try
    End Sub

    Public Shared Sub Help_Getting_Started_Document_Click()
        Try
            ' The PDF is deleted whenever it exists, so the Else branch below always runs and the
            ' file is rewritten from the embedded resource before it is opened with the default
            ' viewer.
            If IO.File.Exists(pfFolderPath & "\PRISAREX\eCAAT\Getting_Started_eCAAT_Rel_7_0.pdf") Then
                IO.File.Delete(pfFolderPath & "\PRISAREX\eCAAT\Getting_Started_eCAAT_Rel_7_0.pdf")
            End If

            If IO.File.Exists(pfFolderPath & "\PRISAREX\eCAAT\Getting_Started_eCAAT_Rel_7_0.pdf") = True Then
                Process.Start(pfFolderPath & "\PRISAREX\eCAAT\Getting_Started_eCAAT_Rel_7_0.pdf")
            Else
                SavefromResources(pfFolderPath & "\PRISAREX\eCAAT\Getting_Started_eCAAT_Rel_7_0.pdf", My.Resources.Getting_Started_eCAAT_Rel_7_0)
                Process.Start(pfFolderPath & "\PRISAREX\eCAAT\Getting_Started_eCAAT_Rel_7_0.pdf")
            End If

        Catch ex As Exception

        End Try
        'End of the sub
    End Sub

    Public Shared Sub Insert_X_Rows_Click()
        LoadGlobalVariables()
        If CheckVal = 1 Then : Exit Sub : Else : CheckVal = 0

        End If
        '--------------------------
        Dim ColInfo As New FrmInsertXRows
        ' A Function_Status of 0 opens FrmInsertXRows in row mode; Mnu_InsertXColunns_Click opens
        ' the same form with 1.
        ColInfo.Function_Status = 0
        ColInfo.ShowDialog()

        '----------------------------
        'End of the sub
    End Sub
    Public Shared Sub Mnu_InsertXColunns_Click()
        LoadGlobalVariables()
        If CheckVal = 1 Then : Exit Sub : Else : CheckVal = 0
        End If

        '---- frmInsertXColumns.Function_Status = 1 for insert coulmns and 0 for insert Rows -------
        Dim ColInfo As New FrmInsertXRows
        ColInfo.Function_Status = 1
        ColInfo.ShowDialog()

    End Sub

    Public Shared Sub Mnu_Fill_Selected_Cells_Click()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then : Exit Sub : Else : CheckVal = 0
            End If
        Catch ex As Exception

        End Try


    End Sub

    Public Shared Sub Mnu_Transpose_Cells_Click()
        LoadGlobalVariables()
        ' Unlike the other handlers, CheckVal is not reset to 0 here when it is not 1.
        If CheckVal = 1 Then : Exit Sub : Else
        End If

        Dim strStrsheetName = "Transpose"
        Dim strnewshtname As String

        ' The selection is copied before the new sheet is added, because adding a sheet makes the
        ' new sheet active and the original selection would no longer be current.
        Globals.ThisAddIn.Application.Selection.copy()

        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(after:=Globals.ThisAddIn.Application.ActiveWorkbook.ActiveSheet)

        ' The new sheet's name is whatever ListOfSheetNames returns for the base name "Transpose".
        strnewshtname = ListOfSheetNames(strStrsheetName)
        Globals.ThisAddIn.Application.ActiveSheet.name = strnewshtname

        ' Application.Cells refers to the now active new sheet, so the paste lands at A1 there;
        ' with Transpose a 3-row by 2-column selection arrives as 2 rows by 3 columns.
        Globals.ThisAddIn.Application.Cells(1, 1).pastespecial(SkipBlanks:=False, Transpose:=True)


    End Sub

    Public Shared Sub Mnu_Workbook_History_Click()
        ' The dialog opens only when Excel's recent files list has at least one entry.
        If Globals.ThisAddIn.Application.RecentFiles.Count >= 1 Then
            Dim wrkHistory As New FrmWorkbookHistory
            wrkHistory.ShowDialog()
        Else
            MessageBox.Show("No Files Found in the History", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub

    Public Shared Sub Mnu_Selection_Navigator_Click()
        Dim SR As New FrmSelectionNavigator
        SR.ShowDialog()

    End Sub
    Public Sub Texttocolumn()


    End Sub

    Public Shared Sub Mnu_Delete_Sheets_Click()
        Try
            LoadGlobalVariables()
            ' The undo warning is shown before the AvailableSheets check, so it appears even when
            ' the command then stops.
            MessageBox.Show("Undo Operations is not possible in this function", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

            If AvailableSheets.Count > 0 Then
                Dim FCS As New FrmDeleteSheets
                ' SheetOptions selects the mode of the shared FrmDeleteSheets dialog: 0 here, 1
                ' from Mnu_Copy_Sheets_Click and 2 from Mnu_Format_Sheets_Click.
                FCS.SheetOptions = 0
                FCS.ShowDialog()
            Else
                MessageBox.Show("More than One sheet is available to perform this function.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

        Catch ex As Exception

        End Try
    End Sub
    Public Shared Sub Mnu_Copy_Sheets_Click()
        LoadGlobalVariables()

        MessageBox.Show("Undo Operations is not possible in this function", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

        If AvailableSheets.Count > 0 Then
            Dim FCS As New FrmDeleteSheets
            FCS.SheetOptions = 1
            FCS.ShowDialog()
        Else
            ' Unlike the delete variant, an empty AvailableSheets ends this command without a
            ' message.
            Exit Sub
        End If

    End Sub
    Public Shared Sub Mnu_Format_Sheets_Click()
        LoadGlobalVariables()

        MessageBox.Show("Undo Operations is not possible in this function", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

        If AvailableSheets.Count > 0 Then
            Dim FCS As New FrmDeleteSheets
            FCS.SheetOptions = 2
            FCS.ShowDialog()
        Else
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Screen updating is turned off before the Try and restored after it, so it comes back on
    ''' whether or not an exception is caught inside.
    ''' </summary>
    Public Shared Sub Mnu_RemoveNAChar_Column_Click()

        '== Turn Off Screen Updating for Increasing Performance (Fast Processing) ====

        Globals.ThisAddIn.Application.ScreenUpdating = False

        '==================== Function Starts Here ====================================
        Try

            ' Answering No skips the whole loop and leaves the column unchanged.
            If MessageBox.Show("This Function remove's any Non-Alphabetic Characters in the Active Cell Column. Undo Operations is not Possible", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information).Equals(DialogResult.Yes) Then

                Dim lRowIndex As Long
                Dim lColIndex As Long
                Dim ltotalRows As Long
                Dim rItem

                lColIndex = Globals.ThisAddIn.Application.ActiveCell.Column()
                ' The row count of UsedRange is used as the last row index; with one heading row
                ' and 50 data rows it is 51, so rows 2 to 51 are processed.
                ltotalRows = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.rows.Count()

                ' The loop starts at row 2 so the heading row in row 1 is left as it is.
                For lRowIndex = 2 To ltotalRows
                    rItem = Globals.ThisAddIn.Application.ActiveSheet.Cells(lRowIndex, lColIndex).Value
                    ' Each cell value is passed through REMOVEALPHA and the result is written back
                    ' into the same cell, replacing the original.
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(lRowIndex, lColIndex).value = REMOVEALPHA(rItem)
                Next
            End If

        Catch ex As Exception


        End Try


        '== Turn On Screen Updating, as process is complete. =========================

        Globals.ThisAddIn.Application.ScreenUpdating = True

    End Sub
    Public Shared Sub Mnu_RemoveNNChar_Column_Click()

        '== Turn Off Screen Updating for Increasing Performance (Fast Processing) ====

        Globals.ThisAddIn.Application.ScreenUpdating = False

        '==================== Function Starts Here ====================================
        Try

            ' Same flow as Mnu_RemoveNAChar_Column_Click; only the confirmation text and the
            ' routine applied to each cell differ.
            If MessageBox.Show("This Function removes any Non-Numeric Characters in the Active Cell Column. Undo Operations is not Possible", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information).Equals(DialogResult.Yes) Then

                Dim lRowIndex As Long
                Dim lColIndex As Long
                Dim ltotalRows As Long
                Dim rItem

                lColIndex = Globals.ThisAddIn.Application.ActiveCell.Column()
                ltotalRows = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.rows.Count()

                For lRowIndex = 2 To ltotalRows
                    rItem = Globals.ThisAddIn.Application.ActiveSheet.Cells(lRowIndex, lColIndex).Value
                    ' Each value from row 2 to the UsedRange row count is replaced in place by the
                    ' result of REMOVENUMERIC.
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(lRowIndex, lColIndex).value = REMOVENUMERIC(rItem)
                Next
            End If

        Catch ex As Exception

        End Try


        '== Turn On Screen Updating, as process is complete. =========================

        Globals.ThisAddIn.Application.ScreenUpdating = True

    End Sub

End Class

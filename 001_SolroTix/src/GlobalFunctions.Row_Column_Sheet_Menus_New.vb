' Handlers for the add-in's row, column, sheet and named-range menu commands. Most follow one
' pattern: call LoadGlobalVariables, return early when the shared CheckVal is 1 or the needed
' collection (gCFAllFields, gCFDate or AvailableSheets) is empty, open a modal form that does the
' work, then pass a label to eCAAT_UpdateMostUsedFunctions. The duplicate row, column and sheet
' commands and the row-number command edit the active workbook directly through the Excel object
' model instead of opening a form. Those commands and the named-range commands set
' UndoFileLocation to Nothing first. Most handlers catch exceptions and discard them; only the row
' and column duplicators show the error text.
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class GlobalFunctions


    ''' <summary>
    ''' Duplicates the active cell's whole row and saves the workbook. The save happens with alerts
    ''' off.
    ''' </summary>
    Public Shared Sub Mnu_Rows_DuplicateRows_Click_New()
        UndoFileLocation = Nothing
        Try
            Globals.ThisAddIn.Application.ActiveCell.EntireRow.Copy()
            ' Inserting while the row is copied inserts the copy below the active cell, moves the
            ' existing rows down and ends the copy mode, so no paste follows.
            Globals.ThisAddIn.Application.ActiveCell.Offset(1).EntireRow.Insert()

            'remove marquee
            Globals.ThisAddIn.Application.DisplayAlerts = False
            ' Saving with alerts off avoids a save prompt.
            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            ' Alerts are switched back on here for the normal path. The Finally block turns them
            ' on again in case Insert or Save throws first.
            Globals.ThisAddIn.Application.DisplayAlerts = True

            ' This is reached only when the copy, insert and save all succeed, so a failed
            ' duplication is not counted as a use.
            eCAAT_UpdateMostUsedFunctions("Duplicate Row(s)")

        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Globals.ThisAddIn.Application.DisplayAlerts = True
        End Try
    End Sub

    ''' <summary>
    ''' Opens FrmInsertXRows in row mode. There is no Try block here, so an exception from the form
    ''' reaches the caller.
    ''' </summary>
    Public Shared Sub Insert_X_Rows_Click_New()
        ' Identify Active Workbook
        LoadGlobalVariables()
        ' A CheckVal of 1 set by LoadGlobalVariables stops the command without a message.
        ' Mnu_ExtractDeleteColumns reacts to the same value by asking for a valid worksheet name.
        If CheckVal = 1 Then : Exit Sub
        Else
            CheckVal = 0
        End If
        ' gCFAllFields is filled by LoadGlobalVariables. If it is empty, the active sheet offers
        ' no fields to insert among.
        If gCFAllFields.Count = 0 Then
            MessageBox.Show("No Field available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            Dim frm As New FrmInsertXRows
            frm.Function_Status = 0 'For rows inserting
            frm.ShowDialog()
            ' The dialog result is not checked, so the command is recorded even when the user
            ' closes the form without inserting.
            eCAAT_UpdateMostUsedFunctions("Insert 'X' Rows")

        End If
    End Sub

    ''' <summary>
    ''' Opens FrmSplitColumn after the usual CheckVal and field checks. Any exception is swallowed.
    ''' </summary>
    Public Shared Sub Mnu_SplitColumn_Click_New()
        Try

#Region "Create_Undo_Files"


            'Identify Active Excel Workbook
            LoadGlobalVariables()
            If CheckVal = 1 Then : Exit Sub
            Else
                CheckVal = 0
            End If
            If gCFAllFields.Count = 0 Then
                MessageBox.Show("No Field available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
#End Region

            Dim frm As New FrmSplitColumn
            frm.ShowDialog()

            ' Reached only after the dialog closes. The early Exit Sub paths skip the usage
            ' record.
            eCAAT_UpdateMostUsedFunctions("Split")

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same guard sequence as the split command, but opens FrmCombineColumn.
    ''' </summary>
    Public Shared Sub Mnu_CombineColumn_Click_New()
        Try
#Region "Create_Undo_Files"
            'Identify Active Excel Workbook
            LoadGlobalVariables()

            If CheckVal = 1 Then : Exit Sub
            Else
                CheckVal = 0
            End If
            If gCFAllFields.Count = 0 Then
                MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
#End Region


            Dim frm As New FrmCombineColumn
            frm.ShowDialog()
            eCAAT_UpdateMostUsedFunctions("Combine")
        Catch ex As Exception

        End Try
    End Sub

    Public Shared Sub Mnu_ArrangeColumn_Click_New()
        Try
            ' Confirmation is asked before globals are loaded. Answering No leaves the sub without
            ' loading, opening the form or recording usage.
            If MessageBox.Show("You cannot undo columns after they are re-arranged. Do you want to proceed?", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information).Equals(DialogResult.Yes) Then

#Region "Create_Undo_Files"
                'Identify Active Excel Workbook
                LoadGlobalVariables()

                If CheckVal = 1 Then : Exit Sub
                Else
                    CheckVal = 0
                End If
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
#End Region

                Dim frm As New FrmArrangeColumn
                frm.ShowDialog()
                eCAAT_UpdateMostUsedFunctions("Re-Arrange")
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' This command needs at least one date field, so it checks gCFDate rather than gCFAllFields.
    ''' </summary>
    Public Shared Sub Mnu_AddDateColumn_Click_New()
        Try

            'Identify Active Excel Workbook
            LoadGlobalVariables()
            If CheckVal = 1 Then : Exit Sub
            Else
                CheckVal = 0
            End If
            If gCFDate.Count = 0 Then
                MessageBox.Show("No Date Fields Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Dim frm As New FrmAddDateColumn

            frm.ShowDialog()

            eCAAT_UpdateMostUsedFunctions("Add Date Column")
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Column counterpart of the row duplicator. It uses the same UndoFileLocation reset, the same
    ''' alert-off save and the same Finally restore.
    ''' </summary>
    Public Shared Sub Mnu_Duplicate_Column_Click_New()
        UndoFileLocation = Nothing
        Try
            Globals.ThisAddIn.Application.ActiveCell.EntireColumn.Copy()
            ' This is the column version of the row duplication: the insert puts the copy into a
            ' new column to the right.
            Globals.ThisAddIn.Application.ActiveCell.EntireColumn.Offset(0, 1).Insert()

            'remove marquee
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            Globals.ThisAddIn.Application.DisplayAlerts = True

            eCAAT_UpdateMostUsedFunctions("Duplicate Column")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Guarantees alerts are restored even if Copy, Insert or Save raised an exception.
            Globals.ThisAddIn.Application.DisplayAlerts = True
        End Try

    End Sub

    ''' <summary>
    ''' Reuses FrmInsertXRows in column mode. Unlike the row variant, it opens the form without
    ''' checking gCFAllFields and has no Try block.
    ''' </summary>
    Public Shared Sub Mnu_InsertXColunns_Click_New()
        ' Identify Active Workbook
        LoadGlobalVariables()
        If CheckVal = 1 Then : Exit Sub
        Else
            CheckVal = 0
        End If
        Dim frm As New FrmInsertXRows
        frm.Function_Status = 1 'For columns inserting
        frm.ShowDialog()
        eCAAT_UpdateMostUsedFunctions("Insert 'X' Columns")

    End Sub

    ''' <summary>
    ''' Appends a Row_Num column just right of the used range and numbers the data rows. It writes
    ''' through late-bound calls on ActiveSheet and does not save the workbook.
    ''' </summary>
    Public Shared Sub Mnu_InsertRowNum_Column_Click_New()
        UndoFileLocation = Nothing
        ' Declared without As, these are Object variables, which suits the late-bound Excel calls
        ' below.
        Dim mx, mx1, i
        Try
            ' Example: a used range of 5 rows and 3 columns puts the header in row 1 of column 4.
            ' Rows 2 to 5 then receive 1 to 4.
            mx = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count
            mx1 = Globals.ThisAddIn.Application.ActiveSheet.usedrange.Columns.Count
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, mx1 + 1) = "Row_Num"
            ' The loop starts at row 2 so the header row is skipped, and each number is the row
            ' index minus 1. If the used range has a single row, only the header is written.
            For i = 2 To mx Step 1
                Globals.ThisAddIn.Application.ActiveSheet.cells(i, mx1 + 1) = i - 1
            Next
            eCAAT_UpdateMostUsedFunctions("Insert Row Numbers")
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Here CheckVal 1 ends any running progress bar and asks the user to rename the worksheet.
    ''' Everything else sits in the Else branch, so no Exit Sub is needed on that path.
    ''' </summary>
    Public Shared Sub Mnu_ExtractDeleteColumns()
        Try

#Region "Create_Undo_Files"
            LoadGlobalVariables()
            If CheckVal = 1 Then
                EndProgressBar()
                MessageBox.Show("Please rename Worksheet with valid name (without special characters).", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                CheckVal = 0

                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Fields Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                Dim frm As New Frm_DeleteColumns
                frm.ShowDialog()

                eCAAT_UpdateMostUsedFunctions("Delete Columns")
            End If
#End Region
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Same worksheet-name guard as the delete variant, plus an early exit. The user then chooses
    ''' whether to harmonise before the extract form appears.
    ''' </summary>
    Public Shared Sub Mnu_Extract_Columns()
        Try
#Region "Create_Undo_Files"
            LoadGlobalVariables()
            If CheckVal = 1 Then
                EndProgressBar()
                MessageBox.Show("Please rename Worksheet with valid name (without special characters).", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            Else
                CheckVal = 0

                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Fields Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If
#End Region

            Dim frm As New Frm_ExtractColumns

            ' On Yes, HarmoniseClick runs on the new form before it is shown, so the dialog opens
            ' on the harmonised sheet. On No, the dialog opens directly.
            If MessageBox.Show("Do you want to harmonise the current worksheet?" & vbNewLine & "Click ""Yes"" to Harmonise sheet." & vbNewLine & "Click ""No"" to open Extract Columns.", "eCAAT", MessageBoxButtons.YesNo) = DialogResult.Yes Then
                frm.HarmoniseClick()
                frm.ShowDialog()
            Else
                frm.ShowDialog()
            End If

            eCAAT_UpdateMostUsedFunctions("Organise - Extract Columns")

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The no-undo notice appears before the sheet count is checked, so the user sees it even when
    ''' the command then stops for lack of sheets. CheckVal is not consulted here.
    ''' </summary>
    Public Shared Sub Mnu_ArrangeSheets_Click_New()
        Try

            LoadGlobalVariables()
            MessageBox.Show("Undo Operations is not possible in this function", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            If AvailableSheets.Count > 0 Then
                Dim frm As New Frm_ArrangeSheets
                frm.ShowDialog()
                eCAAT_UpdateMostUsedFunctions("Organise - Arrange Sheets")
            Else
                MessageBox.Show("More than One sheet is available to perform this function.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

                Exit Sub
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' FrmDeleteSheets serves four commands, chosen by SheetOptions. Delete uses 0, Copy uses 1,
    ''' Format uses 2 and Unfreeze Panes uses 3.
    ''' </summary>
    Public Shared Sub Mnu_Copy_Sheets_Click_New()
        Try

            LoadGlobalVariables()
            MessageBox.Show("Undo Operations is not possible in this function", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            If AvailableSheets.Count > 0 Then
                Dim frm As New FrmDeleteSheets
                frm.SheetOptions = 1
                frm.ShowDialog()
                eCAAT_UpdateMostUsedFunctions("Organise - Copy Sheets")
            Else
                MessageBox.Show("More than One sheet is available to perform this function.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Unlike the other sheet commands, this one also honours CheckVal before checking
    ''' AvailableSheets.
    ''' </summary>
    Public Shared Sub Mnu_Combine_Sheets_Click_New()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then : Exit Sub
            Else
                CheckVal = 0
            End If
            If AvailableSheets.Count = 0 Then
                MessageBox.Show("More than One sheet is available to perform this function.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            Dim frm As New FrmCombineSheets
            frm.ShowDialog()
            eCAAT_UpdateMostUsedFunctions("Organise - Combine Sheets")

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Copies the active sheet to a new sheet placed straight after it, then saves with alerts off.
    ''' The sheet name is read through Globals.ThisAddIn.Application, but the copy and save go
    ''' through objExcel.
    ''' </summary>
    Public Shared Sub Mnu_Duplicate_Sheet_Click_New()
        UndoFileLocation = Nothing

        Try
            Dim strSheetName As Object = Globals.ThisAddIn.Application.ActiveSheet.name
            ' Passing after:= with the source sheet keeps the copy next to its original; Excel
            ' gives the copy a suffixed name.
            objExcel.ActiveWorkbook.Sheets(strSheetName).Copy(after:=objExcel.ActiveWorkbook.Sheets(strSheetName))
            Globals.ThisAddIn.Application.DisplayAlerts = False
            objExcel.activeworkbook.save()
            Globals.ThisAddIn.Application.DisplayAlerts = True

            eCAAT_UpdateMostUsedFunctions("Organise - Duplicate Sheet")

        Catch ex As Exception
        End Try
    End Sub
    Public Shared Sub Mnu_Delete_Sheets_Click_New()
        Try
            LoadGlobalVariables()
            MessageBox.Show("Undo Operations is not possible in this function", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

            If AvailableSheets.Count > 0 Then
                Dim frm As New FrmDeleteSheets
                frm.SheetOptions = 0
                frm.ShowDialog()
                eCAAT_UpdateMostUsedFunctions("Organise - Delete Sheets")
            Else
                MessageBox.Show("More than One sheet is available to perform this function.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' No Try block surrounds this handler, so an exception while loading globals or in the form
    ''' propagates to the menu caller.
    ''' </summary>
    Public Shared Sub Mnu_Format_Sheet_Click_New()
        LoadGlobalVariables()
        MessageBox.Show("Undo Operations is not possible in this function", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        If AvailableSheets.Count > 0 Then
            Dim frm As New FrmDeleteSheets
            frm.SheetOptions = 2
            frm.ShowDialog()
            eCAAT_UpdateMostUsedFunctions("Organise - Format Sheets")
        Else
            MessageBox.Show("No Sheets available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub
    ''' <summary>
    ''' gCFAllFields is cleared before LoadGlobalVariables refills it, so no field from an earlier
    ''' sheet remains. No empty-field check follows.
    ''' </summary>
    Public Shared Sub Mnu_Match_Columns_Click_New()
        Try

            gCFAllFields.Clear()
            LoadGlobalVariables()
            If CheckVal = 1 Then : Exit Sub
            Else
                CheckVal = 0
            End If

            Dim frm As New FrmMatchColumns
            frm.ShowDialog()

            eCAAT_UpdateMostUsedFunctions("Organise - Match Columns")
        Catch ex As Exception
        End Try
    End Sub
    Public Shared Sub Mnu_UnfreezPanes_Click_New()
        Try
            LoadGlobalVariables()

            MessageBox.Show("Undo Operations is not possible in this function", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

            If AvailableSheets.Count > 0 Then
                Dim frm As New FrmDeleteSheets
                frm.SheetOptions = 3
                frm.ShowDialog()
                eCAAT_UpdateMostUsedFunctions("Organise - Unfreeze Panes")
            Else
                MessageBox.Show("No Sheets available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Stops silently when CheckVal is 1, and warns when AvailableSheets is empty.
    ''' </summary>
    Public Shared Sub Mnu_MergeSheets_Click_New()
        Try

            LoadGlobalVariables()
            If CheckVal = 1 Then
                Exit Sub
            Else
                CheckVal = 0
                If AvailableSheets.Count < 1 Then
                    MessageBox.Show("No sheets available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Warning)

                    Exit Sub
                End If

                Dim frm As New Frm_MergeWorksheets
                frm.ShowDialog()
            End If

            ' This line sits outside the If, but both early exits return before it, so it runs
            ' only after the form was shown.
            eCAAT_UpdateMostUsedFunctions("Organise - Merge Sheet(s)")
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Loads no globals and runs no checks, since FrmMergeWorkbooks does not depend on the active
    ''' sheet's fields.
    ''' </summary>
    Public Shared Sub Mnu_MergeWorkbooks_Click_New()

        Try

            Dim frm As New Frm_MergeWorkbooks
            frm.ShowDialog()

            eCAAT_UpdateMostUsedFunctions("Organise - Merge Workbooks")
        Catch ex As Exception
        End Try
    End Sub

    Public Shared Sub Mnu_CreateNamedRanges_Click_New()
        UndoFileLocation = Nothing

        Dim frm As New Frm_CreateNameRanges
        frm.ShowDialog()

        eCAAT_UpdateMostUsedFunctions("Name - Create Named Ranges")
    End Sub

    ''' <summary>
    ''' Counts the workbook's names to decide whether the identify form is worth opening. The list
    ''' is used only for that count.
    ''' </summary>
    Public Shared Sub Mnu_IdentifyNamedRanges_Click_New()
        UndoFileLocation = Nothing

        Try
            Dim i
            Dim Mylist As New ArrayList
            ' Workbook.Names holds both workbook-level and sheet-scoped names.
            For i = 1 To Globals.ThisAddIn.Application.ActiveWorkbook.Names.Count
                Mylist.Add(Globals.ThisAddIn.Application.ActiveWorkbook.Names.Item(i).Name)
            Next

            If Mylist.Count = 0 Then
                MessageBox.Show("No Named ranges are present in the active workbook", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

        Catch ex As Exception
        End Try

        ' This is outside the Try, so if reading the names throws, the error is swallowed and the
        ' form still opens. Only the empty-list path returns before it.
        Dim frm As New Frm_IdentifyNameRange
        frm.ShowDialog()

        eCAAT_UpdateMostUsedFunctions("Name - Identify Named Ranges")
    End Sub

End Class

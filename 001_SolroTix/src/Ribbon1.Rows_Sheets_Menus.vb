' Ribbon click handlers for an Excel add-in open the dialogs or run the routines behind its
' curate, profile, tag, row-insert, empty-row, sheet-arrange, protect, exception-report and
' organization menu items. Most handlers follow one sequence: a storage and instance guard, a
' LoadGlobalVariables pass behind a progress message, a CheckVal and field-count check, a modal
' form, a usage record, restoring Excel's display state, and a background analytics call. The
' handlers share state through module-level globals such as CheckVal, gCFAllFields,
' UndoFileLocation, Chk_MultipleInstanceStatus and the select-state flags. Option Compare Text
' makes every string comparison here case-insensitive.
Option Compare Text

Imports System.IO
Imports Microsoft.Office.Tools.Ribbon
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Data.OleDb
Imports PRISAREX_PF

Partial Public Class Ribbon1
    Inherits RibbonBase

#Region "Curate"

    Private Sub Mnu_RemoveAllFromXCharacters_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_RemoveAllFromXCharacters.Click

        ' The guard reads the two flags right after Verify_WhetherFileSavedInOneDrive, and either
        ' one set to "Yes" stops the handler. Any exception in the check is swallowed, so the
        ' handler then carries on as if neither flag were set.
        Try
            Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then
                Return
            End If
        Catch ex As Exception

        End Try

        ' Answering No, or closing the box, leaves before any global is loaded. This matters
        ' because the operation cannot be undone.
        Dim result As DialogResult = MessageBox.Show("This Function Removes the all the Characters from the specified Character." & vbCrLf & " Undo Operations is not Possible.", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)

        If result.Equals(Windows.Forms.DialogResult.Yes) Then
        Else
            Exit Sub
        End If

        ' GFName is set to this function's name before the globals are loaded and the dialog
        ' opens.
        GFName = "Remove All From 'X' Characters"

        Try

            processThread.Show("Validating Column Name And Identifying Column Data Type...Please Wait")
            LoadGlobalVariables()

            ' CheckVal equal to 1 after LoadGlobalVariables means only the progress display is
            ' closed and no dialog opens.
            If CheckVal = 1 Then
                EndProgressBar()
            Else
                CheckVal = 0
                EndProgressBar()

                Dim Replace_Value_Characters As New Frm_RemoveAllFromXCharacters
                Replace_Value_Characters.ShowDialog()
            End If

        Catch ex As Exception

        End Try
        ' The usage record sits after the Try, so it runs even when the dialog was skipped or
        ' threw.
        eCAAT_UpdateMostUsedFunctions("All From 'X' Characters")

        'Set Defualt Values
        ExcelDisplayAndScreenupdationTrueStatus()
        Try
            ' The task is started and never awaited. The Try catches only errors raised while
            ' starting it; any exception inside Add_MixPanel stays in the task.
            Task.Run(Function() Add_MixPanel(Mnu_RemoveAllFromXCharacters.Label, Group_Curate.Label, Mnu_Cells.Label()))
        Catch ex As Exception

        End Try

    End Sub

    Private Sub Mnu_Column_Properties_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_Column_Properties.Click

        Try
            Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then
                Return
            End If
        Catch ex As Exception

        End Try

        ' Clearing UndoFileLocation means no undo snapshot is tied to this function.
        UndoFileLocation = Nothing

        Try
            LoadGlobalVariables()
            Try
                RemovingSpecialCharctersFromColumnName()
                ' RemovingSpecialCharctersFromColumnName can set CloseForm to "True". The Return
                ' then skips the usage record, the display restore and the analytics call.
                If CloseForm = "True" Then
                    Return
                End If
            Catch ex As Exception

            End Try


            If CheckVal = 1 Then
                EndProgressBar()
            Else
                CheckVal = 0
                EndProgressBar()

                ' With no fields loaded, Exit Sub leaves inside the Try, so
                ' ExcelDisplayAndScreenupdationTrueStatus and the analytics call are skipped too.
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Fields Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                Dim Col_Properties As New FrmColumnProperties
                Col_Properties.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("Column Properties")
        Catch ex As Exception

        End Try

        'Set Defualt Values
        ExcelDisplayAndScreenupdationTrueStatus()
        Try
            Task.Run(Function() Add_MixPanel(Mnu_Column_Properties.Label, Group_Profile.Label, Mnu_ProfileDetails.Label))
        Catch ex As Exception

        End Try

    End Sub

    Private Sub Mnu_TagSimilarFormatRows_Click(sender As Object, e As RibbonControlEventArgs)

        ' Chk_MultipleInstanceStatus stays "False" while the handler runs. The early exits below
        ' and the final line set it back to "True".
        Chk_MultipleInstanceStatus = "False"

        Try
            Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then
                Chk_MultipleInstanceStatus = "True"
                Return
            End If
        Catch ex As Exception

        End Try


        Try
            processThread.Show("Validating Column Name And Identifying Column Data Type...Please Wait")
            LoadGlobalVariables()
            GFName = "Tag-BySimilarFormat"

            If CheckVal = 1 Then
                EndProgressBar()
            Else
                CheckVal = 0
                EndProgressBar()

                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Fields Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Chk_MultipleInstanceStatus = "True"
                    Exit Sub
                End If

                ' A sheet with headers but zero data rows is rejected here, before any tagging
                ' starts.
                If gCFTotalRows = 0 Then
                    MessageBox.Show("No Rows available to perform thisfunction.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Chk_MultipleInstanceStatus = "True"
                    Exit Sub
                End If

                ' Tagging runs directly on the sheet, with no dialog in between.
                eCAAT_TagSimilarFormatRows()
            End If
            eCAAT_UpdateMostUsedFunctions("By Similar Format")
        Catch ex As Exception

        End Try

        Chk_MultipleInstanceStatus = "True"
    End Sub

    Private Sub Mnu_DeleteTag_Click(sender As Object, e As RibbonControlEventArgs)

        Chk_MultipleInstanceStatus = "False"

        Try
            Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then
                Return
            End If
        Catch ex As Exception

        End Try


        UndoFileLocation = Nothing

        ' Rows are deleted only when TagResultValue is 1. Otherwise the user is told nothing is
        ' tagged, and the value is forced to 0.
        If TagResultValue = 1 Then

            Dim Row As Integer
            Dim Col As Long
            Dim MaxCol As Short = 2
            Dim MaxRow As Short
            ' The row and column counts of UsedRange are taken as the last row and the tag column.
            ' The tag column is therefore the right-most used column.
            Row = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
            Col = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
            MaxRow = Col + 1

            ' The header in row 1 of that column must read "Tag" in any letter case. If it does
            ' not, nothing is deleted, but the usage is still recorded.
            If Globals.ThisAddIn.Application.ActiveSheet.cells(1, Col).value = "Tag" Then

                ' The loop walks from the bottom up, so deleting a row never shifts a row not yet
                ' visited. For example, with rows 5 and 6 tagged, row 6 goes first and then row 5.
                ' A top-down pass would move row 6 into slot 5 after that row's deletion and skip
                ' it. The header row holds "Tag", not "+", so it survives.
                While Row > 0
                    If Globals.ThisAddIn.Application.ActiveSheet.cells(Row, Col).value = "+" Then
                        Globals.ThisAddIn.Application.ActiveSheet.cells(Row, Col).EntireRow.delete
                    End If
                    Row = Row - 1
                End While
            Else
            End If
            eCAAT_UpdateMostUsedFunctions("Delete Tag")
        Else
            MessageBox.Show("No Rows Tagged to Delete", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            TagResultValue = 0
        End If

        Chk_MultipleInstanceStatus = "True"
    End Sub
#End Region

#Region "Investigate"

    Private Sub Insert_X_Rows_Click(sender As Object, e As RibbonControlEventArgs)

        Chk_MultipleInstanceStatus = "False"

        Try
            Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then
                Return
            End If
        Catch ex As Exception

        End Try

        ' The button Id tells whether the click came from the TS menu copy. If so,
        ' eCAAT_TS_SelectState is raised for the dialog and cleared again at the end.
        Dim SelectedButton = TryCast(sender, RibbonButton)

        If SelectedButton.Id = "Mnu_TS_Insert_X_Rows" Then eCAAT_TS_SelectState = True

        processThread.Show("Validating Column Name And Identifying Column Data Type...Please Wait")
        LoadGlobalVariables()

        If CheckVal = 1 Then
            EndProgressBar()
        Else
            CheckVal = 0
            EndProgressBar()

            If gCFAllFields.Count = 0 Then
                MessageBox.Show("No Field available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                eCAAT_TS_SelectState = False
                Chk_MultipleInstanceStatus = "True"
                Exit Sub
            End If

            Dim insertXRows As New FrmInsertXRows
            ' Function_Status is set to 0.0 before ShowDialog.
            insertXRows.Function_Status = 0.0
            insertXRows.ShowDialog()
            eCAAT_UpdateMostUsedFunctions("Insert 'X' Rows")
        End If

        ' The select-state flags are reset after the dialog so the next handler starts with none
        ' raised.
        eCAAT_BI_SelectState = False
        eCAAT_TS_SelectState = False
        Chk_MultipleInstanceStatus = "True"
    End Sub

    Private Sub Mnu_Remove_Empty_Row_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_Remove_Empty_Row.Click

        Try
            Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then
                Return
            End If
        Catch ex As Exception

        End Try

        ' Both undo globals are cleared first. If building the snapshot fails, no stale path from
        ' an earlier function remains.
        UndoFileLocation = Nothing
        UndoFileName = Nothing

        Try
            Dim UndoFilePath As String = Nothing
            ' Undo copies go to a per-user folder under ProgramData.
            UndoFilePath = "C:\ProgramData\PRISAREX\eCAAT\" & Environment.UserName & "\UndoFiles"

            UndoFileName = Globals.ThisAddIn.Application.ActiveWorkbook.Name
            ' The regex splits only at the last dot. "Book.Data.xlsx" becomes "Book.Data" and
            ' "xlsx", giving "Book.Data_undo.xlsx". A name with no dot yields one element, so
            ' reading WAnme(1) throws, the catch takes over, and UndoFileLocation stays Nothing.
            Dim WAnme() As String = System.Text.RegularExpressions.Regex.Split(Globals.ThisAddIn.Application.ActiveWorkbook.Name.ToString(), "\.(?=[^.]*$)")
            WAnme(0) = WAnme(0) + "_undo"
            Dim path As String = UndoFilePath & "\" & WAnme(0) & "." & WAnme(1)

            ' File.Delete removes the previous snapshot and raises no error when the file is
            ' absent. A missing folder throws, and the catch then skips the copy.
            System.IO.File.Delete(path)
            UndoFileLocation = UndoFilePath & "\" & WAnme(0) & "." & WAnme(1) & ""

            ' SaveCopyAs writes the copy without changing the active workbook's own path or saved
            ' state.
            Globals.ThisAddIn.Application.ActiveWorkbook.SaveCopyAs(UndoFileLocation)
        Catch ex As Exception

        End Try

        ' The form opens whether or not the snapshot was written.
        Try
            Dim RemoveCom As New Frm_RemoveEmptyRows()
            RemoveCom.ShowDialog()
        Catch ex As Exception

        End Try

        eCAAT_UpdateMostUsedFunctions("Empty Row(s)")

        eCAAT_BI_SelectState = False
        eCAAT_TS_SelectState = False
        eCAAT_Pro_SelectState = False

        'Set Defualt Values
        ExcelDisplayAndScreenupdationTrueStatus()
        Try
            Task.Run(Function() Add_MixPanel(Mnu_Remove_Empty_Row.Label, Group_Curate.Label, Mnu_Cells.Label()))
        Catch ex As Exception

        End Try

    End Sub

    Private Sub Mnu_ArrangeSheets_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_ArrangeSheets.Click

        Try
            Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then
                Return
            End If
        Catch ex As Exception

        End Try

        Try
            processThread.Show("Validating Column Name And Identifying Column Data Type...Please Wait")
            LoadGlobalVariables()

            EndProgressBar()
            ' This warning shows on every run, and no CheckVal check follows LoadGlobalVariables
            ' here.
            MessageBox.Show("Undo Operations is not possible in this function", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' An empty AvailableSheets list ends the handler inside the Try, skipping the display
            ' restore and the analytics call.
            If AvailableSheets.Count > 0 Then
                Dim ArrangeSheets As New Frm_ArrangeSheets()
                ArrangeSheets.ShowDialog()

                eCAAT_UpdateMostUsedFunctions("Organise - Rearrange Sheets")
            Else
                MessageBox.Show("More than One sheet is available to perform this function.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

        Catch ex As Exception

        End Try

        ExcelDisplayAndScreenupdationTrueStatus()
        Try
            Task.Run(Function() Add_MixPanel(Mnu_ArrangeSheets.Label, Group_Utilities.Label, Mnu_Sheets.Label))
        Catch ex As Exception

        End Try

    End Sub

    Private Sub Mnu_PreventUsersByPerformingCertainActions_Click(sender As Object, e As RibbonControlEventArgs)

        Try
            Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then
                Return
            End If
        Catch ex As Exception

        End Try

        Dim SelectedButton = TryCast(sender, RibbonButton)

        ' The TS menu copy of this button is recognized by its Id, as in the other handlers.
        If SelectedButton.Id = "Mnu_TS_ProtectUsersByPerformingCertainActions" Then eCAAT_TS_SelectState = True

        UndoFileLocation = Nothing

        Dim Instance As New Frm_ProtectUserPerformingActions
        ' ProtectOptions is set before ShowDialog. Value 0 opens the shared form for protecting,
        ' and the unprotect handler uses the same form with 1.
        ProtectOptions = 0
        Instance.ShowDialog()

        eCAAT_UpdateMostUsedFunctions("Secure - Protect User Action")
        eCAAT_BI_SelectState = False
        eCAAT_TS_SelectState = False

    End Sub

    Private Sub Mnu_UnProtectSheet_Click_1(sender As Object, e As RibbonControlEventArgs)

        Try
            Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then
                Return
            End If
        Catch ex As Exception

        End Try

        Dim SelectedButton = TryCast(sender, RibbonButton)

        If SelectedButton.Id = "Mnu_TS_UnProtectUserActions" Then eCAAT_TS_SelectState = True

        UndoFileLocation = Nothing

        Dim UnProtect As New Frm_ProtectUserPerformingActions
        ' Value 1 selects the unprotect mode of the form shared with the protect handler.
        ProtectOptions = 1
        UnProtect.ShowDialog()

        eCAAT_UpdateMostUsedFunctions("Secure - Unprotect User Action")
        eCAAT_BI_SelectState = False
        eCAAT_TS_SelectState = False

    End Sub

    Private Sub Mnu_ExceptionalReport_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_ExceptionalReport.Click

        Try
            Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then
                Return
            End If
        Catch ex As Exception

        End Try

        UndoFileLocation = Nothing

        Try
            LoadGlobalVariables()
            ' Unlike the column-properties handler, this call has no inner Try. An exception here
            ' jumps straight to the outer catch and skips the usage record.
            RemovingSpecialCharctersFromColumnName()

            If CloseForm = "True" Then
                Return
            End If

            If CheckVal = 1 Then
                EndProgressBar()
            Else
                CheckVal = 0
                EndProgressBar()

                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Fields Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                Dim ExceptionReport As New Frm_ExceptionReport
                ExceptionReport.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("Exceptions")
        Catch ex As Exception

        End Try

        'Set Defualt Values
        ExcelDisplayAndScreenupdationTrueStatus()
        Try
            Task.Run(Function() Add_MixPanel(Mnu_ExceptionalReport.Label, Group_Investigate.Label, Mnu_InvestigateQuery.Label))
        Catch ex As Exception

        End Try

    End Sub

#End Region

#Region "OrganizationCreation"

    Private Sub Mnu_OrganizationAdd_Click(sender As Object, e As RibbonControlEventArgs)
        ' This handler has no storage or instance guard. It only clears the undo path and opens
        ' the form.
        UndoFileLocation = Nothing

        Dim neworg As New Frm_OrganizationCreation
        neworg.ShowDialog()
    End Sub

#End Region

End Class

' Ribbon click handlers that clean up characters in the active worksheet, mostly in the active
' cell's column from row 2 down. The Remove Empty Column, Leading and Ending handlers first check
' shared OneDrive and multiple-instance flags. They then hand the work to a modal form, restore
' Excel's display and send a usage event on a background task. The other handlers ask for a Yes/No
' confirmation, switch off screen updating and rewrite each cell in place, either through a helper
' or through an inline loop that collapses runs of spaces. Option Compare Text makes every string
' "=" here case-insensitive, so the "Yes" flag checks also match "yes" or "YES".
Option Compare Text
Imports System.Windows.Forms
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Interop
Imports WINCER_PF.processThread
Imports System.IO
Imports System.Windows.Forms.DataVisualization.Charting
Imports Microsoft.Office.Core
Imports System.Threading
Imports WINCER_PF
Imports System.IO.File
Imports System.Data.SqlClient
Imports Microsoft.Office.Tools.Ribbon

Partial Public Class Ribbon1
    Inherits Microsoft.Office.Tools.Ribbon.RibbonBase

    Private Sub Mnu_Remove_Empty_Column_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_Remove_Empty_Column.Click

        ' Any exception from the OneDrive check is swallowed, and the handler then carries on as
        ' if neither flag were "Yes".
        Try
            Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then
                Exit Sub

            End If
        Catch ex As Exception
        End Try
        ' Both shared undo values are cleared first, so if the name split or the delete throws,
        ' they stay Nothing instead of pointing at an earlier workbook's copy.
        UndoFileLocation = Nothing
        UndoFileName = Nothing
        Try

            Dim UndoFileFolderLocation As String = Nothing
            UndoFileFolderLocation = "C:\ProgramData" & "\" & "PRISAREX\eCAAT" & "\" & Environment.UserName & "\" & "UndoFiles"
            UndoFileName = Globals.ThisAddIn.Application.ActiveWorkbook.Name
            Dim arrtemp() As String
            ' Builds the undo file name from the name split at its last dot. For
            ' example, "Audit.xlsx" becomes "Audit_undo.xlsx" in the per-user UndoFiles folder.
            arrtemp = System.Text.RegularExpressions.Regex.Split(Globals.ThisAddIn.Application.ActiveWorkbook.Name, "\.(?=[^.]*$)")
            ' A workbook name with no dot splits into a single element, so arrtemp(1) throws; the
            ' empty catch swallows it and no undo copy is saved.
            arrtemp(0) = arrtemp(0) & "_undo"
            ' File.Delete clears any copy left by an earlier run and does not throw when that file
            ' does not exist.
            File.Delete(UndoFileFolderLocation & "\" & arrtemp(0) & "." & arrtemp(1))
            UndoFileLocation = UndoFileFolderLocation & "\" & arrtemp(0) & "." & arrtemp(1) & ""
            ' SaveCopyAs writes a snapshot of the workbook's current state to the undo path
            ' without changing the open workbook's own file name or location.
            Globals.ThisAddIn.Application.ActiveWorkbook.SaveCopyAs(UndoFileLocation)
        Catch ex As Exception
        End Try

        Try

            ' Usage is recorded before the form opens, so it counts even if the form later fails.
            GlobalVariable1.eCAAT_UpdateMostUsedFunctions("Empty Column(s)")

            Dim Objfrm_RemoveEmptyColumn = New Frm_RemoveEmptyColumn
            ' ShowDialog blocks until the form closes, so the display restore below runs only
            ' after the form's work is done.
            Objfrm_RemoveEmptyColumn.ShowDialog()

        Catch ex As Exception

        End Try
        ' This sits outside both Try blocks, so display and screen updating are restored whether
        ' or not the form threw.
        ExcelDisplayAndScreenupdationTrueStatus()
        'Mixpanel Code

        Try
            ' Task.Run only schedules the call, so this Try guards only the scheduling. Errors
            ' inside Add_MixPanel are never seen by this handler, and the click returns without
            ' waiting for it.
            System.Threading.Tasks.Task.Run(Function() GlobalFunctions.Add_MixPanel(Me.Mnu_Remove_Empty_Column.Label, Me.Group_Curate.Label, Me.Mnu_Cells.Label))
        Catch ex As Exception

        End Try


    End Sub


    Private Sub Mnu_RemoveNAChar_Column_Click(sender As Object, e As RibbonControlEventArgs)


        UndoFileLocation = Nothing
        ' Turning screen updating off stops Excel repainting after every cell write. It is turned
        ' back on after the Try, so it is restored even when the loop throws.
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Dim ActiveCellRow As Long
        Dim ActiveCellColumn As Long
        Dim ActiveCellValue As Object
        Dim HeaderName As String
        Dim ColumnDataType As String
        Dim TotRows As Long

        Dim RowCounter As Long
        Dim GetCellValue As String

        Try
            Dim Result1 As DialogResult = System.Windows.Forms.MessageBox.Show("This Function remove's any Non-Alphabetic Characters in the Active Cell Column. Undo Operations is not Possible", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
            If Result1.Equals(DialogResult.Yes) Then

                ActiveCellColumn = Globals.ThisAddIn.Application.ActiveCell.Column
                ' The last used row is the used range's first row plus its row count minus one.
                ' For example, a range starting at row 3 with 10 rows ends at row 12.
                TotRows = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Row + Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count - 1
                ' The loop starts at row 2, so a header in row 1 is never changed.
                For RowCounter = 2 To TotRows
                    ActiveCellValue = Globals.ThisAddIn.Application.ActiveSheet.Cells(RowCounter, ActiveCellColumn).Value
                    ' Each cell is read and then overwritten with whatever REMOVEALPHA returns,
                    ' one cell at a time. An exception on any row stops the loop there, and the
                    ' rows already written stay changed.
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(RowCounter, ActiveCellColumn).value = REMOVEALPHA(ActiveCellValue)
                Next
            End If

        Catch ex As Exception
        End Try
        Globals.ThisAddIn.Application.ScreenUpdating = True

    End Sub
    Private Sub Mnu_RemoveNNChar_Column_Click(sender As Object, e As RibbonControlEventArgs)

        Globals.ThisAddIn.Application.ScreenUpdating = False
        Dim ActiveCellRow As Long
        Dim ActiveCellColumn As Long
        Dim ActiveCellValue As Object
        Dim TotRows As Long

        Dim RowCounter As Long
        Try
            Dim Result1 As DialogResult = System.Windows.Forms.MessageBox.Show("This Function removes any Non-Numeric Characters in the Active Cell Column. Undo Operations is not Possible", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
            If Result1.Equals(DialogResult.Yes) Then
                ActiveCellColumn = Globals.ThisAddIn.Application.ActiveCell.Column
                ' The row count is used directly as the last row number, so the loop reaches the
                ' last used row only when the used range starts at row 1.
                TotRows = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                For RowCounter = 2 To TotRows
                    ActiveCellValue = Globals.ThisAddIn.Application.ActiveSheet.Cells(RowCounter, ActiveCellColumn).Value
                    ' Each cell value is replaced with the result of REMOVENUMERIC.
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(RowCounter, ActiveCellColumn).value = REMOVENUMERIC(ActiveCellValue)
                Next
            End If

        Catch ex As Exception
        End Try
        Globals.ThisAddIn.Application.ScreenUpdating = True

    End Sub
    Private Sub Mnu_RemoveNANChar_Column_Click(sender As Object, e As RibbonControlEventArgs)

        Globals.ThisAddIn.Application.ScreenUpdating = False
        Dim ActiveCellRow As Long
        Dim ActiveCellColumn As Long
        Dim ActiveCellValue As Object
        Dim TotRows As Long

        Dim RowCounter As Long
        Try
            Dim Result1 As DialogResult = System.Windows.Forms.MessageBox.Show("This Function removes any Non-Alpha Numeric Characters in the Active Cell Column. Undo Operations is not Possible", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
            If Result1.Equals(DialogResult.Yes) Then
                ActiveCellColumn = Globals.ThisAddIn.Application.ActiveCell.Column
                TotRows = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                For RowCounter = 2 To TotRows
                    ActiveCellValue = Globals.ThisAddIn.Application.ActiveSheet.Cells(RowCounter, ActiveCellColumn).Value
                    ' Each cell value is replaced with the result of REMOVEALPHANUMERIC.
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(RowCounter, ActiveCellColumn).value = REMOVEALPHANUMERIC(ActiveCellValue)
                Next
            End If

        Catch ex As Exception
        End Try
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    Private Sub Mnu_RemoveAllSpaces_Column_Click(sender As Object, e As RibbonControlEventArgs)

        Globals.ThisAddIn.Application.ScreenUpdating = False
        Dim ActiveCellRow As Long
        Dim ActiveCellColumn As Long
        Dim ActiveCellValue As Object
        Dim TotRows As Long

        Dim RowCounter As Long
        Try
            Dim Result1 As DialogResult = System.Windows.Forms.MessageBox.Show("This Function removes any blank spaces in the Active Cell Column.Undo Operations is not Possible.", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
            If Result1.Equals(DialogResult.Yes) Then
                ActiveCellColumn = Globals.ThisAddIn.Application.ActiveCell.Column
                TotRows = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                For RowCounter = 2 To TotRows
                    ActiveCellValue = Globals.ThisAddIn.Application.ActiveSheet.Cells(RowCounter, ActiveCellColumn).Value
                    ' Each cell value is replaced with the result of REMOVESpace.
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(RowCounter, ActiveCellColumn).value = REMOVESpace(ActiveCellValue)
                Next
            End If

        Catch ex As Exception
        End Try
        Globals.ThisAddIn.Application.ScreenUpdating = True


    End Sub

    Private Sub Mnu_RemoveMultipleSpaces_Column_Click(sender As Object, e As RibbonControlEventArgs)
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Dim ActiveCellRow As Long
        Dim ActiveCellColumn As Long
        ' The cell value is held as a String, so a number or date is converted to text before the
        ' characters are scanned.
        Dim ActiveCellValue As String
        Dim TotRows As Integer

        Dim RowCounter As Long
        Dim CharacterArray() As Char
        Dim CharacterArrayCounter As Integer
        Dim NewwordAfterRemovingMultipleSpaces As String
        Try
            Dim Result1 As DialogResult = System.Windows.Forms.MessageBox.Show("This Function removes multiple spaces in the Active Column. " & Microsoft.VisualBasic.vbNewLine & " Undo Operations is not Possible.", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
            If Result1.Equals(DialogResult.Yes) Then
                ActiveCellColumn = Globals.ThisAddIn.Application.ActiveCell.Column
                TotRows = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                For RowCounter = 2 To TotRows
                    ActiveCellValue = Globals.ThisAddIn.Application.ActiveSheet.Cells(RowCounter, ActiveCellColumn).Value
                    ' The text is split into a Char array so that it can be walked one character
                    ' at a time.
                    CharacterArray = ActiveCellValue
                    ' The counter and the output are reset on every row, so one row's text or
                    ' pending space cannot carry into the next row.
                    CharacterArrayCounter = 0
                    NewwordAfterRemovingMultipleSpaces = Nothing
                    For CharPsn As Integer = 0 To CharacterArray.Count - 1
                        ' Only the plain space character counts here; tabs and other whitespace
                        ' are copied through unchanged.
                        If CharacterArray(CharPsn) = " " Then
                            ' The counter is 0 only when the previous character was not a space,
                            ' so just the first space of a run is kept. For example, "a   b  "
                            ' becomes "a b " and "  x" becomes " x".
                            If CharacterArrayCounter = 0 Then
                                NewwordAfterRemovingMultipleSpaces = NewwordAfterRemovingMultipleSpaces & CharacterArray(CharPsn)
                                CharacterArrayCounter = CharacterArrayCounter + 1
                            End If
                        Else
                            NewwordAfterRemovingMultipleSpaces = NewwordAfterRemovingMultipleSpaces & CharacterArray(CharPsn)
                            CharacterArrayCounter = 0
                        End If


                    Next
                    CharacterArray = Nothing
                    ' The collapsed text is written back as a string. A cell holding only spaces
                    ' ends up with a single space.
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(RowCounter, ActiveCellColumn).value = NewwordAfterRemovingMultipleSpaces
                Next
            End If

        Catch ex As Exception
        End Try
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    Private Sub Mnu_RemoveLeadingCharacters_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_RemoveLeadingCharacters.Click
        Try
            Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then
                Exit Sub

            End If
        Catch ex As Exception
        End Try
        ' Choosing No exits before any shared state is changed.
        Dim Result1 As DialogResult = System.Windows.Forms.MessageBox.Show("This Function Removes the Leading Specified Characters." & vbNewLine & " Undo Operations is not Possible.", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
        If Result1.Equals(DialogResult.Yes) Then

        Else
            Exit Sub
        End If
        GlobalVariable1.GFName = "Remove Leading 'X' Characters"
        Try
            ' The progress message is shown before LoadGlobalVariables runs.
            Call Show("Validating Column Name And Identifying Column Data Type...Please Wait")
            Call GlobalVariable1.LoadGlobalVariables()
            ' When CheckVal is 1, the handler returns at once, skipping EndProgressBar, usage
            ' recording, the display restore and the usage event.
            If GlobalVariable1.CheckVal = 1 Then
                Return
            End If

            ' Any CheckVal other than 1 is reset to 0 before the form opens.
            GlobalVariable1.CheckVal = 0

            Call EndProgressBar()

            Dim Objfrm_Remove_LeadingXCharacters = New Frm_Remove_LeadingXCharacters
            ' The form is modal, so the steps below run only after it closes.
            Objfrm_Remove_LeadingXCharacters.ShowDialog()

        Catch ex As Exception

        End Try
        ' Usage is recorded outside the Try, so it counts even if the form threw.
        GlobalVariable1.eCAAT_UpdateMostUsedFunctions("Leading 'X' Characters")
        ExcelDisplayAndScreenupdationTrueStatus()
        'Mixpanel Code

        Try
            System.Threading.Tasks.Task.Run(Function() GlobalFunctions.Add_MixPanel(Me.Mnu_RemoveLeadingCharacters.Label, Me.Group_Curate.Label, Me.Mnu_Cells.Label))
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Mnu_RemoveEndingCharacters_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_RemoveEndingCharacters.Click
        Try
            Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then
                Exit Sub

            End If
        Catch ex As Exception
        End Try
        Dim Result1 As DialogResult = System.Windows.Forms.MessageBox.Show("This Function Removes the Ending Specified Characters." & vbNewLine & " Undo Operations is not Possible.", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
        If Result1.Equals(DialogResult.Yes) Then

        Else
            Exit Sub
        End If
        GlobalVariable1.GFName = "Remove Ending 'X' Characters"
        Try
            Call Show("Validating Column Name And Identifying Column Data Type...Please Wait")
            Call GlobalVariable1.LoadGlobalVariables()
            ' This takes the same early return as the Leading handler, skipping every later step.
            If GlobalVariable1.CheckVal = 1 Then
                Return
            End If

            GlobalVariable1.CheckVal = 0

            Call EndProgressBar()


            Dim Objfrm_Remove_EndingXCharacters = New Frm_Remove_EndingXCharacters
            Objfrm_Remove_EndingXCharacters.ShowDialog()
            ' Here usage is recorded inside the Try, so it is skipped whenever the form or
            ' anything before it throws.
            GlobalVariable1.eCAAT_UpdateMostUsedFunctions("Ending 'X' Characters")
        Catch ex As Exception

        End Try
        ' Display and screen updating are restored after the form closes or fails, but not after
        ' the CheckVal early return.
        ExcelDisplayAndScreenupdationTrueStatus()
        'Mixpanel Code

        Try
            ' As with the other handlers, this Try covers only scheduling the background usage
            ' call.
            System.Threading.Tasks.Task.Run(Function() GlobalFunctions.Add_MixPanel(Me.Mnu_RemoveEndingCharacters.Label, Me.Group_Curate.Label, Me.Mnu_Cells.Label))
        Catch ex As Exception

        End Try
    End Sub


End Class

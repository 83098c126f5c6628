' Ribbon menu handlers that highlight cells in the active Excel sheet, either by filling cells
' directly or by opening a dialog form that does the work. Every handler first calls
' Verify_WhetherFileSavedInOneDrive and exits when File_StoredInOneDrive or
' Multiple_InstanceStatus is "Yes"; under Option Compare Text that test ignores case. The
' alternate-rows and comment-cells handlers save an undo copy of the workbook, turn off display
' and screen updating, and set fill colours themselves. The other handlers call
' LoadGlobalVariables, check CheckVal and open a modal form. Most handlers end by restoring screen
' updating and sending their ribbon labels to Add_MixPanel on a background task.
Option Compare Text
Imports System.IO
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Tools.Ribbon
Imports System.Windows.Forms.DataVisualization.Charting
Imports WINCER_GRD
Imports WINCER_PF
Partial Public Class Ribbon1
    Inherits Microsoft.Office.Tools.Ribbon.RibbonBase

    ''' <summary>
    ''' Fills every other worksheet row of the used table with a colour the user picks. The Yes/No
    ''' answer sets which row parity is filled.
    ''' </summary>
    Private Sub Mnu_HighlightAlternateRows_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_HighlightAlternateRows.Click
        Try
            Verify_WhetherFileSavedInOneDrive()
            ' Errors from the OneDrive and instance check are swallowed, so a failed check lets
            ' the command go on.
            If (File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes") Then
                Exit Sub
            End If
        Catch ex As Exception

        End Try
        'UndoFile Copy
        UndoFileLocation = Nothing
        UndoFileName = Nothing
        ' UndoFileLocation is cleared before this block, so if any step of the copy fails it stays
        ' Nothing instead of naming an older workbook's copy.
        Try
            Dim filelocation As String = Nothing
            ' Undo copies go in a folder for each Windows user, so two users on one machine do not
            ' overwrite each other's copies.
            filelocation = "C:\ProgramData\PRISAREX\eCAAT\" & System.Environment.UserName & "\UndoFiles"
            UndoFileName = Globals.ThisAddIn.Application.ActiveWorkbook.Name
            ' The name is split at its last dot. "Audit.xlsx"
            ' gives "Audit_undo.xlsx". A name with no dot makes NameArry(1) throw, so no undo copy
            ' is saved.
            Dim NameArry As String() = System.Text.RegularExpressions.Regex.Split(Globals.ThisAddIn.Application.ActiveWorkbook.Name, "\.(?=[^.]*$)")
            NameArry(0) = NameArry(0) & "_undo"
            ' Any earlier undo copy with the same name is deleted first, so only the state from
            ' just before this command is kept.
            System.IO.File.Delete(filelocation & "\" & NameArry(0) & "." & NameArry(1))
            UndoFileLocation = filelocation & "\" & NameArry(0) & "." & NameArry(1) & ""
            ' SaveCopyAs writes a copy to disk but leaves the open workbook's own name and path as
            ' they were.
            DirectCast(Globals.ThisAddIn.Application.ActiveWorkbook, Microsoft.Office.Interop.Excel.Workbook).SaveCopyAs(UndoFileLocation)
        Catch ex As Exception

        End Try
        ' Screen updating is turned off here. Every exit path below turns it back on, and the
        ' unconditional call after the Try restores it even when an exception escapes.
        GlobalFunctions.ExcelDisplayAndScreenupdationFalseStatus()
        Dim color As Integer
        Dim xlrange As Microsoft.Office.Interop.Excel.Range
        Dim r As Excel.Range
        Dim ActiveSheetName As String = Nothing
        Dim rowcount As Object
        Dim columncount As Object
        Try
            ActiveSheetName = Globals.ThisAddIn.Application.ActiveSheet.Name()
            Dim result
            ' Yes and No both go on to pick a colour and differ only in the row parity tested in
            ' the loop. Cancel exits.
            result = MessageBox.Show("This will highlight the alternate rows. Do you want to select the color to highlight?" & vbNewLine & " Click ""Yes"" to highlight even rows." & vbNewLine & " Click ""No"" to highlight odd rows.", "eCAAT", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Information)
            If result = DialogResult.Yes Then

                ' If the colour dialog is dismissed, screen updating is restored and the method
                ' leaves before any cell is changed.
                If ColorDialog1.ShowDialog() = DialogResult.OK Then
                    ' ToWin32 gives the BGR integer that Interior.Color takes, so pure red
                    ' (255,0,0) becomes 255 and pure blue becomes 16711680.
                    color = System.Drawing.ColorTranslator.ToWin32(ColorDialog1.Color)
                Else
                    GlobalFunctions.ExcelDisplayAndScreenupdationTrueStatus()
                    Exit Sub

                End If
                ' For a used range of B3:E12 this gives row 3 + 10 - 1 = 12 and column 2 + 4 - 1 =
                ' 5, so the filled range is A2:E12.
                rowcount = Globals.ThisAddIn.Application.ActiveSheet.usedrange.row + Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count - 1
                columncount = Globals.ThisAddIn.Application.ActiveSheet.usedrange.column + Globals.ThisAddIn.Application.ActiveSheet.usedrange.columns.count - 1

                ' The last row and column index are the used range's first row and column plus its
                ' counts, so title rows above the table are allowed for. Row 1 is left out as the
                ' header. With a one-row used range at row 1 the corners are rows 2 and 1, so the
                ' range becomes A1 through row 2.
                xlrange = Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Cells(2, 1), Globals.ThisAddIn.Application.Cells(rowcount, columncount))
                xlrange.Select()
                GlobalVariable1.STartProgressBar()
                ' r.Row is the worksheet row number, not the row's position within the selection.
                ' Because the range starts at row 2, this branch fills rows 3, 5, 7 and so on.
                For Each r In Globals.ThisAddIn.Application.Selection.Rows
                    If (r.Row) Mod 2 = 1 Then
                        ' Each matching row is selected on its own so that Selection.Interior
                        ' covers only that row's cells within the range's columns.
                        r.Select()
                        With Globals.ThisAddIn.Application.Selection.Interior
                            .Pattern = Microsoft.Office.Interop.Excel.XlPattern.xlPatternSolid
                            .PatternColorIndex = Microsoft.Office.Interop.Excel.XlPattern.xlPatternAutomatic
                            .Color = color
                            .TintAndShade = 0
                            .PatternTintAndShade = 0
                        End With

                    End If
                Next
            ElseIf result = DialogResult.No Then

                If ColorDialog1.ShowDialog() = DialogResult.OK Then
                    color = System.Drawing.ColorTranslator.ToWin32(ColorDialog1.Color)
                Else
                    GlobalFunctions.ExcelDisplayAndScreenupdationTrueStatus()
                    Exit Sub

                End If
                rowcount = Globals.ThisAddIn.Application.ActiveSheet.usedrange.row + Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count - 1
                columncount = Globals.ThisAddIn.Application.ActiveSheet.usedrange.column + Globals.ThisAddIn.Application.ActiveSheet.usedrange.columns.count - 1

                xlrange = Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Cells(2, 1), Globals.ThisAddIn.Application.Cells(rowcount, columncount))
                xlrange.Select()
                GlobalVariable1.STartProgressBar()

                For Each r In Globals.ThisAddIn.Application.Selection.Rows
                    ' Even worksheet rows are filled here, so starting from row 2 the filled rows
                    ' are 2, 4, 6 and so on.
                    If (r.Row) Mod 2 = 0 Then
                        r.Select()
                        With Globals.ThisAddIn.Application.Selection.Interior
                            .Pattern = Microsoft.Office.Interop.Excel.XlPattern.xlPatternSolid
                            .PatternColorIndex = Microsoft.Office.Interop.Excel.XlPattern.xlPatternAutomatic
                            .Color = color
                            .TintAndShade = 0
                            .PatternTintAndShade = 0
                        End With

                    End If
                Next
            ElseIf result = DialogResult.Cancel Then
                GlobalVariable1.EndProgressBar()
                GlobalFunctions.ExcelDisplayAndScreenupdationTrueStatus()
                Exit Sub
            End If
            GlobalVariable1.EndProgressBar()

            ' Selecting A1 leaves the sheet without the last processed row still selected.
            Globals.ThisAddIn.Application.Range("A1:A1").Select()
            GlobalFunctions.ExcelDisplayAndScreenupdationTrueStatus()
        Catch ex As Exception
            GlobalVariable1.EndProgressBar()
            ' The error text is shown to the user. Screen updating is restored by the call after
            ' this Try block.
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        GlobalFunctions.ExcelDisplayAndScreenupdationTrueStatus()
        Try
            ' The usage event is sent on a thread-pool task and not awaited, so the handler
            ' returns without waiting. The Catch covers only errors raised while starting the
            ' task.
            Task.Run(Function() Add_MixPanel(Mnu_HighlightAlternateRows.Label, Group_Curate.Label, Mnu_Highlight.Label))
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Opens the misspelled-words form after column data has been loaded. It stops if no character
    ''' fields are available.
    ''' </summary>
    Private Sub Mnu_HighlightMispelledWords_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_HighlightMispelledWords.Click
        Try
            Verify_WhetherFileSavedInOneDrive()
            If (File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes") Then
                Exit Sub
            End If
        Catch ex As Exception

        End Try
        Try
            ' The wait message stays up while LoadGlobalVariables examines the sheet's columns.
            ' EndProgressBar closes it on both outcomes.
            processThread.Show("Validating Column Name And Identifying Column Data Type...Please Wait")
            LoadGlobalVariables()
            ' A CheckVal of 1 only closes the progress display and skips the form. Any other value
            ' is reset to 0 before the form opens.
            If CheckVal = 1 Then
                EndProgressBar()
            Else
                CheckVal = 0
                EndProgressBar()
                ' When gCFStr has no entries, there is nothing for the form to work on, so the
                ' user is told and the method returns.
                If gCFStr.Count = 0 Then
                    MessageBox.Show("No Character Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    GlobalFunctions.ExcelDisplayAndScreenupdationTrueStatus()
                    Exit Sub
                End If
                Dim Frm As New Frm_HighlightMispelledWords
                ' ShowDialog is modal, so the screen-updating restore and the usage event below
                ' run only after the form is closed.
                Frm.ShowDialog()
            End If
        Catch ex As Exception

        End Try
        GlobalFunctions.ExcelDisplayAndScreenupdationTrueStatus()
        Try
            Task.Run(Function() Add_MixPanel(Mnu_HighlightMispelledWords.Label, Group_Curate.Label, Mnu_Highlight.Label))
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Opens the function-error form once column data has loaded. It stops if gCFAllFields has no
    ''' entries.
    ''' </summary>
    Private Sub Mnu_HighlightErrors_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_HighlightErrors.Click
        Try
            Verify_WhetherFileSavedInOneDrive()
            If (File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes") Then
                Exit Sub
            End If
        Catch ex As Exception

        End Try
        Try
            processThread.Show("Validating Column Name And Identifying Column Data Type...Please Wait")
            LoadGlobalVariables()
            If CheckVal = 1 Then
                EndProgressBar()
            Else
                CheckVal = 0
                EndProgressBar()
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Fields Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ' This return inside the Try skips the screen-updating restore and the usage
                    ' event that follow the Try block.
                    Exit Sub
                End If
                Dim Frm As New Frm_FunctionError
                Frm.ShowDialog()
            End If
        Catch ex As Exception

        End Try
        GlobalFunctions.ExcelDisplayAndScreenupdationTrueStatus()
        Try
            Task.Run(Function() Add_MixPanel(Mnu_HighlightErrors.Label, Group_Curate.Label, Mnu_Highlight.Label))
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Opens the inconsistent-formula form after the same column loading and CheckVal test as the
    ''' other form-based handlers.
    ''' </summary>
    Private Sub Mnu_Inconsistent_Formulas_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_Inconsistent_Formulas.Click
        Try
            Verify_WhetherFileSavedInOneDrive()
            If (File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes") Then
                Exit Sub
            End If
        Catch ex As Exception

        End Try
        Try
            processThread.Show("Validating Column Name And Identifying Column Data Type...Please Wait")
            LoadGlobalVariables()
            If CheckVal = 1 Then
                EndProgressBar()
            Else
                CheckVal = 0
                EndProgressBar()
                Dim Frm As New Frm_Highlight_Inconsistent_Formula
                Frm.ShowDialog()
            End If
        Catch ex As Exception

        End Try
        GlobalFunctions.ExcelDisplayAndScreenupdationTrueStatus()
    End Sub

    ''' <summary>
    ''' Opens the inconsistent-date-format form after column data has loaded and CheckVal is not 1.
    ''' </summary>
    Private Sub Mnu_Inconsistent_DateFormat_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_Inconsistent_DateFormat.Click
        Try
            Verify_WhetherFileSavedInOneDrive()
            If (File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes") Then
                Exit Sub
            End If
        Catch ex As Exception

        End Try
        Try
            processThread.Show("Validating Column Name And Identifying Column Data Type...Please Wait")
            LoadGlobalVariables()
            If CheckVal = 1 Then
                EndProgressBar()
            Else
                CheckVal = 0
                EndProgressBar()
                Dim Frm As New Frm_HighlightInconsistentDateFormat
                Frm.ShowDialog()
            End If
        Catch ex As Exception

        End Try
        GlobalFunctions.ExcelDisplayAndScreenupdationTrueStatus()
        Try
            Task.Run(Function() Add_MixPanel(Mnu_Inconsistent_DateFormat.Label, Group_Curate.Label, Mnu_Highlight.Label))
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Opens the inconsistent-data-format form after column data has loaded and CheckVal is not 1.
    ''' </summary>
    Private Sub Mnu_Inconsistent_Data_Format_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_Inconsistent_Data_Format.Click
        Try
            Verify_WhetherFileSavedInOneDrive()
            If (File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes") Then
                Exit Sub
            End If
        Catch ex As Exception

        End Try
        Try
            processThread.Show("Validating Column Name And Identifying Column Data Type...Please Wait")
            LoadGlobalVariables()
            If CheckVal = 1 Then
                EndProgressBar()
            Else
                CheckVal = 0
                EndProgressBar()
                Dim Frm As New Frm_InconsistentDataFormat
                Frm.ShowDialog()
            End If
        Catch ex As Exception

        End Try
        GlobalFunctions.ExcelDisplayAndScreenupdationTrueStatus()
        Try
            Task.Run(Function() Add_MixPanel(Mnu_Inconsistent_Data_Format.Label, Group_Curate.Label, Mnu_Highlight.Label))
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Fills every cell that carries a comment, within the used range, with a chosen colour, after
    ''' saving an undo copy in the same way as the alternate-rows handler.
    ''' </summary>
    Private Sub Mnu_HighlightCommentCells_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_HighlightCommentCells.Click
        Try
            Verify_WhetherFileSavedInOneDrive()
            If (File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes") Then
                Exit Sub
            End If
        Catch ex As Exception

        End Try
        'UndoFile Copy
        UndoFileLocation = Nothing
        UndoFileName = Nothing
        Try
            Dim filelocation As String = Nothing
            filelocation = "C:\ProgramData\PRISAREX\eCAAT\" & System.Environment.UserName & "\UndoFiles"
            UndoFileName = Globals.ThisAddIn.Application.ActiveWorkbook.Name
            ' The name is split at its last dot, the same way as in the alternate-rows handler, so
            ' "Audit.xlsx" becomes "Audit_undo.xlsx" in the per-user undo folder.
            Dim NameArry As String() = System.Text.RegularExpressions.Regex.Split(Globals.ThisAddIn.Application.ActiveWorkbook.Name, "\.(?=[^.]*$)")
            NameArry(0) = NameArry(0) & "_undo"
            System.IO.File.Delete(filelocation & "\" & NameArry(0) & "." & NameArry(1))
            UndoFileLocation = filelocation & "\" & NameArry(0) & "." & NameArry(1) & ""
            DirectCast(Globals.ThisAddIn.Application.ActiveWorkbook, Microsoft.Office.Interop.Excel.Workbook).SaveCopyAs(UndoFileLocation)
        Catch ex As Exception

        End Try

        GlobalFunctions.ExcelDisplayAndScreenupdationFalseStatus()

        Try
            Dim color As Integer = 0
            Dim xlrange As Microsoft.Office.Interop.Excel.Range
            Dim ActiveSheetName As String = Nothing
            ActiveSheetName = Globals.ThisAddIn.Application.ActiveSheet.Name()
            ' Answering No skips all colouring, but A1 is still selected and screen updating is
            ' still restored below.
            If MessageBox.Show("This will highlight the cells with function errors. Do you want to select the color to highlight?", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.Yes Then
                If ColorDialog1.ShowDialog() = DialogResult.OK Then
                    color = System.Drawing.ColorTranslator.ToWin32(ColorDialog1.Color)
                Else
                    GlobalFunctions.ExcelDisplayAndScreenupdationTrueStatus()
                    Exit Sub
                End If
                ' The used range is selected first so that SpecialCells searches only within it.
                xlrange = Globals.ThisAddIn.Application.ActiveSheet.UsedRange
                xlrange.Select()
                ' SpecialCells raises an error when no cell has a comment. The empty Catch then
                ' takes it, so nothing is coloured and the method goes on to select A1.
                Globals.ThisAddIn.Application.Selection.SpecialCells(Excel.XlCellType.xlCellTypeComments).Select()
                ' All comment cells, even when they are not next to each other, are filled in a
                ' single assignment, unlike the row-by-row loop in the alternate-rows handler.
                With Globals.ThisAddIn.Application.Selection.Interior
                    .Pattern = Microsoft.Office.Interop.Excel.XlPattern.xlPatternSolid
                    .PatternColorIndex = Microsoft.Office.Interop.Excel.XlPattern.xlPatternAutomatic
                    .Color = color
                    .TintAndShade = 0
                    .PatternTintAndShade = 0
                End With
            Else

            End If
        Catch ex As Exception

        End Try
        ' This runs whether or not colouring took place, so the selection always ends on A1.
        Globals.ThisAddIn.Application.Range("A1:A1").Select()
        GlobalFunctions.ExcelDisplayAndScreenupdationTrueStatus()
        Try
            Task.Run(Function() Add_MixPanel(Mnu_HighlightCommentCells.Label, Group_Curate.Label, Mnu_Highlight.Label))
        Catch ex As Exception

        End Try
    End Sub

End Class

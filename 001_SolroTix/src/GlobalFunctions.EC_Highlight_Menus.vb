' Ribbon menu handlers for data-correction and highlighting commands on the active Excel
' worksheet. Most handlers share one pattern: LoadGlobalVariables fills the shared CheckVal flag
' and field collections, CheckVal = 1 produces a rename-worksheet message, empty field collections
' stop the command, and otherwise a modal form does the work. eCAAT_UpdateMostUsedFunctions then
' records the command name. The two highlight handlers that colour cells directly first save a
' copy of the workbook into the per-user UndoFiles folder. They also turn ScreenUpdating off and
' restore it on every exit path.
Option Compare Text
Option Explicit On
Option Strict Off
Imports System.Drawing
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Tools.Ribbon
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Core
Imports Microsoft.VisualBasic
Imports SolroTix.GlobalVariable1
Imports System.IO

Partial Public Class GlobalFunctions
#Region "Data Correction "
    ''' <summary>
    ''' The undo notice appears before any form opens, because this command does not save the undo
    ''' copy that the highlight handlers make. Exceptions are swallowed here and in most handlers
    ''' below, so a failure ends the command without a message.
    ''' </summary>
    Public Shared Sub Mnu_EC_HarmoniseData()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then
                EndProgressBar()
                MessageBox.Show("Please rename Worksheet with valid name (without special characters).", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                ' CheckVal is set back to 0 so the next command starts from a cleared flag. This
                ' only matters when LoadGlobalVariables leaves it unchanged.
                MessageBox.Show("Undo Operations is not possible in this function", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                CheckVal = 0
                ' gCFAllFields is filled by LoadGlobalVariables. An empty collection returns
                ' before the form opens and before the usage counter is updated.
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Dim frm As New Frm_HarmoniseData
                frm.ShowDialog()
            End If
            ' This line runs after either branch of the CheckVal test, so the command is also
            ' counted when only the rename message was shown. Only the Exit Sub paths skip it.
            eCAAT_UpdateMostUsedFunctions("Harmonise Data")
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' No LoadGlobalVariables call or worksheet-name check is made here, so the import form opens
    ''' regardless of the active sheet.
    ''' </summary>
    Public Shared Sub Mnu_EC_ImportTextFiles()
        Try
            Dim frm As New Frm_ImportTextFilesWithFormatting
            frm.ShowDialog()
            eCAAT_UpdateMostUsedFunctions("Import Text Format")
        Catch ex As Exception

        End Try
    End Sub
#End Region
#Region "Transposition of Rows"
    ''' <summary>
    ''' No field-count check is made before the form opens, so it opens even on a sheet with no
    ''' detected fields.
    ''' </summary>
    Public Shared Sub Mnu_EC_RowValuesToColumns()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then
                EndProgressBar()
                MessageBox.Show("Please rename Worksheet with valid name (without special characters).", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                CheckVal = 0
                Dim frm As New Frm_SpecificRowsToColumns
                frm.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("Row Values to Columns")
        Catch ex As Exception

        End Try
    End Sub
#End Region
#Region "Creates stratification as per age"
    ''' <summary>
    ''' Both a date field and a numeric field are required, and the date check runs first. On a
    ''' sheet lacking both, only the date message appears.
    ''' </summary>
    Public Shared Sub Mnu_EC_StratifyAging()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then
                EndProgressBar()
                MessageBox.Show("Please rename Worksheet with valid name (without special characters).", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                CheckVal = 0
                If gCFDate.Count = 0 Then
                    MessageBox.Show("No Date Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                If gCFNum.Count = 0 Then
                    MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Dim frm As New FrmAging_TwoFld
                frm.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("Aging")
        Catch ex As Exception

        End Try
    End Sub
#End Region
#Region "Classification (Quadrants)"
    ''' <summary>
    ''' The character and numeric field checks guard the quadrant form. Their Exit Sub statements
    ''' skip the usage update at the end.
    ''' </summary>
    Public Shared Sub Mnu_EC_Classification_Quadrants()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then
                EndProgressBar()
                MessageBox.Show("Please rename Worksheet with valid name (without special characters).", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                CheckVal = 0
                If gCFStr.Count = 0 Then
                    MessageBox.Show("No Character Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                If gCFNum.Count = 0 Then
                    MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Dim frm As New Frm_Data_PatternAnalysis1
                frm.ShowDialog()
            End If
        Catch ex As Exception

        End Try
        ' This call sits outside the Try, so it runs even after an exception inside it. An Exit
        ' Sub above still skips it.
        eCAAT_UpdateMostUsedFunctions("Quadrants")
    End Sub
#End Region
#Region "Tagging/Untagging"
    ''' <summary>
    ''' Same guard sequence as the harmonise command, with no undo notice before the remarks form
    ''' opens.
    ''' </summary>
    Public Shared Sub Mnu_EC_AddRemarks4Condition()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then
                EndProgressBar()
                MessageBox.Show("Please rename Worksheet with valid name (without special characters).", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                CheckVal = 0
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Dim frm As New Frm_Add_Remarks
                frm.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("Remarks4Conditions")
        Catch ex As Exception

        End Try
    End Sub
#End Region
#Region "Highlight Rows"
    ''' <summary>
    ''' Saves an undo copy of the workbook, then shades every other row of the used area in a colour
    ''' the user picks. Nothing is coloured when the user cancels at any step.
    ''' </summary>
    Public Shared Sub Mnu_EC_HLAlternateRows()
        ' Both undo globals are cleared first. If the copy below fails, they stay Nothing instead
        ' of pointing at an earlier workbook's undo file.
        UndoFileLocation = Nothing
        UndoFileName = Nothing
        Try
            Dim UndoDir As String = Nothing
            UndoDir = "C:\ProgramData\PRISAREX\eCAAT\" & Environment.UserName & "\UndoFiles"
            UndoFileName = Globals.ThisAddIn.Application.ActiveWorkbook.Name
            ' The name is split at its last dot. "Sales.xlsx"
            ' gives "Sales_undo.xlsx", and "Q1.Sales.xlsx" gives "Q1.Sales_undo.xlsx". A name with no
            ' dot (an unsaved "Book1") has no arr(1), so the catch skips the undo copy.
            Dim arr() As String = System.Text.RegularExpressions.Regex.Split(Globals.ThisAddIn.Application.ActiveWorkbook.Name, "\.(?=[^.]*$)")
            arr(0) = arr(0) + "_undo"
            ' Any previous undo copy with the same name is removed so that SaveCopyAs does not
            ' meet an existing file.
            System.IO.File.Delete(UndoDir & "\" + arr(0) + "." + arr(1))
            UndoFileLocation = UndoDir & "\" + arr(0) + "." + arr(1) & ""
            ' SaveCopyAs writes a snapshot of the workbook to the undo path while the open
            ' workbook keeps its own name and location.
            DirectCast(Globals.ThisAddIn.Application.ActiveWorkbook, Microsoft.Office.Interop.Excel._Workbook).SaveCopyAs(UndoFileLocation)
        Catch ex As Exception

        End Try

        ' Screen updating stays off while rows are selected one by one, and every exit below turns
        ' it back on.
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Try
            Dim temp As String = Nothing
            temp = Globals.ThisAddIn.Application.ActiveSheet.Name
            Dim iResult As Object
            ' The Yes, No and Cancel buttons choose the row parity, not the colour; a colour
            ' dialog follows either Yes or No.
            iResult = MessageBox.Show("This will highlight the alternate rows. Do you want to select the color to highlight?" + vbCrLf + " Click ""Yes"" to highlight even rows." + vbCrLf + " Click ""No"" to highlight odd rows.", "eCAAT", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Information)
            Dim lColor As Integer
            Dim Range1 As Excel.Range
            Dim rng As Excel.Range
            If iResult = DialogResult.Yes Then
                Dim col As New ColorDialog
                If col.ShowDialog = DialogResult.OK Then
                    ' ToWin32 gives the integer colour format that Interior.Color expects.
                    lColor = ColorTranslator.ToWin32(col.Color)
                Else
                    ' When the colour dialog is cancelled the method returns here, but the undo
                    ' copy has already been written.
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Exit Sub
                End If
                Dim ie As Object
                Dim je As Object
                ' The last row and column index are the used range's first row and column plus
                ' its row and column counts, so title rows above the table are allowed for.
                ie = Globals.ThisAddIn.Application.ActiveSheet.usedrange.row + Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count - 1
                je = Globals.ThisAddIn.Application.ActiveSheet.usedrange.column + Globals.ThisAddIn.Application.ActiveSheet.usedrange.columns.count - 1
                ' The range always starts at A2, so row 1 is never shaded. For a used range
                ' B3:D10, ie = 3 + 8 - 1 = 10 and je = 2 + 3 - 1 = 4, giving A2:D10.
                Range1 = Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Cells(2, 1), Globals.ThisAddIn.Application.Cells(ie, je))
                Range1.Select()
                STartProgressBar()
                For Each rng In Globals.ThisAddIn.Application.Selection.Rows
                    ' Parity is tested on the worksheet row number, not on the row's position
                    ' inside the range.
                    If rng.Row Mod 2 = 1 Then
                        ' Each matching row is selected before it is formatted because the With
                        ' block works on Selection, not on rng.
                        rng.Select()
                        With Globals.ThisAddIn.Application.Selection.Interior
                            .Pattern = XlPattern.xlPatternSolid
                            .PatternColorIndex = XlPattern.xlPatternAutomatic
                            .Color = lColor
                            .TintAndShade = 0
                            .PatternTintAndShade = 0
                        End With
                    End If
                Next
            ElseIf iResult = DialogResult.No Then
                Dim col As New ColorDialog
                If col.ShowDialog = DialogResult.OK Then
                    lColor = ColorTranslator.ToWin32(col.Color)
                Else
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Exit Sub
                End If
                Dim i As Object
                Dim j As Object
                ' Same bounds as the Yes branch: the last used row and column, counted from the
                ' used range's own top-left cell.
                i = Globals.ThisAddIn.Application.ActiveSheet.usedrange.row + Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count - 1
                j = Globals.ThisAddIn.Application.ActiveSheet.usedrange.column + Globals.ThisAddIn.Application.ActiveSheet.usedrange.columns.count - 1
                Range1 = Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Cells(2, 1), Globals.ThisAddIn.Application.Cells(i, j))
                Range1.Select()
                STartProgressBar()
                For Each rng In Globals.ThisAddIn.Application.Selection.Rows
                    If rng.Row Mod 2 = 0 Then
                        rng.Select()
                        With Globals.ThisAddIn.Application.Selection.Interior
                            .Pattern = XlPattern.xlPatternSolid
                            .PatternColorIndex = XlPattern.xlPatternAutomatic
                            .Color = lColor
                            .TintAndShade = 0
                            .PatternTintAndShade = 0
                        End With
                    End If
                Next
            ElseIf iResult = DialogResult.Cancel Then
                ' EndProgressBar is called on cancel even though no progress bar was started in
                ' this branch.
                EndProgressBar()
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Exit Sub
            End If
            EndProgressBar()
            ' Selecting A1 clears the last shaded row from the selection before control returns to
            ' the user.
            Globals.ThisAddIn.Application.Range("A1:A1").Select()
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
        Catch ex As Exception
            EndProgressBar()
        End Try
        ' These lines run after the Try as well, so alerts and screen updating are restored when
        ' the catch handled an error.
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Globals.ThisAddIn.Application.DisplayAlerts = True
    End Sub
    ''' <summary>
    ''' When the sheet name is valid the form does all the work, and this command is not passed to
    ''' eCAAT_UpdateMostUsedFunctions.
    ''' </summary>
    Public Shared Sub Mnu_EC_HL_InconsistentFormula()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then
                EndProgressBar()
                MessageBox.Show("Please rename Worksheet with valid name (without special characters).", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            Else
                CheckVal = 0
                Dim frm As New Frm_Highlight_Inconsistent_Formula
                frm.ShowDialog()
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Same guard as the inconsistent-formula command; the date-format form gets no field-count
    ''' check and no usage record.
    ''' </summary>
    Public Shared Sub Mnu_EC_HL_InconsistentDateFormat()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then
                EndProgressBar()
                MessageBox.Show("Please rename Worksheet with valid name (without special characters).", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            Else
                CheckVal = 0
                Dim frm As New Frm_HighlightInconsistentDateFormat
                frm.ShowDialog()
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Same guard as the other inconsistent-format commands, opening the data-format form.
    ''' </summary>
    Public Shared Sub Mnu_EC_HL_InconsistentDataFormat()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then
                EndProgressBar()
                MessageBox.Show("Please rename Worksheet with valid name (without special characters).", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            Else
                CheckVal = 0
                Dim frm As New Frm_InconsistentDataFormat
                frm.ShowDialog()
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Uses the same undo-copy steps as the alternate-row command, then shades the cells in the
    ''' used range that have comments.
    ''' </summary>
    Public Shared Sub Mnu_EC_HL_CellsHavingComments()
        UndoFileLocation = Nothing
        UndoFileName = Nothing
        Try
            Dim UndoDir As String = Nothing
            UndoDir = "C:\ProgramData\PRISAREX\eCAAT\" & Environment.UserName & "\UndoFiles"
            UndoFileName = Globals.ThisAddIn.Application.ActiveWorkbook.Name
            Dim arr() As String = System.Text.RegularExpressions.Regex.Split(Globals.ThisAddIn.Application.ActiveWorkbook.Name, "\.(?=[^.]*$)")
            arr(0) = arr(0) + "_undo"
            System.IO.File.Delete(UndoDir & "\" + arr(0) + "." + arr(1))
            UndoFileLocation = UndoDir & "\" + arr(0) + "." + arr(1) & ""
            DirectCast(Globals.ThisAddIn.Application.ActiveWorkbook, Microsoft.Office.Interop.Excel._Workbook).SaveCopyAs(UndoFileLocation)
        Catch ex As Exception

        End Try
        Globals.ThisAddIn.Application.ScreenUpdating = False
        ' Alerts are turned off here as well as screen updating, and both are restored at the end
        ' of the method.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Try
            Dim iResult As Integer = 0
            Dim lColor As Integer
            Dim Range1 As Excel.Range
            Dim temp As String = Nothing
            temp = Globals.ThisAddIn.Application.ActiveSheet.Name
            ' Only Yes continues. Any other answer falls through to the final lines, which select
            ' A1 and restore the settings.
            iResult = MessageBox.Show("This will highlight the cells with function errors. Do you want to select the color to highlight?", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
            If iResult = DialogResult.Yes Then
                Dim col As New ColorDialog
                If col.ShowDialog = DialogResult.OK Then
                    lColor = ColorTranslator.ToWin32(col.Color)
                Else
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Exit Sub
                End If
                ' Limiting the search to the used range keeps SpecialCells from scanning the whole
                ' sheet.
                Range1 = Globals.ThisAddIn.Application.ActiveSheet.UsedRange
                Range1.Select()
                ' SpecialCells raises an error when the range has no comment cells. The catch then
                ' swallows it, so nothing is shaded and no message is shown.
                Globals.ThisAddIn.Application.Selection.SpecialCells(XlCellType.xlCellTypeComments).Select()
                With Globals.ThisAddIn.Application.Selection.Interior
                    .Pattern = XlPattern.xlPatternSolid
                    .PatternColorIndex = XlPattern.xlPatternAutomatic
                    .Color = lColor
                    .TintAndShade = 0
                    .PatternTintAndShade = 0
                End With
            Else
            End If
        Catch ex As Exception

        End Try
        ' This runs after every path, including the caught error, so the sheet always ends with A1
        ' selected.
        Globals.ThisAddIn.Application.Range("A1:A1").Select()
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Globals.ThisAddIn.Application.DisplayAlerts = True
    End Sub
#End Region
#Region "Find and Navigate"
    ''' <summary>
    ''' Guards with the all-fields collection before opening the find form, and records the command
    ''' as "By Column(s)".
    ''' </summary>
    Public Shared Sub Mnu_EC_FindNavigate()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then
                EndProgressBar()
                MessageBox.Show("Please rename Worksheet with valid name (without special characters).", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                CheckVal = 0
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Dim frm As New Frm_FindAllFromFields
                frm.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("By Column(s)")
        Catch ex As Exception

        End Try
    End Sub
#End Region
#Region "By Delimiter"
    ''' <summary>
    ''' Unlike the other handlers, this one shows the exception text in an error box instead of
    ''' ignoring it.
    ''' </summary>
    Public Shared Sub Mnu_EC_ByDelimiters()
        Try
            LoadGlobalVariables()
            ' DemoLic_ValidationMsg runs before the worksheet-name check, so it is reached even on
            ' a sheet whose name is rejected.
            DemoLic_ValidationMsg()
            If CheckVal = 1 Then
                EndProgressBar()
                MessageBox.Show("Please rename Worksheet with valid name (without special characters).", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                CheckVal = 0
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Fields Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Dim frms As New Frm_SplitBasedOnDelimiter
                frms.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("By Delimiter")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region
End Class

' Menu handlers for an Excel add-in that each run against the active workbook.
' Mnu_EC_IdentifyMasters2Trim writes TRIM and then CLEAN formula results beside the ledger names
' in column A. It then deletes every row whose name those functions leave unchanged, so only names
' that need trimming stay, paired with their trimmed form in column B. It saves an unsaved
' workbook into a per-user temporary folder first and saves the workbook again at the end. The
' validation handlers share one pattern: they load global field lists, stop when CheckVal flags
' the sheet name or when the needed field list is empty, show a form modally, and record the use.
Option Compare Text

Imports System.Data.OleDb
Imports System.Math
Imports System.Diagnostics
Imports System.Windows.Forms
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Core
Imports Microsoft.VisualBasic

Partial Public Class GlobalFunctions

    ''' <summary>
    ''' Screen updating and alerts are switched off for the whole run, and both are switched back on
    ''' at the end in every case, because every exception is caught before that point.
    ''' </summary>
    Public Shared Sub Mnu_EC_IdentifyMasters2Trim()

        Globals.ThisAddIn.Application.ScreenUpdating = False
        Globals.ThisAddIn.Application.DisplayAlerts = False

        Try

            TallyCrush()
            ' When CrushTally reads "Yes" after TallyCrush runs, nothing else is done, and the
            ' method goes straight to the cleanup.
            If CrushTally = "Yes" Then

            Else

                Try
                    Dim filepath As String
                    filepath = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                    ' A FullName with no backslash means the workbook has never been saved to
                    ' disk, so only that case gets a SaveAs; a failure there is ignored and the
                    ' harmonising goes ahead.
                    If filepath.Contains("\") = True Then

                    Else
                        Dim inpstr As String
                        ' For a workbook named Book1 at minute 7 and millisecond 345, this gives
                        ' Book1_7_345, which becomes Book1_7_345.xlsx below.
                        inpstr = Globals.ThisAddIn.Application.ActiveWorkbook.Name & "_" & Date.Now.Minute & "_" & Date.Now.Millisecond
                        Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs("C:\ProgramData\PRISAREX\eCAAT\" & Environment.UserName & "\TemporaryFiles\" & inpstr & ".xlsx", Excel.XlFileFormat.xlOpenXMLWorkbook)
                    End If
                Catch ex As Exception
                End Try

                Call ListOfLedgers()
                Dim harmoniseFailed As Boolean = False

                Try

                    WINCER_PF.processThread.Show("Harmonising LedgerNames...Please Wait")
                    ' This counts rows in the used range, so it equals the last row only if the
                    ' data starts at row 1; a header plus ten names gives 11, so the ranges below
                    ' run from row 2 to row 11.
                    Dim lastRow As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count

                    Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select()
                    ' AutoFilter called with no arguments toggles the sheet's filter on or off.
                    Globals.ThisAddIn.Application.Selection.AutoFilter()

                    Globals.ThisAddIn.Application.ActiveSheet.Range("B1").Select()
                    Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Trim_LedgerNames"

                    Globals.ThisAddIn.Application.ActiveSheet.Range("C1").Select()
                    Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Clean_LedgerNames"

                    Globals.ThisAddIn.Application.ActiveSheet.Range("D1").Select()
                    Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Difference"

                    '1st column A Ledger Names------------------------------------------------------------------------------------------
                    Globals.ThisAddIn.Application.ActiveSheet.Range("B2").Select()
                    ' R1C1 notation: RC[-1] is the cell one column to the left in the same row, so
                    ' B2 gets =TRIM(A2), and AutoFill carries the formula down to lastRow.
                    Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=TRIM(RC[-1])"
                    Globals.ThisAddIn.Application.ActiveSheet.Range("B2").Select()
                    Globals.ThisAddIn.Application.Selection.AutoFill(Destination:=Globals.ThisAddIn.Application.ActiveSheet.Range("B2:B" & lastRow & ""))

                    Globals.ThisAddIn.Application.ActiveSheet.Range("B2:B" & lastRow & "").Select()
                    Globals.ThisAddIn.Application.Selection.Copy()
                    Globals.ThisAddIn.Application.ActiveSheet.Range("B2").Select()
                    ' Pasting values over the formulas freezes the results, so column C can read B
                    ' and B can later be deleted without leaving broken references.
                    Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteValues, Operation:=Excel.Constants.xlNone, SkipBlanks:=False, Transpose:=False)
                    Globals.ThisAddIn.Application.CutCopyMode = False

                    Globals.ThisAddIn.Application.ActiveSheet.Columns("B:B").EntireColumn.AutoFit()

                    Globals.ThisAddIn.Application.ActiveSheet.Range("C2").Select()
                    ' CLEAN is applied to the already trimmed text in column B, so column C holds
                    ' names that have been both trimmed and cleaned.
                    Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=CLEAN(RC[-1])"
                    Globals.ThisAddIn.Application.ActiveSheet.Range("C2").Select()
                    Globals.ThisAddIn.Application.Selection.AutoFill(Destination:=Globals.ThisAddIn.Application.ActiveSheet.Range("C2:C" & lastRow & ""))

                    Globals.ThisAddIn.Application.ActiveSheet.Range("C2:C" & lastRow & "").Select()
                    Globals.ThisAddIn.Application.Selection.Copy()
                    Globals.ThisAddIn.Application.ActiveSheet.Range("C2").Select()
                    Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteValues, Operation:=Excel.Constants.xlNone, SkipBlanks:=False, Transpose:=False)
                    Globals.ThisAddIn.Application.CutCopyMode = False

                    Globals.ThisAddIn.Application.ActiveSheet.Columns("C:C").EntireColumn.AutoFit()

                    ' Removing column B shifts the cleaned names into B and the Difference header
                    ' into C.
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("B:B").Delete()

                    Globals.ThisAddIn.Application.ActiveSheet.Range("B1").Select()
                    Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Harmonise_LedgerNames"

                    Globals.ThisAddIn.Application.ActiveSheet.Range("C2").Select()
                    ' Each row in C compares the original name in A with the harmonised name in B,
                    ' giving TRUE when trimming and cleaning changed nothing.
                    Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=RC[-2]=RC[-1]"
                    Globals.ThisAddIn.Application.ActiveSheet.Range("C2").Select()
                    Globals.ThisAddIn.Application.Selection.AutoFill(Destination:=Globals.ThisAddIn.Application.ActiveSheet.Range("C2:C" & lastRow & ""))
                    Globals.ThisAddIn.Application.ActiveSheet.Range("C2:C" & lastRow & "").Select()

                    Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select()
                    Globals.ThisAddIn.Application.Selection.AutoFilter()
                    Globals.ThisAddIn.Application.ActiveSheet.Rows("2:2").Select()

                    ' Selects every data row down to lastRow, so a blank ledger name does not
                    ' end the selection early.
                    Globals.ThisAddIn.Application.ActiveSheet.Rows("2:" & lastRow & "").Select()

                    ' Field 3 is column C, so only the rows whose name was already harmonised
                    ' remain visible.
                    Globals.ThisAddIn.Application.ActiveSheet.Range("$A$1:$C$" & lastRow & "").AutoFilter(Field:=3, Criteria1:="TRUE")

                    ' The selection covers rows 2 to lastRow, and with the filter applied the rows
                    ' deleted are the visible TRUE rows, leaving the names that differ.
                    Globals.ThisAddIn.Application.Selection.Delete(Shift:=Excel.XlDirection.xlUp)

                    Globals.ThisAddIn.Application.ActiveSheet.Range("B1").Select()
                    ' This toggle and the next one switch the filter off and then on again, which
                    ' clears the TRUE criterion and leaves all remaining rows visible.
                    Globals.ThisAddIn.Application.Selection.AutoFilter()

                    Globals.ThisAddIn.Application.Selection.AutoFilter()

                    ' With the comparison column removed, the sheet keeps only the original name
                    ' in A and its harmonised form in B.
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("C:C").Delete()
                    Globals.ThisAddIn.Application.ActiveSheet.Range("A2").Select()

                Catch ex As Exception
                    WINCER_PF.processThread.Close()
                    harmoniseFailed = True
                    ' The harmoniseFailed flag set just above keeps the final Save from writing a
                    ' half-processed sheet.
                    MessageBox.Show("Harmonising LedgerNames could not be completed. The workbook has not been saved." & vbCrLf & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

                ' This save runs only if the harmonising step completed.
                If Not harmoniseFailed Then
                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                End If

            End If

        Catch ex As Exception
        End Try

        ' This runs on success and failure alike, so the progress window is also closed here after
        ' the failure path has already closed it once.
        WINCER_PF.processThread.Close()
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Globals.ThisAddIn.Application.DisplayAlerts = True
    End Sub

    ''' <summary>
    ''' Opens the form for appending files whose columns do not match, once the active sheet has at
    ''' least one field.
    ''' </summary>
    Public Shared Sub Mnu_EC_UnMatchedColumns()

        Try
            ' gCFAllFields is cleared before LoadGlobalVariables, so the count check below sees
            ' only fields loaded on this call.
            gCFAllFields.Clear()
            LoadGlobalVariables()
            DemoLic_ValidationMsg()
            ' A CheckVal of 1 marks an invalid worksheet name; any other value is reset to 0
            ' before the form opens.
            If CheckVal = 1 Then
                EndProgressBar()
                MessageBox.Show("Please rename Worksheet with valid name (without special characters).", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                CheckVal = 0
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                Dim frm_AppendNonMatchingCol As New Frm_AppendNonMatchingColumns
                frm_AppendNonMatchingCol.ShowDialog()
            End If

            ' Usage is logged as "Append Files", even after the invalid-name message, but not when
            ' the empty-field check exits early.
            eCAAT_UpdateMostUsedFunctions("Append Files")

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Opens the date validation form; it needs at least one entry in gCFDate after
    ''' LoadGlobalVariables.
    ''' </summary>
    Public Shared Sub Mnu_EC_ValidateDate()

        Try
            LoadGlobalVariables()

            If CheckVal = 1 Then
                EndProgressBar()
                MessageBox.Show("Please rename Worksheet with valid name (without special characters).", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                CheckVal = 0

                ' With no date fields, the early Exit Sub also skips the usage record.
                If gCFDate.Count = 0 Then
                    MessageBox.Show("No Date Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                Dim newDateForm As New Frm_NewDate
                newDateForm.ShowDialog()
            End If

            eCAAT_UpdateMostUsedFunctions("Validation Date")
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Opens the totals validation form only when gCFNum holds at least one numeric field.
    ''' </summary>
    Public Shared Sub Mnu_EC_ValidateTotals()

        Try
            LoadGlobalVariables()

            If CheckVal = 1 Then
                EndProgressBar()
                MessageBox.Show("Please rename Worksheet with valid name (without special characters).", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                CheckVal = 0

                If gCFNum.Count = 0 Then
                    MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                Dim frm_ValidateTotal As New Frm_Validate_Totals
                frm_ValidateTotal.ShowDialog()
            End If

            eCAAT_UpdateMostUsedFunctions("Validate Totals")
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Opens the duplicate validation form; unlike Mnu_EC_UnMatchedColumns, gCFAllFields is not
    ''' cleared before LoadGlobalVariables here.
    ''' </summary>
    Public Shared Sub Mnu_EC_ValidateDuplicates()

        Try
            LoadGlobalVariables()

            If CheckVal = 1 Then
                EndProgressBar()
                MessageBox.Show("Please rename Worksheet with valid name (without special characters).", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                CheckVal = 0
                ' An empty field list ends the method before the form opens and before the usage
                ' is recorded.
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                Dim frm_ValidateDuplicates As New Frm_Validate_Duplicates()
                frm_ValidateDuplicates.ShowDialog()
            End If

            eCAAT_UpdateMostUsedFunctions("Validate Duplicates")
        Catch ex As Exception
        End Try

    End Sub

End Class

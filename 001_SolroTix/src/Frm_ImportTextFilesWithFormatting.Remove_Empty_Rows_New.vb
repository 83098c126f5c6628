' Removes unwanted data rows from an imported worksheet, working on a renamed copy of the active
' sheet unless the merge-cells option is checked. The header row comes from txt_CellAddress, the
' last data row from txt_EndRow, and the key column from matching the header chosen in
' cb_BaseColumn. Rows below the end row are deleted first. Then each data row is removed if its
' key cell is blank or fails the type picked in cb_FormatType, and any fully empty row left is
' dropped. The workbook is then saved. Option Compare Text makes every string comparison here
' case-insensitive.
Option Compare Text
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Core
Imports WinForms = System.Windows.Forms
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Drawing.Printing
Partial Public Class Frm_ImportTextFilesWithFormatting
    Inherits System.Windows.Forms.Form

    Private Sub Remove_Empty_Rows_New()
        Dim LastUsedRow, LastUsedColumn, BaseColumnIndex As Integer
        Dim BaseName As String
        Dim NewName As String

        ' Screen updating stays off for the whole run and is switched back on only at the very
        ' end, including after errors.
        Globals.ThisAddIn.Application.ScreenUpdating = False

        ' With merge cells checked no copy is made, so the original active sheet is edited
        ' directly.
        If chk_MergeCells.Checked = True Then
            GoTo GConvert1
        End If

        BaseName = ""
        NewName = ""
        NewName = Globals.ThisAddIn.Application.ActiveSheet.Name
        ' Copy with After places the copy right behind the source and makes it the active sheet,
        ' so every later ActiveSheet call works on the copy.
        Globals.ThisAddIn.Application.Worksheets(Globals.ThisAddIn.Application.ActiveSheet.Name).Copy(After:=Globals.ThisAddIn.Application.Worksheets(Globals.ThisAddIn.Application.ActiveSheet.Name))

        Try
            BaseName = NewName & "_Copy"
            Globals.ThisAddIn.Application.ActiveSheet.Name = BaseName
        Catch ex As Exception
            ' If the "_Copy" name is already taken, the current second is appended; if that also
            ' fails, the copy keeps the name Excel gave it.
            BaseName = NewName & "_Copy_" & Now.Second
            Try
                Globals.ThisAddIn.Application.ActiveSheet.Name = BaseName
            Catch ex2 As Exception
                BaseName = Globals.ThisAddIn.Application.ActiveSheet.Name
            End Try
        End Try

GConvert1:
        LastUsedRow = 0
        LastUsedRow = Globals.ThisAddIn.Application.ActiveSheet.Range(txt_EndRow.Text).Row
        LastUsedColumn = 0
        ' Despite its name, this holds the header row number, which later bounds both row passes.
        LastUsedColumn = Globals.ThisAddIn.Application.ActiveSheet.Range(txt_CellAddress.Text).Row
        BaseColumnIndex = 0
        Try
            Dim columnCount As Long = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count
            Dim BaseColumnValue As String = ""
            BaseColumnValue = cb_BaseColumn.SelectedItem.ToString

            Dim cellItemIndex As Integer = 0
            Dim cellRowIndex As Integer = 0
            Try
                ' Match with 0 requires an exact match and returns the 1-based column position
                ' within the header row; if it is not found, the index stays 0.
                BaseColumnIndex = Globals.ThisAddIn.Application.WorksheetFunction.Match(cb_BaseColumn.SelectedItem.ToString, Globals.ThisAddIn.Application.ActiveSheet.Rows(LastUsedColumn), 0)
            Catch ex As Exception
                WinForms.MessageBox.Show("The selected header was not found in the header row.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
            cellItemIndex = BaseColumnIndex
            cellRowIndex = Globals.ThisAddIn.Application.ActiveSheet.Range(txt_CellAddress.Text).Row
            cellRowIndex = cellRowIndex + 1
            Dim Field_Type As String = If(cb_FormatType.SelectedItem Is Nothing, "", cb_FormatType.SelectedItem.ToString)
            Dim LastRow As Integer = 0
            ' Last used row as first row plus row count minus one, e.g. a used range starting at
            ' row 3 with 50 rows gives 52.
            LastRow = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Row + Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count - 1
            Try
                ' Clears everything below the end row; a failed delete, such as when nothing lies
                ' below it, is ignored.
                Globals.ThisAddIn.Application.ActiveSheet.Range(CType(LastUsedRow + 1, String) & ":" & CType(LastRow, String)).EntireRow.Delete()
            Catch ex As Exception

            End Try
            Try
                LastUsedRow = LastUsedRow + 1
                ' Walking bottom-up means deleting a row never shifts the rows still to be
                ' visited; with end row 100 and header row 5 this checks rows 101 down to 6.
                For counter As Integer = LastUsedRow To cellRowIndex Step -1
                    Dim CellValue As String = ""
                    CellValue = Globals.ThisAddIn.Application.ActiveSheet.Cells(counter, cellItemIndex).Value
                    If CellValue = "Branch co" Then
                        CellValue = CellValue & "1"
                    End If
                    If (CellValue = "" Or CellValue = Nothing) Then
                        Globals.ThisAddIn.Application.ActiveSheet.rows(counter).entirerow.delete()
                    Else
                        ' If no format type is selected, only blank key cells cause deletion.
                        If Field_Type = "Number" Then
                            If Globals.ThisAddIn.Application.WorksheetFunction.IsNumber(Globals.ThisAddIn.Application.ActiveSheet.Cells(counter, cellItemIndex).Value) Then
                            Else
                                Globals.ThisAddIn.Application.ActiveSheet.rows(counter).entirerow.delete()
                            End If
                        ElseIf Field_Type = "Text" Then
                            If Globals.ThisAddIn.Application.WorksheetFunction.IsText(Globals.ThisAddIn.Application.ActiveSheet.Cells(counter, cellItemIndex).Value) Then
                            Else
                                Globals.ThisAddIn.Application.ActiveSheet.rows(counter).entirerow.delete()
                            End If
                        ElseIf Field_Type = "Date" Then
                            ' The VB IsDate accepts both date values and strings that parse as
                            ' dates, unlike the worksheet checks used for Number and Text.
                            If IsDate(Globals.ThisAddIn.Application.ActiveSheet.Cells(counter, cellItemIndex).Value) Then
                            Else
                                Globals.ThisAddIn.Application.ActiveSheet.rows(counter).entirerow.delete()
                            End If
                        End If
                    End If
                Next
            Catch ex As Exception
                Globals.ThisAddIn.Application.ScreenUpdating = False
            End Try

        Catch ex As Exception
            Globals.ThisAddIn.Application.ScreenUpdating = False
        End Try
        Try
            Dim columnCount As Long = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count
            Dim num As Long
            ' This pass also reaches the header row and removes any row whose CountA is zero.
            For num = LastUsedRow To LastUsedColumn Step -1
                Dim FilledCount As Double = Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.rows(num))
                If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.rows(num)) = 0 Then
                    Globals.ThisAddIn.Application.ActiveSheet.rows(num).entirerow.delete()
                End If
            Next
            ' Alerts are off only around the save, so Excel shows no prompt, and are restored on
            ' both success and failure.
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            Globals.ThisAddIn.Application.DisplayAlerts = True
        Catch ex As Exception
            Globals.ThisAddIn.Application.DisplayAlerts = True
            WinForms.MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub
End Class

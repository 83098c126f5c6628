' Cleans a report sheet in the Excel host so that only data rows under a chosen header remain,
' then saves the workbook. Unless merged-cell mode is checked, the work is done on a renamed copy
' of the active sheet. The header picked in the combo box is matched in the header row to fix a
' key column, and the first real value under it supplies a reference number format. Rows are then
' deleted bottom-up when the key cell is blank, made of one repeated character, or formatted
' differently. After that, fully blank rows between the two address boxes are removed.
Option Compare Text

Imports System.Data.OleDb
Imports System.Drawing.Drawing2D
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel


Partial Public Class Frm_ImportTextFilesWithFormatting
    Inherits System.Windows.Forms.Form

    Private Sub Remove_Empty_Rows_BS()

        ' Redraw stays off for the many row deletions, and is turned back on by the outer error
        ' handler or at the end of the method.
        Globals.ThisAddIn.Application.ScreenUpdating = False

        If chk_MergeCells.Checked = True Then

        Else

            Dim Sheet_Name As String = ""
            Dim Sheet_Name_Now As String = ""

            Sheet_Name_Now = Globals.ThisAddIn.Application.ActiveSheet.Name

            ' Excel activates a sheet copy placed After the original, so from here on ActiveSheet
            ' is the copy and the original sheet is left as it was.
            Globals.ThisAddIn.Application.Worksheets(Globals.ThisAddIn.Application.ActiveSheet.Name).Copy(After:=Globals.ThisAddIn.Application.Worksheets(Globals.ThisAddIn.Application.ActiveSheet.Name))

            Try
                Sheet_Name = Sheet_Name_Now & "_Copy"

                Globals.ThisAddIn.Application.ActiveSheet.Name = Sheet_Name
            Catch ex As Exception
                ' Renaming fails if the "_Copy" name already exists or passes Excel's 31
                ' characters, so the current second is appended, e.g. "Report_Copy_37", with the
                ' sheet's name shortened to fit.
                Dim suffix As String = "_Copy" & "_" & Now.Second
                Sheet_Name = Sheet_Name_Now.Substring(0, Math.Min(Sheet_Name_Now.Length, 31 - suffix.Length)) & suffix
                Try
                    Globals.ThisAddIn.Application.ActiveSheet.Name = Sheet_Name
                Catch
                    ' The copy keeps the name Excel gave it.
                End Try
            End Try

        End If


        Dim Start_Row_No As Integer = 0
        ' Start_Row_No is the row of the address in txt_EndRow, the last row scanned, while
        ' End_Row_No is the header row taken from txt_CellAddress.
        Start_Row_No = Globals.ThisAddIn.Application.ActiveSheet.Range(txt_EndRow.Text).Row

        Dim End_Row_No As Integer = 0
        End_Row_No = Globals.ThisAddIn.Application.ActiveSheet.Range(txt_CellAddress.Text).Row

        Dim Counting_Row_Value As Integer = 0

        Try
            Dim TotalRows As Long = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count

            Dim cell_value As String = ""
            cell_value = CStr(cb_SelectDate.SelectedItem.ToString)

            Dim ColumnIndex As Integer = 0
            Dim rowIndex As Integer = 0
            Dim RowNumber As Integer = 0
            Try
                ' Exact match (0) of the selected header in header row End_Row_No gives the key
                ' column. If there is no match, the cleanup stops and the user is told.
                Counting_Row_Value = Globals.ThisAddIn.Application.WorksheetFunction.Match(cb_SelectDate.SelectedItem.ToString, Globals.ThisAddIn.Application.ActiveSheet.Rows(End_Row_No), 0)
            Catch ex As Exception
                Throw New Exception(cb_SelectDate.SelectedItem.ToString & " was not found in row " & End_Row_No & ".", ex)
            End Try

            ' Match searches the whole row, so its 1-based position equals the sheet column
            ' number; a header in column D gives 4.
            ColumnIndex = Counting_Row_Value
            rowIndex = Globals.ThisAddIn.Application.ActiveSheet.Range(txt_CellAddress.Text).Row
            rowIndex = rowIndex + 1

            Dim NumberFormat_Val As String = ""

            Try
                ' Finds the first row under the header whose key value is neither blank nor a
                ' dashed or starred separator, and keeps its NumberFormat as the format of real
                ' data rows. If none is found, NumberFormat_Val stays empty.
                For i = rowIndex To Start_Row_No

                    Dim cell_value_Now As String = ""
                    cell_value_Now = ""
                    cell_value_Now = Globals.ThisAddIn.Application.ActiveSheet.Cells(i, ColumnIndex).Value

                    If cell_value_Now = "" Or cell_value_Now = Nothing Then
                        GoTo Skip

                    End If

                    If cell_value_Now.Contains("----") = True Or cell_value_Now.Contains("****") = True Then
                        GoTo Skip
                    End If

                    NumberFormat_Val = Globals.ThisAddIn.Application.ActiveSheet.Cells(i, ColumnIndex).NumberFormat
                    Exit For
Skip:
                Next

            Catch ex As Exception

            End Try

            Dim TotalRows_Last As Integer = 0
            ' Last used row, e.g. a used range starting at row 3 with 50 rows gives 3 + 50 - 1 =
            ' 52.
            TotalRows_Last = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Row + Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count - 1

            Try

                ' Rows above i don't shift when row i is deleted, so walking upward visits each
                ' remaining row once.
                For i = TotalRows_Last To rowIndex Step -1

                    Dim cell_value_Now_2 As String = ""

                    cell_value_Now_2 = Globals.ThisAddIn.Application.ActiveSheet.Cells(i, ColumnIndex).Value

                    If cell_value_Now_2 = "" Or cell_value_Now_2 = Nothing Then

                        Globals.ThisAddIn.Application.ActiveSheet.rows(i).entirerow.delete

                    Else

                        If cell_value_Now_2.Distinct.Count = 1 Then
                            ' The value repeats a single character, such as a separator line
                            Globals.ThisAddIn.Application.ActiveSheet.rows(i).entirerow.delete
                        Else

                            ' Option Compare Text makes this comparison case-insensitive; a key
                            ' cell formatted unlike the reference row marks a non-data row, which
                            ' is deleted.
                            If Globals.ThisAddIn.Application.ActiveSheet.Cells(i, ColumnIndex).NumberFormat = NumberFormat_Val Then
                            Else

                                Globals.ThisAddIn.Application.ActiveSheet.rows(i).entirerow.delete
                            End If

                        End If


                    End If


                Next



            Catch ex As Exception

                ' An error during deletion ends this pass, but the blank-row pass and the save
                ' below still run.
                Globals.ThisAddIn.Application.ScreenUpdating = False

            End Try


        Catch ex As Exception
            ' Reached when the header is missing or an earlier step fails; the message is shown
            ' and the method stops before anything is saved.
            Globals.ThisAddIn.Application.ScreenUpdating = True
            System.Windows.Forms.MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try


        Try
            Dim TotalRows As Long = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count

            ' Second bottom-up pass from the last scanned row to the header row, deleting rows in
            ' which CountA finds no value in any column.
            For i As Long = Start_Row_No To End_Row_No Step -1

                Dim Results As Double = Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.rows(i))

                Dim Results_2 As Double = Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.rows(i))
                If Results_2 = 0 Then

                    Globals.ThisAddIn.Application.ActiveSheet.rows(i).entirerow.delete
                End If
            Next

            ' Alerts are off only for the save so no prompt interrupts it; the handler below
            ' re-enables them if saving fails.
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            Globals.ThisAddIn.Application.DisplayAlerts = True
        Catch ex As Exception
            Globals.ThisAddIn.Application.DisplayAlerts = True
            System.Windows.Forms.MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


        Globals.ThisAddIn.Application.ScreenUpdating = True

    End Sub


End Class

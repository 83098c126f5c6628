' Cleans up the data rows under a header row on the active worksheet, using a key column found by
' its header text. Unless merged-cells mode is checked, it first duplicates the sheet, and all
' later steps act on the duplicate. It takes the number format of the first real value in the key
' column as a reference. It then deletes, from the bottom up, each row whose key cell is empty,
' made of one repeated character, or formatted differently. Finally it deletes fully empty rows
' and saves the workbook, swallowing errors so that screen updating is turned back on at the end.
Option Compare Text
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop.Excel
Partial Public Class Frm_ImportTextFilesWithFormatting
    Inherits System.Windows.Forms.Form

    Private Sub Remove_Empty_Rows()
        Globals.ThisAddIn.Application.ScreenUpdating = False

        If chk_MergeCells.Checked Then

        Else
            'create copy of current worksheet to capture any changes to formatting of the cells
            Dim myWorksheetname As String = ""
            Dim myWorksheetname_Copy As String = ""

            myWorksheetname = Globals.ThisAddIn.Application.ActiveSheet.Name
            ' Excel makes the new copy the active sheet, so every later ActiveSheet call works on
            ' the copy and leaves the original sheet unchanged.
            Globals.ThisAddIn.Application.Worksheets(Globals.ThisAddIn.Application.ActiveSheet.Name).Copy(After:=Globals.ThisAddIn.Application.Worksheets(Globals.ThisAddIn.Application.ActiveSheet.Name))

            'try rename if error then add seconds
            Try
                myWorksheetname_Copy = myWorksheetname & "_Copy"
                Globals.ThisAddIn.Application.ActiveSheet.Name = myWorksheetname_Copy
            Catch ex As Exception
                ' A clash with an existing name, such as "Data_Copy" left from an earlier run,
                ' makes the rename throw, so the current second (0 to 59) is appended, giving for
                ' example "Data_Copy_37".
                myWorksheetname_Copy = myWorksheetname & "_Copy_" & Now.Second
                Try
                    Globals.ThisAddIn.Application.ActiveSheet.Name = myWorksheetname_Copy
                Catch ex2 As Exception
                    ' Keep the name Excel gave the copy.
                End Try
            End Try

        End If

        'get last used row
        Dim myLastRow As Integer = 0
        ' Only the row number of the entered address is used, so "B250" gives 250.
        myLastRow = Globals.ThisAddIn.Application.ActiveSheet.Range(txt_EndRow.Text).Row

        'get last used column
        Dim myLastCol As Integer = 0
        ' Despite its name, this holds the header row taken from the cell address, so "A5" gives
        ' 5.
        myLastCol = Globals.ThisAddIn.Application.ActiveSheet.Range(txt_CellAddress.Text).Row

        'find first not empty col, row intersect
        Dim lastCol As Integer = 0
        Try
            Dim myTotalcount As Long
            myTotalcount = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count

            Dim ColumnName As String = ""
            ColumnName = cb_BaseColumn.SelectedItem.ToString
            Dim myBaseColumnForRows As Integer = 0
            Dim myLastRowForLoop As Integer = 0

            Try
                ' An exact Match (type 0) returns the header's position in the header row, which
                ' is its column number, for example 3 for column C. If the text is not found,
                ' Match throws and lastCol stays 0.
                lastCol = Globals.ThisAddIn.Application.WorksheetFunction.Match(cb_BaseColumn.SelectedItem.ToString, Globals.ThisAddIn.Application.ActiveSheet.Rows(myLastCol), 0)
            Catch ex As Exception

            End Try

            myBaseColumnForRows = lastCol

            myLastRowForLoop = Globals.ThisAddIn.Application.ActiveSheet.Range(txt_CellAddress.Text).Row
            ' Data starts on the row just below the header.
            myLastRowForLoop = myLastRowForLoop + 1

            Dim myFmtString As String = ""
            Try
                For rwIndex As Integer = myLastRowForLoop To myLastRow
                    Dim myCellValue As String = ""
                    ' An empty cell yields Nothing, which VB treats as equal to "", so both tests
                    ' catch it.
                    myCellValue = Globals.ThisAddIn.Application.ActiveSheet.Cells(rwIndex, myBaseColumnForRows).Value
                    If myCellValue = "" Or myCellValue = Nothing Then

                    Else
                        ' Dashed and starred separator lines are skipped, so the reference format
                        ' comes from a real value.
                        If myCellValue.Contains("----") Or myCellValue.Contains("****") Then

                        Else
                            myFmtString = Globals.ThisAddIn.Application.ActiveSheet.Cells(rwIndex, myBaseColumnForRows).NumberFormat()
                            Exit For
                        End If

                    End If
                Next
            Catch ex As Exception

            End Try


            Dim myLastRowActive As Integer = 0
            ' This is the last used row: a used range that starts at row 3 and spans 100 rows ends
            ' at row 102, which can lie beyond the entered end row.
            myLastRowActive = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Row + Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count - 1

            Try
                ' Rows are deleted from the bottom up so that no deletion shifts a row still to be
                ' visited, starting at the last used row.
                For rwIndex As Integer = myLastRowActive To myLastRowForLoop Step -1
                    Dim myCellValue As String = ""
                    myCellValue = Globals.ThisAddIn.Application.ActiveSheet.Cells(rwIndex, myBaseColumnForRows).Value
                    If myCellValue = "" Or myCellValue = Nothing Then
                        Globals.ThisAddIn.Application.ActiveSheet.rows(rwIndex).entirerow.delete()
                    Else
                        ' Distinct on a String works over its characters, so "-----" or "====="
                        ' has one distinct character and the row is deleted.
                        If myCellValue.Distinct.Count() = 1 Then
                            Globals.ThisAddIn.Application.ActiveSheet.rows(rwIndex).entirerow.delete()
                        Else
                            ' Rows whose key cell format differs from the reference are deleted.
                            ' Under Option Compare Text this comparison ignores case.
                            If Globals.ThisAddIn.Application.ActiveSheet.Cells(rwIndex, myBaseColumnForRows).NumberFormat = myFmtString Then
                            Else
                                Globals.ThisAddIn.Application.ActiveSheet.rows(rwIndex).entirerow.delete()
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

        'remove empty rows
        Try
            Dim myTotalcount As Long
            myTotalcount = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count

            ' This second pass runs from the entered end row up to the header row and deletes only
            ' rows where CountA finds no non-empty cell. These row numbers are the ones entered
            ' before the earlier deletions.
            For i As Long = myLastRow To myLastCol Step -1

                Dim myTest As Double = Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.rows(i))

                If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.rows(i)) = 0 Then
                    Globals.ThisAddIn.Application.ActiveSheet.rows(i).entirerow.delete()
                End If
            Next
            ' Turning alerts off lets Save run without Excel dialogs; they are turned back on
            ' right after.
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            Globals.ThisAddIn.Application.DisplayAlerts = True


        Catch ex As Exception
            Globals.ThisAddIn.Application.DisplayAlerts = True
            ' Any exception from the empty-row pass or from the save ends up here.
            MessageBox.Show("The workbook could not be saved: " & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        ' Turns screen updating back on after it was turned off at the start and in the handlers.
        Globals.ThisAddIn.Application.ScreenUpdating = True

    End Sub

End Class

' Deletes, on the active Excel sheet, columns whose only filled cell is the row-1 header, scanning
' right to left.
Imports System.Data.OleDb
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Interop

Partial Public Class Frm_FilterAndExtractVch
    Inherits System.Windows.Forms.Form

    Private Sub EmptyColumns()
        Try
            ' Counting down keeps the pending indices valid, because deleting column i shifts only
            ' the columns to its right.
            For i As Integer = _
             CInt(Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count) To 1 Step -1
                If Globals.ThisAddIn.Application.WorksheetFunction.CountA _
                   (Globals.ThisAddIn.Application.ActiveSheet.Columns(i)) = 1 _
                  Then
                    ' CountA of 1 with a row-1 value means the single filled cell is the header; a
                    ' header plus two values gives 3, so that column stays.
                    If Globals.ThisAddIn.Application.ActiveSheet.cells(1, i).value IsNot Nothing Then

                        Globals.ThisAddIn.Application.ActiveSheet.Columns(i).EntireColumn.Delete()

                    End If
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub


End Class

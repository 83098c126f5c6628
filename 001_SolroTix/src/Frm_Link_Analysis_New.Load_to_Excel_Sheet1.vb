' When a newly created FrmNavigate grid has no rows, a worksheet is appended to the active
' workbook, named from ListOfSheetNames by ShtName, and given a bold "No Record Found" in A1. This
' form then closes and the temporary FrmNavigate is disposed.
Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Drawing.Printing

Partial Public Class Frm_Link_Analysis_New
    Inherits System.Windows.Forms.Form

    Private Sub Load_to_Excel_Sheet1()
        Dim NewForm = New FrmNavigate
        With NewForm
            If .DataGridView1.RowCount = 0 Then
                ' Adding after the last sheet places the new sheet at the end and makes it active,
                ' which the rename below relies on.
                Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(After:=Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.Sheets.Count))
                Dim rootKey As String = ShtName
                Try
                    ' If the lookup or rename fails, the error is shown and the newly added
                    ' sheet, under its current name, is selected next.
                    SheetFileName = ListOfSheetNames(rootKey)
                    Globals.ThisAddIn.Application.ActiveSheet.Name = SheetFileName

                Catch ex As Exception
                    MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    SheetFileName = Globals.ThisAddIn.Application.ActiveSheet.Name
                End Try

                ' SheetFileName holds either the looked-up name or the sheet's existing name, so
                ' this selection works on both paths.
                Globals.ThisAddIn.Application.Sheets(SheetFileName).Select()

                Globals.ThisAddIn.Application.Range("A1").Select()
                Globals.ThisAddIn.Application.Selection.Font.Bold = True
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "No Record Found"

                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
                Globals.ThisAddIn.Application.Cells(1, 1).Select()

            End If
            Me.Close()
            NewForm.Hide()
            NewForm.Dispose()
        End With
        ' The cursor is restored whether or not the grid had rows.
        Me.Cursor = Cursors.Default

    End Sub

End Class

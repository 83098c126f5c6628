' Adds a worksheet at the end of the active workbook with a bold "No Record Found" in A1 when a
' newly created FrmNavigate grid has no rows, then closes this form and disposes the navigation
' form.
Imports Microsoft.Office.Interop
Partial Public Class Frm_Link_Analysis_New
    Inherits System.Windows.Forms.Form

    Private Sub Load_to_Excel_Sheet_Emp()
        Dim frmN = New FrmNavigate
        With frmN
            If .DataGridView1.RowCount = 0 Then
                Dim NewSheet As Excel.Worksheet
                NewSheet = Globals.ThisAddIn.Application.
                ActiveWorkbook.Worksheets.Add(After:=Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.Sheets.Count))
                Dim SerName As String = Nothing
                Dim TableName As String = ShtName
                Try
                    ' If the lookup or rename throws, a message is shown and the sheet keeps
                    ' Excel's default name, but the placeholder text is still written.
                    SerName = GlobalVariable1.ListOfSheetNames(TableName)
                    ' Worksheets.Add makes the new sheet active, so ActiveSheet here is NewSheet.
                    Globals.ThisAddIn.Application.ActiveSheet.Name = SerName
                Catch ex As Exception
                    MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End Try
                NewSheet.Select()
                Globals.ThisAddIn.Application.Range("A1").Select()
                Globals.ThisAddIn.Application.Selection.Font.Bold = True
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "No Record Found"
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
                Globals.ThisAddIn.Application.Cells(1, 1).Select()
            End If
        End With
        ' This cleanup and the cursor reset run whether or not a sheet was added.
        Me.Close()
        frmN.Hide()
        frmN.Dispose()
        frmN = Nothing
        Me.Cursor = Cursors.Default
    End Sub

End Class

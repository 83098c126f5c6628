' Copies the rows of DataGridView2 into a new worksheet placed after the active one, then closes
' the form. The header row comes from the column names of the first table in GlobalVariable1.cDs,
' so that table is expected to list its columns in the same order as the grid. Cell values are
' written one at a time and then pasted again from the clipboard over the same block.
' DisplayAlerts is switched off for the work and back on just before Close and the menu update.
' Option Compare Text makes the Tag tests case-insensitive.
Option Compare Text

Partial Public Class Frm_JoinFilesTest
    Inherits System.Windows.Forms.Form

    Private Sub Load_Excel()
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Dim ColValue As String
        If DataGridView2.RowCount = 0 Then
            MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim oBooK As Object
        ' Excel activates the added sheet, so every later ActiveSheet call targets this new sheet.
        oBooK = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(After:=Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.ActiveSheet.name))
        Dim sheetName As String = GlobalVariable1.GFName
        Try
            ' Drops the extension, e.g. "Audit.xlsx" becomes "Audit". If the rename fails, the
            ' catch leaves the sheet with its default name and adds
            ' nothing to ShtNo.
            Dim bookName As String = System.IO.Path.GetFileNameWithoutExtension(ActiveWorkBook)
            Globals.ThisAddIn.Application.ActiveSheet.Name = bookName & "_" & sheetName
            GlobalVariable1.ShtNo.Add(bookName & "_" & sheetName)
        Catch
        End Try
        ' Excel cells are one-based, so table column 0 goes to cell (1, 1) in the header row.
        For coldee = 0 To GlobalVariable1.cDs.Tables(0).Columns.Count - 1
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, coldee + 1) = GlobalVariable1.cDs.Tables(0).Columns.Item(coldee).ToString
        Next
        Dim lstColIndex As New ArrayList
        Try
            For Each col As DataGridViewColumn In DataGridView2.Columns
                If col.Tag = "N" Or col.Tag = "c" Or col.Tag = "D" Then
                    lstColIndex.Add(col.Index)
                End If
            Next
        Catch ex As Exception
        End Try
        Dim xx As Integer
        Dim yy As Integer
        ' Grid row xx lands on sheet row xx + 2, leaving row 1 for the headers.
        For xx = 0 To DataGridView2.Rows.Count - 1
            ColValue = Nothing
            For yy = 0 To DataGridView2.Columns.Count - 1
                Try
                    ' A Nothing cell value throws here, and so does a non-numeric value in CDec
                    ' below; the catch then writes the raw value unchanged.
                    ColValue = DataGridView2.Rows(xx).Cells(yy).Value.ToString
                    ColValue = ColValue.Replace(vbCr, "")
                    If ColValue.Contains(".") = True Then
                        Dim DN As Decimal
                        DN = CDec(ColValue)
                        ' The grid cell itself is rewritten, so the clipboard copy below picks up
                        ' the formatted text. For example, "1234.5" becomes "1,234.50" under a
                        ' culture that uses commas for thousands.
                        DataGridView2.Rows(xx).Cells(yy).Value = String.Format("{0:n}", DN)
                        Globals.ThisAddIn.Application.ActiveSheet.cells(xx + 2, yy + 1) = DataGridView2.Rows(xx).Cells(yy).Value
                    Else
                        Globals.ThisAddIn.Application.ActiveSheet.cells(xx + 2, yy + 1) = DataGridView2.Rows(xx).Cells(yy).Value
                    End If
                Catch ex As Exception
                    Globals.ThisAddIn.Application.ActiveSheet.cells(xx + 2, yy + 1) = DataGridView2.Rows(xx).Cells(yy).Value
                End Try
            Next
        Next
        Dim excelapp = Globals.ThisAddIn.Application.ActiveSheet
        Dim missing As Object = System.Reflection.Missing.Value
        With excelapp
            .Range("A1", missing).EntireRow.Font.Bold = True

            DataGridView2.SelectAll()
            DataGridView2.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText

            Dim dataObj As IDataObject = DataGridView2.GetClipboardContent()
            Dim ClipContent As String = TryCast(dataObj.GetData(DataFormats.UnicodeText), String)
            ' Removing carriage returns leaves bare line feeds, which still separate rows when
            ' Excel pastes the text.
            ClipContent = ClipContent.Replace(vbCr, "")
            Clipboard.SetText(ClipContent, TextDataFormat.UnicodeText)

            ' The range ends at row RowCount + 1 because of the header row, so 10 grid rows fill
            ' A2 down to row 11.
            .Range("A2:" & GlobalVariable1.ConvertToLetter(DataGridView2.ColumnCount) & DataGridView2.RowCount + 1, missing).Select()
            .Paste()
            Clipboard.Clear()
        End With
        releaseObject1(excelapp)

        Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
        Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
        Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignTop
        Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft

        Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
        ' Selecting row 2 before setting FreezePanes keeps the header row visible while scrolling.
        Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
        Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True

        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter
        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter
        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
        Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
        Try
            ' The stored indexes are zero-based grid indexes, so index 0 maps to column 1. Right
            ' alignment here overrides the left and centered settings made above for these whole
            ' columns.
            For rw = 0 To lstColIndex.Count - 1
                Globals.ThisAddIn.Application.ActiveSheet.columns(lstColIndex.Item(rw) + 1).select()
                Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
            Next
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
        Catch ex As Exception
        End Try
        Globals.ThisAddIn.Application.DisplayAlerts = True
        ' The form closes only after DisplayAlerts is restored, and the menu state is updated
        ' afterwards.
        Close()
        GlobalVariable1.EnableDisableMenuAfterExcelView()
    End Sub
End Class

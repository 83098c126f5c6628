' Exports the rows of DataGridView1 into a new worksheet of the active Excel workbook and then
' closes the form. ExcelView adds a sheet after AVSheet and relies on Excel making it the active
' sheet. It writes headers from the first table of cDs into row 1, pastes the grid rows below
' through the clipboard, then formats the sheet.
Imports Microsoft.Office.Interop

Partial Public Class FrmAnaKeyFieldStratisficationResult
    Inherits System.Windows.Forms.Form

    Public Sub ExcelView()

        ' An empty grid closes the form before anything is added to the workbook.
        If DataGridView1.RowCount = 0 Then
            MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
            Exit Sub
        End If

        Dim ProfileSheet As Object = objExcel.ActiveWorkbook.Worksheets
        Dim myMissing As Object
        Dim oWB As Object
        Dim oWorkSheet As Object

        oWB = ProfileSheet.Add(After:=objWorkBook.Sheets(AVSheet))

        Dim sSheetGName1 = GFName & "_" & tabname.TrimEnd("$")
        ' Any failure in the name lookup or the rename is swallowed, so the sheet keeps its
        ' default name.
        Try
            Dim shtname1 As String = ListOfSheetNames(sSheetGName1)
            Globals.ThisAddIn.Application.ActiveSheet.name = shtname1
        Catch
        End Try


        For i = 0 To cDs.Tables(0).Columns.Count - 1
            'Add table headers going cell by cell
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, i + 1) = cDs.Tables(0).Columns(i).ToString()
        Next


        oWorkSheet = Globals.ThisAddIn.Application.ActiveSheet

        myMissing = Reflection.Missing.Value

        Dim oSheet As Object = oWorkSheet

        oSheet.Range("A1", myMissing).EntireRow.Font.Bold = True

        ' Header text is left out of the copy because row 1 already holds the headers.
        DataGridView1.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridView1.SelectAll()
        Dim dataObj As DataObject = DataGridView1.GetClipboardContent()
        Dim x As String = TryCast(dataObj.GetData(DataFormats.UnicodeText), String)
        ' The clipboard is replaced with plain tab-separated Unicode text, which Paste splits into
        ' cells.
        Clipboard.SetText(x, System.Windows.Forms.TextDataFormat.UnicodeText)


        ' Data starts below the header row, so 10 grid rows end on row 11.
        oSheet.Range("A2:" & ConvertToLetter(DataGridView1.ColumnCount) & (DataGridView1.RowCount + 1), myMissing).Select()
        oSheet.Paste()
        Clipboard.Clear()
        oSheet = Nothing
        releaseObject1(oWorkSheet)

        Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33

        Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()


        Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignTop
        Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight

        ' Everything is right-aligned first, then column A alone is set back to left.
        Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft

        Me.Close()


    End Sub
End Class

' Writes the rows of DataGridView2 to a new worksheet in the active Excel workbook and formats
' that sheet, or hands off to Load_Excel_Sheet1 when the grid has no rows. Headers come from the
' first table of GlobalVariable1.cDs and go in row 1, and grid values fill the rows below it,
' first cell by cell and then through a clipboard paste over the same range. Alignment and number
' styles are then chosen from column Tags and from header text. The method reads
' GlobalVariable1.ShtName and records the new sheet name in GlobalVariable1.ShtNo and ShtNoDel. It
' ends by closing the form and calling EnableDisableMenuAfterExcelView.
Option Compare Text

Imports System.Reflection
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class FrmJoinFiles
    Inherits Form

    Private Sub Act_Load_Excel()
        ' Excel prompts stay off for the sheet add, rename and paste, and this method does not
        ' turn them back on.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Dim x, CDsLen As Int32

        If DataGridView2.RowCount = 0 Then

            Load_Excel_Sheet1()

        Else

            Dim MIArows As New ArrayList
            Dim ws As Object

            Dim sheetId As Object

            ' Worksheets.Add puts the new sheet right after the current one and makes it active,
            ' so every later ActiveSheet call acts on the new sheet.
            ws = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(After:=Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.ActiveSheet.name))

            Dim ShtNo As String

            ShtNo = GlobalVariable1.ShtName
            ' The rename runs before the two list adds, so if Excel rejects the name (for example
            ' a duplicate), the sheet keeps its default name and neither list records ShtName.
            Try

                Globals.ThisAddIn.Application.ActiveSheet.Name = ShtNo
                GlobalVariable1.ShtNo.Add(ShtNo)
                GlobalVariable1.ShtNoDel.Add(ShtNo)

            Catch ex As Exception
            End Try

            ' Row 1 gets its headers from cDs, not from the grid, so headers match the grid only
            ' when both have the same columns in the same order.
            CDsLen = GlobalVariable1.cDs.Tables(0).Columns.Count() - 1
            For x = 0 To CDsLen
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, x + 1) = GlobalVariable1.cDs.Tables(0).Columns(x).ToString
            Next

            Try
                For Each column As DataGridViewColumn In DataGridView2.Columns
                    ' Under Option Compare Text these Tag comparisons ignore case. MIArows stores
                    ' zero-based grid indexes, and one is added later to get the Excel column.
                    If column.Tag = "N" Or column.Tag = "c" Or column.Tag = "D" Then
                        MIArows.Add(column.Index)
                    End If

                Next
            Catch ex As Exception
            End Try

            ' Grid row i goes to Excel row i + 2 because row 1 holds the headers.
            For i As Integer = 0 To DataGridView2.Rows.Count - 1
                Dim s As String = Nothing
                For x = 0 To DataGridView2.Columns.Count - 1
                    Try

                        ' A Nothing cell value or a text that CDec cannot parse (such as "1.2.3")
                        ' throws, and the catch writes the raw value instead.
                        s = DataGridView2.Rows(i).Cells(x).Value.ToString
                        s = s.Replace("" & vbCr & "", "")
                        If s.Contains(".") Then
                            ' Values containing a period are reformatted, and the result is also
                            ' written back into the grid. For example, "1234.5" becomes "1,234.50"
                            ' under a culture with comma grouping and two decimals, so the later
                            ' clipboard copy carries the formatted text too.
                            Dim result As String = CStr(CDec(s))
                            DataGridView2.Rows(i).Cells(x).Value = (String.Format("{0:n}", CDec(result)))
                            Globals.ThisAddIn.Application.ActiveSheet.cells(i + 2, x + 1) = DataGridView2.Rows(i).Cells(x).Value
                        Else
                            Globals.ThisAddIn.Application.ActiveSheet.cells(i + 2, x + 1) = DataGridView2.Rows(i).Cells(x).Value
                        End If
                    Catch ex As Exception
                        Globals.ThisAddIn.Application.ActiveSheet.cells(i + 2, x + 1) = DataGridView2.Rows(i).Cells(x).Value
                    End Try

                Next

            Next

            ws = Globals.ThisAddIn.Application.ActiveSheet
            sheetId = Missing.Value

            ws.Range("A1", sheetId).EntireRow.Font.Bold = True

            ' This second pass copies every grid cell as tab-separated text without headers,
            ' strips carriage returns, and pastes it over row 2 onward, which overwrites the
            ' values written cell by cell above.
            DataGridView2.SelectAll()
            Dim x14 As String
            DataGridView2.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
            x14 = TryCast(DataGridView2.GetClipboardContent().GetData(System.Windows.Forms.DataFormats.UnicodeText), String)
            x14 = x14.Replace("" & vbCr & "", "")
            Clipboard.SetText(x14, TextDataFormat.UnicodeText)

            ' The target range starts at A2 and spans RowCount rows, ending at row RowCount + 1,
            ' and ColumnCount columns.
            ws.Range("A2:" + GlobalVariable1.ConvertToLetter(DataGridView2.ColumnCount) + CStr(DataGridView2.RowCount + 1), sheetId).Select()
            ws.Paste()

            ' Clearing the clipboard afterwards also discards anything the user had copied before.
            Clipboard.Clear()

            ' After release, only ActiveSheet is used, never ws.
            Me.releaseObject1(ws)

            Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33

            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit

            ' The whole used range is first aligned top-left, and the loop below then right-aligns
            ' only the Tag-marked columns.
            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
            Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft

            Try
                For i As Integer = 0 To MIArows.Count - 1


                    Globals.ThisAddIn.Application.ActiveSheet.columns(MIArows(i) + 1).select
                    Globals.ThisAddIn.Application.Selection.entirecolumn.select
                    Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                Next
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
            Catch ex As Exception

            End Try

            Try
                ' ScreenUpdating is restored outside this Try, so it comes back on even if the
                ' formatting fails.
                Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
                Globals.ThisAddIn.Application.ScreenUpdating = False
                Dim row1 As Object
                Dim Z1 As Object
                Dim celAll As String = Nothing
                ' Only header columns 1 to 50 are scanned, right to left, and headers past column
                ' 50 get no style.
                Dim j As Int32 = 50
                Do
                    ' An empty header gives a Nothing string, and Contains then throws into the
                    ' inner catch, so blank columns are skipped.
                    celAll = CStr(Globals.ThisAddIn.Application.ActiveSheet.Cells(1, j).Value)
                    Try

                        ' String.Contains is case-sensitive whatever Option Compare stays. The
                        ' order of the branches matters: "Cnt" headers are tested before plain
                        ' Debit/Credit and Expenditure, so "Debit Cnt" gets General format while
                        ' "Debit Amt" gets the Comma style.
                        If celAll.Contains("Debit") And celAll.Contains("Cnt") Then
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, j).Select()
                            Z1 = Globals.ThisAddIn.Application.Selection.Address
                            Z1 = GlobalVariable1.REMOVEALPHA(CStr(Z1))
                            Globals.ThisAddIn.Application.ActiveSheet.Columns("" & Z1 & "").EntireColumn.Select()
                            Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                            Globals.ThisAddIn.Application.Selection.NumberFormat = "General"
                        ElseIf celAll.Contains("Credit") And celAll.Contains("Cnt") Then
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, j).Select()
                            row1 = Globals.ThisAddIn.Application.Selection.Address
                            row1 = GlobalVariable1.REMOVEALPHA(CStr(row1))
                            Globals.ThisAddIn.Application.ActiveSheet.Columns("" & row1 & "").EntireColumn.Select()
                            Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                            Globals.ThisAddIn.Application.Selection.NumberFormat = "General"
                        ElseIf celAll.Contains("Debit") Or celAll.Contains("Credit") Then
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, j).Select()
                            Z1 = Globals.ThisAddIn.Application.Selection.Address
                            Z1 = GlobalVariable1.REMOVEALPHA(CStr(Z1))
                            Globals.ThisAddIn.Application.ActiveSheet.Columns("" & Z1 & "").EntireColumn.Select()
                            Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                            Globals.ThisAddIn.Application.Selection.Style = "Comma"
                        ElseIf celAll.Contains("Expenditure") And celAll.Contains("Cnt") Then
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, j).Select()
                            Z1 = Globals.ThisAddIn.Application.Selection.Address
                            Z1 = GlobalVariable1.REMOVEALPHA(CStr(Z1))
                            Globals.ThisAddIn.Application.ActiveSheet.Columns("" & Z1 & "").EntireColumn.Select()
                            Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                            Globals.ThisAddIn.Application.Selection.NumberFormat = "General"
                        ElseIf celAll.Contains("Expenditure") Then
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, j).Select()
                            Z1 = Globals.ThisAddIn.Application.Selection.Address
                            Z1 = GlobalVariable1.REMOVEALPHA(CStr(Z1))
                            Globals.ThisAddIn.Application.ActiveSheet.Columns("" & Z1 & "").EntireColumn.Select()
                            Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                            Globals.ThisAddIn.Application.Selection.Style = "Comma"
                        ElseIf celAll.Contains("Sum") Or celAll.Contains("Total") Then
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, j).Select()
                            Z1 = Globals.ThisAddIn.Application.Selection.Address
                            Z1 = GlobalVariable1.REMOVEALPHA(CStr(Z1))
                            Globals.ThisAddIn.Application.ActiveSheet.Columns("" & Z1 & "").EntireColumn.Select()
                            Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                            Globals.ThisAddIn.Application.Selection.Style = "Comma"
                        End If
                    Catch ex As Exception

                    End Try

                    j = j - 1
                Loop While j >= 1

                Globals.ThisAddIn.Application.Cells(1, 1).Select
            Catch ex As Exception
            End Try
            Globals.ThisAddIn.Application.ScreenUpdating = True

            ' With row 2 selected, FreezePanes keeps the header row visible while scrolling.
            Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select
            Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select

            ' Header alignment is set after the column formatting so that row 1 is centred even in
            ' columns that were right-aligned.
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).entirerow.font.bold = True
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit

            ' The form closes first, and the menu state is updated after that.
            Me.Close()
            GlobalVariable1.EnableDisableMenuAfterExcelView()
        End If

    End Sub

End Class

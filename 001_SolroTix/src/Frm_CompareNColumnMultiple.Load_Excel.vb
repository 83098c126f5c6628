' Copies the rows of DataGridView2 onto a new Excel worksheet, formats that sheet, then closes the
' form. Header names come from the columns of cDs.Tables(0) and data comes from the grid, both by
' position, so a header matches its data column only if the two share the same column order. Cells
' are first written one at a time, then written again by pasting the grid's clipboard text from
' A2. Columns are then aligned and number-formatted by header text and by grid column Tag. Option
' Compare Text makes the = tag tests below ignore case, but String.Contains stays case-sensitive.
Option Compare Text
Imports Excel = Microsoft.Office.Interop.Excel
Partial Public Class Frm_CompareNColumnMultiple
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs as the form's last action, because it ends by closing the form and calling
    ''' GlobalVariable1.EnableDisableMenuAfterExcelView.
    ''' </summary>
    Private Sub Load_Excel()

        ' Excel prompts are suppressed during the sheet rename and paste, and turned back on near
        ' the end.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        If DataGridView2.RowCount = 0 Then
            Exit Sub
        End If

        Dim xlWorkSheet1 As Object

        ' Adding with After inserts the sheet just right of the current active sheet and makes it
        ' active, and every later write relies on that by going through ActiveSheet.
        xlWorkSheet1 = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(After:=Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.ActiveSheet.name))
        Dim StrSheetName As String = Way_ShtName
        Try
            ' If ListOfSheetNames fails, or Excel rejects the name, the error is ignored and the
            ' sheet keeps its default name.
            StrSheetName = ListOfSheetNames(StrSheetName)
            Globals.ThisAddIn.Application.ActiveSheet.Name = StrSheetName

        Catch
        End Try
        With xlWorkSheet1
            Dim row As Integer
            Dim col As Integer
            ' Header names go in row 1, and dataset column col lands in sheet column col + 1.
            For col = 0 To cDs.Tables(0).Columns.Count - 1
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, col + 1) = cDs.Tables(0).Columns(col).ToString
            Next

            Dim lst As New ArrayList
            Try
                For Each dgvCol As DataGridViewColumn In DataGridView2.Columns
                    ' Case is ignored here, so "n", "C" and "d" also match. The stored values are
                    ' 0-based grid indexes, used at the end to right-align those columns.
                    If dgvCol.Tag = "N" Or dgvCol.Tag = "c" Or dgvCol.Tag = "D" Then
                        lst.Add(dgvCol.Index)
                    End If
                Next
            Catch ex As Exception

            End Try
            For row = 0 To DataGridView2.Rows.Count - 1
                Dim sTFR As String = Nothing
                For col = 0 To DataGridView2.Columns.Count - 1
                    Try
                        ' A cell whose Value is Nothing throws on ToString, and the catch then
                        ' writes the value unchanged.
                        sTFR = DataGridView2.Rows(row).Cells(col).Value.ToString
                        sTFR = sTFR.Replace(vbCr, "")

                        ' A value with a dot is parsed as Decimal and reformatted with "{0:n}".
                        ' Under a culture that groups by comma with two decimals, "1234.5" becomes
                        ' "1,234.50". The grid cell itself is changed, so the paste below carries
                        ' the same text. If CDec fails, for example on "v1.2", the catch writes
                        ' the raw value.
                        If sTFR.Contains(".") Then
                            Dim VarValnumab As Decimal = CDec(sTFR)
                            DataGridView2.Rows(row).Cells(col).Value = String.Format("{0:n}", VarValnumab)
                            Globals.ThisAddIn.Application.ActiveSheet.cells(row + 2, col + 1) = DataGridView2.Rows(row).Cells(col).Value
                        Else
                            Globals.ThisAddIn.Application.ActiveSheet.cells(row + 2, col + 1) = DataGridView2.Rows(row).Cells(col).Value
                        End If
                    Catch ex As Exception
                        Globals.ThisAddIn.Application.ActiveSheet.cells(row + 2, col + 1) = DataGridView2.Rows(row).Cells(col).Value
                    End Try
                Next
            Next

            Dim objSht0 As Object = Globals.ThisAddIn.Application.ActiveSheet

            Dim oll = objSht0.Range("A1").EntireRow.Font
            oll.Bold = True
            Dim stringout3 As String

            ' The paste below overwrites the cell-by-cell values with the grid's tab-separated
            ' text, without headers and with carriage returns stripped. Clipboard.Clear afterwards
            ' discards whatever the clipboard held before.
            DataGridView2.SelectAll()
            DataGridView2.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
            stringout3 = TryCast(DataGridView2.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
            stringout3 = stringout3.Replace(vbCr, "")
            Clipboard.SetText(stringout3, TextDataFormat.UnicodeText)
            ' The target starts at A2 and ends at the last grid column, row RowCount + 1. For
            ' example, 3 columns and 10 rows end at row 11 of the column letter ConvertToLetter
            ' returns for 3.
            objSht0.Range("A2:" & GlobalVariable1.ConvertToLetter(DataGridView2.ColumnCount) & CType(DataGridView2.RowCount + 1, String)).Select()
            objSht0.Paste()
            Clipboard.Clear()
            releaseObject1(objSht0)
            Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33

            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
            Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft

            ' Selecting row 2 before freezing puts the split below the header row, so row 1 stays
            ' visible while scrolling.
            Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
            Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
            'Select first cell
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
            'Center text in centre of the columns
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
            'make columns in bold format
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
            ' autofit the columns
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit

            Try
                Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
                Globals.ThisAddIn.Application.ScreenUpdating = False
                Dim strValue As String = Nothing
                ' Only the first 50 header cells are checked, from right to left. An empty header
                ' reads as Nothing, so Contains throws and the catch skips that column. The "Cnt"
                ' tests come before the plain ones, so "Debit Cnt" gets General format while
                ' "Debit Amount" gets Comma style.
                For col = 50 To 1 Step -1
                    strValue = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, col).Value
                    Try
                        If strValue.Contains("Debit") And strValue.Contains("Cnt") Then
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, col).Select()
                            Dim str As Object
                            str = Globals.ThisAddIn.Application.Selection.Address
                            str = REMOVEALPHA(str)
                            Globals.ThisAddIn.Application.ActiveSheet.Columns("" & str & "").EntireColumn.Select()
                            Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                            Globals.ThisAddIn.Application.Selection.NumberFormat = "General"
                        ElseIf strValue.Contains("Credit") And strValue.Contains("Cnt") Then
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, col).Select()
                            Dim str As Object
                            str = Globals.ThisAddIn.Application.Selection.Address
                            str = REMOVEALPHA(str)
                            Globals.ThisAddIn.Application.ActiveSheet.Columns("" & str & "").EntireColumn.Select()
                            Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                            Globals.ThisAddIn.Application.Selection.NumberFormat = "General"
                        ElseIf strValue.Contains("Debit") Or strValue.Contains("Credit") Then
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, col).Select()
                            Dim str As Object
                            str = Globals.ThisAddIn.Application.Selection.Address
                            str = REMOVEALPHA(str)
                            Globals.ThisAddIn.Application.ActiveSheet.Columns("" & str & "").EntireColumn.Select()
                            Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                            Globals.ThisAddIn.Application.Selection.Style = "Comma"
                        ElseIf strValue.Contains("Expenditure") And strValue.Contains("Cnt") Then
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, col).Select()
                            Dim str As Object
                            str = Globals.ThisAddIn.Application.Selection.Address
                            str = REMOVEALPHA(str)
                            Globals.ThisAddIn.Application.ActiveSheet.Columns("" & str & "").EntireColumn.Select()
                            Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                            Globals.ThisAddIn.Application.Selection.NumberFormat = "General"

                        ElseIf strValue.Contains("Expenditure") Then
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, col).Select()
                            Dim str As Object
                            str = Globals.ThisAddIn.Application.Selection.Address
                            str = REMOVEALPHA(str)
                            Globals.ThisAddIn.Application.ActiveSheet.Columns("" & str & "").EntireColumn.Select()
                            Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                            Globals.ThisAddIn.Application.Selection.Style = "Comma"
                        ElseIf strValue.Contains("Sum") Or strValue.Contains("Total") Then
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, col).Select()
                            Dim str As Object
                            str = Globals.ThisAddIn.Application.Selection.Address
                            str = REMOVEALPHA(str)
                            Globals.ThisAddIn.Application.ActiveSheet.Columns("" & str & "").EntireColumn.Select()
                            Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                            Globals.ThisAddIn.Application.Selection.Style = "Comma"
                        End If

                    Catch ex As Exception

                    End Try
                Next
                Globals.ThisAddIn.Application.Cells(1, 1).Select()
            Catch ex As Exception

            End Try

            Try

                ' Adding 1 turns the 0-based grid index into Excel's 1-based column number.
                ' Because this runs after the header scan, every tagged column ends up
                ' right-aligned whatever its header.
                For col = 0 To lst.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.columns(lst(col) + 1).select
                    Globals.ThisAddIn.Application.Selection.entirecolumn.select
                    Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                Next
                'Select first cell
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
            Catch ex As Exception

            End Try
        End With
        ' After alerts are restored, the form closes and the menu state is refreshed for the
        ' finished sheet.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Me.Close()
        GlobalVariable1.EnableDisableMenuAfterExcelView()
    End Sub
End Class

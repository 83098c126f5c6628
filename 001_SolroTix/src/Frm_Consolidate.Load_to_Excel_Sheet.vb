' Copies the rows of the first table in cDs into a new worksheet placed after the active sheet in
' the active workbook, then formats it as a report. The rows go through a FrmNavigate grid: the
' grid is filled from the table, its cells are copied as text to the clipboard, and the text is
' pasted under a header row that is written cell by cell. Numeric columns are then right-aligned
' and given Comma style or General format, picked both by the grid column Tag values and by words
' found in the header text. The sheet name is added to temp_sheetnames, and at the end the form
' closes and the menus are refreshed through EnableDisableMenuAfterExcelView.
Option Compare Text
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Interop
Imports System.Security.AccessControl
Imports Microsoft.VisualBasic
Imports System.Math
Imports Microsoft.Office.Core
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports WINCERLIB
Imports System.Deployment.Application
Imports Microsoft.Win32

Partial Public Class Frm_Consolidate
    Inherits System.Windows.Forms.Form

    Sub Load_to_Excel_Sheet()

        ' The helper form is never shown; only its grid is used, to turn the table into clipboard
        ' text and to read the column Tags.
        Dim AnotherForm As New FrmNavigate
        With AnotherForm

            ' The grid is bound only when the table has rows, so an empty table leaves RowCount at
            ' zero and the check below ends the method before any sheet is added.
            If cDs.Tables(0).Rows.Count <> 0 Then
                AnotherForm.DataGridView1.DataSource = cDs.Tables(0)
            End If

        End With

        If AnotherForm.DataGridView1.RowCount = 0 Then MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information) : AnotherForm.Dispose() : Exit Sub


        'Create new worksheet

        Dim worksheet As Object = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(, Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.ActiveSheet.name))

        Try
            ' Adding after the active sheet makes the new sheet active, so ActiveSheet here is the
            ' new one. If the name exists, the minute is appended, e.g. "Consolidate_Result_7". If
            ' that name also exists, the sheet keeps the name Excel gave it.
            Globals.ThisAddIn.Application.ActiveSheet.Name = "Consolidate_Result"
        Catch
            Try
                Globals.ThisAddIn.Application.ActiveSheet.Name = "Consolidate_Result_" & Now.Minute
            Catch
            End Try
        End Try

        'Adding table Headre in Excel
        Dim columnCount As Integer
        Dim i As Integer = 1
        Dim j As Integer

        j = 1
        ' Headers come from the DataTable column names; j is zero-based while Excel cells are
        ' one-based, so column 0 goes to cell (1, 1).
        For j = 0 To cDs.Tables(0).Columns.Count - 1
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, j + 1) = cDs.Tables(0).Columns(j).ToString
        Next

        Dim AlignmentNo As ArrayList = New ArrayList
        Try
            ' Tags "N", "c" and "D" mark columns to right-align. Under Option Compare Text the
            ' comparison ignores case, so "C" and "d" match too; a column with no Tag simply fails
            ' the test.
            For Each x As DataGridViewColumn In AnotherForm.DataGridView1.Columns
                If x.Tag = "N" Or x.Tag = "c" Or x.Tag = "D" Then
                    AlignmentNo.Add(x.Index)
                End If
            Next

        Catch ex As Exception
        End Try


        Dim ActShet As Object = Globals.ThisAddIn.Application.ActiveSheet
        ' Missing fills the optional second argument of Range, so only the first address is used.
        Dim Missing As Object = System.Reflection.Missing.Value
        ActShet.Range("A1", Missing).EntireRow.Font.Bold = True


        ' Header text is left out of the copy because row 1 already holds the headers written
        ' above.
        AnotherForm.DataGridView1.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        AnotherForm.DataGridView1.SelectAll()
        ' The grid content comes back as tab-separated Unicode text, one line per row, which Excel
        ' splits into cells when pasted.
        Dim dataObj As String = TryCast(AnotherForm.DataGridView1.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
        Clipboard.SetText(dataObj, TextDataFormat.UnicodeText)



        ' The paste target starts at A2 and spans one row per grid row, offset by one for the
        ' header: with 10 rows the last target row is 11, and the last column is ConvertToLetter
        ' of the column count.
        ActShet.Range("A2:" & ConvertToLetter(AnotherForm.DataGridView1.ColumnCount) & AnotherForm.DataGridView1.RowCount + 1, Missing).Select()
        ActShet.Paste()
        Clipboard.Clear()

        ' The sheet name is read after any renaming above, so the list holds the name the sheet
        ' really has.
        temp_sheetnames.Add(Globals.ThisAddIn.Application.ActiveSheet.Name)
        releaseObject1(ActShet)

        'Coloring  Excel Sheet
        Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33

        Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
        Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
        Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
        Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft

        ' Columns B and C are right-aligned whatever they hold. Column C also gets Comma style
        ' below, and a failure there is ignored.
        Globals.ThisAddIn.Application.ActiveSheet.Range("B2").Select()
        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight

        Globals.ThisAddIn.Application.ActiveSheet.Range("C2").Select()
        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight

        Try
            Globals.ThisAddIn.Application.ActiveSheet.Columns("C:C").EntireColumn.Select()
            Globals.ThisAddIn.Application.Selection.Style = "Comma"
        Catch ex As Exception
        End Try


        Try
            ' AlignmentNo holds zero-based grid indexes, so the +1 maps them to Excel columns:
            ' index 2 becomes column 3 (C).
            For m As Integer = 0 To AlignmentNo.Count - 1
                Globals.ThisAddIn.Application.ActiveSheet.columns(AlignmentNo(m) + 1).select()
                Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                Globals.ThisAddIn.Application.Selection.Style = "Comma"
            Next
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
        Catch ex As Exception

        End Try

        Try
            Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
            ' Screen redraw is turned off while up to 50 header cells are scanned and formatted.
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Dim A_Criteria As String = Nothing

            ' Scans header cells 50 down to 1. An empty cell returns Nothing, so Contains throws;
            ' the inner Catch skips that column and the loop goes on.
            For k As Integer = 50 To 1 Step -1
                A_Criteria = Globals.ThisAddIn.Application.ActiveSheet.cells(1, k).Value
                Try

                    ' Order matters: a "Cnt" header is matched before the plain
                    ' Debit/Credit/Expenditure tests. "Debit Cnt" gets General format, while
                    ' "Debit Amount" gets Comma style. Contains is case-sensitive, because Option
                    ' Compare Text does not apply to it.
                    If A_Criteria.Contains("Debit") = True And A_Criteria.Contains("Cnt") = True Then
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, k).Select()
                        Dim z_address As Object = Globals.ThisAddIn.Application.Selection.Address
                        ' The header cell address (for example "$D$1") is passed through
                        ' REMOVEALPHA, and the result is used as the Columns key to select the
                        ' whole column.
                        z_address = REMOVEALPHA(z_address)
                        Globals.ThisAddIn.Application.ActiveSheet.Columns("" & z_address & "").EntireColumn.Select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.NumberFormat = "General"

                    ElseIf A_Criteria.Contains("Credit") = True And A_Criteria.Contains("Cnt") = True Then
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, k).Select()
                        Dim z_address As Object = Globals.ThisAddIn.Application.Selection.Address
                        z_address = REMOVEALPHA(z_address)
                        Globals.ThisAddIn.Application.ActiveSheet.Columns("" & z_address & "").EntireColumn.Select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.NumberFormat = "General"

                    ElseIf A_Criteria.Contains("Debit") = True Or A_Criteria.Contains("Credit") = True Then
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, k).Select()
                        Dim z_address As Object = Globals.ThisAddIn.Application.Selection.Address
                        z_address = REMOVEALPHA(z_address)
                        Globals.ThisAddIn.Application.ActiveSheet.Columns("" & z_address & "").EntireColumn.Select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"

                    ElseIf A_Criteria.Contains("Expenditure") = True And A_Criteria.Contains("Cnt") = True Then
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, k).Select()
                        Dim z_address As Object = Globals.ThisAddIn.Application.Selection.Address
                        z_address = REMOVEALPHA(z_address)
                        Globals.ThisAddIn.Application.ActiveSheet.Columns("" & z_address & "").EntireColumn.Select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.NumberFormat = "General"

                    ElseIf A_Criteria.Contains("Expenditure") = True Then
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, k).Select()
                        Dim z_address As Object = Globals.ThisAddIn.Application.Selection.Address
                        z_address = REMOVEALPHA(z_address)
                        Globals.ThisAddIn.Application.ActiveSheet.Columns("" & z_address & "").EntireColumn.Select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"

                    ElseIf A_Criteria.Contains("Sum") = True Or A_Criteria.Contains("Total") = True Then
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, k).Select()
                        Dim z_address As Object = Globals.ThisAddIn.Application.Selection.Address
                        z_address = REMOVEALPHA(z_address)
                        Globals.ThisAddIn.Application.ActiveSheet.Columns("" & z_address & "").EntireColumn.Select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    End If
                Catch ex As Exception
                End Try
            Next
            Globals.ThisAddIn.Application.Cells(1, 1).Select()
        Catch ex As Exception
        End Try

        ' Selecting row 2 before FreezePanes freezes the panes above it, so the header row stays
        ' visible while scrolling.
        Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
        Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
        ' Header formatting is redone after the column styles are applied, and autofit runs again
        ' because Comma style can widen values.
        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.font.bold = True
        Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
        ' This closes the Frm_Consolidate form itself; the sheet stays open in Excel.
        Close()
        EnableDisableMenuAfterExcelView()


        ' The hidden grid form is disposed only at the end, because its grid is read while the
        ' sheet is being formatted.
        AnotherForm.Hide()
        AnotherForm.Dispose()
        AnotherForm = Nothing

        Me.Cursor = Cursors.Default

    End Sub
End Class

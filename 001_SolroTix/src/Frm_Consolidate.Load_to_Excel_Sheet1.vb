' Copies the first table of the shared cDs data set into a new worksheet of the active Excel
' workbook and then formats that sheet. A FrmNavigate instance serves only as a host for its grid,
' which is bound to the table, selected in full and pasted through the system clipboard starting
' at A2. Row 1 gets the column names. Formatting then reads the grid column tags, the fixed
' columns B and C, and keywords in the header text. The sheet name is stored in
' AryConLstWorkSheets and temp_sheetnames before the form closes and the menu state is updated.
Option Compare Text

Imports System.Data.SqlTypes
Imports Microsoft.Win32
Imports System.Data.Odbc
Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports System.Drawing.Printing
Imports SolroTix.Microsoft.Office.Interop
Imports System.Math
Imports System.Windows.Forms
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Data.SqlClient
Imports System.Reflection

Partial Public Class Frm_Consolidate
    Inherits Form

    Private Sub Load_to_Excel_Sheet1()
        Dim frmView As New FrmNavigate
        Dim frm = frmView

        ' With an empty table the grid stays unbound, so the row count check below catches both an
        ' empty result and a missing binding.
        If cDs.Tables(0).Rows.Count <> 0 Then
            frmView.DataGridView1.DataSource = cDs.Tables(0)
        End If

        If frmView.DataGridView1.RowCount = 0 Then
            MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            frmView.Dispose()
            Exit Sub
        End If

        Dim NewWorksheet As Object
        Dim NewWorksheetName As String
        ' Worksheets.Add(Before, After) receives only After, so the new sheet goes right after the
        ' current active sheet and becomes the active sheet. Every later ActiveSheet call depends
        ' on that.
        NewWorksheet = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(, Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.ActiveSheet.name))

        NewWorksheetName = Nothing

        ' Excel throws if the name is already taken. The name first falls back to the minute
        ' suffix, so at 10:07 it becomes Mul_Consolidate_Result_7. If that also fails, Excel's
        ' default name is kept and read back.
        Try
            'Name new sheet
            NewWorksheetName = "Mul_Consolidate_Result"
            Globals.ThisAddIn.Application.ActiveSheet.Name = NewWorksheetName
        Catch
            Try
                NewWorksheetName = "Mul_Consolidate_Result" & "_" & Now.Minute
                Globals.ThisAddIn.Application.ActiveSheet.Name = NewWorksheetName
            Catch
                NewWorksheetName = Globals.ThisAddIn.Application.ActiveSheet.Name
            End Try
        End Try

        ' This records the actual name, including either fallback, so the list matches the tab.
        AryConLstWorkSheets.Add(NewWorksheetName)

        Dim Rowidx, colidx As Integer
        colidx = 1
        Rowidx = 1

        ' Table column idx goes to sheet column idx + 1 because Excel cells are 1-based, so table
        ' column 0 lands in column A.
        For idx As Integer = 0 To cDs.Tables(0).Columns.Count - 1
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, idx + 1) = cDs.Tables(0).Columns(idx).ToString
        Next

        Dim Credit_Debit_Index As New ArrayList
        Try
            For Each Col As DataGridViewColumn In frmView.DataGridView1.Columns
                ' Option Compare Text makes these = comparisons case-insensitive, so a Tag of "n",
                ' "C" or "d" also matches. Any exception here is swallowed and leaves the list
                ' partly filled.
                If Col.Tag = "N" Or Col.Tag = "c" Or Col.Tag = "D" Then
                    Credit_Debit_Index.Add(Col.Index)
                End If
            Next
        Catch ex As Exception

        End Try

        ' Copy the DataGridView Data by manual option

        Dim xlSheet As Object
        Dim missing As Object = System.Reflection.Missing.Value
        xlSheet = Globals.ThisAddIn.Application.ActiveSheet
        xlSheet.Range("A1", missing).EntireRow.Font.Bold = True


        ' Header text is left out of the copy because row 1 already holds the column names.
        frmView.DataGridView1.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        frmView.DataGridView1.SelectAll()

        ' The grid's selection is turned into Unicode text and put on the system clipboard. This
        ' replaces whatever the clipboard held, and the clipboard is cleared after pasting.
        Dim text As String = TryCast(frmView.DataGridView1.GetClipboardContent().GetData(DataFormats.UnicodeText), String)

        System.Windows.Forms.Clipboard.SetText(text, TextDataFormat.UnicodeText)

        ' Data starts in row 2, so the last row is RowCount + 1. With 5 columns and 10 rows, the
        ' range runs from A2 to the ConvertToLetter(5) column at row 11.
        xlSheet.Range("A2:" & ConvertToLetter(frmView.DataGridView1.ColumnCount) & CStr(frmView.DataGridView1.RowCount + 1), missing).Select()
        xlSheet.Paste()

        System.Windows.Forms.Clipboard.Clear()

        temp_sheetnames.Add(Globals.ThisAddIn.Application.ActiveSheet.Name)

        ' After this call the code reaches the sheet only through ActiveSheet, not through
        ' xlSheet.
        releaseObject1(xlSheet)
        Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
        Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
        Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
        Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
        Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
        ' Selecting a cell and then its entire column right-aligns all of columns B and C,
        ' including the header row.
        Globals.ThisAddIn.Application.ActiveSheet.Range("B2").Select()
        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
        Globals.ThisAddIn.Application.ActiveSheet.Range("C2").Select()
        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
        Try

            For idx As Integer = 0 To Credit_Debit_Index.Count - 1
                ' Grid column indexes are 0-based, so index 3 becomes sheet column 4 (D).
                Globals.ThisAddIn.Application.ActiveSheet.columns(Credit_Debit_Index(idx) + 1).select
                Globals.ThisAddIn.Application.Selection.entirecolumn.select
                Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                Globals.ThisAddIn.Application.Selection.Style = "Comma"
            Next idx
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
        Catch ex As Exception

        End Try

        Try
            ''AMOUNT
            Globals.ThisAddIn.Application.ActiveSheet.Columns("C:C").EntireColumn.Select()
            Globals.ThisAddIn.Application.Selection.Style = "Comma"
        Catch ex As Exception

        End Try

        Try

            ' Auto number formatting
            Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Dim valueName As String = Nothing
            ' Only the first 50 header cells are scanned, from right to left. Columns past 50 are
            ' never examined.
            For idx As Integer = 50 To 1 Step -1
                ' An empty header cell yields Nothing, so Contains throws and the inner Catch
                ' skips that column.
                valueName = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, idx).Value

                Try
                    ' String.Contains is case-sensitive and ignores Option Compare Text. The Cnt
                    ' tests come before the plain Debit, Credit and Expenditure tests, so "Debit
                    ' Cnt" gets General while "Debit" alone gets Comma.
                    If valueName.Contains("Debit") = True And valueName.Contains("Cnt") Then
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, idx).Select
                        Dim ColAddress As Object = Globals.ThisAddIn.Application.Selection.Address
                        ' The address of the selected header cell goes through REMOVEALPHA, and
                        ' the result names the column handed to Columns.
                        ColAddress = REMOVEALPHA(ColAddress)
                        Globals.ThisAddIn.Application.ActiveSheet.Columns("" & ColAddress & "").EntireColumn.Select
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.NumberFormat = "General"
                    ElseIf valueName.Contains("Credit") = True And valueName.Contains("Cnt") Then
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, idx).Select
                        Dim ColAddress As Object = Globals.ThisAddIn.Application.Selection.Address
                        ColAddress = REMOVEALPHA(ColAddress)
                        Globals.ThisAddIn.Application.ActiveSheet.Columns("" & ColAddress & "").EntireColumn.Select
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.NumberFormat = "General"
                    ElseIf valueName.Contains("Debit") = True Or valueName.Contains("Credit") = True Then
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, idx).Select
                        Dim ColAddress As Object = Globals.ThisAddIn.Application.Selection.Address
                        ColAddress = REMOVEALPHA(ColAddress)
                        Globals.ThisAddIn.Application.ActiveSheet.Columns("" & ColAddress & "").EntireColumn.Select
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    ElseIf valueName.Contains("Expenditure") = True And valueName.Contains("Cnt") Then
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, idx).Select
                        Dim ColAddress As Object = Globals.ThisAddIn.Application.Selection.Address
                        ColAddress = REMOVEALPHA(ColAddress)
                        Globals.ThisAddIn.Application.ActiveSheet.Columns("" & ColAddress & "").EntireColumn.Select
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.NumberFormat = "General"
                    ElseIf valueName.Contains("Expenditure") = True Then
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, idx).Select
                        Dim ColAddress As Object = Globals.ThisAddIn.Application.Selection.Address
                        ColAddress = REMOVEALPHA(ColAddress)
                        Globals.ThisAddIn.Application.ActiveSheet.Columns("" & ColAddress & "").EntireColumn.Select
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    ElseIf valueName.Contains("Sum") = True Or valueName.Contains("Total") = True Then
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, idx).Select
                        Dim ColAddress As Object = Globals.ThisAddIn.Application.Selection.Address
                        ColAddress = REMOVEALPHA(ColAddress)
                        Globals.ThisAddIn.Application.ActiveSheet.Columns("" & ColAddress & "").EntireColumn.Select
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    End If

                Catch ex As Exception

                End Try

            Next
            ' This resets the selection to A1 after the column selections of the scan.
            Globals.ThisAddIn.Application.Cells(1, 1).Select




        Catch ex As Exception

        End Try

        'Active the Row 1 & 2 which is for Header
        Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select ' Freeze panes header while scrolling down

        ' Because row 2 is selected, panes freeze above it, which keeps only row 1 fixed.
        Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True ' Freeze panes header while scrolling down


        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
        ' The earlier whole-column alignments also reached row 1, so the header is re-centered and
        ' bolded here.
        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter ' Center alignment of header
        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter ' Center alignment of header
        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True ' Bold header

        ' Autofit runs again because the Comma styles applied after the first autofit can change
        ' column widths.
        Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
        ' frmView is never shown in this method. It is hidden and disposed only after this form
        ' closes and the menu update runs.
        Me.Close()

        EnableDisableMenuAfterExcelView()

        frmView.Hide()
        frmView.Dispose()
        frm = Nothing
        Me.Cursor = Cursors.Default

    End Sub

End Class

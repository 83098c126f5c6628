' Exports the rows of the first table in cDs to a new worksheet in the active Excel workbook and
' then formats that sheet. The table is bound to the grid of a temporary FrmNavigate form, which
' serves twice: its column tags choose the columns that get number formatting, and its clipboard
' copy supplies the cell data pasted under a header row written straight from the table's column
' names. Every step after the sheet is added works through ActiveSheet and the current Selection,
' so the order of selections matters. Formatting runs in passes (columns B and C, tagged columns,
' then header-text rules), and a later pass overrides an earlier one on the same column.
Option Compare Text

Imports Microsoft.Office.Interop.Excel
Imports System.Reflection
Imports Microsoft.Office.Tools.Excel
Imports Microsoft.Office.Core
Imports System.Security.Cryptography
Imports Microsoft.Win32
Imports System.Runtime.InteropServices
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Management

Partial Public Class Frm_AppendFiles
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Expects cDs to hold at least one table; if Tables(0) has no rows the grid stays unbound and
    ''' the RowCount check below ends the export with a message.
    ''' </summary>
    Public Sub Consolidate_Load_to_Excel_Sheet()
        Dim frmglobal As New FrmNavigate
        With frmglobal
            If cDs.Tables(0).Rows.Count <> 0 Then .DataGridView1.DataSource = cDs.Tables(0)
        End With
        Dim xlSheet As Object
        Dim misValue As Object
        If frmglobal.DataGridView1.RowCount = 0 Then
            MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            frmglobal.Dispose()
            Exit Sub
        End If
        Dim Sheet1 As Object
        ' Worksheets.Add with only the After argument places the new sheet right after the current
        ' active sheet and makes it active, which is why the rest of the method works through
        ' ActiveSheet.
        Sheet1 = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(, Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.ActiveSheet.name))
        Try
            Globals.ThisAddIn.Application.ActiveSheet.Name = "Consolidate_Result"
        Catch ex As Exception
            ' Excel rejects a duplicate sheet name, so the current minute is appended: at 14:07
            ' the name is "Consolidate_Result_7".
            ' If that name is also taken, a counter is added: "Consolidate_Result_7_2".
            Dim baseName As String = "Consolidate_Result_" & Now.Minute
            Dim newName As String = baseName
            Dim nameCount As Integer = 1
            Dim nameTaken As Boolean = True
            ' Each pass rescans every sheet after a rename until no name matches; the counter
            ' starts at 1, so the first clash yields the suffix _2.
            While nameTaken
                nameTaken = False
                For Each sh As Object In Globals.ThisAddIn.Application.ActiveWorkbook.Sheets
                    ' Under Option Compare Text this comparison ignores case, matching how Excel
                    ' treats sheet names.
                    If sh.Name = newName Then nameTaken = True
                Next
                If nameTaken Then
                    nameCount = nameCount + 1
                    newName = baseName & "_" & nameCount
                End If
            End While
            Globals.ThisAddIn.Application.ActiveSheet.Name = newName
        End Try
        Dim Grdcol As Integer
        Dim Grdrow As Integer
        Grdrow = 1
        Grdcol = 1
        Dim CntrF As Integer
        ' Headers come from the DataTable, not the grid, because the clipboard copy below omits
        ' header text; row 1 holds names and the data starts at row 2.
        For CntrF = 0 To cDs.Tables(0).Columns.Count - 1
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, CntrF + 1) = cDs.Tables(0).Columns(CntrF).ToString

        Next
        Dim Grd_Col_names As ArrayList
        Grd_Col_names = New ArrayList
        Try
            For Each column As DataGridViewColumn In frmglobal.DataGridView1.Columns
                ' Option Compare Text makes these tag tests case-insensitive, so "n", "C" and "d"
                ' also qualify. The stored index is 0-based, and any exception is swallowed,
                ' leaving the list partial or empty.
                If column.Tag = "N" Or column.Tag = "c" Or column.Tag = "D" Then
                    Grd_Col_names.Add(column.Index)
                End If
            Next

        Catch ex As Exception

        End Try

        xlSheet = Globals.ThisAddIn.Application.ActiveSheet
        misValue = System.Reflection.Missing.Value
        With xlSheet
            .Range("A1", misValue).EntireRow.Font.Bold = True

            ' Enable copy to the clipboard.
            frmglobal.DataGridView1.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText

            ' Copy all of the data to the clipboard.
            frmglobal.DataGridView1.SelectAll()
            ' The grid's clipboard content carries the selected cells as tab-separated Unicode
            ' text, which Excel spreads across columns when pasted.
            Dim clip As String = TryCast(frmglobal.DataGridView1.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
            Clipboard.SetText(clip, TextDataFormat.UnicodeText)

            ' The target is sized from the grid: 5 columns and 10 rows give A2 through the letter
            ' ConvertToLetter returns for 5, row 11. RowCount is increased by 1 because row 1
            ' holds the headers.
            .Range("A2:" & ConvertToLetter(frmglobal.DataGridView1.ColumnCount) & (frmglobal.DataGridView1.RowCount + 1), misValue).Select()
            .Paste()
            ' Clearing the clipboard also discards whatever the user had copied before the export.
            System.Windows.Forms.Clipboard.Clear()
        End With

        temp_sheetnames.Add(Globals.ThisAddIn.Application.ActiveSheet.Name)

        ' Later steps reach the sheet through ActiveSheet again instead of through xlSheet.
        releaseObject1(xlSheet)

        Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
        Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
        Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = XlVAlign.xlVAlignTop
        Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = XlHAlign.xlHAlignLeft
        'Amount fields alignment
        Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = XlHAlign.xlHAlignLeft
        ' Columns B and C are right-aligned whatever they contain.
        Globals.ThisAddIn.Application.ActiveSheet.Range("B2").Select()
        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
        Globals.ThisAddIn.Application.ActiveSheet.Range("C2").Select()
        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight


        Try
            ' Column C gets the Comma style; a failure here is ignored and formatting continues.
            Globals.ThisAddIn.Application.ActiveSheet.Columns("C:C").EntireColumn.Select()
            Globals.ThisAddIn.Application.Selection.Style = "Comma"
        Catch ex As Exception
        End Try

        Dim CntrC As Integer
        Try

            For CntrC = 0 To Grd_Col_names.Count - 1
                ' Adding 1 turns the grid's 0-based column index into Excel's 1-based column
                ' number.
                Globals.ThisAddIn.Application.ActiveSheet.columns(Grd_Col_names(CntrC) + 1).select()
                Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                Globals.ThisAddIn.Application.Selection.Style = "Comma"
            Next
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
        Catch ex As Exception

        End Try
        Try
            Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Dim str_Ptype As String
            ' Cells(1, Row) reads row 1 at column Row, so this scans header cells from column 50
            ' down to column 1; headers beyond column 50 are never checked.
            Dim Row = 50
            Do
                str_Ptype = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, Row).Value
                ' An empty header cell yields Nothing, so Contains throws and this inner Catch
                ' skips the column while the loop goes on. String.Contains is case-sensitive
                ' regardless of Option Compare Text.
                Try
                    ' Branch order matters: the Cnt tests come before the plain Debit/Credit test,
                    ' so "Debit Cnt" gets General format rather than Comma, and a header with both
                    ' Debit and Expenditure takes the Debit branch.
                    If str_Ptype.Contains("Debit") And str_Ptype.Contains("Cnt") Then
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, Row).Select
                        Dim ss2 = Globals.ThisAddIn.Application.Selection.Address
                        ' The selected header cell's address is passed through REMOVEALPHA and the
                        ' result is used as the key to Columns.
                        ss2 = REMOVEALPHA(ss2)
                        Globals.ThisAddIn.Application.ActiveSheet.Columns("" & ss2 & "").EntireColumn.Select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.NumberFormat = "General"
                    ElseIf str_Ptype.Contains("Credit") And str_Ptype.Contains("Cnt") Then
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, Row).Select
                        Dim ss1 = Globals.ThisAddIn.Application.Selection.Address
                        ss1 = REMOVEALPHA(ss1)
                        Globals.ThisAddIn.Application.ActiveSheet.Columns("" & ss1 & "").EntireColumn.Select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.NumberFormat = "General"
                    ElseIf str_Ptype.Contains("Debit") Or str_Ptype.Contains("Credit") Then
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, Row).Select
                        Dim ss2 = Globals.ThisAddIn.Application.Selection.Address
                        ss2 = REMOVEALPHA(ss2)
                        Globals.ThisAddIn.Application.ActiveSheet.Columns("" & ss2 & "").EntireColumn.Select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    ElseIf str_Ptype.Contains("Expenditure") And str_Ptype.Contains("Cnt") Then
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, Row).Select
                        Dim sss2 = Globals.ThisAddIn.Application.Selection.Address
                        sss2 = REMOVEALPHA(sss2)
                        Globals.ThisAddIn.Application.ActiveSheet.Columns("" & sss2 & "").EntireColumn.Select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.NumberFormat = "General"
                    ElseIf str_Ptype.Contains("Expenditure") Then
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, Row).Select
                        Dim ss3 = Globals.ThisAddIn.Application.Selection.Address
                        ss3 = REMOVEALPHA(ss3)
                        Globals.ThisAddIn.Application.ActiveSheet.Columns("" & ss3 & "").EntireColumn.Select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    ElseIf str_Ptype.Contains("Sum") Or str_Ptype.Contains("Total") Then
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, Row).Select

                        Dim ss3 = Globals.ThisAddIn.Application.Selection.Address
                        ss3 = REMOVEALPHA(ss3)

                        Globals.ThisAddIn.Application.ActiveSheet.Columns("" & ss3 & "").EntireColumn.Select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    End If
                Catch ex As Exception
                End Try
                Row = Row - 1
            Loop While Row >= 1
            Globals.ThisAddIn.Application.Cells(1, 1).Select()

        Catch ex As Exception
        End Try
        ' Selecting row 2 before setting FreezePanes freezes everything above it, keeping the
        ' header row visible while scrolling.
        Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select
        Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
        ' The header row is re-centred and bolded after the column passes, because the
        ' whole-column alignments set above also changed row 1.
        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = XlVAlign.xlVAlignCenter
        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = XlHAlign.xlHAlignCenter
        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
        ' Autofit runs again because the Comma style and format changes made above can alter
        ' column widths.
        Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
        ' Closes this form, refreshes the menus, then disposes the temporary navigator form whose
        ' grid supplied the data.
        Me.Close()
        Call EnableDisableMenuAfterExcelView()
        frmglobal.Hide()
        frmglobal.Dispose()
        frmglobal = Nothing
        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub
End Class

' Copies the rows of DataGridView2 into a new worksheet added after the active sheet of the active
' Excel workbook, then formats that sheet. Row 1 takes its captions from the columns of
' cDs.Tables(0), and the body comes from the grid, so both are expected to share the same column
' order. The body is written cell by cell and then overwritten by a clipboard paste of the same
' range. A pass over the header captions, and then the columns tagged as numeric in the grid, set
' alignment and number styles. The Finally block turns Excel's screen updating and alerts back on;
' the form closes only after a full run.
Option Compare Text
Imports SolroTix.GlobalVariable1
Imports System.Math
Imports System.Data.SqlClient
Imports System.Reflection
Imports xl = Microsoft.Office.Interop.Excel

Partial Public Class Frm_Link_Analysis_New
    Inherits System.Windows.Forms.Form


    Private Sub Load_Excel()
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Try
        ' Returning here still runs the Finally block, but the sub exits before Me.Close and
        ' EnableDisableMenuAfterExcelView, so the form stays open.
        If DataGridView2.RowCount = 0 Then
            Return
        End If
        Dim _rw, _cl As Integer

        ' Excel activates the sheet it adds, so every later ActiveSheet reference targets this new
        ' sheet.
        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(After:=Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.ActiveSheet.name))
        Dim StrColumn As String
        Try
            ' If the lookup or the rename fails, for example because a sheet with that name
            ' already exists, the error is swallowed and the sheet keeps the name Excel gave it.
            StrColumn = ListOfSheetNames(ShtName)
            Globals.ThisAddIn.Application.ActiveSheet.Name = StrColumn
        Catch ex As Exception

        End Try

        ' Excel cells are 1-based, so grid column 0 goes to sheet column 1.
        For _cl = 0 To cDs.Tables(0).Columns.Count - 1
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, _cl + 1) = cDs.Tables(0).Columns(_cl).ToString()
        Next

        Dim ListNumeric As New ArrayList
        Try
            For Each column As DataGridViewColumn In DataGridView2.Columns
                ' Under Option Compare Text this late-bound comparison ignores case, so a tag of
                ' "C" also matches "c".
                If column.Tag = "N" Or column.Tag = "c" Or column.Tag = "D" Then
                    ' Zero-based grid indices are stored here, and the right-alignment loop near
                    ' the end adds 1 to turn them into sheet columns.
                    ListNumeric.Add(column.Index)
                End If
            Next
        Catch ex As Exception

        End Try

        Dim colindex As String = Nothing
        For _rw = 0 To DataGridView2.Rows.Count - 1
            colindex = Nothing
            For _cl = 0 To DataGridView2.Columns.Count() - 1
                Try
                    ' A cell whose Value is Nothing throws here, and the Catch writes that empty
                    ' value straight to the sheet.
                    colindex = DataGridView2.Rows(_rw).Cells(_cl).Value.ToString()
                    colindex = colindex.Replace(vbCr, "")
                    If colindex.Contains(".") Then
                        Dim ss As Decimal
                        ' Only text containing "." is parsed, using the current culture. Text that
                        ' fails to parse, such as "a.b", falls to the Catch and is written
                        ' unchanged.
                        ss = CDec(colindex)
                        ' The grid cell itself is rewritten with group separators and two decimals
                        ' (for example "1234.5" becomes "1,234.50"), so the later clipboard copy
                        ' carries this formatted text.
                        DataGridView2.Rows(_rw).Cells(_cl).Value = String.Format("{0:n}", ss)
                        ' The offset of 2 leaves row 1 for the header captions.
                        Globals.ThisAddIn.Application.ActiveSheet.cells(_rw + 2, _cl + 1) = DataGridView2.Rows(_rw).Cells(_cl).Value
                    Else
                        Globals.ThisAddIn.Application.ActiveSheet.cells(_rw + 2, _cl + 1) = DataGridView2.Rows(_rw).Cells(_cl).Value
                    End If
                Catch ex As Exception
                    Globals.ThisAddIn.Application.ActiveSheet.cells(_rw + 2, _cl + 1) = DataGridView2.Rows(_rw).Cells(_cl).Value
                End Try
            Next
        Next

        Dim AS1 = Globals.ThisAddIn.Application.ActiveSheet
        ' Missing.Value fills the optional second argument of Range.
        Dim AS2 = Missing.Value

        Dim objSheet = AS1


        objSheet.Range("A1", AS2).EntireRow.Font.Bold = True

        DataGridView2.SelectAll()
        DataGridView2.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        Dim copy = TryCast(DataGridView2.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
        ' Removing carriage returns leaves each grid row ending in a bare line feed before the
        ' text goes back on the clipboard.
        copy = copy.Replace(vbCr, "")
        Clipboard.SetText(copy, TextDataFormat.UnicodeText)
        ' The target range starts at A2, and its last row is RowCount + 1; for example, 10 grid
        ' rows end at row 11. This is the same block the loop above filled.
        objSheet.Range("A2:" & ConvertToLetter(DataGridView2.ColumnCount) & CStr(DataGridView2.RowCount + 1), AS2).Select()
        objSheet.Paste()
        ' Clearing the clipboard also removes whatever the user had copied before the export.
        Clipboard.Clear()
        objSheet = Nothing
        releaseObject1(AS1)


        Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
        Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
        ' Top-left alignment is applied to the whole used range first; the header row and the
        ' keyword columns below then override it.
        Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = xl.XlVAlign.xlVAlignTop
        Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = xl.XlHAlign.xlHAlignLeft
        Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = xl.XlHAlign.xlHAlignLeft
        ' Selecting row 2 before FreezePanes freezes everything above it, so the header row stays
        ' visible while scrolling.
        Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
        Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = xl.XlVAlign.xlVAlignCenter
        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = xl.XlHAlign.xlHAlignCenter

        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
        Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

        Try
            Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
            Globals.ThisAddIn.Application.ScreenUpdating = False

            Dim lookingAt As String = Nothing
            ' Only header columns 50 down to 1 are examined. An empty header makes lookingAt
            ' Nothing, its Contains call throws, and the inner Catch skips that column.
            Dim j As Integer = 50
            Do
                lookingAt = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, j).Value
                Try
                    ' String.Contains ignores Option Compare Text and matches case exactly. Count
                    ' columns are tested before plain Debit/Credit, so "Debit Cnt" gets General
                    ' format while "Debit Amount" gets the Comma style.
                    If lookingAt.Contains("Debit") And lookingAt.Contains("Cnt") Then
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, j).Select()
                        Dim Address As Object
                        ' The header cell's address, passed through REMOVEALPHA, becomes the
                        ' Columns key that selects the whole column to format.
                        Address = Globals.ThisAddIn.Application.Selection.Address
                        Address = REMOVEALPHA(Address)
                        Globals.ThisAddIn.Application.ActiveSheet.Columns("" & Address & "").EntireColumn.Select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = xl.XlHAlign.xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.NumberFormat = "General"

                    ElseIf lookingAt.Contains("Credit") And lookingAt.Contains("Cnt") Then
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, j).Select()
                        Dim Address As Object
                        Address = Globals.ThisAddIn.Application.Selection.Address
                        Address = REMOVEALPHA(Address)
                        Globals.ThisAddIn.Application.ActiveSheet.Columns("" & Address & "").EntireColumn.Select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = xl.XlHAlign.xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.NumberFormat = "General"

                    ElseIf lookingAt.Contains("Debit") Or lookingAt.Contains("Credit") Then
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, j).Select()
                        Dim Address As Object
                        Address = Globals.ThisAddIn.Application.Selection.Address
                        Address = REMOVEALPHA(Address)
                        Globals.ThisAddIn.Application.ActiveSheet.Columns("" & Address & "").EntireColumn.Select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = xl.XlHAlign.xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    ElseIf lookingAt.Contains("Expenditure") And lookingAt.Contains("Cnt") Then
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, j).Select()
                        Dim Address As Object
                        Address = Globals.ThisAddIn.Application.Selection.Address
                        Address = REMOVEALPHA(Address)
                        Globals.ThisAddIn.Application.ActiveSheet.Columns("" & Address & "").EntireColumn.Select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = xl.XlHAlign.xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.NumberFormat = "General"
                    ElseIf lookingAt.Contains("Expenditure") Then
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, j).Select()
                        Dim Address As Object
                        Address = Globals.ThisAddIn.Application.Selection.Address
                        Address = REMOVEALPHA(Address)
                        Globals.ThisAddIn.Application.ActiveSheet.Columns("" & Address & "").EntireColumn.Select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = xl.XlHAlign.xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    ElseIf lookingAt.Contains("Sum") Or lookingAt.Contains("Total") Then
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, j).Select()
                        Dim Address As Object
                        Address = Globals.ThisAddIn.Application.Selection.Address
                        Address = REMOVEALPHA(Address)
                        Globals.ThisAddIn.Application.ActiveSheet.Columns("" & Address & "").EntireColumn.Select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = xl.XlHAlign.xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    End If
                Catch ex As Exception
                End Try
                j -= 1
            Loop While j >= 1

            Globals.ThisAddIn.Application.Cells(1, 1).Select()
        Catch ex As Exception

        End Try

        Try
            ' This runs after the keyword pass, so grid columns tagged N, c or D end up
            ' right-aligned, whatever their caption.
            For i As Integer = 0 To ListNumeric.Count - 1
                Globals.ThisAddIn.Application.ActiveSheet.columns(ListNumeric(i) + 1).select()
                Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                Globals.ThisAddIn.Application.Selection.HorizontalAlignment = xl.XlHAlign.xlHAlignRight
            Next
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
        Catch ex As Exception

        End Try

        Finally
            ' These run on every exit path, including the early return and any exception that
            ' escapes the inner handlers.
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
        End Try

        ' An exception not caught above propagates after the Finally block and skips closing the
        ' form and updating the menus.
        Me.Close()
        EnableDisableMenuAfterExcelView()
    End Sub


End Class

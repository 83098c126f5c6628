' Builds a results worksheet in the running Excel add-in from the first table of
' GlobalVariable1.cDs. An off-screen FrmNavigate grid is bound to that table, and its cells are
' copied as text through the Windows clipboard. They are pasted under a header row written
' straight from the table's column names. The new sheet's name is added to
' GlobalVariable1.temp_sheetnames. Alignment, number formats and frozen panes are then applied by
' column tag and by header text. Every step after the sheet is added works on ActiveSheet, so it
' relies on the new sheet staying active.
Option Compare Text
Imports Microsoft.Office.Interop
Partial Public Class Frm_CompareNColumn
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes the rows of the first table in GlobalVariable1.cDs to a new worksheet with a bold
    ''' header row, aligned and formatted amount columns and a frozen header, then closes this form.
    ''' Failures in the formatting steps are ignored; any other failure is reported to the user and
    ''' may leave the sheet partly built.
    ''' </summary>
    Private Sub Load_to_Excel_Sheet1()
        ' Declared outside the Try so the Finally block can dispose the grid form on every exit
        ' path, including the early Exit Sub.
        Dim new_form As FrmNavigate = Nothing
        Try
            ' The grid form is never shown; it only serves to produce tab-separated clipboard text
            ' from the table.
            new_form = New FrmNavigate
            Dim new_form_ptr As FrmNavigate
            new_form_ptr = new_form
            ' An empty table is left unbound, so RowCount stays 0 and the user gets the no-records
            ' message instead of an empty sheet.
            If GlobalVariable1.cDs.Tables(0).Rows.Count <> 0 Then
                new_form.DataGridView1.DataSource = GlobalVariable1.cDs.Tables(0)
            End If
            If new_form.DataGridView1.RowCount = 0 Then
                MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            ' Omitting Before and passing the active sheet as After inserts the new sheet to its
            ' right and makes it the active sheet.
            Dim exc_temp_worksheet = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(, Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.ActiveSheet.name))
            Try
                ' Renaming fails if the workbook already has a sheet of this name. The fallback
                ' appends the current millisecond (0 to 999), and a clash there too reaches the
                ' outer Catch.
                Globals.ThisAddIn.Application.ActiveSheet.Name = "JoinFiles_OnlyPrimary"
            Catch ex As Exception
                Globals.ThisAddIn.Application.ActiveSheet.Name = "JoinFiles_OnlyPrimary_" & Now.Millisecond
            End Try
            ' Zero-based DataTable column k goes to Excel column k + 1, so header names fill row 1
            ' from A onward.
            For col_count As Integer = 0 To GlobalVariable1.cDs.Tables(0).Columns.Count - 1 Step 1
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, col_count + 1) = GlobalVariable1.cDs.Tables(0).Columns(col_count).ToString
            Next
            ' Collects zero-based indices of grid columns tagged N, c or D. Option Compare Text
            ' makes these Tag tests case-insensitive, and any comparison error just leaves the
            ' list shorter.
            Dim MyList As New ArrayList
            Try
                For Each C As DataGridViewColumn In new_form.DataGridView1.Columns
                    If C.Tag = "N" Or C.Tag = "c" Or C.Tag = "D" Then
                        MyList.Add(C.Index)
                    End If
                Next
            Catch ex As Exception

            End Try
            Dim xlSheet As Object = Globals.ThisAddIn.Application.ActiveSheet
            Dim misValue As Object = System.Reflection.Missing.Value
            With xlSheet
                .Range("A1", misValue).EntireRow.Font.Bold = True
                ' Header text is left out of the copy because the headers are already in row 1.
                new_form.DataGridView1.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                new_form.DataGridView1.SelectAll()
                ' GetClipboardContent of the full selection yields one text line per grid row,
                ' with cells separated by tabs.
                Dim clipText As String = TryCast(new_form.DataGridView1.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                Clipboard.SetText(clipText, TextDataFormat.UnicodeText)
                .Range("A2:" & GlobalVariable1.ConvertToLetter(new_form.DataGridView1.ColumnCount) & new_form.DataGridView1.RowCount + 1, misValue).select()
                .Paste()
                Clipboard.Clear()
            End With
            ' Records the final sheet name, including any millisecond suffix.
            GlobalVariable1.temp_sheetnames.Add(Globals.ThisAddIn.Application.ActiveSheet.Name)
            releaseObject1(xlSheet)
            Globals.ThisAddIn.Application.ActiveSheet.tab.ColorIndex = 33
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
            ' Left-aligns the whole used range first; the later column and header passes override
            ' this where needed.
            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
            Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
            ' With row 2 selected, FreezePanes locks row 1 above it, so the headers stay visible
            ' while scrolling.
            Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
            Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
            Try
                For sabircounter1 As Integer = 0 To MyList.Count - 1 Step 1
                    ' The +1 converts the grid's zero-based index to Excel's one-based column
                    ' number, so index 0 becomes column A.
                    Globals.ThisAddIn.Application.ActiveSheet.columns(MyList(sabircounter1) + 1).select()
                    Globals.ThisAddIn.Application.Selection.entirecolumn().select()
                    Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                Next
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
            Catch ex As Exception

            End Try
            Try


                Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()

                ' Screen redraw is off only for the header scan; the Finally at 139 turns it back
                ' on even if the scan throws.
                Globals.ThisAddIn.Application.ScreenUpdating = False
                Dim strHead As String = Nothing
                ' Only the first 50 columns are checked. An empty header gives a Nothing strHead,
                ' and its Contains call throws into the inner Catch, which skips that column.
                For intCol As Integer = 50 To 1 Step -1
                    strHead = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, intCol).Value
                    Try
                        ' String.Contains is a case-sensitive ordinal match that Option Compare
                        ' Text does not affect. The Cnt branches come before the plain
                        ' Debit/Credit test, so "Debit Cnt" gets General format while "Debit
                        ' Amount" gets the Comma style.
                        If strHead.Contains("Debit") And strHead.Contains("Cnt") Then
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, intCol).Select()
                            Dim sabircolumn As Object = Globals.ThisAddIn.Application.Selection.Address
                            sabircolumn = GlobalVariable1.REMOVEALPHA(sabircolumn)
                            Globals.ThisAddIn.Application.ActiveSheet.Columns("" & sabircolumn & "").EntireColumn.Select()
                            Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                            Globals.ThisAddIn.Application.Selection.NumberFormat = "General"
                        ElseIf strHead.Contains("Credit") And strHead.Contains("Cnt") Then
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, intCol).Select()
                            Dim sabircolumn As Object = Globals.ThisAddIn.Application.Selection.Address
                            sabircolumn = GlobalVariable1.REMOVEALPHA(sabircolumn)
                            Globals.ThisAddIn.Application.ActiveSheet.Columns("" & sabircolumn & "").EntireColumn.Select()
                            Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                            Globals.ThisAddIn.Application.Selection.NumberFormat = "General"
                        ElseIf strHead.Contains("Debit") Or strHead.Contains("Credit") Then '---- Amount Column
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, intCol).Select()
                            Dim sabircolumn As Object = Globals.ThisAddIn.Application.Selection.Address
                            sabircolumn = GlobalVariable1.REMOVEALPHA(sabircolumn)
                            Globals.ThisAddIn.Application.ActiveSheet.Columns("" & sabircolumn & "").EntireColumn.Select()
                            Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                            Globals.ThisAddIn.Application.Selection.Style = "Comma"
                        ElseIf strHead.Contains("Expenditure") And strHead.Contains("Cnt") Then
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, intCol).Select()
                            Dim sabircolumn As Object = Globals.ThisAddIn.Application.Selection.Address
                            sabircolumn = GlobalVariable1.REMOVEALPHA(sabircolumn)
                            Globals.ThisAddIn.Application.ActiveSheet.Columns("" & sabircolumn & "").EntireColumn.Select()
                            Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                            Globals.ThisAddIn.Application.Selection.NumberFormat = "General"
                        ElseIf strHead.Contains("Expenditure") Then '---- Amount Column
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, intCol).Select()
                            Dim sabircolumn As Object = Globals.ThisAddIn.Application.Selection.Address
                            sabircolumn = GlobalVariable1.REMOVEALPHA(sabircolumn)
                            Globals.ThisAddIn.Application.ActiveSheet.Columns("" & sabircolumn & "").EntireColumn.Select()
                            Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                            Globals.ThisAddIn.Application.Selection.Style = "Comma"
                        ElseIf strHead.Contains("Sum") Or strHead.Contains("Total") Then '---- Amount Column
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, intCol).Select()
                            Dim sabircolumn As Object = Globals.ThisAddIn.Application.Selection.Address
                            sabircolumn = GlobalVariable1.REMOVEALPHA(sabircolumn)
                            Globals.ThisAddIn.Application.ActiveSheet.Columns("" & sabircolumn & "").EntireColumn.Select()
                            Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                            Globals.ThisAddIn.Application.Selection.Style = "Comma"
                        End If
                    Catch ex As Exception

                    End Try

                Next intCol
                Globals.ThisAddIn.Application.Cells(1, 1).Select()
            Catch ex As Exception

            Finally
                Globals.ThisAddIn.Application.ScreenUpdating = True
            End Try
            With Globals.ThisAddIn.Application.ActiveSheet
                ' Centers the header row and makes it bold, overriding the earlier left alignment.
                ' Autofit runs again because the Comma style can widen number cells.
                .Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                .Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                .cells(1, 1).EntireRow.font.bold = True
                .columns.autofit
            End With
            ' This form closes only after a successful build; on the error path it stays open.
            Me.Close()
            new_form.Hide()
            new_form.Dispose()
            new_form_ptr = Nothing
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            ' The cursor is reset here as well, so a failed export does not leave the wait cursor
            ' showing.
            Me.Cursor = Cursors.Default
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If new_form IsNot Nothing Then new_form.Dispose()
        End Try
    End Sub
End Class

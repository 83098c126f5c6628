' Exports the first table of cDs into a new worksheet of the active workbook, using a hidden
' FrmNavigate grid as the source of the cell text. It adds and names a sheet after the active one,
' writes the column names in row 1, and pastes the grid rows through the clipboard from A2. It
' then right-aligns and number-styles columns chosen by grid column Tag and by header words, and
' freezes the header row. The sheet name goes into AryConLstWorkSheets and temp_sheetnames. Option
' Compare Text makes the = string tests below case-insensitive.
Option Compare Text

Imports System.Windows.Forms.DataVisualization.Charting
Imports Excel = Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Tools.Excel.Extensions
Imports System.IO.File
Imports SolroTix.Wincer_PF

Partial Public Class Frm_AppendFiles
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Expects cDs to hold at least one table already. It ends by closing this form and calling
    ''' EnableDisableMenuAfterExcelView, so it should be the last step of the append flow.
    ''' </summary>
    Private Sub Load_to_Excel_Sheet1()
        Dim OBJFRM2 As FrmNavigate
        OBJFRM2 = New FrmNavigate
        Dim Chwaga As FrmNavigate
        Chwaga = OBJFRM2

        ' The grid is bound only when the table has rows; otherwise it stays unbound, RowCount is
        ' 0, and the user gets the message instead of an empty sheet.
        If cDs.Tables.Item(0).Rows.Count <> 0 Then
            OBJFRM2.DataGridView1.DataSource = cDs.Tables.Item(0)
        End If

        If OBJFRM2.DataGridView1.RowCount = 0 Then
            MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            OBJFRM2.Dispose()
        Else

            Dim objsheet As Object
            ' The empty first argument is Before, so the table is passed as After: the new sheet
            ' goes right after the current active sheet and becomes active itself, which is why
            ' the later code can work through ActiveSheet.
            objsheet = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(, Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.ActiveSheet.name))
            Dim sheetname As String = Nothing
            ' Excel raises an error for a duplicate sheet name, so each failure falls to a longer
            ' name. If the plain name is taken at minute 7, "Mul_Consolidate_Result_7" is tried
            ' next, then "Mul_Consolidate_Result_7_1", "_7_2" and so on, up to the sheet count. If
            ' every attempt fails, sheetname keeps the default name Excel gave the new sheet.
            Try
                sheetname = "Mul_Consolidate_Result"
                Globals.ThisAddIn.Application.ActiveSheet.Name = sheetname

            Catch
                sheetname = "Mul_Consolidate_Result_" & Now.Minute
                Try
                    Globals.ThisAddIn.Application.ActiveSheet.Name = sheetname
                Catch
                    sheetname = Globals.ThisAddIn.Application.ActiveSheet.Name
                    For n As Integer = 1 To Globals.ThisAddIn.Application.ActiveWorkbook.Sheets.Count
                        Try
                            Globals.ThisAddIn.Application.ActiveSheet.Name = "Mul_Consolidate_Result_" & Now.Minute & "_" & n
                            sheetname = Globals.ThisAddIn.Application.ActiveSheet.Name
                            Exit For
                        Catch
                        End Try
                    Next
                End Try
            End Try

            AryConLstWorkSheets.Add(sheetname)

            Dim i As Integer = 1
            Dim k As Integer = 1
            ' Header row: grid column k (0-based) goes to sheet column k+1, so the first table
            ' column lands in A1.
            For k = 0 To (cDs.Tables.Item(0).Columns.Count - 1)
                Globals.ThisAddIn.Application.ActiveSheet.cells((1), (k + 1)) = cDs.Tables.Item(0).Columns(k).ToString
            Next

            Dim dblXIndx As New ArrayList

            Try
                ' Collects the 0-based indexes of grid columns tagged "N", "c" or "D" for number
                ' styling later. Any error while reading the tags is swallowed, leaving the list
                ' partly filled or empty.
                For Each dataRS As DataGridViewColumn In OBJFRM2.DataGridView1.Columns

                    If dataRS.Tag = "N" Or dataRS.Tag = "c" Or dataRS.Tag = "D" Then
                        dblXIndx.Add(dataRS.Index)
                    End If
                Next

            Catch ex As Exception

            End Try
            Dim SheetSac As Object = Globals.ThisAddIn.Application.ActiveSheet
            Dim oMissing As Object = System.Reflection.Missing.Value
            With SheetSac
                .Range("A1", oMissing).EntireRow.Font.Bold = True
                ' COPY EXTRACTED DATA TO APPENDED SHEET
                OBJFRM2.DataGridView1.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                OBJFRM2.DataGridView1.SelectAll()
                Dim content As String = TryCast(OBJFRM2.DataGridView1.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                Clipboard.SetText(content, TextDataFormat.UnicodeText)
                .Range("A2:" & ConvertToLetter(OBJFRM2.DataGridView1.ColumnCount) & CInt(OBJFRM2.DataGridView1.RowCount + 1), oMissing).Select()
                .Paste()
                Clipboard.Clear()
            End With

            temp_sheetnames.Add(Globals.ThisAddIn.Application.ActiveSheet.Name)
            ' SheetSac is released here, so all later formatting goes through ActiveSheet
            ' directly.
            releaseObject1(SheetSac)
            Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
            Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
            ' Columns B and C are right-aligned no matter what they hold.
            Globals.ThisAddIn.Application.ActiveSheet.Range("B2").Select()
            Globals.ThisAddIn.Application.Selection.entirecolumn.select()
            Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight

            Globals.ThisAddIn.Application.ActiveSheet.Range("C2").Select()
            Globals.ThisAddIn.Application.Selection.entirecolumn.select()
            Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight

            Try
                ' The grid index is 0-based and Excel columns are 1-based, so grid index 3 styles
                ' column D.
                For i = 0 To (dblXIndx.Count - 1)
                    Globals.ThisAddIn.Application.ActiveSheet.columns(dblXIndx(i) + 1).select()
                    Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                    Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
                    Globals.ThisAddIn.Application.Selection.Style = "Comma"

                Next
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

            Catch ex As Exception

            End Try

            Try
                ' Column C always gets Comma style, even if it was not tagged.
                Globals.ThisAddIn.Application.ActiveSheet.Columns("C:C").EntireColumn.Select()
                Globals.ThisAddIn.Application.Selection.Style = "Comma"
            Catch ex As Exception

            End Try
            ' ============UNFORMAT SELECTED NUMERIC CELLS ==========
            Try
                ' Scans header cells from column 50 down to column 1, so headers further right
                ' than column 50 are never looked at. Turning off screen updating stops the many
                ' Select calls from repainting the sheet.
                Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
                Globals.ThisAddIn.Application.ScreenUpdating = False
                Dim ObjValue As String = Nothing
                Dim ichk As Integer = 50
                Do
                    ObjValue = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, ichk).Value
                    Try
                        ' Only the first matching branch runs, so the order matters. "Debit Cnt"
                        ' or "Credit Cnt" gets General format as a count, while any other Debit or
                        ' Credit header gets Comma style. String.Contains is case-sensitive, so
                        ' "debit" does not match. An empty header cell gives Nothing, and the
                        ' resulting exception is caught so the scan moves on.
                        If ObjValue.Contains("Debit") And ObjValue.Contains("Cnt") Then
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, ichk).Select()
                            ' Selection.Address gives the cell address, for example "$D$1". The
                            ' REMOVEALPHA result is then used as the key for selecting the whole
                            ' column.
                            Dim darg As Object = Globals.ThisAddIn.Application.Selection.Address
                            darg = REMOVEALPHA(darg)
                            Globals.ThisAddIn.Application.ActiveSheet.Columns("" & darg & "").EntireColumn.Select()
                            Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
                            Globals.ThisAddIn.Application.Selection.NumberFormat = "General"
                        ElseIf ObjValue.Contains("Credit") And ObjValue.Contains("Cnt") Then
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, ichk).Select()
                            Dim darg As Object = Globals.ThisAddIn.Application.Selection.Address
                            darg = REMOVEALPHA(darg)
                            Globals.ThisAddIn.Application.ActiveSheet.Columns("" & darg & "").EntireColumn.Select()
                            Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
                            Globals.ThisAddIn.Application.Selection.NumberFormat = "General"
                        ElseIf ObjValue.Contains("Debit") Or ObjValue.Contains("Credit") Then
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, ichk).Select()
                            Dim darg As Object = Globals.ThisAddIn.Application.Selection.Address
                            darg = REMOVEALPHA(darg)
                            Globals.ThisAddIn.Application.ActiveSheet.Columns("" & darg & "").EntireColumn.Select()
                            Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
                            Globals.ThisAddIn.Application.Selection.Style = "Comma"
                        ElseIf ObjValue.Contains("Expenditure") And ObjValue.Contains("Cnt") Then
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, ichk).Select()
                            Dim darg As Object = Globals.ThisAddIn.Application.Selection.Address
                            darg = REMOVEALPHA(darg)
                            Globals.ThisAddIn.Application.ActiveSheet.Columns("" & darg & "").EntireColumn.Select()
                            Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
                            Globals.ThisAddIn.Application.Selection.NumberFormat = "General"
                        ElseIf ObjValue.Contains("Expenditure") Then
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, ichk).Select()
                            Dim darg As Object = Globals.ThisAddIn.Application.Selection.Address
                            darg = REMOVEALPHA(darg)
                            Globals.ThisAddIn.Application.ActiveSheet.Columns("" & darg & "").EntireColumn.Select()
                            Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
                            Globals.ThisAddIn.Application.Selection.Style = "Comma"
                        ElseIf ObjValue.Contains("Sum") Or ObjValue.Contains("Total") Then
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, ichk).Select()
                            Dim darg As Object = Globals.ThisAddIn.Application.Selection.Address
                            darg = REMOVEALPHA(darg)
                            Globals.ThisAddIn.Application.ActiveSheet.Columns("" & darg & "").EntireColumn.Select()
                            Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
                            Globals.ThisAddIn.Application.Selection.Style = "Comma"
                        End If
                    Catch ex As Exception

                    End Try
                    ichk = ichk - 1
                Loop Until ichk < 1
                Globals.ThisAddIn.Application.Cells(1, 1).Select()

            Catch ex As Exception

            End Try

            ' Selecting row 2 before setting FreezePanes freezes everything above it, so the
            ' header row stays visible while scrolling.
            Globals.ThisAddIn.Application.ActiveSheet.Rows(2).select()
            Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
            ' Row 1 is formatted again after the column-wide alignments above, so the headers end
            ' up centred and bold on top of them.
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            ' Close does not leave the method, so the menu refresh and the disposal of the hidden
            ' grid form still run after it.
            Me.Close()
            EnableDisableMenuAfterExcelView()
            OBJFRM2.Hide()
            OBJFRM2.Dispose()
            Chwaga = Nothing
            Cursor = Cursors.Default
        End If
    End Sub
End Class

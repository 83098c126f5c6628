' Exports the four result grids into four new Excel worksheets, one per tab of TabControl1,
' pairing tab page 0 with DataGridView1 through tab page 3 with DataGridView4. Each block adds a
' sheet after the sheet at GlobalVariable1.AVSheet and renames it from
' GlobalVariable1.ListOfSheetNames, recording the name in temp_sheetnames. It then writes a header
' row from GlobalVariable1.cDs, pastes the grid's values through the clipboard from A2, and
' formats alignment, number style, tab colour and a frozen header. Option Compare Text makes every
' string "=" below case-insensitive, including the GFName test and the ValueType name checks.
Option Compare Text

Imports System.Drawing.Drawing2D
Imports WINCER_GRD.WINCER_GRD
Imports System.Data.OleDb
Imports WINCER_Tab.CustomTabControl
Imports System.Windows.Forms.DataVisualization.Charting
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class Temp_Frm_ABCDAnalysisResult
    Inherits System.Windows.Forms.Form

    Public Sub Btn_Export_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Export.Click
        Try


            ' Only DataGridView1 is checked; when it is empty the message is shown, no sheet is
            ' added and the form stays open. The other three grids are not checked here.
            If DataGridView1.RowCount = 0 Then
                MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            Dim sAfter As Object

            Dim sTempSheetName As String

            ' Worksheets.Add makes the new sheet the active one, and every later step in this
            ' block writes to ActiveSheet, so nothing may activate another sheet in between. All
            ' four blocks insert right after the same AVSheet sheet, so each new sheet pushes the
            ' earlier ones right. The final order after AVSheet is therefore tab 3, tab 2, tab 1,
            ' tab 0.
            sAfter = GlobalVariable1.objExcel.ActiveWorkbook.Worksheets.Add(After:=GlobalVariable1.objWorkBook.Sheets(GlobalVariable1.AVSheet))
            sTempSheetName = Nothing
            ' The prefix tells the single-analysis case apart from the others. A first tab titled
            ' "A Class" gives "Temp_A Class" when GFName matches in any letter case, and
            ' "Temp_Sum_A Class" otherwise.
            If GlobalVariable1.GFName = "ABCD Analysis Single" Then
                sTempSheetName = "Temp_" & TabControl1.TabPages(0).Text
            Else
                sTempSheetName = "Temp_Sum_" & TabControl1.TabPages(0).Text


            End If
            Dim TempSheetName2 As String
            Try
                ' The rename uses the name mapped from GlobalVariable1.ListOfSheetNames, not
                ' sTempSheetName itself. If the lookup or the rename throws, the sheet keeps
                ' Excel's default name and is not added to temp_sheetnames, and the export
                ' continues.
                TempSheetName2 = GlobalVariable1.ListOfSheetNames(sTempSheetName)
                Globals.ThisAddIn.Application.ActiveSheet.Name = TempSheetName2
                GlobalVariable1.temp_sheetnames.Add(TempSheetName2)
            Catch
            End Try

            Try

                ' Headers come from the first table of cDs, not from the grid, because the paste
                ' below leaves out header text. DataColumn i goes to sheet column i + 1, since
                ' Excel cells are 1-based.
                For icol As Integer = 0 To GlobalVariable1.cDs.Tables(0).Columns.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, icol + 1) = GlobalVariable1.cDs.Tables(0).Columns(icol).ToString()
                Next

                Dim array2 As ArrayList = New ArrayList()
                Dim array_d As ArrayList = New ArrayList()
                Try

                    ' The grid's columns are sorted by ValueType name for later formatting. String
                    ' and Char columns are skipped and stay left-aligned, Decimal columns go to
                    ' array_d, and every other type goes to array2. For columns String, Decimal,
                    ' Int32 at indexes 0, 1, 2, array_d holds 1 and array2 holds 2. A column with
                    ' no ValueType throws on oCol.Name, which ends the sorting with only the
                    ' columns already collected.
                    For i As Integer = 0 To DataGridView1.Columns.Count - 1
                        Dim oCol As Type = DataGridView1.Columns(i).ValueType
                        If oCol.Name = "String" Or oCol.Name = "Char" Then
                            Continue For
                        ElseIf oCol.Name = "Decimal" Then
                            array_d.Add(DataGridView1.Columns(i).Index)
                        Else
                            array2.Add(DataGridView1.Columns(i).Index)
                        End If
                    Next

                Catch ex As Exception
                End Try

                Dim objSht As Object = Globals.ThisAddIn.Application.ActiveSheet
                Dim missing As Object = System.Reflection.Missing.Value
                objSht.Range("A1", missing).EntireRow.Font.Bold = True
                ' Without header text the clipboard content holds only cell values, which land
                ' under the header row written above. SelectAll makes GetClipboardContent cover
                ' every cell of the grid.
                DataGridView1.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                DataGridView1.SelectAll()
                ' The grid content is read as Unicode text, which has tab-separated cells and one
                ' line per row, and placed on the system clipboard so Excel's Paste can split it
                ' into cells. This replaces whatever the user had on the clipboard, and the Clear
                ' after the paste empties it.
                Dim txtval As String = TryCast(DataGridView1.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                Clipboard.SetText(txtval, TextDataFormat.UnicodeText)
                ' Data starts at row 2 because row 1 holds the headers, so the last row is
                ' RowCount + 1. The end column comes from ConvertToLetter applied to the grid's
                ' column count, and the range is selected so that Paste fills it from A2.
                objSht.Range("A2:" + ConvertToLetter(DataGridView1.ColumnCount) + CStr(DataGridView1.RowCount + 1), missing).Select()
                objSht.Paste()
                Clipboard.Clear()
                ' After objSht is passed to releaseObject1, every later step fetches
                ' Globals.ThisAddIn.Application.ActiveSheet again rather than reusing objSht.
                releaseObject1(objSht)

                ' Every exported sheet in this method gets the same tab colour index.
                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
                ' The whole used range is first set to top and left alignment. The numeric columns
                ' are overridden to the right below, so this must come first or it would undo that
                ' override.
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                Try
                    For i As Integer = 0 To array2.Count - 1
                        ' array2 holds 0-based grid indexes, so + 1 gives the Excel column. This
                        ' matches because the paste starts at column A in grid column order. Index
                        ' 2 becomes sheet column 3.
                        Globals.ThisAddIn.Application.ActiveSheet.columns(array2(i) + 1).select
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                    Next
                    ' Selecting A1 again leaves a single-cell selection instead of the last
                    ' formatted column.
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception
                End Try
                Try
                    For i As Integer = 0 To array_d.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(array_d(i) + 1).select
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                        ' Decimal columns get both right alignment and Excel's built-in "Comma"
                        ' number style. Other numeric columns only get right alignment.
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"

                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception
                End Try
                ' With row 2 selected, FreezePanes fixes the rows above it, so the header row
                ' stays visible while scrolling. FreezePanes acts on the active window, so this
                ' new sheet must still be the sheet on screen.
                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True

                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                ' The header row is centred after the used-range and column alignments ran, so its
                ' cells override both the left alignment and the right alignment of numeric
                ' columns.
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter

                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                ' The columns are autofitted a second time because the Comma style and the bold
                ' header can change the widths needed since the first autofit.
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
            Catch ex As Exception
            End Try


            ' The second block repeats the same steps for tab page 1 and DataGridView2. This line
            ' and the TabPages(1) lookup sit outside any inner handler. If they throw, for example
            ' when there are fewer than two tabs, control goes to the outer handler, the remaining
            ' sheets are skipped and the form is not closed.
            sAfter = GlobalVariable1.objExcel.ActiveWorkbook.Worksheets.Add(After:=GlobalVariable1.objWorkBook.Sheets(GlobalVariable1.AVSheet))
            Dim sTempSheetName1 As String
            sTempSheetName1 = Nothing
            If GlobalVariable1.GFName = "ABCD Analysis Single" Then
                sTempSheetName1 = "Temp_" & TabControl1.TabPages(1).Text
            Else
                sTempSheetName1 = "Temp_Sum_" & TabControl1.TabPages(1).Text


            End If
            Dim TempSheetName3 As String
            Try
                TempSheetName3 = GlobalVariable1.ListOfSheetNames(sTempSheetName1)
                Globals.ThisAddIn.Application.ActiveSheet.Name = TempSheetName3
                GlobalVariable1.temp_sheetnames.Add(TempSheetName3)
            Catch
            End Try

            Try

                ' This sheet's header row also comes from cDs.Tables(0), not from DataGridView2.
                ' The headers line up with the pasted values only when this grid's columns follow
                ' that table's column order.
                For icol As Integer = 0 To GlobalVariable1.cDs.Tables(0).Columns.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, icol + 1) = GlobalVariable1.cDs.Tables(0).Columns(icol).ToString()
                Next

                Dim array2 As ArrayList = New ArrayList()
                Dim array_d As ArrayList = New ArrayList()
                Try

                    ' The same type-based sorting runs on DataGridView2. Indexes are relative to
                    ' this grid, so they map to this sheet's columns.
                    For i As Integer = 0 To DataGridView2.Columns.Count - 1
                        Dim oCol As Type = DataGridView2.Columns(i).ValueType
                        If oCol.Name = "String" Or oCol.Name = "Char" Then
                            Continue For
                        ElseIf oCol.Name = "Decimal" Then
                            array_d.Add(DataGridView2.Columns(i).Index)
                        Else
                            array2.Add(DataGridView2.Columns(i).Index)
                        End If
                    Next

                Catch ex As Exception
                End Try

                Dim objSht As Object = Globals.ThisAddIn.Application.ActiveSheet
                Dim missing As Object = System.Reflection.Missing.Value
                objSht.Range("A1", missing).EntireRow.Font.Bold = True
                ' This copy also leaves out header text, because row 1 of this sheet already holds
                ' the headers written above.
                DataGridView2.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                DataGridView2.SelectAll()
                Dim txtval As String = TryCast(DataGridView2.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                Clipboard.SetText(txtval, TextDataFormat.UnicodeText)
                ' Here too the last row of the target is RowCount + 1. With 10 grid rows the
                ' selection ends at row 11.
                objSht.Range("A2:" + ConvertToLetter(DataGridView2.ColumnCount) + CStr(DataGridView2.RowCount + 1), missing).Select()
                objSht.Paste()
                Clipboard.Clear()
                releaseObject1(objSht)

                ' The formatting order matches the first block. It is tab colour, autofit and
                ' top/left alignment, then right alignment of numeric columns, then the Comma
                ' style, then the frozen header and the centred bold header.
                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                Try
                    For i As Integer = 0 To array2.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(array2(i) + 1).select
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception
                End Try
                Try
                    For i As Integer = 0 To array_d.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(array_d(i) + 1).select
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"

                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception
                End Try
                ' This freezes the header row of the second sheet. It relies on that sheet still
                ' being active in the Excel window.
                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter

                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
            Catch ex As Exception
            End Try

            ' The third block handles tab page 2 and DataGridView3. It too is added right after
            ' AVSheet, so it lands before the sheets of tabs 1 and 0.
            sAfter = GlobalVariable1.objExcel.ActiveWorkbook.Worksheets.Add(After:=GlobalVariable1.objWorkBook.Sheets(GlobalVariable1.AVSheet))
            Dim sTempSheetName2 As String
            sTempSheetName2 = Nothing
            If GlobalVariable1.GFName = "ABCD Analysis Single" Then
                sTempSheetName2 = "Temp_" & TabControl1.TabPages(2).Text
            Else
                sTempSheetName2 = "Temp_Sum_" & TabControl1.TabPages(2).Text


            End If
            Dim TempSheetName4 As String
            Try
                ' As before, a failed lookup or rename leaves the sheet with its default name and
                ' keeps it out of temp_sheetnames. The rest of the block still runs.
                TempSheetName4 = GlobalVariable1.ListOfSheetNames(sTempSheetName2)
                Globals.ThisAddIn.Application.ActiveSheet.Name = TempSheetName4
                GlobalVariable1.temp_sheetnames.Add(TempSheetName4)
            Catch
            End Try

            Try

                ' The third sheet's headers also come from the first table of cDs, written to row
                ' 1 from column A onward.
                For icol As Integer = 0 To GlobalVariable1.cDs.Tables(0).Columns.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, icol + 1) = GlobalVariable1.cDs.Tables(0).Columns(icol).ToString()
                Next

                Dim array2 As ArrayList = New ArrayList()
                Dim array_d As ArrayList = New ArrayList()
                Try

                    For i As Integer = 0 To DataGridView3.Columns.Count - 1
                        Dim oCol As Type = DataGridView3.Columns(i).ValueType
                        If oCol.Name = "String" Or oCol.Name = "Char" Then
                            Continue For
                        ElseIf oCol.Name = "Decimal" Then
                            array_d.Add(DataGridView3.Columns(i).Index)
                        Else
                            array2.Add(DataGridView3.Columns(i).Index)
                        End If
                    Next

                Catch ex As Exception
                End Try

                Dim objSht As Object = Globals.ThisAddIn.Application.ActiveSheet
                Dim missing As Object = System.Reflection.Missing.Value
                objSht.Range("A1", missing).EntireRow.Font.Bold = True
                DataGridView3.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                DataGridView3.SelectAll()
                Dim txtval As String = TryCast(DataGridView3.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                Clipboard.SetText(txtval, TextDataFormat.UnicodeText)
                ' Rows start at 2 and end at DataGridView3.RowCount + 1. The last column comes
                ' from ConvertToLetter of DataGridView3's own column count.
                objSht.Range("A2:" + ConvertToLetter(DataGridView3.ColumnCount) + CStr(DataGridView3.RowCount + 1), missing).Select()
                objSht.Paste()
                Clipboard.Clear()
                releaseObject1(objSht)

                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                Try
                    ' The right alignment here uses indexes collected from DataGridView3, each
                    ' shifted by one to the 1-based sheet column.
                    For i As Integer = 0 To array2.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(array2(i) + 1).select
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception
                End Try
                Try
                    For i As Integer = 0 To array_d.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(array_d(i) + 1).select
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"

                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception
                End Try
                ' FreezePanes again depends on this third sheet being the active window's sheet at
                ' this point.
                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter

                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
            Catch ex As Exception
            End Try
            ' The fourth block handles tab page 3 and DataGridView4. It ends up directly after
            ' AVSheet, ahead of the other three export sheets.
            sAfter = GlobalVariable1.objExcel.ActiveWorkbook.Worksheets.Add(After:=GlobalVariable1.objWorkBook.Sheets(GlobalVariable1.AVSheet))

            Dim sTempSheetName3 As String
            sTempSheetName3 = Nothing
            If GlobalVariable1.GFName = "ABCD Analysis Single" Then
                sTempSheetName3 = "Temp_" & TabControl1.TabPages(3).Text
            Else
                sTempSheetName3 = "Temp_Sum_" & TabControl1.TabPages(3).Text


            End If
            Dim TempSheetName5 As String
            Try
                ' A failure here only skips the rename and the record in temp_sheetnames, as in
                ' the blocks above.
                TempSheetName5 = GlobalVariable1.ListOfSheetNames(sTempSheetName3)
                Globals.ThisAddIn.Application.ActiveSheet.Name = TempSheetName5
                GlobalVariable1.temp_sheetnames.Add(TempSheetName5)
            Catch
            End Try

            Try

                ' The header row for the fourth sheet is built from the same cDs table as the
                ' other three sheets.
                For icol As Integer = 0 To GlobalVariable1.cDs.Tables(0).Columns.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, icol + 1) = GlobalVariable1.cDs.Tables(0).Columns(icol).ToString()
                Next

                Dim array2 As ArrayList = New ArrayList()
                Dim array_d As ArrayList = New ArrayList()
                Try

                    For i As Integer = 0 To DataGridView4.Columns.Count - 1
                        Dim oCol As Type = DataGridView4.Columns(i).ValueType
                        If oCol.Name = "String" Or oCol.Name = "Char" Then
                            Continue For
                        ElseIf oCol.Name = "Decimal" Then
                            array_d.Add(DataGridView4.Columns(i).Index)
                        Else
                            array2.Add(DataGridView4.Columns(i).Index)
                        End If
                    Next

                Catch ex As Exception
                End Try

                Dim objSht As Object = Globals.ThisAddIn.Application.ActiveSheet
                Dim missing As Object = System.Reflection.Missing.Value
                objSht.Range("A1", missing).EntireRow.Font.Bold = True
                DataGridView4.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                DataGridView4.SelectAll()
                Dim txtval As String = TryCast(DataGridView4.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                Clipboard.SetText(txtval, TextDataFormat.UnicodeText)
                ' This pastes DataGridView4's values into A2 down to row RowCount + 1, under the
                ' header row.
                objSht.Range("A2:" + ConvertToLetter(DataGridView4.ColumnCount) + CStr(DataGridView4.RowCount + 1), missing).Select()
                objSht.Paste()
                Clipboard.Clear()
                releaseObject1(objSht)

                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                Try
                    For i As Integer = 0 To array2.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(array2(i) + 1).select
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception
                End Try
                Try
                    ' Decimal columns of DataGridView4 get right alignment and the Comma style,
                    ' one selected column at a time.
                    For i As Integer = 0 To array_d.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(array_d(i) + 1).select
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"

                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Catch ex As Exception
                End Try
                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select
                ' This freezes the fourth sheet's header row. A1 is then selected again before the
                ' header row is styled.
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter

                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                ' This final autofit covers the header text after it was made bold and centred.
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
            Catch ex As Exception
            End Try
            ' The form closes only when no exception reaches the outer handler. If one does, the
            ' form stays open and the sheets added so far remain in the workbook.
            Me.Close()

        Catch ex As Exception
        End Try

    End Sub
End Class

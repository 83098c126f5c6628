' Copies this form's result grids into new Excel worksheets, one sheet per tab page, and then
' closes the form. Export repeats one sequence six times: add a sheet after the sheet chosen by
' GlobalVariable1.AVSheet, name it "Temp_" plus the tab caption through ListOfSheetNames, and
' record the name in temp_sheetnames. It then writes headers, pastes the grid's cells through the
' Windows clipboard, and formats the sheet. Every formatting step reaches the new sheet only as
' the application's ActiveSheet, so the steps rely on the just-added sheet staying active and
' shown in the active window. Option Compare Text makes the type-name comparisons in the column
' loops case-insensitive.
Option Compare Text
Imports System.Data
Imports System.Reflection
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Interop
Imports System.Data.OleDb
Partial Public Class Frm_Quarterly_Analysis_Result
    Inherits System.Windows.Forms.Form

#Region "Export Result to Excel"
    ''' <summary>
    ''' Each of the six tab blocks has its own Try/Catch that swallows errors. A failure inside one
    ''' block abandons the rest of that block, but the next tab is still exported. Errors outside
    ''' those blocks, such as a missing tab page, fall to the outer Catch. That Catch skips Me.Close
    ''' and leaves any sheets already added in the workbook.
    ''' </summary>
    Public Sub Export()
        Try

            ' Only the first grid is checked, and when it is empty nothing is added to the
            ' workbook. The other five grids are exported even when they have no rows.
            If DataGridView1.RowCount = 0 Then
                MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If


            Dim sheet As Object
            ' Worksheets.Add with After inserts the sheet right after the AVSheet sheet and makes
            ' it the active sheet, which every later ActiveSheet call depends on. All six sheets
            ' are inserted at the same spot, so each new one pushes the earlier ones right. After
            ' the run the order is AVSheet, then tab 6's sheet, tab 5's and so on, with tab 1's
            ' sheet farthest away.
            sheet = objExcel.ActiveWorkbook.Worksheets.Add(After:=objWorkBook.Sheets(GlobalVariable1.AVSheet))

            Dim sheetName As String
            sheetName = Nothing
            ' TabPages(0) is the first tab, and its caption forms the requested name; a tab
            ' captioned "Summary" asks for "Temp_Summary".
            sheetName = "Temp_" & TabControl1.TabPages(0).Text


            Try
                ' The requested name goes through ListOfSheetNames, whose return value becomes the
                ' sheet name. The name is added to temp_sheetnames only after the rename succeeds.
                ' If either step throws, the empty Catch leaves the sheet under Excel's default
                ' name and it is not recorded.
                sheetName = ListOfSheetNames(sheetName)

                Globals.ThisAddIn.Application.ActiveSheet.Name = sheetName
                temp_sheetnames.Add(sheetName)
            Catch
            End Try

            Try

                Dim iCol As Integer
                ' Row 1 gets one header per column of Ds.Tables(0). iCol is zero-based, so iCol +
                ' 1 maps it to Excel's one-based column numbers; the third DataColumn goes to
                ' cells(1, 3).
                For iCol = 0 To Ds.Tables(0).Columns.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, iCol + 1) = Ds.Tables(0).Columns(iCol).ToString
                Next


                ' Both lists hold zero-based grid indexes. tNum collects non-text columns that are
                ' not Decimal, and dNum collects Decimal columns; both are later right-aligned,
                ' and dNum columns also get the Comma style.
                Dim tNum As New ArrayList
                Dim dNum As New ArrayList
                Dim col As Integer
                Dim coltp As Type
                Try
                    For col = 0 To DataGridView1.Columns.Count - 1
                        coltp = DataGridView1.Columns(col).ValueType
                        ' Classification uses ValueType.Name only. String and Char columns keep
                        ' the sheet's left alignment, Decimal goes to dNum, and any other type,
                        ' such as Int32 or DateTime, goes to tNum. A column whose ValueType is
                        ' Nothing makes coltp.Name throw, and the Catch ends the loop there. Later
                        ' columns then stay unclassified, while those already added are kept.
                        If coltp.Name = "String" Or coltp.Name = "Char" Then
                            Continue For
                        ElseIf coltp.Name = "Decimal" Then
                            dNum.Add(DataGridView1.Columns(col).Index)
                        Else : tNum.Add(DataGridView1.Columns(col).Index)
                        End If
                    Next
                Catch ex As Exception

                End Try

                ' xlSheet holds the active sheet only for the paste. The formatting after
                ' releaseObject1 fetches ActiveSheet again instead of reusing this reference.
                Dim xlSheet As Object = Globals.ThisAddIn.Application.ActiveSheet
                Dim misValue As Object = System.Reflection.Missing.Value
                With xlSheet
                    Dim copiedrangeTemp = .Range("A1", misValue)
                    copiedrangeTemp.EntireRow.Font.Bold = True
                    ' Copying without header text keeps the clipboard block to data rows only,
                    ' because row 1 already holds the headers written above.
                    DataGridView1.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                    DataGridView1.SelectAll()
                    ' SelectAll followed by GetClipboardContent yields the grid's cells as
                    ' tab-separated Unicode text, and it leaves every cell of the grid selected on
                    ' screen. If the grid has no cells to select, GetClipboardContent returns
                    ' Nothing and GetData throws. The Catch then skips the rest of this block and
                    ' the sheet keeps only its headers.
                    Dim test As String = TryCast(DataGridView1.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                    ' The text goes onto the system clipboard because the sheet's Paste takes its
                    ' data from there; this replaces whatever the user had copied.
                    Clipboard.SetText(test, TextDataFormat.UnicodeText)
                    ' The target starts at A2, below the headers. It ends at the letter
                    ' ConvertToLetter returns for the column count, on row RowCount + 1. In VB the
                    ' addition binds tighter than &, so with 10 rows the end row is 11, not "101".
                    .Range("A2:" & ConvertToLetter(DataGridView1.ColumnCount) & DataGridView1.RowCount + 1, misValue).Select()

                    ' Paste places the clipboard text at the selected range, and Excel splits it
                    ' into cells at the tabs and line breaks.
                    .Paste()
                    ' Clearing right after the paste empties the clipboard for the user as well.
                    Clipboard.Clear()
                End With
                ' After this call the block works only through
                ' Globals.ThisAddIn.Application.ActiveSheet.
                releaseObject1(xlSheet)

                'sets tab color and columns autofit
                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33

                ' Widths are fitted once here to the pasted data and again at the end, after the
                ' header row is bolded and centred.
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit

                ' Every used cell is first set to top and left alignment. The numeric loops below
                ' then override the horizontal alignment for their columns, because the later
                ' setting wins.
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = XlHAlign.xlHAlignLeft
                ' Column A is set left explicitly, but if the first grid column is numeric the
                ' loops below still right-align it.
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = XlHAlign.xlHAlignLeft

                Try
                    ' Each column is reached by selecting it and then formatting Selection, so the
                    ' active window must show this sheet. Grid index 2 in tNum becomes Excel
                    ' column 3. Selecting cells(1, 1) afterwards leaves the cursor at the top-left
                    ' cell.
                    For i As Integer = 0 To tNum.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(tNum(i) + 1).select
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
                Catch ex As Exception
                End Try
                Try
                    ' Decimal columns get the same right alignment plus Excel's built-in Comma
                    ' style, which shows thousands separators. A failure here only stops the
                    ' remaining Decimal columns, and the block goes on to freeze panes.
                    For i As Integer = 0 To dNum.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(dNum(i) + 1).select
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
                Catch ex As Exception

                End Try

                'freeze panes under header
                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                ' Selecting row 2 before setting FreezePanes freezes everything above it, so the
                ' header row stays visible while scrolling. This acts on ActiveWindow, so the new
                ' sheet must still be the one displayed.
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True

                ' Set Cell Formats for Heading Row
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
                ' The header row is centred and bolded after the data alignment, so these settings
                ' override the top/left alignment given earlier to the whole used range.
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = XlHAlign.xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                ' This last autofit sizes columns with the bold header text taken into account.
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit

            Catch ex As Exception
            End Try

            Dim sheet2 As Object
            ' The second tab's sheet is also inserted right after the AVSheet sheet, so it ends up
            ' before the first tab's sheet in the workbook.
            sheet2 = objExcel.ActiveWorkbook.Worksheets.Add(After:=objWorkBook.Sheets(GlobalVariable1.AVSheet))
            Dim sheetName2 As String
            sheetName2 = Nothing
            ' TabPages(1), the second tab, supplies the caption for the "Temp_" name, which again
            ' passes through ListOfSheetNames before use.
            sheetName2 = "Temp_" & TabControl1.TabPages(1).Text

            Try
                sheetName2 = ListOfSheetNames(sheetName2)
                Globals.ThisAddIn.Application.ActiveSheet.Name = sheetName2
                temp_sheetnames.Add(sheetName2)
            Catch
            End Try

            Try
                Dim iCol As Integer
                ' Headers again come from the columns of Ds.Tables(0), while the data pasted below
                ' comes from DataGridView2.
                For iCol = 0 To Ds.Tables(0).Columns.Count - 1

                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, iCol + 1) = Ds.Tables(0).Columns(iCol).ToString
                Next

                Dim tNum As New ArrayList
                Dim dNum As New ArrayList
                Dim col As Integer
                Dim coltp As Type
                Try
                    ' DataGridView2's columns are classified by ValueType name the same way, into
                    ' fresh tNum and dNum lists local to this block.
                    For col = 0 To DataGridView2.Columns.Count - 1
                        coltp = DataGridView2.Columns(col).ValueType
                        If coltp.Name = "String" Or coltp.Name = "Char" Then
                            Continue For
                        ElseIf coltp.Name = "Decimal" Then
                            dNum.Add(DataGridView2.Columns(col).Index)
                        Else : tNum.Add(DataGridView2.Columns(col).Index)
                        End If
                    Next
                Catch ex As Exception

                End Try

                Dim xlSheet As Object = Globals.ThisAddIn.Application.ActiveSheet
                Dim misValue As Object = System.Reflection.Missing.Value
                With xlSheet
                    Dim copiedrangeTemp = .Range("A1", misValue)
                    copiedrangeTemp.EntireRow.Font.Bold = True


                    DataGridView2.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                    DataGridView2.SelectAll()
                    Dim test As String = TryCast(DataGridView2.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                    Clipboard.SetText(test, TextDataFormat.UnicodeText)
                    ' The range arithmetic uses DataGridView2's counts; with 5 rows the paste ends
                    ' on row 6.
                    .Range("A2:" & ConvertToLetter(DataGridView2.ColumnCount) & DataGridView2.RowCount + 1, misValue).Select()
                    .Paste()
                    Clipboard.Clear()
                End With
                ' From here the formatting matches the first block and again depends on the new
                ' sheet being the active one.
                releaseObject1(xlSheet)

                'sets tab color and columns autofit
                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33

                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit

                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = XlHAlign.xlHAlignLeft

                Try
                    For i As Integer = 0 To tNum.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(tNum(i) + 1).select
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
                Catch ex As Exception
                End Try
                Try
                    For i As Integer = 0 To dNum.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(dNum(i) + 1).select
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                        ' Decimal columns of the second grid get right alignment and the Comma
                        ' style, addressed as index + 1.
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
                Catch ex As Exception

                End Try

                'freeze panes under header
                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                ' Freezing under the header here acts on the window showing the second tab's
                ' sheet.
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True

                ' Set Cell Formats for Heading Row
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = XlHAlign.xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
            Catch ex As Exception

            End Try

            Dim sheet3 As Object
            ' The third tab's sheet is added at the same position after AVSheet and becomes the
            ' active sheet.
            sheet3 = objExcel.ActiveWorkbook.Worksheets.Add(After:=objWorkBook.Sheets(GlobalVariable1.AVSheet))
            Dim sheetName3 As String
            sheetName3 = Nothing
            ' TabPages(2) is read outside the inner Try blocks. If the control has fewer than
            ' three tabs, the outer Catch ends the export with the sheet already added.
            sheetName3 = "Temp_" & TabControl1.TabPages(2).Text


            Try
                sheetName3 = ListOfSheetNames(sheetName3)
                Globals.ThisAddIn.Application.ActiveSheet.Name = sheetName3
                temp_sheetnames.Add(sheetName3)
            Catch
            End Try

            Try
                Dim iCol As Integer
                For iCol = 0 To Ds.Tables(0).Columns.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, iCol + 1) = Ds.Tables(0).Columns(iCol).ToString
                Next

                Dim tNum As New ArrayList
                Dim dNum As New ArrayList
                Dim col As Integer
                Dim coltp As Type
                Try
                    ' DataGridView3's columns are split into Decimal and other non-text lists for
                    ' this sheet only.
                    For col = 0 To DataGridView3.Columns.Count - 1
                        coltp = DataGridView3.Columns(col).ValueType
                        If coltp.Name = "String" Or coltp.Name = "Char" Then
                            Continue For
                        ElseIf coltp.Name = "Decimal" Then
                            dNum.Add(DataGridView3.Columns(col).Index)
                        Else : tNum.Add(DataGridView3.Columns(col).Index)
                        End If
                    Next
                Catch ex As Exception

                End Try

                Dim xlSheet As Object = Globals.ThisAddIn.Application.ActiveSheet
                Dim misValue As Object = System.Reflection.Missing.Value
                With xlSheet
                    Dim copiedrangeTemp = .Range("A1", misValue)
                    copiedrangeTemp.EntireRow.Font.Bold = True


                    DataGridView3.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                    DataGridView3.SelectAll()
                    Dim test As String = TryCast(DataGridView3.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                    Clipboard.SetText(test, TextDataFormat.UnicodeText)
                    ' The end row is DataGridView3.RowCount + 1 because row 1 holds the headers.
                    .Range("A2:" & ConvertToLetter(DataGridView3.ColumnCount) & DataGridView3.RowCount + 1, misValue).Select()
                    .Paste()
                    Clipboard.Clear()

                End With
                releaseObject1(xlSheet)
                'sets tab color and columns autofit
                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33

                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit

                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = XlHAlign.xlHAlignLeft

                Try
                    For i As Integer = 0 To tNum.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(tNum(i) + 1).select
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
                Catch ex As Exception
                End Try
                Try
                    For i As Integer = 0 To dNum.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(dNum(i) + 1).select
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                        ' The Comma style and right alignment apply only to DataGridView3's
                        ' Decimal columns.
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
                Catch ex As Exception

                End Try
                'freeze panes under header
                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True

                ' Set Cell Formats for Heading Row
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = XlHAlign.xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
            Catch ex As Exception

            End Try

            Dim sheet4 As Object
            ' The fourth tab's sheet goes next to AVSheet like the others and becomes active.
            sheet4 = objExcel.ActiveWorkbook.Worksheets.Add(After:=objWorkBook.Sheets(GlobalVariable1.AVSheet))
            Dim sheetName4 As String
            sheetName4 = Nothing
            ' TabPages(3), the fourth tab, supplies this sheet's requested name.
            sheetName4 = "Temp_" & TabControl1.TabPages(3).Text

            Try
                sheetName4 = ListOfSheetNames(sheetName4)
                Globals.ThisAddIn.Application.ActiveSheet.Name = sheetName4
                temp_sheetnames.Add(sheetName4)
            Catch
            End Try

            Try
                Dim iCol As Integer
                For iCol = 0 To Ds.Tables(0).Columns.Count - 1

                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, iCol + 1) = Ds.Tables(0).Columns(iCol).ToString
                Next

                Dim tNum As New ArrayList
                Dim dNum As New ArrayList
                Dim col As Integer
                Dim coltp As Type
                Try
                    ' DataGridView4's columns are classified into this block's own tNum and dNum.
                    For col = 0 To DataGridView4.Columns.Count - 1
                        coltp = DataGridView4.Columns(col).ValueType
                        If coltp.Name = "String" Or coltp.Name = "Char" Then
                            Continue For
                        ElseIf coltp.Name = "Decimal" Then
                            dNum.Add(DataGridView4.Columns(col).Index)
                        Else : tNum.Add(DataGridView4.Columns(col).Index)
                        End If
                    Next
                Catch ex As Exception

                End Try

                Dim xlSheet As Object = Globals.ThisAddIn.Application.ActiveSheet
                Dim misValue As Object = System.Reflection.Missing.Value
                With xlSheet
                    Dim copiedrangeTemp = .Range("A1", misValue)
                    copiedrangeTemp.EntireRow.Font.Bold = True


                    DataGridView4.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                    DataGridView4.SelectAll()
                    Dim test As String = TryCast(DataGridView4.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                    Clipboard.SetText(test, TextDataFormat.UnicodeText)
                    ' DataGridView4's cells are pasted from A2 onward, and the clipboard is
                    ' cleared again just after.
                    .Range("A2:" & ConvertToLetter(DataGridView4.ColumnCount) & DataGridView4.RowCount + 1, misValue).Select()
                    .Paste()
                    Clipboard.Clear()

                End With
                releaseObject1(xlSheet)
                'sets tab color and columns autofit
                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33

                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit

                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = XlHAlign.xlHAlignLeft

                Try
                    For i As Integer = 0 To tNum.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(tNum(i) + 1).select
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
                Catch ex As Exception
                End Try
                Try
                    For i As Integer = 0 To dNum.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(dNum(i) + 1).select
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                        ' This formats DataGridView4's Decimal columns, using the zero-based index
                        ' + 1 as the Excel column.
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
                Catch ex As Exception

                End Try
                'freeze panes under header
                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True

                ' Set Cell Formats for Heading Row
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = XlHAlign.xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
            Catch ex As Exception

            End Try

            Dim sheet5 As Object
            ' The fifth tab's sheet is inserted after AVSheet and made active before naming.
            sheet5 = objExcel.ActiveWorkbook.Worksheets.Add(After:=objWorkBook.Sheets(GlobalVariable1.AVSheet))
            Dim sheetName5 As String
            sheetName5 = Nothing
            ' TabPages(4), the fifth tab, supplies the caption.
            sheetName5 = "Temp_" & TabControl1.TabPages(4).Text

            Try
                sheetName5 = ListOfSheetNames(sheetName5)
                Globals.ThisAddIn.Application.ActiveSheet.Name = sheetName5
                temp_sheetnames.Add(sheetName5)
            Catch
            End Try

            Try
                Dim iCol As Integer
                For iCol = 0 To Ds.Tables(0).Columns.Count - 1

                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, iCol + 1) = Ds.Tables(0).Columns(iCol).ToString
                Next

                Dim tNum As New ArrayList
                Dim dNum As New ArrayList
                Dim col As Integer
                Dim coltp As Type
                Try
                    ' DataGridView5's columns are classified for this sheet's alignment and Comma
                    ' formatting.
                    For col = 0 To DataGridView5.Columns.Count - 1
                        coltp = DataGridView5.Columns(col).ValueType
                        If coltp.Name = "String" Or coltp.Name = "Char" Then
                            Continue For
                        ElseIf coltp.Name = "Decimal" Then
                            dNum.Add(DataGridView5.Columns(col).Index)
                        Else : tNum.Add(DataGridView5.Columns(col).Index)
                        End If
                    Next
                Catch ex As Exception

                End Try

                Dim xlSheet As Object = Globals.ThisAddIn.Application.ActiveSheet
                Dim misValue As Object = System.Reflection.Missing.Value
                With xlSheet
                    Dim copiedrangeTemp = .Range("A1", misValue)
                    copiedrangeTemp.EntireRow.Font.Bold = True


                    DataGridView5.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                    DataGridView5.SelectAll()
                    Dim test As String = TryCast(DataGridView5.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                    Clipboard.SetText(test, TextDataFormat.UnicodeText)
                    ' The paste range covers DataGridView5's columns and rows 2 to RowCount + 1.
                    .Range("A2:" & ConvertToLetter(DataGridView5.ColumnCount) & DataGridView5.RowCount + 1, misValue).Select()
                    .Paste()
                    Clipboard.Clear()

                End With
                releaseObject1(xlSheet)
                'sets tab color and columns autofit
                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33

                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit

                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = XlHAlign.xlHAlignLeft


                Try
                    For i As Integer = 0 To tNum.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(tNum(i) + 1).select
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
                Catch ex As Exception
                End Try
                Try
                    For i As Integer = 0 To dNum.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(dNum(i) + 1).select
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                        ' This formats DataGridView5's Decimal columns.
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
                Catch ex As Exception

                End Try

                'freeze panes under header
                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True

                ' Set Cell Formats for Heading Row
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = XlHAlign.xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
            Catch ex As Exception

            End Try

            Dim sheet6 As Object
            ' The sixth and last sheet is inserted directly after AVSheet, so it ends up first
            ' among the exported sheets.
            sheet6 = objExcel.ActiveWorkbook.Worksheets.Add(After:=objWorkBook.Sheets(GlobalVariable1.AVSheet))
            Dim sheetName6 As String
            sheetName6 = Nothing
            ' TabPages(5) requires the tab control to have at least six pages.
            sheetName6 = "Temp_" & TabControl1.TabPages(5).Text


            Try
                sheetName6 = ListOfSheetNames(sheetName6)
                Globals.ThisAddIn.Application.ActiveSheet.Name = sheetName6
                temp_sheetnames.Add(sheetName6)
            Catch
            End Try

            Try
                Dim iCol As Integer
                For iCol = 0 To Ds.Tables(0).Columns.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, iCol + 1) = Ds.Tables(0).Columns(iCol).ToString
                Next

                Dim tNum As New ArrayList
                Dim dNum As New ArrayList
                Dim col As Integer
                Dim coltp As Type
                Try
                    ' DataGridView6's columns are classified the same way, by ValueType name.
                    For col = 0 To DataGridView6.Columns.Count - 1
                        coltp = DataGridView6.Columns(col).ValueType
                        If coltp.Name = "String" Or coltp.Name = "Char" Then
                            Continue For
                        ElseIf coltp.Name = "Decimal" Then
                            dNum.Add(DataGridView6.Columns(col).Index)
                        Else : tNum.Add(DataGridView6.Columns(col).Index)
                        End If
                    Next
                Catch ex As Exception

                End Try
                Dim xlSheet As Object = Globals.ThisAddIn.Application.ActiveSheet
                Dim misValue As Object = System.Reflection.Missing.Value
                With xlSheet
                    Dim copiedrangeTemp = .Range("A1", misValue)
                    copiedrangeTemp.EntireRow.Font.Bold = True

                    DataGridView6.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                    DataGridView6.SelectAll()
                    Dim test As String = TryCast(DataGridView6.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                    Clipboard.SetText(test, TextDataFormat.UnicodeText)
                    ' DataGridView6's data is pasted starting below the header row.
                    .Range("A2:" & ConvertToLetter(DataGridView6.ColumnCount) & DataGridView6.RowCount + 1, misValue).Select()
                    .Paste()
                    Clipboard.Clear()
                End With
                releaseObject1(xlSheet)

                'sets tab color and columns autofit
                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33

                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = XlHAlign.xlHAlignLeft

                Try
                    For i As Integer = 0 To tNum.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(tNum(i) + 1).select
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
                Catch ex As Exception
                End Try
                Try
                    For i As Integer = 0 To dNum.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(dNum(i) + 1).select
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                        ' The Comma style and right alignment apply to DataGridView6's Decimal
                        ' columns.
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
                Catch ex As Exception

                End Try

                'freeze panes under header
                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True

                ' Set Cell Formats for Heading Row
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = XlHAlign.xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                ' This final autofit ends the last tab's formatting.
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
            Catch ex As Exception

            End Try


            ' The form closes only when control reaches this line. An exception that escapes the
            ' tab blocks jumps to the outer Catch and leaves the form open.
            Me.Close()

        Catch ex As Exception

        End Try
    End Sub

#End Region

End Class

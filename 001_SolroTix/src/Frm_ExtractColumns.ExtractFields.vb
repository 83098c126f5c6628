' Query results are pulled from a Jet database into an Excel worksheet through the add-in, and the
' sheet is then trimmed, formatted and saved. ExtractFields gets the recordset, adds a sheet or
' creates a workbook, names the new sheet, and hands the recordset to AddToNewSheet to write
' headers and rows. It can then cut the rows to a user range, and it calls
' GetNumberFormatofAllColumns to format columns by header name. Every step acts on whatever sheet
' is active, so the order of add, rename and write must be kept. Option Compare Text makes string
' comparisons in this file case-insensitive.
Option Compare Text

Imports TaskScheduler
Imports SolroTix.Business
Imports Wincer_HtmlTextEditor
Imports iTextSharp.text.pdf
Imports iTextSharp.text
Imports System.IO
Partial Public Class Frm_ExtractColumns
   Inherits System.Windows.Forms.Form

   ''' <summary>
   ''' Returns res unchanged on every path. Errors reaching the outer Catch are shown to the user,
   ''' and the rest of the steps are skipped.
   ''' </summary>
   Protected Function ExtractFields(res As String) As String
      Try
         Dim reinsert_sqlRecordSet As ADODB.Recordset
         reinsert_sqlRecordSet = GetContentFromDB123Jet(pathname, res)
         ' BOF and EOF both true means the query returned no rows.
         If reinsert_sqlRecordSet.BOF = True And reinsert_sqlRecordSet.EOF = True Then
            MessageBox.Show("No Records met the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Try
         Else

            ' Screen redraw and alerts are switched off so the sheet changes run without flicker
            ' or confirmation prompts.
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.DisplayAlerts = False
            If (rb_ActiveWorkbook.Checked = True) Then

               ' Worksheets.Add takes After as its second argument. The new sheet is placed after
               ' the last sheet or after the chosen sheet, and it becomes the active sheet that is
               ' filled below.
               If rb_SelectWorkbook.Checked = True Then
                  Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(System.Reflection.Missing.Value, Globals.ThisAddIn.Application.Worksheets(Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Count), System.Reflection.Missing.Value, System.Reflection.Missing.Value)
               Else
                  Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(System.Reflection.Missing.Value, Globals.ThisAddIn.Application.Worksheets(cb_SelectWorksheet.SelectedItem.ToString), System.Reflection.Missing.Value, System.Reflection.Missing.Value)
               End If
            ElseIf (rb_Newworkbook.Checked = True) Then
               ' The new workbook becomes active, and its first sheet is the one that receives the
               ' data.
               Globals.ThisAddIn.Application.Workbooks.Add()
               Try
                  If File.Exists(txt_BrowseFolderPath.Text & "\" & Txt_WorkBookname.Text & ".xlsx") Then
                     ' An existing file is not overwritten. The current second (0–59) is added to
                     ' the name, so "Audit" saved at 42 seconds becomes "Audit42.xlsx". Any SaveAs
                     ' failure is reported to the user and the extraction stops.
                     Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(txt_BrowseFolderPath.Text & "\" & Txt_WorkBookname.Text & Second(Now()) & ".xlsx")
                  Else
                     Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(txt_BrowseFolderPath.Text & "\" & Txt_WorkBookname.Text & ".xlsx")
                  End If

               Catch ex As Exception
                  MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
                  ' A failed save ends the run before any data is written.
                  Return res
               End Try
            End If
            ' This runs for both workbook choices. If no sheet is selected, ToString fails on
            ' Nothing and the outer Catch reports it.
            GFName = Trim(cb_SelectWorksheet.SelectedItem.ToString)
            Dim SheetToLoad As String = ListOfSheetNames("ExtFlds_" & GFName)
            Dim SheetToWrite As String = Nothing
            Try
               Try
                  ' Excel refuses a sheet name that is invalid or already used. The fallback then
                  ' renames the sheet using ListOfSheetNames("ExtFlds") instead.
                  Globals.ThisAddIn.Application.ActiveSheet.Name = SheetToLoad
                  SheetToWrite = SheetToLoad
               Catch ex As Exception

                  Globals.ThisAddIn.Application.ActiveSheet.Name = ListOfSheetNames("ExtFlds")
                  SheetToWrite = Globals.ThisAddIn.Application.ActiveSheet.Name
               End Try
               ' Errors from naming or writing are swallowed here, so formatting still runs even
               ' if the data was not written.
               AddToNewSheet(reinsert_sqlRecordSet)

            Catch ex As Exception

            End Try
            Dim Columname As String = ""
            Try
               Columname = cb_SelectCriteriaField.SelectedItem.ToString()
            Catch ex As Exception

            End Try

            ' The range is applied only when Rb_Range is on. Non-numeric range text makes CInt
            ' throw, and the outer Catch then skips all the formatting and the save.
            If Rb_Range.Checked = True Then

               Dim RangeFrom As Integer = 0
               Dim RangeTo As Integer = 0
               RangeFrom = CInt(Txt_RangeFrom.Text)
               RangeTo = CInt(Txt_RangeTo.Text)
               Dim Rwe As Integer = 0
               ' Rwe is the number of data rows above RangeFrom, and -1 means RangeFrom is 1. With
               ' RangeFrom 5, rows 4, 3 and 2 are deleted, which is Rwe = 3.
               Rwe = (RangeFrom - 2)
               If Rwe = -1 Then

               Else
                  ' Deleting from the bottom up keeps the row numbers still to be deleted from
                  ' shifting. Header row 1 is never touched.
                  For i As Integer = RangeFrom - 1 To 2 Step -1
                     Globals.ThisAddIn.Application.ActiveSheet.Rows(i).EntireRow.Delete()
                  Next
               End If
               Dim EndTotalRowCount As Integer = 0
               ' This adds one to the used-range row count, which assumes the used range starts at
               ' row 1.
               EndTotalRowCount = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count + 1
               Dim NextnewRow As Integer = 0
               ' Rows are counted after the top trim. With RangeFrom 5 and RangeTo 10, rows 2 to
               ' 7 stay and every row from 8 to the end of the used range goes.
               NextnewRow = RangeTo + 1 - Math.Max(Rwe, 0)
               'Delete New Range
               Globals.ThisAddIn.Application.ActiveSheet.Rows((NextnewRow) & ":" & EndTotalRowCount).EntireRow.Delete()
            End If

            Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit

            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignTop
            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
            Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
            GetNumberFormatofAllColumns()
            ' With row 2 selected, FreezePanes locks everything above it, so the header row stays
            ' visible while scrolling.
            Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
            Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True

            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
            ' Saves the active workbook, which for a new workbook is the file named above. The
            ' autofit after it runs once the number formats have changed column widths.
            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
         End If
      Catch ex As Exception
         MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
      End Try
      Return res
   End Function
   ''' <summary>
   ''' Formats each used column by looking up its row-1 header in the four field lists. Any error
   ''' stops the loop silently.
   ''' </summary>
   Protected Sub GetNumberFormatofAllColumns()
      Try
         Dim CellValue As String = ""
         Dim ColLetter As String = ""
         For i = 1 To Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
            ' Address(True, False) gives a relative column and an absolute row, such as "C$1".
            ' Splitting on "$" leaves the column letter "C".
            ColLetter = Split(Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).Address(True, False), "$")(0)
            CellValue = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).Value
            ' The checks are independent, so a header found in several lists gets each format in
            ' turn. The last match wins, so a name in both NumField and AccField ends with the
            ' accounting format.
            If NumField.Contains(CellValue) Then
               Globals.ThisAddIn.Application.ActiveSheet.Columns(ColLetter & ":" & ColLetter).Select()
               Globals.ThisAddIn.Application.Selection.NumberFormat = "0"
               Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
            End If

            If charFields.Contains(CellValue) Then
               Globals.ThisAddIn.Application.ActiveSheet.Columns(ColLetter & ":" & ColLetter).Select()
               Globals.ThisAddIn.Application.Selection.NumberFormat = "General"
               Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
            End If

            If DateField.Contains(CellValue) Then
               Globals.ThisAddIn.Application.ActiveSheet.Columns(ColLetter & ":" & ColLetter).Select()
               Globals.ThisAddIn.Application.Selection.NumberFormat = "m/d/yyyy"
            End If

            If AccField.Contains(CellValue) Then
               Globals.ThisAddIn.Application.ActiveSheet.Columns(ColLetter & ":" & ColLetter).Select()
               ' This accounting format shows thousands separators and two decimals, puts
               ' negatives in parentheses and shows zero as a dash.
               Globals.ThisAddIn.Application.Selection.NumberFormat = "_(* #,##0.00_);_(* (#,##0.00);_(* ""-""??_);_(@_)"
               Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
            End If
         Next
      Catch ex As Exception

      End Try
   End Sub
   ''' <summary>
   ''' Writes into the active sheet and always returns 0. The recordset is late-bound, and errors
   ''' are swallowed.
   ''' </summary>
   Public Shared Function AddToNewSheet(ByVal recordset) As Object
      Try
         Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
         Dim RsFiedCount As Integer = recordset.Fields.Count
         For i As Integer = 1 To RsFiedCount Step 1
            ' Recordset fields are numbered from zero and worksheet cells from one, so column i
            ' gets field i-1.
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).Value = recordset.Fields((i - 1)).Name
         Next i
         ' Takes the text before the first dot of the Excel version as a number. For example,
         ' "16.0" gives 16, so rows are copied. At 8 or below, only the headers are written.
         If Val(Mid(Globals.ThisAddIn.Application.Version, 1, InStr(1, Globals.ThisAddIn.Application.Version, ".", CompareMethod.Text) - 1)) > 8 Then
            ' CopyFromRecordset starts at A2 and writes from the recordset's current position,
            ' leaving row 1 for the headers.
            Globals.ThisAddIn.Application.ActiveSheet.Cells(2, 1).CopyFromRecordset(recordset)
         End If
         Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
      Catch ex As Exception

      End Try
      Return 0
   End Function

End Class

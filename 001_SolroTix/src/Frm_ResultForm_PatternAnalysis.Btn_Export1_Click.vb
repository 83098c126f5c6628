' Exports the five result grids of the form to new worksheets in the Excel workbook held in
' GlobalVariable1, one worksheet per tab page of TabControl1, then closes the form. Each export
' section runs the same steps. It adds a sheet and names it through ListOfSheetNames, writes
' header text from Ds.Tables(0) into row 1, and sorts the grid's columns by value type. It then
' copies the grid through the Windows clipboard into A2 and formats the sheet. Every step after
' Worksheets.Add works on Excel's ActiveSheet, so it relies on the newly added sheet being the
' active one. Option Compare Text makes the Select Case matches on type names case-insensitive.
Option Compare Text

Imports System.Data
Imports System.Data.SqlClient
Imports System.Reflection
Imports WINCER_GRD.GridView
Imports System.Convert
Imports System.Math

Partial Public Class Frm_ResultForm_PatternAnalysis
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the five export sections in a fixed order: DataGridView1 through DataGridView5 paired
    ''' with TabPages(0) through TabPages(4). Each section's formatting sits in its own Try, so a
    ''' failure there leaves that sheet partly formatted and moves on to the next tab. Closing the
    ''' form is the last step.
    ''' </summary>
    Sub Btn_Export1_Click()

        ' Errors outside the inner Try blocks land in this Catch and are shown to the user. That includes a
        ' failing Worksheets.Add. The remaining tabs are skipped and Me.Close is never reached.
        Try
            ' Only the first grid is checked for rows. The sheets for DataGridView2 to
            ' DataGridView5 are still created when those grids are empty, as long as DataGridView1
            ' has at least one row.
            If DataGridView1.RowCount = 0 Then
                MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            Dim My_sheet As Object

            Dim TempstName1 As String
            Dim ExcelSheetName1 As String
            ExcelSheetName1 = Nothing


            'BWX and FDB
            My_sheet = GlobalVariable1.objExcel.ActiveWorkbook.Worksheets.Add(after:=GlobalVariable1.objWorkBook.Sheets(GlobalVariable1.AVSheet))

            ' The candidate sheet name is "Temp_" plus the tab caption; a tab captioned "Summary"
            ' gives "Temp_Summary". ListOfSheetNames turns that candidate into the name actually
            ' used. TabPages(0) to TabPages(4) are indexed directly, so a form with fewer than
            ' five tab pages throws here and ends the export in the outer Catch.
            TempstName1 = "Temp_" & TabControl1.TabPages(0).Text
            Try
                ' If ListOfSheetNames or the rename throws, the empty Catch hides it. The sheet
                ' then keeps the name Excel gave it and is not added to
                ' GlobalVariable1.temp_sheetnames, so whatever reads that list will not see this
                ' sheet.
                ExcelSheetName1 = ListOfSheetNames(TempstName1)
                Globals.ThisAddIn.Application.ActiveSheet.Name = ExcelSheetName1
                GlobalVariable1.temp_sheetnames.Add(ExcelSheetName1)
            Catch

            End Try

            Try

                Dim colindex1 As Integer


                ' Header text comes from the column names of Ds.Tables(0), not from the grid's own
                ' column headers. Cell indexes are 1-based in Excel, so data column 0 lands in
                ' cells(1, 1), which is A1.
                For colindex1 = 0 To Ds.Tables(0).Columns.Count - 1

                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, colindex1 + 1) = Ds.Tables(0).Columns(colindex1).ToString
                Next
                Dim Nar_Array_BWX As New ArrayList
                Dim Nar_Array_number_BWX As New ArrayList
                Dim col_dt_bwx As Type
                Try
                    ' Sorts the grid's columns into two lists of zero-based indexes. String and
                    ' Char columns go in neither list and keep the left alignment applied to the
                    ' whole sheet below. Decimal columns go to the number list, and every other
                    ' type goes to the other list.
                    For c As Integer = 0 To DataGridView1.Columns.Count - 1
                        col_dt_bwx = DataGridView1.Columns(c).ValueType
                        ' If a column's ValueType is Nothing, reading .Name throws. The empty
                        ' Catch then ends the loop at that column, so it and every column after it
                        ' are left out of both lists.
                        Select Case col_dt_bwx.Name
                            Case "String", "Char"
                                Continue For
                            Case "Decimal"
                                Nar_Array_number_BWX.Add(DataGridView1.Columns(c).Index)
                            Case Else
                                Nar_Array_BWX.Add(DataGridView1.Columns(c).Index)
                        End Select
                    Next

                Catch ex As Exception

                End Try

                '----set the heading row to be be bolded
                Dim objRange1 = Globals.ThisAddIn.Application.ActiveSheet
                ' Missing.Value stands for the omitted second argument of Range, so Range("A1",
                ' Missing1) is the single cell A1.
                Dim Missing1 As Object = System.Reflection.Missing.Value
                With objRange1
                    .Range("A1", Missing1).EntireRow.Font.Bold = True
                    '-----copy|paste whole DGV to Excel
                    DataGridView1.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                    ' Because the copy mode leaves out header text, the copied block holds data
                    ' rows only, which matches pasting at A2 under the headers already written
                    ' from Ds.Tables(0). SelectAll is needed because GetClipboardContent copies
                    ' only the selected cells.
                    DataGridView1.SelectAll()
                    ' The copied content is read back as Unicode text: tab-separated columns and
                    ' line-separated rows, which Excel splits into cells on paste. TryCast yields
                    ' Nothing rather than throwing if that format is not a String.
                    Dim ioclip1 As String = TryCast(DataGridView1.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                    ' This replaces whatever the user had on the Windows clipboard; it must come
                    ' before the Paste below, which reads from the clipboard.
                    Clipboard.SetText(ioclip1, TextDataFormat.UnicodeText)
                    ' The target range starts at A2 and ends at the letter ConvertToLetter returns
                    ' for the column count, on row RowCount + 1. The +1 accounts for the header
                    ' row; with 10 grid rows, the last pasted row is 11.
                    .Range("A2:" & ConvertToLetter(DataGridView1.ColumnCount) & DataGridView1.RowCount + 1, Missing1).Select()
                    ' Paste writes into the range selected on the line above, so that Select must
                    ' stay directly before it.
                    .Paste()
                    ' Clears the clipboard once the paste is done, so the grid text does not stay
                    ' on it after the export.
                    Clipboard.Clear()
                End With
                ' Hands the ActiveSheet reference used in the With block to releaseObject1. Later
                ' steps reach the sheet again through Globals.ThisAddIn.Application.ActiveSheet
                ' rather than this variable.
                releaseObject1(objRange1)

                ' Every exported sheet gets the same tab color index, which marks the five sheets
                ' as one group in the workbook.
                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                '--- make the column widths automatic
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

                'left align the work sheet
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignTop
                ' Left alignment is applied to the whole used range first. The typed-column loops
                ' below then override it with right alignment, and the header row is centered
                ' last. Reordering these steps changes which alignment wins.
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft


                'align the date column to the right 
                Try
                    Dim Date_counter As Integer
                    ' Grid indexes are zero-based and Excel column numbers are one-based, hence
                    ' the +1: grid column 3 becomes Excel column 4 (D). Each column is selected
                    ' and then formatted through Application.Selection, so these steps need the
                    ' sheet to be the active one.
                    For Date_counter = 0 To Nar_Array_BWX.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(Nar_Array_BWX(Date_counter) + 1).select
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
                    Next
                    ' Moves the selection back to A1 after the loop has left the last formatted
                    ' column selected.
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
                Catch ex As Exception

                End Try


                'set the cell format to comma for values
                Try
                    Dim number_counter As Integer
                    ' Decimal columns are right-aligned like the other non-text columns and also
                    ' get Excel's built-in "Comma" cell style. A failure on one column ends this
                    ' loop but keeps the columns already styled.
                    For number_counter = 0 To Nar_Array_number_BWX.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(Nar_Array_number_BWX(number_counter) + 1).select
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
                Catch ex As Exception

                End Try


                ' Selecting row 2 before setting FreezePanes freezes everything above it, so the
                ' header row stays in view while scrolling. FreezePanes acts on the active window,
                ' which is why the sheet must still be active here.
                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

                'bold the first row
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter
                ' Centering the entire row 1 comes after the column loops, so header cells over
                ' right-aligned columns end up centered too.
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                ' Autofit runs again at the end because the Comma style and the bold header can
                ' widen the cell contents after the first autofit.
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            Catch ex As Exception
                ' Only this first section reports formatting errors to the user. The matching
                ' Catch blocks of the other four sections are empty, so their failures pass
                ' silently.
                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try


            'FLAGGED FOR ISSUES

            My_sheet = GlobalVariable1.objExcel.ActiveWorkbook.Worksheets.Add(after:=GlobalVariable1.objWorkBook.Sheets(GlobalVariable1.AVSheet))

            ' The second tab follows the same steps as the first, with DataGridView2 as the
            ' source. The new sheet is again added right after the AVSheet sheet, so each later
            ' sheet is placed before the ones added earlier. At the end, the order after AVSheet
            ' is tab 5, 4, 3, 2, 1.
            TempstName1 = "Temp_" & TabControl1.TabPages(1).Text
            Try
                ExcelSheetName1 = ListOfSheetNames(TempstName1)
                Globals.ThisAddIn.Application.ActiveSheet.Name = ExcelSheetName1
                ' As with the first tab, a failed rename leaves this sheet out of temp_sheetnames.
                GlobalVariable1.temp_sheetnames.Add(ExcelSheetName1)
            Catch

            End Try

            Try

                Dim colindex2 As Integer


                For colindex2 = 0 To Ds.Tables(0).Columns.Count - 1

                    ' The headers for this sheet are again the column names of Ds.Tables(0), while
                    ' the data below them comes from DataGridView2. The two line up only if both
                    ' have the same columns in the same order.
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, colindex2 + 1) = Ds.Tables(0).Columns(colindex2).ToString
                Next
                Dim Nar_Array_Flag As New ArrayList
                Dim Nar_Array_number_Flag As New ArrayList
                Dim col_dt_Flag As Type
                Try
                    ' The type lists are built from DataGridView2's own columns, so alignment and
                    ' the Comma style follow that grid's types, not those of Ds.Tables(0).
                    For c As Integer = 0 To DataGridView2.Columns.Count - 1
                        col_dt_Flag = DataGridView2.Columns(c).ValueType
                        Select Case col_dt_Flag.Name
                            Case "String", "Char"
                                Continue For
                            Case "Decimal"
                                Nar_Array_number_Flag.Add(DataGridView2.Columns(c).Index)
                            Case Else
                                Nar_Array_Flag.Add(DataGridView2.Columns(c).Index)
                        End Select
                    Next

                Catch ex As Exception

                End Try

                '----set the heading row to be be bolded
                Dim objRange1 = Globals.ThisAddIn.Application.ActiveSheet
                Dim Missing1 As Object = System.Reflection.Missing.Value
                With objRange1
                    .Range("A1", Missing1).EntireRow.Font.Bold = True
                    '-----copy|paste whole DGV to Excel
                    DataGridView2.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                    DataGridView2.SelectAll()
                    ' If DataGridView2 has no cells to copy, this step can fail. The empty Catch
                    ' of this section then hides the failure and leaves the sheet with headers
                    ' only.
                    Dim ioclip1 As String = TryCast(DataGridView2.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                    Clipboard.SetText(ioclip1, TextDataFormat.UnicodeText)

                    ' The row count here is DataGridView2's own, so this sheet's paste range can
                    ' differ in size from the first sheet's.
                    .Range("A2:" & ConvertToLetter(DataGridView2.ColumnCount) & DataGridView2.RowCount + 1, Missing1).Select()
                    .Paste()
                    Clipboard.Clear()
                End With
                releaseObject1(objRange1)

                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                '--- make the column widths automatic
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

                'left align the work sheet
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft


                'align the date column to the right 
                Try
                    Dim Date_counter As Integer
                    For Date_counter = 0 To Nar_Array_Flag.Count - 1
                        ' Same one-based shift as in the first section: a grid index of 0 formats
                        ' Excel column A.
                        Globals.ThisAddIn.Application.ActiveSheet.columns(Nar_Array_Flag(Date_counter) + 1).select
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
                Catch ex As Exception

                End Try


                'set the cell format to comma for values
                Try
                    Dim number_counter As Integer
                    For number_counter = 0 To Nar_Array_number_Flag.Count - 1
                        ' Decimal columns of DataGridView2 get right alignment plus the Comma
                        ' style, as in the first section.
                        Globals.ThisAddIn.Application.ActiveSheet.columns(Nar_Array_number_Flag(number_counter) + 1).select
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
                Catch ex As Exception

                End Try

                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                ' Freezing depends on this sheet still being active; this relies on nothing
                ' between Worksheets.Add and here having activated another sheet.
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

                'bold the first row
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()


            Catch ex As Exception

            End Try


            ' Third tab, taken from DataGridView3. Worksheets.Add sits outside this section's Try,
            ' so a failure to add the sheet skips this tab and the two after it and goes to the
            ' outer Catch.
            My_sheet = GlobalVariable1.objExcel.ActiveWorkbook.Worksheets.Add(after:=GlobalVariable1.objWorkBook.Sheets(GlobalVariable1.AVSheet))

            TempstName1 = "Temp_" & TabControl1.TabPages(2).Text
            Try
                ExcelSheetName1 = ListOfSheetNames(TempstName1)
                ' A rename failure is hidden here as well and keeps the name out of
                ' temp_sheetnames.
                Globals.ThisAddIn.Application.ActiveSheet.Name = ExcelSheetName1
                GlobalVariable1.temp_sheetnames.Add(ExcelSheetName1)
            Catch

            End Try

            Try

                Dim colindex3 As Integer


                For colindex3 = 0 To Ds.Tables(0).Columns.Count - 1

                    ' Header text again comes from Ds.Tables(0), even though the data pasted below
                    ' comes from DataGridView3.
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, colindex3 + 1) = Ds.Tables(0).Columns(colindex3).ToString
                Next
                Dim Nar_Array_Relevent_Docs As New ArrayList
                Dim Nar_Array_number_Relevent_Docs As New ArrayList
                Dim col_dt_Relevent_Docs As Type
                Try
                    ' A DataGridView3 column of an unlisted type, such as Date, Integer or
                    ' Boolean, goes to the right-aligned list; only Decimal columns also get the
                    ' Comma style.
                    For c As Integer = 0 To DataGridView3.Columns.Count - 1
                        col_dt_Relevent_Docs = DataGridView3.Columns(c).ValueType
                        Select Case col_dt_Relevent_Docs.Name
                            Case "String", "Char"
                                Continue For
                            Case "Decimal"
                                Nar_Array_number_Relevent_Docs.Add(DataGridView3.Columns(c).Index)
                            Case Else
                                Nar_Array_Relevent_Docs.Add(DataGridView3.Columns(c).Index)
                        End Select
                    Next

                Catch ex As Exception

                End Try

                '----set the heading row to be be bolded
                Dim objRange1 = Globals.ThisAddIn.Application.ActiveSheet
                Dim Missing1 As Object = System.Reflection.Missing.Value
                With objRange1
                    .Range("A1", Missing1).EntireRow.Font.Bold = True
                    '-----copy|paste whole DGV to Excel
                    DataGridView3.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                    DataGridView3.SelectAll()
                    ' The same clipboard round trip as above: the grid selection becomes Unicode
                    ' text, replaces the clipboard, is pasted at A2 and is then cleared.
                    Dim ioclip1 As String = TryCast(DataGridView3.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                    Clipboard.SetText(ioclip1, TextDataFormat.UnicodeText)

                    ' With DataGridView3 holding 25 rows, the range ends on row 26.
                    .Range("A2:" & ConvertToLetter(DataGridView3.ColumnCount) & DataGridView3.RowCount + 1, Missing1).Select()
                    .Paste()
                    Clipboard.Clear()
                End With
                releaseObject1(objRange1)

                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                '--- make the column widths automatic
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

                'left align the work sheet
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft


                'align the date column to the right 
                Try
                    Dim Date_counter As Integer
                    For Date_counter = 0 To Nar_Array_Relevent_Docs.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(Nar_Array_Relevent_Docs(Date_counter) + 1).select
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
                Catch ex As Exception

                End Try


                'set the cell format to comma for values
                Try
                    Dim number_counter As Integer
                    For number_counter = 0 To Nar_Array_number_Relevent_Docs.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(Nar_Array_number_Relevent_Docs(number_counter) + 1).select
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
                Catch ex As Exception

                End Try

                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                ' Freezes the rows above row 2 on this sheet, keeping its header in view.
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

                'bold the first row
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()


            Catch ex As Exception

            End Try
            ' Fourth tab, taken from DataGridView4 and named from TabPages(3). It is added after
            ' AVSheet like the others, so it sits before the sheets added earlier.
            My_sheet = GlobalVariable1.objExcel.ActiveWorkbook.Worksheets.Add(after:=GlobalVariable1.objWorkBook.Sheets(GlobalVariable1.AVSheet))

            TempstName1 = "Temp_" & TabControl1.TabPages(3).Text
            Try
                ExcelSheetName1 = ListOfSheetNames(TempstName1)
                ' A rename failure is hidden and the name stays out of temp_sheetnames, as in the
                ' earlier sections.
                Globals.ThisAddIn.Application.ActiveSheet.Name = ExcelSheetName1
                GlobalVariable1.temp_sheetnames.Add(ExcelSheetName1)
            Catch

            End Try

            Try

                Dim colindex4 As Integer


                For colindex4 = 0 To Ds.Tables(0).Columns.Count - 1

                    ' Header text comes from Ds.Tables(0), while the data pasted below comes from
                    ' DataGridView4.
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, colindex4 + 1) = Ds.Tables(0).Columns(colindex4).ToString
                Next
                Dim Nar_Array_Irr_Docs As New ArrayList
                Dim Nar_Array_number_Irr_Docs As New ArrayList
                Dim col_dt_Irr_Docs As Type
                Try
                    ' Builds the type lists from DataGridView4's columns in the same way as the
                    ' first section.
                    For c As Integer = 0 To DataGridView4.Columns.Count - 1
                        col_dt_Irr_Docs = DataGridView4.Columns(c).ValueType
                        Select Case col_dt_Irr_Docs.Name
                            Case "String", "Char"
                                Continue For
                            Case "Decimal"
                                Nar_Array_number_Irr_Docs.Add(DataGridView4.Columns(c).Index)
                            Case Else
                                Nar_Array_Irr_Docs.Add(DataGridView4.Columns(c).Index)
                        End Select
                    Next

                Catch ex As Exception

                End Try

                '----set the heading row to be be bolded
                Dim objRange1 = Globals.ThisAddIn.Application.ActiveSheet
                Dim Missing1 As Object = System.Reflection.Missing.Value
                With objRange1
                    .Range("A1", Missing1).EntireRow.Font.Bold = True
                    '-----copy|paste whole DGV to Excel
                    DataGridView4.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                    DataGridView4.SelectAll()
                    Dim ioclip1 As String = TryCast(DataGridView4.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                    Clipboard.SetText(ioclip1, TextDataFormat.UnicodeText)

                    ' The paste range size comes from DataGridView4's column and row counts.
                    .Range("A2:" & ConvertToLetter(DataGridView4.ColumnCount) & DataGridView4.RowCount + 1, Missing1).Select()
                    .Paste()
                    Clipboard.Clear()
                End With
                releaseObject1(objRange1)

                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                '--- make the column widths automatic
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

                'left align the work sheet
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft


                'align the date column to the right 
                Try
                    Dim Date_counter As Integer
                    For Date_counter = 0 To Nar_Array_Irr_Docs.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(Nar_Array_Irr_Docs(Date_counter) + 1).select
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
                Catch ex As Exception

                End Try


                'set the cell format to comma for values
                Try
                    Dim number_counter As Integer
                    For number_counter = 0 To Nar_Array_number_Irr_Docs.Count - 1
                        ' Each Decimal column of DataGridView4 is right-aligned and given the
                        ' Comma style.
                        Globals.ThisAddIn.Application.ActiveSheet.columns(Nar_Array_number_Irr_Docs(number_counter) + 1).select
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
                Catch ex As Exception

                End Try

                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                ' Freezes the rows above row 2 on this sheet.
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

                'bold the first row
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()


            Catch ex As Exception

            End Try

            ' Fifth and last tab, taken from DataGridView5 and named from TabPages(4). Being added
            ' last, it ends up immediately after AVSheet.
            My_sheet = GlobalVariable1.objExcel.ActiveWorkbook.Worksheets.Add(after:=GlobalVariable1.objWorkBook.Sheets(GlobalVariable1.AVSheet))

            TempstName1 = "Temp_" & TabControl1.TabPages(4).Text
            Try
                ExcelSheetName1 = ListOfSheetNames(TempstName1)
                ' A rename failure is hidden and the name stays out of temp_sheetnames.
                Globals.ThisAddIn.Application.ActiveSheet.Name = ExcelSheetName1
                GlobalVariable1.temp_sheetnames.Add(ExcelSheetName1)
            Catch

            End Try

            Try

                Dim colindex5 As Integer


                For colindex5 = 0 To Ds.Tables(0).Columns.Count - 1

                    ' Header text comes from Ds.Tables(0), while the data pasted below comes from
                    ' DataGridView5.
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, colindex5 + 1) = Ds.Tables(0).Columns(colindex5).ToString
                Next
                Dim Nar_Array_Covid19_Docs As New ArrayList
                Dim Nar_Array_number_Covid19_Docs As New ArrayList
                Dim col_dt_Covid19_Docs As Type
                Try
                    ' Builds the type lists from DataGridView5's columns in the same way as the
                    ' first section.
                    For c As Integer = 0 To DataGridView5.Columns.Count - 1
                        col_dt_Covid19_Docs = DataGridView5.Columns(c).ValueType
                        Select Case col_dt_Covid19_Docs.Name
                            Case "String", "Char"
                                Continue For
                            Case "Decimal"
                                Nar_Array_number_Covid19_Docs.Add(DataGridView5.Columns(c).Index)
                            Case Else
                                Nar_Array_Covid19_Docs.Add(DataGridView5.Columns(c).Index)
                        End Select
                    Next

                Catch ex As Exception

                End Try

                '----set the heading row to be be bolded
                Dim objRange1 = Globals.ThisAddIn.Application.ActiveSheet
                Dim Missing1 As Object = System.Reflection.Missing.Value
                With objRange1
                    .Range("A1", Missing1).EntireRow.Font.Bold = True
                    '-----copy|paste whole DGV to Excel
                    DataGridView5.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                    DataGridView5.SelectAll()
                    Dim ioclip1 As String = TryCast(DataGridView5.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                    Clipboard.SetText(ioclip1, TextDataFormat.UnicodeText)

                    ' The paste range size comes from DataGridView5's column and row counts.
                    .Range("A2:" & ConvertToLetter(DataGridView5.ColumnCount) & DataGridView5.RowCount + 1, Missing1).Select()
                    .Paste()
                    Clipboard.Clear()
                End With
                releaseObject1(objRange1)

                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                '--- make the column widths automatic
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

                'left align the work sheet
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft


                'align the date column to the right 
                Try
                    Dim Date_counter As Integer
                    For Date_counter = 0 To Nar_Array_Covid19_Docs.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(Nar_Array_Covid19_Docs(Date_counter) + 1).select
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
                Catch ex As Exception

                End Try


                'set the cell format to comma for values
                Try
                    Dim number_counter As Integer
                    For number_counter = 0 To Nar_Array_number_Covid19_Docs.Count - 1
                        ' Each Decimal column of DataGridView5 is right-aligned and given the
                        ' Comma style.
                        Globals.ThisAddIn.Application.ActiveSheet.columns(Nar_Array_number_Covid19_Docs(number_counter) + 1).select
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
                Catch ex As Exception

                End Try

                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                ' Freezes the rows above row 2 on this sheet.
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

                'bold the first row
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()


            Catch ex As Exception

            End Try

            ' The form closes only after all five sections have run, even when some of their inner
            ' Catch blocks swallowed errors. Any error that reaches the outer Catch leaves the
            ' form open.
            Me.Close()
        Catch ex As Exception
            ' Shows the message of any error not handled by an inner Try, for example a missing
            ' tab page or a failed Worksheets.Add. Sheets already added before that point stay in
            ' the workbook.
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class

' Exports the five result grids of the pattern-analysis form into new worksheets of the active
' Excel workbook, with one sheet for each grid that has rows, and then closes the form. Each block
' adds a sheet after the AVSheet sheet and names it through GlobalVariable1.ListOfSheetNames,
' keyed by a tab page caption. It writes header text from Ds.Tables(0) into row 1 and moves the
' grid's cells into row 2 onward through the Windows clipboard. Every block relies on the new
' sheet staying Excel's ActiveSheet, so its steps must run in order with no other sheet activated
' between them. Option Compare Text makes the string tests below case-insensitive.
Option Compare Text
Imports System.Data
Imports System.Drawing.Printing
Imports System.Data.OleDb
Imports SolroTix.clsGetFields
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports Microsoft.Office.Interop
Partial Public Class Frm_ResultForm_PatternAnalysis1
    Inherits System.Windows.Forms.Form

    Private Sub Btn_Export_Click(sender As Object, e As EventArgs) Handles Btn_Export.Click
        Try
            ' Alerts and screen updating stay off for the whole export. They are switched back on
            ' only after the outer Try/Catch.
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Dim entryRange As Object
            Dim strSheetname1 As String
            Dim i1 As Integer
            Dim objWorkSheet_Active As Object
            Dim name As Object
            Dim myobject As Object
            Dim Worksheet_Name As String
            ' Each grid has its own Try, so an exception in one block, such as a failed paste,
            ' abandons only that grid and the next grid is still exported. A sheet that was
            ' already added for the failed grid stays in the workbook half built.
            Try
                ' An empty grid gets a message box and no sheet, and the other grids are still
                ' checked, so one click can show up to five such messages.
                If Me.DataGridView1.RowCount = 0 Then
                    MessageBox.Show("Quadrant 1 : No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    ' Adding a worksheet makes it Excel's ActiveSheet, which every later line of
                    ' the block depends on. Every block inserts directly after the same AVSheet
                    ' anchor, so a sheet added later lands between AVSheet and the earlier ones,
                    ' and the sheets end up in the reverse of the export order.
                    entryRange = objExcel.ActiveWorkbook.Worksheets.Add(After:=objWorkBook.Sheets(AVSheet))
                    ' Tab page 0's caption is paired with DataGridView1 here and is the key for
                    ' the sheet-name lookup.
                    strSheetname1 = CType(TabControl1, TabControl).TabPages(0).Text
                    ' If the lookup throws, or Excel rejects the name (for instance because
                    ' another sheet already has it), the empty Catch leaves Excel's default name
                    ' on the new sheet and the export goes on.
                    Try
                        Worksheet_Name = GlobalVariable1.ListOfSheetNames(strSheetname1)
                        Globals.ThisAddIn.Application.ActiveSheet.Name = (Worksheet_Name)
                    Catch
                    End Try
                    ' Row 1 receives the text of each column of Ds.Tables(0), in table order. The
                    ' data pasted below lines up with these headers column for column, so the
                    ' grid's column order has to follow the table's for the labels to match.
                    For i1 = 0 To Ds.Tables(0).Columns.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, i1 + 1) = Ds.Tables(0).Columns(i1).ToString
                    Next
                    objWorkSheet_Active = Globals.ThisAddIn.Application.ActiveSheet
                    name = System.Reflection.Missing.Value
                    myobject = objWorkSheet_Active
                    ' Passing Missing.Value as the second corner makes the range just A1, so its
                    ' EntireRow is row 1, the header row.
                    Dim extracted_range As Object = myobject.Range("A1", name)
                    extracted_range.EntireRow.Font.Bold = True

                    'To Select All Cells in DataGridView1 to copy
                    Me.DataGridView1.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                    ' Header text is left out of the copy because row 1 already holds it.
                    ' SelectAll makes GetClipboardContent cover every cell rather than only what
                    ' the user had selected.
                    Me.DataGridView1.SelectAll()
                    ' GetClipboardContent builds the text without touching the clipboard. In its
                    ' Unicode text form, cells are separated by tabs and rows by line breaks,
                    ' which Excel splits back into cells on paste. TryCast gives Nothing if that
                    ' form is not a string, and SetText then throws, which ends this block through
                    ' its Catch.
                    Dim DGridDataInClipBoard As String = TryCast(Me.DataGridView1.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                    'Combine All Selected Cells of Datagridview1 into a string
                    Clipboard.SetText(DGridDataInClipBoard, TextDataFormat.UnicodeText)
                    'Copy the combined string into Clipboard  using UnicodeText
                    Dim extract_to As Object = myobject.Range("A2:" & ConvertToLetter(Me.DataGridView1.ColumnCount) & Me.DataGridView1.RowCount + 1, name)
                    'Select the destinaltion range in Exccel
                    extract_to.Select()
                    ' With no destination given, Worksheet.Paste puts the clipboard text at the
                    ' current selection, the range selected just above. That range is built as
                    ' "A2:" & letter & (RowCount + 1), because + binds tighter than &. With 3
                    ' columns and 10 rows, and ConvertToLetter giving "C" for 3, it is A2:C11: one
                    ' sheet row per grid row, below the header.
                    myobject.Paste()
                    ' Clearing the clipboard drops the grid text so it does not remain there after
                    ' the export.
                    Clipboard.Clear()
                    ' From here on the sheet is reached only through Application.ActiveSheet, not
                    ' through the local references.
                    myobject = Nothing
                    releaseObject1(objWorkSheet_Active)

                    ' Every exported sheet gets tab color index 33.
                    Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                    ' Top and left alignment are set on the whole used range first. Row 1 is
                    ' re-aligned to center further down, so the header ends up centered while the
                    ' data stays top-left.
                    Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
                    Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                    'For Loop To Delet Data Which is not visible in DatagridView
                    Try
                        ' A failure anywhere in this clean-up is swallowed, so the freeze and
                        ' header formatting below still run.
                        Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
                        Globals.ThisAddIn.Application.ScreenUpdating = False
                        ' Row 1 is scanned from column 50 down to column 1, and any column headed
                        ' "Pattern_Analysis_Type", in any letter case, is deleted. Scanning right
                        ' to left keeps the scan correct: deleting column R1 shifts only the
                        ' columns to its right, which have already been checked. Headers past
                        ' column 50 are never examined.
                        For R1 = 50 To 1 Step -1
                            ' An empty header cell has no value, which compares as an empty string
                            ' and so never matches.
                            If Globals.ThisAddIn.Application.ActiveSheet.Cells(1, R1).Value = "Pattern_Analysis_Type" Then
                                Globals.ThisAddIn.Application.ActiveSheet.Columns(R1).Select()
                                Globals.ThisAddIn.Application.Selection.Delete()
                            End If
                        Next
                    Catch ex As Exception
                    End Try
                    '---------------------------------Up To Here---------------------------------
                    Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                    ' Selecting row 2 before setting FreezePanes puts the split above that row, so
                    ' the header row stays in view while scrolling.
                    Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                    ' Selecting A1 afterwards leaves the sheet scrolled to the top with a single
                    ' cell selected instead of the whole row.
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                    ' Centering row 1 overrides the top-left alignment given to the used range
                    ' earlier, and bold is applied again to the whole header row.
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                    ' Autofit runs a second time because the column deletion, bolding and
                    ' centering all come after the first autofit.
                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                End If
            Catch ex As Exception
            End Try

            'Quadrant 2
            Try
                ' Same steps as Quadrant 1, with tab page 1 naming the sheet. The paste range here
                ' ends at row RowCount + 1.
                If Me.DataGridView2.RowCount = 0 Then
                    ' The message names the quadrant so the user can tell which of the five grids
                    ' had nothing to export.
                    MessageBox.Show("Quadrant 2 : No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    Dim i2 As Integer
                    ' The new sheet goes right after AVSheet, ahead of the Quadrant 1 sheet if one
                    ' was made.
                    entryRange = objExcel.ActiveWorkbook.Worksheets.Add(After:=objWorkBook.Sheets(AVSheet))
                    ' Tab page 1's caption is paired with DataGridView2 as the key for the
                    ' sheet-name lookup.
                    Dim Wsname As String = CType(TabControl1, TabControl).TabPages(1).Text
                    Dim strSheetname As String
                    Try
                        ' A missing key or a rejected name leaves Excel's default sheet name, as
                        ' in Quadrant 1.
                        strSheetname = GlobalVariable1.ListOfSheetNames(Wsname)
                        Globals.ThisAddIn.Application.ActiveSheet.Name = (strSheetname)
                    Catch
                    End Try
                    ' The header text again comes from Ds.Tables(0), not from DataGridView2's own
                    ' columns.
                    For i2 = 0 To Ds.Tables(0).Columns.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, i2 + 1) = Ds.Tables(0).Columns(i2).ToString
                    Next
                    objWorkSheet_Active = Globals.ThisAddIn.Application.ActiveSheet
                    name = System.Reflection.Missing.Value
                    myobject = objWorkSheet_Active
                    Dim extracted_range1 As Object = myobject.Range("A1", name)
                    extracted_range1.EntireRow.Font.Bold = True

                    'To Select All Cells in DataGridView2 to copy
                    Me.DataGridView2.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                    Me.DataGridView2.SelectAll()
                    ' Only DataGridView2's cells are copied; its header text is excluded by the
                    ' copy mode set just above.
                    Dim DGridDataInClipBoard1 As String = TryCast(Me.DataGridView2.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                    'Combine All Selected Cells of Datagridview2 into a string
                    Clipboard.SetText(DGridDataInClipBoard1, TextDataFormat.UnicodeText)
                    'Copy the combined string into Clipboard  using UnicodeText
                    Dim extract_to1 As Object = myobject.Range("A2:" & ConvertToLetter(Me.DataGridView2.ColumnCount) & Me.DataGridView2.RowCount + 1, name)
                    'Select the destinaltion range in Exccel
                    extract_to1.Select()
                    ' The paste lands at the A2 range selected above, sized from DataGridView2's
                    ' column and row counts.
                    myobject.Paste()
                    Clipboard.Clear()
                    myobject = Nothing
                    ' Later steps reach this sheet only through ActiveSheet.
                    releaseObject1(objWorkSheet_Active)

                    Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                    Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
                    Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                    'For Loop To Delet Data Which is not visible in DatagridView
                    Try
                        Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
                        Globals.ThisAddIn.Application.ScreenUpdating = False
                        ' This is the same right-to-left removal of Pattern_Analysis_Type columns,
                        ' limited to the first 50 columns.
                        For R1 = 50 To 1 Step -1
                            If Globals.ThisAddIn.Application.ActiveSheet.Cells(1, R1).Value = "Pattern_Analysis_Type" Then
                                Globals.ThisAddIn.Application.ActiveSheet.Columns(R1).Select()
                                Globals.ThisAddIn.Application.Selection.Delete()
                            End If
                        Next
                    Catch ex As Exception
                    End Try
                    '---------------------------------Up To Here---------------------------------
                    Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                    ' Row 2 is selected just before this, so the header row is frozen.
                    Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                    ' This closing autofit accounts for the deleted columns and the bolded header.
                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                End If
            Catch ex As Exception
            End Try

            'Quadrant 3
            Try
                ' DataGridView3 is exported the same way, with tab page 2's caption naming its
                ' sheet.
                If Me.DataGridView3.RowCount = 0 Then
                    MessageBox.Show("Quadrant 3 : No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    Dim i2 As Integer
                    ' This sheet is inserted right after AVSheet, before any sheets made by the
                    ' earlier blocks.
                    entryRange = objExcel.ActiveWorkbook.Worksheets.Add(After:=objWorkBook.Sheets(AVSheet))
                    Dim Wsname As String = CType(TabControl1, TabControl).TabPages(2).Text
                    Dim strSheetname As String
                    Try
                        ' The lookup key is tab page 2's caption, and a failure keeps the default
                        ' sheet name.
                        strSheetname = GlobalVariable1.ListOfSheetNames(Wsname)
                        Globals.ThisAddIn.Application.ActiveSheet.Name = (strSheetname)
                    Catch
                    End Try
                    For i2 = 0 To Ds.Tables(0).Columns.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, i2 + 1) = Ds.Tables(0).Columns(i2).ToString
                    Next
                    objWorkSheet_Active = Globals.ThisAddIn.Application.ActiveSheet
                    name = System.Reflection.Missing.Value
                    myobject = objWorkSheet_Active
                    Dim extracted_range1 As Object = myobject.Range("A1", name)
                    extracted_range1.EntireRow.Font.Bold = True

                    'To Select All Cells in DataGridView3 to copy
                    Me.DataGridView3.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                    Me.DataGridView3.SelectAll()
                    ' If the text form is not a string, SetText throws and the rest of this block
                    ' is skipped.
                    Dim DGridDataInClipBoard1 As String = TryCast(Me.DataGridView3.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                    'Combine All Selected Cells of Datagridview3 into a string
                    Clipboard.SetText(DGridDataInClipBoard1, TextDataFormat.UnicodeText)
                    'Copy the combined string into Clipboard  using UnicodeText
                    Dim extract_to1 As Object = myobject.Range("A2:" & ConvertToLetter(Me.DataGridView3.ColumnCount) & Me.DataGridView3.RowCount + 1, name)
                    'Select the destinaltion range in Exccel
                    extract_to1.Select()
                    ' Worked as in Quadrant 1: with 4 columns and 7 rows, and ConvertToLetter
                    ' giving "D", the selection is A2:D8.
                    myobject.Paste()
                    Clipboard.Clear()
                    myobject = Nothing
                    ' Only ActiveSheet is used for this sheet after this point.
                    releaseObject1(objWorkSheet_Active)

                    Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                    Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
                    Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                    'For Loop To Delet Data Which is not visible in DatagridView
                    Try
                        Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
                        Globals.ThisAddIn.Application.ScreenUpdating = False
                        ' Pattern_Analysis_Type columns within the first 50 are removed from the
                        ' Quadrant 3 sheet, working right to left.
                        For R1 = 50 To 1 Step -1
                            If Globals.ThisAddIn.Application.ActiveSheet.Cells(1, R1).Value = "Pattern_Analysis_Type" Then
                                Globals.ThisAddIn.Application.ActiveSheet.Columns(R1).Select()
                                Globals.ThisAddIn.Application.Selection.Delete()
                            End If
                        Next
                    Catch ex As Exception
                    End Try
                    '---------------------------------Up To Here---------------------------------
                    Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                    ' Freezing above row 2 keeps the header visible.
                    Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                    ' Column widths are fitted again once the header row has its final formatting.
                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                End If
            Catch ex As Exception
            End Try

            'Quadrant 4
            Try
                ' DataGridView4 follows the same steps, with tab page 3's caption naming its
                ' sheet.
                If Me.DataGridView4.RowCount = 0 Then
                    MessageBox.Show("Quadrant 4 : No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    Dim i2 As Integer
                    ' This sheet sits directly after AVSheet, ahead of the three quadrant sheets
                    ' added before it.
                    entryRange = objExcel.ActiveWorkbook.Worksheets.Add(After:=objWorkBook.Sheets(AVSheet))
                    Dim Wsname As String = CType(TabControl1, TabControl).TabPages(3).Text
                    Dim strSheetname As String
                    Try
                        ' A failed lookup or a rejected name keeps Excel's default name.
                        strSheetname = GlobalVariable1.ListOfSheetNames(Wsname)
                        Globals.ThisAddIn.Application.ActiveSheet.Name = (strSheetname)
                    Catch
                    End Try
                    For i2 = 0 To Ds.Tables(0).Columns.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, i2 + 1) = Ds.Tables(0).Columns(i2).ToString
                    Next
                    objWorkSheet_Active = Globals.ThisAddIn.Application.ActiveSheet
                    name = System.Reflection.Missing.Value
                    myobject = objWorkSheet_Active
                    Dim extracted_range1 As Object = myobject.Range("A1", name)
                    extracted_range1.EntireRow.Font.Bold = True

                    'To Select All Cells in DataGridView4 to copy
                    Me.DataGridView4.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                    Me.DataGridView4.SelectAll()
                    ' The grid text is taken without headers, because row 1 already has them from
                    ' Ds.Tables(0).
                    Dim DGridDataInClipBoard1 As String = TryCast(Me.DataGridView4.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                    'Combine All Selected Cells of Datagridview4 into a string
                    Clipboard.SetText(DGridDataInClipBoard1, TextDataFormat.UnicodeText)
                    'Copy the combined string into Clipboard  using UnicodeText
                    Dim extract_to1 As Object = myobject.Range("A2:" & ConvertToLetter(Me.DataGridView4.ColumnCount) & Me.DataGridView4.RowCount + 1, name)
                    'Select the destinaltion range in Exccel
                    extract_to1.Select()
                    ' The paste goes to the selected A2 range, whose last row is
                    ' DataGridView4.RowCount + 1.
                    myobject.Paste()
                    Clipboard.Clear()
                    myobject = Nothing
                    releaseObject1(objWorkSheet_Active)

                    Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                    Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
                    Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                    'For Loop To Delet Data Which is not visible in DatagridView
                    Try
                        Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
                        Globals.ThisAddIn.Application.ScreenUpdating = False
                        ' This deletion loop is the last one; the All block below has none.
                        For R1 = 50 To 1 Step -1
                            If Globals.ThisAddIn.Application.ActiveSheet.Cells(1, R1).Value = "Pattern_Analysis_Type" Then
                                Globals.ThisAddIn.Application.ActiveSheet.Columns(R1).Select()
                                Globals.ThisAddIn.Application.Selection.Delete()
                            End If
                        Next
                    Catch ex As Exception
                    End Try
                    '---------------------------------Up To Here---------------------------------
                    Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                    ' Row 2 is selected, so the frozen area is the header row alone.
                    Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                    ' Widths are refitted after the header has been centered and bolded.
                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                End If
            Catch ex As Exception
            End Try

            'All
            Try
                ' The All grid is handled like the quadrants except that no column-deletion loop
                ' runs, so a Pattern_Analysis_Type column in row 1 stays on this sheet.
                If Me.DataGridView5.RowCount = 0 Then
                    MessageBox.Show("All : No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    Dim i2 As Integer
                    ' Being added last, this sheet ends up immediately after AVSheet, before every
                    ' other exported sheet.
                    entryRange = objExcel.ActiveWorkbook.Worksheets.Add(After:=objWorkBook.Sheets(AVSheet))
                    ' Tab page 4's caption is the key for the All sheet's name.
                    Dim Wsname As String = CType(TabControl1, TabControl).TabPages(4).Text
                    Dim strSheetname As String
                    Try
                        strSheetname = GlobalVariable1.ListOfSheetNames(Wsname)
                        Globals.ThisAddIn.Application.ActiveSheet.Name = (strSheetname)
                    Catch
                    End Try
                    ' All five sheets share the same header row, taken from Ds.Tables(0).
                    For i2 = 0 To Ds.Tables(0).Columns.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, i2 + 1) = Ds.Tables(0).Columns(i2).ToString
                    Next
                    objWorkSheet_Active = Globals.ThisAddIn.Application.ActiveSheet
                    name = System.Reflection.Missing.Value
                    myobject = objWorkSheet_Active
                    Dim extracted_range1 As Object = myobject.Range("A1", name)
                    extracted_range1.EntireRow.Font.Bold = True

                    'To Select All Cells in DataGridView5 to copy
                    Me.DataGridView5.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                    Me.DataGridView5.SelectAll()
                    ' A result that is not a string makes the later SetText throw, which ends this
                    ' block through its Catch.
                    Dim DGridDataInClipBoard1 As String = TryCast(Me.DataGridView5.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                    'Combine All Selected Cells of Datagridview5 into a string
                    Clipboard.SetText(DGridDataInClipBoard1, TextDataFormat.UnicodeText)
                    'Copy the combined string into Clipboard  using UnicodeText
                    Dim extract_to1 As Object = myobject.Range("A2:" & ConvertToLetter(Me.DataGridView5.ColumnCount) & Me.DataGridView5.RowCount + 1, name)
                    'Select the destinaltion range in Exccel
                    extract_to1.Select()
                    ' The paste target runs from A2 to row DataGridView5.RowCount + 1.
                    myobject.Paste()
                    Clipboard.Clear()
                    myobject = Nothing
                    releaseObject1(objWorkSheet_Active)

                    ' The All sheet gets the same tab color as the quadrant sheets.
                    Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                    Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
                    Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                    ' With no column clean-up on this sheet, freezing comes straight after the
                    ' alignment steps.
                    Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                    Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                    ' The header row is centered over the top-left alignment of the used range.
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                    ' Widths are fitted again after the header has been bolded.
                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                End If
            Catch ex As Exception
            End Try
            ' The form closes only after all five blocks have run, whether or not each one
            ' succeeded. An exception from Close would skip the menu update below but not the
            ' Excel settings that follow.
            Close()
            ' The menu state is updated only once the form has closed without an exception.
            GlobalVariable1.EnableDisableMenuAfterExcelView()
        Catch ex As Exception
        End Try
        ' These settings come back even when an error above was swallowed, because they run
        ' outside the outer Try/Catch.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub


End Class

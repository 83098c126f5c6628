' Copies the nine result grids of this form into new worksheets of the workbook held in
' GlobalVariable1, one sheet per tab page, and then closes the form. Each block pairs TabPages(n)
' with the grid numbered n+1. It adds a sheet after the AVSheet sheet, renames it through
' ListOfSheetNames, writes header names from the first table of GlobalVariable1.Ds, pastes the
' grid rows below them through the system clipboard, and formats the result. Every step after the
' sheet is added works on Excel's ActiveSheet, so the sheet a block adds must stay active until
' that block ends. releaseObject1 frees the extra COM reference each block holds on its sheet, and
' Option Compare Text makes the column type-name tests ignore case.
Option Compare Text
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports Excel = Microsoft.Office.Interop.Excel
Imports WINCER_GRD
Imports System.Reflection
Imports System.Management
Partial Public Class Frm_CharacterAnalysisResult
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the nine export blocks in tab order. Each block has its own Try, but an exception
    ''' outside those, such as a tab page index past the last tab or a failing Worksheets.Add, lands
    ''' in the outer Catch. That Catch skips all remaining sheets and also skips Me.Close, so the
    ''' form stays open.
    ''' </summary>
    Public Sub Export()

        Try
            ' An empty first grid stops the whole export before any sheet is added. Grids two to
            ' nine are not checked here, so an empty one still gets a sheet of its own.
            If DataGridView1.RowCount = 0 Then
                MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            ' Worksheets.Add makes the new sheet active, which is how every later ActiveSheet call
            ' in this block reaches it. All nine blocks insert after the same AVSheet sheet, so
            ' each new sheet lands directly after it. The finished order therefore runs from the
            ' ninth tab's sheet back to the first.
            Dim objWorksheet1 As Object = GlobalVariable1.objExcel.ActiveWorkbook.Worksheets.Add(After:=GlobalVariable1.objWorkBook.Sheets(GlobalVariable1.AVSheet))
            Dim XSheetName As String = Nothing
            ' The lookup key is the first tab's caption prefixed with eCT_, so a tab captioned
            ' Summary gives the key eCT_Summary.
            XSheetName = "eCT_" & TabControl1.TabPages(0).Text

            ' If the lookup or the rename throws, the empty Catch leaves the sheet with the name
            ' Excel gave it and records nothing in temp_sheetnames. That list therefore only
            ' receives names that were actually applied.
            Try
                Dim strNname As String = GlobalVariable1.ListOfSheetNames(XSheetName)
                Globals.ThisAddIn.Application.ActiveSheet.Name = strNname
                GlobalVariable1.temp_sheetnames.Add(strNname)
            Catch

            End Try

            ''Adding Headers
            Try
                ' Header text comes from the column names of Ds.Tables(0) in table order, starting
                ' at column A. All nine blocks read this same table, so a header row only lines up
                ' with its pasted grid when that grid shows those columns in that order.
                For x = 0 To GlobalVariable1.Ds.Tables(0).Columns.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, x + 1) = GlobalVariable1.Ds.Tables(0).Columns(x).ToString
                Next

                ' Both lists hold zero-based grid column indexes that later get right alignment.
                ' StringColList receives the columns that are neither text nor Decimal, such as
                ' integer or date columns.
                Dim DecimalColList As New ArrayList
                Dim StringColList As New ArrayList

                ' A column whose ValueType is Nothing makes columnType.Name throw. The empty Catch
                ' then ends the scan, keeping only the columns classified before that one.
                Try
                    For y As Integer = 0 To DataGridView1.Columns.Count - 1
                        Dim columnType As Type
                        columnType = DataGridView1.Columns(y).ValueType
                        ' String and Char columns join neither list and keep the left alignment
                        ' applied to the whole used range. Under Option Compare Text these name
                        ' tests ignore letter case.
                        If columnType.Name = "String" Or columnType.Name = "Char" Then
                            Continue For
                        End If
                        If columnType.Name = "Decimal" Then
                            ' Grid index 2 is stored as 2 and later addressed as Excel column 3,
                            ' which is column C.
                            DecimalColList.Add(DataGridView1.Columns(y).Index)
                        Else
                            StringColList.Add(DataGridView1.Columns(y).Index)
                        End If
                    Next
                Catch ex As Exception
                End Try

                ' objSheet is a separate COM reference to the new sheet. It is used for the bold
                ' header and the paste, then released, after which the block goes back through
                ' ActiveSheet.
                Dim objSheet As Object = Globals.ThisAddIn.Application.ActiveSheet
                Dim objRng As Object = System.Reflection.Missing.Value
                With objSheet
                    ' Passing Missing.Value as the second Range argument addresses A1 alone, and
                    ' EntireRow widens that to the whole header row.
                    .Range("A1", objRng).EntireRow.Font.Bold = True
                End With
                ' Row 1 already holds the names from Ds, so header text is left out of the copy
                ' and the clipboard carries data rows only.
                Me.DataGridView1.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText

                'Selecting the DataGridView contents Then copying that Selection
                DataGridView1.SelectAll()
                ' GetClipboardContent builds the copy from the current selection, which is why
                ' SelectAll comes first. If it yields no object, the next line throws and the
                ' outer Catch of this block skips the paste and all formatting.
                Dim dataObj As DataObject = DataGridView1.GetClipboardContent()

                ' The Unicode text form separates cells with tabs and rows with line breaks, which
                ' Excel splits back into cells when it pastes.
                Dim data As String = TryCast(dataObj.GetData(DataFormats.UnicodeText), String)
                ' Putting the text on the system clipboard replaces whatever the user had copied.
                ' Clipboard.Clear below empties it again once the paste is done.
                Clipboard.SetText(data, TextDataFormat.UnicodeText)
                With objSheet
                    ' Worksheet.Paste without a destination pastes into the current selection, so
                    ' this range is selected first. The + operator binds tighter than &, so
                    ' RowCount + 1 is added before joining. With 10 rows and ConvertToLetter
                    ' giving D for four columns, the range is A2:D11, and the +1 accounts for the
                    ' header row.
                    .Range("A2:" & ConvertToLetter(DataGridView1.ColumnCount) & DataGridView1.RowCount + 1, objRng).Select()

                    .Paste()
                    Clipboard.Clear()
                End With

                ' From here on the block must not touch objSheet, because its COM reference has
                ' been released.
                releaseObject1(objSheet)

                ' Every exported sheet gets the same palette index 33 on its tab.
                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                ' This first autofit sizes the columns to the pasted values before alignment and
                ' number styles change them.
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

                ' Top and left alignment is set for the whole used range first. The right
                ' alignment of typed columns and the centring of the header row below must come
                ' after it, or this step would undo them.
                With Globals.ThisAddIn.Application.ActiveSheet
                    .UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
                    .UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                    ' Column A is set to left as a whole column, which also covers cells below the
                    ' used range.
                    .Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                End With

                Try

                    ' Each stored index is shifted by one into Excel's one-based column numbering.
                    ' The whole column is then selected and right-aligned, including its header
                    ' cell until the header row is re-centred below.
                    For i = 0 To StringColList.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(StringColList(i) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                    Next

                    ' Selecting A1 moves the selection off the last formatted column before the
                    ' next pass starts.
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
                Catch ex As Exception

                End Try

                Try

                    ' Decimal columns are right-aligned and given Excel's built-in Comma style,
                    ' which shows thousands separators and two decimal places.
                    For i = 0 To DecimalColList.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(DecimalColList(i) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    Next

                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
                Catch ex As Exception

                End Try

                ' FreezePanes freezes everything above the selected row, so selecting row 2 keeps
                ' header row 1 on screen while the user scrolls.
                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                ' FreezePanes belongs to the window rather than the sheet, so it applies to the
                ' sheet being shown, which here is the newly added active sheet.
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                ' A1 is selected again so the finished sheet opens with the cursor at its top-left
                ' cell.
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                With Globals.ThisAddIn.Application.ActiveSheet
                    ' The header row is centred and bolded last because the used-range and
                    ' per-column alignment steps above also changed row 1.
                    .Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                    .Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                    .Cells(1, 1).EntireRow.font.bold = True
                End With
                ' A second autofit covers widths changed by the Comma style and the bold header.
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
            Catch ex As Exception

            End Try

            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            'Second
            Dim objWorksheet2 As Object = GlobalVariable1.objExcel.ActiveWorkbook.Worksheets.Add(After:=GlobalVariable1.objWorkBook.Sheets(GlobalVariable1.AVSheet))
            ' The second block pairs TabPages(1) with DataGridView2. Its sheet is inserted right
            ' after AVSheet, which places it ahead of the sheet from the first block.
            Dim XSheetName2 As String = Nothing
            XSheetName2 = "eCT_" & TabControl1.TabPages(1).Text

            ' A failed rename leaves Excel's default sheet name and adds no temp_sheetnames entry,
            ' while the export itself carries on.
            Try
                Dim strNname2 As String = GlobalVariable1.ListOfSheetNames(XSheetName2)
                Globals.ThisAddIn.Application.ActiveSheet.Name = strNname2
                GlobalVariable1.temp_sheetnames.Add(strNname2)
            Catch

            End Try

            ''Adding Headers
            Try
                ' Header names again come from Ds.Tables(0), not from the column headers of
                ' DataGridView2.
                For x = 0 To GlobalVariable1.Ds.Tables(0).Columns.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, x + 1) = GlobalVariable1.Ds.Tables(0).Columns(x).ToString
                Next

                Dim DecimalColList As New ArrayList
                Dim StringColList As New ArrayList

                ' Text columns of DataGridView2 are skipped, Decimal ones are collected for the
                ' Comma style, and all others are collected for right alignment only.
                Try
                    For y As Integer = 0 To DataGridView2.Columns.Count - 1
                        Dim columnType As Type
                        columnType = DataGridView2.Columns(y).ValueType
                        If columnType.Name = "String" Or columnType.Name = "Char" Then
                            Continue For
                        End If
                        If columnType.Name = "Decimal" Then
                            DecimalColList.Add(DataGridView2.Columns(y).Index)
                        Else
                            StringColList.Add(DataGridView2.Columns(y).Index)
                        End If
                    Next
                Catch ex As Exception
                End Try

                Dim objSheet As Object = Globals.ThisAddIn.Application.ActiveSheet
                Dim objRng As Object = System.Reflection.Missing.Value
                With objSheet
                    .Range("A1", objRng).EntireRow.Font.Bold = True
                End With
                ' Because header text is left out of the copy, the pasted block starts with the
                ' first data row and sits under the headers written above.
                Me.DataGridView2.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText

                'Selecting the DataGridView contents Then copying that Selection
                DataGridView2.SelectAll()
                ' SelectAll just before the copy makes it cover every cell of DataGridView2, not
                ' only what the user had selected. Any earlier selection in the grid is replaced.
                Dim dataObj As DataObject = DataGridView2.GetClipboardContent()

                Dim data As String = TryCast(dataObj.GetData(DataFormats.UnicodeText), String)
                Clipboard.SetText(data, TextDataFormat.UnicodeText)
                With objSheet
                    ' For DataGridView2 with 3 columns and 250 rows, if ConvertToLetter returns C,
                    ' the target is A2:C251.
                    .Range("A2:" & ConvertToLetter(DataGridView2.ColumnCount) & DataGridView2.RowCount + 1, objRng).Select()

                    .Paste()
                    Clipboard.Clear()
                End With

                ' The sheet reference in objSheet is released here, and later steps fetch the
                ' active sheet again.
                releaseObject1(objSheet)

                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

                ' Left alignment over the whole used range is the default that the column passes
                ' below override.
                With Globals.ThisAddIn.Application.ActiveSheet
                    .UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
                    .UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                    .Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                End With

                Try

                    ' Non-Decimal, non-text columns of DataGridView2 become right-aligned Excel
                    ' columns one position to the right of their grid index.
                    For i = 0 To StringColList.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(StringColList(i) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                    Next

                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
                Catch ex As Exception

                End Try

                Try

                    ' A Decimal column at grid index 0 becomes Excel column A, so it ends up
                    ' right-aligned even though column A was set to left above.
                    For i = 0 To DecimalColList.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(DecimalColList(i) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    Next

                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
                Catch ex As Exception

                End Try

                ' Selecting row 2 before freezing keeps the header row fixed on this sheet as
                ' well.
                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                With Globals.ThisAddIn.Application.ActiveSheet
                    ' Row 1 is restored to centre here after the column passes right-aligned parts
                    ' of it.
                    .Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                    .Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                    .Cells(1, 1).EntireRow.font.bold = True
                End With
                ' This is the final width fit for the second sheet, done after all styles are
                ' applied.
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
            Catch ex As Exception

            End Try

            '3rd'''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            Dim objWorksheet3 As Object = GlobalVariable1.objExcel.ActiveWorkbook.Worksheets.Add(After:=GlobalVariable1.objWorkBook.Sheets(GlobalVariable1.AVSheet))
            ' The third block pairs TabPages(2) with DataGridView3, and its sheet is again
            ' inserted directly after AVSheet.
            Dim XSheetName3 As String = Nothing
            XSheetName3 = "eCT_" & TabControl1.TabPages(2).Text

            ' The name goes through ListOfSheetNames before use. When that fails, this export does
            ' not rename the sheet at all.
            Try
                Dim strNname3 As String = GlobalVariable1.ListOfSheetNames(XSheetName3)
                Globals.ThisAddIn.Application.ActiveSheet.Name = strNname3
                GlobalVariable1.temp_sheetnames.Add(strNname3)
            Catch

            End Try

            ''Adding Headers
            Try
                ' Header cells run from column 1 to Ds.Tables(0).Columns.Count, so a table with 6
                ' columns fills A1 to F1.
                For x = 0 To GlobalVariable1.Ds.Tables(0).Columns.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, x + 1) = GlobalVariable1.Ds.Tables(0).Columns(x).ToString
                Next

                Dim DecimalColList As New ArrayList
                Dim StringColList As New ArrayList

                ' An exception while reading a column type stops this scan but not the export.
                ' Columns after the failing one get no special alignment.
                Try
                    For y As Integer = 0 To DataGridView3.Columns.Count - 1
                        Dim columnType As Type
                        columnType = DataGridView3.Columns(y).ValueType
                        ' Text columns need no entry because left alignment is applied to the
                        ' whole used range later.
                        If columnType.Name = "String" Or columnType.Name = "Char" Then
                            Continue For
                        End If
                        If columnType.Name = "Decimal" Then
                            DecimalColList.Add(DataGridView3.Columns(y).Index)
                        Else
                            StringColList.Add(DataGridView3.Columns(y).Index)
                        End If
                    Next
                Catch ex As Exception
                End Try

                Dim objSheet As Object = Globals.ThisAddIn.Application.ActiveSheet
                Dim objRng As Object = System.Reflection.Missing.Value
                With objSheet
                    ' The header row is made bold before the paste, so its font is set even if the
                    ' paste later fails.
                    .Range("A1", objRng).EntireRow.Font.Bold = True
                End With
                Me.DataGridView3.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText

                'Selecting the DataGridView contents Then copying that Selection
                DataGridView3.SelectAll()
                ' The copied object can carry several formats, and only its Unicode text is used.
                Dim dataObj As DataObject = DataGridView3.GetClipboardContent()

                Dim data As String = TryCast(dataObj.GetData(DataFormats.UnicodeText), String)
                ' Clipboard.SetText needs an STA thread. Called from any other thread it throws,
                ' and the outer Catch of this block skips the rest of the sheet.
                Clipboard.SetText(data, TextDataFormat.UnicodeText)
                With objSheet
                    ' The row part here is DataGridView3.RowCount + 1, so a single data row fills
                    ' row 2 only, as in A2:B2 for two columns.
                    .Range("A2:" & ConvertToLetter(DataGridView3.ColumnCount) & DataGridView3.RowCount + 1, objRng).Select()

                    .Paste()
                    Clipboard.Clear()
                End With

                ' Releasing objSheet drops this block's extra reference to the sheet.
                ' releaseObject1 also forces a garbage collection on each call.
                releaseObject1(objSheet)

                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

                With Globals.ThisAddIn.Application.ActiveSheet
                    .UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
                    .UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                    .Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                End With

                Try

                    ' For each collected column, the whole Excel column is selected through the
                    ' Selection object before its alignment is changed.
                    For i = 0 To StringColList.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(StringColList(i) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                    Next

                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
                Catch ex As Exception

                End Try

                Try

                    ' The Comma style changes only how Decimal values are displayed, not the
                    ' values stored in the cells.
                    For i = 0 To DecimalColList.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(DecimalColList(i) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    Next

                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
                Catch ex As Exception

                End Try

                ' With row 2 selected, the panes freeze directly under row 1.
                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                With Globals.ThisAddIn.Application.ActiveSheet
                    .Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                    .Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                    .Cells(1, 1).EntireRow.font.bold = True
                End With
                ' Autofit runs after the styles so that Comma-formatted numbers fit their columns.
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
            Catch ex As Exception

            End Try
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            '4th
            Dim objWorksheet4 As Object = GlobalVariable1.objExcel.ActiveWorkbook.Worksheets.Add(After:=GlobalVariable1.objWorkBook.Sheets(GlobalVariable1.AVSheet))
            ' The fourth block pairs TabPages(3) with DataGridView4.
            Dim XSheetName4 As String = Nothing
            XSheetName4 = "eCT_" & TabControl1.TabPages(3).Text

            ' temp_sheetnames grows by one entry for each successful rename, so one call of Export
            ' adds at most nine names to it.
            Try
                Dim strNname4 As String = GlobalVariable1.ListOfSheetNames(XSheetName4)
                Globals.ThisAddIn.Application.ActiveSheet.Name = strNname4
                GlobalVariable1.temp_sheetnames.Add(strNname4)
            Catch

            End Try

            ''Adding Headers
            Try
                ' Ds.Tables(0) supplies the headers here too, whichever grid is being exported.
                For x = 0 To GlobalVariable1.Ds.Tables(0).Columns.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, x + 1) = GlobalVariable1.Ds.Tables(0).Columns(x).ToString
                Next

                Dim DecimalColList As New ArrayList
                Dim StringColList As New ArrayList

                Try
                    ' Columns(y).Index is the position in the column collection, so it equals y in
                    ' this loop.
                    For y As Integer = 0 To DataGridView4.Columns.Count - 1
                        Dim columnType As Type
                        columnType = DataGridView4.Columns(y).ValueType
                        If columnType.Name = "String" Or columnType.Name = "Char" Then
                            Continue For
                        End If
                        If columnType.Name = "Decimal" Then
                            DecimalColList.Add(DataGridView4.Columns(y).Index)
                        Else
                            StringColList.Add(DataGridView4.Columns(y).Index)
                        End If
                    Next
                Catch ex As Exception
                End Try

                Dim objSheet As Object = Globals.ThisAddIn.Application.ActiveSheet
                Dim objRng As Object = System.Reflection.Missing.Value
                With objSheet
                    .Range("A1", objRng).EntireRow.Font.Bold = True
                End With
                ' The copy mode is set on each grid just before its own copy, because every grid
                ' keeps its own setting.
                Me.DataGridView4.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText

                'Selecting the DataGridView contents Then copying that Selection
                DataGridView4.SelectAll()
                ' If the copy throws, the outer Catch skips the paste and all formatting for this
                ' sheet, leaving only its bold header row.
                Dim dataObj As DataObject = DataGridView4.GetClipboardContent()

                Dim data As String = TryCast(dataObj.GetData(DataFormats.UnicodeText), String)
                Clipboard.SetText(data, TextDataFormat.UnicodeText)
                With objSheet
                    ' With 12 columns and 40 rows, and ConvertToLetter giving L, the paste target
                    ' is A2:L41.
                    .Range("A2:" & ConvertToLetter(DataGridView4.ColumnCount) & DataGridView4.RowCount + 1, objRng).Select()

                    ' Paste fills the selected range on objSheet, with the tabs and line breaks in
                    ' the text deciding which cells receive which values.
                    .Paste()
                    Clipboard.Clear()
                End With

                ' objSheet is not used again after this release.
                releaseObject1(objSheet)

                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

                ' Every used cell is aligned to the top, and only row 1 is later changed to
                ' centre.
                With Globals.ThisAddIn.Application.ActiveSheet
                    .UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
                    .UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                    .Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                End With

                Try

                    ' An empty StringColList makes this loop run zero times, since 0 To -1 has no
                    ' iterations.
                    For i = 0 To StringColList.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(StringColList(i) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                    Next

                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
                Catch ex As Exception

                End Try

                Try

                    ' With no Decimal columns this loop does nothing, and only A1 is selected
                    ' afterwards.
                    For i = 0 To DecimalColList.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(DecimalColList(i) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    Next

                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
                Catch ex As Exception

                End Try

                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                ' The freeze is applied through the active window while the fourth sheet is the
                ' one shown.
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                With Globals.ThisAddIn.Application.ActiveSheet
                    ' The header cells are centred and bolded again after the column passes.
                    .Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                    .Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                    .Cells(1, 1).EntireRow.font.bold = True
                End With
                ' Width fit for the fourth sheet.
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
            Catch ex As Exception

            End Try
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            '5th
            Dim objWorksheet5 As Object = GlobalVariable1.objExcel.ActiveWorkbook.Worksheets.Add(After:=GlobalVariable1.objWorkBook.Sheets(GlobalVariable1.AVSheet))
            ' The fifth block pairs TabPages(4) with DataGridView5.
            Dim XSheetName5 As String = Nothing
            XSheetName5 = "eCT_" & TabControl1.TabPages(4).Text

            ' The rename targets ActiveSheet, which is still the sheet just added by this block.
            Try
                Dim strNname5 As String = GlobalVariable1.ListOfSheetNames(XSheetName5)
                Globals.ThisAddIn.Application.ActiveSheet.Name = strNname5
                GlobalVariable1.temp_sheetnames.Add(strNname5)
            Catch

            End Try

            ''Adding Headers
            Try
                ' The header row for the fifth sheet is also taken from Ds.Tables(0).
                For x = 0 To GlobalVariable1.Ds.Tables(0).Columns.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, x + 1) = GlobalVariable1.Ds.Tables(0).Columns(x).ToString
                Next

                Dim DecimalColList As New ArrayList
                Dim StringColList As New ArrayList

                Try
                    ' The column types of DataGridView5 decide which Excel columns are
                    ' right-aligned and which get the Comma style.
                    For y As Integer = 0 To DataGridView5.Columns.Count - 1
                        Dim columnType As Type
                        columnType = DataGridView5.Columns(y).ValueType
                        If columnType.Name = "String" Or columnType.Name = "Char" Then
                            Continue For
                        End If
                        If columnType.Name = "Decimal" Then
                            DecimalColList.Add(DataGridView5.Columns(y).Index)
                        Else
                            StringColList.Add(DataGridView5.Columns(y).Index)
                        End If
                    Next
                Catch ex As Exception
                End Try

                Dim objSheet As Object = Globals.ThisAddIn.Application.ActiveSheet
                Dim objRng As Object = System.Reflection.Missing.Value
                With objSheet
                    .Range("A1", objRng).EntireRow.Font.Bold = True
                End With
                Me.DataGridView5.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText

                'Selecting the DataGridView contents Then copying that Selection
                DataGridView5.SelectAll()
                ' SelectAll followed by GetClipboardContent copies all of DataGridView5.
                Dim dataObj As DataObject = DataGridView5.GetClipboardContent()

                Dim data As String = TryCast(dataObj.GetData(DataFormats.UnicodeText), String)
                Clipboard.SetText(data, TextDataFormat.UnicodeText)
                With objSheet
                    ' A grid with 1 column and 5 rows gives A2:A6 if ConvertToLetter returns A.
                    .Range("A2:" & ConvertToLetter(DataGridView5.ColumnCount) & DataGridView5.RowCount + 1, objRng).Select()

                    .Paste()
                    Clipboard.Clear()
                End With

                ' The extra sheet reference is released before the formatting passes.
                releaseObject1(objSheet)

                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

                With Globals.ThisAddIn.Application.ActiveSheet
                    .UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
                    .UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                    .Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                End With

                Try

                    For i = 0 To StringColList.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(StringColList(i) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                    Next

                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
                Catch ex As Exception

                End Try

                Try

                    ' Decimal columns of the fifth grid get right alignment plus the Comma style.
                    For i = 0 To DecimalColList.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(DecimalColList(i) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    Next

                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
                Catch ex As Exception

                End Try

                ' Row 2 is selected so that the freeze keeps row 1 of the fifth sheet visible.
                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                With Globals.ThisAddIn.Application.ActiveSheet
                    .Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                    .Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                    .Cells(1, 1).EntireRow.font.bold = True
                End With
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
            Catch ex As Exception

            End Try
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            '6th
            Dim objWorksheet6 As Object = GlobalVariable1.objExcel.ActiveWorkbook.Worksheets.Add(After:=GlobalVariable1.objWorkBook.Sheets(GlobalVariable1.AVSheet))
            ' The sixth block pairs TabPages(5) with DataGridView6.
            Dim XSheetName6 As String = Nothing
            XSheetName6 = "eCT_" & TabControl1.TabPages(5).Text

            Try
                ' If ListOfSheetNames cannot produce a name for this key, the rename is skipped
                ' without any message.
                Dim strNname6 As String = GlobalVariable1.ListOfSheetNames(XSheetName6)
                Globals.ThisAddIn.Application.ActiveSheet.Name = strNname6
                GlobalVariable1.temp_sheetnames.Add(strNname6)
            Catch

            End Try

            ''Adding Headers
            Try
                For x = 0 To GlobalVariable1.Ds.Tables(0).Columns.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, x + 1) = GlobalVariable1.Ds.Tables(0).Columns(x).ToString
                Next

                Dim DecimalColList As New ArrayList
                Dim StringColList As New ArrayList

                Try
                    ' A column of DataGridView6 that is neither text nor Decimal goes to
                    ' StringColList and is only right-aligned.
                    For y As Integer = 0 To DataGridView6.Columns.Count - 1
                        Dim columnType As Type
                        columnType = DataGridView6.Columns(y).ValueType
                        If columnType.Name = "String" Or columnType.Name = "Char" Then
                            Continue For
                        End If
                        If columnType.Name = "Decimal" Then
                            DecimalColList.Add(DataGridView6.Columns(y).Index)
                        Else
                            StringColList.Add(DataGridView6.Columns(y).Index)
                        End If
                    Next
                Catch ex As Exception
                End Try

                Dim objSheet As Object = Globals.ThisAddIn.Application.ActiveSheet
                Dim objRng As Object = System.Reflection.Missing.Value
                With objSheet
                    .Range("A1", objRng).EntireRow.Font.Bold = True
                End With
                ' Header text is left out of the copy for DataGridView6, as for the other grids.
                Me.DataGridView6.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText

                'Selecting the DataGridView contents Then copying that Selection
                DataGridView6.SelectAll()
                Dim dataObj As DataObject = DataGridView6.GetClipboardContent()

                Dim data As String = TryCast(dataObj.GetData(DataFormats.UnicodeText), String)
                Clipboard.SetText(data, TextDataFormat.UnicodeText)
                With objSheet
                    ' The last row number is DataGridView6.RowCount plus one for the header line.
                    .Range("A2:" & ConvertToLetter(DataGridView6.ColumnCount) & DataGridView6.RowCount + 1, objRng).Select()

                    .Paste()
                    Clipboard.Clear()
                End With

                ' objSheet is released here, and the rest of the block reaches the sheet through
                ' ActiveSheet.
                releaseObject1(objSheet)

                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

                With Globals.ThisAddIn.Application.ActiveSheet
                    .UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
                    .UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                    .Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                End With

                Try

                    For i = 0 To StringColList.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(StringColList(i) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                    Next

                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
                Catch ex As Exception

                End Try

                Try

                    ' Right alignment and the Comma style are applied to each Decimal column of
                    ' the sixth grid.
                    For i = 0 To DecimalColList.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(DecimalColList(i) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    Next

                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
                Catch ex As Exception

                End Try

                ' Row 1 stays frozen on the sixth sheet.
                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                With Globals.ThisAddIn.Application.ActiveSheet
                    .Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                    .Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                    .Cells(1, 1).EntireRow.font.bold = True
                End With
                ' Width fit for the sixth sheet.
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
            Catch ex As Exception

            End Try
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            '7th
            Dim objWorksheet7 As Object = GlobalVariable1.objExcel.ActiveWorkbook.Worksheets.Add(After:=GlobalVariable1.objWorkBook.Sheets(GlobalVariable1.AVSheet))
            ' The seventh block pairs TabPages(6) with DataGridView7.
            Dim XSheetName7 As String = Nothing
            XSheetName7 = "eCT_" & TabControl1.TabPages(6).Text

            ' A failed rename here leaves the default name and adds no temp_sheetnames entry.
            Try
                Dim strNname7 As String = GlobalVariable1.ListOfSheetNames(XSheetName7)
                Globals.ThisAddIn.Application.ActiveSheet.Name = strNname7
                GlobalVariable1.temp_sheetnames.Add(strNname7)
            Catch

            End Try

            ''Adding Headers
            Try
                ' The headers for DataGridView7 are the column names of Ds.Tables(0).
                For x = 0 To GlobalVariable1.Ds.Tables(0).Columns.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, x + 1) = GlobalVariable1.Ds.Tables(0).Columns(x).ToString
                Next

                Dim DecimalColList As New ArrayList
                Dim StringColList As New ArrayList

                Try
                    ' DataGridView7 columns are classified by ValueType name in the same way as
                    ' the other grids.
                    For y As Integer = 0 To DataGridView7.Columns.Count - 1
                        Dim columnType As Type
                        columnType = DataGridView7.Columns(y).ValueType
                        If columnType.Name = "String" Or columnType.Name = "Char" Then
                            Continue For
                        End If
                        If columnType.Name = "Decimal" Then
                            DecimalColList.Add(DataGridView7.Columns(y).Index)
                        Else
                            StringColList.Add(DataGridView7.Columns(y).Index)
                        End If
                    Next
                Catch ex As Exception
                End Try

                Dim objSheet As Object = Globals.ThisAddIn.Application.ActiveSheet
                Dim objRng As Object = System.Reflection.Missing.Value
                With objSheet
                    .Range("A1", objRng).EntireRow.Font.Bold = True
                End With
                Me.DataGridView7.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText

                'Selecting the DataGridView contents Then copying that Selection
                DataGridView7.SelectAll()
                ' The whole DataGridView7 is selected and copied without header text.
                Dim dataObj As DataObject = DataGridView7.GetClipboardContent()

                Dim data As String = TryCast(dataObj.GetData(DataFormats.UnicodeText), String)
                Clipboard.SetText(data, TextDataFormat.UnicodeText)
                With objSheet
                    ' With 7 columns and 100 rows, and ConvertToLetter giving G, the target is
                    ' A2:G101.
                    .Range("A2:" & ConvertToLetter(DataGridView7.ColumnCount) & DataGridView7.RowCount + 1, objRng).Select()

                    .Paste()
                    Clipboard.Clear()
                End With

                ' The extra sheet reference is released before the formatting passes.
                releaseObject1(objSheet)

                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

                With Globals.ThisAddIn.Application.ActiveSheet
                    .UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
                    .UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                    .Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                End With

                Try

                    For i = 0 To StringColList.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(StringColList(i) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                    Next

                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
                Catch ex As Exception

                End Try

                Try

                    ' Decimal columns of the seventh grid are shown in the Comma style.
                    For i = 0 To DecimalColList.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(DecimalColList(i) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    Next

                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
                Catch ex As Exception

                End Try

                ' Row 2 is selected so that the header row of the seventh sheet stays frozen.
                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                With Globals.ThisAddIn.Application.ActiveSheet
                    .Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                    .Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                    .Cells(1, 1).EntireRow.font.bold = True
                End With
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
            Catch ex As Exception

            End Try
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            '8th
            Dim objWorksheet8 As Object = GlobalVariable1.objExcel.ActiveWorkbook.Worksheets.Add(After:=GlobalVariable1.objWorkBook.Sheets(GlobalVariable1.AVSheet))
            ' The eighth block pairs TabPages(7) with DataGridView8.
            Dim XSheetName8 As String = Nothing
            XSheetName8 = "eCT_" & TabControl1.TabPages(7).Text

            ' A rename failure here is swallowed like in the other blocks.
            Try
                Dim strNname8 As String = GlobalVariable1.ListOfSheetNames(XSheetName8)
                Globals.ThisAddIn.Application.ActiveSheet.Name = strNname8
                GlobalVariable1.temp_sheetnames.Add(strNname8)
            Catch

            End Try

            ''Adding Headers
            Try
                ' The eighth sheet's headers also come from Ds.Tables(0).
                For x = 0 To GlobalVariable1.Ds.Tables(0).Columns.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, x + 1) = GlobalVariable1.Ds.Tables(0).Columns(x).ToString
                Next

                Dim DecimalColList As New ArrayList
                Dim StringColList As New ArrayList

                Try
                    ' A Nothing ValueType in DataGridView8 ends this scan early.
                    For y As Integer = 0 To DataGridView8.Columns.Count - 1
                        Dim columnType As Type
                        columnType = DataGridView8.Columns(y).ValueType
                        If columnType.Name = "String" Or columnType.Name = "Char" Then
                            Continue For
                        End If
                        If columnType.Name = "Decimal" Then
                            DecimalColList.Add(DataGridView8.Columns(y).Index)
                        Else
                            StringColList.Add(DataGridView8.Columns(y).Index)
                        End If
                    Next
                Catch ex As Exception
                End Try

                Dim objSheet As Object = Globals.ThisAddIn.Application.ActiveSheet
                Dim objRng As Object = System.Reflection.Missing.Value
                With objSheet
                    .Range("A1", objRng).EntireRow.Font.Bold = True
                End With
                Me.DataGridView8.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText

                'Selecting the DataGridView contents Then copying that Selection
                DataGridView8.SelectAll()
                ' The copy of DataGridView8 is taken from its full selection.
                Dim dataObj As DataObject = DataGridView8.GetClipboardContent()

                Dim data As String = TryCast(dataObj.GetData(DataFormats.UnicodeText), String)
                Clipboard.SetText(data, TextDataFormat.UnicodeText)
                With objSheet
                    ' The row part is DataGridView8.RowCount + 1, because the data starts at row
                    ' 2.
                    .Range("A2:" & ConvertToLetter(DataGridView8.ColumnCount) & DataGridView8.RowCount + 1, objRng).Select()

                    .Paste()
                    Clipboard.Clear()
                End With

                ' objSheet is released here, and later steps use ActiveSheet.
                releaseObject1(objSheet)

                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

                With Globals.ThisAddIn.Application.ActiveSheet
                    .UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
                    .UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                    .Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                End With

                Try

                    For i = 0 To StringColList.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(StringColList(i) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                    Next

                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
                Catch ex As Exception

                End Try

                Try

                    ' Decimal columns of the eighth grid get the Comma style.
                    For i = 0 To DecimalColList.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(DecimalColList(i) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    Next

                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
                Catch ex As Exception

                End Try

                ' Row 2 is selected so that the header row of the eighth sheet stays frozen.
                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                With Globals.ThisAddIn.Application.ActiveSheet
                    .Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                    .Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                    .Cells(1, 1).EntireRow.font.bold = True
                End With
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
            Catch ex As Exception

            End Try
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            '9th
            Dim objWorksheet9 As Object = GlobalVariable1.objExcel.ActiveWorkbook.Worksheets.Add(After:=GlobalVariable1.objWorkBook.Sheets(GlobalVariable1.AVSheet))
            ' The ninth block pairs TabPages(8) with DataGridView9. Its sheet ends up directly
            ' after AVSheet, before all the others.
            Dim XSheetName9 As String = Nothing
            XSheetName9 = "eCT_" & TabControl1.TabPages(8).Text

            ' A failed rename for the last sheet is swallowed like the others.
            Try
                Dim strNname9 As String = GlobalVariable1.ListOfSheetNames(XSheetName9)
                Globals.ThisAddIn.Application.ActiveSheet.Name = strNname9
                GlobalVariable1.temp_sheetnames.Add(strNname9)
            Catch

            End Try

            ''Adding Headers
            Try
                ' The ninth sheet's headers come from Ds.Tables(0).
                For x = 0 To GlobalVariable1.Ds.Tables(0).Columns.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, x + 1) = GlobalVariable1.Ds.Tables(0).Columns(x).ToString
                Next

                Dim DecimalColList As New ArrayList
                Dim StringColList As New ArrayList

                Try
                    ' The columns of DataGridView9 are sorted into the two alignment lists.
                    For y As Integer = 0 To DataGridView9.Columns.Count - 1
                        Dim columnType As Type
                        columnType = DataGridView9.Columns(y).ValueType
                        If columnType.Name = "String" Or columnType.Name = "Char" Then
                            Continue For
                        End If
                        If columnType.Name = "Decimal" Then
                            DecimalColList.Add(DataGridView9.Columns(y).Index)
                        Else
                            StringColList.Add(DataGridView9.Columns(y).Index)
                        End If
                    Next
                Catch ex As Exception
                End Try

                Dim objSheet As Object = Globals.ThisAddIn.Application.ActiveSheet
                Dim objRng As Object = System.Reflection.Missing.Value
                With objSheet
                    .Range("A1", objRng).EntireRow.Font.Bold = True
                End With
                Me.DataGridView9.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText

                'Selecting the DataGridView contents Then copying that Selection
                DataGridView9.SelectAll()
                ' All of DataGridView9 is selected and copied without header text.
                Dim dataObj As DataObject = DataGridView9.GetClipboardContent()

                Dim data As String = TryCast(dataObj.GetData(DataFormats.UnicodeText), String)
                Clipboard.SetText(data, TextDataFormat.UnicodeText)
                With objSheet
                    ' For DataGridView9, 2 columns and 3 rows give A2:B4 if ConvertToLetter
                    ' returns B.
                    .Range("A2:" & ConvertToLetter(DataGridView9.ColumnCount) & DataGridView9.RowCount + 1, objRng).Select()

                    .Paste()
                    Clipboard.Clear()
                End With

                ' The last block's sheet reference is released here.
                releaseObject1(objSheet)

                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

                With Globals.ThisAddIn.Application.ActiveSheet
                    .UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
                    .UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                    .Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                End With

                Try

                    For i = 0 To StringColList.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(StringColList(i) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                    Next

                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
                Catch ex As Exception

                End Try

                Try

                    ' Decimal columns of the ninth grid are styled with Comma.
                    For i = 0 To DecimalColList.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.columns(DecimalColList(i) + 1).select()
                        Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    Next

                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
                Catch ex As Exception

                End Try

                ' Row 2 is selected so that the header row of the last sheet stays frozen.
                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                With Globals.ThisAddIn.Application.ActiveSheet
                    .Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                    .Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                    .Cells(1, 1).EntireRow.font.bold = True
                End With
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
            Catch ex As Exception

            End Try

            ' The form closes only when no exception escaped to the outer Catch during the nine
            ' blocks.
            Me.Close()

        Catch ex As Exception

        End Try
    End Sub



    ''' <summary>
    ''' Releases one COM reference and then forces a garbage collection, so callers must not use the
    ''' object afterwards.
    ''' </summary>
    Private Sub releaseObject1(ByVal obj As Object)
        Try
            ' ReleaseComObject decrements the reference count of the runtime callable wrapper.
            ' Once that count reaches zero, the wrapper lets go of the Excel object.
            System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            ' obj is passed ByVal, so setting it to Nothing clears only this parameter, and the
            ' caller's variable still holds the released wrapper.
            obj = Nothing
        Catch ex As Exception
            ' A failed release is swallowed here, and the Finally block still runs.
            obj = Nothing
        Finally
            ' GC.Collect runs whether or not the release succeeded, which also collects other
            ' wrappers that are no longer referenced.
            GC.Collect()
        End Try
    End Sub
End Class

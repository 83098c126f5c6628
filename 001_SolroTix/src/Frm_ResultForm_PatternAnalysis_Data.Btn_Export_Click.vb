' Exports up to six result grids into new worksheets of the add-in's Excel application, one sheet
' per grid, in a fixed order. Each grid goes through the same sequence. If it is empty, a message
' is shown. Otherwise a sheet is added and named through GlobalVariable1.ListOfSheetNames, given a
' header row from the first table of GlobalVariable1.Ds, and filled cell by cell, with
' decimal-looking grid values rewritten in place. The grid's text is then pasted over the same
' block from the clipboard, and the sheet is formatted. Nearly every step sits in a Try whose
' Catch discards the error, so a failure skips the rest of that grid's steps and the next grid
' still runs. Option Compare Text makes = comparisons on strings ignore case, which affects the
' Tag and flag tests below but not String.Contains.
Option Compare Text

Imports System.ComponentModel
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports System.Reflection

Partial Public Class Frm_ResultForm_PatternAnalysis_Data
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Runs when Btn_Export is clicked and handles the quadrants strictly in order 1 to 6, each
    ''' inside its own Try. An exception in one quadrant therefore drops only the rest of that
    ''' quadrant's steps. The form is closed only after every quadrant has been attempted, so all
    ''' six grids must still hold their rows until the last paste is done.
    ''' </summary>
    Public Sub Btn_Export_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Export.Click

        ' The progress bar is started once for the whole export and never restarted between
        ' quadrants. Each empty quadrant, the normal end and the outer Catch all call
        ' EndProgressBar, so it can run several times in one click and must tolerate that.
        STartProgressBar()

        Try

            ' With alerts off, Excel does not stop on confirmation dialogs while sheets are added,
            ' renamed and pasted into. With screen updating off, the many cell writes and
            ' selections below cause no redraws. Both settings are turned back on only at the very
            ' end, after the outer Try, which the normal path and the Catch path both reach.
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Globals.ThisAddIn.Application.ScreenUpdating = False



            '==================================================================================
            'Quadrant 1  ========>>>>Upper Left

            Try

                ' RowCount counts every row the grid holds, including a new-row placeholder when
                ' the grid allows adding rows. Only a grid with no rows at all skips the quadrant,
                ' and in that case no worksheet is added for it.
                If DataGridView1.RowCount = 0 Then

                    ' The bar is ended before the message box so it does not keep running behind
                    ' the dialog. Control then falls through to quadrant 2 instead of leaving the
                    ' method.
                    EndProgressBar()

                    MessageBox.Show("Quadrant 1 : No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

                Else
                    'Creating New WorkSheet with Table Name and Selecting

                    Try

                        ' Adding a worksheet makes it the active sheet, and every later
                        ' ActiveSheet call in this quadrant relies on that. The first attempt
                        ' places the sheet after GlobalVariable1.AVSheet of objWorkBook. AVSheet
                        ' is not changed here, so each quadrant's sheet lands right after that
                        ' same sheet, and when this path works every time the later quadrants end
                        ' up nearer to it than the earlier ones.
                        GlobalVariable1.objExcel.ActiveWorkbook.Worksheets.Add(After:=GlobalVariable1.objWorkBook.Sheets(GlobalVariable1.AVSheet))

                    Catch ex As Exception

                        ' This fallback runs when the positioned add fails for any reason. It adds
                        ' a sheet to the add-in application's active workbook at Excel's default
                        ' position, which is before the active sheet.
                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add()

                    End Try

                    Dim FileName As String

                    FileName = ""
                    ' When Svr_sCAAT_Active is True the lookup key stays an empty string.
                    ' Otherwise the key is the caption of the tab at index 0, which ties quadrant
                    ' 1 to the first tab, so reordering the tabs changes which name each sheet
                    ' receives.
                    If Server_Connection.Svr_sCAAT_Active = False Then
                        FileName = TabControl1.TabPages(0).Text
                    End If
                    ' Any failure in the name lookup or in the rename is swallowed, for example a
                    ' name Excel rejects. The sheet then keeps the name Excel gave it when it was
                    ' added.
                    Try
                        Dim s1_colname As String
                        s1_colname = GlobalVariable1.ListOfSheetNames(FileName)
                        Globals.ThisAddIn.Application.ActiveSheet.Name = s1_colname
                    Catch

                    End Try

                    ' Headers come from the columns of the first table in GlobalVariable1.Ds, not
                    ' from DataGridView1. Every quadrant's sheet therefore gets the same row 1,
                    ' and it lines up with the data only while the grid shows those columns in the
                    ' same order. DataColumn.ToString supplies the column name.
                    For i = 0 To GlobalVariable1.Ds.Tables(0).Columns.Count - 1

                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, i + 1).value = GlobalVariable1.Ds.Tables(0).Columns.Item(i).ToString

                    Next i

                    ' Collects the zero-based indexes of grid columns whose Tag marks them
                    ' numeric; only the right-alignment step later reads them. Under Option
                    ' Compare Text the late-bound tests against "N", "c" and "D" ignore case, so a
                    ' Tag of "C" or "n" also matches. A Tag of Nothing compares as an empty string
                    ' and matches none.
                    Dim NumColNO As New ArrayList
                    Try
                        'For Pattern Analysis
                        'if any column is Amount than it is with Tag N or C or D
                        ' it means any column Numeric
                        For Each column As DataGridViewColumn In DataGridView1.Columns
                            ' Or evaluates all three comparisons for every column. If an exception
                            ' occurs, NumColNO keeps only the indexes added before it.
                            If column.Tag = "N" Or column.Tag = "c" Or column.Tag = "D" Then
                                NumColNO.Add(column.Index)
                            End If
                        Next
                    Catch ex As Exception

                    End Try

                    ' Each grid cell is written to sheet row iRowCount + 2 and column ijCol + 1,
                    ' because Excel counts from 1 and row 1 holds the headers. Grid row 0, column
                    ' 0 therefore goes to A2.
                    For iRowCount = 0 To Me.DataGridView1.Rows.Count - 1

                        Dim str As String

                        str = Nothing
                        For ijCol = 0 To Me.DataGridView1.Columns.Count - 1
                            Try
                                ' A cell whose Value is Nothing throws here on ToString. The Catch
                                ' then writes that empty value, which leaves the Excel cell blank.
                                str = DataGridView1.Rows(iRowCount).Cells(ijCol).Value.ToString
                                str = str.Replace(vbCr, "")

                                ' A dot is the only test for a decimal. Text with a dot is parsed
                                ' by CDec under the current culture; if that fails, as with
                                ' "1.2.3" or any non-number, the Catch writes the original value
                                ' unchanged. Text without a dot, including whole numbers such as
                                ' "12", is written as it stands.
                                If str.Contains(".") = True Then
                                    Dim xstr As Decimal
                                    xstr = CDec(str)


                                    ' The parsed number is written back into the grid cell itself
                                    ' as "{0:n}" text, with group separators and two decimals in
                                    ' the current culture. Under an English culture "1234.5"
                                    ' becomes "1,234.50". This changes what the grid shows and
                                    ' what is copied to the clipboard below.
                                    DataGridView1.Rows(iRowCount).Cells(ijCol).Value = String.Format("{0:n}", xstr)

                                    Globals.ThisAddIn.Application.ActiveSheet.cells(iRowCount + 2, ijCol + 1).value = DataGridView1.Rows(iRowCount).Cells(ijCol).Value
                                Else

                                    Globals.ThisAddIn.Application.ActiveSheet.cells(iRowCount + 2, ijCol + 1).value = DataGridView1.Rows(iRowCount).Cells(ijCol).Value

                                End If

                            Catch ex As Exception
                                ' Reached when ToString throws on Nothing or CDec rejects the
                                ' text. The grid value is written untouched, so no cell of the
                                ' block is skipped.
                                Globals.ThisAddIn.Application.ActiveSheet.cells(iRowCount + 2, ijCol + 1).value = DataGridView1.Rows(iRowCount).Cells(ijCol).Value
                            End Try

                        Next


                    Next iRowCount

                    'MakeTopRowBold
                    Dim xlSheet As Object

                    ' xlSheet and xRng refer to the same active worksheet object. xRng is used for
                    ' the header, the paste range and the paste itself, and it is set to Nothing
                    ' before xlSheet is handed to releaseObject1.
                    xlSheet = Globals.ThisAddIn.Application.ActiveSheet

                    Dim misValue As Object = System.Reflection.Missing.Value

                    Dim xRng As Object

                    xRng = xlSheet

                    ' Missing.Value fills the optional second argument of Range, so the range is
                    ' just A1. Its entire row is bolded as the header row.
                    xRng.Range("A1", misValue).EntireRow.Font.Bold = True

                    'Copy and Paste DataGridView into Excel Sheet
                    Me.DataGridView1.SelectAll()

                    ' Header text is left out of the copy because row 1 already holds headers from
                    ' the data set. The copied text is tab-separated, with one line per grid row.
                    DataGridView1.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText

                    ' The content is built from the cells just selected by SelectAll. It therefore
                    ' includes the values the cell loop above rewrote in "{0:n}" form.
                    Dim dataObj As DataObject = DataGridView1.GetClipboardContent()

                    ' TryCast yields Nothing if the content has no Unicode text, and
                    ' GetClipboardContent returns Nothing when no cells are selected. Either way
                    ' the next line throws, which ends quadrant 1 at its outer Catch before any
                    ' formatting is applied.
                    Dim str1 As String = TryCast(dataObj.GetData(DataFormats.UnicodeText), String)

                    ' Removing every carriage return turns the CR LF row breaks into bare line
                    ' feeds. It also strips carriage returns inside cell text, as the cell loop
                    ' above did.
                    str1 = str1.Replace(vbCr, "")

                    Clipboard.SetText(str1, TextDataFormat.UnicodeText)

                    ' The target block starts at A2 and spans the grid's column and row counts.
                    ' Because + binds tighter than &, RowCount + 1 is summed before joining, so 3
                    ' columns and 10 rows give "A2:" & ConvertToLetter(3) & "11". This is the same
                    ' block the cell loop filled, so the pasted text replaces what that loop
                    ' wrote.
                    xRng.Range("A2:" & ConvertToLetter(Me.DataGridView1.ColumnCount) & Me.DataGridView1.RowCount + 1, misValue).Select()

                    ' Worksheet.Paste puts the clipboard into the current selection, which is why
                    ' the target range is selected on the line before. The clipboard is cleared
                    ' right after so the grid text does not stay there.
                    xRng.Paste()
                    'Clearing Clipboard
                    Clipboard.Clear()

                    xRng = Nothing

                    ' releaseObject1 gets the sheet reference only after xRng has been cleared.
                    ' The formatting that follows reaches the sheet again through ActiveSheet, not
                    ' through xlSheet.
                    releaseObject1(xlSheet)


                    ' The order of the formatting steps matters. The whole used range is set to
                    ' top and left first, then column A and the header row, then the numeric
                    ' columns. Each later setting overrides the earlier ones for the cells it
                    ' covers.
                    Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                    Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
                    Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft

                    Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft


                    ' Selecting row 2 before setting FreezePanes freezes everything above that
                    ' row. The header row then stays in view while the data scrolls.
                    Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                    Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True

                    'SELECT CELL A1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

                    'MAKENEWLY ADDED COLUMN HEADER  TO BE CENTRE ALIGNED
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                    ' The header row is centered both ways and bolded again. Autofit is repeated
                    ' afterwards so the column widths fit the final bold headers.
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()


                    Try

                        ' NumColNO holds zero-based grid indexes, hence the + 1; index 2 selects
                        ' column C. The whole column is right-aligned, which also overrides the
                        ' centering just applied to that column's header cell.
                        For i = 0 To NumColNO.Count - 1
                            Globals.ThisAddIn.Application.ActiveSheet.columns(NumColNO(i) + 1).select()
                            Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                            Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                        Next

                        ' An exception in the alignment loop skips the remaining columns and this
                        ' reselect of A1. It does not stop the percentage step below.
                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

                    Catch ex As Exception

                    End Try
                    'For Perc Convertion
                    Try
                        ' All cells are selected, and screen updating is turned off again, before
                        ' a scan that may select many cells.
                        Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()

                        Globals.ThisAddIn.Application.ScreenUpdating = False

                        Dim headerText As String = Nothing
                        ' Despite its name, row_count is a column number. Row 1 is checked from
                        ' column 50 down to column 1, so a header beyond column 50 is never
                        ' examined.
                        Dim row_count As Integer = 50
                        Do

                            ' An empty header cell yields Nothing, and the Contains call below
                            ' then throws. The inner Catch skips that column and the scan goes on.
                            headerText = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, row_count).Value

                            Try
                                ' String.Contains is an ordinal, case-sensitive check that Option
                                ' Compare Text does not affect. Only headers containing "Perc"
                                ' with exactly that casing match.
                                If headerText.Contains("Perc") = True Then
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, row_count).Select()
                                    Dim selst As Object
                                    ' The address of the selected header cell goes through
                                    ' GlobalVariable1.REMOVEALPHA, and the result is used as the
                                    ' key for Columns to reach the whole column. That column then
                                    ' gets Excel's built-in "Comma" style. A failure in any of
                                    ' these calls skips only this column.
                                    selst = Globals.ThisAddIn.Application.Selection.Address
                                    selst = GlobalVariable1.REMOVEALPHA(selst)
                                    Globals.ThisAddIn.Application.ActiveSheet.Columns("" & selst & "").EntireColumn.Select()
                                    Globals.ThisAddIn.Application.Selection.Style = "Comma"
                                End If
                            Catch ex As Exception

                            End Try

                            ' Decrementing until the condition fails visits each column from 50
                            ' down to 1 exactly once.
                            row_count -= 1
                        Loop While row_count >= 1
                        ' Cells here comes from Application, which resolves to the active sheet,
                        ' so A1 is the selection when the quadrant ends.
                        Globals.ThisAddIn.Application.Cells(1, 1).Select()

                    Catch ex As Exception

                    End Try

                End If
                'Quardrant 1 Ends With The Above End if

            Catch ex As Exception

            End Try
            '============End of Pattern 1 =========================================


            '==================================================================================
            'Quadrant 2  ========>>>>Upper Right

            Try

                ' Quadrant 2 repeats quadrant 1's steps with DataGridView2. An empty grid ends the
                ' bar and shows a message, but quadrants 3 to 6 still run.
                If DataGridView2.RowCount = 0 Then

                    EndProgressBar()

                    MessageBox.Show("Quadrant 2 : No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

                Else
                    'Creating New WorkSheet with Table Name and Selecting

                    Try

                        ' As in quadrant 1, the new sheet becomes the active sheet. Every
                        ' ActiveSheet below now means quadrant 2's sheet, and quadrant 1's sheet
                        ' is left as it was.
                        GlobalVariable1.objExcel.ActiveWorkbook.Worksheets.Add(After:=GlobalVariable1.objWorkBook.Sheets(GlobalVariable1.AVSheet))

                    Catch ex As Exception

                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add()

                    End Try

                    Dim FileName As String

                    FileName = ""
                    If Server_Connection.Svr_sCAAT_Active = False Then
                        ' Quadrant 2 takes its sheet-name key from the caption of the tab at index
                        ' 1. With the server connection active the key stays empty.
                        FileName = TabControl1.TabPages(1).Text
                    End If
                    Try
                        Dim s1_colname As String
                        s1_colname = GlobalVariable1.ListOfSheetNames(FileName)
                        Globals.ThisAddIn.Application.ActiveSheet.Name = s1_colname
                    Catch

                    End Try

                    ' The same header row from the first table of GlobalVariable1.Ds is written
                    ' again, whatever columns DataGridView2 holds.
                    For i = 0 To GlobalVariable1.Ds.Tables(0).Columns.Count - 1

                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, i + 1).value = GlobalVariable1.Ds.Tables(0).Columns.Item(i).ToString

                    Next i

                    Dim NumColNO As New ArrayList
                    Try
                        'For Pattern Analysis
                        'if any column is Amount than it is with Tag N or C or D
                        ' it means any column Numeric
                        For Each column As DataGridViewColumn In DataGridView2.Columns
                            ' Under Option Compare Text, "c" also matches a Tag of "C". The
                            ' indexes gathered here apply only to this quadrant's sheet.
                            If column.Tag = "N" Or column.Tag = "c" Or column.Tag = "D" Then
                                NumColNO.Add(column.Index)
                            End If
                        Next
                    Catch ex As Exception

                    End Try

                    ' StRow fixes the first grid row copied. At 0, the grid's first row lands in
                    ' sheet row 2.
                    Dim StRow As Integer
                    StRow = 0

                    For iRowCount = StRow To Me.DataGridView2.Rows.Count - 1

                        Dim str As String

                        str = Nothing
                        For ijCol = 0 To Me.DataGridView2.Columns.Count - 1
                            Try
                                ' A Nothing value throws here and falls to the Catch, which writes
                                ' the empty value.
                                str = DataGridView2.Rows(iRowCount).Cells(ijCol).Value.ToString
                                str = str.Replace(vbCr, "")

                                If str.Contains(".") = True Then
                                    Dim xstr As Decimal
                                    xstr = CDec(str)


                                    ' Decimal-looking text is written back into DataGridView2 in
                                    ' "{0:n}" form, so "0.5" becomes "0.50" under an English
                                    ' culture.
                                    DataGridView2.Rows(iRowCount).Cells(ijCol).Value = String.Format("{0:n}", xstr)

                                    Globals.ThisAddIn.Application.ActiveSheet.cells(iRowCount + 2, ijCol + 1).value = DataGridView2.Rows(iRowCount).Cells(ijCol).Value
                                Else

                                    Globals.ThisAddIn.Application.ActiveSheet.cells(iRowCount + 2, ijCol + 1).value = DataGridView2.Rows(iRowCount).Cells(ijCol).Value

                                End If

                            Catch ex As Exception
                                ' Failed parses, such as text with several dots, reach here and
                                ' are written unchanged.
                                Globals.ThisAddIn.Application.ActiveSheet.cells(iRowCount + 2, ijCol + 1).value = DataGridView2.Rows(iRowCount).Cells(ijCol).Value
                            End Try

                        Next


                    Next iRowCount

                    'MakeTopRowBold
                    Dim xlSheet As Object

                    xlSheet = Globals.ThisAddIn.Application.ActiveSheet

                    Dim misValue As Object = System.Reflection.Missing.Value

                    Dim xRng As Object

                    xRng = xlSheet

                    xRng.Range("A1", misValue).EntireRow.Font.Bold = True

                    'Copy and Paste DataGridView into Excel Sheet
                    Me.DataGridView2.SelectAll()

                    DataGridView2.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText

                    ' If DataGridView2 has nothing to copy, dataObj or str1 is Nothing and the
                    ' next uses throw. Quadrant 2 then ends at its outer Catch with its sheet
                    ' filled but not formatted.
                    Dim dataObj As DataObject = DataGridView2.GetClipboardContent()

                    Dim str1 As String = TryCast(dataObj.GetData(DataFormats.UnicodeText), String)

                    str1 = str1.Replace(vbCr, "")

                    Clipboard.SetText(str1, TextDataFormat.UnicodeText)

                    ' For 5 columns and 1 row the range reads "A2:" & ConvertToLetter(5) & "2", a
                    ' single row starting at A2.
                    xRng.Range("A2:" & ConvertToLetter(Me.DataGridView2.ColumnCount) & Me.DataGridView2.RowCount + 1, misValue).Select()

                    ' The paste lands in the range selected on the line before.
                    xRng.Paste()
                    'Clearing Clipboard
                    Clipboard.Clear()

                    xRng = Nothing

                    ' After releaseObject1, the formatting reaches the sheet again through
                    ' ActiveSheet, which is still quadrant 2's sheet.
                    releaseObject1(xlSheet)


                    Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                    Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
                    Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft

                    Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft


                    Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                    ' FreezePanes acts on the active window, so this sheet must still be active
                    ' here. Nothing since the add has switched sheets.
                    Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True

                    'SELECT CELL A1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

                    'MAKENEWLY ADDED COLUMN HEADER  TO BE CENTRE ALIGNED
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                    ' Centering the header row comes after the used-range alignment, so it
                    ' overrides the top and left setting for row 1.
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True

                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()


                    Try

                        For i = 0 To NumColNO.Count - 1
                            ' A grid index of 0 maps to column A and overrides the left alignment
                            ' set for column A above.
                            Globals.ThisAddIn.Application.ActiveSheet.columns(NumColNO(i) + 1).select()
                            Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                            Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                        Next

                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

                    Catch ex As Exception

                    End Try
                    'For Perc Convertion
                    Try
                        Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()

                        Globals.ThisAddIn.Application.ScreenUpdating = False

                        Dim headerText As String = Nothing
                        ' The scan covers only row 1, from column 50 down to 1.
                        Dim row_count As Integer = 50
                        Do

                            headerText = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, row_count).Value

                            Try
                                ' Only header text containing "Perc" in that exact case passes;
                                ' other columns keep their current style.
                                If headerText.Contains("Perc") = True Then
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, row_count).Select()
                                    Dim selst As Object
                                    selst = Globals.ThisAddIn.Application.Selection.Address
                                    selst = GlobalVariable1.REMOVEALPHA(selst)
                                    Globals.ThisAddIn.Application.ActiveSheet.Columns("" & selst & "").EntireColumn.Select()
                                    ' Comma style changes the number display for the whole column,
                                    ' its header cell included.
                                    Globals.ThisAddIn.Application.Selection.Style = "Comma"
                                End If
                            Catch ex As Exception

                            End Try

                            row_count -= 1
                        Loop While row_count >= 1
                        ' A1 is left selected when quadrant 2 ends.
                        Globals.ThisAddIn.Application.Cells(1, 1).Select()

                    Catch ex As Exception

                    End Try

                End If
                'Quardrant 2 Ends With The Above End if

            Catch ex As Exception

            End Try
            '============End of Pattern 2 =========================================


            '==================================================================================
            'Quadrant 3  ========>>>>Lower Left

            Try

                ' Quadrant 3 follows the same steps with DataGridView3 and the tab at index 2.
                If DataGridView3.RowCount = 0 Then

                    EndProgressBar()

                    MessageBox.Show("Quadrant 3 : No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

                Else
                    'Creating New WorkSheet with Table Name and Selecting

                    Try

                        ' If neither workbook reference works, the fallback's exception escapes
                        ' its Catch and ends quadrant 3 at its outer Catch. None of this
                        ' quadrant's data then reaches a sheet.
                        GlobalVariable1.objExcel.ActiveWorkbook.Worksheets.Add(After:=GlobalVariable1.objWorkBook.Sheets(GlobalVariable1.AVSheet))

                    Catch ex As Exception

                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add()

                    End Try

                    Dim FileName As String

                    FileName = ""
                    If Server_Connection.Svr_sCAAT_Active = False Then
                        ' The key is the caption of the third tab, or the empty string while the
                        ' server connection is active.
                        FileName = TabControl1.TabPages(2).Text
                    End If
                    Try
                        Dim s1_colname As String
                        s1_colname = GlobalVariable1.ListOfSheetNames(FileName)
                        ' If two quadrants resolve to the same sheet name, Excel refuses the
                        ' second rename. Because the error is swallowed, that sheet keeps its
                        ' default name.
                        Globals.ThisAddIn.Application.ActiveSheet.Name = s1_colname
                    Catch

                    End Try

                    For i = 0 To GlobalVariable1.Ds.Tables(0).Columns.Count - 1

                        ' Header cells are filled left to right from column A, one per data set
                        ' column.
                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, i + 1).value = GlobalVariable1.Ds.Tables(0).Columns.Item(i).ToString

                    Next i

                    Dim NumColNO As New ArrayList
                    Try
                        'For Pattern Analysis
                        'if any column is Amount than it is with Tag N or C or D
                        ' it means any column Numeric
                        For Each column As DataGridViewColumn In DataGridView3.Columns
                            ' The matching indexes are gathered before any cell is written; only
                            ' the right-alignment step reads them.
                            If column.Tag = "N" Or column.Tag = "c" Or column.Tag = "D" Then
                                NumColNO.Add(column.Index)
                            End If
                        Next
                    Catch ex As Exception

                    End Try

                    Dim StRow As Integer
                    StRow = 0

                    ' A For loop evaluates its upper bound once when the loop starts, so rows
                    ' added to the grid during the loop would not be written.
                    For iRowCount = StRow To Me.DataGridView3.Rows.Count - 1

                        Dim str As String

                        str = Nothing
                        For ijCol = 0 To Me.DataGridView3.Columns.Count - 1
                            Try
                                str = DataGridView3.Rows(iRowCount).Cells(ijCol).Value.ToString
                                str = str.Replace(vbCr, "")

                                ' "12" has no dot and goes straight through; "12.5" is parsed and
                                ' becomes "12.50".
                                If str.Contains(".") = True Then
                                    Dim xstr As Decimal
                                    xstr = CDec(str)


                                    ' The grid keeps the reformatted text after the export, until
                                    ' the form is closed at the end of this method.
                                    DataGridView3.Rows(iRowCount).Cells(ijCol).Value = String.Format("{0:n}", xstr)

                                    Globals.ThisAddIn.Application.ActiveSheet.cells(iRowCount + 2, ijCol + 1).value = DataGridView3.Rows(iRowCount).Cells(ijCol).Value
                                Else

                                    Globals.ThisAddIn.Application.ActiveSheet.cells(iRowCount + 2, ijCol + 1).value = DataGridView3.Rows(iRowCount).Cells(ijCol).Value

                                End If

                            Catch ex As Exception
                                ' Reached when a value is Nothing or is not a decimal, and writes
                                ' it unchanged.
                                Globals.ThisAddIn.Application.ActiveSheet.cells(iRowCount + 2, ijCol + 1).value = DataGridView3.Rows(iRowCount).Cells(ijCol).Value
                            End Try

                        Next


                    Next iRowCount

                    'MakeTopRowBold
                    Dim xlSheet As Object

                    xlSheet = Globals.ThisAddIn.Application.ActiveSheet

                    Dim misValue As Object = System.Reflection.Missing.Value

                    Dim xRng As Object

                    xRng = xlSheet

                    xRng.Range("A1", misValue).EntireRow.Font.Bold = True

                    'Copy and Paste DataGridView into Excel Sheet
                    Me.DataGridView3.SelectAll()

                    DataGridView3.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText

                    ' EnableWithoutHeaderText on the line above keeps the column header line out
                    ' of this content.
                    Dim dataObj As DataObject = DataGridView3.GetClipboardContent()

                    Dim str1 As String = TryCast(dataObj.GetData(DataFormats.UnicodeText), String)

                    ' After carriage returns are removed, only line feeds separate the rows of the
                    ' pasted text.
                    str1 = str1.Replace(vbCr, "")

                    Clipboard.SetText(str1, TextDataFormat.UnicodeText)

                    ' This is the same block the cell loop filled, from A2 to the last grid column
                    ' at row RowCount + 1.
                    xRng.Range("A2:" & ConvertToLetter(Me.DataGridView3.ColumnCount) & Me.DataGridView3.RowCount + 1, misValue).Select()

                    xRng.Paste()
                    'Clearing Clipboard
                    Clipboard.Clear()

                    xRng = Nothing

                    ' The quadrant's sheet stays active after the release, and the formatting
                    ' below still acts through ActiveSheet.
                    releaseObject1(xlSheet)


                    ' Every quadrant sheet gets the same tab colour index.
                    Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                    Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
                    Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft

                    Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft


                    Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                    ' With row 2 selected, freezing panes keeps row 1 in view.
                    Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True

                    'SELECT CELL A1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

                    'MAKENEWLY ADDED COLUMN HEADER  TO BE CENTRE ALIGNED
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True

                    ' A second autofit resizes the columns after the header row has been centered
                    ' and bolded.
                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()


                    Try

                        For i = 0 To NumColNO.Count - 1
                            ' Each tagged column is selected in full and then right-aligned
                            ' through Selection rather than through a range variable.
                            Globals.ThisAddIn.Application.ActiveSheet.columns(NumColNO(i) + 1).select()
                            Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                            Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                        Next

                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

                    Catch ex As Exception

                    End Try
                    'For Perc Convertion
                    Try
                        Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()

                        Globals.ThisAddIn.Application.ScreenUpdating = False

                        Dim headerText As String = Nothing
                        ' Starting at 50 and counting down limits the scan to columns AX through
                        ' A.
                        Dim row_count As Integer = 50
                        Do

                            ' A numeric header is converted to a String on assignment, and an
                            ' empty header cell leaves Nothing.
                            headerText = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, row_count).Value

                            Try
                                If headerText.Contains("Perc") = True Then
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, row_count).Select()
                                    Dim selst As Object
                                    selst = Globals.ThisAddIn.Application.Selection.Address
                                    ' The value REMOVEALPHA returns picks the column that receives
                                    ' the style.
                                    selst = GlobalVariable1.REMOVEALPHA(selst)
                                    Globals.ThisAddIn.Application.ActiveSheet.Columns("" & selst & "").EntireColumn.Select()
                                    Globals.ThisAddIn.Application.Selection.Style = "Comma"
                                End If
                            Catch ex As Exception

                            End Try

                            row_count -= 1
                        Loop While row_count >= 1
                        ' A1 is left selected when quadrant 3 ends.
                        Globals.ThisAddIn.Application.Cells(1, 1).Select()

                    Catch ex As Exception

                    End Try

                End If
                'Quardrant 3 Ends With The Above End if

            Catch ex As Exception

            End Try
            '============End of Pattern 3 =========================================


            '==================================================================================
            'Quadrant 4  ========>>>>Lower Right

            Try

                ' Quadrant 4 uses DataGridView4 and the caption of the tab at index 3.
                If DataGridView4.RowCount = 0 Then

                    EndProgressBar()

                    MessageBox.Show("Quadrant 4 : No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

                Else
                    'Creating New WorkSheet with Table Name and Selecting

                    Try

                        ' This is the same positioned add as before; the new sheet becomes active
                        ' for the rest of quadrant 4.
                        GlobalVariable1.objExcel.ActiveWorkbook.Worksheets.Add(After:=GlobalVariable1.objWorkBook.Sheets(GlobalVariable1.AVSheet))

                    Catch ex As Exception

                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add()

                    End Try

                    Dim FileName As String

                    FileName = ""
                    If Server_Connection.Svr_sCAAT_Active = False Then
                        ' TabPages(3) is read outside the rename Try. If the control has fewer
                        ' than four tabs, the exception ends quadrant 4 at its outer Catch with an
                        ' empty, unnamed sheet already added.
                        FileName = TabControl1.TabPages(3).Text
                    End If
                    Try
                        Dim s1_colname As String
                        s1_colname = GlobalVariable1.ListOfSheetNames(FileName)
                        Globals.ThisAddIn.Application.ActiveSheet.Name = s1_colname
                    Catch

                    End Try

                    For i = 0 To GlobalVariable1.Ds.Tables(0).Columns.Count - 1

                        ' The header row again uses the data set's column names.
                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, i + 1).value = GlobalVariable1.Ds.Tables(0).Columns.Item(i).ToString

                    Next i

                    Dim NumColNO As New ArrayList
                    Try
                        'For Pattern Analysis
                        'if any column is Amount than it is with Tag N or C or D
                        ' it means any column Numeric
                        For Each column As DataGridViewColumn In DataGridView4.Columns
                            ' The Tag tests are late-bound on Object, so an untagged column, whose
                            ' Tag is Nothing, is treated as an empty string and skipped.
                            If column.Tag = "N" Or column.Tag = "c" Or column.Tag = "D" Then
                                NumColNO.Add(column.Index)
                            End If
                        Next
                    Catch ex As Exception

                    End Try

                    Dim StRow As Integer
                    StRow = 0

                    ' Grid row iRowCount maps to sheet row iRowCount + 2.
                    For iRowCount = StRow To Me.DataGridView4.Rows.Count - 1

                        Dim str As String

                        str = Nothing
                        For ijCol = 0 To Me.DataGridView4.Columns.Count - 1
                            Try
                                str = DataGridView4.Rows(iRowCount).Cells(ijCol).Value.ToString
                                str = str.Replace(vbCr, "")

                                ' Only the presence of a dot decides whether CDec is tried.
                                If str.Contains(".") = True Then
                                    Dim xstr As Decimal
                                    xstr = CDec(str)


                                    ' The reformatting stores a String in the grid cell, replacing
                                    ' whatever type of value the cell held before.
                                    DataGridView4.Rows(iRowCount).Cells(ijCol).Value = String.Format("{0:n}", xstr)

                                    Globals.ThisAddIn.Application.ActiveSheet.cells(iRowCount + 2, ijCol + 1).value = DataGridView4.Rows(iRowCount).Cells(ijCol).Value
                                Else

                                    Globals.ThisAddIn.Application.ActiveSheet.cells(iRowCount + 2, ijCol + 1).value = DataGridView4.Rows(iRowCount).Cells(ijCol).Value

                                End If

                            Catch ex As Exception
                                ' Fallback write of the original value.
                                Globals.ThisAddIn.Application.ActiveSheet.cells(iRowCount + 2, ijCol + 1).value = DataGridView4.Rows(iRowCount).Cells(ijCol).Value
                            End Try

                        Next


                    Next iRowCount

                    'MakeTopRowBold
                    Dim xlSheet As Object

                    xlSheet = Globals.ThisAddIn.Application.ActiveSheet

                    Dim misValue As Object = System.Reflection.Missing.Value

                    Dim xRng As Object

                    xRng = xlSheet

                    xRng.Range("A1", misValue).EntireRow.Font.Bold = True

                    'Copy and Paste DataGridView into Excel Sheet
                    Me.DataGridView4.SelectAll()

                    DataGridView4.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText

                    ' The copied content reflects the values the loop above rewrote, since the
                    ' grid cells were changed first.
                    Dim dataObj As DataObject = DataGridView4.GetClipboardContent()

                    Dim str1 As String = TryCast(dataObj.GetData(DataFormats.UnicodeText), String)

                    ' The line-feed-only text is put back on the clipboard as Unicode text for the
                    ' paste.
                    str1 = str1.Replace(vbCr, "")

                    Clipboard.SetText(str1, TextDataFormat.UnicodeText)

                    ' The range ends at row RowCount + 1 because the data begins one row below the
                    ' header.
                    xRng.Range("A2:" & ConvertToLetter(Me.DataGridView4.ColumnCount) & Me.DataGridView4.RowCount + 1, misValue).Select()

                    ' Worksheet.Paste fills the selected range, so the target must be selected
                    ' first.
                    xRng.Paste()
                    'Clearing Clipboard
                    Clipboard.Clear()

                    xRng = Nothing

                    ' The sheet object is passed for release only after the range variable has
                    ' been cleared.
                    releaseObject1(xlSheet)


                    Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                    ' The used range now spans the headers and the pasted data, so this alignment
                    ' covers both.
                    Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
                    Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft

                    Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft


                    Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                    ' This sheet keeps its frozen header row after other sheets are added.
                    Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True

                    'SELECT CELL A1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

                    'MAKENEWLY ADDED COLUMN HEADER  TO BE CENTRE ALIGNED
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True

                    ' A final autofit for the last header format.
                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()


                    Try

                        For i = 0 To NumColNO.Count - 1
                            ' Right-aligns each tagged column, one full column at a time.
                            Globals.ThisAddIn.Application.ActiveSheet.columns(NumColNO(i) + 1).select()
                            Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                            Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                        Next

                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

                    Catch ex As Exception

                    End Try
                    'For Perc Convertion
                    Try
                        Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()

                        Globals.ThisAddIn.Application.ScreenUpdating = False

                        Dim headerText As String = Nothing
                        ' Scans columns 50 down to 1, as in the other quadrants.
                        Dim row_count As Integer = 50
                        Do

                            headerText = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, row_count).Value

                            Try
                                ' The "Perc" check is case-sensitive, and a Nothing header throws
                                ' into the inner Catch.
                                If headerText.Contains("Perc") = True Then
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, row_count).Select()
                                    Dim selst As Object
                                    selst = Globals.ThisAddIn.Application.Selection.Address
                                    selst = GlobalVariable1.REMOVEALPHA(selst)
                                    Globals.ThisAddIn.Application.ActiveSheet.Columns("" & selst & "").EntireColumn.Select()
                                    ' Comma style is applied to the whole column picked by
                                    ' REMOVEALPHA's output.
                                    Globals.ThisAddIn.Application.Selection.Style = "Comma"
                                End If
                            Catch ex As Exception

                            End Try

                            row_count -= 1
                        Loop While row_count >= 1
                        ' A1 is left selected when quadrant 4 ends.
                        Globals.ThisAddIn.Application.Cells(1, 1).Select()

                    Catch ex As Exception

                    End Try

                End If
                'Quardrant 4 Ends With The Above End if

            Catch ex As Exception

            End Try
            '============End of Pattern 4 =========================================


            '==================================================================================
            'Quadrant 5  ========>>>>No  Join  Condition Checked

            Try

                ' Quadrant 5 exports DataGridView5 with the fixed key "All" instead of a tab
                ' caption, and its empty-grid message is labelled "All".
                If DataGridView5.RowCount = 0 Then

                    EndProgressBar()

                    MessageBox.Show("All : No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

                Else
                    'Creating New WorkSheet with Table Name and Selecting

                    Try

                        ' The new sheet goes after AVSheet's sheet and becomes the active sheet
                        ' for this quadrant.
                        GlobalVariable1.objExcel.ActiveWorkbook.Worksheets.Add(After:=GlobalVariable1.objWorkBook.Sheets(GlobalVariable1.AVSheet))

                    Catch ex As Exception

                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add()

                    End Try

                    Dim FileName As String

                    FileName = ""
                    If Server_Connection.Svr_sCAAT_Active = False Then
                        ' The fixed key "All" is looked up in ListOfSheetNames; with the server
                        ' connection active the key is left empty.
                        FileName = "All"
                    End If
                    Try
                        Dim s1_colname As String
                        s1_colname = GlobalVariable1.ListOfSheetNames(FileName)
                        Globals.ThisAddIn.Application.ActiveSheet.Name = s1_colname
                    Catch

                    End Try

                    For i = 0 To GlobalVariable1.Ds.Tables(0).Columns.Count - 1

                        ' The header row is the same as on all the other sheets.
                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, i + 1).value = GlobalVariable1.Ds.Tables(0).Columns.Item(i).ToString

                    Next i

                    Dim NumColNO As New ArrayList
                    Try
                        'For Pattern Analysis
                        'if any column is Amount than it is with Tag N or C or D
                        ' it means any column Numeric
                        For Each column As DataGridViewColumn In DataGridView5.Columns
                            ' The tagged numeric columns of DataGridView5 are listed for right
                            ' alignment.
                            If column.Tag = "N" Or column.Tag = "c" Or column.Tag = "D" Then
                                NumColNO.Add(column.Index)
                            End If
                        Next
                    Catch ex As Exception

                    End Try

                    Dim StRow As Integer
                    StRow = 0

                    ' StRow is 0, so every grid row is written.
                    For iRowCount = StRow To Me.DataGridView5.Rows.Count - 1

                        Dim str As String

                        str = Nothing
                        For ijCol = 0 To Me.DataGridView5.Columns.Count - 1
                            Try
                                str = DataGridView5.Rows(iRowCount).Cells(ijCol).Value.ToString
                                str = str.Replace(vbCr, "")

                                ' The dot test decides whether the decimal path is taken.
                                If str.Contains(".") = True Then
                                    Dim xstr As Decimal
                                    xstr = CDec(str)


                                    ' The grid cell is rewritten as "{0:n}" text. Because n rounds
                                    ' to two decimals, "-3.456" becomes "-3.46" under an English
                                    ' culture.
                                    DataGridView5.Rows(iRowCount).Cells(ijCol).Value = String.Format("{0:n}", xstr)

                                    Globals.ThisAddIn.Application.ActiveSheet.cells(iRowCount + 2, ijCol + 1).value = DataGridView5.Rows(iRowCount).Cells(ijCol).Value
                                Else

                                    Globals.ThisAddIn.Application.ActiveSheet.cells(iRowCount + 2, ijCol + 1).value = DataGridView5.Rows(iRowCount).Cells(ijCol).Value

                                End If

                            Catch ex As Exception
                                ' The original value is written when parsing or ToString fails.
                                Globals.ThisAddIn.Application.ActiveSheet.cells(iRowCount + 2, ijCol + 1).value = DataGridView5.Rows(iRowCount).Cells(ijCol).Value
                            End Try

                        Next


                    Next iRowCount

                    'MakeTopRowBold
                    Dim xlSheet As Object

                    xlSheet = Globals.ThisAddIn.Application.ActiveSheet

                    Dim misValue As Object = System.Reflection.Missing.Value

                    Dim xRng As Object

                    xRng = xlSheet

                    xRng.Range("A1", misValue).EntireRow.Font.Bold = True

                    'Copy and Paste DataGridView into Excel Sheet
                    Me.DataGridView5.SelectAll()

                    DataGridView5.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText

                    ' The clipboard content comes from the DataGridView5 cells just selected,
                    ' without headers.
                    Dim dataObj As DataObject = DataGridView5.GetClipboardContent()

                    Dim str1 As String = TryCast(dataObj.GetData(DataFormats.UnicodeText), String)

                    str1 = str1.Replace(vbCr, "")

                    Clipboard.SetText(str1, TextDataFormat.UnicodeText)

                    ' The target block runs from A2 to the last grid column at row RowCount + 1.
                    xRng.Range("A2:" & ConvertToLetter(Me.DataGridView5.ColumnCount) & Me.DataGridView5.RowCount + 1, misValue).Select()

                    xRng.Paste()
                    'Clearing Clipboard
                    Clipboard.Clear()

                    xRng = Nothing

                    ' The sheet reference is handed to releaseObject1, and later calls use
                    ' ActiveSheet.
                    releaseObject1(xlSheet)


                    ' The tab gets the same colour index as the other sheets.
                    Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                    Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
                    Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft

                    Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft


                    Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                    ' Freezes row 1 on this sheet.
                    Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True

                    'SELECT CELL A1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

                    'MAKENEWLY ADDED COLUMN HEADER  TO BE CENTRE ALIGNED
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True

                    ' A final autofit after the header formatting.
                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()


                    Try

                        For i = 0 To NumColNO.Count - 1
                            ' Right-aligns each tagged column.
                            Globals.ThisAddIn.Application.ActiveSheet.columns(NumColNO(i) + 1).select()
                            Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                            Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                        Next

                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

                    Catch ex As Exception

                    End Try
                    'For Perc Convertion
                    Try
                        Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()

                        Globals.ThisAddIn.Application.ScreenUpdating = False

                        Dim headerText As String = Nothing
                        ' Scans columns 50 down to 1.
                        Dim row_count As Integer = 50
                        Do

                            headerText = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, row_count).Value

                            Try
                                ' Matches only "Perc" in exactly that case.
                                If headerText.Contains("Perc") = True Then
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, row_count).Select()
                                    Dim selst As Object
                                    selst = Globals.ThisAddIn.Application.Selection.Address
                                    selst = GlobalVariable1.REMOVEALPHA(selst)
                                    Globals.ThisAddIn.Application.ActiveSheet.Columns("" & selst & "").EntireColumn.Select()
                                    ' Applies comma style to the column.
                                    Globals.ThisAddIn.Application.Selection.Style = "Comma"
                                End If
                            Catch ex As Exception

                            End Try

                            row_count -= 1
                        Loop While row_count >= 1
                        ' Reselects A1.
                        Globals.ThisAddIn.Application.Cells(1, 1).Select()

                    Catch ex As Exception

                    End Try

                End If
                'Quardrant 5 Ends With The Above End if

            Catch ex As Exception

            End Try
            '============End of Pattern 5 =========================================


            '==================================================================================
            'Quadrant 6  ========>>>>Statistics

            If GlobalVariable1.QuadrantStatistics = "True" Then

                ' This block runs only when GlobalVariable1.QuadrantStatistics equals "True", and
                ' under Option Compare Text a string value matches regardless of case. Otherwise
                ' no statistics sheet is made and no message appears.
                Try

                    ' An empty statistics grid ends the bar and shows a message, and nothing else
                    ' follows for this quadrant.
                    If DataGridView6.RowCount = 0 Then

                        EndProgressBar()

                        MessageBox.Show("Statistics : No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

                    Else
                        'Creating New WorkSheet with Table Name and Selecting

                        Try

                            ' This is the same positioned add; the new sheet becomes active.
                            GlobalVariable1.objExcel.ActiveWorkbook.Worksheets.Add(After:=GlobalVariable1.objWorkBook.Sheets(GlobalVariable1.AVSheet))

                        Catch ex As Exception

                            Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add()

                        End Try

                        Dim FileName As String

                        FileName = ""
                        If Server_Connection.Svr_sCAAT_Active = False Then
                            ' The fixed key "Statistics" selects this sheet's name when the server
                            ' connection is inactive.
                            FileName = "Statistics"
                        End If
                        Try
                            Dim s1_colname As String
                            s1_colname = GlobalVariable1.ListOfSheetNames(FileName)
                            Globals.ThisAddIn.Application.ActiveSheet.Name = s1_colname
                        Catch

                        End Try

                        For i = 0 To GlobalVariable1.Ds.Tables(0).Columns.Count - 1

                            ' The statistics sheet gets the same header row as the others, taken
                            ' from the data set rather than from DataGridView6.
                            Globals.ThisAddIn.Application.ActiveSheet.cells(1, i + 1).value = GlobalVariable1.Ds.Tables(0).Columns.Item(i).ToString

                        Next i

                        Dim NumColNO As New ArrayList
                        Try
                            'For Pattern Analysis
                            'if any column is Amount than it is with Tag N or C or D
                            ' it means any column Numeric
                            For Each column As DataGridViewColumn In DataGridView6.Columns
                                ' The numeric-tag test, as in the other quadrants.
                                If column.Tag = "N" Or column.Tag = "c" Or column.Tag = "D" Then
                                    NumColNO.Add(column.Index)
                                End If
                            Next
                        Catch ex As Exception

                        End Try

                        ' The loop starts at row 0 directly, as in quadrant 1, without a StRow
                        ' variable.
                        For iRowCount = 0 To Me.DataGridView6.Rows.Count - 1

                            Dim str As String

                            str = Nothing
                            For ijCol = 0 To Me.DataGridView6.Columns.Count - 1
                                Try
                                    str = DataGridView6.Rows(iRowCount).Cells(ijCol).Value.ToString
                                    str = str.Replace(vbCr, "")

                                    If str.Contains(".") = True Then
                                        Dim xstr As Decimal
                                        xstr = CDec(str)


                                        ' Decimal-looking values are reformatted in the grid as
                                        ' "{0:n}" text before they are written.
                                        DataGridView6.Rows(iRowCount).Cells(ijCol).Value = String.Format("{0:n}", xstr)

                                        Globals.ThisAddIn.Application.ActiveSheet.cells(iRowCount + 2, ijCol + 1).value = DataGridView6.Rows(iRowCount).Cells(ijCol).Value
                                    Else

                                        Globals.ThisAddIn.Application.ActiveSheet.cells(iRowCount + 2, ijCol + 1).value = DataGridView6.Rows(iRowCount).Cells(ijCol).Value

                                    End If

                                Catch ex As Exception
                                    ' Fallback write for Nothing or unparseable values.
                                    Globals.ThisAddIn.Application.ActiveSheet.cells(iRowCount + 2, ijCol + 1).value = DataGridView6.Rows(iRowCount).Cells(ijCol).Value
                                End Try

                            Next


                        Next iRowCount

                        'MakeTopRowBold
                        Dim xlSheet As Object

                        xlSheet = Globals.ThisAddIn.Application.ActiveSheet

                        Dim misValue As Object = System.Reflection.Missing.Value

                        Dim xRng As Object

                        xRng = xlSheet

                        xRng.Range("A1", misValue).EntireRow.Font.Bold = True

                        'Copy and Paste DataGridView into Excel Sheet
                        Me.DataGridView6.SelectAll()

                        DataGridView6.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText

                        ' The clipboard content is built from all selected DataGridView6 cells,
                        ' without the header line.
                        Dim dataObj As DataObject = DataGridView6.GetClipboardContent()

                        Dim str1 As String = TryCast(dataObj.GetData(DataFormats.UnicodeText), String)

                        str1 = str1.Replace(vbCr, "")

                        Clipboard.SetText(str1, TextDataFormat.UnicodeText)

                        ' The range runs from A2 to the last column at row RowCount + 1.
                        xRng.Range("A2:" & ConvertToLetter(Me.DataGridView6.ColumnCount) & Me.DataGridView6.RowCount + 1, misValue).Select()

                        xRng.Paste()
                        'Clearing Clipboard
                        Clipboard.Clear()

                        xRng = Nothing

                        ' The sheet is released after xRng is cleared, and formatting continues
                        ' through ActiveSheet.
                        releaseObject1(xlSheet)


                        Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                        Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                        Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
                        Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft

                        Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft


                        Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                        ' Freezes the header row of the statistics sheet.
                        Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True

                        'SELECT CELL A1
                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

                        'MAKENEWLY ADDED COLUMN HEADER  TO BE CENTRE ALIGNED
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True

                        Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()


                        Try

                            ' Right-aligns the columns collected in NumColNO.
                            For i = 0 To NumColNO.Count - 1
                                Globals.ThisAddIn.Application.ActiveSheet.columns(NumColNO(i) + 1).select()
                                Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                                Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                            Next

                            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

                        Catch ex As Exception

                        End Try
                        'For Perc Convertion
                        Try
                            Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()

                            Globals.ThisAddIn.Application.ScreenUpdating = False

                            Dim headerText As String = Nothing
                            ' Scans header columns 50 down to 1.
                            Dim row_count As Integer = 50
                            Do

                                headerText = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, row_count).Value

                                Try
                                    If headerText.Contains("Perc") = True Then
                                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, row_count).Select()
                                        Dim selst As Object
                                        selst = Globals.ThisAddIn.Application.Selection.Address
                                        selst = GlobalVariable1.REMOVEALPHA(selst)
                                        Globals.ThisAddIn.Application.ActiveSheet.Columns("" & selst & "").EntireColumn.Select()
                                        ' Applies comma style to each matched column.
                                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                                    End If
                                Catch ex As Exception

                                End Try

                                row_count -= 1
                            Loop While row_count >= 1
                            ' A1 is left selected on the statistics sheet.
                            Globals.ThisAddIn.Application.Cells(1, 1).Select()

                        Catch ex As Exception

                        End Try

                    End If
                    'Quardrant 6 Ends With The Above End if

                Catch ex As Exception

                End Try

            End If
            '============End of Pattern 6=========================================

            EndProgressBar()
            ' Closes the form once every quadrant has been attempted; no grid is read after this
            ' point.
            Me.Close()
            ' Runs after Close. An exception here or from Close goes to the outer Catch, which
            ' only ends the progress bar.
            EnableDisableMenuAfterExcelView()

        Catch ex As Exception

            ' Errors raised outside the quadrant Try blocks land here. Only the bar is ended, and
            ' no message is shown.
            EndProgressBar()
        End Try
        ' Runs on both the normal and the Catch path, so the bar is ended once more even after a
        ' normal finish.
        EndProgressBar()
        ' Alerts and screen updating return to True here, after the outer Try, so Excel is left in
        ' its normal state whichever path was taken.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True

    End Sub


End Class

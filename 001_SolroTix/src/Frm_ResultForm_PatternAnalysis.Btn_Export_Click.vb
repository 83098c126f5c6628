' Exports the pattern analysis result grids into the add-in's Excel workbook, one new worksheet
' per grid, then closes the form. DataGridView1 to DataGridView5 are exported in order, and
' DataGridView6 becomes a "Statistics" sheet only when QuadrantStatistics is "True". Each grid
' follows one sequence: add and name a sheet, write headers from Ds.Tables(0), write cells one by
' one, paste the grid again through the clipboard, then format it. Each grid sits in its own Try
' with an empty Catch, so a failure drops only that grid's remaining steps. Option Compare Text
' makes string = comparisons case-insensitive, while String.Contains stays case-sensitive.
Option Compare Text

Imports WINCERS.ExtractFile
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class Frm_ResultForm_PatternAnalysis
    Inherits Form


    ''' <summary>
    ''' Runs on the UI thread as a click handler, which lets it use the clipboard and select grid
    ''' contents directly. Excel is driven through late-bound calls on
    ''' Globals.ThisAddIn.Application, and every write and format step targets ActiveSheet. That
    ''' relies on each Worksheets.Add leaving the new sheet active, so nothing in between may
    ''' activate another sheet.
    ''' </summary>
    Public Sub Btn_Export_Click(sender As Object, e As EventArgs) Handles Btn_Export.Click
        ' EndProgressBar is called for each empty grid, after all grids, in the outer Catch and
        ' once more after the Try, so one export can end the progress display several times.
        STartProgressBar()

        Try

            ' Turned off so Excel's confirmation dialogs cannot stop the export halfway through;
            ' it is set back to True only at the very end of the method.
            Globals.ThisAddIn.Application.DisplayAlerts = False

            ' Stops Excel redrawing during the many select, paste and format calls below, so the
            ' user does not see each intermediate step on screen.
            Globals.ThisAddIn.Application.ScreenUpdating = False

            Dim i, j, k, l, m, n As Integer
            Dim ClipBoardValue As String
            Dim objApp As Object
            Dim objBook As Object
            Dim objSheets As Object
            Dim objSheet As Object
            Dim objCells As Object
            Dim exlApp As Object
            Dim exlBook As Object
            Dim exlCel As Object
            Dim shtName As String = ""
            Dim Mysavename As String

            Try
                ' An empty grid gets no sheet at all. The user is told that quadrant 1 had no
                ' rows, and the export then continues with DataGridView2.
                If DataGridView1.RowCount = 0 Then
                    EndProgressBar()
                    MessageBox.Show("Quadrant 1 : No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    Try
                        ' Worksheets.Add activates the sheet it creates, which is why all later
                        ' writes can simply use ActiveSheet. If adding through objExcel after
                        ' objWorkBook.Sheets(AVSheet) throws, the Catch adds the sheet to the
                        ' add-in's own active workbook instead, where Add without arguments places
                        ' it before the current sheet.
                        objSheet = objExcel.ActiveWorkbook.Worksheets.Add(After:=objWorkBook.Sheets(AVSheet))

                    Catch ex As Exception
                        objSheets = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add()
                    End Try

                    shtName = ""
                    ' When Svr_sCAAT_Active is True the tab caption is skipped and
                    ' ListOfSheetNames receives the reset shtName. Otherwise the caption of tab
                    ' page 0 is the base name for this sheet.
                    If Svr_sCAAT_Active = False Then
                        shtName = CType(Me.TabControl1, TabControl).TabPages(0).Text
                    End If

                    'Sheet Name
                    Try
                        ' ListOfSheetNames produces the name to apply. If Excel rejects it, for
                        ' example because the name is already used in the workbook or contains
                        ' characters Excel forbids, the exception is swallowed and the sheet keeps
                        ' the default name Excel gave it.
                        Dim sheetname As String = ListOfSheetNames(shtName)
                        Globals.ThisAddIn.Application.ActiveSheet.Name = sheetname
                    Catch ex As Exception

                    End Try


                    ' Header row 1 comes from the columns of Ds.Tables(0), not from the grid's own
                    ' columns. j + 1 turns the zero-based DataTable index into Excel's one-based
                    ' column number, and assigning to the late-bound Cells item sets that range's
                    ' default Value.
                    For j = 0 To Ds.Tables(0).Columns.Count() - 1
                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, j + 1) = Ds.Tables(0).Columns(j).ToString
                    Next j

                    ' Collects the zero-based indexes of grid columns tagged "N", "c" or "D", in
                    ' any casing because of Option Compare Text; those columns are right-aligned
                    ' after the data is in place. VB's Or evaluates all three tests, and an
                    ' exception while comparing a tag ends the scan with only the indexes found so
                    ' far.
                    Dim ColNum As New ArrayList()
                    Try
                        For Each column As DataGridViewColumn In DataGridView1.Columns
                            If column.Tag = "N" Or column.Tag = "c" Or column.Tag = "D" Then
                                ColNum.Add(column.Index)
                            End If
                        Next
                    Catch ex As Exception
                    End Try

                    ' Writes each grid cell to row k + 2, below the headers, and column j + 1. A
                    ' value containing "." is parsed with CDec under the current culture and
                    ' reformatted with "{0:n}". For example, 1234.5 becomes "1,234.50" where
                    ' commas group thousands and a dot marks decimals. The formatted text is also
                    ' stored back in the grid cell, so the clipboard copy below carries the same
                    ' formatted text.
                    For k = 0 To DataGridView1.Rows.Count() - 1
                        ClipBoardValue = Nothing

                        For j = 0 To DataGridView1.Columns.Count() - 1

                            Try
                                ' A cell whose Value is Nothing throws on ToString, and a dotted
                                ' value that CDec cannot parse, such as "a.b", throws on
                                ' conversion. Both cases land in the Catch, which writes the raw
                                ' Value. Removing vbCr changes only the text being tested; the
                                ' Else branch writes the original Value.
                                ClipBoardValue = DataGridView1.Rows(k).Cells(j).Value.ToString
                                ClipBoardValue = ClipBoardValue.Replace(vbCr, "")
                                If ClipBoardValue.Contains(".") Then

                                    Dim Percng As Decimal = CDec(ClipBoardValue)
                                    DataGridView1.Rows(k).Cells(j).Value = String.Format("{0:n}", Percng)
                                    Globals.ThisAddIn.Application.ActiveSheet.cells(k + 2, j + 1) = DataGridView1.Rows(k).Cells(j).Value

                                Else
                                    Globals.ThisAddIn.Application.ActiveSheet.cells(k + 2, j + 1) = DataGridView1.Rows(k).Cells(j).Value

                                End If
                            Catch ex As Exception
                                Globals.ThisAddIn.Application.ActiveSheet.cells(k + 2, j + 1) = DataGridView1.Rows(k).Cells(j).Value

                            End Try
                        Next j

                    Next k

                    ' Re-reads the active sheet into objSheet. Despite its name, exlApp holds that
                    ' sheet, and exlBook holds Type.Missing, so Range receives an omitted
                    ' second-cell argument and addresses just "A1". Row 1 is bolded here and again
                    ' during formatting below.
                    objSheet = Globals.ThisAddIn.Application.ActiveSheet
                    exlBook = Type.Missing
                    exlApp = objSheet
                    exlCel = exlApp.Range("A1", exlBook)
                    exlCel.EntireRow.Font.Bold = True

                    ' SelectAll together with EnableWithoutHeaderText yields the whole grid as
                    ' tab-separated columns with CRLF row ends and no header row. Removing vbCr
                    ' leaves LF row ends for Excel's paste. If the content is not a string,
                    ' TryCast gives Nothing and Replace throws, so the rest of this grid's export
                    ' is skipped by the outer Catch. The user's clipboard is overwritten and then
                    ' cleared.
                    DataGridView1.SelectAll()
                    DataGridView1.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                    ClipBoardValue = TryCast(DataGridView1.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                    ClipBoardValue = ClipBoardValue.Replace(vbCr, "")
                    Clipboard.SetText(ClipBoardValue, TextDataFormat.UnicodeText)
                    ' The paste target starts at A2 under the headers and covers the grid's size.
                    ' Because + binds tighter than &, RowCount + 1 is added before joining, so 5
                    ' columns and 10 rows give "A2:" & ConvertToLetter(5) & "11". Worksheet.Paste
                    ' drops the clipboard at the current selection, hence the Select first. The
                    ' pasted text overwrites the values written cell by cell above.
                    exlCel = exlApp.Range("A2:" & ConvertToLetter(DataGridView1.ColumnCount) & DataGridView1.RowCount + 1, exlBook)
                    exlCel.Select()
                    exlApp.Paste()
                    Clipboard.Clear()

                    ' Drops the local sheet reference and passes objSheet to releaseObject1. Every
                    ' later step reaches the sheet again through ActiveSheet, so none of them
                    ' depends on objSheet.
                    exlApp = Nothing
                    releaseObject1(objSheet)

                    ' Colours the tab with Excel palette index 33 and autofits the columns to the
                    ' pasted content before any alignment is applied.
                    Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

                    ' Start Formatting the 1st Worksheet
                    Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
                    ' The used range is set top- and left-aligned before the header row is centred
                    ' and the tagged columns are right-aligned, so those later settings win.
                    ' Reversing this order would leave every cell left-aligned.
                    Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft

                    Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                    ' Selecting row 2 before setting FreezePanes freezes the rows above the
                    ' selection, which keeps the header row visible while scrolling. FreezePanes
                    ' acts on the active window, so this sheet must still be the active one.
                    Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()

                    Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True

                    ' Centres and bolds the header row, then autofits again so the column widths
                    ' also account for the bold header text.
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter

                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit

                    Try
                        ' Each collected grid index becomes an Excel column by adding 1, so index
                        ' 0 is column A and index 3 is column D. The whole column is
                        ' right-aligned, including its header cell, which overrides the centring
                        ' just applied. The code works through Selection, so each column must be
                        ' selected before its alignment is set. The cursor then returns to A1.
                        For x As Integer = 0 To ColNum.Count - 1

                            Globals.ThisAddIn.Application.ActiveSheet.columns(ColNum(x) + 1).select
                            Globals.ThisAddIn.Application.Selection.entirecolumn.select
                            Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                        Next
                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

                    Catch ex As Exception
                    End Try


                    '--------IF THERE BE ANY COLUMN(S) IN PERCENTAGE FORMAT. APPLY APPROPRIATE FORMAT--------

                    Try
                        ' ScreenUpdating is switched off again here and stays off until the end of
                        ' the method. The scan runs from header column 50 down to column 1, so
                        ' columns beyond 50 are never checked.
                        Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
                        Globals.ThisAddIn.Application.ScreenUpdating = False

                        Dim CellText As String = Nothing


                        For j = 50 To 1 Step -1

                            ' An empty header cell returns Nothing, and the Contains call then
                            ' throws; the inner Catch skips only that column. Contains is
                            ' case-sensitive even under Option Compare Text, so a header must
                            ' contain "Perc" with exactly that casing.
                            CellText = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, j).Value
                            Try
                                If CellText.Contains("Perc") Then

                                    ' For a matching header, the selected cell's address is passed
                                    ' through REMOVEALPHA, and the result is the key given to
                                    ' Columns. The whole column selected that way receives the
                                    ' workbook's "Comma" cell style.
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, j).Select()

                                    Dim WhereAt As Object = Globals.ThisAddIn.Application.Selection.Address
                                    WhereAt = REMOVEALPHA(WhereAt)
                                    Globals.ThisAddIn.Application.ActiveSheet.Columns("" & WhereAt & "").EntireColumn.Select()

                                    Globals.ThisAddIn.Application.Selection.Style = "Comma"

                                End If

                            Catch ex As Exception

                            End Try

                        Next

                        ' Returns the selection to A1 so the finished sheet sits at its top-left
                        ' corner.
                        Globals.ThisAddIn.Application.Cells(1, 1).Select()

                    Catch ex As Exception


                    End Try


                    '---------------------------------------------------------------------------------------------
                End If
            Catch ex As Exception
            End Try

            Try
                ' Repeats the first grid's sequence for DataGridView2 on a new sheet. An empty
                ' grid only shows the "Quadrant 2" message, and the export moves on to
                ' DataGridView3.
                If DataGridView2.RowCount = 0 Then
                    EndProgressBar()
                    MessageBox.Show("Quadrant 2 : No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else

                    Try
                        ' Either branch leaves the new sheet active. objSheet is overwritten from
                        ' ActiveSheet after the data is written, so the sheet is reached through
                        ' activation rather than through this assignment.
                        objSheet = objExcel.ActiveWorkbook.Worksheets.Add(After:=objWorkBook.Sheets(AVSheet))

                    Catch ex As Exception
                        objSheet = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add()
                    End Try

                    shtName = ""
                    If Svr_sCAAT_Active = False Then
                        ' Tab page 1's caption is the base name here, unless Svr_sCAAT_Active is
                        ' True.
                        shtName = CType(Me.TabControl1, TabControl).TabPages(1).Text
                    End If

                    'Sheet Name
                    Try
                        Dim sheetname As String = ListOfSheetNames(shtName)
                        Globals.ThisAddIn.Application.ActiveSheet.Name = sheetname
                    Catch ex As Exception
                    End Try

                    ' Headers again come from Ds.Tables(0), the same table used for every sheet in
                    ' this method, and are written into row 1 column by column.
                    For j = 0 To Ds.Tables(0).Columns.Count() - 1
                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, j + 1) = Ds.Tables(0).Columns(j).ToString
                    Next j

                    ' A fresh ColNum collects DataGridView2's tagged columns. Its indexes refer to
                    ' this grid only and are applied to the sheet just added.
                    Dim ColNum As New ArrayList()
                    Try
                        For Each column As DataGridViewColumn In DataGridView2.Columns
                            If column.Tag = "N" Or column.Tag = "c" Or column.Tag = "D" Then
                                ColNum.Add(column.Index)
                            End If
                        Next
                    Catch ex As Exception
                    End Try

                    ' Writing cell by cell also rewrites DataGridView2's dotted values as "{0:n}"
                    ' text, and that text is what the clipboard copy below pastes over these
                    ' cells.
                    For k = 0 To DataGridView2.Rows.Count() - 1
                        ClipBoardValue = Nothing

                        For j = 0 To DataGridView2.Columns.Count() - 1
                            Try
                                ClipBoardValue = DataGridView2.Rows(k).Cells(j).Value.ToString
                                ClipBoardValue = ClipBoardValue.Replace(vbCr, "")
                                If ClipBoardValue.Contains(".") Then

                                    Dim Percng As Decimal = CDec(ClipBoardValue)
                                    DataGridView2.Rows(k).Cells(j).Value = String.Format("{0:n}", Percng)
                                    Globals.ThisAddIn.Application.ActiveSheet.cells(k + 2, j + 1) = DataGridView2.Rows(k).Cells(j).Value

                                Else
                                    Globals.ThisAddIn.Application.ActiveSheet.cells(k + 2, j + 1) = DataGridView2.Rows(k).Cells(j).Value

                                End If
                            Catch ex As Exception
                                Globals.ThisAddIn.Application.ActiveSheet.cells(k + 2, j + 1) = DataGridView2.Rows(k).Cells(j).Value

                            End Try
                        Next j
                    Next k

                    ' The same A1 bolding as for the first sheet; exlApp again holds the sheet
                    ' itself, and Type.Missing fills Range's optional second argument.
                    objSheet = Globals.ThisAddIn.Application.ActiveSheet
                    exlBook = Type.Missing
                    exlApp = objSheet
                    exlCel = exlApp.Range("A1", exlBook)
                    exlCel.EntireRow.Font.Bold = True

                    ' Copies DataGridView2 without headers and strips carriage returns. A
                    ' non-string clipboard result makes Replace throw, which ends this grid's
                    ' export at the outer Catch without affecting later grids.
                    DataGridView2.SelectAll()
                    DataGridView2.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                    ClipBoardValue = TryCast(DataGridView2.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                    ClipBoardValue = ClipBoardValue.Replace(vbCr, "")
                    Clipboard.SetText(ClipBoardValue, TextDataFormat.UnicodeText)
                    ' With 3 columns and 1 row the address is "A2:" & ConvertToLetter(3) & "2", so
                    ' a single data row both starts and ends on row 2.
                    exlCel = exlApp.Range("A2:" & ConvertToLetter(DataGridView2.ColumnCount) & DataGridView2.RowCount + 1, exlBook)
                    exlCel.Select()
                    exlApp.Paste()
                    Clipboard.Clear()

                    exlApp = Nothing
                    releaseObject1(objSheet)

                    ' Tab colour, autofit and the top/left base alignment run in the same order as
                    ' on the first sheet, before the header and numeric columns get their own
                    ' alignment.
                    Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

                    Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
                    Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft

                    Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                    ' Row 2 is selected so that FreezePanes pins the header row of this sheet,
                    ' which must still be the active window's sheet.
                    Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()

                    Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True

                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter

                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit

                    Try
                        ' Right-aligns the entire Excel column for each tagged DataGridView2
                        ' index, converting each zero-based index to a one-based column.
                        For x As Integer = 0 To ColNum.Count - 1

                            Globals.ThisAddIn.Application.ActiveSheet.columns(ColNum(x) + 1).select
                            Globals.ThisAddIn.Application.Selection.entirecolumn.select
                            Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                        Next
                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

                    Catch ex As Exception
                    End Try


                    Try
                        Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
                        Globals.ThisAddIn.Application.ScreenUpdating = False

                        Dim CellText As String = Nothing


                        ' The same "Perc" header scan over columns 50 down to 1; an empty or
                        ' non-matching header leaves its column unchanged.
                        For j = 50 To 1 Step -1

                            CellText = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, j).Value
                            Try
                                If CellText.Contains("Perc") Then

                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, j).Select()

                                    Dim WhereAt As Object = Globals.ThisAddIn.Application.Selection.Address
                                    WhereAt = REMOVEALPHA(WhereAt)
                                    Globals.ThisAddIn.Application.ActiveSheet.Columns("" & WhereAt & "").EntireColumn.Select()

                                    Globals.ThisAddIn.Application.Selection.Style = "Comma"

                                End If

                            Catch ex As Exception

                            End Try

                        Next

                        Globals.ThisAddIn.Application.Cells(1, 1).Select()

                    Catch ex As Exception


                    End Try

                End If
            Catch ex As Exception
            End Try

            Try
                ' DataGridView3 goes through the same steps on its own sheet; when it has no rows,
                ' only the "Quadrant 3" message appears.
                If DataGridView3.RowCount = 0 Then
                    EndProgressBar()
                    MessageBox.Show("Quadrant 3 : No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else

                    Try
                        ' The sheet is added after objWorkBook.Sheets(AVSheet) when possible,
                        ' otherwise before the active sheet of the add-in's workbook. Either way
                        ' it becomes active.
                        objSheet = objExcel.ActiveWorkbook.Worksheets.Add(After:=objWorkBook.Sheets(AVSheet))

                    Catch ex As Exception
                        objSheet = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add()
                    End Try


                    shtName = ""
                    If Svr_sCAAT_Active = False Then
                        ' Tab page 2's caption names this sheet when Svr_sCAAT_Active is False.
                        shtName = CType(Me.TabControl1, TabControl).TabPages(2).Text
                    End If

                    'Sheet Name
                    Try
                        Dim sheetname As String = ListOfSheetNames(shtName)
                        Globals.ThisAddIn.Application.ActiveSheet.Name = sheetname
                    Catch ex As Exception
                    End Try


                    ' Row 1 again takes the column names of Ds.Tables(0), written from column A to
                    ' the right.
                    For j = 0 To Ds.Tables(0).Columns.Count() - 1
                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, j + 1) = Ds.Tables(0).Columns(j).ToString
                    Next j

                    Dim ColNum As New ArrayList()
                    Try
                        For Each column As DataGridViewColumn In DataGridView3.Columns
                            If column.Tag = "N" Or column.Tag = "c" Or column.Tag = "D" Then
                                ColNum.Add(column.Index)
                            End If
                        Next
                    Catch ex As Exception
                    End Try

                    ' Cells of DataGridView3 whose text contains "." are converted with CDec and
                    ' rewritten in "{0:n}" form in both the grid and the sheet. Unconvertible or
                    ' Nothing values are written raw through the Catch.
                    For k = 0 To DataGridView3.Rows.Count() - 1
                        ClipBoardValue = Nothing

                        For j = 0 To DataGridView3.Columns.Count() - 1
                            Try
                                ClipBoardValue = DataGridView3.Rows(k).Cells(j).Value.ToString
                                ClipBoardValue = ClipBoardValue.Replace(vbCr, "")
                                If ClipBoardValue.Contains(".") Then

                                    Dim Percng As Decimal = CDec(ClipBoardValue)
                                    DataGridView3.Rows(k).Cells(j).Value = String.Format("{0:n}", Percng)
                                    Globals.ThisAddIn.Application.ActiveSheet.cells(k + 2, j + 1) = DataGridView3.Rows(k).Cells(j).Value

                                Else
                                    Globals.ThisAddIn.Application.ActiveSheet.cells(k + 2, j + 1) = DataGridView3.Rows(k).Cells(j).Value

                                End If
                            Catch ex As Exception
                                Globals.ThisAddIn.Application.ActiveSheet.cells(k + 2, j + 1) = DataGridView3.Rows(k).Cells(j).Value

                            End Try
                        Next j
                    Next k

                    objSheet = Globals.ThisAddIn.Application.ActiveSheet
                    exlBook = Type.Missing
                    exlApp = objSheet
                    exlCel = exlApp.Range("A1", exlBook)
                    exlCel.EntireRow.Font.Bold = True

                    DataGridView3.SelectAll()
                    DataGridView3.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                    ClipBoardValue = TryCast(DataGridView3.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                    ClipBoardValue = ClipBoardValue.Replace(vbCr, "")
                    Clipboard.SetText(ClipBoardValue, TextDataFormat.UnicodeText)
                    ' The paste range is sized from DataGridView3's own column and row counts,
                    ' starting at A2.
                    exlCel = exlApp.Range("A2:" & ConvertToLetter(DataGridView3.ColumnCount) & DataGridView3.RowCount + 1, exlBook)
                    exlCel.Select()
                    exlApp.Paste()
                    Clipboard.Clear()

                    exlApp = Nothing
                    ' After releaseObject1, formatting continues through ActiveSheet only.
                    releaseObject1(objSheet)

                    Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

                    Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
                    Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft

                    Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                    ' Freezing below row 1 keeps the headers visible on this sheet, as on the
                    ' earlier sheets.
                    Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()

                    Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True

                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter

                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit

                    Try
                        ' Tagged DataGridView3 columns are right-aligned through Selection, with
                        ' A1 reselected when done.
                        For x As Integer = 0 To ColNum.Count - 1

                            Globals.ThisAddIn.Application.ActiveSheet.columns(ColNum(x) + 1).select
                            Globals.ThisAddIn.Application.Selection.entirecolumn.select
                            Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                        Next
                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

                    Catch ex As Exception
                    End Try


                    Try
                        Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
                        Globals.ThisAddIn.Application.ScreenUpdating = False

                        Dim CellText As String = Nothing


                        ' Applies the "Comma" style to every column among the first 50 whose
                        ' header contains "Perc".
                        For j = 50 To 1 Step -1

                            CellText = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, j).Value
                            Try
                                If CellText.Contains("Perc") Then

                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, j).Select()

                                    Dim WhereAt As Object = Globals.ThisAddIn.Application.Selection.Address
                                    WhereAt = REMOVEALPHA(WhereAt)
                                    Globals.ThisAddIn.Application.ActiveSheet.Columns("" & WhereAt & "").EntireColumn.Select()

                                    Globals.ThisAddIn.Application.Selection.Style = "Comma"

                                End If

                            Catch ex As Exception

                            End Try

                        Next

                        Globals.ThisAddIn.Application.Cells(1, 1).Select()

                    Catch ex As Exception


                    End Try

                End If
            Catch ex As Exception
            End Try

            Try
                ' DataGridView4 follows the identical export; an empty grid shows the "Quadrant 4"
                ' message instead.
                If DataGridView4.RowCount = 0 Then
                    EndProgressBar()
                    MessageBox.Show("Quadrant 4 : No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else

                    Try
                        ' The new sheet is activated by Add on either path, so every following
                        ' ActiveSheet call addresses it.
                        objSheet = objExcel.ActiveWorkbook.Worksheets.Add(After:=objWorkBook.Sheets(AVSheet))

                    Catch ex As Exception
                        objSheet = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add()
                    End Try


                    shtName = ""
                    If Svr_sCAAT_Active = False Then
                        ' The base sheet name is tab page 3's caption unless Svr_sCAAT_Active is
                        ' True.
                        shtName = CType(Me.TabControl1, TabControl).TabPages(3).Text
                    End If

                    'Sheet Name
                    Try
                        Dim sheetname As String = ListOfSheetNames(shtName)
                        Globals.ThisAddIn.Application.ActiveSheet.Name = sheetname
                    Catch ex As Exception
                    End Try


                    ' Headers from Ds.Tables(0) again fill row 1 of this sheet.
                    For j = 0 To Ds.Tables(0).Columns.Count() - 1
                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, j + 1) = Ds.Tables(0).Columns(j).ToString
                    Next j

                    Dim ColNum As New ArrayList()
                    Try
                        For Each column As DataGridViewColumn In DataGridView4.Columns
                            If column.Tag = "N" Or column.Tag = "c" Or column.Tag = "D" Then
                                ColNum.Add(column.Index)
                            End If
                        Next
                    Catch ex As Exception
                    End Try

                    ' Each DataGridView4 cell goes to row k + 2 and column j + 1, with dotted
                    ' numbers reformatted as "{0:n}" text in both the grid and the sheet.
                    For k = 0 To DataGridView4.Rows.Count() - 1
                        ClipBoardValue = Nothing

                        For j = 0 To DataGridView4.Columns.Count() - 1

                            Try

                                ClipBoardValue = DataGridView4.Rows(k).Cells(j).Value.ToString
                                ClipBoardValue = ClipBoardValue.Replace(vbCr, "")
                                If ClipBoardValue.Contains(".") Then

                                    Dim Percng As Decimal = CDec(ClipBoardValue)
                                    DataGridView4.Rows(k).Cells(j).Value = String.Format("{0:n}", Percng)
                                    Globals.ThisAddIn.Application.ActiveSheet.cells(k + 2, j + 1) = DataGridView4.Rows(k).Cells(j).Value

                                Else
                                    Globals.ThisAddIn.Application.ActiveSheet.cells(k + 2, j + 1) = DataGridView4.Rows(k).Cells(j).Value

                                End If
                            Catch ex As Exception
                                Globals.ThisAddIn.Application.ActiveSheet.cells(k + 2, j + 1) = DataGridView4.Rows(k).Cells(j).Value

                            End Try
                        Next j
                    Next k

                    objSheet = Globals.ThisAddIn.Application.ActiveSheet
                    exlBook = Type.Missing
                    exlApp = objSheet
                    exlCel = exlApp.Range("A1", exlBook)
                    exlCel.EntireRow.Font.Bold = True

                    DataGridView4.SelectAll()
                    DataGridView4.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                    ClipBoardValue = TryCast(DataGridView4.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                    ClipBoardValue = ClipBoardValue.Replace(vbCr, "")
                    Clipboard.SetText(ClipBoardValue, TextDataFormat.UnicodeText)
                    ' The pasted block spans ConvertToLetter(DataGridView4.ColumnCount) columns
                    ' and rows 2 through RowCount + 1.
                    exlCel = exlApp.Range("A2:" & ConvertToLetter(DataGridView4.ColumnCount) & DataGridView4.RowCount + 1, exlBook)
                    exlCel.Select()
                    exlApp.Paste()
                    Clipboard.Clear()

                    exlApp = Nothing
                    releaseObject1(objSheet)

                    Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

                    Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
                    Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft

                    Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                    ' The header row is frozen by selecting row 2 first, then setting FreezePanes
                    ' on the active window.
                    Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()

                    Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True

                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter

                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit

                    Try
                        ' Right alignment is applied per tagged column index plus one.
                        For x As Integer = 0 To ColNum.Count - 1

                            Globals.ThisAddIn.Application.ActiveSheet.columns(ColNum(x) + 1).select
                            Globals.ThisAddIn.Application.Selection.entirecolumn.select
                            Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                        Next
                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

                    Catch ex As Exception
                    End Try


                    Try
                        Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
                        Globals.ThisAddIn.Application.ScreenUpdating = False

                        Dim CellText As String = Nothing


                        ' Headers are scanned from the right, columns 50 to 1, for the
                        ' case-sensitive text "Perc".
                        For j = 50 To 1 Step -1

                            CellText = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, j).Value
                            Try
                                If CellText.Contains("Perc") Then

                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, j).Select()

                                    Dim WhereAt As Object = Globals.ThisAddIn.Application.Selection.Address
                                    WhereAt = REMOVEALPHA(WhereAt)
                                    Globals.ThisAddIn.Application.ActiveSheet.Columns("" & WhereAt & "").EntireColumn.Select()

                                    Globals.ThisAddIn.Application.Selection.Style = "Comma"

                                End If

                            Catch ex As Exception

                            End Try

                        Next

                        Globals.ThisAddIn.Application.Cells(1, 1).Select()

                    Catch ex As Exception


                    End Try

                End If
            Catch ex As Exception
            End Try

            Try
                ' DataGridView5 is the "All" grid in the message text; it is exported the same way
                ' to a fifth sheet when it has rows.
                If DataGridView5.RowCount = 0 Then
                    EndProgressBar()
                    MessageBox.Show("All : No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else

                    Try
                        ' The same add-with-fallback as for the other grids leaves the new sheet
                        ' active.
                        objSheet = objExcel.ActiveWorkbook.Worksheets.Add(After:=objWorkBook.Sheets(AVSheet))

                    Catch ex As Exception
                        objSheet = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add()
                    End Try

                    shtName = ""
                    If Svr_sCAAT_Active = False Then
                        ' Tab page 4's caption is the base name when Svr_sCAAT_Active is False.
                        shtName = CType(Me.TabControl1, TabControl).TabPages(4).Text
                    End If

                    'Sheet Name
                    Try
                        Dim sheetname As String = ListOfSheetNames(shtName)
                        Globals.ThisAddIn.Application.ActiveSheet.Name = sheetname
                    Catch ex As Exception
                    End Try


                    ' Row 1 headers are written from Ds.Tables(0) as for every other sheet.
                    For j = 0 To Ds.Tables(0).Columns.Count() - 1
                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, j + 1) = Ds.Tables(0).Columns(j).ToString
                    Next j

                    Dim ColNum As New ArrayList()
                    Try
                        For Each column As DataGridViewColumn In DataGridView5.Columns
                            If column.Tag = "N" Or column.Tag = "c" Or column.Tag = "D" Then
                                ColNum.Add(column.Index)
                            End If
                        Next
                    Catch ex As Exception
                    End Try

                    ' The dotted-value reformat also updates DataGridView5 itself, so the later
                    ' paste uses the same "{0:n}" text.
                    For k = 0 To DataGridView5.Rows.Count() - 1
                        ClipBoardValue = Nothing

                        For j = 0 To DataGridView5.Columns.Count() - 1
                            Try
                                ClipBoardValue = DataGridView5.Rows(k).Cells(j).Value.ToString
                                ClipBoardValue = ClipBoardValue.Replace(vbCr, "")
                                If ClipBoardValue.Contains(".") Then

                                    Dim Percng As Decimal = CDec(ClipBoardValue)
                                    DataGridView5.Rows(k).Cells(j).Value = String.Format("{0:n}", Percng)
                                    Globals.ThisAddIn.Application.ActiveSheet.cells(k + 2, j + 1) = DataGridView5.Rows(k).Cells(j).Value

                                Else
                                    Globals.ThisAddIn.Application.ActiveSheet.cells(k + 2, j + 1) = DataGridView5.Rows(k).Cells(j).Value

                                End If
                            Catch ex As Exception
                                Globals.ThisAddIn.Application.ActiveSheet.cells(k + 2, j + 1) = DataGridView5.Rows(k).Cells(j).Value
                            End Try
                        Next j
                    Next k


                    objSheet = Globals.ThisAddIn.Application.ActiveSheet
                    exlBook = Type.Missing
                    exlApp = objSheet
                    exlCel = exlApp.Range("A1", exlBook)
                    exlCel.EntireRow.Font.Bold = True

                    DataGridView5.SelectAll()
                    DataGridView5.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                    ClipBoardValue = TryCast(DataGridView5.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                    ClipBoardValue = ClipBoardValue.Replace(vbCr, "")
                    Clipboard.SetText(ClipBoardValue, TextDataFormat.UnicodeText)
                    ' For example, 12 columns and 200 rows give "A2:" & ConvertToLetter(12) &
                    ' "201".
                    exlCel = exlApp.Range("A2:" & ConvertToLetter(DataGridView5.ColumnCount) & DataGridView5.RowCount + 1, exlBook)
                    exlCel.Select()
                    exlApp.Paste()
                    Clipboard.Clear()

                    exlApp = Nothing
                    releaseObject1(objSheet)

                    Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

                    Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
                    Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft

                    Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                    ' Pins the header row of this sheet by freezing at row 2.
                    Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()

                    Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True

                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter

                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit

                    Try
                        ' Tagged columns of DataGridView5 are right-aligned, overriding the left
                        ' alignment set on the used range.
                        For x As Integer = 0 To ColNum.Count - 1

                            Globals.ThisAddIn.Application.ActiveSheet.columns(ColNum(x) + 1).select
                            Globals.ThisAddIn.Application.Selection.entirecolumn.select
                            Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                        Next
                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

                    Catch ex As Exception
                    End Try


                    Try
                        Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
                        Globals.ThisAddIn.Application.ScreenUpdating = False

                        Dim CellText As String = Nothing


                        ' The "Comma" style is applied to each "Perc" column found among the first
                        ' 50 headers.
                        For j = 50 To 1 Step -1

                            CellText = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, j).Value
                            Try
                                If CellText.Contains("Perc") Then

                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, j).Select()

                                    Dim WhereAt As Object = Globals.ThisAddIn.Application.Selection.Address
                                    WhereAt = REMOVEALPHA(WhereAt)
                                    Globals.ThisAddIn.Application.ActiveSheet.Columns("" & WhereAt & "").EntireColumn.Select()

                                    Globals.ThisAddIn.Application.Selection.Style = "Comma"

                                End If

                            Catch ex As Exception

                            End Try

                        Next

                        Globals.ThisAddIn.Application.Cells(1, 1).Select()

                    Catch ex As Exception


                    End Try

                End If
            Catch ex As Exception
            End Try

            ' The sixth sheet is produced only when QuadrantStatistics matches "True"; under
            ' Option Compare Text a text comparison ignores case. If DataGridView6 is empty, the
            ' message carries no quadrant label.
            If QuadrantStatistics = "True" Then
                Try
                    If DataGridView6.RowCount = 0 Then
                        EndProgressBar()
                        MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else

                        Try
                            ' The new statistics sheet becomes active on either path, like the
                            ' other sheets.
                            objSheet = objExcel.ActiveWorkbook.Worksheets.Add(After:=objWorkBook.Sheets(AVSheet))

                        Catch ex As Exception
                            objSheet = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add()
                        End Try

                        ' Unlike the quadrant sheets, this one ignores Svr_sCAAT_Active and always
                        ' uses "Statistics" as the base name given to ListOfSheetNames.
                        Dim shtName1 As String = "Statistics"

                        'Sheet Name
                        Try
                            Dim sheetname As String = ListOfSheetNames(shtName1)
                            Globals.ThisAddIn.Application.ActiveSheet.Name = sheetname
                        Catch ex As Exception
                        End Try


                        ' Row 1 is filled from Ds.Tables(0), the same header source used for the
                        ' quadrant sheets.
                        For j = 0 To Ds.Tables(0).Columns.Count() - 1
                            Globals.ThisAddIn.Application.ActiveSheet.cells(1, j + 1) = Ds.Tables(0).Columns(j).ToString
                        Next j

                        ' Collects the tagged numeric columns of DataGridView6 for right alignment
                        ' after the paste.
                        Dim ColNum As New ArrayList()
                        Try
                            For Each column As DataGridViewColumn In DataGridView6.Columns
                                If column.Tag = "N" Or column.Tag = "c" Or column.Tag = "D" Then
                                    ColNum.Add(column.Index)
                                End If
                            Next
                        Catch ex As Exception
                        End Try

                        ' Each DataGridView6 value containing "." is rewritten as "{0:n}" text in
                        ' the grid and the sheet. Values that throw are written unchanged.
                        For k = 0 To DataGridView6.Rows.Count() - 1

                            ClipBoardValue = Nothing

                            For j = 0 To DataGridView6.Columns.Count() - 1
                                Try
                                    ClipBoardValue = DataGridView6.Rows(k).Cells(j).Value.ToString
                                    ClipBoardValue = ClipBoardValue.Replace(vbCr, "")
                                    If ClipBoardValue.Contains(".") Then

                                        Dim Percng As Decimal = CDec(ClipBoardValue)
                                        DataGridView6.Rows(k).Cells(j).Value = String.Format("{0:n}", Percng)
                                        Globals.ThisAddIn.Application.ActiveSheet.cells(k + 2, j + 1) = DataGridView6.Rows(k).Cells(j).Value

                                    Else
                                        Globals.ThisAddIn.Application.ActiveSheet.cells(k + 2, j + 1) = DataGridView6.Rows(k).Cells(j).Value

                                    End If
                                Catch ex As Exception
                                    Globals.ThisAddIn.Application.ActiveSheet.cells(k + 2, j + 1) = DataGridView6.Rows(k).Cells(j).Value
                                End Try
                            Next j
                        Next k


                        objSheet = Globals.ThisAddIn.Application.ActiveSheet
                        exlBook = Type.Missing
                        exlApp = objSheet
                        exlCel = exlApp.Range("A1", exlBook)
                        exlCel.EntireRow.Font.Bold = True

                        DataGridView6.SelectAll()
                        DataGridView6.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                        ' Clipboard text from DataGridView6 with carriage returns removed becomes
                        ' the paste source; the clipboard is cleared right after pasting.
                        ClipBoardValue = TryCast(DataGridView6.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                        ClipBoardValue = ClipBoardValue.Replace(vbCr, "")
                        Clipboard.SetText(ClipBoardValue, TextDataFormat.UnicodeText)
                        ' The target range starts at A2 and is sized from DataGridView6's own
                        ' column and row counts.
                        exlCel = exlApp.Range("A2:" & ConvertToLetter(DataGridView6.ColumnCount) & DataGridView6.RowCount + 1, exlBook)
                        exlCel.Select()
                        exlApp.Paste()
                        Clipboard.Clear()

                        exlApp = Nothing
                        ' After the release call the sheet is reached only through ActiveSheet.
                        releaseObject1(objSheet)


                        Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                        Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

                        Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
                        Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft

                        Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                        ' Freezes the header row of the statistics sheet by selecting row 2 first.
                        Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()

                        Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True

                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter

                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                        Globals.ThisAddIn.Application.ActiveSheet.columns.autofit

                        Try
                            ' Right-aligns tagged DataGridView6 columns, then returns to A1.
                            For x As Integer = 0 To ColNum.Count - 1

                                Globals.ThisAddIn.Application.ActiveSheet.columns(ColNum(x) + 1).select
                                Globals.ThisAddIn.Application.Selection.entirecolumn.select
                                Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                            Next
                            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

                        Catch ex As Exception
                        End Try


                        Try
                            Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
                            Globals.ThisAddIn.Application.ScreenUpdating = False

                            Dim CellText As String = Nothing


                            ' Columns 1 to 50 whose header contains "Perc" receive the "Comma"
                            ' style; empty headers throw inside the inner Try and are skipped.
                            For j = 50 To 1 Step -1

                                CellText = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, j).Value
                                Try
                                    If CellText.Contains("Perc") Then

                                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, j).Select()

                                        Dim WhereAt As Object = Globals.ThisAddIn.Application.Selection.Address
                                        WhereAt = REMOVEALPHA(WhereAt)
                                        Globals.ThisAddIn.Application.ActiveSheet.Columns("" & WhereAt & "").EntireColumn.Select()

                                        Globals.ThisAddIn.Application.Selection.Style = "Comma"

                                    End If

                                Catch ex As Exception

                                End Try

                            Next

                            Globals.ThisAddIn.Application.Cells(1, 1).Select()

                        Catch ex As Exception


                        End Try

                    End If
                Catch ex As Exception
                End Try
            End If


            ' After every grid is handled, the progress display ends and the form closes.
            ' EnableDisableMenuAfterExcelView then runs, because Close does not leave the handler.
            EndProgressBar()

            Close()
            EnableDisableMenuAfterExcelView()

        Catch ex As Exception

            ' Reached only by exceptions outside the per-grid Try blocks, for example from Close
            ' or the menu update. The restore steps below still run because they sit after this
            ' Try.
            EndProgressBar()

        End Try

        EndProgressBar()

        ' Restores the Excel alerts and redraw that were turned off at the start and again inside
        ' each "Perc" scan. These two lines run on every path out of the method, since no Return
        ' precedes them.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True

    End Sub

End Class

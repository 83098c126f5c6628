' Handles the OK button by copying the form's statistics grids into new worksheets of the active
' workbook and formatting them. Each chosen section runs the same steps in order. It adds a sheet
' after the active one, names it through ListOfSheetNames, and writes the column names and cell
' values. It then pastes the grid's tab-separated text over rows 2 and down, and finally aligns,
' autofits and freezes the header row. Worksheets.Add makes the new sheet active, so every later
' step works through ActiveSheet and Selection rather than a held reference, and the order of
' Select calls decides which cells each format touches.
Option Compare Text
Imports Microsoft.Office.Interop
Imports System.Windows
Imports Microsoft.Office.Interop.Excel
Imports Color = System.Drawing.Color
Imports System.Security
Imports System.Runtime.InteropServices
Partial Public Class FrmAnalysisStatistics
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' This exports each statistic named in ColStatistics_Status to a new sheet, always in the
    ''' order Numeric, Date, Character. An empty Numeric or Date grid skips only its own sheet. An
    ''' empty Character grid stops the export there; sheets already made stay, and the form stays
    ''' open.
    ''' </summary>
    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click

        ' Alerts and screen repainting stay off for the many select and format calls below. They
        ' are switched back on along each way out: the empty Character case, the Catch that
        ' rethrows, and the normal end.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        STartProgressBar()
        Try
        Dim SheetName As String
        Dim xrow As Integer
        Dim xcol As Integer
        Dim AddSheet As Object
        Dim avsht As String = AVSheet

        ' A section runs only when its name is in ColStatistics_Status, and the sections run in
        ' the fixed order Numeric, Date, Character.
        If ColStatistics_Status.Contains("Numeric") Then
            ' An empty grid skips only the rest of this block, so the Date and Character exports
            ' below still run.
            If DataGridViewNumStat.RowCount = 0 Then
                System.Windows.Forms.MessageBox.Show("No Records meet the set Criteria", "eCAAT", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)
                GoTo DateStatistics
            End If

            ' With Before omitted, the new sheet goes after the active sheet and becomes active.
            ' That is why ActiveSheet means the new sheet from here on.
            AddSheet = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(, Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.ActiveSheet.name))

            SheetName = "Numeric_Statistics"
            Dim SheetNameUsed As String

            Try

                ' The result of ListOfSheetNames becomes the tab name. If that call or the rename
                ' throws, for example on a name Excel rejects or already holds, the empty Catch
                ' keeps Excel's default name and the export goes on.
                SheetNameUsed = ListOfSheetNames(SheetName)
                Globals.ThisAddIn.Application.ActiveSheet.Name = SheetNameUsed
            Catch
            End Try
            ' Row 1 gets each column's Name, not its HeaderText. Grid column 0 maps to Excel
            ' column 1.
            For xcol = 0 To DataGridViewNumStat.Columns.Count - 1
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, xcol + 1) = DataGridViewNumStat.Columns(xcol).Name.ToString
            Next xcol
            Dim indexes As New ArrayList
            Try
                For Each colummn As DataGridViewColumn In DataGridViewNumStat.Columns
                    ' Under Option Compare Text these Object-to-String tests ignore case, so a Tag
                    ' of "n", "C" or "d" also matches. A column with no Tag compares as an empty
                    ' string and is not collected.
                    If colummn.Tag = "N" Or colummn.Tag = "c" Or colummn.Tag = "D" Then
                        indexes.Add(colummn.Index)

                    End If

                Next colummn
            Catch ex As Exception
            End Try

            ' Data starts at sheet row 2, so grid row 0 lands under the header, and grid row 9
            ' lands on sheet row 11.
            For xrow = 0 To DataGridViewNumStat.Rows.Count - 1

                Dim Finding As String = Nothing
                For xcol = 0 To DataGridViewNumStat.Columns.Count - 1
                    Try
                        ' A cell whose Value is Nothing makes ToString throw, and the Catch then
                        ' writes the raw Value instead.
                        Finding = DataGridViewNumStat.Rows(xrow).Cells(xcol).Value.ToString()
                        Finding = Finding.Replace(vbCr, "")
                        ' Only text containing a point is reformatted, so whole numbers and plain
                        ' words pass through unchanged. A value such as "01.02.2020" also contains
                        ' a point, but CDec cannot parse it, so it falls to the Catch and is
                        ' written raw.
                        If Finding.Contains(".") Then
                            Dim Dec As Decimal = CDec(Finding)
                            ' The formatted text replaces the grid cell's own value, and the
                            ' clipboard copy below reads that new text. For example, "1234.5"
                            ' parses to 1234.5 and becomes "1,234.50" under a culture that groups
                            ' with commas and uses a decimal point. CDec and the format both
                            ' follow the current culture.
                            DataGridViewNumStat.Rows(xrow).Cells(xcol).Value = String.Format("{0:n}", Dec)
                            Globals.ThisAddIn.Application.ActiveSheet.cells(xrow + 2, xcol + 1) = DataGridViewNumStat.Rows(xrow).Cells(xcol).Value
                        Else
                            Globals.ThisAddIn.Application.ActiveSheet.cells(xrow + 2, xcol + 1) = DataGridViewNumStat.Rows(xrow).Cells(xcol).Value
                        End If
                    Catch ex As Exception
                        ' This fallback writes whatever the grid holds, either the original object
                        ' or the text already stored at the line above.
                        Globals.ThisAddIn.Application.ActiveSheet.cells(xrow + 2, xcol + 1) = DataGridViewNumStat.Rows(xrow).Cells(xcol).Value
                    End Try

                Next xcol

            Next xrow

            'Header
            Dim xlSheet As Object = Globals.ThisAddIn.Application.ActiveSheet
            ' Missing.Value fills the optional second argument of Range, so only "A1" defines the
            ' range.
            Dim misValue As Object = System.Reflection.Missing.Value
            With xlSheet
                .Range("A1", misValue).EntireRow.Font.Bold = True

                DataGridViewNumStat.SelectAll()
                ' The copy mode is set before GetClipboardContent so the header row is left out.
                ' Otherwise the header text would paste into row 2 and push every data row down by
                ' one.
                DataGridViewNumStat.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText

                ' The copied text holds one line per grid row, with cells separated by tabs, in
                ' the grid's current column order.
                Dim sresult As String = TryCast(DataGridViewNumStat.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                ' Removing carriage returns leaves only line feeds between rows before the text
                ' goes back on the clipboard.
                sresult = sresult.Replace(vbCr, "")
                Clipboard.SetText(sresult, TextDataFormat.UnicodeText)

                ' Because + binds tighter than &, RowCount + 1 is added before joining. Four
                ' columns and ten rows give "A2:" plus the letter ConvertToLetter returns for 4,
                ' plus "11".
                .Range("A2:" & ConvertToLetter(DataGridViewNumStat.ColumnCount) & DataGridViewNumStat.RowCount + 1, misValue).Select()
                ' Worksheet.Paste without a Destination pastes at the current selection, so the
                ' Select above fixes where the text lands. The paste overwrites the values written
                ' cell by cell above.
                .Paste()

                ' Clearing the clipboard means the grid text does not stay there after the export.
                Clipboard.Clear()
            End With
            ' The formatting below goes back to ActiveSheet and does not use xlSheet after this
            ' call.
            releaseObject1(xlSheet)

            ' Each exported sheet gets the same tab color index.
            Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = XlVAlign.xlVAlignTop
            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = XlHAlign.xlHAlignLeft
            Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = XlHAlign.xlHAlignLeft
            ' FreezePanes freezes the rows above the selected row, so selecting row 2 keeps the
            ' header row visible while scrolling.
            Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
            Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = XlVAlign.xlVAlignCenter
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = XlHAlign.xlHAlignCenter
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True

            ' Autofit runs a second time because the header was just centered and bolded, which
            ' can change the widths needed.
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            Try
                ' Grid indexes are zero-based and Excel columns one-based, hence the + 1. Aligning
                ' the whole column also right-aligns its row 1 cell, overriding the centering set
                ' above.
                For i = 0 To indexes.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.columns(indexes(i) + 1).select()
                    Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                    Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                Next i
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
            Catch ex As Exception

            End Try

            ' Column A is skipped so the first column stays left-aligned.
            For a = 0 To DataGridViewNumStat.Columns.Count - 1
                If a = 0 Then
                    Continue For
                End If

                Globals.ThisAddIn.Application.ActiveSheet.Cells(2, a + 1).Select()
                ' End(xlDown) from row 2 reaches the last filled cell before the first blank. With
                ' data in B2:B11 the selection is B2:B11. If B3 is blank, it jumps to the next
                ' filled cell below or to the sheet's last row, and that whole span is
                ' right-aligned.
                Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(Excel.XlDirection.xlDown)).Select()
                Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
            Next

            ' Reselecting A1 leaves the cursor at the top of the finished sheet.
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select()

        End If

DateStatistics:
        ' Control reaches here after a Numeric export, after the empty-grid GoTo, or when Numeric
        ' was not chosen.
        If ColStatistics_Status.Contains("Date") Then

            If DataGridViewDateStat.RowCount = 0 Then
                System.Windows.Forms.MessageBox.Show("No Records meet the set Criteria", "eCAAT", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)
                GoTo CharStatistics
            End If

            ' After a Numeric export, the active sheet is the Numeric sheet, so this tab goes
            ' right after it and the tabs follow export order.
            AddSheet = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(, Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.ActiveSheet.name))

            SheetName = "Date_Statistics"
            Dim SheetNameUsed As String

            Try

                SheetNameUsed = ListOfSheetNames(SheetName)
                Globals.ThisAddIn.Application.ActiveSheet.Name = SheetNameUsed
            Catch
            End Try
            For xcol = 0 To DataGridViewDateStat.Columns.Count - 1
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, xcol + 1) = DataGridViewDateStat.Columns(xcol).Name.ToString
            Next xcol
            Dim indexes As New ArrayList
            Try
                For Each colummn As DataGridViewColumn In DataGridViewDateStat.Columns
                    If colummn.Tag = "N" Or colummn.Tag = "c" Or colummn.Tag = "D" Then
                        indexes.Add(colummn.Index)

                    End If

                Next colummn
            Catch ex As Exception
            End Try

            ' This uses the same point test and CDec reformat as the numeric grid. Date text
            ' containing points usually fails CDec and is written as it stands.
            For xrow = 0 To DataGridViewDateStat.Rows.Count - 1

                Dim Finding As String = Nothing
                For xcol = 0 To DataGridViewDateStat.Columns.Count - 1
                    Try
                        Finding = DataGridViewDateStat.Rows(xrow).Cells(xcol).Value.ToString()
                        Finding = Finding.Replace(vbCr, "")
                        If Finding.Contains(".") Then
                            Dim Dec As Decimal = CDec(Finding)
                            DataGridViewDateStat.Rows(xrow).Cells(xcol).Value = String.Format("{0:n}", Dec)
                            Globals.ThisAddIn.Application.ActiveSheet.cells(xrow + 2, xcol + 1) = DataGridViewDateStat.Rows(xrow).Cells(xcol).Value
                        Else
                            Globals.ThisAddIn.Application.ActiveSheet.cells(xrow + 2, xcol + 1) = DataGridViewDateStat.Rows(xrow).Cells(xcol).Value
                        End If
                    Catch ex As Exception
                        Globals.ThisAddIn.Application.ActiveSheet.cells(xrow + 2, xcol + 1) = DataGridViewDateStat.Rows(xrow).Cells(xcol).Value
                    End Try

                Next xcol

            Next xrow

            'Header
            Dim xlSheet As Object = Globals.ThisAddIn.Application.ActiveSheet
            Dim misValue As Object = System.Reflection.Missing.Value
            With xlSheet
                .Range("A1", misValue).EntireRow.Font.Bold = True

                DataGridViewDateStat.SelectAll()
                DataGridViewDateStat.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText

                Dim sresult As String = TryCast(DataGridViewDateStat.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                sresult = sresult.Replace(vbCr, "")
                Clipboard.SetText(sresult, TextDataFormat.UnicodeText)

                ' This uses the same range arithmetic as the numeric paste: one row per grid row,
                ' starting at row 2.
                .Range("A2:" & ConvertToLetter(DataGridViewDateStat.ColumnCount) & DataGridViewDateStat.RowCount + 1, misValue).Select()
                .Paste()

                Clipboard.Clear()
            End With
            releaseObject1(xlSheet)

            Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = XlVAlign.xlVAlignTop
            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = XlHAlign.xlHAlignLeft
            Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = XlHAlign.xlHAlignLeft
            Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
            Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = XlVAlign.xlVAlignCenter
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = XlHAlign.xlHAlignCenter
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True

            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            Try
                For i = 0 To indexes.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.columns(indexes(i) + 1).select()
                    Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                    Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                Next i
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
            Catch ex As Exception

            End Try

            ' Column A stays left, and every other column is right-aligned over its contiguous
            ' block from row 2 down.
            For a = 0 To DataGridViewDateStat.Columns.Count - 1
                If a = 0 Then
                    Continue For
                End If

                Globals.ThisAddIn.Application.ActiveSheet.Cells(2, a + 1).Select()
                Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(Excel.XlDirection.xlDown)).Select()
                Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
            Next

            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select()

        End If
CharStatistics:
        If ColStatistics_Status.Contains("Character") Then
            ' Exit Sub below skips the shared restore at the end of the method, so the Excel
            ' settings and the progress bar are restored here first.
            If DataGridViewCharStat.RowCount = 0 Then
                System.Windows.Forms.MessageBox.Show("No Records meet the set Criteria", "eCAAT", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Globals.ThisAddIn.Application.DisplayAlerts = True
                EndProgressBar()
                Exit Sub
            End If
            ' This sheet goes after whichever sheet was made last, or after the user's active
            ' sheet if no earlier section ran.
            AddSheet = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(, Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.ActiveSheet.name))

            SheetName = "Char_Statistics"
            Dim SheetNameUsed As String

            Try

                SheetNameUsed = ListOfSheetNames(SheetName)
                Globals.ThisAddIn.Application.ActiveSheet.Name = SheetNameUsed
            Catch
            End Try
            For xcol = 0 To DataGridViewCharStat.Columns.Count - 1
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, xcol + 1) = DataGridViewCharStat.Columns(xcol).Name.ToString
            Next xcol
            ' indez holds the same zero-based indexes of tagged columns as indexes does in the
            ' other two sections.
            Dim indez As New ArrayList

            Try
                For Each colummn As DataGridViewColumn In DataGridViewCharStat.Columns
                    If colummn.Tag = "N" Or colummn.Tag = "c" Or colummn.Tag = "D" Then
                        indez.Add(colummn.Index)

                    End If

                Next colummn
            Catch ex As Exception
            End Try

            For xrow = 0 To DataGridViewCharStat.Rows.Count - 1

                Dim Finding As String = Nothing
                For xcol = 0 To DataGridViewCharStat.Columns.Count - 1
                    Try
                        ' Character statistics pass through the same point test. Text that
                        ' contains a point but is not a number fails CDec and is written raw.
                        Finding = DataGridViewCharStat.Rows(xrow).Cells(xcol).Value.ToString()
                        Finding = Finding.Replace(vbCr, "")
                        If Finding.Contains(".") Then
                            Dim Dec As Decimal = CDec(Finding)
                            DataGridViewCharStat.Rows(xrow).Cells(xcol).Value = String.Format("{0:n}", Dec)
                            Globals.ThisAddIn.Application.ActiveSheet.cells(xrow + 2, xcol + 1) = DataGridViewCharStat.Rows(xrow).Cells(xcol).Value
                        Else
                            Globals.ThisAddIn.Application.ActiveSheet.cells(xrow + 2, xcol + 1) = DataGridViewCharStat.Rows(xrow).Cells(xcol).Value
                        End If
                    Catch ex As Exception
                        Globals.ThisAddIn.Application.ActiveSheet.cells(xrow + 2, xcol + 1) = DataGridViewCharStat.Rows(xrow).Cells(xcol).Value
                    End Try

                Next xcol

            Next xrow

            'Header
            Dim xlSheet As Object = Globals.ThisAddIn.Application.ActiveSheet
            Dim misValue As Object = System.Reflection.Missing.Value
            With xlSheet
                .Range("A1", misValue).EntireRow.Font.Bold = True

                DataGridViewCharStat.SelectAll()
                DataGridViewCharStat.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText

                Dim sresult As String = TryCast(DataGridViewCharStat.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                sresult = sresult.Replace(vbCr, "")
                Clipboard.SetText(sresult, TextDataFormat.UnicodeText)

                ' The character text has carriage returns removed, is placed on the clipboard, and
                ' is pasted at A2, exactly as in the other two sections.
                .Range("A2:" & ConvertToLetter(DataGridViewCharStat.ColumnCount) & DataGridViewCharStat.RowCount + 1, misValue).Select()
                .Paste()

                Clipboard.Clear()
            End With
            releaseObject1(xlSheet)

            Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = XlVAlign.xlVAlignTop
            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = XlHAlign.xlHAlignLeft
            Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = XlHAlign.xlHAlignLeft
            Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
            Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = XlVAlign.xlVAlignCenter
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = XlHAlign.xlHAlignCenter
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True

            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            Try
                For i = 0 To indez.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.columns(indez(i) + 1).select()
                    Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                    Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
                Next i
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
            Catch ex As Exception

            End Try

            ' This right-aligns each non-first column from row 2 down. The pass below then reverts
            ' two chosen rows to left alignment.
            For a = 0 To DataGridViewCharStat.Columns.Count - 1
                If a = 0 Then
                    Continue For
                End If

                Globals.ThisAddIn.Application.ActiveSheet.Cells(2, a + 1).Select()
                Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(Excel.XlDirection.xlDown)).Select()
                Globals.ThisAddIn.Application.Selection.HorizontalAlignment = XlHAlign.xlHAlignRight
            Next

            ' This pass is for the character sheet only. It left-aligns the cells on the rows
            ' labeled "Starting Value ==>>" and "Ending Value ==>>" in column A, in every column
            ' after the first.
            Try

                ' The label row is looked up again for each column, and only the column part of
                ' the target cell changes from one pass to the next.
                For a = 0 To DataGridViewCharStat.Columns.Count - 1
                    If a = 0 Then
                        Continue For
                    End If

                    Try

                        ' Selecting column A limits Find to it and makes A1 the active cell, so
                        ' the search starts after A1, wraps, and checks A1 last.
                        Globals.ThisAddIn.Application.ActiveSheet.Columns("A:A").Select()
                        Dim stValRange As String
                        Dim stValCell As Object

                        ' The search matches the whole cell text, ignoring case. If the label is
                        ' missing, Find returns Nothing, the Select call throws, and the Catch
                        ' skips this cell.
                        Globals.ThisAddIn.Application.Selection.Find(What:="Starting Value ==>>", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=XlFindLookIn.xlFormulas, LookAt:= _
                        XlLookAt.xlWhole, SearchOrder:=XlSearchOrder.xlByRows, SearchDirection:=XlSearchDirection.xlNext, MatchCase:= _
        False, SearchFormat:=False).Select()
                        ' Address returns the found cell in absolute form, such as "$A$7".
                        stValRange = Globals.ThisAddIn.Application.Selection.Address
                        stValRange = REMOVENUMERICAadhar(stValRange)
                        ' The result of REMOVENUMERICAadhar serves as the row argument, and a + 1
                        ' picks the current statistic column.
                        stValCell = Globals.ThisAddIn.Application.ActiveSheet.Cells(stValRange, a + 1)
                        stValCell.Select()
                        ' These settings undo the right alignment applied by the loop above for
                        ' this single cell. Wrapping, indent, orientation and merging are reset as
                        ' well.
                        With Globals.ThisAddIn.Application.Selection
                            .HorizontalAlignment = Constants.xlLeft
                            .VerticalAlignment = Constants.xlTop
                            .WrapText = False
                            .Orientation = 0
                            .AddIndent = False
                            .IndentLevel = 0
                            .ShrinkToFit = False
                            .ReadingOrder = Constants.xlContext
                            .MergeCells = False
                        End With
                        ' Going back to A1 restores the active cell that the next Find starts
                        ' after.
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select()
                    Catch ex As Exception

                    End Try

                    ' A separate Try means a missing "Starting Value" row does not stop the
                    ' "Ending Value" row from being formatted.
                    Try

                        Globals.ThisAddIn.Application.ActiveSheet.Columns("A:A").Select()
                        Dim stValRange As String
                        Dim stValCell As Object

                        ' The search options are the same as for the starting label, so it matches
                        ' the whole cell, ignores case, and wraps from A1.
                        Globals.ThisAddIn.Application.Selection.Find(What:="Ending Value ==>>", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=XlFindLookIn.xlFormulas, LookAt:= _
                        XlLookAt.xlWhole, SearchOrder:=XlSearchOrder.xlByRows, SearchDirection:=XlSearchDirection.xlNext, MatchCase:= _
        False, SearchFormat:=False).Select()
                        stValRange = Globals.ThisAddIn.Application.Selection.Address
                        stValRange = REMOVENUMERICAadhar(stValRange)
                        ' The row comes from the found address and the column is the current
                        ' statistic column, just as for the starting value.
                        stValCell = Globals.ThisAddIn.Application.ActiveSheet.Cells(stValRange, a + 1)
                        stValCell.Select()
                        With Globals.ThisAddIn.Application.Selection
                            .HorizontalAlignment = Constants.xlLeft
                            .VerticalAlignment = Constants.xlTop
                            .WrapText = False
                            .Orientation = 0
                            .AddIndent = False
                            .IndentLevel = 0
                            .ShrinkToFit = False
                            .ReadingOrder = Constants.xlContext
                            .MergeCells = False
                        End With
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select()
                    Catch ex As Exception

                    End Try

                Next

            Catch ex As Exception
            End Try

            ' The character sheet is left with A1 selected, like the other sheets.
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select()

        End If

        Catch
            ' Settings are restored before rethrowing so Excel is not left with alerts and
            ' repainting off. Throw with no operand keeps the original exception and its stack.
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
            EndProgressBar()
            Throw
        End Try

        ' This point is reached only when every chosen section has finished without an exception.
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Globals.ThisAddIn.Application.DisplayAlerts = True
        EndProgressBar()
        ' The form closes only on this path. The empty-Character exit above returns without
        ' reaching it.
        Me.Close()

    End Sub
End Class

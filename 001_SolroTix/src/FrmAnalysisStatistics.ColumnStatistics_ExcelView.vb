' Exports column statistics from up to three grids on the form (numeric, date and character) into
' new worksheets of the workbook open in the Excel add-in host.
' GlobalVariable1.ColStatistics_Status picks which blocks run, always in the order Numeric, Date,
' Character, and labels let an empty grid skip to the next block. Each block adds a sheet after
' the active one, names it, writes headers and cell values one at a time, then pastes the grid's
' text through the clipboard over the same data area and formats the sheet. The character block
' also left-aligns the cells on the rows labelled Starting Value and Ending Value. Option Compare
' Text makes the string = tests in this file, such as the column Tag checks, case-insensitive.
Option Compare Text

Imports System.Runtime.InteropServices
Imports Microsoft.Office.Interop
Imports System.Data.Odbc
Imports System.Security.Cryptography
Imports WINCER_TAB.CustomTabControl
Imports WINCER_Tab
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports WINCER_PF.WINCER_PF
Imports System.String

Partial Public Class FrmAnalysisStatistics
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every Excel call below goes through the application's ActiveSheet and Selection, so each
    ''' block depends on the sheet it just added still being the active one while it writes and
    ''' formats.
    ''' </summary>
    Sub ColumnStatistics_ExcelView()
        ' Alerts and screen redraw are turned off for the whole export, and no path through this
        ' method turns them back on, Exit Sub included.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        STartProgressBar()
        Dim sheet_Name As String
        sheet_Name = AVSheet

        ' String.Contains is an ordinal, case-sensitive test that Option Compare Text does not
        ' change, so the status must hold the exact word Numeric; it may hold several words, and
        ' each matching block runs.
        If GlobalVariable1.ColStatistics_Status.Contains("Numeric") Then

            ' This check comes before the sheet is added, so an empty grid adds no sheet. GoTo
            ' skips only the rest of this block, so the Date and Character blocks below still run.
            ' Sheets made by earlier blocks stay.
            If DataGridViewNumStat.RowCount = 0 Then
                MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                GoTo DateStatistics
            End If


            Dim ewsheet As Object
            ' Worksheets.Add places the new sheet right after the active one and makes it active,
            ' which is what every later ActiveSheet call in this block relies on.
            ewsheet = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(After:=Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.ActiveSheet.name))
            Dim Newname As String
            Newname = "Numeric_Statistics"
            Try

                ' If ListOfSheetNames or the rename throws, the error is swallowed, the sheet
                ' keeps the name Excel gave it, and the export carries on.
                sheet_Name = GlobalVariable1.ListOfSheetNames(Newname)
                Globals.ThisAddIn.Application.ActiveSheet.Name = sheet_Name
            Catch EX As Exception


            End Try

            ' Insert the column names 
            For I = 0 To DataGridViewNumStat.Columns.Count - 1
                ' Row 1 takes each grid column's Name, not its header text; Excel cells are
                ' 1-based, hence I + 1.
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, I + 1) = DataGridViewNumStat.Columns(I).Name.ToString
            Next I


            ' Collects indices of columns whose Tag is N, c or D, case-insensitively under Option
            ' Compare Text; these whole columns are right-aligned later. A column with no Tag
            ' compares as empty and is not added, and an exception here keeps the list as far as
            ' it got.
            Dim ignore As New ArrayList
            Try
                For Each column As DataGridViewColumn In DataGridViewNumStat.Columns
                    If column.Tag = "N" Or column.Tag = "c" Or column.Tag = "D" Then
                        ignore.Add(column.Index)
                    End If
                Next
            Catch ex As Exception

            End Try

            ' Grid row r lands on sheet row r + 2, below the header, and grid column c on sheet
            ' column c + 1; for example grid cell (0, 0) goes to A2.
            For Rowcount = 0 To DataGridViewNumStat.Rows.Count - 1
                Dim cellText As String = Nothing
                For ColCount = 0 To DataGridViewNumStat.Columns.Count - 1
                    Try
                        ' A cell whose Value is Nothing throws on ToString here, and the Catch
                        ' below then writes the raw value instead.
                        cellText = DataGridViewNumStat.Rows(Rowcount).Cells(ColCount).Value.ToString

                        ' Carriage returns are removed only from the local copy used for the
                        ' decimal test and parse; the Else and Catch branches write the grid value
                        ' itself.
                        cellText = cellText.Replace(vbCr, "")

                        ' Only text with a decimal point is reformatted. For example 1234.5 goes
                        ' through CDec and {0:n} to 1,234.50 under a culture with comma grouping
                        ' and a point decimal. That string is written back into the grid cell as
                        ' well as to the sheet, so the grid itself changes. Text without a point,
                        ' such as 42, is written unchanged, and text CDec cannot parse falls to
                        ' the Catch.
                        If cellText.Contains(".") Then
                            Dim Convert As Decimal = CDec(cellText)
                            DataGridViewNumStat.Rows(Rowcount).Cells(ColCount).Value = String.Format("{0:n}", Convert)
                            Globals.ThisAddIn.Application.ActiveSheet.cells(Rowcount + 2, ColCount + 1) = DataGridViewNumStat.Rows(Rowcount).Cells(ColCount).Value
                        Else
                            Globals.ThisAddIn.Application.ActiveSheet.cells(Rowcount + 2, ColCount + 1) = DataGridViewNumStat.Rows(Rowcount).Cells(ColCount).Value
                        End If

                    Catch ex As Exception
                        Globals.ThisAddIn.Application.ActiveSheet.cells(Rowcount + 2, ColCount + 1) = DataGridViewNumStat.Rows(Rowcount).Cells(ColCount).Value
                    End Try
                Next
            Next

            'Copy Datagrid view Data to Excel 
            Dim xlsheet As Object = Globals.ThisAddIn.Application.ActiveSheet
            ' Missing.Value fills the optional second argument of Range, so this Range is just A1.
            Dim Missing As Object = System.Reflection.Missing.Value
            With xlsheet
                .Range("A1", Missing).EntireRow.Font.Bold = True

                ' GetClipboardContent copies only selected cells, so every cell is selected first.
                ' The copy mode is read when the content is fetched, so setting it after SelectAll
                ' still drops the header row. The grid stays fully selected afterwards.
                DataGridViewNumStat.SelectAll()
                DataGridViewNumStat.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText

                ' The Unicode text holds one line per grid row with tab-separated cells. TryCast
                ' gives Nothing if that format is absent, and the Replace on the next line would
                ' then raise an exception out of this method.
                Dim copyData As String = TryCast(DataGridViewNumStat.GetClipboardContent.GetData(DataFormats.UnicodeText), String)

                ' Dropping CR turns each CRLF row break into a bare LF, so rows are split on LF
                ' alone when pasted; any CR inside cell text is removed too.
                copyData = copyData.Replace(vbCr, "")
                Clipboard.SetText(copyData, TextDataFormat.UnicodeText)

                ' The target runs from A2 to the last grid column at row RowCount + 1. With 5 grid
                ' rows the paste covers rows 2 to 6, the same cells just written one by one, so
                ' the pasted text replaces those values.
                .Range("A2:" & GlobalVariable1.ConvertToLetter(DataGridViewNumStat.ColumnCount) & DataGridViewNumStat.RowCount + 1, Missing).Select()
                ' Worksheet.Paste with no destination puts the clipboard into the current
                ' selection, which is the range selected above.
                .Paste()

                ' SetText had already replaced whatever the user had on the clipboard; Clear
                ' leaves it empty.
                Clipboard.Clear()
            End With

            Call releaseObject1(xlsheet)

            ' Formatting from here on targets ActiveSheet rather than xlsheet, so it reaches the
            ' new sheet only because that sheet is still active.
            Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33 'Sheet Tab Color
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            ' Every used cell is first set to top-left; the steps below then override the header
            ' row and the value columns.
            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
            Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft

            'freeze pane
            Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
            ' Selecting row 2 before FreezePanes freezes everything above it, so the header row
            ' stays in view while scrolling.
            Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True

            'Select A1 and Set Alignment 
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
            ' Row 1 is centered after the sheet-wide left alignment. The Tag columns below are
            ' then right-aligned as whole columns, which moves their header cells from centered to
            ' right as well.
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).entirerow.font.bold = True
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()


            Try
                For i = 0 To ignore.Count - 1
                    ' ignore holds 0-based grid indices, so + 1 gives the sheet column; index 2
                    ' becomes column C. The first Excel error ends the loop and leaves the
                    ' remaining columns as they were.
                    Globals.ThisAddIn.Application.ActiveSheet.columns(ignore.Item(i) + 1).select()
                    Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                    Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                Next
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
            Catch ex As Exception

            End Try


            ' Column A (i = 0) is skipped and stays left-aligned. For each other column the range
            ' from row 2 down to End(xlDown) is right-aligned. End(xlDown) stops before the first
            ' blank, so values below a gap keep left alignment; if row 2 is blank, the range runs
            ' to the next filled cell or the bottom of the sheet.
            For i As Integer = 0 To DataGridViewNumStat.Columns.Count - 1
                If i = 0 Then
                Else
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(2, i + 1).Select
                    Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(Excel.XlDirection.xlDown)).Select()

                    Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                End If


            Next

            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select
        End If
        '/////////////get the Date Statistics to Excel /////////////////////////////////////////////////////////////////

DateStatistics:
        ' Same steps as the numeric block, reading DataGridViewDateStat and naming from
        ' Date_Statistics. It is reached by falling through and by the GoTo from an empty numeric
        ' grid.
        If GlobalVariable1.ColStatistics_Status.Contains("Date") Then

            ' An empty Date grid skips only the rest of this block, as in the numeric block. The
            ' Numeric sheet, if made, stays.
            If DataGridViewDateStat.RowCount = 0 Then
                MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                GoTo CharStatistics
            End If


            Dim ewsheet As Object
            ' The active sheet here is the numeric sheet whenever that block ran, so the sheets
            ' come out in block order.
            ewsheet = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(After:=Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.ActiveSheet.name))
            Dim Newname As String
            Newname = "Date_Statistics"
            Try

                sheet_Name = GlobalVariable1.ListOfSheetNames(Newname)
                Globals.ThisAddIn.Application.ActiveSheet.Name = sheet_Name
            Catch EX As Exception


            End Try

            ' Insert the column names 
            For I = 0 To DataGridViewDateStat.Columns.Count - 1
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, I + 1) = DataGridViewDateStat.Columns(I).Name.ToString
            Next I


            Dim ignore As New ArrayList
            Try
                For Each column As DataGridViewColumn In DataGridViewDateStat.Columns
                    If column.Tag = "N" Or column.Tag = "c" Or column.Tag = "D" Then
                        ignore.Add(column.Index)
                    End If
                Next
            Catch ex As Exception

            End Try

            ' The decimal-point rule applies here as well: any date-grid text containing a point
            ' that parses as Decimal is rewritten with {0:n} in both the grid and the sheet.
            For Rowcount = 0 To DataGridViewDateStat.Rows.Count - 1
                Dim cellText As String = Nothing
                For ColCount = 0 To DataGridViewDateStat.Columns.Count - 1
                    Try
                        cellText = DataGridViewDateStat.Rows(Rowcount).Cells(ColCount).Value.ToString

                        cellText = cellText.Replace(vbCr, "")

                        If cellText.Contains(".") Then
                            Dim Convert As Decimal = CDec(cellText)
                            DataGridViewDateStat.Rows(Rowcount).Cells(ColCount).Value = String.Format("{0:n}", Convert)
                            Globals.ThisAddIn.Application.ActiveSheet.cells(Rowcount + 2, ColCount + 1) = DataGridViewDateStat.Rows(Rowcount).Cells(ColCount).Value
                        Else
                            Globals.ThisAddIn.Application.ActiveSheet.cells(Rowcount + 2, ColCount + 1) = DataGridViewDateStat.Rows(Rowcount).Cells(ColCount).Value
                        End If

                    Catch ex As Exception
                        Globals.ThisAddIn.Application.ActiveSheet.cells(Rowcount + 2, ColCount + 1) = DataGridViewDateStat.Rows(Rowcount).Cells(ColCount).Value
                    End Try
                Next
            Next

            'Copy Datagrid view Data to Excel 
            Dim xlsheet As Object = Globals.ThisAddIn.Application.ActiveSheet
            Dim Missing As Object = System.Reflection.Missing.Value
            With xlsheet
                .Range("A1", Missing).EntireRow.Font.Bold = True

                DataGridViewDateStat.SelectAll()
                DataGridViewDateStat.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText

                Dim copyData As String = TryCast(DataGridViewDateStat.GetClipboardContent.GetData(DataFormats.UnicodeText), String)

                copyData = copyData.Replace(vbCr, "")
                Clipboard.SetText(copyData, TextDataFormat.UnicodeText)

                ' As in the numeric block, the paste covers A2 through row RowCount + 1 of the
                ' date grid, over the cells written above.
                .Range("A2:" & GlobalVariable1.ConvertToLetter(DataGridViewDateStat.ColumnCount) & DataGridViewDateStat.RowCount + 1, Missing).Select()
                .Paste()

                Clipboard.Clear()
            End With

            Call releaseObject1(xlsheet)

            Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33 'Sheet Tab Color
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
            Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft

            'freeze pane
            Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
            Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True

            'Select A1 and Set Alignment 
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).entirerow.font.bold = True
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()


            Try
                For i = 0 To ignore.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.columns(ignore.Item(i) + 1).select()
                    Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                    Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                Next
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
            Catch ex As Exception

            End Try


            ' Right-aligns each column after A from row 2 down to its first blank, as in the
            ' numeric block.
            For i As Integer = 0 To DataGridViewDateStat.Columns.Count - 1
                If i = 0 Then
                Else
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(2, i + 1).Select
                    Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(Excel.XlDirection.xlDown)).Select()

                    Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                End If


            Next

            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select
        End If


CharStatistics:
        ' Same steps again for the character grid, followed by the Starting and Ending Value pass
        ' at the end.
        If GlobalVariable1.ColStatistics_Status.Contains("Character") Then

            ' Unlike the other two blocks, an empty character grid leaves the method with Exit
            ' Sub. Since this is the last block, only its own steps are skipped.
            If DataGridViewCharStat.RowCount = 0 Then
                MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If


            Dim ewsheet As Object
            ewsheet = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(After:=Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.ActiveSheet.name))
            Dim Newname As String
            Newname = "Char_Statistics"
            Try

                sheet_Name = GlobalVariable1.ListOfSheetNames(Newname)
                Globals.ThisAddIn.Application.ActiveSheet.Name = sheet_Name
            Catch EX As Exception


            End Try

            ' Insert the column names 
            For I = 0 To DataGridViewCharStat.Columns.Count - 1
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, I + 1) = DataGridViewCharStat.Columns(I).Name.ToString
            Next I


            Dim ignore As New ArrayList
            Try
                For Each column As DataGridViewColumn In DataGridViewCharStat.Columns
                    If column.Tag = "N" Or column.Tag = "c" Or column.Tag = "D" Then
                        ignore.Add(column.Index)
                    End If
                Next
            Catch ex As Exception

            End Try

            For Rowcount = 0 To DataGridViewCharStat.Rows.Count - 1
                Dim cellText As String = Nothing
                For ColCount = 0 To DataGridViewCharStat.Columns.Count - 1
                    Try
                        cellText = DataGridViewCharStat.Rows(Rowcount).Cells(ColCount).Value.ToString

                        cellText = cellText.Replace(vbCr, "")

                        If cellText.Contains(".") Then
                            Dim Convert As Decimal = CDec(cellText)
                            DataGridViewCharStat.Rows(Rowcount).Cells(ColCount).Value = String.Format("{0:n}", Convert)
                            Globals.ThisAddIn.Application.ActiveSheet.cells(Rowcount + 2, ColCount + 1) = DataGridViewCharStat.Rows(Rowcount).Cells(ColCount).Value
                        Else
                            Globals.ThisAddIn.Application.ActiveSheet.cells(Rowcount + 2, ColCount + 1) = DataGridViewCharStat.Rows(Rowcount).Cells(ColCount).Value
                        End If

                    Catch ex As Exception
                        Globals.ThisAddIn.Application.ActiveSheet.cells(Rowcount + 2, ColCount + 1) = DataGridViewCharStat.Rows(Rowcount).Cells(ColCount).Value
                    End Try
                Next
            Next

            'Copy Datagrid view Data to Excel 
            Dim xlsheet As Object = Globals.ThisAddIn.Application.ActiveSheet
            Dim Missing As Object = System.Reflection.Missing.Value
            With xlsheet
                .Range("A1", Missing).EntireRow.Font.Bold = True

                DataGridViewCharStat.SelectAll()
                DataGridViewCharStat.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText

                Dim copyData As String = TryCast(DataGridViewCharStat.GetClipboardContent.GetData(DataFormats.UnicodeText), String)

                copyData = copyData.Replace(vbCr, "")
                Clipboard.SetText(copyData, TextDataFormat.UnicodeText)

                .Range("A2:" & GlobalVariable1.ConvertToLetter(DataGridViewCharStat.ColumnCount) & DataGridViewCharStat.RowCount + 1, Missing).Select()
                .Paste()

                Clipboard.Clear()
            End With

            Call releaseObject1(xlsheet)

            Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33 'Sheet Tab Color
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
            Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft

            'freeze pane
            Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
            Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True

            'Select A1 and Set Alignment 
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).entirerow.font.bold = True
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()


            Try
                For i = 0 To ignore.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.columns(ignore.Item(i) + 1).select()
                    Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                    Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                Next
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
            Catch ex As Exception

            End Try


            For i As Integer = 0 To DataGridViewCharStat.Columns.Count - 1
                If i = 0 Then
                Else
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(2, i + 1).Select
                    Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(Excel.XlDirection.xlDown)).Select()

                    Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                End If


            Next

            ' This pass runs after the right-alignment loop above and sets two labelled rows back
            ' to left alignment for every column after A. Each Find has its own Try, so a missing
            ' label skips only that row for that column.
            Try
                For i As Integer = 0 To DataGridViewCharStat.Columns.Count - 1
                    If i = 0 Then
                    Else
                        Try
                            Globals.ThisAddIn.Application.ActiveSheet.Columns("A:A").Select()
                            With Globals.ThisAddIn.Application.Selection
                                ' Find searches column A for a cell whose whole stored content
                                ' equals Starting Value ==>>, ignoring case. If there is no match,
                                ' Find returns Nothing, Select throws, and the Catch leaves this
                                ' column's cell as it was.
                                .Find(What:="Starting Value ==>>",
                                    After:=Globals.ThisAddIn.Application.ActiveCell,
                                    LookIn:=Excel.XlFindLookIn.xlFormulas,
                                    LookAt:=Excel.XlLookAt.xlWhole,
                                    SearchOrder:=Excel.XlSearchOrder.xlByRows,
                                    SearchDirection:=Excel.XlSearchDirection.xlNext,
                                    MatchCase:=False, SearchFormat:=False).Select()
                            End With

                            ' Address is the found cell's address, such as $A$7. The result of
                            ' REMOVENUMERICAadhar is passed on as the row argument of Cells, so it
                            ' must be something Excel takes as a row for this step to work.
                            Dim Address As String = Globals.ThisAddIn.Application.Selection.Address()
                            Address = GlobalVariable1.REMOVENUMERICAadhar(Address)
                            ' The cell on the label's row in column i + 1 gets a full alignment
                            ' reset: left, top, no wrap, no rotation, no indent, no shrink,
                            ' context reading order and unmerged.
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(Address, i + 1).Select()
                            With Globals.ThisAddIn.Application.Selection
                                .HorizontalAlignment = Excel.Constants.xlLeft
                                .VerticalAlignment = Excel.Constants.xlTop
                                .WrapText = False
                                .Orientation = 0
                                .AddIndent = False
                                .IndentLevel = 0
                                .ShrinkToFit = False
                                .ReadingOrder = Excel.Constants.xlContext
                                .MergeCells = False
                            End With
                            ' A1 is reselected so the next Find, which starts after the active
                            ' cell, begins from the same place on every pass.
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select()

                        Catch ex As Exception


                        End Try


                        Try
                            Globals.ThisAddIn.Application.ActiveSheet.Columns("A:A").Select()
                            With Globals.ThisAddIn.Application.Selection
                                ' Same search and reset for the row labelled Ending Value ==>>,
                                ' which must also be in column A; a miss is likewise swallowed.
                                .Find(What:="Ending Value ==>>",
                                    After:=Globals.ThisAddIn.Application.ActiveCell,
                                    LookIn:=Excel.XlFindLookIn.xlFormulas,
                                    LookAt:=Excel.XlLookAt.xlWhole,
                                    SearchOrder:=Excel.XlSearchOrder.xlByRows,
                                    SearchDirection:=Excel.XlSearchDirection.xlNext,
                                    MatchCase:=False, SearchFormat:=False).Select()
                            End With

                            Dim Address As String = Globals.ThisAddIn.Application.Selection.Address()
                            Address = GlobalVariable1.REMOVENUMERICAadhar(Address)
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(Address, i + 1).Select()
                            With Globals.ThisAddIn.Application.Selection
                                .HorizontalAlignment = Excel.Constants.xlLeft
                                .VerticalAlignment = Excel.Constants.xlTop
                                .WrapText = False
                                .Orientation = 0
                                .AddIndent = False
                                .IndentLevel = 0
                                .ShrinkToFit = False
                                .ReadingOrder = Excel.Constants.xlContext
                                .MergeCells = False
                            End With
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select()

                        Catch ex As Exception


                        End Try

                    End If
                Next

            Catch ex As Exception

            End Try

            ' The export ends with A1 selected on the character sheet.
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select
        End If

    End Sub

End Class

' Copies one cell range from chosen worksheets onto a new summary sheet in Excel, one labelled
' block per sheet. Loading fills the worksheet checklist and the two range boxes from the current
' selection. The OK button turns off screen updating and alerts, then runs SingleWorkBook,
' WorkBook or AggregateWorkbook according to the checked radio button. Each of those three takes
' the row numbers out of the range boxes to get Diff, adds and names the summary sheet, and writes
' a header row. It then pastes block after block, placing each at the summary sheet's used-row
' count plus one. For the two-workbook mode, the radio handler stores a folder in xDirect and the
' combo handler stores the chosen file name in ActiveSheetName, which AggregateWorkbook later
' reads.
Option Compare Text
Imports Excel = Microsoft.Office.Interop.Excel
''' <summary>
''' Option Compare Text makes = and &lt;&gt; on strings case-insensitive in this file, which affects
''' the placeholder test in the combo handler and the Dir loop tests. The fields below live for the
''' life of the form and are shared between handlers and between runs, so a value left by an earlier
''' click stays until something overwrites it.
''' </summary>
Public Class Frm_Data_Aggregation
    ''' <summary>
    ''' Raw text of the two range boxes, used unchanged to build the copy address and as the source
    ''' for the row-number parsing.
    ''' </summary>
    Dim RangeFrom As String = Nothing
    Dim RangeTo As String = Nothing
    ''' <summary>
    ''' One-, two- and three-character prefixes of RangeFrom and RangeTo, feeding the letter tests;
    ''' a Substring past the end is swallowed, so a short entry keeps the prefix from a previous
    ''' run.
    ''' </summary>
    Dim RngFrmVal As String = Nothing
    Dim RngToVal As String = Nothing
    Dim RngFrmVal1 As String = Nothing
    Dim RngToVal1 As String = Nothing
    Dim RngFrmVal2 As String = Nothing
    Dim RngToVal2 As String = Nothing
    Dim SheetName As String = Nothing
    ''' <summary>
    ''' Row-number text left after the column letters are stripped from each corner; Diff holds
    ''' ToRange - FromRange + 1, also as text.
    ''' </summary>
    Dim FromRange As String = Nothing
    Dim ToRange As String = Nothing
    Dim Diff As String = Nothing
    ''' <summary>
    ''' Holds the summary sheet's name, not a file name; it is set when the added sheet is renamed
    ''' and used to reselect that sheet after each copy.
    ''' </summary>
    Dim FileName As String = Nothing
    ''' <summary>
    ''' xDirect holds a chosen folder path ending in "\" and xFname the current Dir result; the
    ''' radio handler, combo handler, WorkBook and AggregateWorkbook all share them.
    ''' </summary>
    Dim xDirect, xFname As Object
    ''' <summary>
    ''' Holds the secondary workbook's file name as picked in the combo box, or the placeholder
    ''' text.
    ''' </summary>
    Dim ActiveSheetName As String = Nothing

    Private Sub Frm_Data_Aggregation_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Add Available Sheets into worksheets checkbox list
        Try
            ' Each entry has "$" and "'" removed before it is listed, so the checklist shows bare
            ' sheet names that the copy loops later pass straight to Sheets(). Each block in Load
            ' has its own Try, so a failure here does not stop the range boxes being filled.
            For RangeCounter As Integer = 0 To (AvailableSheets.Count - 1)
                Dim mRange As String = AvailableSheets(RangeCounter)
                mRange = mRange.Replace("$", "")
                mRange = mRange.Replace("'", "")
                Chk_ListofWorkSheet.Items.Add(mRange)
            Next
        Catch ex As Exception
        End Try
        Try
            ' The secondary-workbook group boxes stay hidden until the two-workbook radio button
            ' is checked.
            GroupBox2.Visible = False
            GroupBox3.Visible = False
        Catch ex As Exception
        End Try
        'select active range in textbox
        Try
            Dim mActiveRange As String = Nothing
            ' Selection.Address returns an absolute address such as "$B$2:$E$10"; removing "$" and
            ' splitting on ":" gives "B2" and "E10". A single-cell selection has no second part,
            ' so index 1 throws and the catch leaves Txt_RangeFrom filled and Txt_RangeTo
            ' unchanged.
            mActiveRange = Globals.ThisAddIn.Application.Selection.Address
            mActiveRange = mActiveRange.Replace("$", "")
            Txt_RangeFrom.Text = mActiveRange.Split(":")(0)
            Txt_RangeTo.Text = mActiveRange.Split(":")(1)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_OK.Click
        ' Alerts and redraw stay off for the whole run and are switched back on after the Try, so
        ' they come back even when the called method throws or swallows its own error.
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Try
            ' Only one branch runs, and nothing happens if no radio button is checked; exceptions
            ' that escape the chosen method are shown in a message box.
            If Rb_SingleWorkBook.Checked = True Then
                SingleWorkBook()
            ElseIf Rb_MultipleWorkBook.Checked = True Then
                WorkBook()
            ElseIf Rb_Aggregate2Workbooks.Checked = True Then
                AggregateWorkbook()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    Private Sub Btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        ' Also restores the two application flags, which the combo handler can leave with screen
        ' updating off.
        Me.Close()
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Globals.ThisAddIn.Application.DisplayAlerts = True
    End Sub

    Private Sub Btn_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Help.Click

    End Sub

    'Chekcked and Uncheck All List of Checkbox
    Private Sub Chk_SelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_SelectAll.CheckedChanged
        ' Checking or unchecking the box hands the whole worksheet checklist to SelectAll or
        ' UnSelectAll.
        If Chk_SelectAll.Checked = True Then
            SelectAll(Chk_ListofWorkSheet)
        ElseIf Chk_SelectAll.Checked = False Then
            UnSelectAll(Chk_ListofWorkSheet)
        End If
    End Sub

    Private Sub Txt_RangeFrom_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Txt_RangeFrom.KeyPress

    End Sub

    Private Sub Txt_RangeTo_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Txt_RangeTo.KeyPress

    End Sub
    ''' <summary>
    ''' Deletes summary-sheet columns that hold exactly one non-blank cell, such as a header with no
    ''' pasted data under it. It walks from the last used column back to column 1 because deleting a
    ''' column shifts every column to its right one place left. Going right to left means each shift
    ''' only moves columns already checked. Example: with six used columns and column 5 holding only
    ''' a header, column 5 is deleted and the old column 6 becomes 5 without being missed.
    ''' </summary>
    Private Sub EmpCol()
        Try
            Dim LastCol As Long, LastColpcall As Long
            ' The count is used as the last column index, which holds here because every mode
            ' writes cell A1 before pasting, so the used range starts at column A.
            LastCol = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
            For LastColpcall = LastCol To 1 Step -1
                ' CountA over the entire column counts non-empty cells, so 1 marks a column with a
                ' single entry; the row-1 test is applied before the delete.
                If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.Columns(LastColpcall)) = 1 Then
                    If Globals.ThisAddIn.Application.ActiveSheet.cells(1, LastColpcall).value IsNot DBNull.Value Then
                        Globals.ThisAddIn.Application.ActiveSheet.Columns(LastColpcall).EntireColumn.Delete
                    End If
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Gathers the range from each checked sheet of the active workbook onto a new sheet placed
    ''' after the active one, with the sheet name in column A and the pasted cells from column B. If
    ''' either range box is blank, an ErrorProvider message is set and the method returns before the
    ''' workbook is changed.
    ''' </summary>
    Private Sub SingleWorkBook()
        Try
            ' Trim of a blank box gives "", and VB treats "" = Nothing as True, so empty or
            ' spaces-only input stops here; Exit Sub inside the Try leaves the whole method.
            If Trim(Txt_RangeFrom.Text) = Nothing Then
                ErrorProvider1.SetError(Txt_RangeFrom, "Please enter range from value")
                Exit Sub
            End If
        Catch ex As Exception
        End Try
        'Check is Rangeto is nothing or not
        Try
            If Trim(Txt_RangeTo.Text) = Nothing Then
                ErrorProvider1.SetError(Txt_RangeTo, "Please enter range to value")
                Exit Sub
            End If
        Catch ex As Exception
        End Try

        'This Code is used To Remove Extra characters From ColumnNumber 
        Try
            RangeFrom = Txt_RangeFrom.Text
            RangeTo = Txt_RangeTo.Text
            'First Alphabet Value 
            Try
                ' A two-character entry such as "B2" makes the three-character Substring throw;
                ' the catch keeps whatever the field held from an earlier run.
                RngFrmVal = RangeFrom.Substring(0, 1)
            Catch ex As Exception
            End Try
            'First And secound Alphabet Value 
            Try
                RngFrmVal1 = RangeFrom.Substring(0, 2)
            Catch ex As Exception
            End Try
            'First And secound  And third  Alphabet Value
            Try
                RngFrmVal2 = RangeFrom.Substring(0, 3)
            Catch ex As Exception
            End Try
            '----------------------------------------------
            'First Alphabet Value 
            Try
                RngToVal = RangeTo.Substring(0, 1)
            Catch ex As Exception
            End Try
            'First And secound Alphabet Value 
            Try
                RngToVal1 = RangeTo.Substring(0, 2)
            Catch ex As Exception
            End Try
            'First And secound  And third  Alphabet Value
            Try
                RngToVal2 = RangeTo.Substring(0, 3)
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try


        'Code for if start Column formate like AAA1
        Try
            ' The tests run from three letters down to one, each overwriting FromRange, so the
            ' one-letter test decides last by stripping every leading letter with ^[A-Za-z]+.
            ' Example "AB12": "AB1" fails the three-letter test, "AB" matches and gives "12", then
            ' "A" matches and the replace also gives "12". A stale prefix can make Remove throw,
            ' which the catch absorbs before the final replace.
            If (System.Text.RegularExpressions.Regex.IsMatch(RngFrmVal2, "[A-Za-z][A-Za-z][A-Za-z]")) Then
                FromRange = RangeFrom.Remove(0, 3)
            End If
        Catch ex As Exception
        End Try
        'Code for if start Column formate like AA1
        Try
            If (System.Text.RegularExpressions.Regex.IsMatch(RngFrmVal1, "[A-Za-z][A-Za-z]")) Then
                FromRange = RangeFrom.Remove(0, 2)
            End If
        Catch ex As Exception
        End Try
        'Code for if start Column formate like A1
        Try
            If (System.Text.RegularExpressions.Regex.IsMatch(RngFrmVal, "[A-Za-z]")) Then
                FromRange = System.Text.RegularExpressions.Regex.Replace(RangeFrom, "^[A-Za-z]+", "")
            End If
        Catch ex As Exception
        End Try


        '===========================================================================================================
        'Code for if End Column formate like AAA12
        Try
            ' Same cascade for the end corner: "E10" leaves ToRange = "10".
            If (System.Text.RegularExpressions.Regex.IsMatch(RngToVal2, "[A-Za-z][A-Za-z][A-Za-z]")) Then
                ToRange = RangeTo.Remove(0, 3)
            End If
        Catch ex As Exception
        End Try
        'Code for if End Column formate like AAA1
        Try
            If (System.Text.RegularExpressions.Regex.IsMatch(RngToVal1, "[A-Za-z][A-Za-z]")) Then
                ToRange = RangeTo.Remove(0, 2)
            End If
        Catch ex As Exception
        End Try
        'Code for if End Column formate like A1
        Try
            If (System.Text.RegularExpressions.Regex.IsMatch(RngToVal, "[A-Za-z]")) Then
                ToRange = System.Text.RegularExpressions.Regex.Replace(RangeTo, "^[A-Za-z]+", "")
            End If
        Catch ex As Exception
        End Try
        ' Both operands are strings; late binding converts them to numbers and stores the result
        ' back as String. For B2:E10, Diff = 10 - 2 + 1 = "9", the number of rows in the range.
        ' This step is outside any Try, so non-numeric text reaches the message box in Btn_OK.
        Diff = ToRange - FromRange + 1
        'Add Worksheet
        Try
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.DisplayAlerts = False
            ' The second argument of Worksheets.Add is After, so the new sheet goes right after
            ' the active sheet and becomes active, which is what the rename below relies on.
            Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(, Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.ActiveSheet.Name))
            Try
                ' Renaming to a name already in the workbook throws; the catch retries with the
                ' current minute appended, such as "Data_Aggegation_37". A second clash in the
                ' same minute throws from the catch into the outer Try and ends the method.
                FileName = "Data_Aggegation"
                Globals.ThisAddIn.Application.ActiveSheet.Name = FileName
            Catch ex As Exception
                FileName = "Data_Aggegation" & "_" & Now.Minute
                Globals.ThisAddIn.Application.ActiveSheet.Name = FileName
            End Try
            Globals.ThisAddIn.Application.Sheets(FileName).Select()

            ' Row 1 gets "Worksheet Name" in column A and Diff labels from column B: for Diff "9",
            ' B1 to J1 read Column_1 to Column_9.
            Globals.ThisAddIn.Application.Cells(1, 1) = "Worksheet Name"
            Dim Column As Long = 1
            For X = 0 To Diff - 1
                'Set Column Value In Each Column
                Column = Column + 1
                Globals.ThisAddIn.Application.Cells(1, Column) = "Column_" & (Column - 1)
            Next
            'Select Worksheet data and copy it
            Dim Row, Column1 As Long
            Row = 1
            Column1 = 1
            STartProgressBar()
            ' Each pass reads the paste row while the summary sheet is active, selects and copies
            ' from the source sheet, then reselects the summary so the paste lands there. With row
            ' 1 filled, used rows plus one is the first empty row below the previous block.
            For RangeCounter = 0 To (Chk_ListofWorkSheet.CheckedItems.Count - 1)
                Dim PasteRow As Integer = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count + (1)
                Row = Row + 1
                Column1 = Column1 + 1
                ' The checklist text is looked up directly as a sheet name in the active workbook;
                ' a name that does not exist throws and the outer catch ends the loop.
                SheetName = Chk_ListofWorkSheet.CheckedItems(RangeCounter).ToString()
                Globals.ThisAddIn.Application.Sheets(SheetName).Select()
                ' The copy address is the raw box text joined by " : ", for example "B2 : E10".
                Globals.ThisAddIn.Application.Range(RangeFrom & " : " & RangeTo & "").Copy()
                'Back to first sheet
                Globals.ThisAddIn.Application.Sheets(FileName).Select()
                ' The sheet name goes only in column A of the block's first row. With Transpose
                ' checked, a B2:E10 copy lands as 4 rows by 9 columns from column B, matching the
                ' Diff headers.
                Globals.ThisAddIn.Application.Cells(PasteRow, 1).Value = SheetName
                Globals.ThisAddIn.Application.Cells(PasteRow, 2).Select()
                If Chk_Transpose.Checked = True Then
                    Globals.ThisAddIn.Application.Selection.PasteSpecial(Excel.XlPasteType.xlPasteAll, Transpose:=True)
                Else
                    Globals.ThisAddIn.Application.Selection.PasteSpecial(Excel.XlPasteType.xlPasteAll, Transpose:=False)
                End If
            Next
            Try
                ' EmpCol works on ActiveSheet, which is still the summary sheet at this point.
                EmpCol()
            Catch ex As Exception

            End Try
            ' Tab colour, bold, vertical centring of row 1 and autofit all act on the still-active
            ' summary sheet.
            Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select()
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.font.bold = True
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
            Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()
            ' The form closes before the progress bar ends; Btn_OK switches the two flags on again
            ' after this returns.
            Me.Close()
            EndProgressBar()
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
        Catch ex As Exception
        End Try


    End Sub
    ''' <summary>
    ''' Runs the same checks, parsing and header steps as SingleWorkBook, then asks for a folder and
    ''' copies the checked sheets of every file found there onto a sheet added after the last one.
    ''' Each file name is written in column A before that file's blocks.
    ''' </summary>
    Private Sub MultipleWorkBook()

        'Check is Rangefrom is nothing or not
        Try
            If Trim(Txt_RangeFrom.Text) = Nothing Then
                ErrorProvider1.SetError(Txt_RangeFrom, "Please enter range from value")
                Exit Sub
            End If
        Catch ex As Exception
        End Try
        'Check is Rangeto is nothing or not
        Try
            If Trim(Txt_RangeTo.Text) = Nothing Then
                ErrorProvider1.SetError(Txt_RangeTo, "Please enter range to value")
                Exit Sub
            End If
        Catch ex As Exception
        End Try

        'This Code is used To Remove Extra characters From ColumnNumber 
        Try
            RangeFrom = Txt_RangeFrom.Text
            RangeTo = Txt_RangeTo.Text
            'First Alphabet Value 
            Try
                RngFrmVal = RangeFrom.Substring(0, 1)
            Catch ex As Exception
            End Try
            'First And secound Alphabet Value 
            Try
                RngFrmVal1 = RangeFrom.Substring(0, 2)
            Catch ex As Exception
            End Try
            'First And secound  And third  Alphabet Value
            Try
                RngFrmVal2 = RangeFrom.Substring(0, 3)
            Catch ex As Exception
            End Try
            '----------------------------------------------
            'First Alphabet Value 
            Try
                RngToVal = RangeTo.Substring(0, 1)
            Catch ex As Exception
            End Try
            'First And secound Alphabet Value 
            Try
                RngToVal1 = RangeTo.Substring(0, 2)
            Catch ex As Exception
            End Try
            'First And secound  And third  Alphabet Value
            Try
                RngToVal2 = RangeTo.Substring(0, 3)
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try


        'Code for if start Column formate like AAA1
        Try
            If (System.Text.RegularExpressions.Regex.IsMatch(RngFrmVal2, "[A-Za-z][A-Za-z][A-Za-z]")) Then
                FromRange = RangeFrom.Remove(0, 3)
            End If
        Catch ex As Exception
        End Try
        'Code for if start Column formate like AA1
        Try
            If (System.Text.RegularExpressions.Regex.IsMatch(RngFrmVal1, "[A-Za-z][A-Za-z]")) Then
                FromRange = RangeFrom.Remove(0, 2)
            End If
        Catch ex As Exception
        End Try
        'Code for if start Column formate like A1
        Try
            If (System.Text.RegularExpressions.Regex.IsMatch(RngFrmVal, "[A-Za-z]")) Then
                FromRange = RangeFrom.Remove(0, 1)
            End If
        Catch ex As Exception
        End Try


        '===========================================================================================================
        'Code for if End Column formate like AAA12
        Try
            If (System.Text.RegularExpressions.Regex.IsMatch(RngToVal2, "[A-Za-z][A-Za-z][A-Za-z]")) Then
                ToRange = RangeTo.Remove(0, 3)
            End If
        Catch ex As Exception
        End Try
        'Code for if End Column formate like AAA1
        Try
            If (System.Text.RegularExpressions.Regex.IsMatch(RngToVal1, "[A-Za-z][A-Za-z]")) Then
                ToRange = RangeTo.Remove(0, 2)
            End If
        Catch ex As Exception
        End Try
        'Code for if End Column formate like A1
        Try
            If (System.Text.RegularExpressions.Regex.IsMatch(RngToVal, "[A-Za-z]")) Then
                ToRange = RangeTo.Remove(0, 1)
            End If
        Catch ex As Exception
        End Try
        Diff = ToRange - FromRange + 1
        'Add Worksheet
        Try
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Dim WorkBookName As String = Nothing
            WorkBookName = Globals.ThisAddIn.Application.ActiveWorkbook.Name
            Globals.ThisAddIn.Application.Sheets.Add(, Globals.ThisAddIn.Application.Sheets.Item(Globals.ThisAddIn.Application.Sheets.Count))
            Globals.ThisAddIn.Application.Sheets("Sheet1").Select()
            Globals.ThisAddIn.Application.Sheets("Sheet1").Name = "Data_Aggegation"
            Globals.ThisAddIn.Application.Sheets("Data_Aggegation").Select()

            Globals.ThisAddIn.Application.Cells(1, 1) = "Worksheet Name"
            Dim Column As Long = 1
            For X = 0 To Diff - 1
                'Set Column Value In Each Column
                Column = Column + 1
                Globals.ThisAddIn.Application.Cells(1, Column) = "Column_" & (Column - 1)
            Next

            'Select Worksheet data and copy it
            Dim DirectoryPath As System.Windows.Forms.FolderBrowserDialog = New System.Windows.Forms.FolderBrowserDialog
            ' These local declarations hide the form fields of the same name, so this method
            ' leaves the shared folder path untouched.
            Dim xDirect, xFname As Object
            Dim Row, Column1 As Long
            Row = 1
            Column1 = 1
            STartProgressBar()
            Dim ckOnlyCount As Boolean = Not DirectoryPath.ShowNewFolderButton
            If DirectoryPath.ShowDialog() = System.Windows.Forms.DialogResult.OK Then

                If DirectoryPath.SelectedPath.Count <> 0 Then
                    xDirect = DirectoryPath.SelectedPath & "\"
                    ' Dir with a path returns the first file name in that folder; each Dir() with
                    ' no argument returns the next one, and "" ends the loop.
                    xFname = Dir(xDirect, FileAttribute.Normal)
                    While xFname <> ""
                        Row = Row + 1
                        Globals.ThisAddIn.Application.Cells(Row, 1) = xFname
                        Globals.ThisAddIn.Application.Workbooks.Open((xDirect & xFname))
                        Globals.ThisAddIn.Application.ScreenUpdating = False
                        STartProgressBar()
                        For RangeCounter = 0 To (Chk_ListofWorkSheet.CheckedItems.Count - 1)
                            Dim PasteRow As Integer = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count + (1)
                            SheetName = Chk_ListofWorkSheet.CheckedItems(RangeCounter).ToString()
                            Globals.ThisAddIn.Application.Sheets(SheetName).Select()
                            Globals.ThisAddIn.Application.Range(RangeFrom & " : " & RangeTo & "").Copy()
                            ' The main workbook is reactivated by the name captured before any
                            ' file was opened, so the summary sheet can be selected in it.
                            Globals.ThisAddIn.Application.Workbooks(WorkBookName).Activate()

                            Globals.ThisAddIn.Application.Sheets("Data_Aggegation").Select()
                            Globals.ThisAddIn.Application.Cells(PasteRow, 1).Value = SheetName
                            Globals.ThisAddIn.Application.Cells(PasteRow, 2).Select()
                            ' In this mode the paste is made transposed regardless of the
                            ' Transpose checkbox.
                            Globals.ThisAddIn.Application.Selection.PasteSpecial(Excel.XlPasteType.xlPasteAll, Transpose:=True)
                            ' Reactivating the opened file by its file name makes the next
                            ' Sheets(SheetName) lookup search that file.
                            Globals.ThisAddIn.Application.Workbooks(xFname).Activate()
                        Next
                        Globals.ThisAddIn.Application.Workbooks(xFname).Close()
                        xFname = Dir()
                    End While
                End If
            End If
            Try
                EmpCol()
            Catch ex As Exception
            End Try
            Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select()
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.font.bold = True
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
            Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()
            Me.Close()
            EndProgressBar()
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Builds the summary from the active workbook's checked sheets and then from same-named sheets
    ''' in every file of a chosen folder. Each block is labelled with its workbook and sheet name.
    ''' The summary sheet goes after the last sheet, and data starts in column C.
    ''' </summary>
    Private Sub WorkBook()
        'Check is Rangefrom is nothing or not
        Try
            If Trim(Txt_RangeFrom.Text) = Nothing Then
                ErrorProvider1.SetError(Txt_RangeFrom, "Please enter range from value")
                Exit Sub
            End If
        Catch ex As Exception
        End Try
        'Check is Rangeto is nothing or not
        Try
            If Trim(Txt_RangeTo.Text) = Nothing Then
                ErrorProvider1.SetError(Txt_RangeTo, "Please enter range to value")
                Exit Sub
            End If
        Catch ex As Exception
        End Try

        'This Code is used To Remove Extra characters From ColumnNumber 
        Try
            RangeFrom = Txt_RangeFrom.Text
            RangeTo = Txt_RangeTo.Text
            'First Alphabet Value 
            Try
                RngFrmVal = RangeFrom.Substring(0, 1)
            Catch ex As Exception
            End Try
            'First And secound Alphabet Value 
            Try
                RngFrmVal1 = RangeFrom.Substring(0, 2)
            Catch ex As Exception
            End Try
            'First And secound  And third  Alphabet Value
            Try
                RngFrmVal2 = RangeFrom.Substring(0, 3)
            Catch ex As Exception
            End Try
            '----------------------------------------------
            'First Alphabet Value 
            Try
                RngToVal = RangeTo.Substring(0, 1)
            Catch ex As Exception
            End Try
            'First And secound Alphabet Value 
            Try
                RngToVal1 = RangeTo.Substring(0, 2)
            Catch ex As Exception
            End Try
            'First And secound  And third  Alphabet Value
            Try
                RngToVal2 = RangeTo.Substring(0, 3)
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try


        'Code for if start Column formate like AAA1
        Try
            ' Same letter-stripping cascade as in SingleWorkBook; the final ^[A-Za-z]+ replace
            ' decides FromRange and ToRange.
            If (System.Text.RegularExpressions.Regex.IsMatch(RngFrmVal2, "[A-Za-z][A-Za-z][A-Za-z]")) Then
                FromRange = RangeFrom.Remove(0, 3)
            End If
        Catch ex As Exception
        End Try
        'Code for if start Column formate like AA1
        Try
            If (System.Text.RegularExpressions.Regex.IsMatch(RngFrmVal1, "[A-Za-z][A-Za-z]")) Then
                FromRange = RangeFrom.Remove(0, 2)
            End If
        Catch ex As Exception
        End Try
        'Code for if start Column formate like A1
        Try
            If (System.Text.RegularExpressions.Regex.IsMatch(RngFrmVal, "[A-Za-z]")) Then
                FromRange = System.Text.RegularExpressions.Regex.Replace(RangeFrom, "^[A-Za-z]+", "")
            End If
        Catch ex As Exception
        End Try


        '===========================================================================================================
        'Code for if End Column formate like AAA12
        Try
            If (System.Text.RegularExpressions.Regex.IsMatch(RngToVal2, "[A-Za-z][A-Za-z][A-Za-z]")) Then
                ToRange = RangeTo.Remove(0, 3)
            End If
        Catch ex As Exception
        End Try
        'Code for if End Column formate like AAA1
        Try
            If (System.Text.RegularExpressions.Regex.IsMatch(RngToVal1, "[A-Za-z][A-Za-z]")) Then
                ToRange = RangeTo.Remove(0, 2)
            End If
        Catch ex As Exception
        End Try
        'Code for if End Column formate like A1
        Try
            If (System.Text.RegularExpressions.Regex.IsMatch(RngToVal, "[A-Za-z]")) Then
                ToRange = System.Text.RegularExpressions.Regex.Replace(RangeTo, "^[A-Za-z]+", "")
            End If
        Catch ex As Exception
        End Try
        ' Example: A1:A20 gives Diff = 20 - 1 + 1 = "20".
        Diff = ToRange - FromRange + 1
        'Add Worksheet
        Try
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Dim WorkBookName As String = Nothing
            ' The workbook name is captured before any other file is opened so this workbook can
            ' be reactivated by name after each copy.
            WorkBookName = Globals.ThisAddIn.Application.ActiveWorkbook.Name

            ' Adding after the item at Sheets.Count puts the new sheet at the end and makes it
            ' active.
            Globals.ThisAddIn.Application.Sheets.Add(, Globals.ThisAddIn.Application.Sheets.Item(Globals.ThisAddIn.Application.Sheets.Count))
            Try
                FileName = "Data_Aggregator"
                Globals.ThisAddIn.Application.ActiveSheet.Name = FileName
            Catch ex As Exception
                ' The fallback name appends the minute without a separator, such as
                ' "Data_Aggregator12".
                FileName = "Data_Aggregator" & Now.Minute
                Globals.ThisAddIn.Application.ActiveSheet.Name = FileName
            End Try
            Globals.ThisAddIn.Application.Sheets(FileName).Select()
            Globals.ThisAddIn.Application.Cells(1, 1) = "Workbook Name"
            Globals.ThisAddIn.Application.Cells(1, 2) = "Worksheet Name"
            ' Column starts at 2 so the first data header lands in column C, while each label is
            ' Column_(Column - 1); for Diff "9", columns C to K read Column_2 to Column_10.
            Dim Column As Long = 2
            For X = 0 To Diff - 1
                'Set Column Value In Each Column
                Column = Column + 1
                Globals.ThisAddIn.Application.Cells(1, Column) = "Column_" & (Column - 1)
            Next
            'Select Worksheet data and copy it
            Try
                ' The first pass copies this workbook's own checked sheets and tags each block
                ' with WorkBookName. It has its own Try, so a missing sheet ends this pass but the
                ' folder step still runs.
                For RangeCounter = 0 To (Chk_ListofWorkSheet.CheckedItems.Count - 1)
                    Dim Row As Integer
                    ' Read while the summary sheet is active: the new sheet on the first pass, and
                    ' the reselected summary on later ones.
                    Row = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count + (1)
                    SheetName = Chk_ListofWorkSheet.CheckedItems(RangeCounter).ToString()
                    Globals.ThisAddIn.Application.Sheets(SheetName).Select()
                    Globals.ThisAddIn.Application.Range(RangeFrom & " : " & RangeTo & "").Copy()
                    Globals.ThisAddIn.Application.Sheets(FileName).Select()
                    Globals.ThisAddIn.Application.Cells(Row, 1).Value = WorkBookName
                    Globals.ThisAddIn.Application.Cells(Row, 2).Value = SheetName
                    Globals.ThisAddIn.Application.Cells(Row, 3).Select()
                    If Chk_Transpose.Checked = True Then
                        Globals.ThisAddIn.Application.Selection.PasteSpecial(Excel.XlPasteType.xlPasteAll, Transpose:=True)
                    Else
                        Globals.ThisAddIn.Application.Selection.PasteSpecial(Excel.XlPasteType.xlPasteAll, Transpose:=False)
                    End If
                Next
            Catch ex As Exception
            End Try

            'Select Directoty And Open Workbook
            Dim DirectoryPath As System.Windows.Forms.FolderBrowserDialog = New System.Windows.Forms.FolderBrowserDialog
            Dim Row1 As Long
            Row1 = 1
            Dim ckOnlyCount As Boolean = Not DirectoryPath.ShowNewFolderButton
            ' Cancelling the dialog skips the folder pass, leaving only the current workbook's
            ' blocks on the summary.
            If DirectoryPath.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                If DirectoryPath.SelectedPath.Count <> 0 Then
                    xDirect = DirectoryPath.SelectedPath & "\"
                    xFname = Dir(xDirect, FileAttribute.Normal)

                    While xFname <> ""
                        Row1 = Row1 + 1
                        ' Each file has its own Try: a file that will not open, or lacks one of
                        ' the checked sheet names, stops at that point, and the loop still closes
                        ' it and moves to the next name.
                        Try
                        Globals.ThisAddIn.Application.Workbooks.Open((xDirect & xFname))
                        Globals.ThisAddIn.Application.ScreenUpdating = False
                        'Delete Worksheets which have no data
                        For Each item In Globals.ThisAddIn.Application.Worksheets
                            ' The opened file is active, so Worksheets refers to it. A sheet is
                            ' deleted only when its used range has no non-blank cells, its name is
                            ' not checked, and more than one worksheet remains, since Excel cannot
                            ' delete a workbook's last sheet. With alerts off, no confirmation
                            ' prompt appears.
                            If Globals.ThisAddIn.Application.WorksheetFunction.CountA(item.UsedRange) = 0 AndAlso Not Chk_ListofWorkSheet.CheckedItems.Contains(item.Name) AndAlso Globals.ThisAddIn.Application.Worksheets.Count > 1 Then
                                item.Delete()
                            End If
                        Next
                        'Select and copy Sheet's Data
                        STartProgressBar()
                        ' The checked names come from the main workbook's list, so each opened
                        ' file needs sheets with the same names for its data to be copied.
                        For RangeCounter = 0 To (Chk_ListofWorkSheet.CheckedItems.Count - 1)
                            SheetName = Chk_ListofWorkSheet.CheckedItems(RangeCounter).ToString()
                            Globals.ThisAddIn.Application.Sheets(SheetName).Select()
                            Globals.ThisAddIn.Application.Range(RangeFrom & " : " & RangeTo & "").Copy()

                            ' The copy is taken in the opened file, then the main workbook is
                            ' activated by its captured name and the summary selected, so the row
                            ' count and paste refer to the summary.
                            Globals.ThisAddIn.Application.Workbooks(WorkBookName).Activate()
                            Globals.ThisAddIn.Application.Sheets(FileName).Select()
                            Dim Row As Integer
                            Row = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count + (1)
                            ' Column A gets the file name returned by Dir, column B the sheet
                            ' name, and the data starts in column C.
                            Globals.ThisAddIn.Application.Cells(Row, 1).Value = xFname
                            Globals.ThisAddIn.Application.Cells(Row, 2).Value = SheetName
                            Globals.ThisAddIn.Application.Cells(Row, 3).Select()
                            If Chk_Transpose.Checked = True Then
                                Globals.ThisAddIn.Application.Selection.PasteSpecial(Excel.XlPasteType.xlPasteAll, Transpose:=True)

                            Else
                                Globals.ThisAddIn.Application.Selection.PasteSpecial(Excel.XlPasteType.xlPasteAll, Transpose:=False)
                            End If
                            Globals.ThisAddIn.Application.Workbooks(xFname).Activate()
                        Next
                        Catch ex As Exception
                        End Try
                        Try
                            ' Close has its own Try so a file that never opened does not stop the
                            ' enumeration.
                            Globals.ThisAddIn.Application.Workbooks(xFname).Close()
                        Catch ex As Exception
                        End Try
                        ' Dir() with no argument continues the enumeration started above.
                        xFname = Dir()
                    End While
                End If
            End If

            Try
                EmpCol()
            Catch ex As Exception
            End Try
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select()
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.font.bold = True
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlVAlign.xlVAlignCenter
            Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
            Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()
            EndProgressBar()
            Me.Close()
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
        Catch ex As Exception
            ' On failure the two application flags are switched back on here, and the form stays
            ' open.
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
        End Try
    End Sub
    ''' <summary>
    ''' Combines the current workbook's checked sheets with the checked sheets of one secondary
    ''' workbook chosen earlier in the form. The folder comes from xDirect and the file name from
    ''' ActiveSheetName, so the radio handler and combo handler must have set them before OK is
    ''' pressed.
    ''' </summary>
    Private Sub AggregateWorkbook()
        'Check is Rangefrom is nothing or not
        Try
            If Trim(Txt_RangeFrom.Text) = Nothing Then
                ErrorProvider1.SetError(Txt_RangeFrom, "Please enter range from value")
                Exit Sub
            End If
        Catch ex As Exception
        End Try
        'Check is Rangeto is nothing or not
        Try
            If Trim(Txt_RangeTo.Text) = Nothing Then
                ErrorProvider1.SetError(Txt_RangeTo, "Please enter range to value")
                Exit Sub
            End If
        Catch ex As Exception
        End Try
        'This Code is used To Remove Extra characters From ColumnNumber 
        Try
            RangeFrom = Txt_RangeFrom.Text
            RangeTo = Txt_RangeTo.Text
            'First Alphabet Value 
            Try
                RngFrmVal = RangeFrom.Substring(0, 1)
            Catch ex As Exception
            End Try
            'First And secound Alphabet Value 
            Try
                RngFrmVal1 = RangeFrom.Substring(0, 2)
            Catch ex As Exception
            End Try
            'First And secound  And third  Alphabet Value
            Try
                RngFrmVal2 = RangeFrom.Substring(0, 3)
            Catch ex As Exception
            End Try
            '----------------------------------------------
            'First Alphabet Value 
            Try
                RngToVal = RangeTo.Substring(0, 1)
            Catch ex As Exception
            End Try
            'First And secound Alphabet Value 
            Try
                RngToVal1 = RangeTo.Substring(0, 2)
            Catch ex As Exception
            End Try
            'First And secound  And third  Alphabet Value
            Try
                RngToVal2 = RangeTo.Substring(0, 3)
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try


        'Code for if start Column formate like AAA1
        Try
            If (System.Text.RegularExpressions.Regex.IsMatch(RngFrmVal2, "[A-Za-z][A-Za-z][A-Za-z]")) Then
                FromRange = RangeFrom.Remove(0, 3)
            End If
        Catch ex As Exception
        End Try
        'Code for if start Column formate like AA1
        Try
            If (System.Text.RegularExpressions.Regex.IsMatch(RngFrmVal1, "[A-Za-z][A-Za-z]")) Then
                FromRange = RangeFrom.Remove(0, 2)
            End If
        Catch ex As Exception
        End Try
        'Code for if start Column formate like A1
        Try
            If (System.Text.RegularExpressions.Regex.IsMatch(RngFrmVal, "[A-Za-z]")) Then
                FromRange = System.Text.RegularExpressions.Regex.Replace(RangeFrom, "^[A-Za-z]+", "")
            End If
        Catch ex As Exception
        End Try


        '===========================================================================================================
        'Code for if End Column formate like AAA12
        Try
            If (System.Text.RegularExpressions.Regex.IsMatch(RngToVal2, "[A-Za-z][A-Za-z][A-Za-z]")) Then
                ToRange = RangeTo.Remove(0, 3)
            End If
        Catch ex As Exception
        End Try
        'Code for if End Column formate like AAA1
        Try
            If (System.Text.RegularExpressions.Regex.IsMatch(RngToVal1, "[A-Za-z][A-Za-z]")) Then
                ToRange = RangeTo.Remove(0, 2)
            End If
        Catch ex As Exception
        End Try
        'Code for if End Column formate like A1
        Try
            If (System.Text.RegularExpressions.Regex.IsMatch(RngToVal, "[A-Za-z]")) Then
                ToRange = System.Text.RegularExpressions.Regex.Replace(RangeTo, "^[A-Za-z]+", "")
            End If
        Catch ex As Exception
        End Try
        ' Diff is derived the same way as in the other modes, from the row numbers of the two
        ' corners.
        Diff = ToRange - FromRange + 1

        'Add Worksheet
        Try
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Dim WorkBookName As String = Nothing
            WorkBookName = Globals.ThisAddIn.Application.ActiveWorkbook.Name

            Globals.ThisAddIn.Application.Sheets.Add(, Globals.ThisAddIn.Application.Sheets.Item(Globals.ThisAddIn.Application.Sheets.Count))
            Try
                FileName = "Data_Aggregator"
                Globals.ThisAddIn.Application.ActiveSheet.Name = FileName
            Catch ex As Exception
                FileName = "Data_Aggregator" & Now.Minute
                Globals.ThisAddIn.Application.ActiveSheet.Name = FileName
            End Try
            Globals.ThisAddIn.Application.Sheets(FileName).Select()
            Globals.ThisAddIn.Application.Cells(1, 1) = "Workbook Name"
            Globals.ThisAddIn.Application.Cells(1, 2) = "Worksheet Name"
            Dim Column As Long = 2
            For X = 0 To Diff - 1
                'Set Column Value In Each Column
                Column = Column + 1
                Globals.ThisAddIn.Application.Cells(1, Column) = "Column_" & (Column - 1)
            Next

            'Select Worksheet data and copy it
            Try
                ' The first pass is the same as in WorkBook: this workbook's checked sheets, each
                ' block tagged with WorkBookName in column A.
                For RangeCounter = 0 To (Chk_ListofWorkSheet.CheckedItems.Count - 1)
                    Dim Row As Integer
                    Row = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count + (1)
                    SheetName = Chk_ListofWorkSheet.CheckedItems(RangeCounter).ToString()
                    Globals.ThisAddIn.Application.Sheets(SheetName).Select()
                    Globals.ThisAddIn.Application.Range(RangeFrom & " : " & RangeTo & "").Copy()
                    Globals.ThisAddIn.Application.Sheets(FileName).Select()
                    Globals.ThisAddIn.Application.Cells(Row, 1).Value = WorkBookName
                    Globals.ThisAddIn.Application.Cells(Row, 2).Value = SheetName
                    Globals.ThisAddIn.Application.Cells(Row, 3).Select()
                    If Chk_Transpose.Checked = True Then
                        Globals.ThisAddIn.Application.Selection.PasteSpecial(Excel.XlPasteType.xlPasteAll, Transpose:=True)
                    Else
                        Globals.ThisAddIn.Application.Selection.PasteSpecial(Excel.XlPasteType.xlPasteAll, Transpose:=False)
                    End If
                Next
            Catch ex As Exception
            End Try

            'Open Secondary Workobk from Dimension Variable
            Try
                ' Opens the file picked in the combo box from the folder chosen when the radio
                ' button was checked. If the placeholder is still selected, the open throws and
                ' the catch skips the whole secondary pass.
                Globals.ThisAddIn.Application.Workbooks.Open(xDirect & ActiveSheetName)
                'Select and copy Sheet's Data
                Globals.ThisAddIn.Application.ScreenUpdating = False
                STartProgressBar()
                ' Uses the secondary checklist, which the combo handler filled from this same
                ' file's sheet names.
                For RangeCounter = 0 To (Chk_Sec_ListofWorkSheet.CheckedItems.Count - 1)
                    SheetName = Chk_Sec_ListofWorkSheet.CheckedItems(RangeCounter).ToString()
                    Globals.ThisAddIn.Application.Sheets(SheetName).Select()
                    Globals.ThisAddIn.Application.Range(RangeFrom & " : " & RangeTo & "").Copy()
                    'Go To Aggregate Sheet
                    Globals.ThisAddIn.Application.Workbooks(WorkBookName).Activate()
                    Globals.ThisAddIn.Application.Sheets(FileName).Select()
                    Dim Row As Integer
                    Row = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count + (1)
                    ' Column A gets the secondary file name, so its blocks can be told apart from
                    ' the main workbook's.
                    Globals.ThisAddIn.Application.Cells(Row, 1).Value = ActiveSheetName
                    Globals.ThisAddIn.Application.Cells(Row, 2).Value = SheetName
                    Globals.ThisAddIn.Application.Cells(Row, 3).Select()
                    If Chk_Transpose.Checked = True Then
                        Globals.ThisAddIn.Application.Selection.PasteSpecial(Excel.XlPasteType.xlPasteAll, Transpose:=True)
                    Else
                        Globals.ThisAddIn.Application.Selection.PasteSpecial(Excel.XlPasteType.xlPasteAll, Transpose:=False)
                    End If
                    ' The secondary file is reactivated by file name so the next sheet lookup
                    ' searches it.
                    Globals.ThisAddIn.Application.Workbooks(ActiveSheetName).Activate()
                Next
                'Close Workbook
                Globals.ThisAddIn.Application.Workbooks(ActiveSheetName).Close()
            Catch ex As Exception
            End Try
            Try
                ' FillColumn must run first. A column holding one value under a blank header
                ' counts one non-blank cell, and EmpCol would delete it. Once FillColumn has given
                ' it a header, the column counts two and is kept.
                FillColumn()
                EmpCol()
            Catch ex As Exception
            End Try
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select()
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.font.bold = True
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlVAlign.xlVAlignCenter
            Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
            Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()
            EndProgressBar()
            Me.Close()
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
        Catch ex As Exception
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
        End Try
    End Sub
    ''' <summary>
    ''' Checking or unchecking the box hands the whole secondary checklist to SelectAll or
    ''' UnSelectAll.
    ''' </summary>
    Private Sub Chk_Sec_SelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_Sec_SelectAll.CheckedChanged
        If Chk_Sec_SelectAll.Checked = True Then
            SelectAll(Chk_Sec_ListofWorkSheet)
        ElseIf Chk_Sec_SelectAll.Checked = False Then
            UnSelectAll(Chk_Sec_ListofWorkSheet)
        End If
    End Sub
    ''' <summary>
    ''' CheckedChanged fires both when the radio is checked and when it is unchecked. Checking shows
    ''' the secondary group boxes and lists files, and unchecking hides the boxes again.
    ''' </summary>
    Private Sub Rb_Aggregate2Workbooks_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_Aggregate2Workbooks.CheckedChanged
        If Rb_Aggregate2Workbooks.Checked = True Then
            GroupBox3.Visible = True
            GroupBox2.Visible = True
            'Get List of Workbook
            Try
                ' The list is rebuilt from scratch, with the placeholder as item 0.
                Cbo_Sec_Workbook.Items.Clear()
                Cbo_Sec_Workbook.Items.Add("-Select Secondary Workbook-")
                Dim DirectoryPath As System.Windows.Forms.FolderBrowserDialog = New System.Windows.Forms.FolderBrowserDialog
                Dim ckOnlyCount As Boolean = Not DirectoryPath.ShowNewFolderButton
                If DirectoryPath.ShowDialog() = System.Windows.Forms.DialogResult.OK Then

                    If DirectoryPath.SelectedPath.Count <> 0 Then
                        ' The folder is kept in the form field because the combo handler and
                        ' AggregateWorkbook open files from it later.
                        xDirect = DirectoryPath.SelectedPath + "\"
                        ' The first Dir call starts the enumeration and the loop continues it with
                        ' Dir(). Only non-empty names are added, so the "" that ends the loop
                        ' never appears in the list.
                        xFname = Dir(xDirect, FileAttribute.Normal)
                        If xFname <> "" Then Cbo_Sec_Workbook.Items.Add(xFname)
                        While xFname <> ""
                            xFname = Dir()
                            If xFname <> "" Then Cbo_Sec_Workbook.Items.Add(xFname)
                        End While
                        ' Selecting index 0 picks the placeholder. That raises
                        ' SelectedIndexChanged, whose handler clears the secondary sheet list and
                        ' opens nothing.
                        Cbo_Sec_Workbook.SelectedIndex = (0)
                    End If
                End If
            Catch ex As Exception
            End Try
            ' This also runs when the dialog is cancelled, leaving the placeholder selected.
            Cbo_Sec_Workbook.SelectedIndex = (0)
        Else
            GroupBox2.Visible = False
            GroupBox3.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Opens the chosen file only to read its sheet names into the secondary checklist, then closes
    ''' it; AggregateWorkbook opens it again later.
    ''' </summary>
    Private Sub Cbo_Sec_Workbook_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbo_Sec_Workbook.SelectedIndexChanged
        Try
            ' The list is cleared first, so it is empty even if the lines below throw, as when
            ' SelectedItem is Nothing after the combo's items are cleared.
            Chk_Sec_ListofWorkSheet.Items.Clear()
            ActiveSheetName = Cbo_Sec_Workbook.SelectedItem.ToString()
            ' Picking the placeholder opens nothing and leaves the list empty.
            If ActiveSheetName = "-Select Secondary Workbook-" Then
            Else
                Globals.ThisAddIn.Application.Workbooks.Open(xDirect & ActiveSheetName)
                Globals.ThisAddIn.Application.ScreenUpdating = False
                Dim Row As Integer
                ' The freshly opened file is the active workbook, so its sheets are read by index
                ' from 1 to Count.
                For Row = 1 To Globals.ThisAddIn.Application.ActiveWorkbook.Sheets.Count
                    SheetName = Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Row).Name
                    Chk_Sec_ListofWorkSheet.Items.Add(SheetName)
                Next
                ' The file is closed by its file name, which is how Workbooks() finds an open
                ' workbook.
                Globals.ThisAddIn.Application.Workbooks(ActiveSheetName).Close()
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Gives every used column of the active sheet a row-1 label when its header is empty or only
    ''' spaces. The loop index starts at 0 while cells start at 1, so index 4 addresses column 5.
    ''' Because &amp; binds looser than +, that column gets the label "Column_5".
    ''' </summary>
    Private Sub FillColumn()
        'Fill Column if coulmn is empty
        Dim LastCol As Long, LastColpcall As Long
        Dim c As String
        Try
            LastCol = Globals.ThisAddIn.Application.ActiveSheet.usedrange.Columns.count
            For LastColpcall = 0 To LastCol - 1

                ' An empty cell reads as Nothing, and a numeric header is converted to its text.
                c = Globals.ThisAddIn.Application.ActiveSheet.cells(1, LastColpcall + 1).value

                ' In VB, c = Nothing is also True for "", and the ElseIf catches headers that are
                ' only spaces.
                If c = Nothing Then
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, LastColpcall + 1).value = "Column_" & LastColpcall + 1
                ElseIf Len(c.Trim) = 0 Then
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, LastColpcall + 1).value = "Column_" & LastColpcall + 1
                End If
            Next
            ' Columns are autofitted after relabelling so the new labels fit.
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
        Catch ex As Exception
        End Try
    End Sub
End Class

' Applies the clean-up options ticked on the harmonise form to an Excel workbook when OK is
' pressed, working either on the active sheet or on each sheet ticked in Clb_listofSheets,
' depending on which radio button is set. Each option is a separate block that runs in a fixed
' order and reads and writes the sheet through Globals.ThisAddIn.Application. Most blocks call
' processThread.Show before their work and EndProgressBar after it. DisplayAlerts and
' ScreenUpdating are switched off around the work and set back to True before each early exit and
' at the end. Most blocks swallow their own exceptions, so a failing option is skipped and the
' next one still runs; a flag set after a successful rename makes the handler save the workbook
' once more at the end.
Option Compare Text

Imports VB = Microsoft.VisualBasic
Imports System.Text.RegularExpressions
Imports Microsoft.Office.Interop.Excel
Imports Excel = Microsoft.Office.Interop.Excel
Imports WINCER_PF

Partial Public Class Frm_HarmoniseWorksheet
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the whole job inside the click handler. Option Compare Text at the top makes every =
    ''' and &lt;&gt; between strings in this handler ignore case, and VB treats a Nothing string as
    ''' equal to "", so tests such as hubname &lt;&gt; Nothing and val &lt;&gt; "" skip both missing
    ''' and empty cell values. ArrayList.Contains and String.Contains do not follow Option Compare
    ''' and stay case-sensitive, which matters in the unique-heading and sub-total blocks.
    ''' </summary>
    Private Sub Btn_OK_Click(sender As Object, e As EventArgs) Handles Btn_OK.Click
        ' Validation comes first: a Multiple Sheets run needs at least one ticked sheet, and a
        ' sub-total run needs at least one selected text. Either failure returns before
        ' DisplayAlerts or ScreenUpdating have been changed, so there is nothing to restore. An
        ' exception thrown while checking is discarded by the empty Catch and the handler carries
        ' on.
        Try
            If (Rb_MultipleSheets.Checked = True) Then
                If Clb_listofSheets.CheckedItems.Count = 0 Then
                    ' The ErrorProvider1 mark on the sheet list stays until ErrorProvider1.Clear
                    ' runs on a later click that gets past this check.
                    ErrorProvider1.SetError(Clb_listofSheets, "Please select a workbook")
                    Exit Sub
                End If
            End If

            ' The sub-total option filters on the texts picked in ListBox1, so without a selection
            ' it would have nothing to match against.
            If (Chk_RemoveSubTotal.Checked = True) Then
                If (ListBox1.SelectedItems.Count = 0) Then
                    MessageBox.Show("Please select atleast one option from Sub-Total text values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If
        Catch ex As Exception

        End Try

        ' Alerts and screen updates are turned off before the mode is chosen; if neither radio
        ' button is checked, control falls straight through to the last lines of the handler,
        ' which turn both back on.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        ' Single Sheet mode works on whatever sheet is active when OK is pressed, in this order:
        ' workbook name, worksheet name, top X rows, header row, unmerge heading, unmerge all,
        ' verify names, name blanks, unique headings, empty rows, blank rows, sub-totals, objects,
        ' empty columns, blank columns, spaces, hyperlinks. Because the row removals run before
        ' the heading steps, row 1 seen by those steps is whatever row is left on top.
        If (Rb_SingleSheet.Checked = True) Then
            ErrorProvider1.Clear()
            Try
                ' Stops when no option box is ticked at all; alerts and screen updates are
                ' restored before leaving because they were switched off above.
                If Chk_WorkbookName.Checked = False And Chk_WorksheetName.Checked = False And Chk_RemoveTopXRows.Checked = False And Chk_UnmergeColumnHeading.Checked = False And Chk_UnmergeAllData.Checked = False And Chk_RemoveEmptyColumns.Checked = False And
                    Chk_RemoveBlankColumns.Checked = False And Chk_VerifyColumnName.Checked = False And Chk_NameBlankColumn.Checked = False And Chk_UniqueColumnHeadings.Checked = False And Chk_RemoveEmptyRows.Checked = False And
                    chk_RemoveBlankRows.Checked = False And Chk_RemoveSubTotal.Checked = False And Chk_RemoveObject_Images.Checked = False And Chk_RetainOriginalCopyOfWorkbook.Checked = False And Chk_HeaderRow.Checked = False And Chk_RemoveLeadingTrailingSpaces.Checked = False _
                    And Chk_RemoveHyperLink.Checked = False Then
                    MessageBox.Show("Please select any one option to perform this functions.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    Exit Sub
                End If


                ' Trim makes a box holding only spaces count as empty, so Remove Top X Rows cannot
                ' start without a count.
                If Chk_RemoveTopXRows.Checked = True And Trim(Txt_RemoveTopXRows.Text) = "" Then
                    ErrorProvider1.SetError(Txt_RemoveTopXRows, "Please enter the number of rows to remove from top")
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    Exit Sub
                End If
                ' EndPrb is called before any message box or early exit further down, and
                ' EndProgressBar after each option block.
                StartPrB()
                ' workbookRenamed only turns True after SaveAs has succeeded, and the final Save
                ' near the end of this branch runs only in that case.
                Dim workbookRenamed As Boolean = False
                Globals.ThisAddIn.Application.ScreenUpdating = False
                If Chk_WorkbookName.Checked = True Then
                    processThread.Show("Harmonising workbook name...Please Wait")
                    Try
                        Globals.ThisAddIn.Application.DisplayAlerts = False

                        ' The new name is built from the current file name: the text after the
                        ' last dot is kept as the extension, every character other than an ASCII
                        ' letter, digit or underscore is dropped from the rest, and a timestamp is
                        ' appended. A name without a dot gives lastIndex -1, so the whole name is
                        ' the base and the extension part is empty.
                        Dim workbookname As String = Globals.ThisAddIn.Application.ActiveWorkbook.Name.ToString()
                        Dim workbookname_NOEXT As String = workbookname
                        Dim lastIndex As Integer = workbookname_NOEXT.LastIndexOf(".")
                        If lastIndex >= 0 Then
                            workbookname_NOEXT = workbookname_NOEXT.Substring(0, lastIndex)
                        End If
                        Dim PresentName As String = Regex.Replace(workbookname_NOEXT, "[^A-Za-z0-9_]", "")
                        ' The suffix is day, month abbreviation from Format's "MMM" in the current
                        ' culture, year, hour, minute and second joined by underscores; the
                        ' numbers are not zero-padded, so nine o'clock gives 9, not 09. For "Q1
                        ' Sales (v2).xlsx" the base becomes "Q1Salesv2", followed by the
                        ' underscore-joined timestamp parts.
                        PresentName = PresentName & "_" & Now.Day & "_" & Format(Now, "MMM") & "_" & Now.Year & "_" & Now.Hour & "_" & Now.Minute & "_" & Now.Second
                        ' The new path keeps the folder part of FullName and swaps only the file
                        ' name at its end, keeping the original extension.
                        ' Because alerts are off, an existing file at the new path is not asked
                        ' about.
                        Dim fullPath As String = Globals.ThisAddIn.Application.ActiveWorkbook.FullName.ToString()
                        ' Worked example: with FullName folder\Q1 Sales (v2).xlsx and Name Q1
                        ' Sales (v2).xlsx, cutting Name's length off the end of FullName leaves
                        ' folder\, to which the cleaned base with its timestamp and the ".xlsx"
                        ' taken from Name after the base length are appended. After SaveAs the
                        ' active workbook refers to the new file, so the Saves that follow write
                        ' there.
                        Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(fullPath.Substring(0, fullPath.Length - workbookname.Length) & PresentName & workbookname.Substring(workbookname_NOEXT.Length))
                        workbookRenamed = True

                        ' Autofit Sheet
                        Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                        ' Saving again keeps the column AutoFit in the renamed file.
                        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                    Catch ex As Exception
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        ' A failed rename or save is reported and leaves workbookRenamed False, so
                        ' the final Save is not attempted.
                        MessageBox.Show("The workbook could not be saved: " & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
                    EndProgressBar()
                End If
                If Chk_WorksheetName.Checked = True Then
                    processThread.Show("Harmonising worksheet name...Please Wait")
                    Try
                        Globals.ThisAddIn.Application.DisplayAlerts = False

                        ' Only the active sheet's name is cleaned, with the same character filter,
                        ' so "Data (1)" becomes "Data1". Excel rejects an empty result or a name
                        ' another sheet already has; that exception lands in the empty Catch, the
                        ' sheet keeps its old name and the AutoFit after it is skipped.
                        Dim hub As String = Globals.ThisAddIn.Application.ActiveWorkbook.ActiveSheet.Name.ToString()
                        Dim PresentName As String = Regex.Replace(hub, "[^A-Za-z0-9_]", "")
                        Globals.ThisAddIn.Application.ActiveWorkbook.ActiveSheet.Name = PresentName

                        Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                    Catch ex As Exception

                    End Try
                    EndProgressBar()
                End If
                If Chk_RemoveTopXRows.Checked = True Then
                    ' The count was checked for blank text above, so this block starts from a
                    ' non-empty Txt_RemoveTopXRows.
                    processThread.Show("Removing Top 'X' rows...Please Wait")
                    Try
                        Globals.ThisAddIn.Application.DisplayAlerts = False
                        Globals.ThisAddIn.Application.ScreenUpdating = False
                        If Txt_RemoveTopXRows.Text = "" And Len(Txt_RemoveTopXRows.Text.Trim()) = 0 Then
                            EndPrb()
                            MessageBox.Show("Specify the number of rows to remove from the top", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Globals.ThisAddIn.Application.DisplayAlerts = True
                            Globals.ThisAddIn.Application.ScreenUpdating = True
                            Exit Sub
                        End If
                        ' The text is converted implicitly to Integer: "3" gives 3, while text
                        ' that is not a number throws and the Catch below only restores alerts and
                        ' screen updates. A count of 0 or less makes the loop run zero times.
                        Dim RemoveTopXR As Integer = Txt_RemoveTopXRows.Text
                        ' With 3 the loop deletes row 3, then 2, then 1; each deletion only moves
                        ' the rows below it, so the rows still to be deleted keep their numbers
                        ' and the old row 4 ends on top.
                        For i As Integer = RemoveTopXR To 1 Step -1
                            Globals.ThisAddIn.Application.ActiveSheet.rows(i).entirerow.delete()
                        Next
                        Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Globals.ThisAddIn.Application.ScreenUpdating = True

                    Catch ex As Exception
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                    End Try
                    EndProgressBar()
                End If


                If Chk_HeaderRow.Checked = True Then
                    processThread.Show("Removing selected the Header Row (First row)...Please Wait")
                    Try
                        Globals.ThisAddIn.Application.DisplayAlerts = False
                        Globals.ThisAddIn.Application.ScreenUpdating = False
                        If txt_CellAddress.Text = "" And Len(txt_CellAddress.Text.Trim()) = 0 Then
                            EndPrb()
                            MessageBox.Show("Specify the range of rows to remove from the top", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Globals.ThisAddIn.Application.DisplayAlerts = True
                            Globals.ThisAddIn.Application.ScreenUpdating = True
                            Exit Sub
                        End If

                        ' The header row comes from txt_CellAddress passed through REMOVENUMERIC;
                        ' every row above it is deleted so that it becomes row 1.
                        Dim rowNo As String = Nothing
                        rowNo = txt_CellAddress.Text
                        rowNo = REMOVENUMERIC(rowNo)

                        ' The result is converted to a number before subtracting: a result of "4"
                        ' gives 3, so rows 3, 2 and 1 are deleted and the old row 4 moves to the
                        ' top, while "1" deletes nothing. A result that cannot be converted throws
                        ' and the Catch only restores the Excel flags.
                        Dim RemoveTopXR As Integer = rowNo - 1
                        ' Bottom-up deletion, as with the top-rows option, keeps the numbers of
                        ' the rows still to be deleted in place.
                        For i As Integer = RemoveTopXR To 1 Step -1
                            Globals.ThisAddIn.Application.ActiveSheet.rows(i).entirerow.delete()
                        Next


                        Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Globals.ThisAddIn.Application.ScreenUpdating = True

                    Catch ex As Exception
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                    End Try
                    EndProgressBar()
                End If

                If Chk_UnmergeColumnHeading.Checked = True Then
                    processThread.Show("Unmerging the column header...Please Wait")
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ScreenUpdating = False
                    Try
                        ' The whole of row 1 is selected and the selection cast to Excel.Range, so
                        ' merged cells anywhere in the heading row are split; each former merge
                        ' keeps its value in its top-left cell only.
                        Globals.ThisAddIn.Application.ActiveSheet.rows(1).entirerow.select()
                        Dim headerRng As Excel.Range
                        headerRng = CType(Globals.ThisAddIn.Application.Selection, Excel.Range)
                        headerRng.UnMerge()
                        Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                    Catch ex As Exception

                    End Try
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    EndProgressBar()
                End If

                If Chk_UnmergeAllData.Checked = True Then
                    processThread.Show("Unmerging all data...Please Wait")
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ScreenUpdating = False
                    Try
                        ' A1:XFD1048576 is the full grid of a sheet with 16,384 columns and
                        ' 1,048,576 rows, so every merge on the active sheet is split.
                        ' Application.Cells and Application.Range resolve against the active
                        ' sheet, and A1 is selected again afterwards.
                        Globals.ThisAddIn.Application.Cells(1, 1).select()
                        Globals.ThisAddIn.Application.Range("A1:XFD1048576").Select()
                        Dim headerRng As Excel.Range
                        headerRng = CType(Globals.ThisAddIn.Application.Selection, Excel.Range)
                        headerRng.UnMerge()

                        Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).select()

                    Catch ex As Exception

                    End Try
                    EndProgressBar()
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                End If



                If Chk_VerifyColumnName.Checked = True Then
                    processThread.Show("Verifing column name...Please Wait")
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ScreenUpdating = False
                    Try
                        Dim totalcols As Long
                        Dim cols, kk As Long
                        Dim hubname As String
                        ' Columns are visited from A to the last column of the used range, and the
                        ' same holds for the other heading loops.
                        totalcols = Globals.ThisAddIn.Application.ActiveSheet.usedrange.Column + Globals.ThisAddIn.Application.ActiveSheet.usedrange.Columns.count - 1
                        ' Worked example: a used range of C1:F10 gives 3 + 4 - 1 = 6, so kk runs 0
                        ' to 5 and cells A1 to F1 are visited.
                        cols = totalcols - 1
                        For kk = 0 To cols
                            ' A numeric heading becomes its text form when assigned to the String.
                            ' Each non-empty heading keeps only ASCII letters, digits and
                            ' underscores, so "Invoice No." becomes "InvoiceNo", and a heading
                            ' made only of other characters is replaced by an empty string.
                            hubname = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, kk + 1).value
                            If hubname <> Nothing Then
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, kk + 1).value = Regex.Replace(hubname, "[^A-Za-z0-9_]", "")
                            End If
                        Next

                        Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                    Catch ex As Exception

                    End Try
                    EndProgressBar()
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                End If

                If Chk_NameBlankColumn.Checked = True Then
                    processThread.Show("Naming blank columns...Please Wait")
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ScreenUpdating = False
                    Try
                        Dim totalcols2 As Long
                        totalcols2 = Globals.ThisAddIn.Application.ActiveSheet.usedrange.Column + Globals.ThisAddIn.Application.ActiveSheet.usedrange.Columns.count - 1
                        Dim cols2 As Long
                        Dim kk2 As Long
                        Dim columnHeading As String
                        cols2 = totalcols2 - 1
                        For kk2 = 0 To cols2
                            ' A heading that is Nothing, "" or only whitespace is replaced with
                            ' the Txt_NameBlankColumn text followed by its column number, not a
                            ' running count of blanks: with "Column" and blanks in C1 and F1 the
                            ' new headings are "Column3" and "Column6".
                            columnHeading = Globals.ThisAddIn.Application.ActiveSheet.cells(1, kk2 + 1).value
                            If columnHeading = Nothing Then
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, kk2 + 1).value = Txt_NameBlankColumn.Text & (kk2 + 1)
                            ElseIf Len(columnHeading.Trim()) = 0 Then
                                ' This branch catches headings that hold only spaces, which the =
                                ' Nothing test above lets through.
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, kk2 + 1).value = Txt_NameBlankColumn.Text & (kk2 + 1)
                            End If
                        Next
                        Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                    Catch ex As Exception

                    End Try
                    EndProgressBar()
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ScreenUpdating = False
                End If
                If Chk_UniqueColumnHeadings.Checked = True Then
                    processThread.Show("Adding unique column heading...Please Wait")
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ScreenUpdating = False
                    Try
                        ' Headings are made unique from left to right by checking each value
                        ' against those already written, using ArrayList.Contains, which is
                        ' case-sensitive: "Total" and "TOTAL" both stay as they are.
                        Dim UniqueHeader As New ArrayList
                        Dim countColumn As Long = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Column + Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count - 1
                        For column As Long = 1 To countColumn
                            Dim counter As Integer = 1
                            Dim headerValue As String = Globals.ThisAddIn.Application.ActiveSheet.cells(1, column).value
                            ' On a clash the counter is appended to the already extended value,
                            ' not to the original: three headings "Amount" become "Amount",
                            ' "Amount1" and "Amount12". Empty headings read as Nothing; the first
                            ' is stored as Nothing, the next empty one matches it and becomes "1",
                            ' because Nothing & 1 gives "1".
                            While UniqueHeader.Contains(headerValue)
                                headerValue = headerValue & counter
                                counter += 1
                            End While
                            ' The final value is recorded before it is written, so every later
                            ' column is compared with it.
                            UniqueHeader.Add(headerValue)
                            Globals.ThisAddIn.Application.ActiveSheet.cells(1, column).value = headerValue
                        Next
                        Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                    Catch ex As Exception

                    End Try

                    EndProgressBar()
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                End If


                If Chk_RemoveEmptyRows.Checked = True Then
                    processThread.Show("Removing empty rows...Please Wait")
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ScreenUpdating = False
                    Try
                        Dim totalRows As Long
                        ' UsedRange.Rows.count is the number of rows in the used range, so the
                        ' loop starts from the last used row only when the used range begins in
                        ' row 1. Rows are walked from the bottom so a deletion never shifts a row
                        ' still to be checked.
                        totalRows = Globals.ThisAddIn.Application.ActiveSheet.usedrange.Rows.count
                        For i As Long = totalRows To 1 Step -1
                            ' CountA over the entire row is 0 only when no cell in the row holds
                            ' anything.
                            If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.rows(i)) = 0 Then
                                Globals.ThisAddIn.Application.ActiveSheet.rows(i).entirerow.delete()
                            End If
                        Next
                        Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                    Catch ex As Exception

                    End Try
                    EndProgressBar()
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                End If

                If chk_RemoveBlankRows.Checked = True Then
                    processThread.Show("Removing blank rows...Please Wait")
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ScreenUpdating = False
                    Try
                        Dim totalRows As Long
                        totalRows = Globals.ThisAddIn.Application.ActiveSheet.usedrange.Rows.count
                        For i As Long = totalRows To 1 Step -1
                            Dim val As String = Nothing
                            ' A row is removed when column A has a value and that value is the
                            ' only non-empty cell in the row, such as a line with just "Total" in
                            ' A. A row with A empty is kept even when other cells are empty too.
                            ' Rows are walked from the bottom for the same reason as above.
                            val = Globals.ThisAddIn.Application.ActiveSheet.Cells(i, 1).Value
                            If val <> "" Then
                                If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.Rows(i)) = 1 Then
                                    Globals.ThisAddIn.Application.ActiveSheet.Rows(i).EntireRow.Delete()
                                End If
                            End If
                        Next
                        Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                    Catch ex As Exception

                    End Try
                    EndProgressBar()
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                End If

                If Chk_RemoveSubTotal.Checked = True Then
                    ' Sub-total removal asks for confirmation before it changes anything. addY
                    ' holds the DialogResult: Yes runs the removal, and No ends the handler at
                    ' once with Excel's flags restored and the sheet untouched.
                    EndPrb()
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ScreenUpdating = False
                    Dim addY As Object
                    addY = MessageBox.Show("Deletes all the rows, which begin with specified text(s)." & vbCrLf & " Click ""Yes"" to delete." & vbCrLf & " Click ""No"" to cancel.", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                    If addY = DialogResult.Yes Then
                        processThread.Show("Removing sub total...Please Wait")
                        Try
                            ' Each entry of HarmoniseSheet_ArrayColNo is used both as the
                            ' AutoFilter field and as the cell index within each visible row; for
                            ' each entry the sheet is filtered once per selected text and the
                            ' matching rows are removed.
                            For iii As Integer = 0 To HarmoniseSheet_ArrayColNo.Count - 1
                                Dim hub1 As String = Nothing
                                Dim hub2 As String = Nothing
                                Try
                                    ' Selection.AutoFilter with no arguments toggles the filter on
                                    ' the selection, switching it on when absent and off when
                                    ' present; a failure here is ignored.
                                    Globals.ThisAddIn.Application.Range("A1:XFD1048576").Select()
                                    Globals.ThisAddIn.Application.Selection.AutoFilter()
                                Catch ex As Exception

                                End Try
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select()
                                ' hub1, the used-range address read before each field, is the
                                ' range every text filter below is applied to.
                                hub1 = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.address
                                hub2 = HarmoniseSheet_ArrayColNo.Item(iii).ToString
                                Dim lstdel As Object
                                For del As Integer = 0 To ListBox1.SelectedItems.Count - 1

                                    DeleteValue = ListBox1.SelectedItems.Item(del).ToString
                                    ' The selected text gets "=" in front and "*" after it, so the
                                    ' filter shows rows whose cell in that field begins with it:
                                    ' "Total" gives "=Total*", which shows "Total" and "Total
                                    ' Sales" but not "Grand Total". Excel's filter matching
                                    ' ignores case.
                                    DeleteValue = "=" + DeleteValue + "*"
                                    ' Field:=hub2 counts columns from the left edge of hub1, so it
                                    ' matches the sheet column number only when the used range
                                    ' starts in column A.
                                    Globals.ThisAddIn.Application.ActiveSheet.Range(hub1).AutoFilter(Field:=hub2, Criteria1:=DeleteValue, Operator:=XlAutoFilterOperator.xlFilterValues)
                                    Dim Rng_Select As String
                                    Rng_Select = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.address
                                    ' Replacing $A$1 with $A$2 starts the selection one row lower,
                                    ' so the heading row is not in it: "$A$1:$H$200" becomes
                                    ' "$A$2:$H$200". An address that does not start at A1 is used
                                    ' unchanged.
                                    Rng_Select = Rng_Select.Replace("$A$1", "$A$2")
                                    Globals.ThisAddIn.Application.ActiveSheet.Range(Rng_Select).select()
                                    lstdel = Globals.ThisAddIn.Application.ActiveSheet.AutoFilter.Range.SpecialCells(XlCellType.xlCellTypeVisible).Rows.count
                                    ' SpecialCells(xlCellTypeVisible) returns the cells still
                                    ' shown by the filter, including the filter's heading row,
                                    ' grouped into areas of adjacent rows.
                                    Dim lstdel2 As Excel.Range = Globals.ThisAddIn.Application.ActiveSheet.AutoFilter.Range.SpecialCells(XlCellType.xlCellTypeVisible)
                                    Dim fltrValue As Boolean = False
                                    Dim contains As New ArrayList
                                    Dim checkContains As String = Nothing

                                    For con As Integer = 0 To ListBox1.SelectedItems.Count - 1
                                        checkContains = ListBox1.SelectedItems.Item(con).ToString
                                        contains.Add(checkContains)
                                    Next

                                    ' The selection is deleted only when a visible row's cell at
                                    ' index hub2 contains the current text. Both sides are lowered
                                    ' with LCase because String.Contains is case-sensitive. Exit
                                    ' For stops scanning the current area at the first hit; the
                                    ' outer loop over areas still runs but cannot set fltrValue
                                    ' back to False.
                                    For Each xArea As Excel.Range In lstdel2.Areas
                                    For Each iXRow In xArea.Rows
                                        Dim media1 As String = Nothing
                                        Dim media2 As String = Nothing
                                        media1 = iXRow.cells(hub2).Value
                                        ' contains is rebuilt from ListBox1.SelectedItems in the
                                        ' same order on each pass, so contains(del) is the same
                                        ' text used in the filter criterion.
                                        media2 = contains(del).ToString
                                        media1 = LCase(media1)
                                        media2 = LCase(media2)
                                        If LCase(media1).Contains(LCase(media2)) Then
                                            fltrValue = True
                                            Exit For
                                        End If
                                    Next
                                    Next

                                    If (fltrValue) Then
                                        Globals.ThisAddIn.Application.DisplayAlerts = False
                                        ' What gets deleted is the selection made above, the used
                                        ' range without its first row.
                                        Globals.ThisAddIn.Application.Selection.Delete()
                                    End If

                                Next
                                ' Selection.AutoFilter toggles the filter again once all texts for
                                ' this field are done, and A1 is selected before the next field is
                                ' filtered.
                                Globals.ThisAddIn.Application.Selection.AutoFilter()
                                Globals.ThisAddIn.Application.Range("A1").select()
                            Next
                            Try
                                ' ShowAllData throws when no filter is on or nothing is filtered;
                                ' the empty Catch makes that harmless here.
                                Globals.ThisAddIn.Application.ActiveSheet.AutoFilter.ShowAllData()
                                Globals.ThisAddIn.Application.Range("A1").Select()
                            Catch ex As Exception

                            End Try
                        Catch ex As Exception

                        End Try
                    ElseIf (addY = DialogResult.No) Then
                        EndPrb()
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                        Exit Sub
                    End If
                    EndProgressBar()
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                End If


                If Chk_RemoveObject_Images.Checked = True Then
                    processThread.Show("Removing object images...Please Wait")
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ScreenUpdating = False
                    Try
                        ' Pictures, then Shapes, then OLE objects and then the sheet's drawing
                        ' objects are deleted from the active sheet; an exception from any of
                        ' these skips the deletions after it.
                        For Each pic In Globals.ThisAddIn.Application.ActiveSheet.Pictures
                            pic.Delete()
                        Next pic

                        For Each shp In Globals.ThisAddIn.Application.ActiveSheet.Shapes
                            shp.Delete()
                        Next shp

                        Globals.ThisAddIn.Application.ActiveSheet.OLEObjects.delete()
                        Globals.ThisAddIn.Application.ActiveSheet.DrawingObjects.Delete()
                    Catch ex As Exception

                    End Try
                    ' AutoFit and the flag restore sit outside the Try, so they run even when an
                    ' object deletion failed.
                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    EndProgressBar()
                End If


                If Chk_RemoveEmptyColumns.Checked = True Then
                    processThread.Show("Removing empty columns...Please Wait")
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ScreenUpdating = False
                    Try

                        Dim totalCols As Long
                        Dim getRange As String
                        totalCols = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Column + Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.count - 1
                        getRange = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.address
                        ' Columns are checked right to left, from the last column of the used
                        ' range, so that deleting one never shifts a column still to be checked.
                        For i As Long = totalCols To 1 Step -1
                            ' CountA over the whole column counts every non-empty cell, heading
                            ' included, so a column with only a heading is not empty by this test;
                            ' the blank-columns option below handles that case.
                            If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.Columns(i)) = 0 Then
                                Globals.ThisAddIn.Application.ActiveSheet.Columns(i).EntireColumn.Delete()
                            End If
                        Next
                        ' ShowAllData throws when the sheet has no AutoFilter or nothing is filtered, so it
                        ' is only called when a filter is active. The AutoFit below then always runs.
                        If Globals.ThisAddIn.Application.ActiveSheet.AutoFilter IsNot Nothing AndAlso Globals.ThisAddIn.Application.ActiveSheet.AutoFilter.FilterMode Then Globals.ThisAddIn.Application.ActiveSheet.AutoFilter.ShowAllData()
                        Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                    Catch ex As Exception

                    End Try
                    EndProgressBar()
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                End If


                If Chk_RemoveBlankColumns.Checked = True Then
                    processThread.Show("Removing blank columns...Please Wait")
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ScreenUpdating = False
                    Try
                        Dim totalColumns As Long = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Column + Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count - 1
                        ' totalColumns is the last used column index, for example 6 for a used
                        ' range of C1:F10, and columns are walked from there to A so a deletion
                        ' never moves a column still to be checked.
                        For i As Long = totalColumns To 1 Step -1
                            ' A column counts as blank here when its only non-empty cell is the
                            ' heading in row 1.
                            If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.Columns(i)) = 1 Then
                                If Globals.ThisAddIn.Application.ActiveSheet.cells(1, i).value IsNot Nothing Then
                                    Globals.ThisAddIn.Application.ActiveSheet.Columns(i).EntireColumn.Delete()
                                End If
                            End If
                        Next
                        Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                    Catch ex As Exception

                    End Try
                    EndProgressBar()
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                End If


                If Chk_RemoveLeadingTrailingSpaces.Checked = True Then
                    processThread.Show("Removing leading and trailing spaces...Please Wait")
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ScreenUpdating = False
                    Try
                        ' The used-range address is split at the colon and its dollar signs
                        ' removed, so "$A$1:$H$200" gives "H200" and A2:H200 is selected, leaving
                        ' the heading row out. A used range of one cell has no colon, so sp(1)
                        ' throws and the outer Catch skips trimming.
                        Dim hub As String = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address
                        Dim sp() As String = hub.Split(":")
                        sp(1) = sp(1).Replace("$", "")
                        Globals.ThisAddIn.Application.ActiveSheet.Range("A2:" & sp(1) & "").Select()
                        Try
                            Dim row As Integer
                            Dim col As Integer
                            Dim TrimString As String
                            row = Globals.ThisAddIn.Application.Selection.Rows.Count
                            col = Globals.ThisAddIn.Application.Selection.Columns.Count
                            ' A row count of 1,048,576 means the selection spans whole columns;
                            ' the used range's row count is taken instead.
                            If (row = 1048576) Then
                                row = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count
                            End If
                            ' ActiveCell is the first cell of the selection just made, normally
                            ' A2, so the else branch handles every cell. When it is in row 1, the
                            ' first pass bumps row1 to 2 on its first column, so the selection's
                            ' row 1 is skipped, row 2 is done once and the outer loop resumes at
                            ' 3.
                            Dim Rowpointer = Globals.ThisAddIn.Application.ActiveCell.Row
                            For row1 As Integer = 1 To row
                                For col1 As Integer = 1 To col
                                    If (row1 = 1 And Rowpointer = 1) Then
                                        row1 = row1 + 1
                                        ' Selection.Cells indexes are relative to the selection,
                                        ' so Cells(1, 1) is the selection's top-left cell, not A1
                                        ' of the sheet.
                                        Dim MyCell As Object = Globals.ThisAddIn.Application.Selection.Cells(row1, col1)
                                        TrimString = Globals.ThisAddIn.Application.Selection.Cells(row1, col1).Value
                                        ' Empty cells and cells holding a formula are skipped, so
                                        ' a formula is never replaced by its trimmed value.
                                        If TrimString = "" OrElse MyCell.HasFormula Then
                                        ElseIf TrimString <> "" Then

                                            TrimString = TrimString.TrimStart(" ")
                                            TrimString = TrimString.TrimEnd(" ")
                                            ' Trim the string to remove the leading and trailing space character
                                            TrimString = TrimString.Trim()
                                            Globals.ThisAddIn.Application.Selection.Cells(row1, col1).Value = TrimString
                                        End If
                                        MyCell = Nothing
                                    Else
                                        Dim MyCell As Object = Globals.ThisAddIn.Application.Selection.Cells(row1, col1)
                                        TrimString = Globals.ThisAddIn.Application.Selection.Cells(row1, col1).Value
                                        If TrimString = "" OrElse MyCell.HasFormula Then
                                        ElseIf TrimString <> "" Then
                                            ' Trim() with no arguments removes tabs, line breaks
                                            ' and other white space at both ends, as well as
                                            ' spaces.
                                            TrimString = TrimString.TrimStart(" ")
                                            TrimString = TrimString.TrimEnd(" ")
                                            TrimString = TrimString.Trim()
                                            Globals.ThisAddIn.Application.Selection.Cells(row1, col1).Value = TrimString
                                        End If
                                        MyCell = Nothing
                                    End If
                                Next
                            Next
                        Catch ex As Exception

                        End Try
                        ' A1 is selected at the end so the sheet is not left with the large
                        ' selection made above.
                        Globals.ThisAddIn.Application.Range("A1").Select()
                    Catch ex As Exception

                    End Try
                    EndProgressBar()
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                End If

                If Chk_RemoveHyperLink.Checked = True Then
                    processThread.Show("Removing hyper link...Please Wait")
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ScreenUpdating = False
                    Try
                        ' Hyperlinks.Delete removes every hyperlink on the active sheet in one
                        ' call; the cell text stays.
                        Globals.ThisAddIn.Application.ActiveSheet.Hyperlinks.Delete()
                    Catch ex As Exception

                    End Try
                    EndProgressBar()
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                End If

                Try
                    ' A renamed workbook is saved once more so the changes made by the later
                    ' options are written to the new file; when the rename failed nothing is saved
                    ' here.
                    If Chk_WorkbookName.Checked = True And workbookRenamed Then
                        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                    End If
                Catch ex As Exception
                    MessageBox.Show("The workbook could not be saved: " & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
                EndPrb()
                Globals.ThisAddIn.Application.ScreenUpdating = True

            Catch ex As Exception
                EndPrb()
                Globals.ThisAddIn.Application.ScreenUpdating = True
            End Try
            ' The form closes after a Single Sheet run whether or not any option failed.
            EndPrb()
            Me.Close()
        ElseIf (Rb_MultipleSheets.Checked = True) Then

            ' Multiple Sheets mode repeats the options for each ticked entry of Clb_listofSheets,
            ' activating that sheet by its list text before working on ActiveSheet. The order
            ' differs from Single Sheet mode: the worksheet rename runs after the column options,
            ' just before trimming and hyperlinks.
            ErrorProvider1.Clear()
            Try
                ' The same checks as in Single Sheet mode: nothing ticked, or a top-rows count
                ' that is empty or only spaces, ends the handler with Excel's flags restored.
                If Chk_WorkbookName.Checked = False And Chk_WorksheetName.Checked = False And Chk_RemoveTopXRows.Checked = False And Chk_UnmergeColumnHeading.Checked = False And Chk_UnmergeAllData.Checked = False And Chk_RemoveEmptyColumns.Checked = False And
                    Chk_RemoveBlankColumns.Checked = False And Chk_VerifyColumnName.Checked = False And Chk_NameBlankColumn.Checked = False And Chk_UniqueColumnHeadings.Checked = False And Chk_RemoveEmptyRows.Checked = False And
                        chk_RemoveBlankRows.Checked = False And Chk_RemoveSubTotal.Checked = False And Chk_RemoveObject_Images.Checked = False And Chk_RetainOriginalCopyOfWorkbook.Checked = False And Chk_HeaderRow.Checked = False And Chk_RemoveLeadingTrailingSpaces.Checked = False _
                    And Chk_RemoveHyperLink.Checked = False Then
                    MessageBox.Show("Please select any one option to perform this functions.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    Exit Sub
                End If

                If Chk_RemoveTopXRows.Checked = True And Trim(Txt_RemoveTopXRows.Text) = "" Then
                    ErrorProvider1.SetError(Txt_RemoveTopXRows, "Please enter the number of rows to remove from top")
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    Exit Sub
                End If

                STartProgressBar()
                Dim workbookRenamed As Boolean = False
                Globals.ThisAddIn.Application.ScreenUpdating = False

                ' The workbook is renamed by the same rule as in Single Sheet mode; only the sheet
                ' active at this point gets the AutoFit and the A1 selection.
                If Chk_WorkbookName.Checked = True Then
                    processThread.Show("Harmonising workbook name...Please Wait")
                    Try
                        Globals.ThisAddIn.Application.DisplayAlerts = False
                        Dim workbookname As String = Globals.ThisAddIn.Application.ActiveWorkbook.Name.ToString()
                        Dim workbookname_NOEXT As String = workbookname
                        Dim lastIndex As Integer = workbookname_NOEXT.LastIndexOf(".")
                        If lastIndex >= 0 Then
                            workbookname_NOEXT = workbookname_NOEXT.Substring(0, lastIndex)
                        End If
                        Dim PresentName As String = Regex.Replace(workbookname_NOEXT, "[^A-Za-z0-9_]", "")

                        PresentName = PresentName & "_" & Now.Day & "_" & Format(Now, "MMM") & "_" & Now.Year & "_" & Now.Hour & "_" & Now.Minute & "_" & Now.Second
                        Dim fullPath As String = Globals.ThisAddIn.Application.ActiveWorkbook.FullName.ToString()
                        Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(fullPath.Substring(0, fullPath.Length - workbookname.Length) & PresentName & workbookname.Substring(workbookname_NOEXT.Length))
                        workbookRenamed = True
                        Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).select()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                        Globals.ThisAddIn.Application.DisplayAlerts = True

                    Catch ex As Exception
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        MessageBox.Show("The workbook could not be saved: " & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
                    EndProgressBar()
                End If

                ' The list is walked by index over all entries and only ticked ones are processed,
                ' so unticked sheets keep their rows.
                If Chk_RemoveTopXRows.Checked = True Then
                    processThread.Show("Removing Top 'X' rows...Please Wait")
                    Try
                        Globals.ThisAddIn.Application.DisplayAlerts = False
                        Dim cSheets As Integer = Clb_listofSheets.Items.Count - 1
                        For j As Integer = 0 To cSheets Step 1
                            Dim SheetsName As String
                            SheetsName = Clb_listofSheets.Items.Item(j).ToString
                            If Clb_listofSheets.GetItemChecked(j) = True Then
                                If Txt_RemoveTopXRows.Text = "" And Len(Txt_RemoveTopXRows.Text.Trim()) = 0 Then
                                    EndPrb()
                                    MessageBox.Show("Specify the number of rows to remove from the top", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Globals.ThisAddIn.Application.DisplayAlerts = True
                                    Globals.ThisAddIn.Application.ScreenUpdating = True
                                    Exit Sub
                                End If
                                Try
                                    ' A count that is not a number throws here and ends the
                                    ' deletions for this sheet only; the loop moves on to the next
                                    ' ticked sheet. The sheet is activated before each deletion,
                                    ' and if Activate throws, the empty Catch lets the deletion go
                                    ' ahead on the sheet active at that moment.
                                    Dim RemoveTopXR As Integer = Txt_RemoveTopXRows.Text
                                    For i As Integer = RemoveTopXR To 1 Step -1
                                        Try
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(SheetsName).Activate()
                                        Catch ex As Exception

                                        End Try
                                        Globals.ThisAddIn.Application.ActiveSheet.rows(i).entirerow.delete()
                                    Next
                                Catch ex As Exception

                                End Try
                                Try
                                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).select()
                                    Globals.ThisAddIn.Application.DisplayAlerts = True
                                Catch ex As Exception

                                End Try
                            End If
                        Next

                    Catch ex As Exception
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                    End Try
                    EndProgressBar()
                End If

                If Chk_HeaderRow.Checked = True Then
                    processThread.Show("Removing selected the Header Row (First row)...Please Wait")
                    Try
                        Globals.ThisAddIn.Application.DisplayAlerts = False
                        Dim cSheets As Integer = Clb_listofSheets.Items.Count - 1
                        For j As Integer = 0 To cSheets Step 1
                            Dim SheetsName As String
                            SheetsName = Clb_listofSheets.Items.Item(j).ToString
                            If Clb_listofSheets.GetItemChecked(j) = True Then
                                If txt_CellAddress.Text = "" And Len(txt_CellAddress.Text.Trim()) = 0 Then
                                    EndPrb()
                                    MessageBox.Show("Specify the range of rows to remove from the top", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Globals.ThisAddIn.Application.DisplayAlerts = True
                                    Globals.ThisAddIn.Application.ScreenUpdating = True
                                    Exit Sub
                                End If
                                Try
                                    ' As in Single Sheet mode, the REMOVENUMERIC result minus one
                                    ' is the number of top rows deleted from each ticked sheet; a
                                    ' result that is not a number skips the deletion for that
                                    ' sheet only.
                                    Dim rowNo As String = Nothing
                                    rowNo = txt_CellAddress.Text
                                    rowNo = REMOVENUMERIC(rowNo)

                                    Dim RemoveTopXR As Integer = rowNo - 1
                                    For i As Integer = RemoveTopXR To 1 Step -1
                                        Try
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(SheetsName).Activate()
                                        Catch ex As Exception

                                        End Try
                                        Globals.ThisAddIn.Application.ActiveSheet.rows(i).entirerow.delete()
                                    Next
                                Catch ex As Exception

                                End Try
                                Try
                                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).select()
                                    Globals.ThisAddIn.Application.DisplayAlerts = True
                                Catch ex As Exception

                                End Try
                            End If
                        Next

                    Catch ex As Exception
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                    End Try
                    EndProgressBar()
                End If

                If Chk_UnmergeColumnHeading.Checked = True Then
                    processThread.Show("Unmerging column heading...Please Wait")
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ScreenUpdating = False
                    Try
                        Dim cSheets As Integer = Clb_listofSheets.Items.Count - 1
                        For j As Integer = 0 To cSheets Step 1
                            Dim SheetsName As String
                            SheetsName = Clb_listofSheets.Items.Item(j).ToString
                            If Clb_listofSheets.GetItemChecked(j) = True Then
                                ' Activate is not guarded here, so a ticked name with no matching
                                ' sheet throws and the outer Catch ends the unmerge for all
                                ' remaining sheets.
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(SheetsName).Activate()
                                Globals.ThisAddIn.Application.ActiveSheet.rows(1).entirerow.select()
                                Dim headerRng As Excel.Range
                                headerRng = CType(Globals.ThisAddIn.Application.Selection, Excel.Range)
                                headerRng.UnMerge()
                                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).select()
                            End If
                        Next
                    Catch ex As Exception

                    End Try

                    EndProgressBar()
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                End If


                If Chk_UnmergeAllData.Checked = True Then
                    processThread.Show("Unmerging all data...Please Wait")
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ScreenUpdating = False
                    Try
                        Dim cSheets As Integer = Clb_listofSheets.Items.Count - 1

                        For j As Integer = 0 To cSheets Step 1
                            Dim SheetsName As String
                            SheetsName = Clb_listofSheets.Items.Item(j).ToString
                            If Clb_listofSheets.GetItemChecked(j) = True Then
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(SheetsName).Activate()

                                ' Application.Cells and Application.Range refer to the sheet just
                                ' activated, so the full-grid unmerge applies to each ticked sheet
                                ' in turn.
                                Globals.ThisAddIn.Application.Cells(1, 1).select()
                                Globals.ThisAddIn.Application.Range("A1:XFD1048576").Select()
                                Dim headerRng As Excel.Range
                                headerRng = CType(Globals.ThisAddIn.Application.Selection, Excel.Range)
                                headerRng.UnMerge()

                                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).select()
                            End If
                        Next

                    Catch ex As Exception
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                    End Try
                    EndProgressBar()
                End If


                If Chk_VerifyColumnName.Checked = True Then
                    processThread.Show("Verifing column name...Please Wait")
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ScreenUpdating = False
                    Try
                        Dim cSheets As Integer = Clb_listofSheets.Items.Count - 1

                        For j As Integer = 0 To cSheets Step 1
                            Dim SheetsName As String
                            SheetsName = Clb_listofSheets.Items.Item(j).ToString
                            If Clb_listofSheets.GetItemChecked(j) = True Then
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(SheetsName).Activate()

                                Dim totalcols As Long
                                Dim cols2, kk As Long
                                Dim hubname As String

                                ' Each ticked sheet gets its own last-column count from its own
                                ' used range.
                                totalcols = Globals.ThisAddIn.Application.ActiveSheet.usedrange.Column + Globals.ThisAddIn.Application.ActiveSheet.usedrange.Columns.count - 1
                                cols2 = totalcols - 1
                                ' The sheet is activated again for each column so ActiveSheet
                                ' stays the ticked sheet for both the read and the write.
                                For kk = 0 To cols2
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(SheetsName).Activate()
                                    hubname = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, kk + 1).value

                                    If hubname <> Nothing Then
                                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, kk + 1).value = Regex.Replace(hubname, "[^A-Za-z0-9_]", "")
                                    End If
                                Next
                                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).select()
                            End If
                        Next
                    Catch ex As Exception
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                    End Try
                    EndProgressBar()
                End If

                If Chk_NameBlankColumn.Checked = True Then
                    processThread.Show("Naming blank columns...Please Wait")
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ScreenUpdating = False
                    Try
                        Dim cSheets As Integer = Clb_listofSheets.Items.Count - 1

                        For j As Integer = 0 To cSheets Step 1
                            Dim SheetsName As String
                            SheetsName = Clb_listofSheets.Items.Item(j).ToString
                            If Clb_listofSheets.GetItemChecked(j) = True Then
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(SheetsName).Activate()
                                Dim totalcols2 As Long
                                totalcols2 = Globals.ThisAddIn.Application.ActiveSheet.usedrange.Column + Globals.ThisAddIn.Application.ActiveSheet.usedrange.Columns.count - 1
                                Dim cols2 As Long
                                Dim kk2 As Long
                                Dim columnHeading As String
                                cols2 = totalcols2 - 1
                                For kk2 = 0 To cols2
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(SheetsName).Activate()
                                    ' Same rule as in Single Sheet mode: blank headings take the
                                    ' Txt_NameBlankColumn text plus the column number, counted
                                    ' separately on each sheet.
                                    columnHeading = Globals.ThisAddIn.Application.ActiveSheet.cells(1, kk2 + 1).value
                                    If columnHeading = Nothing Then
                                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, kk2 + 1).value = Txt_NameBlankColumn.Text & (kk2 + 1)
                                    ElseIf Len(columnHeading.Trim()) = 0 Then
                                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, kk2 + 1).value = Txt_NameBlankColumn.Text & (kk2 + 1)
                                    End If
                                Next
                                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).select()
                            End If
                        Next

                    Catch ex As Exception
                        Globals.ThisAddIn.Application.DisplayAlerts = False
                        Globals.ThisAddIn.Application.ScreenUpdating = False
                    End Try
                    EndProgressBar()
                End If


                If Chk_UniqueColumnHeadings.Checked = True Then
                    processThread.Show("Adding unique column heading...Please Wait")
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ScreenUpdating = False
                    Try
                        Dim cSheets As Integer = Clb_listofSheets.Items.Count - 1
                        For j As Integer = 0 To cSheets Step 1
                            Dim SheetsName As String
                            SheetsName = Clb_listofSheets.Items.Item(j).ToString
                            If Clb_listofSheets.GetItemChecked(j) = True Then

                                ' UniqueHeader is created fresh for each sheet, so headings only
                                ' have to be unique within their own sheet.
                                Dim UniqueHeader As New ArrayList
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(SheetsName).Activate()
                                Dim countColumn As Long = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Column + Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count - 1
                                For column As Long = 1 To countColumn
                                    Dim counter As Integer = 1
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(SheetsName).Activate()
                                    Dim headerValue As String = Globals.ThisAddIn.Application.ActiveSheet.cells(1, column).value
                                    ' Clashes are resolved as in Single Sheet mode, with the
                                    ' counter appended to the already extended value.
                                    While UniqueHeader.Contains(headerValue)
                                        headerValue = headerValue & counter
                                        counter += 1
                                    End While
                                    UniqueHeader.Add(headerValue)
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(SheetsName).Activate()
                                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, column).value = headerValue
                                Next
                                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).select()
                            End If
                        Next
                    Catch ex As Exception
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                    End Try
                    EndProgressBar()
                End If

                If Chk_RemoveEmptyRows.Checked = True Then
                    processThread.Show("Removing empty rows...Please Wait")
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ScreenUpdating = False
                    Try
                        Dim cSheets As Integer = Clb_listofSheets.Items.Count - 1

                        For j As Integer = 0 To cSheets Step 1
                            Dim SheetsName As String
                            SheetsName = Clb_listofSheets.Items.Item(j).ToString
                            If Clb_listofSheets.GetItemChecked(j) = True Then
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(SheetsName).Activate()
                                Dim totalRows As Long
                                ' Empty rows are found and deleted bottom-up on each ticked sheet,
                                ' by the same CountA test as in Single Sheet mode.
                                totalRows = Globals.ThisAddIn.Application.ActiveSheet.usedrange.Rows.count
                                For i As Long = totalRows To 1 Step -1
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(SheetsName).Activate()
                                    If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.rows(i)) = 0 Then
                                        Globals.ThisAddIn.Application.ActiveSheet.rows(i).entirerow.delete()
                                    End If
                                Next
                                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).select()
                            End If
                        Next

                    Catch ex As Exception
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                    End Try
                    EndProgressBar()
                End If

                If chk_RemoveBlankRows.Checked = True Then
                    processThread.Show("Removing blank rows...Please Wait")
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ScreenUpdating = False
                    Try
                        Dim cSheets As Integer = Clb_listofSheets.Items.Count - 1

                        For j As Integer = 0 To cSheets Step 1
                            Dim SheetsName As String
                            SheetsName = Clb_listofSheets.Items.Item(j).ToString
                            If Clb_listofSheets.GetItemChecked(j) = True Then
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(SheetsName).Activate()
                                Dim totalRows As Long
                                totalRows = Globals.ThisAddIn.Application.ActiveSheet.usedrange.Rows.count
                                For i As Long = totalRows To 1 Step -1
                                    Dim val As String = Nothing
                                    ' A row is removed when its column A value is the only
                                    ' non-empty cell in the row, as in Single Sheet mode.
                                    val = Globals.ThisAddIn.Application.ActiveSheet.Cells(i, 1).Value
                                    If val <> "" Then
                                        If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.Rows(i)) = 1 Then
                                            Globals.ThisAddIn.Application.ActiveSheet.Rows(i).EntireRow.Delete()
                                        End If
                                    End If

                                Next
                                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).select()
                            End If
                        Next

                    Catch ex As Exception
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                    End Try
                    EndProgressBar()
                End If

                If Chk_RemoveSubTotal.Checked = True Then

                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ScreenUpdating = False

                    EndProgressBar()

                    Dim addY As Object
                    addY = MessageBox.Show("Deletes all the rows, which begin with specified text(s)." & vbCrLf & " Click ""Yes"" to delete." & vbCrLf & " Click ""No"" to cancel.", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                    If addY = DialogResult.Yes Then
                        processThread.Show("Removing sub total....Please Wait")
                        Try
                            Dim cSheets As Integer = Clb_listofSheets.Items.Count - 1

                            For j As Integer = 0 To cSheets Step 1
                                Dim SheetsName As String
                                SheetsName = Clb_listofSheets.Items.Item(j).ToString
                                If Clb_listofSheets.GetItemChecked(j) = True Then
                                    Dim hub1 As String = Nothing
                                    Dim hub2 As String = Nothing
                                    ' On each ticked sheet EmpRow and EmpCol are called first,
                                    ' inside the same Try as the AutoFilter toggle, so an
                                    ' exception from either skips the calls after it in that Try.
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(SheetsName).Activate()
                                    Try
                                        EmpRow()
                                        EmpCol()
                                        Globals.ThisAddIn.Application.Range("A1:XFD1048576").Select()
                                        Globals.ThisAddIn.Application.Selection.AutoFilter()
                                    Catch ex As Exception

                                    End Try
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select()
                                    ' hub1 is read once per sheet before the field loop, so every
                                    ' field on this sheet is filtered over that same address.
                                    hub1 = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address
                                    For darr0 As Integer = 0 To HarmoniseSheet_ArrayColNo.Count - 1
                                        hub2 = HarmoniseSheet_ArrayColNo.Item(darr0).ToString
                                        Dim lstdel As Object
                                        For del As Integer = 0 To ListBox1.SelectedItems.Count - 1
                                            DeleteValue = ListBox1.SelectedItems.Item(del).ToString
                                            ' The criterion is the selected text with "=" before
                                            ' and "*" after, so the filter shows cells beginning
                                            ' with that text.
                                            DeleteValue = "=" + DeleteValue + "*"
                                            Globals.ThisAddIn.Application.ActiveSheet.Range(hub1).AutoFilter(Field:=hub2, Criteria1:=DeleteValue, Operator:=XlAutoFilterOperator.xlFilterValues)
                                            Dim Rng_Select As String
                                            Rng_Select = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.address
                                            Rng_Select = Rng_Select.Replace("$A$1", "$A$2")
                                            Globals.ThisAddIn.Application.ActiveSheet.Range(Rng_Select).select()
                                            lstdel = Globals.ThisAddIn.Application.ActiveSheet.AutoFilter.Range.SpecialCells(XlCellType.xlCellTypeVisible).Rows.count
                                            Dim lstdel2 As Excel.Range = Globals.ThisAddIn.Application.ActiveSheet.AutoFilter.Range.SpecialCells(XlCellType.xlCellTypeVisible)
                                            Dim fltrValue As Boolean = False
                                            Dim contains As New ArrayList
                                            Dim checkContains As String = Nothing

                                            For con As Integer = 0 To ListBox1.SelectedItems.Count - 1
                                                checkContains = ListBox1.SelectedItems.Item(con).ToString
                                                contains.Add(checkContains)
                                            Next

                                            ' The visible-row check matches Single Sheet mode: the
                                            ' selection is deleted only when some visible row's
                                            ' cell at index hub2 contains the current text,
                                            ' ignoring case.
                                            For Each xArea As Excel.Range In lstdel2.Areas
                                            For Each iXRow In xArea.Rows
                                                Dim media1 As String = Nothing
                                                Dim media2 As String = Nothing
                                                media1 = iXRow.cells(hub2).Value
                                                media2 = contains(del).ToString
                                                media1 = LCase(media1)
                                                media2 = LCase(media2)
                                                If LCase(media1).Contains(LCase(media2)) Then
                                                    fltrValue = True
                                                    Exit For
                                                End If
                                            Next
                                            Next

                                            If (fltrValue) Then

                                                Globals.ThisAddIn.Application.DisplayAlerts = False
                                                Globals.ThisAddIn.Application.Selection.Delete()
                                            End If
                                        Next
                                        Globals.ThisAddIn.Application.Selection.AutoFilter()
                                        Globals.ThisAddIn.Application.Range("A1").select()
                                    Next
                                    Try
                                        ' After the last field any filter still active is cleared;
                                        ' the Catch covers a sheet with no filter.
                                        Globals.ThisAddIn.Application.ActiveSheet.AutoFilter.ShowAllData()
                                        Globals.ThisAddIn.Application.Range("A1").Select()
                                    Catch ex As Exception

                                    End Try
                                End If
                            Next
                        Catch ex As Exception

                        End Try
                    ElseIf (addY = DialogResult.No) Then
                        ' A No answer ends the handler here, before any ticked sheet has been
                        ' changed by this option.
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                        Exit Sub
                    End If
                    EndProgressBar()
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                End If


                If Chk_RemoveObject_Images.Checked = True Then
                    processThread.Show("Removing object images...Please Wait")
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ScreenUpdating = False
                    Try
                        Dim cSheets As Integer = Clb_listofSheets.Items.Count - 1
                        For j As Integer = 0 To cSheets Step 1
                            Dim SheetsName As String
                            SheetsName = Clb_listofSheets.Items.Item(j).ToString
                            If Clb_listofSheets.GetItemChecked(j) = True Then
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(SheetsName).Activate()

                                ' For each ticked sheet, pictures, shapes, OLE objects and drawing
                                ' objects are deleted. The AutoFit and A1 selection after the loop
                                ' run once, on the sheet activated last, and an exception ends the
                                ' whole loop, so later ticked sheets keep their objects.
                                For Each pic In Globals.ThisAddIn.Application.ActiveSheet.Pictures
                                    pic.Delete()
                                Next pic

                                For Each shp In Globals.ThisAddIn.Application.ActiveSheet.Shapes
                                    shp.Delete()
                                Next shp

                                Globals.ThisAddIn.Application.ActiveSheet.OLEObjects.delete()
                                Globals.ThisAddIn.Application.ActiveSheet.DrawingObjects.Delete()
                            End If
                        Next
                        Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).select()
                    Catch ex As Exception
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                    End Try
                    EndProgressBar()
                End If


                If Chk_RemoveEmptyColumns.Checked = True Then
                    processThread.Show("Removing empty columns...Please Wait")
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ScreenUpdating = False
                    Try
                        Dim cSheets As Integer = Clb_listofSheets.Items.Count - 1
                        For j As Integer = 0 To cSheets Step 1
                            Dim SheetsName As String
                            SheetsName = Clb_listofSheets.Items.Item(j).ToString
                            If Clb_listofSheets.GetItemChecked(j) = True Then
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(SheetsName).Activate()
                                ' totalCols is the last used column of the sheet, found after
                                ' activating it; columns are then checked right to left as in
                                ' Single Sheet mode.
                                Dim totalCols As Long = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Column + Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count - 1
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(SheetsName).Activate()
                                Dim getRange As String
                                getRange = Globals.ThisAddIn.Application.ActiveSheet.usedrange.address
                                For i As Long = totalCols To 1 Step -1
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(SheetsName).Activate()
                                    If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.Columns(i)) = 0 Then
                                        Globals.ThisAddIn.Application.ActiveSheet.Columns(i).EntireColumn.Delete()
                                    End If
                                Next
                                Try
                                    ' ShowAllData throws when the sheet has no active filter, and
                                    ' then the AutoFit and the A1 selection in this Try are
                                    ' skipped for that sheet.
                                    Globals.ThisAddIn.Application.ActiveSheet.AutoFilter.ShowAllData()
                                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).select()
                                Catch ex As Exception

                                End Try
                            End If
                        Next
                    Catch ex As Exception
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                    End Try
                    EndProgressBar()

                End If


                If Chk_RemoveBlankColumns.Checked = True Then
                    processThread.Show("Removing blank columns...Please Wait")
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ScreenUpdating = False
                    Try
                        Dim cSheets As Integer = Clb_listofSheets.Items.Count - 1
                        For j As Integer = 0 To cSheets Step 1
                            Dim SheetsName As String
                            SheetsName = Clb_listofSheets.Items.Item(j).ToString
                            If Clb_listofSheets.GetItemChecked(j) = True Then
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(SheetsName).Activate()
                                Dim totalColumns As Long = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Column + Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count - 1

                                For i As Long = totalColumns To 1 Step -1
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(SheetsName).Activate()
                                    ' A column is deleted only when its single non-empty cell is
                                    ' the heading in row 1, checked right to left on each ticked
                                    ' sheet.
                                    If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.Columns(i)) = 1 Then
                                        If Globals.ThisAddIn.Application.ActiveSheet.cells(1, i).value IsNot Nothing Then
                                            Globals.ThisAddIn.Application.ActiveSheet.Columns(i).EntireColumn.Delete()

                                        End If
                                    End If
                                Next
                                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).select()
                            End If
                        Next

                    Catch ex As Exception
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                    End Try
                    EndProgressBar()
                End If

                If Chk_WorksheetName.Checked = True Then
                    processThread.Show("Harmonising worksheet name...Please Wait")
                    Try
                        Globals.ThisAddIn.Application.DisplayAlerts = False

                        Dim cSheets As Integer = Clb_listofSheets.Items.Count - 1
                        For j As Integer = 0 To cSheets Step 1
                            Dim SheetsName As String
                            SheetsName = Clb_listofSheets.Items.Item(j).ToString
                            If Clb_listofSheets.GetItemChecked(j) = True Then
                                ' The new name comes from the list text rather than from the sheet
                                ' itself, with the same character filter, so "Data (1)" becomes
                                ' "Data1".
                                Dim PresentName As String = Regex.Replace(SheetsName, "[^A-Za-z0-9_]", "")
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(SheetsName).Activate()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(SheetsName).Name = PresentName
                                ' The list entry is replaced with the new name and set ticked, so
                                ' the options after this one, which look sheets up by list text,
                                ' find the renamed sheet. A rename Excel rejects, such as an empty
                                ' or duplicate name, throws and ends the loop, so later ticked
                                ' sheets keep their names.
                                Clb_listofSheets.Items.Item(j) = PresentName
                                Clb_listofSheets.SetItemChecked(j, True)
                                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).select()
                            End If
                        Next
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                    Catch ex As Exception

                    End Try
                    EndProgressBar()
                End If

                If Chk_RemoveLeadingTrailingSpaces.Checked = True Then
                    processThread.Show("Removing leading and trailing spaces...Please Wait")
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ScreenUpdating = False
                    Try
                        Dim cSheets As Integer = Clb_listofSheets.Items.Count - 1
                        For j As Integer = 0 To cSheets Step 1
                            Dim SheetsName As String
                            SheetsName = Clb_listofSheets.Items.Item(j).ToString
                            If Clb_listofSheets.GetItemChecked(j) = True Then
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(SheetsName).Activate()
                                Try
                                    ' Trimming runs per ticked sheet exactly as in Single Sheet
                                    ' mode, from row 2 to the bottom-right cell of that sheet's
                                    ' used range.
                                    Dim hub As String = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address
                                    Dim sp() As String = hub.Split(":")
                                    sp(1) = sp(1).Replace("$", "")
                                    Globals.ThisAddIn.Application.ActiveSheet.Range("A2:" & sp(1) & "").Select()
                                    Try
                                        Dim row As Integer
                                        Dim col As Integer
                                        Dim TrimString As String
                                        row = Globals.ThisAddIn.Application.Selection.Rows.Count
                                        col = Globals.ThisAddIn.Application.Selection.Columns.Count
                                        If (row = 1048576) Then
                                            row = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count
                                        End If
                                        ' As in Single Sheet mode, an active cell in row 1 makes
                                        ' the loop skip the selection's first row.
                                        Dim Rowpointer = Globals.ThisAddIn.Application.ActiveCell.Row
                                        For row1 As Integer = 1 To row
                                            For col1 As Integer = 1 To col
                                                If (row1 = 1 And Rowpointer = 1) Then
                                                    row1 = row1 + 1
                                                    Dim MyCell As Object = Globals.ThisAddIn.Application.Selection.Cells(row1, col1)
                                                    TrimString = Globals.ThisAddIn.Application.Selection.Cells(row1, col1).Value
                                                    If TrimString = "" OrElse MyCell.HasFormula Then
                                                    ElseIf TrimString <> "" Then

                                                        TrimString = TrimString.TrimStart(" ")
                                                        TrimString = TrimString.TrimEnd(" ")
                                                        ' Trim the string to remove the leading and trailing space character
                                                        TrimString = TrimString.Trim()
                                                        Globals.ThisAddIn.Application.Selection.Cells(row1, col1).Value = TrimString
                                                    End If
                                                    MyCell = Nothing
                                                Else
                                                    Dim MyCell As Object = Globals.ThisAddIn.Application.Selection.Cells(row1, col1)
                                                    TrimString = Globals.ThisAddIn.Application.Selection.Cells(row1, col1).Value
                                                    If TrimString = "" OrElse MyCell.HasFormula Then
                                                    ElseIf TrimString <> "" Then
                                                        TrimString = TrimString.TrimStart(" ")
                                                        TrimString = TrimString.TrimEnd(" ")
                                                        TrimString = TrimString.Trim()
                                                        Globals.ThisAddIn.Application.Selection.Cells(row1, col1).Value = TrimString
                                                    End If
                                                    MyCell = Nothing
                                                End If
                                            Next
                                        Next
                                    Catch ex As Exception

                                    End Try
                                Catch ex As Exception

                                End Try


                                Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select()
                            End If
                        Next

                    Catch ex As Exception
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                    End Try
                    EndProgressBar()
                End If


                If Chk_RemoveHyperLink.Checked = True Then
                    processThread.Show("Removing hyper link...Please Wait")
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Try
                        Dim cSheets As Integer = Clb_listofSheets.Items.Count - 1
                        For j As Integer = 0 To cSheets Step 1
                            Dim SheetsName As String
                            SheetsName = Clb_listofSheets.Items.Item(j).ToString
                            If Clb_listofSheets.GetItemChecked(j) = True Then
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(SheetsName).Activate()
                                ' Every hyperlink on each ticked sheet is removed, leaving the
                                ' cell text.
                                Globals.ThisAddIn.Application.ActiveSheet.Hyperlinks.Delete()
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).select()
                            End If
                        Next
                    Catch ex As Exception

                    End Try
                    EndProgressBar()
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                End If

                Try
                    ' The renamed workbook is saved once more so the work of the later options
                    ' reaches the new file.
                    If Chk_WorkbookName.Checked = True And workbookRenamed Then
                        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                    End If
                Catch ex As Exception
                    MessageBox.Show("The workbook could not be saved: " & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
                EndPrb()
                EndProgressBar()
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True

            Catch ex As Exception
                EndPrb()
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
            End Try
            EndPrb()
            EndProgressBar()
            ' The form closes after a Multiple Sheets run whether or not any option failed.
            Me.Close()
        End If

        ' These lines run after either mode and also when neither radio button is checked, so
        ' Excel's alerts and screen updates end switched on whenever the handler finishes without
        ' an early exit.
        EndProgressBar()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

End Class

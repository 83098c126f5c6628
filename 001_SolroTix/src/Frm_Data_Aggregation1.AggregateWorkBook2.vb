' Gathers one or several named columns from the checked worksheets of the active workbook, and of
' listed secondary workbooks, into a new sheet named Collate, labelling each pasted block with its
' workbook and worksheet names. AggregateWorkBook2 first handles the checked primary sheets, then
' opens each secondary workbook by the path xDirect plus its name, copies from its checked sheets,
' and closes it. It ends by tidying and formatting Collate. Radio buttons choose one column or
' several, and whether blocks stack down the rows or sit side by side across the columns; a
' checkbox transposes each paste. Variables that outlive each step, such as Addr, RangeFrom,
' RangeTo, SheetName, FileName and Cp, carry state between steps, and Collate must be reselected
' after every copy because each next row or column is measured from its used range.
' ItemBelongsToWorkbook decides which checked secondary item belongs to the open workbook in the
' single-column row-wise secondary loop.
Option Compare Text
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Interop.Excel.XlCorruptLoad
Imports WINCER_ChartObject


Imports System.Data
Imports System.Data.SqlClient
Partial Public Class Frm_Data_Aggregation1
    Inherits System.Windows.Forms.Form

#Region "Aggregate Workbooks"
    ''' <summary>
    ''' Reads the form's options and writes all results into one new Collate sheet of the active
    ''' workbook. Single-column mode needs Cbo_ColName to have a selection and needs the header to
    ''' exist on the sheet that is active at the start, because the source address is fixed from
    ''' that sheet. Multiple-column mode takes its field names from SelectMultipleCol and finds each
    ''' one on every sheet. Most steps catch their own errors, so a failing sheet or workbook is
    ''' skipped and the run goes on.
    ''' </summary>
    Private Sub AggregateWorkBook2()
        Try
            ' With no sheet checked there is nothing to collate, so the list is marked with an
            ' error icon and the method returns before any sheet is added. The surrounding Try
            ' drops any error raised while reading the list, and the run then continues.
            If Chk_ListofWorkSheet2.CheckedItems.Count = 0 Then
                Me.ErrorProvider1.SetError(Me.Chk_ListofWorkSheet2, "Please select at least one column to perform this function")
                Exit Sub
            End If
        Catch ex As Exception
        End Try

        ' Single-column mode fixes the source address only once, from the sheet that is active
        ' when the method starts. Every later copy, from primary and secondary sheets alike,
        ' reuses that same RangeFrom to RangeTo address on whichever sheet is active at the time.
        If Me.Rb_SingleColumn.Checked = True Then
            Try
                Dim strtCell As String = Nothing

                ' The search starts after the active cell and wraps round the sheet. It matches by
                ' row order, ignores case, and matches the whole cell text, so "Amount" does not
                ' find "Total Amount". If nothing matches, Find returns Nothing, Select throws,
                ' and the outer Catch reports the mismatch and stops.
                Globals.ThisAddIn.Application.Cells.Find(Cbo_ColName.SelectedItem.ToString, Globals.ThisAddIn.Application.ActiveCell, XlFindLookIn.xlFormulas, XlLookAt.xlWhole, XlSearchOrder.xlByRows, XlSearchDirection.xlNext, False, , False).Select()
                Addr = Globals.ThisAddIn.Application.Selection.Address
                Try
                    ' Address returns an absolute form such as "$C$5". Splitting it on "$" gives
                    ' "", "C" and "5": the empty first piece goes to strtCell, the column letter
                    ' to FrmRng and the row number to ToRng.
                    strtCell = Addr.Split("$")(0)
                Catch ex As Exception

                End Try

                Try
                    FrmRng = Addr.Split("$")(1)
                Catch ex As Exception

                End Try
                Try
                    ToRng = Addr.Split("$")(2)
                Catch ex As Exception

                End Try
                ' Adding one to the row moves from the header cell to the first data cell, so
                ' "$C$5" gives FrmRng "C", ToRng 6 and Comb "C6".
                ToRng += 1
                Comb = FrmRng & ToRng
                Globals.ThisAddIn.Application.Range(Comb).Select()
                ' ActiveCell is now the cell under the header, and xlCellTypeLastCell is the
                ' bottom-right corner of the sheet's used area. The selection therefore spans from
                ' under the header to the last used row, in the header's column only. For example,
                ' header C5 with last cell F100 gives C6:C100.
                Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Cells(Globals.ThisAddIn.Application.ActiveCell.SpecialCells(XlCellType.xlCellTypeLastCell).Row, Globals.ThisAddIn.Application.ActiveCell.Column)).Select()
                Addr1 = Globals.ThisAddIn.Application.Selection.Address
                ' Removing the "$" signs leaves a plain address such as "C6:C100". The split on
                ' ":" below turns it into RangeFrom "C6" and RangeTo "C100".
                Addr1 = Addr1.Replace("$", "")
                Try
                    RangeFrom = Addr1.Split(":")(0)
                Catch ex As Exception

                End Try

                Try
                    ' If the range is the single cell under the header, Address holds no colon
                    ' and this index throws. RangeTo is then set to RangeFrom.
                    RangeTo = Addr1.Split(":")(1)
                Catch ex As Exception
                    RangeTo = RangeFrom
                End Try

                '---------------------------------------------------------------------------------------------------------------
            Catch ex As Exception
                ' Any failure in the block above ends the run here, before Collate is created. The
                ' usual cause is a header Find returning Nothing, or a missing selection in
                ' Cbo_ColName.
                MessageBox.Show("Column name mismatched", "T-CAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End Try
            Try
                ' Screen redraw and alert prompts stay off for the rest of the run, so opening,
                ' renaming and closing workbooks proceeds without dialogs. Both are switched back
                ' on at the end and in the Catch below.
                Globals.ThisAddIn.Application.ScreenUpdating = False
                Globals.ThisAddIn.Application.DisplayAlerts = False
                ' Cp keeps the name of the workbook that receives Collate. The code reactivates it
                ' by this name after each switch to a secondary workbook.
                Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
                ' Passing the last sheet as the After argument appends the new sheet at the end of
                ' the workbook. The new sheet also becomes the active sheet, and the renaming
                ' below relies on that.
                Globals.ThisAddIn.Application.Sheets.Add(, Globals.ThisAddIn.Application.Sheets(Globals.ThisAddIn.Application.Sheets.Count))
                ' Renaming to "Collate" throws when a sheet of that name already exists. The Catch
                ' then appends the current minute, giving a name such as "Collate42". A second
                ' clash in the same minute throws from inside the Catch and reaches the outer
                ' handler.
                Try

                    FileName = ("Collate")
                    Globals.ThisAddIn.Application.ActiveSheet.Name = FileName

                Catch ex As Exception
                    FileName = ("Collate" & Now.Minute)
                    Globals.ThisAddIn.Application.ActiveSheet.Name = FileName

                End Try
                ' FileName now holds the final sheet name. Every later return to the output sheet
                ' selects it by this name.
                Globals.ThisAddIn.Application.Sheets(FileName).Select()
                'ENTERING COLUMN HEADINGS
                If Me.Rb_Rowwise.Checked = True Then
                    ' The row-wise layout writes its two label headers once, in A1 and B1. The
                    ' column-wise layout writes its headers for each group instead, so nothing is
                    ' written here for it.
                    Globals.ThisAddIn.Application.Cells(1, 1) = "Workbook Name"
                    Globals.ThisAddIn.Application.Cells(1, 2) = "Worksheet Name"
                ElseIf Me.Rb_Colwise.Checked = True Then
                End If
                Try
                    If Me.Rb_Rowwise.Checked = True Then
                        ' Each checked primary sheet adds one block. Collate is the active sheet
                        ' when R1 is read, because it is selected before the loop and label L
                        ' selects it again at the end of each pass, including after a skipped
                        ' sheet.
                        For i = 0 To Chk_ListofWorkSheet2.CheckedItems.Count - 1
                            ' R1 is Collate's used-row count plus one. This is the next empty row
                            ' because the used range starts at row 1, which holds the headers.
                            ' With only the header row, R1 is 2. After a 40-row block pasted from
                            ' row 2 without transpose, rows 1 to 41 are used, so the next sheet's
                            ' R1 is 42.
                            Dim R1 As Integer = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count + 1
                            SheetName = Chk_ListofWorkSheet2.CheckedItems(i).ToString
                            Globals.ThisAddIn.Application.Sheets(SheetName).Select()
                            Try
                                Dim CResult As String = Nothing
                                ' Here Find only confirms that the header is present on this
                                ' sheet, and the found cell is not used for the address. It
                                ' matches part of a cell's text, so "Amount" would also find
                                ' "Total Amount". When it finds nothing, Select on Nothing throws,
                                ' and the sheet is reported and skipped through label L.
                                CResult = (Globals.ThisAddIn.Application.Cells.Find(Cbo_ColName.SelectedItem.ToString, Globals.ThisAddIn.Application.ActiveCell, XlFindLookIn.xlFormulas, XlLookAt.xlPart, XlSearchOrder.xlByRows, XlSearchDirection.xlNext, False, , False).Select())
                            Catch ex As Exception
                                GlobalVariable1.EndProgressBar()
                                MessageBox.Show(" " & SheetName & " : Column name mismatched", "T-CAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                GoTo L
                            End Try

                            ' Range on the application refers to the active sheet, so this copies
                            ' the address fixed from the starting sheet, but from the sheet just
                            ' selected.
                            Globals.ThisAddIn.Application.Range(RangeFrom & " : " & RangeTo).Copy()

                            'SELECT BLANKCELL IN EMPTY SHEET
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).select()
                            Globals.ThisAddIn.Application.Sheets(FileName).Select()
                            'Paste Value in Collate
                            Globals.ThisAddIn.Application.Cells(R1, 1).Value = Cp
                            ' Column A gets the primary workbook name and column B the sheet name,
                            ' on row R1 only. The pasted block starts at column C of that same
                            ' row, and its header in C1 is rewritten with the same text for each
                            ' sheet.
                            Globals.ThisAddIn.Application.Cells(R1, 2).Value = SheetName
                            Globals.ThisAddIn.Application.Cells(R1, 3).select()
                            'Pasting Column Heading
                            Globals.ThisAddIn.Application.Cells(1, 3).Value = Cbo_ColName.SelectedItem.ToString
                            ' With Transpose, the copied column is pasted as a row running right
                            ' from column C. Without it, the column runs down from row R1, and the
                            ' next sheet's R1 then falls below the whole block.
                            If Chk_Transpose2.Checked = True Then
                                Globals.ThisAddIn.Application.Selection.PasteSpecial(XlPasteType.xlPasteAll, Transpose:=True)
                            Else
                                Globals.ThisAddIn.Application.Selection.PasteSpecial(XlPasteType.xlPasteAll, Transpose:=False)
                            End If

' Label L is also where a mismatch jumps to, so Collate is active again before the next sheet's R1
' is read.
L:                          Globals.ThisAddIn.Application.Sheets(FileName).Select()
                        Next
                    ElseIf Me.Rb_Colwise.Checked = True Then

                        For i = 0 To Chk_ListofWorkSheet2.CheckedItems.Count - 1
                            ' In the column-wise layout, R1 is Collate's used-column count plus
                            ' one. Each sheet gets a group of three columns: workbook name, sheet
                            ' name and pasted data, with labels in row 1 and values from row 2.
                            ' The count equals the first free column only while the used range
                            ' begins at column A. On the new empty sheet, UsedRange is A1 alone,
                            ' so the first group starts at column 2.
                            Dim R1 As Integer = Globals.ThisAddIn.Application.ActiveSheet.usedrange.Columns.count + 1

                            SheetName = Chk_ListofWorkSheet2.CheckedItems(i).ToString
                            Globals.ThisAddIn.Application.Sheets(SheetName).Select()

                            Try
                                Dim CResult As String = Nothing

                                ' As in the row-wise loop, Find only checks that the header
                                ' exists. A mismatch jumps to L1, which also skips FillColumn for
                                ' that sheet.
                                CResult = (Globals.ThisAddIn.Application.Cells.Find(Cbo_ColName.SelectedItem.ToString, Globals.ThisAddIn.Application.ActiveCell, XlFindLookIn.xlFormulas, XlLookAt.xlPart, XlSearchOrder.xlByRows, XlSearchDirection.xlNext, False, , False).Select())
                            Catch ex As Exception
                                GlobalVariable1.EndProgressBar()
                                MessageBox.Show(" " & SheetName & " : Column name mismatched", "T-CAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                GoTo L1
                            End Try


                            Globals.ThisAddIn.Application.Range(RangeFrom & " : " & RangeTo).Copy()

                            'SELECT BLANKCELL IN EMPTY SHEET
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).select()
                            Globals.ThisAddIn.Application.Sheets(FileName).Select()
                            'Paste Value in Collate
                            Globals.ThisAddIn.Application.Cells(2, R1).Value = Cp
                            Globals.ThisAddIn.Application.Cells(2, (R1 + 1)).Value = SheetName
                            ' The paste starts on row 2 in the group's third column, under the
                            ' header written to row 1 below. For R1 = 2, the labels go to B2 and
                            ' C2 and the data starts at D2.
                            Globals.ThisAddIn.Application.Cells(2, R1 + 2).select()
                            'Pasting Column Heading
                            Globals.ThisAddIn.Application.Cells(1, R1).Value = "Workbook Name"
                            Globals.ThisAddIn.Application.Cells(1, R1 + 1).Value = "Worksheet Name"
                            Globals.ThisAddIn.Application.Cells(1, R1 + 2).Value = Cbo_ColName.SelectedItem.ToString
                            If Chk_Transpose2.Checked = True Then
                                Globals.ThisAddIn.Application.Selection.PasteSpecial(XlPasteType.xlPasteAll, Transpose:=True)
                            Else
                                Globals.ThisAddIn.Application.Selection.PasteSpecial(XlPasteType.xlPasteAll, Transpose:=False)
                            End If
                            ' In the column-wise layout, FillColumn runs after each sheet's paste.
                            ' The row-wise loop leaves it for the final pass at the end of the
                            ' method.
                            FillColumn()


L1:                         Globals.ThisAddIn.Application.Sheets(FileName).Select()
                        Next
                    End If
                Catch ex As Exception
                    GlobalVariable1.EndProgressBar()
                    ' An error not handled inside the loops stops the remaining primary sheets and
                    ' reports the sheet that was being processed. Execution then falls through to
                    ' the secondary workbooks rather than ending the run.
                    MessageBox.Show(" " & SheetName & " : " & ex.Message, "T-CAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End Try
                '*******************************************************************************************************
                Try
                    ' ColName holds the secondary workbook names. Each one is opened, read from
                    ' its checked sheets and closed before the next is opened.
                    For j = 0 To ColName.Count - 1

                        ActiveSheetName = ColName(j).ToString
                        ' Option Compare Text makes this = comparison ignore case, so the
                        ' placeholder entry is skipped in any capitalisation.
                        If ActiveSheetName = "-Select Secondary Workbook-" Then
                            Continue For
                        End If
                        ' The path is a plain concatenation, so xDirect must end with a folder
                        ' separator for the name to join correctly. Opening a workbook makes it
                        ' the active workbook.
                        Globals.ThisAddIn.Application.Workbooks.Open(xDirect & ActiveSheetName)
                        Globals.ThisAddIn.Application.ScreenUpdating = False
                        Call STartProgressBar()
                        Try
                            If Me.Rb_Rowwise.Checked = True Then
                                ' Each checked secondary item holds a sheet name, one separator
                                ' character, then a workbook name. Only the items that
                                ' ItemBelongsToWorkbook assigns to the open workbook are processed
                                ' in this loop.
                                For i = 0 To Chk_Sec_ListofWorkSheet2.CheckedItems.Count - 1
                                    Try
                                        SheetName = Chk_Sec_ListofWorkSheet2.CheckedItems(i).ToString
                                        If ItemBelongsToWorkbook(SheetName, ActiveSheetName) Then
                                            Dim SecondaryWorkbookLength As String = Nothing
                                            SecondaryWorkbookLength = ActiveSheetName.Length
                                            ' SecondaryWorkbookLength is declared as String but
                                            ' holds a number. VB's + on a String and an Integer
                                            ' converts the string and adds, so a 10-character name
                                            ' gives 11, and Substring drops that many characters
                                            ' from the end. For "Sheet1 Book2.xlsx" and
                                            ' "Book2.xlsx", this leaves "Sheet1".
                                            SecondaryWorkbookLength += 1
                                            SheetName = SheetName.Substring(0, SheetName.Length - (SecondaryWorkbookLength))
                                            ' Sheets on the application refers to the active
                                            ' workbook, so the secondary workbook is activated by
                                            ' name before its sheet is selected.
                                            Globals.ThisAddIn.Application.Workbooks(ActiveSheetName).Activate()
                                            Globals.ThisAddIn.Application.Sheets(SheetName).Select()
                                            Try
                                                Dim Sresult As String = Nothing
                                                ' Partial matching again, with the found cell
                                                ' unused. A mismatch reports the sheet and jumps to
                                                ' L2, which returns to Collate.
                                                Sresult = (Globals.ThisAddIn.Application.Cells.Find(Cbo_ColName.SelectedItem.ToString, Globals.ThisAddIn.Application.ActiveCell, XlFindLookIn.xlFormulas, XlLookAt.xlPart, XlSearchOrder.xlByRows, XlSearchDirection.xlNext, False, , False).Select())
                                            Catch ex As Exception
                                                GlobalVariable1.EndProgressBar()
                                                MessageBox.Show(" " & SheetName & " : Column name mismatched", "T-CAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                                GoTo L2
                                            End Try

                                            ' This copies the address fixed from the primary
                                            ' starting sheet, read here from the secondary sheet.
                                            Globals.ThisAddIn.Application.Range(RangeFrom & " : " & RangeTo).Copy()

                                            'SELECT BLANKCELL IN EMPTY SHEET
                                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).select()
                                            ' Collate exists only in workbook Cp, so that workbook
                                            ' must be active before FileName can be selected.
                                            Globals.ThisAddIn.Application.Workbooks(Cp).Activate()
                                            Globals.ThisAddIn.Application.Sheets(FileName).Select()
                                            ' R2 is read only after returning to Collate, so it is
                                            ' the next empty row below everything the primary loop
                                            ' and earlier secondary sheets wrote.
                                            Dim R2 As Integer = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count + 1
                                            'Paste Value in Collate
                                            Globals.ThisAddIn.Application.Cells(R2, 1).Value = ActiveSheetName
                                            ' Column A gets the secondary workbook's name instead
                                            ' of Cp. No header is written here, because row 1's
                                            ' headers come from the primary pass.
                                            Globals.ThisAddIn.Application.Cells(R2, 2).Value = SheetName
                                            Globals.ThisAddIn.Application.Cells(R2, 3).select()

                                            If Chk_Transpose2.Checked = True Then
                                                Globals.ThisAddIn.Application.Selection.PasteSpecial(XlPasteType.xlPasteAll, Transpose:=True)
                                            Else
                                                Globals.ThisAddIn.Application.Selection.PasteSpecial(XlPasteType.xlPasteAll, Transpose:=False)
                                            End If
                                        End If
L2:
                                        ' L2 runs for every item, matched or not, so Collate in
                                        ' workbook Cp is active when the next item starts. The
                                        ' enclosing Try drops any other error for the item and
                                        ' moves on without a message.
                                        Globals.ThisAddIn.Application.Workbooks(Cp).Activate()
                                        Globals.ThisAddIn.Application.Sheets(FileName).Select()

                                    Catch ex As Exception
                                    End Try
                                Next
                            ElseIf Me.Rb_Colwise.Checked = True Then
                                For i = 0 To Chk_Sec_ListofWorkSheet2.CheckedItems.Count - 1
                                    Try
                                        SheetName = Chk_Sec_ListofWorkSheet2.CheckedItems(i).ToString
                                        ' This branch decides membership with Contains, which is
                                        ' true when the workbook name appears anywhere in the
                                        ' item. The trim below still removes the name's length
                                        ' plus one from the end, so each item must end with the
                                        ' name.
                                        If SheetName.Contains(ActiveSheetName) Then
                                            Dim SecondaryWorkbookLength As String = Nothing
                                            SecondaryWorkbookLength = ActiveSheetName.Length
                                            SecondaryWorkbookLength += 1
                                            SheetName = SheetName.Substring(0, SheetName.Length - (SecondaryWorkbookLength))
                                            Globals.ThisAddIn.Application.Workbooks(ActiveSheetName).Activate()
                                            Globals.ThisAddIn.Application.Sheets(SheetName).Select()
                                            Try
                                                Dim Sresult As String = Nothing
                                                Sresult = (Globals.ThisAddIn.Application.Cells.Find(Cbo_ColName.SelectedItem.ToString, Globals.ThisAddIn.Application.ActiveCell, XlFindLookIn.xlFormulas, XlLookAt.xlPart, XlSearchOrder.xlByRows, XlSearchDirection.xlNext, False, , False).Select())
                                            Catch ex As Exception
                                                GlobalVariable1.EndProgressBar()
                                                MessageBox.Show(" " & SheetName & " : Column name mismatched", "T-CAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                                GoTo L3
                                            End Try

                                            Globals.ThisAddIn.Application.Range(RangeFrom & " : " & RangeTo).Copy()


                                            'SELECT BLANKCELL IN EMPTY SHEET
                                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).select()
                                            Globals.ThisAddIn.Application.Workbooks(Cp).Activate()
                                            Globals.ThisAddIn.Application.Sheets(FileName).Select()
                                            ' R2 is Collate's used-column count plus one, read
                                            ' after returning to Collate. It marks the first
                                            ' column of this sheet's three-column group, under the
                                            ' same rule as R1 in the primary column-wise loop.
                                            Dim R2 As Integer = Globals.ThisAddIn.Application.ActiveSheet.usedrange.Columns.count + 1
                                            Globals.ThisAddIn.Application.Cells(2, R2).Value = ActiveSheetName
                                            Globals.ThisAddIn.Application.Cells(2, R2 + 1).Value = SheetName
                                            Globals.ThisAddIn.Application.Cells(2, R2 + 2).select()
                                            'Pasting Column Heading
                                            Globals.ThisAddIn.Application.Cells(1, R2).Value = "Workbook Name"
                                            Globals.ThisAddIn.Application.Cells(1, (R2 + 1)).Value = "Worksheet Name"
                                            Globals.ThisAddIn.Application.Cells(1, R2 + 2).Value = Cbo_ColName.SelectedItem.ToString
                                            If Chk_Transpose2.Checked = True Then
                                                Globals.ThisAddIn.Application.Selection.PasteSpecial(XlPasteType.xlPasteAll, Transpose:=True)
                                            Else
                                                Globals.ThisAddIn.Application.Selection.PasteSpecial(XlPasteType.xlPasteAll, Transpose:=False)
                                            End If
                                            ' FillColumn runs once per secondary sheet here, as it
                                            ' does in the primary column-wise loop.
                                            Call FillColumn()

                                        End If
L3:
                                        Globals.ThisAddIn.Application.Workbooks(Cp).Activate()
                                        Globals.ThisAddIn.Application.Sheets(FileName).Select()
                                    Catch ex As Exception
                                    End Try
                                Next
                            End If


                        Catch ex As Exception
                        End Try
                        ' Each secondary workbook is closed once all its checked items are done. A
                        ' failure inside the layout branches is dropped by the Try above, so the
                        ' close still runs. With DisplayAlerts off, no prompt stops the loop.
                        Globals.ThisAddIn.Application.Workbooks(ActiveSheetName).Close()

                    Next
                Catch ex As Exception
                End Try

                '*******************************************************************************************************

                Try
                    ' FillColumn and EmpCol run over the finished Collate sheet. Any error they
                    ' raise is dropped, so the formatting below still happens.
                    FillColumn()
                    EmpCol()
                Catch ex As Exception
                End Try

                ' Row 1 holds the headers in both layouts, which is why the whole first row is
                ' bolded and centred next.
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).select() 'select a1 cell
                'Making the first row entire row bold
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.font.bold = True
                'Making the first row entire row Center aligned
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.VerticalAlignment = XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = XlVAlign.xlVAlignCenter
                'coloring the tab
                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33

                ' AutoFit runs after all writing so that column widths follow the final contents.
                Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()
                EndProgressBar()
                ' The form is closed before the two Application flags are restored. The rest of
                ' this method still runs after Close.
                Me.Close()
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
            Catch ex As Exception
                ' On an unhandled error the two flags are restored first, so Excel is not left
                ' with redraw and alerts switched off. Then the progress bar is ended and the
                ' message is shown.
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
                EndProgressBar()
                MessageBox.Show(ex.Message, "T-CAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        ElseIf Me.Rb_MultipleColName.Checked = True Then
            ' Multiple-column mode repeats the sheet setup but fixes no address in advance. Each
            ' field in SelectMultipleCol is found, and its range worked out, separately on every
            ' sheet.
            Try
                Globals.ThisAddIn.Application.ScreenUpdating = False
                Globals.ThisAddIn.Application.DisplayAlerts = False
                Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
                Globals.ThisAddIn.Application.Sheets.Add(, Globals.ThisAddIn.Application.Sheets(Globals.ThisAddIn.Application.Sheets.Count))

                Try

                    FileName = ("Collate")
                    Globals.ThisAddIn.Application.ActiveSheet.Name = FileName

                Catch ex As Exception
                    FileName = ("Collate" & Now.Minute)
                    Globals.ThisAddIn.Application.ActiveSheet.Name = FileName

                End Try
                Globals.ThisAddIn.Application.Sheets(FileName).Select()
                'ENTERING COLUMN HEADINGS
                If Me.Rb_Rowwise.Checked = True Then
                    Globals.ThisAddIn.Application.Cells(1, 1) = "Workbook Name"
                    Globals.ThisAddIn.Application.Cells(1, 2) = "Worksheet Name"
                ElseIf Me.Rb_Colwise.Checked = True Then
                End If
                Try
                    If Me.Rb_Rowwise.Checked = True Then
                        For i = 0 To Chk_ListofWorkSheet2.CheckedItems.Count - 1
                            ' NR1 is fixed once per sheet. Without transpose, all fields of the
                            ' sheet share one row, with field k in column 3 + k, so three fields
                            ' land in columns C, D and E. With transpose, field k starts on row
                            ' NR1 + k in column 3.
                            Dim NR1 As Integer = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count + 1
                            SheetName = Chk_ListofWorkSheet2.CheckedItems(i).ToString
                            'FOR FIELD
                            For k = 0 To SelectMultipleCol.Count - 1
                                FldName = SelectMultipleCol(k).ToString
                                ' The source sheet is selected again for every field, because the
                                ' previous field's pass ended on Collate.
                                Globals.ThisAddIn.Application.Sheets(SheetName).Select()
                                Try
                                    Dim CResult As String = Nothing
                                    ' Matching is exact here (xlWhole), unlike the partial match
                                    ' in the single-column loops. A mismatch jumps to L4, outside
                                    ' the field loop, so the sheet's remaining fields are skipped
                                    ' while fields already pasted stay in place.
                                    CResult = (Globals.ThisAddIn.Application.Cells.Find(FldName, Globals.ThisAddIn.Application.ActiveCell, XlFindLookIn.xlFormulas, XlLookAt.xlWhole, XlSearchOrder.xlByRows, XlSearchDirection.xlNext, False, , False).Select())
                                Catch ex As Exception
                                    GlobalVariable1.EndProgressBar()
                                    MessageBox.Show(" " & SheetName & " : Column name mismatched", "T-CAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    GoTo L4
                                End Try
                                Try
                                    Dim strtCell As String = Nothing

                                    ' Here the found cell is used. Its address is parsed as in the
                                    ' single-column setup to reach the cell under the header.
                                    Addr = CType(Globals.ThisAddIn.Application.Selection.Address, String)
                                    Try
                                        strtCell = Addr.Split("$")(0)
                                    Catch ex As Exception

                                    End Try

                                    Try
                                        FrmRng = Addr.Split("$")(1)
                                    Catch ex As Exception

                                    End Try
                                    Try
                                        ToRng = Addr.Split("$")(2)
                                    Catch ex As Exception

                                    End Try
                                    ToRng += 1
                                    Comb = FrmRng & ToRng
                                    Globals.ThisAddIn.Application.Range(Comb).Select()
                                    ' This selection has no column limit: it runs from under the
                                    ' header to the sheet's last used cell. It therefore spans
                                    ' every column from the header's column to the last used one,
                                    ' so header C5 with last cell F100 gives C6:F100.
                                    Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.ActiveCell.SpecialCells(XlCellType.xlCellTypeLastCell)).Select()
                                    Addr1 = Globals.ThisAddIn.Application.Selection.Address
                                    Addr1 = Addr1.Replace("$", "")
                                    Try
                                        RangeFrom = Addr1.Split(":")(0)
                                    Catch ex As Exception

                                    End Try
                                    Try
                                        RangeTo = Addr1.Split(":")(1)
                                    Catch ex As Exception
                                        RangeTo = RangeFrom
                                    End Try
                                Catch ex As Exception

                                End Try
                                Globals.ThisAddIn.Application.Range(RangeFrom & " : " & RangeTo).Copy()

                                'SELECT BLANKCELL IN EMPTY SHEET
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).select()
                                Globals.ThisAddIn.Application.Sheets(FileName).Select()
                                'Paste Value in Collate
                                Globals.ThisAddIn.Application.Cells(NR1, 1).Value = Cp
                                ' The workbook and sheet names are rewritten on row NR1 for every
                                ' field, with the same values each time.
                                Globals.ThisAddIn.Application.Cells(NR1, 2).Value = SheetName
                                If Chk_Transpose2.Checked = True Then
                                    Globals.ThisAddIn.Application.Cells(NR1 + k, 3).select()
                                Else
                                    Globals.ThisAddIn.Application.Cells(NR1, 3 + k).select()
                                End If
                                'Pasting Column Heading
                                Globals.ThisAddIn.Application.Cells(1, 3 + k).Value = FldName
                                If Chk_Transpose2.Checked = True Then
                                    Globals.ThisAddIn.Application.Selection.PasteSpecial(XlPasteType.xlPasteAll, Transpose:=True)
                                Else
                                    Globals.ThisAddIn.Application.Selection.PasteSpecial(XlPasteType.xlPasteAll, Transpose:=False)
                                End If
                                ' Copy mode is ended after each paste, so each field's Copy starts
                                ' fresh.
                                Globals.ThisAddIn.Application.CutCopyMode = False
                            Next
L4:
                            ' L4 selects Collate again so that the next sheet's NR1 is read from
                            ' it.
                            Globals.ThisAddIn.Application.Sheets(FileName).Select()
                        Next
                    ElseIf Me.Rb_Colwise.Checked = True Then

                        For i = 0 To Chk_ListofWorkSheet2.CheckedItems.Count - 1
                            ' In the column-wise layout, each sheet gets a group of 2 plus the
                            ' field count columns, starting at NR1: workbook name, sheet name,
                            ' then one column per field. For NR1 = 2 and three fields, the labels
                            ' sit in B and C and the fields in D, E and F.
                            Dim NR1 As Integer = Globals.ThisAddIn.Application.ActiveSheet.usedrange.Columns.count + 1
                            SheetName = Chk_ListofWorkSheet2.CheckedItems(i).ToString

                            'FOR FIELD
                            For k = 0 To SelectMultipleCol.Count - 1
                                FldName = SelectMultipleCol(k).ToString
                                Globals.ThisAddIn.Application.Sheets(SheetName).Select()
                                Try
                                    Dim CResult As String = Nothing

                                    ' A mismatch jumps to L5, skipping the sheet's remaining
                                    ' fields and its FillColumn call.
                                    CResult = (Globals.ThisAddIn.Application.Cells.Find(FldName, Globals.ThisAddIn.Application.ActiveCell, XlFindLookIn.xlFormulas, XlLookAt.xlWhole, XlSearchOrder.xlByRows, XlSearchDirection.xlNext, False, , False).Select())
                                Catch ex As Exception
                                    GlobalVariable1.EndProgressBar()
                                    MessageBox.Show(" " & SheetName & " : Column name mismatched", "T-CAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    GoTo L5
                                End Try


                                Try
                                    Dim strtCell As String = Nothing

                                    Addr = CType(Globals.ThisAddIn.Application.Selection.Address, String)
                                    Try
                                        strtCell = Addr.Split("$")(0)
                                    Catch ex As Exception

                                    End Try

                                    Try
                                        FrmRng = Addr.Split("$")(1)
                                    Catch ex As Exception

                                    End Try
                                    Try
                                        ToRng = Addr.Split("$")(2)
                                    Catch ex As Exception

                                    End Try
                                    ToRng += 1
                                    Comb = FrmRng & ToRng
                                    Globals.ThisAddIn.Application.Range(Comb).Select()
                                    Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.ActiveCell.SpecialCells(XlCellType.xlCellTypeLastCell)).Select()
                                    Addr1 = Globals.ThisAddIn.Application.Selection.Address
                                    Addr1 = Addr1.Replace("$", "")
                                    Try
                                        RangeFrom = Addr1.Split(":")(0)
                                    Catch ex As Exception

                                    End Try
                                    Try
                                        RangeTo = Addr1.Split(":")(1)
                                    Catch ex As Exception

                                    End Try
                                Catch ex As Exception
                                End Try

                                Globals.ThisAddIn.Application.Range(RangeFrom & " : " & RangeTo).Copy()


                                'SELECT BLANKCELL IN EMPTY SHEET

                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).select()
                                Globals.ThisAddIn.Application.Sheets(FileName).Select()

                                'Paste Value in Collate
                                Globals.ThisAddIn.Application.Cells(2, NR1).Value = Cp
                                Globals.ThisAddIn.Application.Cells(2, NR1 + 1).Value = SheetName
                                ' Field k's data starts on row 2 at column NR1 + 2 + k, under its
                                ' header, which is written to row 1 of the same column below.
                                Globals.ThisAddIn.Application.Cells(2, NR1 + 2 + k).select()
                                'Pasting Column Heading of each file
                                Globals.ThisAddIn.Application.Cells(1, NR1).Value = "Workbook Name"
                                Globals.ThisAddIn.Application.Cells(1, NR1 + 1).Value = "Worksheet Name"
                                Globals.ThisAddIn.Application.Cells(1, ((2 + k) + NR1)).Value = FldName
                                If Chk_Transpose2.Checked = True Then
                                    Globals.ThisAddIn.Application.Selection.PasteSpecial(XlPasteType.xlPasteAll, Transpose:=True)
                                Else
                                    Globals.ThisAddIn.Application.Selection.PasteSpecial(XlPasteType.xlPasteAll, Transpose:=False)
                                End If
                                Globals.ThisAddIn.Application.CutCopyMode = False
                            Next
                            ' FillColumn runs once per sheet, after all of its fields.
                            FillColumn()
L5:
                            Globals.ThisAddIn.Application.Sheets(FileName).Select()
                        Next
                    End If
                Catch ex As Exception
                End Try

                '*******************************************************************************************************
                Try
                    ' This secondary pass follows the single-column one, except that every field
                    ' is found and parsed again on each secondary sheet instead of reusing a fixed
                    ' address.
                    For j = 0 To ColName.Count - 1

                        ActiveSheetName = ColName(j).ToString
                        If ActiveSheetName = "-Select Secondary Workbook-" Then
                            Continue For
                        End If
                        Globals.ThisAddIn.Application.Workbooks.Open(xDirect & ActiveSheetName)
                        Globals.ThisAddIn.Application.ScreenUpdating = False
                        Call STartProgressBar()

                        Try
                            If Me.Rb_Rowwise.Checked = True Then
                                For i = 0 To Chk_Sec_ListofWorkSheet2.CheckedItems.Count - 1
                                    Try
                                        SheetName = Chk_Sec_ListofWorkSheet2.CheckedItems(i).ToString
                                        ' Membership is decided by Contains here, as in the
                                        ' single-column column-wise loop, so the trim that follows
                                        ' assumes the name ends the item.
                                        If SheetName.Contains(ActiveSheetName) Then
                                            Dim SecondaryWorkbookLength As String = Nothing
                                            SecondaryWorkbookLength = ActiveSheetName.Length
                                            SecondaryWorkbookLength += 1
                                            SheetName = SheetName.Substring(0, SheetName.Length - (SecondaryWorkbookLength))
                                            Globals.ThisAddIn.Application.Workbooks(Cp).Activate()
                                            Globals.ThisAddIn.Application.Sheets(FileName).Select()
                                            ' Collate is activated first so that R2 is read once
                                            ' per item, before any field is pasted. All fields of
                                            ' the item then share row R2.
                                            Dim R2 As Integer = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count + 1

                                            'FOR FIELD
                                            For K = 0 To SelectMultipleCol.Count - 1
                                                FldName = SelectMultipleCol(K).ToString
                                                ' Each field switches back to the secondary workbook
                                                ' and sheet, because the previous field's pass ended
                                                ' on Collate.
                                                Globals.ThisAddIn.Application.Workbooks(ActiveSheetName).Activate()
                                                Globals.ThisAddIn.Application.Sheets(SheetName).Select()
                                                Try
                                                    Dim Sresult As String = Nothing
                                                    Sresult = (Globals.ThisAddIn.Application.Cells.Find(FldName, Globals.ThisAddIn.Application.ActiveCell, XlFindLookIn.xlFormulas, XlLookAt.xlWhole, XlSearchOrder.xlByRows, XlSearchDirection.xlNext, False, , False).Select())
                                                Catch ex As Exception
                                                    GlobalVariable1.EndProgressBar()
                                                    MessageBox.Show(" " & SheetName & " : Column name mismatched", "T-CAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                                    GoTo L6
                                                End Try

                                                Try
                                                    Dim strtCell As String = Nothing

                                                    Addr = CType(Globals.ThisAddIn.Application.Selection.Address, String)
                                                    Try
                                                        strtCell = Addr.Split("$")(0)
                                                    Catch ex As Exception

                                                    End Try

                                                    Try
                                                        FrmRng = Addr.Split("$")(1)
                                                    Catch ex As Exception

                                                    End Try
                                                    Try
                                                        ToRng = Addr.Split("$")(2)
                                                    Catch ex As Exception

                                                    End Try
                                                    ToRng += 1
                                                    Comb = FrmRng & ToRng
                                                    Globals.ThisAddIn.Application.Range(Comb).Select()
                                                    Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.ActiveCell.SpecialCells(XlCellType.xlCellTypeLastCell)).Select()
                                                    Addr1 = Globals.ThisAddIn.Application.Selection.Address
                                                    Addr1 = Addr1.Replace("$", "")
                                                    Try
                                                        RangeFrom = Addr1.Split(":")(0)
                                                    Catch ex As Exception

                                                    End Try
                                                    Try
                                                        RangeTo = Addr1.Split(":")(1)
                                                    Catch ex As Exception

                                                    End Try
                                                Catch ex As Exception
                                                End Try

                                                Globals.ThisAddIn.Application.Range(RangeFrom & " : " & RangeTo).Copy()

                                                'SELECT BLANKCELL IN EMPTY SHEET
                                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).select()
                                                Globals.ThisAddIn.Application.Workbooks(Cp).Activate()
                                                Globals.ThisAddIn.Application.Sheets(FileName).Select()
                                                'Paste Value in Collate
                                                Globals.ThisAddIn.Application.Cells(R2, 1).Value = ActiveSheetName
                                                Globals.ThisAddIn.Application.Cells(R2, 2).Value = SheetName
                                                ' Field K lands in column 3 + K of row R2, which
                                                ' lines up with the row-1 headers the primary
                                                ' row-wise pass wrote at 3 + k.
                                                Globals.ThisAddIn.Application.Cells(R2, 3 + K).select()

                                                If Chk_Transpose2.Checked = True Then
                                                    Globals.ThisAddIn.Application.Selection.PasteSpecial(XlPasteType.xlPasteAll, Transpose:=True)
                                                Else
                                                    Globals.ThisAddIn.Application.Selection.PasteSpecial(XlPasteType.xlPasteAll, Transpose:=False)
                                                End If
                                                Globals.ThisAddIn.Application.CutCopyMode = False
                                            Next
                                        End If
L6:
                                        Globals.ThisAddIn.Application.Workbooks(Cp).Activate()
                                        Globals.ThisAddIn.Application.Sheets(FileName).Select()
                                    Catch ex As Exception
                                    End Try
                                Next
                            ElseIf Me.Rb_Colwise.Checked = True Then

                                For i = 0 To Chk_Sec_ListofWorkSheet2.CheckedItems.Count - 1
                                    Try
                                        SheetName = Chk_Sec_ListofWorkSheet2.CheckedItems(i).ToString
                                        If SheetName.Contains(ActiveSheetName) Then
                                            Dim SecondaryWorkbookLength As String = Nothing
                                            SecondaryWorkbookLength = ActiveSheetName.Length
                                            SecondaryWorkbookLength += 1
                                            SheetName = SheetName.Substring(0, SheetName.Length - (SecondaryWorkbookLength))
                                            Globals.ThisAddIn.Application.Workbooks(Cp).Activate()
                                            Globals.ThisAddIn.Application.Sheets(FileName).Select()
                                            ' R2C is read once per item, so all of that item's
                                            ' fields share the group that starts there.
                                            Dim R2C As Integer = Globals.ThisAddIn.Application.ActiveSheet.usedrange.Columns.count + 1

                                            'FOR MULTIPLE FIELD
                                            For P = 0 To SelectMultipleCol.Count - 1
                                                FldName = SelectMultipleCol(P).ToString
                                                Globals.ThisAddIn.Application.Workbooks(ActiveSheetName).Activate()
                                                Globals.ThisAddIn.Application.Sheets(SheetName).Select()
                                                Try
                                                    Dim Sresult As String = Nothing

                                                    Sresult = (Globals.ThisAddIn.Application.Cells.Find(FldName, Globals.ThisAddIn.Application.ActiveCell, XlFindLookIn.xlFormulas, XlLookAt.xlWhole, XlSearchOrder.xlByRows, XlSearchDirection.xlNext, False, , False).Select())
                                                Catch ex As Exception
                                                    GlobalVariable1.EndProgressBar()
                                                    MessageBox.Show(" " & SheetName & " : Column name mismatched", "T-CAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                                    GoTo L7
                                                End Try

                                                Try
                                                    Dim strtCell As String = Nothing

                                                    Addr = CType(Globals.ThisAddIn.Application.Selection.Address, String)
                                                    Try
                                                        strtCell = Addr.Split("$")(0)
                                                    Catch ex As Exception

                                                    End Try

                                                    Try
                                                        FrmRng = Addr.Split("$")(1)
                                                    Catch ex As Exception

                                                    End Try
                                                    Try
                                                        ToRng = Addr.Split("$")(2)
                                                    Catch ex As Exception

                                                    End Try
                                                    ToRng += 1
                                                    Comb = FrmRng & ToRng
                                                    Globals.ThisAddIn.Application.Range(Comb).Select()
                                                    Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.ActiveCell.SpecialCells(XlCellType.xlCellTypeLastCell)).Select()
                                                    Addr1 = Globals.ThisAddIn.Application.Selection.Address
                                                    Addr1 = Addr1.Replace("$", "")
                                                    Try
                                                        RangeFrom = Addr1.Split(":")(0)
                                                    Catch ex As Exception

                                                    End Try

                                                    Try
                                                        RangeTo = Addr1.Split(":")(1)
                                                    Catch ex As Exception

                                                    End Try
                                                Catch ex As Exception
                                                End Try


                                                Globals.ThisAddIn.Application.Range(RangeFrom & " : " & RangeTo).Copy()

                                                'SELECT BLANKCELL IN EMPTY SHEET
                                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).select()
                                                Globals.ThisAddIn.Application.Workbooks(Cp).Activate()
                                                Globals.ThisAddIn.Application.Sheets(FileName).Select()

                                                'Paste Value in Collate
                                                Globals.ThisAddIn.Application.Cells(2, R2C).Value = ActiveSheetName
                                                Globals.ThisAddIn.Application.Cells(2, R2C + 1).Value = SheetName
                                                ' Field P goes to row 2, column R2C + 2 + P, and its
                                                ' header goes to row 1 of the same column.
                                                Globals.ThisAddIn.Application.Cells(2, (R2C + 2) + P).select()
                                                'Pasting Column Heading
                                                Globals.ThisAddIn.Application.Cells(1, R2C).Value = "Workbook Name"
                                                Globals.ThisAddIn.Application.Cells(1, (R2C + 1)).Value = "Worksheet Name"
                                                Globals.ThisAddIn.Application.Cells(1, ((R2C + 2) + P)).Value = FldName
                                                If Chk_Transpose2.Checked = True Then
                                                    Globals.ThisAddIn.Application.Selection.PasteSpecial(XlPasteType.xlPasteAll, Transpose:=True)
                                                Else
                                                    Globals.ThisAddIn.Application.Selection.PasteSpecial(XlPasteType.xlPasteAll, Transpose:=False)
                                                End If
                                                Globals.ThisAddIn.Application.CutCopyMode = False
                                            Next
                                            ' FillColumn runs once per secondary sheet, after all
                                            ' of its fields are pasted.
                                            Call FillColumn()
                                        End If
L7:
                                        Globals.ThisAddIn.Application.Workbooks(Cp).Activate()
                                        Globals.ThisAddIn.Application.Sheets(FileName).Select()
                                    Catch ex As Exception
                                    End Try

                                Next
                            End If
                        Catch ex As Exception
                        End Try
                        ' The workbook is closed even when its branch failed, because the Try
                        ' above drops those errors.
                        Globals.ThisAddIn.Application.Workbooks(ActiveSheetName).Close()

                    Next
                Catch ex As Exception
                End Try

                '*******************************************************************************************************

                Try
                    ' As in single-column mode, the finishing steps run over Collate, and any
                    ' error they raise is dropped.
                    FillColumn()
                    EmpCol()
                Catch ex As Exception
                End Try

                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).select() 'select a1 cell
                'Making the first row entire row bold
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.font.bold = True
                'Making the first row entire row Center aligned
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.VerticalAlignment = XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = XlVAlign.xlVAlignCenter
                'coloring the tab
                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33

                Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()
                EndProgressBar()
                Me.Close()
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
            Catch ex As Exception
                ' This handler only restores the two Application flags. No message is shown, and
                ' the progress bar is not ended here.
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
            End Try
        End If

    End Sub

    ''' <summary>
    ''' True when a secondary list item ends with the given workbook name and no longer listed
    ''' workbook name also ends the item.
    ''' </summary>
    Private Function ItemBelongsToWorkbook(ByVal Item As String, ByVal WorkbookName As String) As Boolean
        ' Both tests use ordinal comparison, so case must match exactly, and Option Compare Text
        ' has no effect on them. An item no longer than the name has no room for a sheet name
        ' before it, so it is rejected.
        If Item.Length <= WorkbookName.Length OrElse Not Item.EndsWith(WorkbookName, StringComparison.Ordinal) Then Return False
        For n As Integer = 0 To ColName.Count - 1
            Dim OtherName As String = ColName(n).ToString
            ' A longer listed name that also ends the item claims it instead, so each item goes to
            ' the longest matching name. With names "B.xlsx" and "AB.xlsx", the item "S1 AB.xlsx"
            ' is rejected for "B.xlsx" and accepted for "AB.xlsx". The length test on Item stops a
            ' name equal to the whole item from claiming it.
            If OtherName.Length > WorkbookName.Length AndAlso Item.Length > OtherName.Length AndAlso Item.EndsWith(OtherName, StringComparison.Ordinal) Then Return False
        Next
        Return True
    End Function
#End Region
End Class

' Compares two worksheets field by field when the OK button is clicked. It checks the form's
' choices, reads the selected primary fields through a Jet query into a new sheet, then reads the
' secondary fields from SelWBFilePath and pastes them to the right of a one-column gap. It then
' marks differing or matching cells row by row. With RB_DisplayNewSheet the secondary block is
' deleted afterwards, and differences can also become hidden cell comments and an extract list
' shown in DGV_Extract and copied to a second new sheet; with Rb_DisplayBothSheets both blocks
' stay, headed with P_ and S_. Pri_SelFieldOrder and Sec_SelFieldOrder set every column position,
' so they must be filled before the click, and Option Compare Text makes each = and <> string test
' here case-insensitive.
Option Compare Text

Imports Microsoft.Office.Interop

Partial Public Class FrmIdentifyChanges
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs one of two branches chosen by the display radio buttons. If neither RB_DisplayNewSheet
    ''' nor Rb_DisplayBothSheets is checked, only the global reset and the saved-template step run.
    ''' Each validation failure leaves the method early, before any sheet is added.
    ''' </summary>
    Private Sub OK_Click(sender As Object, e As EventArgs) Handles Btn_OK.Click

        ' The reset runs before the template step and before any validation, so it happens even
        ' when a later check rejects the click.
        GlobalVariable1.EmptyGlobalVariables()

        Dim Pri_Sheet_SelectedFields As String = Nothing
        Dim Sec_Sheet_SelectedFields As String = Nothing

        Try
            ' The flag is compared as a string; under Option Compare Text "TRUE" or "true" also
            ' match. Any error from the row deletion is swallowed, so the comparison still goes
            ' ahead.
            If GlobalVariable1.SavedTemplate_UpdateStatus = "True" Then
                GlobalVariable1.SavedTemplate_ModifiedStatus = "True"
                GlobalVariable1.Delete_SavedTemplate_SelectedRow()
            End If
        Catch Ex As Exception

        End Try

        ' In this branch the result sheet keeps only the primary columns. Separate palette indexes
        ' are used: i for changed cells and j for unchanged cells.
        If RB_DisplayNewSheet.Checked = True Then
            Try
                Dim i As Integer = Nothing 'Color Code for highlighting changed cells
                Dim j As Integer = Nothing 'Color Code for highlighting unchanged cells

                ' Clearing first removes error icons left by an earlier click, so only the current
                ' failure is marked.
                ErrorProvider1.Clear()

                ' Setting DialogResult back to None cancels any result the button assigned, so a
                ' modal form stays open for the user to correct the choice.
                If ComboWorkBookName1.SelectedItem = Nothing Then
                    ErrorProvider1.SetError(ComboWorkBookName1, "Select Primary Workbook Name")
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    Me.DialogResult = DialogResult.None
                    Exit Sub
                End If

                If ComboWorkBookName2.SelectedItem = Nothing Then
                    ErrorProvider1.SetError(ComboWorkBookName2, "Select Secondary Workbook Name")
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    Me.DialogResult = DialogResult.None
                    Exit Sub
                End If
                ' Unlike the workbook checks, the sheet checks leave DialogResult unchanged.
                If ComboSheetName1.SelectedItem Is Nothing Then
                    ErrorProvider1.SetError(ComboSheetName1, "Select any worksheet to perform this task")
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    Exit Sub
                End If
                If ComboSheetName2.SelectedItem Is Nothing Then
                    ErrorProvider1.SetError(ComboSheetName2, "Select any worksheet to perform this task")
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    Exit Sub
                End If

                ' The run goes ahead only if changed highlight, unchanged highlight or comments is
                ' ticked. When none of these is ticked, the ElseIf reduces to whether the extract
                ' box is ticked, so Extract alone gets its own message. With nothing ticked the
                ' general message is shown.
                If Chk_ChangedHighlight.Checked = True Or Chk_UnChangedHighlight.Checked = True Or Chk_AddComments.Checked = True Then
                ElseIf Chk_ChangedHighlight.Checked = False And Chk_UnChangedHighlight.Checked = False And Chk_ExtractListOfChanges.Checked = True Then
                    MessageBox.Show("Please select on option from Identify Changes", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    Exit Sub
                Else
                    MessageBox.Show("Please select a mode to Identify Changes", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    Exit Sub
                End If

                ' A change colour is required on every run, even when only comments or the extract
                ' are wanted. When several radios are checked, the first in the order Green, Blue,
                ' Red, Yellow sets i.
                If RadioGreen.Checked = True Or RadioBlue.Checked = True Or RadioYellow.Checked = True Or RadioRed.Checked = True Then
                    If RadioGreen.Checked = True Then
                        i = 4
                    ElseIf RadioBlue.Checked = True Then
                        i = 41
                    ElseIf RadioRed.Checked = True Then
                        i = 3
                    ElseIf RadioYellow.Checked = True Then
                        i = 6
                    End If

                Else
                    MessageBox.Show("Please select one option to display changes", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    Exit Sub
                End If

                ' The unchanged colour j is required on the same terms, taken from Radio1 to
                ' Radio4 in that order.
                If Radio1.Checked = True Or Radio2.Checked = True Or Radio3.Checked = True Or Radio4.Checked = True Then
                    If Radio1.Checked = True Then
                        j = 7
                    ElseIf Radio2.Checked = True Then
                        j = 22
                    ElseIf Radio3.Checked = True Then
                        j = 28
                    ElseIf Radio4.Checked = True Then
                        j = 47
                    End If

                Else
                    MessageBox.Show("Please select any color option to proceed", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    Exit Sub
                End If

                Dim Sheet1 As String = ComboSheetName1.SelectedItem
                Dim Sheet2 As String = ComboSheetName2.SelectedItem
                Dim Sheet3 As String

                ' The same sheet name in the same workbook is rejected, and case is ignored, so
                ' "Data" and "DATA" count as the same. The same sheet name in two different
                ' workbooks is allowed.
                If Sheet1 = Sheet2 Then
                    If ComboWorkBookName1.Text = ComboWorkBookName2.Text Then
                        ErrorProvider1.SetError(ComboSheetName2, "Both Selected sheet are same")
                        Me.DialogResult = DialogResult.None
                        Exit Sub
                    End If
                End If

                ' Chk_CompareFields limits the comparison to one column per side, picked in the
                ' two list boxes. Both boxes need a selection.
                If Chk_CompareFields.Checked = True Then
                    If Lb_Newsheet.SelectedItem Is Nothing Then
                        GlobalVariable1.EndPrb()
                        MessageBox.Show("Please select the new sheet fields to identify the changes.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    ElseIf Lb_OldSheet.SelectedItem Is Nothing Then
                        GlobalVariable1.EndPrb()
                        MessageBox.Show("Please select the old sheet fields to identify the changes.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                End If

                ' Jet reads a worksheet as the table "name$". Names with a space, a leading digit
                ' 0–9 or any of the listed punctuation are also wrapped in single quotes. "Data"
                ' becomes [Data$] and "Old Data" becomes ['Old Data$'] in the FROM clause.
                If Sheet1.Contains(" ") Then
                    Sheet1 = "'" & Sheet1 & "$'"
                ElseIf (Sheet1.StartsWith("0") Or Sheet1.StartsWith("1") Or Sheet1.StartsWith("2") Or Sheet1.StartsWith("3") Or Sheet1.StartsWith("4") Or Sheet1.StartsWith("5") Or Sheet1.StartsWith("6") Or Sheet1.StartsWith("7") Or Sheet1.StartsWith("8") Or Sheet1.StartsWith("9")) Then
                    Sheet1 = "'" & Sheet1 & "$'"
                ElseIf (Sheet1.StartsWith("@") Or Sheet1.StartsWith("!") Or Sheet1.StartsWith("#") Or Sheet1.StartsWith("$") Or Sheet1.StartsWith("%") Or Sheet1.StartsWith("^") Or Sheet1.StartsWith("&") Or Sheet1.StartsWith("*") Or Sheet1.StartsWith("`")) Then
                    Sheet1 = "'" & Sheet1 & "$'"
                ElseIf (Sheet1.Contains("-") Or Sheet1.Contains(".") Or Sheet1.Contains(",") Or Sheet1.Contains("@") Or Sheet1.Contains("!") Or Sheet1.Contains("#") Or Sheet1.Contains("$") Or Sheet1.Contains("%") Or Sheet1.Contains("^") Or Sheet1.Contains("&") Or Sheet1.Contains("*") Or Sheet1.Contains("`")) Then
                    Sheet1 = "'" & Sheet1 & "$'"
                Else
                    Sheet1 = Sheet1 & "$"
                End If

                ' Screen updating stays off during the bulk cell writes. The success path and the
                ' outer Catch both turn it back on.
                Globals.ThisAddIn.Application.ScreenUpdating = False

                ' The secondary sheet name gets the same Jet table quoting as the primary name
                ' above.
                If Sheet2.Contains(" ") Then
                    Sheet2 = "'" & Sheet2 & "$'"
                ElseIf (Sheet2.StartsWith("0") Or Sheet2.StartsWith("1") Or Sheet2.StartsWith("2") Or Sheet2.StartsWith("3") Or Sheet2.StartsWith("4") Or Sheet2.StartsWith("5") Or Sheet2.StartsWith("6") Or Sheet2.StartsWith("7") Or Sheet2.StartsWith("8") Or Sheet2.StartsWith("9")) Then
                    Sheet2 = "'" & Sheet2 & "$'"
                ElseIf (Sheet2.StartsWith("@") Or Sheet2.StartsWith("!") Or Sheet2.StartsWith("#") Or Sheet2.StartsWith("$") Or Sheet2.StartsWith("%") Or Sheet2.StartsWith("^") Or Sheet2.StartsWith("&") Or Sheet2.StartsWith("*") Or Sheet2.StartsWith("`")) Then
                    Sheet2 = "'" & Sheet2 & "$'"
                ElseIf (Sheet2.Contains("-") Or Sheet2.Contains(".") Or Sheet2.Contains(",") Or Sheet2.Contains("@") Or Sheet2.Contains("!") Or Sheet2.Contains("#") Or Sheet2.Contains("$") Or Sheet2.Contains("%") Or Sheet2.Contains("^") Or Sheet2.Contains("&") Or Sheet2.Contains("*") Or Sheet2.Contains("`")) Then
                    Sheet2 = "'" & Sheet2 & "$'"
                Else
                    Sheet2 = Sheet2 & "$"
                End If

                ' The progress bar is restarted here. It is ended again on the success path and in
                ' the outer Catch.
                GlobalVariable1.EndProgressBar()
                GlobalVariable1.STartProgressBar()

                Try
                    Dim Indx As Integer
                    ' Builds the column list for the SELECT, for example fields Name and Amount
                    ' give "[Name],[Amount]" once TrimEnd drops the last comma. With an empty list
                    ' the string stays Nothing, so TrimEnd throws and the empty Catch leaves it
                    ' Nothing.
                    For Indx = 0 To Pri_SelFieldOrder.Count - 1
                        Pri_Sheet_SelectedFields = Pri_Sheet_SelectedFields & "[" & Pri_SelFieldOrder(Indx).ToString & "],"
                    Next
                    Pri_Sheet_SelectedFields = Pri_Sheet_SelectedFields.TrimEnd(",")
                Catch ex As Exception

                End Try

                ' Example: fields Name and Amount on sheet "Old Data" give select [Name],[Amount]
                ' FROM ['Old Data$'].
                Dim strSQL As String = "select " & Pri_Sheet_SelectedFields & " FROM [" & Sheet1 & "]"
                GlobalVariable1.GFName = "Changes"
                ' The primary data is queried from GlobalVariable1.s, while the secondary data
                ' below is queried from SelWBFilePath. GFName is set just before this call.
                Dim rs As ADODB.Recordset = GlobalVariable1.GetContentFromDB123Jet(GlobalVariable1.s, strSQL)

                ' Worksheets.Add activates the new sheet, so ActiveSheet in the following lines is
                ' this result sheet. It is placed after the AVSheet sheet.
                Dim NewSht = GlobalVariable1.objExcel.ActiveWorkbook.Worksheets.Add(After:=GlobalVariable1.objWorkBook.Sheets(GlobalVariable1.AVSheet))
                Dim shName1 As String = "IdentifyChanges"
                Try
                    ' The sheet takes the name returned by ListOfSheetNames for "IdentifyChanges".
                    ' On an error, the Catch calls it once more with the value already returned
                    ' and renames again.
                    shName1 = GlobalVariable1.ListOfSheetNames(shName1)
                    Globals.ThisAddIn.Application.ActiveSheet.Name = GlobalVariable1.ListOfSheetNames("IdentifyChanges")
                Catch ex As Exception
                    shName1 = GlobalVariable1.ListOfSheetNames(shName1)
                    Globals.ThisAddIn.Application.ActiveSheet.Name = shName1
                End Try

                ' NewSheet fills the active sheet from the primary recordset. All column positions
                ' below are measured from that sheet's block at A1.
                GlobalVariable1.NewSheet(rs)

                'OPENS SHEET2
                Dim RngOpenedWbkCount As String
                Dim RngCurrentWbkCount As String
                Dim wb As Object = Nothing
                Dim wb1 As Object = Nothing

                Try
                    ' wb is captured before the secondary workbook is opened, because
                    ' Workbooks.Open activates the opened workbook. This way wb keeps pointing at
                    ' the result sheet.
                    wb = Globals.ThisAddIn.Application.ActiveWorkbook.ActiveSheet

                    If RadioLocation.Checked = True Then
                        Try
                            ' A failed open is ignored. The lookup by workbook name then succeeds
                            ' only if a workbook with that name is open.
                            Globals.ThisAddIn.Application.Workbooks.Open(FileLocation)
                        Catch ex As Exception

                        End Try
                        ' If the lookup fails, its message is shown in a box, but the run goes on.
                        wb1 = Globals.ThisAddIn.Application.Workbooks.Item(ComboWorkBookName2.SelectedItem.ToString).Worksheets.Item(ComboSheetName2.SelectedItem)
                    End If
                    wb1 = Globals.ThisAddIn.Application.Workbooks.Item(ComboWorkBookName2.SelectedItem.ToString).Worksheets.Item(ComboSheetName2.SelectedItem)
                Catch ex As Exception
                    MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End Try
                Dim RowCount1 As Integer = 0
                Dim ColCount1 As Integer = 0

                Try
                    ' CurrentRegion from A1 stops at the first fully blank row or column. Rows
                    ' come from the new sheet and columns from the fields selected on both sides. Any
                    ' count that is not read stays 0, and a loop bounded by it does not run.
                    RowCount1 = wb.Cells(1, 1).CurrentRegion.Rows.Count
                    ColCount1 = Math.Min(Pri_SelFieldOrder.Count, Sec_SelFieldOrder.Count)
                Catch ex As Exception

                End Try


                ' The secondary file is closed here. Its data is read below through
                ' SelWBFilePath, not from the open workbook.
                If RadioLocation.Checked = True Then
                    Try
                        Globals.ThisAddIn.Application.Workbooks.Item(ComboWorkBookName2.SelectedItem.ToString).Close()
                    Catch ex As Exception

                    End Try

                End If

                ' NxtRowCount is the width of the primary block. With 3 primary columns it is 3,
                ' column 4 becomes the gap and the secondary fields start in column 5.
                Dim NxtRowCount = wb.Cells(1, 1).CurrentRegion.Columns.Count
                Dim s1 As New ADODB.Recordset
                Try
                    strSQL = Nothing
                    ' Sec_Sheet_SelectedFields is still Nothing here, so the list starts empty and
                    ' ends like "[Name],[Amount]".
                    Try
                        For Indx As Integer = 0 To Sec_SelFieldOrder.Count - 1
                            Sec_Sheet_SelectedFields = Sec_Sheet_SelectedFields & "[" & Sec_SelFieldOrder(Indx).ToString & "],"
                        Next
                        Sec_Sheet_SelectedFields = Sec_Sheet_SelectedFields.TrimEnd(",")
                    Catch ex As Exception

                    End Try

                    strSQL = "select " & Sec_Sheet_SelectedFields & " FROM [" & Sheet2 & "]"

                    ' Both branches pass SelWBFilePath, so the query source is the same whichever
                    ' location radio is checked. If the query fails, its message is shown and s1
                    ' stays the new empty Recordset.
                    If RadioLocation.Checked = True Then
                        s1 = GlobalVariable1.GetContentFromDB123Jet(SelWBFilePath, strSQL)
                    Else
                        s1 = GlobalVariable1.GetContentFromDB123Jet(SelWBFilePath, strSQL)
                    End If

                Catch ex As Exception
                    MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End Try

                Try
                    Try
                        For Indx As Integer = 0 To Sec_SelFieldOrder.Count - 1
                            ' Headers go from column NxtRowCount + 2, leaving NxtRowCount + 1
                            ' blank as the gap. With NxtRowCount 3 and two secondary fields, they
                            ' land in columns 5 and 6.
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, NxtRowCount + 1 + Indx + 1).Value = Sec_SelFieldOrder(Indx).ToString
                        Next

                    Catch ex As Exception

                    End Try

                    ' Reads the major version before the first dot: "16.0" gives InStr 3, so Mid
                    ' takes 2 characters, "16", and Val gives 16, which is more than 8. At 8 or
                    ' lower, no secondary rows are pasted.
                    If Val(Mid(Globals.ThisAddIn.Application.Version, (1), ((InStr(1, Globals.ThisAddIn.Application.Version, ".", 1)) - 1))) > 8 Then
                        ' CopyFromRecordset writes data rows only, without field names. They start
                        ' in row 2 under the headers, with the first field in the same column as
                        ' the first secondary header.
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(2, NxtRowCount + 2).CopyFromRecordset(s1)
                    Else
                    End If


                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

                    ' This is the single-column path. Each index found below is a 1-based sheet
                    ' column, and it stays 0 when no field matches the list box text.
                    If Chk_CompareFields.Checked = True Then
                        Dim ColNewSheetIndx As Integer = 0
                        For Indx As Integer = 0 To Pri_SelFieldOrder.Count - 1
                            ' LCase together with Option Compare Text makes this match ignore
                            ' case.
                            If LCase(Pri_SelFieldOrder.Item(Indx).ToString) = Lb_Newsheet.SelectedItem.ToString Then
                                ColNewSheetIndx = Indx + 1
                                Exit For
                            End If
                        Next

                        Dim ColOldSheetIndx As Integer = 0
                        ' The partner column on the secondary side is NxtRowCount + 1 +
                        ' ColOldSheetIndx. For example, NxtRowCount 3 and index 2 give column 6.
                        For Indx As Integer = 0 To Sec_SelFieldOrder.Count - 1
                            If LCase(Sec_SelFieldOrder.Item(Indx).ToString) = Lb_OldSheet.SelectedItem.ToString Then
                                ColOldSheetIndx = Indx + 1
                                Exit For
                            End If
                        Next

                        If Chk_ChangedHighlight.Checked = True Then
                            ' Row 1 holds headers, so the scan starts at row 2. RowCount1 comes
                            ' from the primary block only, so when it is 0 or 1 the loop does not
                            ' run.
                            For RowIndx As Integer = 2 To RowCount1
                                ' Cells are compared after LCase and Trim, so " Abc " equals
                                ' "abc", and an empty cell equals one holding only spaces. When
                                ' they differ, both the new cell and its secondary partner get
                                ' colour i.
                                If Trim(LCase(wb.Cells(RowIndx, ColNewSheetIndx).Value)) <> Trim(LCase(wb.Cells(RowIndx, NxtRowCount + 1 + ColOldSheetIndx).Value)) Then
                                    wb.Cells(RowIndx, ColNewSheetIndx).Interior.ColorIndex = i
                                    wb.cells(RowIndx, NxtRowCount + 1 + ColOldSheetIndx).Interior.ColorIndex = i
                                End If
                            Next
                        End If

                        If Chk_AddComments.Checked = True Then
                            For RowIndx As Integer = 2 To RowCount1
                                If Trim(LCase(wb.Cells(RowIndx, ColNewSheetIndx).Value)) <> Trim(LCase(wb.Cells(RowIndx, NxtRowCount + 1 + ColOldSheetIndx).Value)) Then
                                    ' The comment goes only on the primary cell. An existing
                                    ' comment is reused rather than added twice. It is hidden, so
                                    ' it shows on hover, and its text reads, for example,
                                    ' "Previous Value : 120".
                                    Dim Comments As Excel.Range = wb.Cells(RowIndx, ColNewSheetIndx)
                                    If Comments.Comment Is Nothing Then
                                        Comments.AddComment()
                                    End If
                                    Comments.Comment.Visible = False
                                    Comments.Comment.Text("Previous Value : " & wb.Cells(RowIndx, NxtRowCount + 1 + ColOldSheetIndx).Value)
                                End If
                            Next
                        Else
                        End If

                        If Chk_UnChangedHighlight.Checked = True Then
                            For RowIndx As Integer = 2 To RowCount1
                                ' Cells that are equal after the same trimming get colour j. The
                                ' test is the exact opposite of the change test, so a cell pair
                                ' gets either i or j, never both.
                                If Trim(LCase(wb.Cells(RowIndx, ColNewSheetIndx).Value)) = Trim(LCase(wb.Cells(RowIndx, NxtRowCount + 1 + ColOldSheetIndx).Value)) Then
                                    wb.Cells(RowIndx, ColNewSheetIndx).Interior.ColorIndex = j
                                    wb.Cells(RowIndx, NxtRowCount + 1 + ColOldSheetIndx).Interior.ColorIndex = j
                                End If
                            Next
                        End If

                        If Chk_ExtractListOfChanges.Checked = True Then
                            ' The three Extract lists grow in step, so entry n of each describes
                            ' the same cell: its absolute address such as "$C$7", the new value
                            ' and the old value. This method never clears them; it only appends.
                            Extract_WorksheetName = wb.Name
                            For RowIndx As Integer = 2 To RowCount1
                                If Trim(LCase(wb.Cells(RowIndx, ColNewSheetIndx).Value)) <> Trim(LCase(wb.Cells(RowIndx, NxtRowCount + 1 + ColOldSheetIndx).Value)) Then
                                    Extract_Address.Add(wb.Cells(RowIndx, ColNewSheetIndx).address)
                                    Extract_LatestValue.Add(wb.Cells(RowIndx, ColNewSheetIndx).Value)

                                    Extract_PreviousValue.Add(wb.Cells(RowIndx, NxtRowCount + 1 + ColOldSheetIndx).Value)
                                End If
                            Next
                        End If


                    Else
                        If Chk_ChangedHighlight.Checked = True Then
                            For RowIndx As Integer = 2 To RowCount1
                                ' Whole-row mode pairs primary column c with column NxtRowCount +
                                ' 1 + c for c up to ColCount1. With 3 primary and 2 secondary
                                ' fields, it pairs columns 1–5 and 2–6, and column 3 is not
                                ' compared.
                                For ColIndx As Integer = 1 To ColCount1
                                    If Trim(LCase(wb.Cells(RowIndx, ColIndx).Value)) <> Trim(LCase(wb.Cells(RowIndx, NxtRowCount + 1 + ColIndx).Value)) Then
                                        wb.Cells(RowIndx, ColIndx).Interior.ColorIndex = i
                                        wb.cells(RowIndx, NxtRowCount + 1 + ColIndx).Interior.ColorIndex = i
                                    End If
                                Next
                            Next
                        End If

                        If Chk_AddComments.Checked = True Then
                            For RowIndx As Integer = 2 To RowCount1
                                For ColIndx As Integer = 1 To ColCount1
                                    ' Same hidden "Previous Value" comment as the single-column
                                    ' path, here for every differing cell in the compared columns.
                                    If Trim(LCase(wb.Cells(RowIndx, ColIndx).Value)) <> Trim(LCase(wb.Cells(RowIndx, NxtRowCount + 1 + ColIndx).Value)) Then
                                        Dim Comments As Excel.Range = wb.Cells(RowIndx, ColIndx)
                                        If Comments.Comment Is Nothing Then
                                            Comments.AddComment()
                                        End If
                                        Comments.Comment.Visible = False
                                        Comments.Comment.Text("Previous Value : " & wb.Cells(RowIndx, NxtRowCount + 1 + ColIndx).Value)
                                    End If
                                Next
                            Next
                        Else

                        End If

                        If Chk_UnChangedHighlight.Checked = True Then
                            For RowIndx As Integer = 2 To RowCount1
                                For ColIndx As Integer = 1 To ColCount1
                                    ' Equal pairs across all compared columns get j on both sides.
                                    If Trim(LCase(wb.Cells(RowIndx, ColIndx).Value)) = Trim(LCase(wb.Cells(RowIndx, NxtRowCount + 1 + ColIndx).Value)) Then
                                        wb.Cells(RowIndx, ColIndx).Interior.ColorIndex = j
                                        wb.Cells(RowIndx, NxtRowCount + 1 + ColIndx).Interior.ColorIndex = j
                                    End If
                                Next
                            Next
                        End If

                        If Chk_ExtractListOfChanges.Checked = True Then
                            ' The sheet name is stored once, and every differing cell adds one
                            ' entry to each of the three lists in step.
                            Extract_WorksheetName = wb.Name
                            For RowIndx As Integer = 2 To RowCount1
                                For ColIndx As Integer = 1 To ColCount1
                                    If Trim(LCase(wb.Cells(RowIndx, ColIndx).Value)) <> Trim(LCase(wb.Cells(RowIndx, NxtRowCount + 1 + ColIndx).Value)) Then
                                        Extract_Address.Add(wb.Cells(RowIndx, ColIndx).address)
                                        Extract_LatestValue.Add(wb.Cells(RowIndx, ColIndx).Value)

                                        Extract_PreviousValue.Add(wb.Cells(RowIndx, NxtRowCount + 1 + ColIndx).Value)
                                    End If
                                Next
                            Next
                        End If
                    End If

                    ' i is reused as the loop counter here, after its last use as a colour. The
                    ' gap column's data rows get palette index 46.
                    For i = 2 To RowCount1
                        wb.Cells(i, NxtRowCount + 1).Interior.ColorIndex = 46
                    Next

                    Try
                        ' Narrows the gap column to width 1, or tries width 3 if that fails.
                        wb.cells(1, NxtRowCount + 1).EntireColumn.ColumnWidth = 1
                    Catch ex As Exception
                        wb.cells(1, NxtRowCount + 1).EntireColumn.ColumnWidth = 3
                    End Try

                Catch ex As Exception
                    ' Rethrows to the outer Catch, which ends the progress bar, turns screen
                    ' updating on, shows PRISAREX_Err_Msg and closes the form.
                    Throw

                End Try

                ' Column Pri_SelFieldOrder.Count + 1 is the gap when the primary block is exactly
                ' that many columns wide. Deleting it shifts the secondary block left by one.
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, Pri_SelFieldOrder.Count + 1).entirecolumn.delete()
                Globals.ThisAddIn.Application.ActiveSheet.Columns.autofit()

                ' After the shift the secondary block starts at Pri_SelFieldOrder.Count + 1. This
                ' deletes the columns from there to Pri + 1 + Sec, for example columns 4 to 6 for
                ' 3 and 2 fields, leaving the primary columns with their colours and comments. If
                ' RowCount1 is 0, Cells fails and control goes to the outer Catch.
                Globals.ThisAddIn.Application.ActiveSheet.Range(Globals.ThisAddIn.Application.ActiveSheet.Cells(1, Pri_SelFieldOrder.Count + 1), Globals.ThisAddIn.Application.ActiveSheet.Cells(RowCount1, Pri_SelFieldOrder.Count + 1 + Sec_SelFieldOrder.Count)).EntireColumn.Delete()

                Globals.ThisAddIn.Application.ScreenUpdating = True
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault

                GlobalVariable1.EndProgressBar()


                ' Close does not end this method. The formatting below and the extract step after
                ' the Try still run.
                Me.Close()
                GlobalVariable1.EnableDisableMenuAfterExcelView()

                Try
                    ' Each comment box is sized to its text. Row 1 is made bold, and selecting row
                    ' 2 before FreezePanes freezes the header row; A1 is selected afterwards.
                    ' Errors here are ignored.
                    For Each Cmt As Excel.Comment In Globals.ThisAddIn.Application.ActiveSheet.Comments
                        With Cmt
                            .Shape.TextFrame.AutoSize = True
                        End With
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                    Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                    Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).Select()
                Catch ex As Exception

                End Try

            Catch ex As Exception

                GlobalVariable1.EndProgressBar()
                Globals.ThisAddIn.Application.ScreenUpdating = True
                MessageBox.Show(GlobalVariable1.PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                Me.Close()

            End Try

            ' This step runs after the Try whether it succeeded or failed, but it does something
            ' only when Chk_ExtractListOfChanges is ticked.
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            Try
                If Chk_ExtractListOfChanges.Checked = True Then
                    Globals.ThisAddIn.Application.ScreenUpdating = False

                    ' Indx is used as the grid row index, so grid rows line up with the list
                    ' entries as long as DGV_Extract starts empty.
                    For Indx As Integer = 0 To Extract_Address.Count - 1

                        DGV_Extract.Rows.Add()

                        DGV_Extract.Rows(Indx).Cells(0).Value = Extract_WorksheetName.ToString
                        ' "$C$7" becomes "C7": the dollar signs are removed, then the text is
                        ' upper-cased.
                        DGV_Extract.Rows(Indx).Cells(1).Value = UCase(Replace(Extract_Address.Item(Indx).ToString, "$", ""))
                        ' A Nothing value, for example from an empty cell, is shown as an empty
                        ' string rather than passed to ToString.
                        If Extract_PreviousValue.Item(Indx) Is Nothing Then
                            DGV_Extract.Rows(Indx).Cells(2).Value = ""
                        Else
                            DGV_Extract.Rows(Indx).Cells(2).Value = Extract_PreviousValue.Item(Indx).ToString
                        End If
                        If Extract_LatestValue.Item(Indx) Is Nothing Then
                            DGV_Extract.Rows(Indx).Cells(3).Value = ""
                        Else
                            DGV_Extract.Rows(Indx).Cells(3).Value = Extract_LatestValue.Item(Indx).ToString
                        End If
                    Next

                    ' When no differences were found, screen updating is restored and no extract
                    ' sheet is created.
                    If DGV_Extract.RowCount = 0 Then
                        Globals.ThisAddIn.Application.ScreenUpdating = True

                        Exit Sub
                    End If

                    ' The extract sheet is inserted before AVSheet and becomes the active sheet,
                    ' which the writes below rely on.
                    Dim sh = GlobalVariable1.objExcel.ActiveWorkbook.Worksheets.Add(Before:=GlobalVariable1.objWorkBook.Sheets(GlobalVariable1.AVSheet))
                    Dim shName As String = "Extract-IdentifyChanges"

                    ' If renaming fails, the error is ignored and the sheet keeps its default
                    ' name.
                    Try
                        shName = GlobalVariable1.ListOfSheetNames(shName)
                        Globals.ThisAddIn.Application.ActiveSheet.Name = shName
                    Catch
                    End Try

                    Dim x As Integer
                    Dim n As Integer

                    ' Row 1 gets the grid's column headers, and each grid row n is written to
                    ' sheet row n + 2, cell by cell.
                    For x = 0 To DGV_Extract.Columns.Count - 1
                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, x + 1) = DGV_Extract.Columns(x).HeaderText.ToString()
                    Next
                    For n = 0 To DGV_Extract.Rows.Count - 1

                        For x = 0 To DGV_Extract.Columns.Count - 1
                            Globals.ThisAddIn.Application.ActiveSheet.cells(n + 2, x + 1) = DGV_Extract.Rows(n).Cells(x).Value
                        Next
                    Next
                    ' Sets the tab colour index, autofits the columns, aligns all used cells
                    ' top-left and sets column A to left alignment.
                    Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33

                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                    Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
                    Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                    GlobalVariable1.EnableDisableMenuAfterExcelView()
                End If
                ' Screen updating is turned on again on the success path, in the Catch and once
                ' more after the Try.
                Globals.ThisAddIn.Application.ScreenUpdating = True
            Catch ex As Exception
                Globals.ThisAddIn.Application.ScreenUpdating = True
            End Try
            Globals.ThisAddIn.Application.ScreenUpdating = True

        ElseIf Rb_DisplayBothSheets.Checked = True Then

            Try
                ' This branch uses one colour i for whichever mode is chosen. Comments and the
                ' extract list are not produced here.
                Dim i As Integer = Nothing 'Color Code for highlighting

                ErrorProvider1.Clear()

                If ComboWorkBookName1.SelectedItem = Nothing Then
                    ErrorProvider1.SetError(ComboWorkBookName1, "Select Primary Workbook Name")

                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    Me.DialogResult = DialogResult.None
                    Exit Sub
                End If

                If ComboWorkBookName2.SelectedItem = Nothing Then
                    ErrorProvider1.SetError(ComboWorkBookName2, "Select Secondary Workbook Name")

                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    Me.DialogResult = DialogResult.None
                    Exit Sub
                End If
                If ComboSheetName1.SelectedItem Is Nothing Then
                    ErrorProvider1.SetError(ComboSheetName1, "Select any worksheet to perform this task")

                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    Exit Sub
                End If
                If ComboSheetName2.SelectedItem Is Nothing Then
                    ErrorProvider1.SetError(ComboSheetName2, "Select any worksheet to perform this task")

                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    Exit Sub
                End If

                ' At least one highlight mode must be ticked.
                If Chk_ChangedHighlight.Checked = True Or Chk_UnChangedHighlight.Checked = True Then

                Else
                    MessageBox.Show("Please select a mode to display the Identify Changes", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    Exit Sub
                End If

                ' Only one of the two modes may be ticked, because both would use the same colour.
                If Chk_ChangedHighlight.Checked = True And Chk_UnChangedHighlight.Checked = True Then
                    MessageBox.Show("Please select any one options to display the changes", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    Exit Sub
                End If

                ' All eight radios feed one colour chain in the order Green, Blue, Red, Yellow,
                ' then Radio1 to Radio4. The first checked one wins: with RadioBlue and Radio3
                ' both checked, i is 41.
                If RadioGreen.Checked = True Or RadioBlue.Checked = True Or RadioYellow.Checked = True Or RadioRed.Checked = True Or Radio1.Checked = True Or Radio2.Checked = True Or Radio3.Checked = True Or Radio4.Checked = True Then
                    If RadioGreen.Checked = True Then

                        i = 4

                    ElseIf RadioBlue.Checked = True Then

                        i = 41

                    ElseIf RadioRed.Checked = True Then
                        i = 3

                    ElseIf RadioYellow.Checked = True Then
                        i = 6

                    ElseIf Radio1.Checked = True Then
                        i = 7
                    ElseIf Radio2.Checked = True Then
                        i = 22

                    ElseIf Radio3.Checked = True Then
                        i = 28
                    ElseIf Radio4.Checked = True Then
                        i = 47
                    End If

                Else
                    MessageBox.Show("Please select any color option to proceed", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    Exit Sub
                End If

                Dim Sheet1 As String = ComboSheetName1.SelectedItem
                Dim Sheet2 As String = ComboSheetName2.SelectedItem
                Dim Sheet3 As String

                ' As in the other branch, the same sheet name in the same workbook is rejected,
                ' ignoring case.
                If Sheet1 = Sheet2 Then
                    If ComboWorkBookName1.Text = ComboWorkBookName2.Text Then
                        ErrorProvider1.SetError(ComboSheetName2, "Both Selected sheet are same")
                        Me.DialogResult = DialogResult.None
                        Exit Sub
                    End If
                End If

                ' Quotes the sheet name for Jet the same way as in the other branch.
                If Sheet1.Contains(" ") Then
                    Sheet1 = "'" & Sheet1 & "$'"
                ElseIf (Sheet1.StartsWith("0") Or Sheet1.StartsWith("1") Or Sheet1.StartsWith("2") Or Sheet1.StartsWith("3") Or Sheet1.StartsWith("4") Or Sheet1.StartsWith("5") Or Sheet1.StartsWith("6") Or Sheet1.StartsWith("7") Or Sheet1.StartsWith("8") Or Sheet1.StartsWith("9")) Then
                    Sheet1 = "'" & Sheet1 & "$'"
                ElseIf (Sheet1.StartsWith("@") Or Sheet1.StartsWith("!") Or Sheet1.StartsWith("#") Or Sheet1.StartsWith("$") Or Sheet1.StartsWith("%") Or Sheet1.StartsWith("^") Or Sheet1.StartsWith("&") Or Sheet1.StartsWith("*") Or Sheet1.StartsWith("`")) Then
                    Sheet1 = "'" & Sheet1 & "$'"
                ElseIf (Sheet1.Contains("-") Or Sheet1.Contains(".") Or Sheet1.Contains(",") Or Sheet1.Contains("@") Or Sheet1.Contains("!") Or Sheet1.Contains("#") Or Sheet1.Contains("$") Or Sheet1.Contains("%") Or Sheet1.Contains("^") Or Sheet1.Contains("&") Or Sheet1.Contains("*") Or Sheet1.Contains("`")) Then
                    Sheet1 = "'" & Sheet1 & "$'"
                Else
                    Sheet1 = Sheet1 & "$"
                End If

                Globals.ThisAddIn.Application.ScreenUpdating = False

                If Sheet2.Contains(" ") Then
                    Sheet2 = "'" & Sheet2 & "$'"
                ElseIf (Sheet2.StartsWith("0") Or Sheet2.StartsWith("1") Or Sheet2.StartsWith("2") Or Sheet2.StartsWith("3") Or Sheet2.StartsWith("4") Or Sheet2.StartsWith("5") Or Sheet2.StartsWith("6") Or Sheet2.StartsWith("7") Or Sheet2.StartsWith("8") Or Sheet2.StartsWith("9")) Then
                    Sheet2 = "'" & Sheet2 & "$'"
                ElseIf (Sheet2.StartsWith("@") Or Sheet2.StartsWith("!") Or Sheet2.StartsWith("#") Or Sheet2.StartsWith("$") Or Sheet2.StartsWith("%") Or Sheet2.StartsWith("^") Or Sheet2.StartsWith("&") Or Sheet2.StartsWith("*") Or Sheet2.StartsWith("`")) Then
                    Sheet2 = "'" & Sheet2 & "$'"
                ElseIf (Sheet2.Contains("-") Or Sheet2.Contains(".") Or Sheet2.Contains(",") Or Sheet2.Contains("@") Or Sheet2.Contains("!") Or Sheet2.Contains("#") Or Sheet2.Contains("$") Or Sheet2.Contains("%") Or Sheet2.Contains("^") Or Sheet2.Contains("&") Or Sheet2.Contains("*") Or Sheet2.Contains("`")) Then
                    Sheet2 = "'" & Sheet2 & "$'"
                Else
                    Sheet2 = Sheet2 & "$"
                End If

                GlobalVariable1.EndProgressBar()
                GlobalVariable1.STartProgressBar()

                Try
                    Pri_Sheet_SelectedFields = Nothing
                    For Indx As Integer = 0 To Pri_SelFieldOrder.Count - 1
                        Pri_Sheet_SelectedFields = Pri_Sheet_SelectedFields & "[" & Pri_SelFieldOrder(Indx).ToString & "],"
                    Next
                    Pri_Sheet_SelectedFields = Pri_Sheet_SelectedFields.TrimEnd(",")
                Catch ex As Exception

                End Try

                ' Here the secondary column list is built before any workbook work, and not just
                ' before its query.
                Try
                    Sec_Sheet_SelectedFields = Nothing
                    For Indx As Integer = 0 To Sec_SelFieldOrder.Count - 1
                        Sec_Sheet_SelectedFields = Sec_Sheet_SelectedFields & "[" & Sec_SelFieldOrder(Indx).ToString & "],"
                    Next
                    Sec_Sheet_SelectedFields = Sec_Sheet_SelectedFields.TrimEnd(",")
                Catch ex As Exception

                End Try

                Dim strSQL As String = "select " & Pri_Sheet_SelectedFields & " FROM [" & Sheet1 & "]"
                GlobalVariable1.GFName = "Changes"
                ' The primary data is read from GlobalVariable1.s, as in the other branch, and
                ' NewSheet fills the new active sheet from it below.
                Dim rs As ADODB.Recordset = GlobalVariable1.GetContentFromDB123Jet(GlobalVariable1.s, strSQL)

                Dim NewSht = GlobalVariable1.objExcel.ActiveWorkbook.Worksheets.Add(After:=GlobalVariable1.objWorkBook.Sheets(GlobalVariable1.AVSheet))
                Dim shName1 As String = "IdentifyChanges"
                Try
                    shName1 = GlobalVariable1.ListOfSheetNames(shName1)
                    Globals.ThisAddIn.Application.ActiveSheet.Name = shName1
                Catch ex As Exception
                    shName1 = GlobalVariable1.ListOfSheetNames(shName1)
                    Globals.ThisAddIn.Application.ActiveSheet.Name = shName1
                End Try

                GlobalVariable1.NewSheet(rs)

                'OPENS SHEET2
                Dim RngOpenedWbkCount As String
                Dim RngCurrentWbkCount As String
                Dim wb As Object = Nothing
                Dim wb1 As Object = Nothing

                Try
                    ' Captured before the open for the same reason as in the other branch: wb must
                    ' stay on the result sheet.
                    wb = Globals.ThisAddIn.Application.ActiveWorkbook.ActiveSheet

                    If RadioLocation.Checked = True Then
                        Try
                            Globals.ThisAddIn.Application.Workbooks.Open(FileLocation)

                        Catch ex As Exception

                        End Try
                        wb1 = Globals.ThisAddIn.Application.Workbooks.Item(ComboWorkBookName2.SelectedItem.ToString).Worksheets.Item(ComboSheetName2.SelectedItem)

                    End If
                    wb1 = Globals.ThisAddIn.Application.Workbooks.Item(ComboWorkBookName2.SelectedItem.ToString).Worksheets.Item(ComboSheetName2.SelectedItem)

                Catch ex As Exception
                    MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End Try

                Dim RowCount1 As Integer = 0
                Dim ColCount1 As Integer = 0

                Try
                    ' RowCount1 covers the primary block only, and ColCount1 is the smaller of the
                    ' two field counts.
                    RowCount1 = wb.Cells(1, 1).CurrentRegion.Rows.Count
                    ColCount1 = Math.Min(Pri_SelFieldOrder.Count, Sec_SelFieldOrder.Count)
                Catch ex As Exception

                End Try

                ' The secondary workbook is closed again after its sheet lookup; its rows are
                ' queried from SelWBFilePath below.
                If RadioLocation.Checked = True Then
                    Try
                        Globals.ThisAddIn.Application.Workbooks.Item(ComboWorkBookName2.SelectedItem.ToString).Close()
                    Catch ex As Exception

                    End Try

                End If

                ' Width of the primary block; the gap column is NxtRowCount + 1.
                Dim NxtRowCount = wb.Cells(1, 1).CurrentRegion.Columns.Count

                Dim s1 As ADODB.Recordset = Nothing
                Try
                    strSQL = Nothing
                    strSQL = "select " & Sec_Sheet_SelectedFields & " FROM [" & Sheet2 & "]"

                    If RadioLocation.Checked = True Then
                        ' Both branches query SelWBFilePath, whichever location radio is checked.
                        s1 = GlobalVariable1.GetContentFromDB123Jet(SelWBFilePath, strSQL)

                    Else
                        s1 = GlobalVariable1.GetContentFromDB123Jet(SelWBFilePath, strSQL)

                    End If

                Catch ex As Exception
                    MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End Try

                Try
                    Try
                        ' The loop is 1-based here but fills the same columns as the other branch:
                        ' Indx 1 goes to column NxtRowCount + 2.
                        For Indx As Integer = 1 To Sec_SelFieldOrder.Count
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, NxtRowCount + 1 + Indx).Value = Sec_SelFieldOrder(Indx - 1).ToString
                        Next

                    Catch ex As Exception

                    End Try

                    ' Same major-version test as the other branch; for example "16.0" gives 16,
                    ' which is more than 8.
                    If Val(Mid(Globals.ThisAddIn.Application.Version, (1), ((InStr(1, Globals.ThisAddIn.Application.Version, ".", 1)) - 1))) > 8 Then
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(2, NxtRowCount + 2).CopyFromRecordset(s1)
                    Else
                    End If

                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()


                    If Chk_ChangedHighlight.Checked = True Then
                        ' The scan starts at row 1, so headers are compared too: "Amount" and
                        ' "AMOUNT" count as unchanged.
                        For RowIndx As Integer = 1 To RowCount1
                            For ColIndx As Integer = 1 To ColCount1
                                If Trim(LCase(wb.Cells(RowIndx, ColIndx).Value)) <> Trim(LCase(wb.Cells(RowIndx, NxtRowCount + 1 + ColIndx).Value)) Then
                                    wb.Cells(RowIndx, ColIndx).Interior.ColorIndex = i
                                    wb.cells(RowIndx, NxtRowCount + 1 + ColIndx).Interior.ColorIndex = i
                                End If
                            Next
                        Next

                    ElseIf Chk_UnChangedHighlight.Checked = True Then
                        For RowIndx As Integer = 1 To RowCount1
                            For ColIndx As Integer = 1 To ColCount1
                                If Trim(LCase(wb.Cells(RowIndx, ColIndx).Value)) = Trim(LCase(wb.Cells(RowIndx, NxtRowCount + 1 + ColIndx).Value)) Then
                                    wb.Cells(RowIndx, ColIndx).Interior.ColorIndex = i
                                    wb.Cells(RowIndx, NxtRowCount + 1 + ColIndx).Interior.ColorIndex = i
                                End If
                            Next
                        Next
                    End If

                    ' i becomes a loop counter after its last use as a colour, and it colours the
                    ' gap column from row 1.
                    For i = 1 To RowCount1
                        wb.Cells(i, NxtRowCount + 1).Interior.ColorIndex = 46
                    Next

                    Try
                        wb.cells(1, NxtRowCount + 1).EntireColumn.ColumnWidth = 1
                    Catch ex As Exception
                        wb.cells(1, NxtRowCount + 1).EntireColumn.ColumnWidth = 3
                    End Try

                Catch ex As Exception
                    Throw

                End Try

                ' Primary headers in columns 1 to Pri_SelFieldOrder.Count get the P_ prefix and
                ' font colour index 18. This runs before the gap is deleted, so the columns are
                ' still where they were written.
                For i = 1 To Pri_SelFieldOrder.Count
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, (i)).value = "P_" & Globals.ThisAddIn.Application.ActiveSheet.Cells(1, (i)).value
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, (i)).font.ColorIndex = 18
                Next

                ' Secondary headers sit at i + Pri + 1, which matches NxtRowCount + 1 + i when the
                ' primary block is Pri columns wide. With 3 primary fields, they are columns 5 and
                ' 6.
                For i = 1 To Sec_SelFieldOrder.Count
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, (i + Pri_SelFieldOrder.Count + 1)).value = "S_" & Globals.ThisAddIn.Application.ActiveSheet.Cells(1, (i + Pri_SelFieldOrder.Count + 1)).value
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, (i + Pri_SelFieldOrder.Count + 1)).font.ColorIndex = 26
                Next

                ' Deleting the gap shifts the S_ headers left, for example from columns 5 and 6 to
                ' 4 and 5. Both blocks then sit side by side with no blank column.
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, Pri_SelFieldOrder.Count + 1).entirecolumn.delete()
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

                Globals.ThisAddIn.Application.ScreenUpdating = True
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault

                GlobalVariable1.EndProgressBar()


                ' The form closes only after the sheet is fully formatted, and the menu state is
                ' refreshed after that.
                Me.Close()
                GlobalVariable1.EnableDisableMenuAfterExcelView()
            Catch ex As Exception

                ' Any failure in this branch ends up here: the progress bar is ended, screen
                ' updating is turned on, PRISAREX_Err_Msg is shown and the form is closed.
                GlobalVariable1.EndProgressBar()
                Globals.ThisAddIn.Application.ScreenUpdating = True
                MessageBox.Show(GlobalVariable1.PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                Me.Close()

            End Try
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
        End If

    End Sub

End Class

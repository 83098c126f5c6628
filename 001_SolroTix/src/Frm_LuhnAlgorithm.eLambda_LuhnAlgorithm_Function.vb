' Marks each data row of the requested worksheets with a Luhn checksum result, writing "Valid
' Pattern", "Invalid Pattern" or a blank into a new column just right of the used range. The main
' method first checks the form's selections, then walks every name in the shared workbook list
' and, inside it, every name in the shared sheet list. For each sheet it locates the source column
' through gCFOrderFields, formats that column as whole numbers, scores each row and saves the
' workbook. Two radio groups pick the mode: one source column or several, and either a fixed digit
' count (Rb_Uniform) or any length (Rb_Multiple). After scoring, the run's settings are copied
' into the audit-log fields and, in single-column mode, a results view is built and may be
' exported, while IsDigitsOnly keeps non-digit text out of every checksum.
Option Compare Text

Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports Excel = Microsoft.Office.Interop.Excel
Imports WINCER_PF

Partial Public Class Frm_LuhnAlgorithm
    Inherits Form

    ''' <summary>
    ''' Runs the whole pass in four stages: it checks the form's selections, collects the checked
    ''' display fields, processes each listed workbook and sheet, and finally restores Excel's alert
    ''' and screen settings. Col, Column and Rows are declared here, outside every loop, so a value
    ''' found for one sheet or one column stays in place until it is overwritten; in particular Col
    ''' keeps its last value whenever a name lookup finds no match, and it is 0 before the first
    ''' match.
    ''' </summary>
    Private Sub eLambda_LuhnAlgorithm_Function()
        ' 1-based sheet column holding the source values, taken as the position of the chosen
        ' field name in gCFOrderFields plus one.
        Dim Col As Integer = 0
        ' Number of columns in the active sheet's used range; results are always written one
        ' column to its right, at Column + 1.
        Dim Column As Integer = 0
        ' Number of rows in the used range; data rows are read from row 2 up to this value, row 1
        ' being treated as the header.
        Dim Rows As Integer = 0
        ' If a combo box has no selection, SelectedItem is Nothing and ToString throws. The
        ' Catch then reports it and stops the run.
        Try
            ' The checks mirror the two radio groups: Rb_SingleCol takes its column from a combo
            ' box, Rb_MultipleCol from a checked list, and Rb_Uniform additionally needs a digit
            ' count. Each failed check puts an ErrorProvider mark on the offending control and
            ' leaves before any workbook is touched.
            If Rb_SingleCol.Checked = True Then
                If Rb_Uniform.Checked = True Then
                    ' The placeholder text compares case-insensitively because of Option Compare
                    ' Text at the top of the file.
                    If Cbo_SelectFields.SelectedItem.ToString = "--Please Select Column Name--" Then
                        ErrorProvider1.SetError(Cbo_SelectFields, "Please select valid column name")
                        Exit Sub
                    End If
                    ' The digit count is needed only in the uniform case, where the row loop
                    ' compares every value's length against it.
                    If Cbo_SelectNoofDigit.SelectedItem.ToString = "--Please Select No of Digit--" Then
                        ErrorProvider1.SetError(Cbo_SelectNoofDigit, "Please select No of Digit for Validation")
                        Exit Sub
                    End If
                ElseIf Rb_Multiple.Checked = True Then
                    ' With Rb_Multiple the length is taken from each value itself, so only the
                    ' source column has to be chosen.
                    If Cbo_Mul_ColName.SelectedItem.ToString = "--Please Select Column Name--" Then
                        ErrorProvider1.SetError(Cbo_Mul_ColName, "Please select valid column name")
                        Exit Sub
                    End If
                End If
            ElseIf Rb_MultipleCol.Checked = True Then
                If Rb_Uniform.Checked = True Then
                    If Cbo_Mul_NoofDigits.SelectedItem.ToString = "--Please Select No of Digit--" Then
                        ErrorProvider1.SetError(Cbo_Mul_NoofDigits, "Please select valid column name")
                        Exit Sub
                    End If
                    ' Multi-column uniform mode needs both the digit count above and at least one
                    ' checked column, since an empty check set leaves nothing to score.
                    If Chlb_Mul_UniCol.CheckedItems.Count = 0 Then
                        ErrorProvider1.SetError(Chlb_Mul_UniCol, "Please select at least one column name")
                        Exit Sub
                    End If
                ElseIf Rb_Multiple.Checked = True Then
                    If Chlb_Mul_MulColname.CheckedItems.Count = 0 Then
                        ErrorProvider1.SetError(Chlb_Mul_MulColname, "Please select at least one column name")
                        Exit Sub
                    End If
                End If
            End If
        Catch ex As Exception
            ' No ErrorProvider mark is set on this path, so the message box is the only hint that
            ' a selection was missing.
            MessageBox.Show("Please select a value in every option before continuing.", "T-CAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End Try

        ' A fresh list replaces any earlier contents on every run and holds the display text of
        ' each checked entry in Lst_SelInputFld. An error while reading is ignored, keeping the
        ' entries added before it.
        Try
            gRESelFld_ToDis = New ArrayList
            For m As Integer = 0 To Lst_SelInputFld.Items.Count - 1
                If Lst_SelInputFld.GetItemChecked(m) Then
                    gRESelFld_ToDis.Add(Lst_SelInputFld.Items(m).ToString)
                End If
            Next
        Catch ex As Exception

        End Try

        If Rb_SingleCol.Checked = True Then
            ' Only single-column mode requires a display field; multi-column runs go ahead even
            ' when the list is empty.
            If gRESelFld_ToDis.Count = 0 Then
                MessageBox.Show("Please Select at least one field from Select Fields.", "T-CAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                ' DialogResult.None keeps the dialog open so the user can tick a field and run
                ' again.
                Me.DialogResult = DialogResult.None
                Exit Sub
            End If
        End If
        ' Outer loop over the shared workbook list; each name is matched to an open Excel window,
        ' and activating that window makes its workbook the ActiveWorkbook used by everything
        ' below.
        For wbIndex As Integer = 0 To eLambda_WorkbookNames.Count - 1
            Dim NewWb As String
            NewWb = eLambda_WorkbookNames(wbIndex).ToString  'Get sheet workbook one by one
            Try
                ' If the window cannot be activated, this workbook is skipped.
                Globals.ThisAddIn.Application.Windows(NewWb).Activate()
            Catch ex As Exception
                Continue For
            End Try
            ' s is shared state set to the full path of the workbook now active; this method does
            ' not read it afterwards.
            s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
            ' Holds the active workbook's sheet names so each requested name can be checked for
            ' presence before any cell is touched. If enumeration fails partway, the list keeps
            ' the names read so far and the rest count as missing.
            Dim sheets As ArrayList = New ArrayList()
            Try
                For Each worksheet In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                    sheets.Add(worksheet.Name)
                Next
            Catch ex As Exception

            End Try

            ' Inner loop over the requested sheet names. Every cell read and write below goes to
            ' ActiveSheet and this loop never switches sheets itself, so the name serves the
            ' presence check, the progress text and tabname.
            For r = 0 To eLambda_WorksheetNames.Count - 1
                Dim sheet As String
                sheet = eLambda_WorksheetNames(r).ToString ''' Get sheet names one by one

                ' A requested sheet that this workbook lacks is skipped after stopping the
                ' progress bar and saving, so the next name starts from a saved workbook.
                If (Not sheets.Contains(sheet)) Then
                    Call EndProgressBar()
                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                    Continue For
                End If
                ' The progress message names the sheet being worked on so the user can follow a
                ' long multi-sheet run.
                Call processThread.Show("Loading """ + sheet + """ Results...Please Wait")

                tabname = sheet + "$" 'Add $ caharctor after sheet name used for qurey in database
                ' Any error during lookup or formatting is swallowed here, and the row pass below
                ' still runs with whatever Col currently holds.
                Try
                    ' Single-column setup finds the source column and formats it before any value
                    ' is read. The uniform and Rb_Multiple branches differ only in which combo box
                    ' supplies the name.
                    If Rb_SingleCol.Checked = True Then
                        If Rb_Uniform.Checked = True Then
                            gReFirstFld = Cbo_SelectFields.SelectedItem.ToString
                            '''''''''''''''''''''''''''' Check column number from database
                            For a = 0 To gCFOrderFields.Count - 1
                                ' The name match ignores letter case because of Option Compare
                                ' Text; the first match wins and Col becomes its zero-based index
                                ' plus one. For example, a field at index 2 of gCFOrderFields maps
                                ' to sheet column 3.
                                If (gCFOrderFields(a) = Cbo_SelectFields.SelectedItem.ToString) Then
                                    Col = a + 1
                                    Exit For
                                End If
                            Next
                            Dim ColName As String = Nothing
                            ' Selecting the header cell lets Selection.Address report that
                            ' column's A1-style address; REMOVEALPHA's result then forms both ends
                            ' of the whole-column range "X:X" selected next.
                            Globals.ThisAddIn.Application.Cells.Item(1, Col).Select() 'Select Column
                            ColName = Globals.ThisAddIn.Application.Selection.Address
                            ColName = REMOVEALPHA(ColName)
                            Globals.ThisAddIn.Application.ActiveSheet.Columns(ColName + ":" + ColName).Select()
                            ' The column passes through two decimal formats and ends at "0", so
                            ' its values display as whole numbers; the scoring loop reads
                            ' cell.Value, not the displayed text.
                            Globals.ThisAddIn.Application.Selection.NumberFormat = "0.00"
                            Globals.ThisAddIn.Application.Selection.NumberFormat = "0.0"
                            Globals.ThisAddIn.Application.Selection.NumberFormat = "0"
                            ' Reselecting the single header cell drops the whole-column selection
                            ' before the workbook is saved.
                            Globals.ThisAddIn.Application.Cells.Item(1, Col).Select() 'Unselect Column
                            Globals.ThisAddIn.Application.ActiveWorkbook.Save()

                        ElseIf Rb_Multiple.Checked = True Then

                            ' Same lookup, formatting and save as the uniform branch, keyed by
                            ' Cbo_Mul_ColName instead of Cbo_SelectFields.
                            gReFirstFld = Cbo_Mul_ColName.SelectedItem.ToString
                            '''''''''''''''''''''''''''' Check column number from database
                            For a = 0 To gCFOrderFields.Count - 1
                                If (gCFOrderFields(a) = Cbo_Mul_ColName.SelectedItem.ToString) Then
                                    Col = a + 1
                                    Exit For
                                End If
                            Next

                            Dim ColName As String = Nothing
                            Globals.ThisAddIn.Application.Cells.Item(1, Col).Select() 'Select Column
                            ColName = Globals.ThisAddIn.Application.Selection.Address
                            ColName = REMOVEALPHA(ColName)
                            Globals.ThisAddIn.Application.ActiveSheet.Columns(ColName + ":" + ColName).Select()
                            Globals.ThisAddIn.Application.Selection.NumberFormat = "0.00"
                            Globals.ThisAddIn.Application.Selection.NumberFormat = "0.0"
                            Globals.ThisAddIn.Application.Selection.NumberFormat = "0"
                            Globals.ThisAddIn.Application.Cells.Item(1, Col).Select() 'Unselect Column
                            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                        End If
                    End If


                Catch ex As Exception

                End Try

                ' The progress bar starts and screen updating is switched off for the row loop;
                ' both are undone near the end of each sheet's pass.
                Call STartProgressBar()
                Globals.ThisAddIn.Application.ScreenUpdating = False


                ' NewColheader keeps the header text from CheckListOfFieldName for the audit
                ' fields, even in multi-column mode where a different header is written.
                Dim NewColheader As String = Nothing
                If Rb_SingleCol.Checked = True Then
                    If Rb_Uniform.Checked = True Then
                        ' Both counts come from the used range, so they match real sheet rows and
                        ' columns only when that range starts at A1.
                        Rows = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count
                        Column = Globals.ThisAddIn.Application.ActiveSheet.usedrange.columns.count
                        Try
                            ' The header from CheckListOfFieldName goes into row 1 of the first
                            ' column past the used range; if this fails, the header stays blank
                            ' but rows are still scored.
                            NewColheader = CheckListOfFieldName("Luhn_Validation")
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, Column + 1).Value = NewColheader
                        Catch ex As Exception

                        End Try

                        Try
                            ' Row loop: an empty source cell gets an empty result, and every other
                            ' cell gets "Valid Pattern" or "Invalid Pattern" in the same row of
                            ' the result column.
                            For k = 2 To Rows
                                Dim cell
                                cell = Globals.ThisAddIn.Application.ActiveSheet.Cells(k, Col)
                                ' Nothing covers an empty cell; the DBNull test is kept alongside
                                ' it.
                                If cell.Value Is Nothing OrElse cell.Value Is DBNull.Value Then
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(k, Column + 1).Value = ""
                                Else
                                    pan = Globals.ThisAddIn.Application.ActiveSheet.Cells(k, Col).Value
                                    ' Only spaces are stripped. Other separators, such as hyphens,
                                    ' stay in pan, and such values are flagged Invalid Pattern.
                                    pan = pan.Replace(" ", "")
                                    ' The four digit lists are shared fields, so they are cleared
                                    ' for each row to stop digits from an earlier row joining this
                                    ' row's sums.
                                    EvenAryLst.Clear()
                                    OddAryLst.Clear()
                                    EvenMulAryLst.Clear()
                                    OddMulAryLst.Clear()
                                    ' Validation1 sums the digits left as they are; Validation2
                                    ' sums the doubled ones after each product is reduced.
                                    Dim Validation1 As Integer = 0
                                    Dim Validation2 As Integer = 0

                                    ' The value must have exactly the selected number of
                                    ' characters and hold only 0–9, or it is marked invalid with
                                    ' no checksum. The combo text is converted to a number for
                                    ' this length test, so non-numeric text would throw and end
                                    ' this sheet's row loop through the Catch.
                                    If pan.Length = Cbo_SelectNoofDigit.SelectedItem.ToString AndAlso IsDigitsOnly(pan) Then
                                        ' Parity decides which positions get doubled so that,
                                        ' counting from the right, every second digit starting
                                        ' left of the last one is doubled. Here the length already
                                        ' equals the selected count, so the count's parity is the
                                        ' value's parity.
                                        If Cbo_SelectNoofDigit.SelectedItem.ToString Mod 2 = 0 Then
                                            CaseCheck = 1
                                        Else
                                            CaseCheck = 2
                                        End If
                                        If CaseCheck = 1 Then
                                            ' Even length: zero-based positions 0, 2, 4… are
                                            ' doubled and positions 1, 3, 5… are summed as they
                                            ' are. Trace "4539": '4' and '3' go to EvenAryLst,
                                            ' while 5 + 9 gives Validation1 = 14.
                                            For j = 0 To pan.Length - 1
                                                If (j Mod 2) = 0 Then
                                                    EvenAryLst.Add(pan.Chars(j))
                                                Else
                                                    Dim strd As String = Nothing
                                                    strd = pan.Chars(j)
                                                    OddAryLst.Add(strd)
                                                    Dim strd1 As Integer
                                                    strd1 = strd
                                                    ' Adding a String to an Integer here is numeric
                                                    ' addition, so each digit character contributes its
                                                    ' value rather than being concatenated.
                                                    Validation1 = Validation1 + strd
                                                End If
                                            Next

                                            ' Each stored digit is doubled, and a product of 10 or
                                            ' more is split into its tens and units characters
                                            ' before being stored. For "4539", 4 and 3 double to 8
                                            ' and 6, both under 10, so Validation2 becomes 14.
                                            For j = 0 To EvenAryLst.Count - 1
                                                Dim strE As String = Nothing
                                                strE = EvenAryLst.Item(j)
                                                Dim strE1 As Integer
                                                strE1 = strE * 2
                                                If strE1 >= 10 Then
                                                    Dim strTen As String = Nothing
                                                    strTen = strE1
                                                    ' For a product such as 14, val1 gets "1" and val2
                                                    ' gets "4", and the two are combined back into strE1
                                                    ' before it is stored.
                                                    val1 = strTen.Substring(0, 1)
                                                    val2 = strTen.Substring(1, 1)
                                                    strE1 = val1 + val2
                                                    EvenMulAryLst.Add(strE1)
                                                Else
                                                    EvenMulAryLst.Add(strE1)
                                                End If

                                            Next
                                            For j = 0 To EvenMulAryLst.Count - 1
                                                Validation2 = Validation2 + EvenMulAryLst.Item(j)
                                            Next
                                            ' The value passes when the total is a multiple of 10.
                                            ' For "4539", 14 + 14 = 28 and 28 Mod 10 = 8, so the
                                            ' row is marked "Invalid Pattern"; "18" gives 2 + 8 =
                                            ' 10 and is marked "Valid Pattern".
                                            Validation = Validation2 + Validation1
                                            If (Validation Mod 10) = 0 Then
                                                sMsg = "True"
                                            Else
                                                sMsg = "False"
                                            End If
                                        ElseIf CaseCheck = 2 Then
                                            ' Odd length: the roles swap, so EvenAryLst now holds
                                            ' the digits at positions 0, 2, 4… that are summed as
                                            ' they are, and OddAryLst holds positions 1, 3, 5… for
                                            ' doubling. Trace "125": 1 + 5 = 6 in Validation1, 2
                                            ' doubles to 4, and 6 + 4 = 10 passes.
                                            For j = 0 To pan.Length - 1
                                                If (j Mod 2) <> 0 Then
                                                    OddAryLst.Add(pan.Chars(j))
                                                Else
                                                    Dim strd As String = Nothing
                                                    strd = pan.Chars(j)
                                                    EvenAryLst.Add(strd)
                                                    Dim strd1 As Integer
                                                    strd1 = strd
                                                    Validation1 = Validation1 + strd
                                                End If
                                            Next
                                            ' Same doubling and reduction as the even case, read
                                            ' from OddAryLst and stored in OddMulAryLst.
                                            For j = 0 To OddAryLst.Count - 1
                                                Dim strE As String = Nothing
                                                strE = OddAryLst.Item(j)
                                                Dim strE1 As Integer
                                                strE1 = strE * 2
                                                If strE1 >= 10 Then
                                                    Dim strTen As String = Nothing
                                                    strTen = strE1
                                                    val1 = strTen.Substring(0, 1)
                                                    val2 = strTen.Substring(1, 1)
                                                    strE1 = val1 + val2
                                                    OddMulAryLst.Add(strE1)
                                                Else
                                                    OddMulAryLst.Add(strE1)
                                                End If
                                            Next

                                            For j = 0 To OddMulAryLst.Count - 1
                                                Validation2 = Validation2 + OddMulAryLst.Item(j)
                                            Next
                                            Validation = Validation2 + Validation1
                                            If (Validation Mod 10) = 0 Then
                                                sMsg = "True"
                                            Else
                                                sMsg = "False"
                                            End If
                                        End If
                                    Else
                                        ' A wrong length or any non-digit character gives False,
                                        ' so such cells get "Invalid Pattern" rather than a blank.
                                        sMsg = "False"
                                    End If
                                    If sMsg = "True" Then
                                        Globals.ThisAddIn.Application.ActiveSheet.Cells(k, Column + 1).Value = "Valid Pattern"
                                    Else
                                        Globals.ThisAddIn.Application.ActiveSheet.Cells(k, Column + 1).Value = "Invalid Pattern"
                                    End If

                                End If
                            Next
                            ' The workbook is saved once after every row of this column is
                            ' written; an error inside the loop skips the remaining rows as well
                            ' as this save.
                            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                        Catch ex As Exception
                        End Try

                    ElseIf Rb_Multiple.Checked = True Then
                        ' Rb_Multiple single-column pass: same header placement and row layout as
                        ' the uniform pass, but with no fixed length.
                        Rows = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count
                        Column = Globals.ThisAddIn.Application.ActiveSheet.usedrange.columns.count
                        Try
                            NewColheader = CheckListOfFieldName("Luhn_Validation")
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, Column + 1).Value = NewColheader
                        Catch ex As Exception

                        End Try


                        Try
                            For k = 2 To Rows
                                Dim cell
                                cell = Globals.ThisAddIn.Application.ActiveSheet.Cells(k, Col)
                                If cell.Value Is Nothing OrElse cell.Value Is DBNull.Value Then
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(k, Column + 1).Value = ""
                                Else
                                    pan = Globals.ThisAddIn.Application.ActiveSheet.Cells(k, Col).Value
                                    pan = pan.Replace(" ", "")
                                    EvenAryLst.Clear()
                                    OddAryLst.Clear()
                                    EvenMulAryLst.Clear()
                                    OddMulAryLst.Clear()
                                    Dim Validation1 As Integer = 0
                                    Dim Validation2 As Integer = 0

                                    ' Any run of digits is accepted, and its own length's parity
                                    ' picks the doubling pattern. CaseCheck 0 with sMsg "False"
                                    ' skips both checksum branches, so the row is marked invalid.
                                    ' A cell holding only spaces becomes an empty string, which
                                    ' passes IsDigitsOnly, takes the even branch with a total of
                                    ' 0, and is marked "Valid Pattern".
                                    If Not IsDigitsOnly(pan) Then
                                        CaseCheck = 0
                                        sMsg = "False"
                                    ElseIf pan.Length Mod 2 = 0 Then
                                        CaseCheck = 1
                                    Else
                                        CaseCheck = 2
                                    End If
                                    ' Even-length checksum, computed exactly as in the uniform
                                    ' pass above.
                                    If CaseCheck = 1 Then

                                        For j = 0 To pan.Length - 1
                                            If (j Mod 2) = 0 Then
                                                EvenAryLst.Add(pan.Chars(j))
                                            Else
                                                Dim strd As String = Nothing
                                                strd = pan.Chars(j)
                                                OddAryLst.Add(strd)
                                                Dim strd1 As Integer
                                                strd1 = strd
                                                Validation1 = Validation1 + strd
                                            End If
                                        Next

                                        For j = 0 To EvenAryLst.Count - 1
                                            Dim strE As String = Nothing
                                            strE = EvenAryLst.Item(j)
                                            Dim strE1 As Integer
                                            strE1 = strE * 2
                                            If strE1 >= 10 Then
                                                Dim strTen As String = Nothing
                                                strTen = strE1
                                                val1 = strTen.Substring(0, 1)
                                                val2 = strTen.Substring(1, 1)
                                                strE1 = val1 + val2
                                                EvenMulAryLst.Add(strE1)
                                            Else
                                                EvenMulAryLst.Add(strE1)
                                            End If

                                        Next

                                        For j = 0 To EvenMulAryLst.Count - 1
                                            Validation2 = Validation2 + EvenMulAryLst.Item(j)
                                        Next
                                        Validation = Validation2 + Validation1
                                        If (Validation Mod 10) = 0 Then
                                            sMsg = "True"
                                        Else
                                            sMsg = "False"
                                        End If
                                    ElseIf CaseCheck = 2 Then
                                        ' Odd-length checksum, computed exactly as in the uniform
                                        ' pass above.
                                        For j = 0 To pan.Length - 1
                                            If (j Mod 2) <> 0 Then
                                                OddAryLst.Add(pan.Chars(j))
                                            Else
                                                Dim strd As String = Nothing
                                                strd = pan.Chars(j)
                                                EvenAryLst.Add(strd)
                                                Dim strd1 As Integer
                                                strd1 = strd
                                                Validation1 = Validation1 + strd
                                            End If
                                        Next

                                        For j = 0 To OddAryLst.Count - 1
                                            Dim strE As String = Nothing
                                            strE = OddAryLst.Item(j)
                                            Dim strE1 As Integer
                                            strE1 = strE * 2
                                            If strE1 >= 10 Then
                                                Dim strTen As String = Nothing
                                                strTen = strE1
                                                val1 = strTen.Substring(0, 1)
                                                val2 = strTen.Substring(1, 1)
                                                strE1 = val1 + val2
                                                OddMulAryLst.Add(strE1)
                                            Else
                                                OddMulAryLst.Add(strE1)
                                            End If
                                        Next

                                        For j = 0 To OddMulAryLst.Count - 1
                                            Validation2 = Validation2 + OddMulAryLst.Item(j)
                                        Next
                                        Validation = Validation2 + Validation1
                                        If (Validation Mod 10) = 0 Then
                                            sMsg = "True"
                                        Else
                                            sMsg = "False"
                                        End If
                                    End If

                                    If sMsg = "True" Then
                                        Globals.ThisAddIn.Application.ActiveSheet.Cells(k, Column + 1).Value = "Valid Pattern"
                                    Else
                                        Globals.ThisAddIn.Application.ActiveSheet.Cells(k, Column + 1).Value = "Invalid Pattern"
                                    End If
                                End If
                            Next
                            ' Saved after the last row, as in the uniform pass.
                            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                        Catch ex As Exception
                        End Try
                    End If

                ElseIf Rb_MultipleCol.Checked = True Then
                    ' Multi-column mode repeats lookup, formatting, header and scoring once per
                    ' checked column. The used-range sizes are read again for each column after
                    ' the previous column's results were written, so each new result column lands
                    ' just right of the last one.
                    If Rb_Uniform.Checked = True Then
                        ' Columns are handled in the checked list's order and each one assigns
                        ' gReFirstFld, so after the loop it holds the last checked name.
                        For i As Integer = 0 To Chlb_Mul_UniCol.CheckedItems.Count - 1 '''''' set Column Index of Uniform value column.
                            gReFirstFld = Chlb_Mul_UniCol.CheckedItems(i).ToString
                            For a As Integer = 0 To gCFOrderFields.Count - 1
                                ' If no field name matches, Col keeps whatever value it last had
                                ' and that column is scored under the new header.
                                If (gCFOrderFields(a) = gReFirstFld) Then
                                    Col = a + 1
                                    Exit For
                                End If
                            Next

                            Dim ColName As String = Nothing
                            Globals.ThisAddIn.Application.Cells.Item(1, Col).Select() 'Select Column
                            ColName = Globals.ThisAddIn.Application.Selection.Address

                            ColName = REMOVEALPHA(ColName)
                            Globals.ThisAddIn.Application.ActiveSheet.Columns(ColName + ":" + ColName).Select()
                            Globals.ThisAddIn.Application.Selection.NumberFormat = "0.00"
                            Globals.ThisAddIn.Application.Selection.NumberFormat = "0.0"
                            Globals.ThisAddIn.Application.Selection.NumberFormat = "0"
                            Globals.ThisAddIn.Application.Cells.Item(1, Col).Select() 'Unselect Column
                            Globals.ThisAddIn.Application.ActiveWorkbook.Save()

                            ' Read after the formatting and save, so Column already counts any
                            ' result column added for an earlier checked column.
                            Rows = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count
                            Column = Globals.ThisAddIn.Application.ActiveSheet.usedrange.columns.count
                            Try
                                ' The header written is "Luhn_" followed by the source column's
                                ' name, which ties each result column to its source;
                                ' CheckListOfFieldName's result is kept only in NewColheader.
                                NewColheader = CheckListOfFieldName("Luhn_Validation")
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, Column + 1).Value = "Luhn_" + gReFirstFld
                            Catch ex As Exception

                            End Try

                            Try
                                For k = 2 To Rows
                                    Dim cell
                                    cell = Globals.ThisAddIn.Application.ActiveSheet.Cells(k, Col)
                                    If cell.Value Is Nothing OrElse cell.Value Is DBNull.Value Then
                                        Globals.ThisAddIn.Application.ActiveSheet.Cells(k, Column + 1).Value = ""
                                    Else
                                        pan = Globals.ThisAddIn.Application.ActiveSheet.Cells(k, Col).Value
                                        pan = pan.Replace(" ", "")
                                        EvenAryLst.Clear()
                                        OddAryLst.Clear()
                                        EvenMulAryLst.Clear()
                                        OddMulAryLst.Clear()
                                        Dim Validation1 As Integer = 0
                                        Dim Validation2 As Integer = 0

                                        ' Same fixed-length rule as single-column uniform mode,
                                        ' with Cbo_Mul_NoofDigits giving the length for every
                                        ' checked column.
                                        If pan.Length = Cbo_Mul_NoofDigits.SelectedItem.ToString AndAlso IsDigitsOnly(pan) Then
                                            If Cbo_Mul_NoofDigits.SelectedItem.ToString Mod 2 = 0 Then
                                                CaseCheck = 1
                                            Else
                                                CaseCheck = 2
                                            End If
                                            If CaseCheck = 1 Then
                                                For j = 0 To pan.Length - 1
                                                    If (j Mod 2) = 0 Then
                                                        EvenAryLst.Add(pan.Chars(j)) ''''''''''''''' Store even number digist in EvenArryLst
                                                    Else
                                                        Dim strd As String = Nothing
                                                        strd = pan.Chars(j)
                                                        OddAryLst.Add(strd) '''''''' Store odd digist in OddAryLst
                                                        Dim strd1 As Integer
                                                        strd1 = strd
                                                        Validation1 = Validation1 + strd  '''''''' sum of odd digit stote in Validation1
                                                    End If
                                                Next

                                                ' Doubling pass for the even-length case, reduced
                                                ' and summed just as traced for "4539" in the
                                                ' single-column pass.
                                                For j = 0 To EvenAryLst.Count - 1
                                                    Dim strE As String = Nothing
                                                    strE = EvenAryLst.Item(j)
                                                    Dim strE1 As Integer
                                                    strE1 = strE * 2
                                                    If strE1 >= 10 Then
                                                        Dim strTen As String = Nothing
                                                        strTen = strE1
                                                        val1 = strTen.Substring(0, 1)
                                                        val2 = strTen.Substring(1, 1)
                                                        strE1 = val1 + val2
                                                        EvenMulAryLst.Add(strE1)
                                                    Else
                                                        EvenMulAryLst.Add(strE1)
                                                    End If

                                                Next

                                                For j = 0 To EvenMulAryLst.Count - 1
                                                    Validation2 = Validation2 + EvenMulAryLst.Item(j)
                                                Next
                                                Validation = Validation2 + Validation1

                                                If (Validation Mod 10) = 0 Then
                                                    sMsg = "True"
                                                Else
                                                    sMsg = "False"
                                                End If
                                            ElseIf CaseCheck = 2 Then
                                                For j = 0 To pan.Length - 1
                                                    If (j Mod 2) <> 0 Then
                                                        OddAryLst.Add(pan.Chars(j))
                                                    Else
                                                        Dim strd As String = Nothing
                                                        strd = pan.Chars(j)
                                                        EvenAryLst.Add(strd)
                                                        Dim strd1 As Integer
                                                        strd1 = strd
                                                        Validation1 = Validation1 + strd
                                                    End If
                                                Next
                                                For j = 0 To OddAryLst.Count - 1
                                                    Dim strE As String = Nothing
                                                    strE = OddAryLst.Item(j)
                                                    Dim strE1 As Integer
                                                    strE1 = strE * 2
                                                    If strE1 >= 10 Then
                                                        Dim strTen As String = Nothing
                                                        strTen = strE1
                                                        val1 = strTen.Substring(0, 1)
                                                        val2 = strTen.Substring(1, 1)
                                                        strE1 = val1 + val2
                                                        OddMulAryLst.Add(strE1)
                                                    Else
                                                        OddMulAryLst.Add(strE1)
                                                    End If
                                                Next

                                                For j = 0 To OddMulAryLst.Count - 1
                                                    Validation2 = Validation2 + OddMulAryLst.Item(j)
                                                Next
                                                Validation = Validation2 + Validation1

                                                If (Validation Mod 10) = 0 Then
                                                    sMsg = "True"
                                                Else
                                                    sMsg = "False"
                                                End If
                                            End If
                                        Else
                                            sMsg = "False"
                                        End If
                                        If sMsg = "True" Then
                                            Globals.ThisAddIn.Application.ActiveSheet.Cells(k, Column + 1).Value = "Valid Pattern"
                                        Else
                                            Globals.ThisAddIn.Application.ActiveSheet.Cells(k, Column + 1).Value = "Invalid Pattern"
                                        End If

                                    End If
                                Next
                                ' One save per checked column; an error in one column's rows skips
                                ' only that column's remaining rows and save, and the loop moves
                                ' on to the next column.
                                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                            Catch ex As Exception
                            End Try

                        Next

                    ElseIf Rb_Multiple.Checked = True Then
                        ' Like the uniform multi-column loop, except that each value's own length
                        ' decides the doubling pattern, as in single-column Rb_Multiple mode.
                        For i As Integer = 0 To Chlb_Mul_MulColname.CheckedItems.Count - 1 ''' CHECKD CHECKLIST ITEM 
                            gReFirstFld = Chlb_Mul_MulColname.CheckedItems(i).ToString
                            For a As Integer = 0 To gCFOrderFields.Count - 1
                                If (gCFOrderFields(a) = gReFirstFld) Then
                                    Col = a + 1
                                    Exit For
                                End If
                            Next

                            Dim ColName As String = Nothing
                            Globals.ThisAddIn.Application.Cells.Item(1, Col).Select() 'Select Column
                            ColName = Globals.ThisAddIn.Application.Selection.Address

                            ColName = REMOVEALPHA(ColName)
                            Globals.ThisAddIn.Application.ActiveSheet.Columns(ColName + ":" + ColName).Select()
                            Globals.ThisAddIn.Application.Selection.NumberFormat = "0.00"
                            Globals.ThisAddIn.Application.Selection.NumberFormat = "0.0"
                            Globals.ThisAddIn.Application.Selection.NumberFormat = "0"
                            Globals.ThisAddIn.Application.Cells.Item(1, Col).Select() 'Unselect Column
                            Globals.ThisAddIn.Application.ActiveWorkbook.Save()

                            Rows = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count
                            Column = Globals.ThisAddIn.Application.ActiveSheet.usedrange.columns.count
                            Try
                                NewColheader = CheckListOfFieldName("Luhn_Validation")
                                ' As in the uniform loop, the header is "Luhn_" plus the source
                                ' column's name.
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, Column + 1).Value = "Luhn_" + gReFirstFld
                            Catch ex As Exception

                            End Try

                            Try
                                For k = 2 To Rows
                                    Dim cell
                                    cell = Globals.ThisAddIn.Application.ActiveSheet.Cells(k, Col)
                                    If cell.Value Is Nothing OrElse cell.Value Is DBNull.Value Then
                                        Globals.ThisAddIn.Application.ActiveSheet.Cells(k, Column + 1).Value = ""
                                    Else
                                        pan = Globals.ThisAddIn.Application.ActiveSheet.Cells(k, Col).Value
                                        pan = pan.Replace(" ", "")
                                        EvenAryLst.Clear()
                                        OddAryLst.Clear()
                                        EvenMulAryLst.Clear()
                                        OddMulAryLst.Clear()
                                        Dim Validation1 As Integer = 0
                                        Dim Validation2 As Integer = 0

                                        ' Non-digit values are marked invalid, and a value left
                                        ' empty once spaces are removed scores 0 and is marked
                                        ' valid, as in the single-column case.
                                        If Not IsDigitsOnly(pan) Then
                                            CaseCheck = 0
                                            sMsg = "False"
                                        ElseIf pan.Length Mod 2 = 0 Then
                                            CaseCheck = 1
                                        Else
                                            CaseCheck = 2
                                        End If
                                        If CaseCheck = 1 Then

                                            For j = 0 To pan.Length - 1
                                                If (j Mod 2) = 0 Then
                                                    EvenAryLst.Add(pan.Chars(j))
                                                Else
                                                    Dim strd As String = Nothing
                                                    strd = pan.Chars(j)
                                                    OddAryLst.Add(strd)
                                                    Dim strd1 As Integer
                                                    strd1 = strd
                                                    Validation1 = Validation1 + strd
                                                End If
                                            Next

                                            For j = 0 To EvenAryLst.Count - 1
                                                Dim strE As String = Nothing
                                                strE = EvenAryLst.Item(j)
                                                Dim strE1 As Integer
                                                strE1 = strE * 2
                                                If strE1 >= 10 Then
                                                    Dim strTen As String = Nothing
                                                    strTen = strE1
                                                    val1 = strTen.Substring(0, 1)
                                                    val2 = strTen.Substring(1, 1)
                                                    strE1 = val1 + val2
                                                    EvenMulAryLst.Add(strE1)
                                                Else
                                                    EvenMulAryLst.Add(strE1)
                                                End If

                                            Next

                                            For j = 0 To EvenMulAryLst.Count - 1
                                                Validation2 = Validation2 + EvenMulAryLst.Item(j)
                                            Next
                                            Validation = Validation2 + Validation1
                                            If (Validation Mod 10) = 0 Then
                                                sMsg = "True"
                                            Else
                                                sMsg = "False"
                                            End If
                                        ElseIf CaseCheck = 2 Then
                                            For j = 0 To pan.Length - 1
                                                If (j Mod 2) <> 0 Then
                                                    OddAryLst.Add(pan.Chars(j))
                                                Else
                                                    Dim strd As String = Nothing
                                                    strd = pan.Chars(j)
                                                    EvenAryLst.Add(strd)
                                                    Dim strd1 As Integer
                                                    strd1 = strd
                                                    Validation1 = Validation1 + strd
                                                End If
                                            Next

                                            For j = 0 To OddAryLst.Count - 1
                                                Dim strE As String = Nothing
                                                strE = OddAryLst.Item(j)
                                                Dim strE1 As Integer
                                                strE1 = strE * 2
                                                If strE1 >= 10 Then
                                                    Dim strTen As String = Nothing
                                                    strTen = strE1
                                                    val1 = strTen.Substring(0, 1)
                                                    val2 = strTen.Substring(1, 1)
                                                    strE1 = val1 + val2
                                                    OddMulAryLst.Add(strE1)
                                                Else
                                                    OddMulAryLst.Add(strE1)
                                                End If
                                            Next

                                            For j = 0 To OddMulAryLst.Count - 1
                                                Validation2 = Validation2 + OddMulAryLst.Item(j)
                                            Next
                                            Validation = Validation2 + Validation1
                                            If (Validation Mod 10) = 0 Then
                                                sMsg = "True"
                                            Else
                                                sMsg = "False"
                                            End If
                                        End If

                                        If sMsg = "True" Then
                                            Globals.ThisAddIn.Application.ActiveSheet.Cells(k, Column + 1).Value = "Valid Pattern"
                                        Else
                                            Globals.ThisAddIn.Application.ActiveSheet.Cells(k, Column + 1).Value = "Invalid Pattern"
                                        End If
                                    End If
                                Next
                                ' Saved once per checked column after its last row.
                                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                            Catch ex As Exception
                            End Try


                        Next
                    End If
                End If

                gReFirstFld = gReFirstFld
                ' gReSecFld takes the CheckListOfFieldName header; in multi-column mode this
                ' differs from the "Luhn_" headers actually written to the sheet.
                gReSecFld = NewColheader
                ' The result filter comes from three radio buttons; with none checked,
                ' gRePeriodType keeps its earlier value.
                If Rb_ValidPattern.Checked = True Then
                    gRePeriodType = "Show Valid Pattern"
                ElseIf Rb_InvalidPattern.Checked = True Then
                    gRePeriodType = "Show Invalid Pattern"
                ElseIf Rb_Both.Checked = True Then
                    gRePeriodType = "Show Both Pattern"
                End If

                ''''''''''''''''AuditLog
                EmptyAuditLogVariables()
                ' The AL* audit fields are filled from the matching g* globals right after
                ' EmptyAuditLogVariables runs. GFName is copied before it is set to "Luhn
                ' Algorithm" below, and globals such as gReMinVal are not assigned in this method,
                ' so they carry whatever values they last held.
                ALgRechkFunc = GFName
                ALgRetypofFunc = GFName
                ALgReFirstFld = gReFirstFld
                ALgReSecFld = gReSecFld
                ALgReMinVal = gReMinVal
                ALgReMaxVal = gReMaxVal
                ALgReIncrVal = gReIncrVal
                ALgRePeriodType = gRePeriodType
                ALgReCondtoDisp = gReCondtoDisp
                ALgReActualcond = gReActualcond
                ALgReRngFrom = gReRngFrom
                ALgReRngTo = gReRngTo
                ALgReintFld = gReintFld
                Call EndProgressBar()
                ' Closing the form does not end this method; the sheet and workbook loops keep
                ' running after it.
                Me.Close()
                ' Only single-column runs build a results view; multi-column runs go straight to
                ' autofit and save.
                If Rb_SingleCol.Checked = True Then
                    Try
                        GFName = "Luhn Algorithm"
                        Dim frm As FrmNavigate = New FrmNavigate()
                        Call STartProgressBar()

                        With frm
                            ' FrmResultsEarlyBinding, called on this form rather than on frm, must
                            ' return True before cDs is read. With an empty first table the user
                            ' is told no records exist; otherwise, and only when Rb_ExcelSheet is
                            ' checked, frm classifies and exports the results.
                            If FrmResultsEarlyBinding() = True Then
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    Call EndProgressBar()
                                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                ElseIf Rb_ExcelSheet.Checked = True Then
                                    ' Alerts and screen updating are switched off for the export;
                                    ' alerts are turned back on only after every workbook is done
                                    ' or in the Catch below.
                                    Globals.ThisAddIn.Application.DisplayAlerts = False
                                    Globals.ThisAddIn.Application.ScreenUpdating = False
                                    .LoadClassify()
                                    .ExportToExcel()
                                End If
                            Else
                                ' When the results call returns False, the cursor and screen are
                                ' restored and the whole method ends, so later sheets and
                                ' workbooks are not processed.
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                                MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Call EndProgressBar()
                                Exit Sub
                            End If
                        End With
                    Catch ex As Exception
                        ' Any export error restores the cursor, screen updating and alerts before
                        ' the method is left.
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        Call EndProgressBar()
                        Me.Close()
                        MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        ' This Exit Sub also skips the remaining sheets and workbooks.
                        Exit Sub
                    End Try

                End If
                ' Autofit runs on every column of the active sheet and then again on the column at
                ' Column + 1; in multi-column runs Column is the count read for the last checked
                ' column, so that column is the last result column.
                Globals.ThisAddIn.Application.ActiveSheet.Columns.Autofit()
                Globals.ThisAddIn.Application.Columns(Column + 1).EntireColumn.AutoFit
                ' Screen updating and the cursor are restored for each sheet, and the workbook is
                ' saved with its new result column.
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                Call EndProgressBar()
                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            Next

            ' A final save of each workbook once all its requested sheets have been handled.
            Globals.ThisAddIn.Application.ActiveWorkbook.Save()

        Next

        ' After every workbook, the progress bar is stopped and the form closed; Me.Close may
        ' already have run inside the loop.
        Call EndProgressBar()
        Me.Close()
        ' Alerts are restored here and in the export Catch. Other earlier Exit Sub paths leave
        ' DisplayAlerts as it was set.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    ''' <summary>
    ''' Returns True only when every character is one of the ASCII digits 0 to 9, so other Unicode
    ''' digits, signs, hyphens and decimal points all fail. An empty string has no character to
    ''' reject and returns True, which in Rb_Multiple mode lets an empty value reach the checksum.
    ''' </summary>
    Private Function IsDigitsOnly(ByVal value As String) As Boolean
        For Each c As Char In value
            ' IndexOf on the fixed digit string returns -1 for any character outside it, which
            ' ends the scan at the first offending character.
            If "0123456789".IndexOf(c) < 0 Then
                Return False
            End If
        Next
        Return True
    End Function

End Class

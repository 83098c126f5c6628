' Validates the Luhn form's options, then runs a Luhn checksum over every data row of one or more
' chosen worksheet columns. Each result goes into a new column to the right of the used range as
' "Valid Pattern", "Invalid Pattern" or blank, and the workbook is saved. The chosen field, result
' header and view choice are copied into g- and ALg-prefixed variables that the audit log and the
' results screen read. In single-column mode the handler then builds the results through
' FrmResultsEarlyBinding and shows them in a grid or exports them to Excel. Option Compare Text
' makes every "=" string test here case-insensitive.
Option Compare Text
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Tools
Imports System.Windows.Forms.DataVisualization.Charting
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Tools.Excel
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports Microsoft.Office.Core
Imports Word = Microsoft.Office.Interop.Word
Imports System.ComponentModel.Design.ObjectSelectorEditor
Imports System.Resources
Imports Excel = Microsoft.Office.Interop.Excel
Imports WIN_HashTagTextBox
Imports System.Threading.Thread
Imports Newtonsoft.Json
Imports Excel_ExportToExcel
Imports SolroTix.ExtensionMethods

Partial Public Class Frm_LuhnAlgorithm
    Inherits System.Windows.Forms.Form

    Private Sub Btn_Ok_Click(sender As Object, e As EventArgs) Handles Btn_Ok.Click
        ' When eLambda_Status holds "True", all of the work is handed to
        ' eLambda_LuhnAlgorithm_Function, and none of the validation, sheet writing or result
        ' display below runs. Because Option Compare Text is on, "TRUE" or "true" also matches.
        If eLambda_Status = "True" Then

            eLambda_LuhnAlgorithm_Function()
        Else

            Dim l_gReFirstFldCol As Integer
            Dim lRow As Integer
            Dim lCol As Integer
            l_gReFirstFldCol = 0
            lCol = 0
            lRow = 0

            ' Each mode combination needs its own controls to be filled before any work starts.
            ' The outer radio pair picks one or several columns. The inner pair picks Uniform,
            ' which uses one fixed digit count, or Multiple, which takes the length from each
            ' value.
            Try
                If Rb_SingleCol.Checked = True Then
                    If Rb_Uniform.Checked = True Then
                        ' The combo boxes start on placeholder items, so an unchanged combo is
                        ' caught by comparing against the placeholder text. Under Option Compare
                        ' Text this comparison ignores case.
                        If Cbo_SelectFields.SelectedItem.ToString = "--Please Select Column Name--" Then
                            ' The error icon stays next to the control and the handler exits, so
                            ' nothing on the sheet has changed yet and the user can correct the
                            ' choice and click again.
                            ErrorProvider1.SetError(Cbo_SelectFields, "Please select valid column name")
                            Exit Sub
                        End If
                        If Cbo_SelectNoofDigit.SelectedItem.ToString = "--Please Select No of Digit--" Then
                            ErrorProvider1.SetError(Cbo_SelectNoofDigit, "Please select No of Digit for Validation")
                            Exit Sub
                        End If
                    ElseIf Rb_Multiple.Checked = True Then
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
                ' If a combo has no selected item at all, SelectedItem is Nothing and ToString
                ' throws. That exception lands here, so a missing choice gives this generic
                ' message instead of an error icon.
                MessageBox.Show("Please select a value in every option before continuing.", "T-CAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End Try

            Try
                ' gRESelFld_ToDis is rebuilt from scratch on every click, holding the checked
                ' field names in list order. If the loop throws, the empty Catch leaves the list
                ' with only the names added so far.
                gRESelFld_ToDis = New ArrayList
                Dim LCount As Integer = Lst_SelInputFld.Items.Count - 1
                For i As Integer = 0 To LCount
                    If Lst_SelInputFld.GetItemChecked(i) = True Then
                        gRESelFld_ToDis.Add(Lst_SelInputFld.Items.Item(i).ToString)
                    End If
                Next
            Catch ex As Exception

            End Try

            If Rb_SingleCol.Checked = True Then
                ' Only single-column mode needs at least one display field. The multiple-column
                ' modes skip this check because they do not open the results grid.
                If gRESelFld_ToDis.Count = 0 Then
                    MessageBox.Show("Please Select at least one field from Select Fields.", "T-CAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    ' Setting DialogResult back to None keeps a modally shown form open after this
                    ' click, so the user can tick a field and retry.
                    Me.DialogResult = Windows.Forms.DialogResult.None
                    Exit Sub
                End If
            End If

            Try
                ' When an existing saved template is being updated, the modified flag is raised
                ' and the selected template row is deleted before the sheet is touched. Any
                ' failure here is ignored and processing carries on.
                If SavedTemplate_UpdateStatus = "True" Then
                    SavedTemplate_ModifiedStatus = "True"
                    Delete_SavedTemplate_SelectedRow()
                End If
            Catch ex As Exception
            End Try

            Try
                If Rb_SingleCol.Checked = True Then
                    If Rb_Uniform.Checked = True Then
                        ' The sheet column number is the field's position in gCFOrderFields plus
                        ' one, so gCFOrderFields must list the headers in sheet order starting at
                        ' column A. For example, a match at index 2 gives column 3. If no name
                        ' matches, l_gReFirstFldCol stays 0, Cells(1, 0) throws, and the empty
                        ' Catch below skips all of the formatting.
                        gReFirstFld = Cbo_SelectFields.SelectedItem.ToString
                        For i = 0 To gCFOrderFields.Count - 1
                            If gCFOrderFields.Item(i) = Cbo_SelectFields.SelectedItem.ToString Then
                                l_gReFirstFldCol = i + 1
                                Exit For
                            End If
                        Next
                        Dim SingleColActive As String = Nothing
                        ' Row 1's cell in the chosen column is selected so that its Address can be
                        ' read. REMOVEALPHA's result then becomes both ends of the whole-column
                        ' range passed to Columns.
                        Globals.ThisAddIn.Application.Cells(1, l_gReFirstFldCol).Select()
                        SingleColActive = CType(Globals.ThisAddIn.Application.Selection.Address, String)
                        SingleColActive = REMOVEALPHA(SingleColActive)
                        Globals.ThisAddIn.Application.ActiveSheet.Columns(SingleColActive + ":" + SingleColActive).Select()
                        ' The three NumberFormat assignments run one after another, so the column
                        ' is left with "0", the last format assigned.
                        Globals.ThisAddIn.Application.Selection.NumberFormat = "0.00"
                        Globals.ThisAddIn.Application.Selection.NumberFormat = "0.0"
                        Globals.ThisAddIn.Application.Selection.NumberFormat = "0"
                        Globals.ThisAddIn.Application.Cells(1, l_gReFirstFldCol).Select()
                        ' The workbook is saved right after formatting, before any Luhn results
                        ' are written.
                        Globals.ThisAddIn.Application.ActiveWorkbook.Save()

                    ElseIf Rb_Multiple.Checked = True Then
                        ' Multiple mode formats its single column exactly as Uniform mode does;
                        ' only the combo that names the column differs.
                        gReFirstFld = Cbo_Mul_ColName.SelectedItem.ToString
                        For i = 0 To gCFOrderFields.Count - 1
                            If gCFOrderFields.Item(i) = Cbo_Mul_ColName.SelectedItem.ToString Then
                                l_gReFirstFldCol = i + 1
                                Exit For
                            End If
                        Next
                        Dim MulColActive As String = Nothing
                        Globals.ThisAddIn.Application.Cells(1, l_gReFirstFldCol).Select()
                        MulColActive = CType(Globals.ThisAddIn.Application.Selection.Address, String)
                        MulColActive = REMOVEALPHA(MulColActive)
                        Globals.ThisAddIn.Application.ActiveSheet.Columns(MulColActive + ":" + MulColActive).Select()
                        Globals.ThisAddIn.Application.Selection.NumberFormat = "0.00"
                        Globals.ThisAddIn.Application.Selection.NumberFormat = "0.0"
                        Globals.ThisAddIn.Application.Selection.NumberFormat = "0"
                        Globals.ThisAddIn.Application.Cells(1, l_gReFirstFldCol).Select()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Save()

                    End If
                End If
            Catch ex As Exception

            End Try

            ' The progress bar starts and screen updating is turned off before the row loops. Each
            ' exit path below turns screen updating back on, as does the end of the handler.
            GlobalVariable1.STartProgressBar()
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Dim Value As String = Nothing

            If Rb_SingleCol.Checked = True Then
                If Rb_Uniform.Checked = True Then
                    'Run Time Create column
                    lRow = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count
                    ' UsedRange row and column counts are taken as the last data row and the last
                    ' column, which holds only when the data begins at A1. For example, data in
                    ' A1:E101 gives lRow 101 and lCol 5, so results go to column F for rows 2 to
                    ' 101.
                    lCol = Globals.ThisAddIn.Application.ActiveSheet.usedrange.columns.count
                    Try
                        Value = "Luhn_Validation"
                        ' The header written here comes from CheckListOfFieldName, and the same
                        ' Value later becomes gReSecFld. If writing the header fails, the rows are
                        ' still processed.
                        Value = CheckListOfFieldName(Value)
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, lCol + 1).Value = Value
                    Catch ex As Exception
                    End Try
                    Try
                        ' Row 1 holds headers, so checking starts at row 2. When lRow is 1 the
                        ' loop does not run and only the header is written.
                        For k = 2 To lRow
                            ' An empty source cell gets an empty result cell, so it is counted
                            ' neither as valid nor as invalid.
                            If Globals.ThisAddIn.Application.ActiveSheet.Cells(k, l_gReFirstFldCol).Value Is DBNull.Value OrElse Globals.ThisAddIn.Application.ActiveSheet.Cells(k, l_gReFirstFldCol).Value Is Nothing Then
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(k, lCol + 1).Value = ""
                            Else
                                ' The cell value is taken as text and all spaces are removed, so
                                ' "1230 0000" is checked as "12300000". Only spaces are stripped;
                                ' dashes and other characters stay and make the value fail the
                                ' digit test.
                                pan = Globals.ThisAddIn.Application.ActiveSheet.Cells(k, l_gReFirstFldCol).Value
                                pan = pan.Replace(" ", "")
                                ' pan, the four digit lists, CaseCheck, Val1, Val2, Validation and
                                ' sMsg are not locals, so they keep their values from one row to
                                ' the next. Clearing the lists here and zeroing both sums below
                                ' stops the previous row's digits from entering this row's total.
                                EvenAryLst.Clear()
                                OddAryLst.Clear()
                                EvenMulAryLst.Clear()
                                OddMulAryLst.Clear()

                                Dim AddOdd As Integer
                                Dim AddEvenMul As Integer
                                AddOdd = 0
                                AddEvenMul = 0
                                ' Uniform mode accepts only values exactly as long as the selected
                                ' digit count that are also all digits. The length is compared
                                ' with the combo text by implicit conversion, and AndAlso skips
                                ' IsDigitsOnly when the length already differs.
                                If pan.Length = Cbo_SelectNoofDigit.SelectedItem.ToString AndAlso IsDigitsOnly(pan) Then
                                    ' Once the length check has passed, the selected count equals
                                    ' pan.Length. Its parity therefore decides which string
                                    ' positions are doubled, so that the rightmost check digit is
                                    ' never doubled.
                                    If Cbo_SelectNoofDigit.SelectedItem.ToString Mod 2 = 0 Then
                                        CaseCheck = 1
                                    Else
                                        CaseCheck = 2
                                    End If
                                    If CaseCheck = 1 Then
                                        ' For an even length, the digits at even indexes counting
                                        ' from the left are doubled, and the digits at odd indexes
                                        ' are summed as they are into AddOdd. For "1230", 1 and 3
                                        ' are doubled to 2 and 6, giving 8, and 2 + 0 gives 2. The
                                        ' total of 10 makes the value valid.
                                        For i As Integer = 0 To pan.Length - 1
                                            If i Mod 2 = 0 Then
                                                EvenAryLst.Add(pan(i))
                                            Else
                                                Dim NewPan As String = Nothing
                                                NewPan = CStr(pan(i))
                                                OddAryLst.Add(NewPan)
                                                ' Only digits reach this conversion, since the
                                                ' test above also turns away any other character.
                                                Dim NewPanInt As Integer = CInt(NewPan)
                                                AddOdd += NewPan
                                            End If
                                        Next
                                        ' Each collected digit is doubled by implicit
                                        ' string-to-number conversion, giving 0 to 18, and the
                                        ' results are summed into AddEvenMul below.
                                        For i = 0 To EvenAryLst.Count - 1
                                            Dim NewPan1 As String = Nothing
                                            Dim EvenMul As Integer
                                            NewPan1 = CStr(EvenAryLst(i))
                                            EvenMul = NewPan1 * 2
                                            ' A doubled value of 10 to 18 is split into its tens
                                            ' and units characters and stored back as Val1 + Val2.
                                            ' With Val1 and Val2 holding numbers, 14 becomes 1 + 4
                                            ' = 5, which equals 14 - 9.
                                            If EvenMul >= 10 Then
                                                Dim GetMul As String = Nothing
                                                GetMul = CStr(EvenMul)
                                                Val1 = GetMul.Substring(0, 1)
                                                Val2 = GetMul.Substring(1, 1)
                                                EvenMul = Val1 + Val2
                                                EvenMulAryLst.Add(EvenMul)
                                            Else
                                                EvenMulAryLst.Add(EvenMul)
                                            End If
                                        Next
                                        For i = 0 To EvenMulAryLst.Count - 1
                                            AddEvenMul += EvenMulAryLst(i)
                                        Next
                                        ' The value passes only when the undoubled sum plus the
                                        ' doubled sum is a multiple of 10. sMsg carries the
                                        ' outcome as the text "True" or "False".
                                        Validation = AddEvenMul + AddOdd
                                        If Validation Mod 10 = 0 Then
                                            sMsg = "True"
                                        Else
                                            sMsg = "False"
                                        End If
                                    ElseIf CaseCheck = 2 Then
                                        ' For an odd length the roles swap: odd indexes are
                                        ' doubled and even indexes, including the first and last
                                        ' digits, are summed as they are. For "12344", 2 and 4
                                        ' double to 4 and 8, giving 12, and 1 + 3 + 4 gives 8. The
                                        ' total of 20 makes the value valid.
                                        For i As Integer = 0 To pan.Length - 1
                                            If i Mod 2 <> 0 Then
                                                OddAryLst.Add(pan(i))
                                            Else
                                                Dim NewPan As String = Nothing
                                                NewPan = CStr(pan(i))
                                                EvenAryLst.Add(NewPan)
                                                Dim NewPanInt As Integer = CInt(NewPan)
                                                AddOdd += NewPan
                                            End If
                                        Next
                                        ' Here OddAryLst holds the digits to double and
                                        ' OddMulAryLst their results. Despite its name, AddEvenMul
                                        ' again receives the doubled sum, and AddOdd holds the
                                        ' undoubled one.
                                        For i = 0 To OddAryLst.Count - 1
                                            Dim NewPan1 As String = Nothing
                                            Dim OddMul As Integer
                                            NewPan1 = CStr(OddAryLst(i))
                                            OddMul = NewPan1 * 2
                                            If OddMul >= 10 Then
                                                Dim GetMul As String = Nothing
                                                GetMul = CStr(OddMul)
                                                Val1 = GetMul.Substring(0, 1)
                                                Val2 = GetMul.Substring(1, 1)
                                                OddMul = Val1 + Val2
                                                OddMulAryLst.Add(OddMul)
                                            Else
                                                OddMulAryLst.Add(OddMul)
                                            End If
                                        Next
                                        For i = 0 To OddMulAryLst.Count - 1
                                            AddEvenMul += OddMulAryLst(i)
                                        Next
                                        Validation = AddEvenMul + AddOdd
                                        If Validation Mod 10 = 0 Then
                                            sMsg = "True"
                                        Else
                                            sMsg = "False"
                                        End If
                                    End If
                                Else
                                    ' A value of the wrong length, or one holding a character
                                    ' other than a digit, is marked invalid without computing
                                    ' a checksum.
                                    sMsg = "False"
                                End If
                                ' The result cell is in the same row as the source value, in the
                                ' column just past the original used range.
                                If sMsg = "True" Then
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(k, lCol + 1).Value = "Valid Pattern"
                                Else
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(k, lCol + 1).Value = "Invalid Pattern"
                                End If
                            End If
                        Next
                        ' The workbook is saved once after all rows are done. An exception in any
                        ' row ends the loop, leaves the later rows without results and skips this
                        ' save, with no message to the user.
                        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                    Catch ex As Exception

                    End Try

                ElseIf Rb_Multiple.Checked = True Then
                    'Run Time Create column
                    lRow = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count
                    ' Multiple mode writes its header and result column the same way as Uniform
                    ' mode. Only the way each value's parity is chosen differs.
                    lCol = Globals.ThisAddIn.Application.ActiveSheet.usedrange.columns.count
                    Try
                        Value = "Luhn_Validation"
                        Value = CheckListOfFieldName(Value)
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, lCol + 1).Value = Value
                    Catch ex As Exception
                    End Try
                    Try
                        ' Each non-empty row is checked against its own length, so one column can
                        ' hold values of different lengths, such as "1230" and "12344", and both
                        ' can come out valid.
                        For k = 2 To lRow
                            If Globals.ThisAddIn.Application.ActiveSheet.Cells(k, l_gReFirstFldCol).Value Is DBNull.Value OrElse Globals.ThisAddIn.Application.ActiveSheet.Cells(k, l_gReFirstFldCol).Value Is Nothing Then
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(k, lCol + 1).Value = ""
                            Else
                                pan = Globals.ThisAddIn.Application.ActiveSheet.Cells(k, l_gReFirstFldCol).Value
                                pan = pan.Replace(" ", "")
                                EvenAryLst.Clear()
                                OddAryLst.Clear()
                                EvenMulAryLst.Clear()
                                OddMulAryLst.Clear()

                                Dim AddOdd As Integer
                                Dim AddEvenMul As Integer
                                AddOdd = 0
                                AddEvenMul = 0
                                ' This mode has no fixed digit count. The parity comes from
                                ' each value's own length, so one column may mix lengths and
                                ' each value is checked on its own terms. A value holding a
                                ' character other than a digit is marked invalid.
                                If Not IsDigitsOnly(pan) Then
                                    ' CaseCheck is set to 0 so that neither checksum branch runs.
                                    ' Without it, a value left over from the previous row would
                                    ' send a non-digit value through a checksum branch and
                                    ' overwrite this "False".
                                    CaseCheck = 0
                                    sMsg = "False"
                                ElseIf pan.Length Mod 2 = 0 Then
                                    CaseCheck = 1
                                Else
                                    CaseCheck = 2
                                End If
                                ' The even-length and odd-length branches below match the Uniform
                                ' ones digit for digit. Only the way CaseCheck was chosen differs.
                                If CaseCheck = 1 Then
                                    For i As Integer = 0 To pan.Length - 1
                                        If i Mod 2 = 0 Then
                                            EvenAryLst.Add(pan(i))
                                        Else
                                            Dim NewPan As String = Nothing
                                            NewPan = CStr(pan(i))
                                            OddAryLst.Add(NewPan)
                                            Dim NewPanInt As Integer = CInt(NewPan)
                                            AddOdd += NewPan
                                        End If
                                    Next
                                    For i = 0 To EvenAryLst.Count - 1
                                        Dim NewPan1 As String = Nothing
                                        Dim EvenMul As Integer
                                        NewPan1 = CStr(EvenAryLst(i))
                                        EvenMul = NewPan1 * 2
                                        If EvenMul >= 10 Then
                                            Dim GetMul As String = Nothing
                                            GetMul = CStr(EvenMul)
                                            Val1 = GetMul.Substring(0, 1)
                                            Val2 = GetMul.Substring(1, 1)
                                            EvenMul = Val1 + Val2
                                            EvenMulAryLst.Add(EvenMul)
                                        Else
                                            EvenMulAryLst.Add(EvenMul)
                                        End If
                                    Next
                                    For i = 0 To EvenMulAryLst.Count - 1
                                        AddEvenMul += EvenMulAryLst(i)
                                    Next
                                    Validation = AddEvenMul + AddOdd
                                    If Validation Mod 10 = 0 Then
                                        sMsg = "True"
                                    Else
                                        sMsg = "False"
                                    End If
                                ElseIf CaseCheck = 2 Then
                                    For i As Integer = 0 To pan.Length - 1
                                        If i Mod 2 <> 0 Then
                                            OddAryLst.Add(pan(i))
                                        Else
                                            Dim NewPan As String = Nothing
                                            NewPan = CStr(pan(i))
                                            EvenAryLst.Add(NewPan)
                                            Dim NewPanInt As Integer = CInt(NewPan)
                                            AddOdd += NewPan
                                        End If
                                    Next
                                    For i = 0 To OddAryLst.Count - 1
                                        Dim NewPan1 As String = Nothing
                                        Dim OddMul As Integer
                                        NewPan1 = CStr(OddAryLst(i))
                                        OddMul = NewPan1 * 2
                                        If OddMul >= 10 Then
                                            Dim GetMul As String = Nothing
                                            GetMul = CStr(OddMul)
                                            Val1 = GetMul.Substring(0, 1)
                                            Val2 = GetMul.Substring(1, 1)
                                            OddMul = Val1 + Val2
                                            OddMulAryLst.Add(OddMul)
                                        Else
                                            OddMulAryLst.Add(OddMul)
                                        End If
                                    Next
                                    For i = 0 To OddMulAryLst.Count - 1
                                        AddEvenMul += OddMulAryLst(i)
                                    Next
                                    Validation = AddEvenMul + AddOdd
                                    If Validation Mod 10 = 0 Then
                                        sMsg = "True"
                                    Else
                                        sMsg = "False"
                                    End If
                                End If

                                ' Every non-empty row ends with sMsg set by this row, either by
                                ' the digit test or by a checksum branch, so no result is carried
                                ' over from an earlier row.
                                If sMsg = "True" Then
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(k, lCol + 1).Value = "Valid Pattern"
                                Else
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(k, lCol + 1).Value = "Invalid Pattern"
                                End If
                            End If
                        Next
                        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                    Catch ex As Exception

                    End Try

                End If
            ElseIf Rb_MultipleCol.Checked = True Then

                If Rb_Uniform.Checked = True Then
                    ' Each checked column is handled in turn, in CheckedItems order, with its own
                    ' lookup, formatting, save, header and row pass. gReFirstFld is left holding
                    ' the last column name processed.
                    For i As Integer = 0 To Chlb_Mul_UniCol.CheckedItems.Count - 1
                        gReFirstFld = Chlb_Mul_UniCol.CheckedItems.Item(i).ToString
                        ' The lookup compares case-insensitively. If a checked name is missing
                        ' from gCFOrderFields, l_gReFirstFldCol keeps the previous column's
                        ' number, or 0 on the first pass.
                        For Colcount1 = 0 To gCFOrderFields.Count - 1
                            If gCFOrderFields.Item(Colcount1) = gReFirstFld Then
                                l_gReFirstFldCol = Colcount1 + 1
                                Exit For
                            End If
                        Next
                        Dim MulColActive As String = Nothing
                        Globals.ThisAddIn.Application.Cells(1, l_gReFirstFldCol).Select()
                        MulColActive = CType(Globals.ThisAddIn.Application.Selection.Address, String)
                        MulColActive = REMOVEALPHA(MulColActive)
                        Globals.ThisAddIn.Application.ActiveSheet.Columns(MulColActive + ":" + MulColActive).Select()
                        Globals.ThisAddIn.Application.Selection.NumberFormat = "0.00"
                        Globals.ThisAddIn.Application.Selection.NumberFormat = "0.0"
                        Globals.ThisAddIn.Application.Selection.NumberFormat = "0"
                        Globals.ThisAddIn.Application.Cells(1, l_gReFirstFldCol).Select()
                        ' The workbook is saved after each column is formatted, so one pass can
                        ' save it many times.
                        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                        'Run Time Create column
                        lRow = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count
                        ' The used range is measured again for each column. Every output column
                        ' added by an earlier pass therefore widens the range, and each new result
                        ' column lands one further to the right. For example, data in A:E with two
                        ' checked columns gives results in F and then G.
                        lCol = Globals.ThisAddIn.Application.ActiveSheet.usedrange.columns.count
                        Try
                            Value = "Luhn_Validation"
                            Value = CheckListOfFieldName(Value)
                            ' The header written is "Luhn_" plus the source column name, for
                            ' example "Luhn_CardNo". The CheckListOfFieldName result is still
                            ' computed and ends up only in Value.
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, lCol + 1).Value = "Luhn_" + gReFirstFld
                        Catch ex As Exception
                        End Try
                        Try
                            ' The row range comes from the used range measured for this column, so
                            ' rows that belong only to earlier result columns are included.
                            For k = 2 To lRow
                                If Globals.ThisAddIn.Application.ActiveSheet.Cells(k, l_gReFirstFldCol).Value Is DBNull.Value OrElse Globals.ThisAddIn.Application.ActiveSheet.Cells(k, l_gReFirstFldCol).Value Is Nothing Then
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(k, lCol + 1).Value = ""
                                Else
                                    pan = Globals.ThisAddIn.Application.ActiveSheet.Cells(k, l_gReFirstFldCol).Value
                                    pan = pan.Replace(" ", "")
                                    EvenAryLst.Clear()
                                    OddAryLst.Clear()
                                    EvenMulAryLst.Clear()
                                    OddMulAryLst.Clear()

                                    Dim AddOdd As Integer
                                    Dim AddEvenMul As Integer
                                    AddOdd = 0
                                    AddEvenMul = 0
                                    ' The same fixed digit count from Cbo_Mul_NoofDigits applies
                                    ' to every checked column, so each column must hold values of
                                    ' that one length to pass.
                                    If pan.Length = Cbo_Mul_NoofDigits.SelectedItem.ToString AndAlso IsDigitsOnly(pan) Then
                                        If Cbo_Mul_NoofDigits.SelectedItem.ToString Mod 2 = 0 Then
                                            CaseCheck = 1
                                        Else
                                            CaseCheck = 2
                                        End If
                                        If CaseCheck = 1 Then
                                            For i1 As Integer = 0 To pan.Length - 1
                                                If i1 Mod 2 = 0 Then
                                                    EvenAryLst.Add(pan(i1))
                                                Else
                                                    Dim NewPan As String = Nothing
                                                    NewPan = CStr(pan(i1))
                                                    OddAryLst.Add(NewPan)
                                                    Dim NewPanInt As Integer = CInt(NewPan)
                                                    AddOdd += NewPan
                                                End If
                                            Next
                                            For i1 = 0 To EvenAryLst.Count - 1
                                                Dim NewPan1 As String = Nothing
                                                Dim EvenMul As Integer
                                                NewPan1 = CStr(EvenAryLst(i1))
                                                EvenMul = NewPan1 * 2
                                                If EvenMul >= 10 Then
                                                    Dim GetMul As String = Nothing
                                                    GetMul = CStr(EvenMul)
                                                    Val1 = GetMul.Substring(0, 1)
                                                    Val2 = GetMul.Substring(1, 1)
                                                    EvenMul = Val1 + Val2
                                                    EvenMulAryLst.Add(EvenMul)
                                                Else
                                                    EvenMulAryLst.Add(EvenMul)
                                                End If
                                            Next
                                            For i1 = 0 To EvenMulAryLst.Count - 1
                                                AddEvenMul += EvenMulAryLst(i1)
                                            Next
                                            Validation = AddEvenMul + AddOdd
                                            If Validation Mod 10 = 0 Then
                                                sMsg = "True"
                                            Else
                                                sMsg = "False"
                                            End If
                                        ElseIf CaseCheck = 2 Then
                                            For i1 As Integer = 0 To pan.Length - 1
                                                If i1 Mod 2 <> 0 Then
                                                    OddAryLst.Add(pan(i1))
                                                Else
                                                    Dim NewPan As String = Nothing
                                                    NewPan = CStr(pan(i1))
                                                    EvenAryLst.Add(NewPan)
                                                    Dim NewPanInt As Integer = CInt(NewPan)
                                                    AddOdd += NewPan
                                                End If
                                            Next
                                            For i1 = 0 To OddAryLst.Count - 1
                                                Dim NewPan1 As String = Nothing
                                                Dim OddMul As Integer
                                                NewPan1 = CStr(OddAryLst(i1))
                                                OddMul = NewPan1 * 2
                                                If OddMul >= 10 Then
                                                    Dim GetMul As String = Nothing
                                                    GetMul = CStr(OddMul)
                                                    Val1 = GetMul.Substring(0, 1)
                                                    Val2 = GetMul.Substring(1, 1)
                                                    OddMul = Val1 + Val2
                                                    OddMulAryLst.Add(OddMul)
                                                Else
                                                    OddMulAryLst.Add(OddMul)
                                                End If
                                            Next
                                            For i1 = 0 To OddMulAryLst.Count - 1
                                                AddEvenMul += OddMulAryLst(i1)
                                            Next
                                            Validation = AddEvenMul + AddOdd
                                            If Validation Mod 10 = 0 Then
                                                sMsg = "True"
                                            Else
                                                sMsg = "False"
                                            End If
                                        End If
                                    Else
                                        ' A value of the wrong length, or one holding any
                                        ' character other than a digit, gets "Invalid Pattern"
                                        ' without a checksum.
                                        sMsg = "False"
                                    End If
                                    If sMsg = "True" Then
                                        Globals.ThisAddIn.Application.ActiveSheet.Cells(k, lCol + 1).Value = "Valid Pattern"
                                    Else
                                        Globals.ThisAddIn.Application.ActiveSheet.Cells(k, lCol + 1).Value = "Invalid Pattern"
                                    End If
                                End If
                            Next
                            ' This save runs once per column. An exception only stops the current
                            ' column's rows, and the outer loop moves on to the next checked
                            ' column.
                            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                        Catch ex As Exception

                        End Try
                    Next

                ElseIf Rb_Multiple.Checked = True Then
                    ' Multiple-column Multiple mode combines the per-column loop above with the
                    ' per-value length rule of single-column Multiple mode.
                    For i As Integer = 0 To Chlb_Mul_MulColname.CheckedItems.Count - 1
                        gReFirstFld = Chlb_Mul_MulColname.CheckedItems.Item(i).ToString
                        For Colcount1 = 0 To gCFOrderFields.Count - 1
                            If gCFOrderFields.Item(Colcount1) = gReFirstFld Then
                                l_gReFirstFldCol = Colcount1 + 1
                                Exit For
                            End If
                        Next
                        Dim MulColActive As String = Nothing
                        Globals.ThisAddIn.Application.Cells(1, l_gReFirstFldCol).Select()
                        MulColActive = CType(Globals.ThisAddIn.Application.Selection.Address, String)
                        MulColActive = REMOVEALPHA(MulColActive)
                        Globals.ThisAddIn.Application.ActiveSheet.Columns(MulColActive + ":" + MulColActive).Select()
                        Globals.ThisAddIn.Application.Selection.NumberFormat = "0.00"
                        Globals.ThisAddIn.Application.Selection.NumberFormat = "0.0"
                        Globals.ThisAddIn.Application.Selection.NumberFormat = "0"
                        Globals.ThisAddIn.Application.Cells(1, l_gReFirstFldCol).Select()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                        'Run Time Create column
                        lRow = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count
                        lCol = Globals.ThisAddIn.Application.ActiveSheet.usedrange.columns.count
                        Try
                            Value = "Luhn_Validation"
                            Value = CheckListOfFieldName(Value)
                            ' As in the Uniform multiple-column branch, the sheet header is
                            ' "Luhn_" plus the column name, while Value keeps the
                            ' CheckListOfFieldName result.
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, lCol + 1).Value = "Luhn_" + gReFirstFld
                        Catch ex As Exception
                        End Try
                        Try
                            For k = 2 To lRow
                                If Globals.ThisAddIn.Application.ActiveSheet.Cells(k, l_gReFirstFldCol).Value Is DBNull.Value OrElse Globals.ThisAddIn.Application.ActiveSheet.Cells(k, l_gReFirstFldCol).Value Is Nothing Then
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(k, lCol + 1).Value = ""
                                Else
                                    pan = Globals.ThisAddIn.Application.ActiveSheet.Cells(k, l_gReFirstFldCol).Value
                                    pan = pan.Replace(" ", "")
                                    EvenAryLst.Clear()
                                    OddAryLst.Clear()
                                    EvenMulAryLst.Clear()
                                    OddMulAryLst.Clear()

                                    Dim AddOdd As Integer
                                    Dim AddEvenMul As Integer
                                    AddOdd = 0
                                    AddEvenMul = 0
                                    ' As in the single-column Multiple branch, setting CaseCheck
                                    ' to 0 for a non-digit value keeps the previous row's parity
                                    ' from running a checksum on it.
                                    If Not IsDigitsOnly(pan) Then
                                        CaseCheck = 0
                                        sMsg = "False"
                                    ElseIf pan.Length Mod 2 = 0 Then
                                        CaseCheck = 1
                                    Else
                                        CaseCheck = 2
                                    End If
                                    If CaseCheck = 1 Then
                                        For i1 As Integer = 0 To pan.Length - 1
                                            If i1 Mod 2 = 0 Then
                                                EvenAryLst.Add(pan(i1))
                                            Else
                                                Dim NewPan As String = Nothing
                                                NewPan = CStr(pan(i1))
                                                OddAryLst.Add(NewPan)
                                                Dim NewPanInt As Integer = CInt(NewPan)
                                                AddOdd += NewPan
                                            End If
                                        Next
                                        For i1 = 0 To EvenAryLst.Count - 1
                                            Dim NewPan1 As String = Nothing
                                            Dim EvenMul As Integer
                                            NewPan1 = CStr(EvenAryLst(i1))
                                            EvenMul = NewPan1 * 2
                                            If EvenMul >= 10 Then
                                                Dim GetMul As String = Nothing
                                                GetMul = CStr(EvenMul)
                                                Val1 = GetMul.Substring(0, 1)
                                                Val2 = GetMul.Substring(1, 1)
                                                EvenMul = Val1 + Val2
                                                EvenMulAryLst.Add(EvenMul)
                                            Else
                                                EvenMulAryLst.Add(EvenMul)
                                            End If
                                        Next
                                        For i1 = 0 To EvenMulAryLst.Count - 1
                                            AddEvenMul += EvenMulAryLst(i1)
                                        Next
                                        Validation = AddEvenMul + AddOdd
                                        If Validation Mod 10 = 0 Then
                                            sMsg = "True"
                                        Else
                                            sMsg = "False"
                                        End If
                                    ElseIf CaseCheck = 2 Then
                                        For i1 As Integer = 0 To pan.Length - 1
                                            If i1 Mod 2 <> 0 Then
                                                OddAryLst.Add(pan(i1))
                                            Else
                                                Dim NewPan As String = Nothing
                                                NewPan = CStr(pan(i1))
                                                EvenAryLst.Add(NewPan)
                                                Dim NewPanInt As Integer = CInt(NewPan)
                                                AddOdd += NewPan
                                            End If
                                        Next
                                        For i1 = 0 To OddAryLst.Count - 1
                                            Dim NewPan1 As String = Nothing
                                            Dim OddMul As Integer
                                            NewPan1 = CStr(OddAryLst(i1))
                                            OddMul = NewPan1 * 2
                                            If OddMul >= 10 Then
                                                Dim GetMul As String = Nothing
                                                GetMul = CStr(OddMul)
                                                Val1 = GetMul.Substring(0, 1)
                                                Val2 = GetMul.Substring(1, 1)
                                                OddMul = Val1 + Val2
                                                OddMulAryLst.Add(OddMul)
                                            Else
                                                OddMulAryLst.Add(OddMul)
                                            End If
                                        Next
                                        For i1 = 0 To OddMulAryLst.Count - 1
                                            AddEvenMul += OddMulAryLst(i1)
                                        Next
                                        Validation = AddEvenMul + AddOdd
                                        If Validation Mod 10 = 0 Then
                                            sMsg = "True"
                                        Else
                                            sMsg = "False"
                                        End If
                                    End If
                                    If sMsg = "True" Then
                                        Globals.ThisAddIn.Application.ActiveSheet.Cells(k, lCol + 1).Value = "Valid Pattern"
                                    Else
                                        Globals.ThisAddIn.Application.ActiveSheet.Cells(k, lCol + 1).Value = "Invalid Pattern"
                                    End If
                                End If
                            Next
                            ' An error on one column's rows skips only that column's save.
                            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                        Catch ex As Exception

                        End Try
                    Next
                End If
            End If

            gReFirstFld = gReFirstFld
            ' gReSecFld takes the last CheckListOfFieldName result from whichever branch ran. It
            ' is Nothing if no mode branch ran.
            gReSecFld = Value

            ' The user's choice of rows to show is recorded as one of three fixed strings. If none
            ' of the three buttons is checked, gRePeriodType keeps its earlier value.
            If Rb_ValidPattern.Checked = True Then
                gRePeriodType = "Show Valid Pattern"
            ElseIf Rb_InvalidPattern.Checked = True Then
                gRePeriodType = "Show Invalid Pattern"
            ElseIf Rb_Both.Checked = True Then
                gRePeriodType = "Show Both Pattern"
            End If

            EmptyAuditLogVariables()
            ' The audit variables are cleared first and then filled from the g-prefixed values.
            ' GFName is read here before the single-column path below sets it to "Luhn Algorithm",
            ' so these two fields take whatever GFName held beforehand.
            ALgRechkFunc = GFName
            ALgRetypofFunc = GFName
            ' The min, max, increment, condition, range and interval values are not set by this
            ' handler, so they carry whatever earlier steps left in them.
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
            GlobalVariable1.EndProgressBar()
            ' Closing the form does not end this method. The radio buttons are still read below to
            ' decide whether a results screen follows.
            Me.Close()
            If Rb_SingleCol.Checked = True Then
                Try
                    ' Only single-column mode builds a results screen. The multiple-column modes
                    ' go straight to the autofit at the end.
                    GFName = "Luhn Algorithm"
                    Dim GridFrm As New FrmNavigate
                    GlobalVariable1.STartProgressBar()
                    Dim gFrmNavigate As FrmNavigate = GridFrm
                    Dim blnSuccess As Boolean

                    ' A False result shows PRISAREX_Err_Msg and exits without the result
                    ' screen.
                    blnSuccess = FrmResultsEarlyBinding()
                    If blnSuccess = True Then
                        ' An empty first result table means nothing matched the chosen view. The
                        ' user is told so, and both the audit log and the grid are skipped.
                        If cDs.Tables.Item(0).Rows.Count = 0 Then
                            GlobalVariable1.EndProgressBar()
                            Globals.ThisAddIn.Application.ScreenUpdating = True
                            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                            MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End If

                        ' When Excel-sheet output is chosen, the grid data is loaded and exported
                        ' without showing the dialog. This path returns before the audit entry and
                        ' before the final autofit.
                        If Rb_ExcelSheet.Checked = True Then
                            Globals.ThisAddIn.Application.DisplayAlerts = False
                            Globals.ThisAddIn.Application.ScreenUpdating = False
                            GridFrm.LoadClassify()
                            GridFrm.ExportToExcel()
                            GlobalVariable1.EndProgressBar()
                            Globals.ThisAddIn.Application.DisplayAlerts = True
                            Globals.ThisAddIn.Application.ScreenUpdating = True
                            Exit Sub
                        End If
                    Else
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        GlobalVariable1.EndProgressBar()
                        Exit Sub
                    End If
                    GlobalVariable1.EndProgressBar()

                    ' An audit entry holding the result row count is written only when
                    ' Server_Connection.Svr_sCAAT_Active is False.
                    If Server_Connection.Svr_sCAAT_Active = False Then
                        AddToAuditLog(cDs.Tables.Item(0).Rows.Count)
                    End If
                    GridFrm.DataGridView1.DoubleBuffered(True)
                    ' ShowDialog blocks until the user closes the grid, after which the form is
                    ' disposed and the reference cleared.
                    gFrmNavigate.ShowDialog()
                    gFrmNavigate.Dispose()
                    gFrmNavigate = Nothing
                    Me.Cursor = Cursors.Default
                Catch ex As Exception
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    GlobalVariable1.EndProgressBar()
                    Me.Close()
                    MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    Exit Sub
                End Try
            End If
            ' Both the whole sheet and the column at lCol + 1 are autofitted. After a
            ' multiple-column run that column is the last result column added. Screen updating is
            ' turned back on only after this.
            Globals.ThisAddIn.Application.ActiveSheet.Columns.Autofit()
            Globals.ThisAddIn.Application.Columns(lCol + 1).EntireColumn.AutoFit()
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault

        End If    'eLambda_Status end if 
    End Sub

End Class

' Converts amount columns on the active Excel sheet between a split layout (separate debit and
' credit columns) and a signed single-column layout, depending on which options are set on the
' form. If eLambda_Status is set, all the work goes to eLambda_DebitCreditColumns_Function.
' Otherwise one of three paths runs. The split path appends Debit_ and Credit_ columns and sorts
' each row's amount into them by minus sign, Dr/Cr text or cell number format. The combine path
' writes one signed result column from two chosen columns. The multiple-pair path copies the sheet
' and calls Combine_Multiple_Column once for each adjacent column pair in a typed range. The paths
' share form-level fields such as column, row, n, d_n, c_n, debitCol1, creditCol1 and TotColCnt,
' and every path runs between StartPrB and EndPrb with screen updating turned off.
Option Compare Text
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class Frm_DebitCreditColumns
    Inherits System.Windows.Forms.Form


    Private Sub btn_OK_Click(sender As Object, e As EventArgs) Handles btn_OK.Click
        ' Option Compare Text makes this string test ignore case, so "true" also selects the
        ' delegated path. That path skips the progress bar, template handling and screen-updating
        ' changes below.
        If eLambda_Status = "True" Then
            eLambda_DebitCreditColumns_Function()
        Else
            Dim strDebitCol As String
            Dim strCreditCol As String
            Dim DrCrColNo As Integer
            Try
                ' Runs before EmptyGlobalVariables. When a saved template is being updated, it
                ' flags the template as modified and deletes its selected row. Any error here is
                ' swallowed so that the conversion still runs.
                If SavedTemplate_UpdateStatus = "True" Then
                    SavedTemplate_ModifiedStatus = "True"
                    Call Delete_SavedTemplate_SelectedRow()
                End If
            Catch ex As Exception

            End Try
            ' Setting the Integer DrCrColNo to Nothing gives 0. All three locals already hold
            ' their defaults at this point.
            Call EmptyGlobalVariables()
            strDebitCol = Nothing
            strCreditCol = Nothing
            DrCrColNo = Nothing
            ' Clears any earlier same-column warning so that it does not stay on screen during a
            ' new attempt.
            ErrorProvider1.Clear()
            ' Each exit shown below calls EndPrb: the normal end, the outer Catch, the same-column
            ' check and the odd-column check.
            Call StartPrB()
            ' Empty rows and columns are removed before any path runs. This also happens when the
            ' combine path later rejects identical debit and credit columns.
            If Chk_RemoveEmptyRowsColumns.Checked Then
                Call RemoveEmptyRows()
                Call RemoveEmptyColumns()
            End If
            ' Screen updating and the wait cursor are restored at the end of the method or in each
            ' early exit.
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlWait
            Try
                ' The three options are tested in order, so rad_OptionSplit wins over
                ' rad_OptionCombine, and the multiple-pair path runs only when neither radio
                ' button is checked.
                If rad_OptionSplit.Checked Then
                    Dim dc_cr_Col As Integer
                    Dim d_Cell2 As Integer
                    Dim C1 As Integer
                    Try
                        ' The field column is not assigned in this method before this line, so the
                        ' Debit_ header goes one past whatever column holds on entry.
                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, column + 1).value = "Debit_" & cmb_AmountColumn.SelectedItem.ToString
                        ' Column is re-read after each header is written. When the data starts in
                        ' column A and column was 5 on entry, Debit_ lands in F, column becomes 6,
                        ' Credit_ lands in G and column becomes 7. From then on, column - 1 is the
                        ' Debit_ column and column is the Credit_ column.
                        column = Globals.ThisAddIn.Application.ActiveSheet.usedrange.columns.count
                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, column + 1).value = "Credit_" & cmb_AmountColumn.SelectedItem.ToString
                        column = Globals.ThisAddIn.Application.ActiveSheet.usedrange.columns.count
                        row = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                        ' In demo mode only rows 2 to 5000 are processed, whatever the size of the
                        ' used range.
                        If gREeCAATDemo = True Then
                            If row > 5000 Then
                                row = 5000
                            End If
                        End If
                        column_Name = cmb_AmountColumn.SelectedItem.ToString
                        ' The search stops before the new Credit_ column. It has no Exit For, so
                        ' the last header that matches wins. A blank header cell is read as an empty
                        ' string.
                        For C1 = 1 To column - 1
                            If LCase(Convert.ToString(Globals.ThisAddIn.Application.ActiveSheet.cells(1, C1).value)) = LCase(column_Name) Then
                                ' If no header matches, n keeps whatever value it held before, and
                                ' the per-row reads use that column.
                                n = C1
                            End If
                        Next
                        Try
                            ' This block handles the Chk_Rep_DrCr option. It ends with GoTo
                            ' lbl_End, so the plain conversion further down is skipped.
                            If Chk_Rep_DrCr.Checked Then
                                If Rb_Symbol.Checked Then
                                    If Rb_Debit.Checked Then
                                        ' Debit or Credit chooses which new column receives the
                                        ' marked (negative) amounts. If neither is checked,
                                        ' dc_cr_Col stays at its default of 0.
                                        dc_cr_Col = column - 1
                                    Else
                                        If RB_Credit.Checked Then
                                            dc_cr_Col = column
                                        End If
                                    End If
                                    ' d_Cell2 is always the other new column. With Rb_Debit and
                                    ' column 7, negatives go to column 6 and the rest to column 7.
                                    If dc_cr_Col = column Then
                                        d_Cell2 = column - 1
                                    Else
                                        d_Cell2 = column
                                    End If
                                    Dim eCaat As Integer = Nothing
                                    ' eCaat keeps the last row index visited. The formatting step
                                    ' below uses it only to reach the two new columns.
                                    For i = 2 To row
                                        eCaat = CInt(i)
                                        Try
                                            ' Application.Cells addresses the active sheet. An
                                            ' empty source cell has a Nothing value, so ToString
                                            ' throws and that row's Try skips it, leaving both new
                                            ' cells unwritten.
                                            Dim x As String = Globals.ThisAddIn.Application.Cells(i, n).value.ToString
                                            ' String.Contains is an ordinal, case-sensitive test
                                            ' that Option Compare Text does not affect. Any hyphen
                                            ' anywhere in the text sends the row to dc_cr_Col.
                                            If x.Contains("-") Then
                                                ' Both branches of chk_RetainNeagtiveSign write the
                                                ' same values. The sign is stripped only by the
                                                ' Chk_RemoveNegSign replace that follows the loop.
                                                If chk_RetainNeagtiveSign.Checked = True Then
                                                    Globals.ThisAddIn.Application.Cells(i, dc_cr_Col).value = Globals.ThisAddIn.Application.Cells(i, n).value.ToString
                                                    Globals.ThisAddIn.Application.Cells(i, d_Cell2).value = ""
                                                Else
                                                    Globals.ThisAddIn.Application.Cells(i, dc_cr_Col).value = Globals.ThisAddIn.Application.Cells(i, n).value.ToString
                                                    Globals.ThisAddIn.Application.Cells(i, d_Cell2).value = ""
                                                End If
                                            Else
                                                If chk_RetainNeagtiveSign.Checked = True Then
                                                    Globals.ThisAddIn.Application.Cells(i, dc_cr_Col).value = ""
                                                    Globals.ThisAddIn.Application.Cells(i, d_Cell2).value = Globals.ThisAddIn.Application.Cells(i, n).value.ToString
                                                Else
                                                    Globals.ThisAddIn.Application.Cells(i, dc_cr_Col).value = ""
                                                    Globals.ThisAddIn.Application.Cells(i, d_Cell2).value = Globals.ThisAddIn.Application.Cells(i, n).value.ToString
                                                End If
                                            End If
                                        Catch ex As Exception

                                        End Try
                                    Next i
                                    Try
                                        If Chk_RemoveNegSign.Checked Then
                                            ' Alerts are turned off so that Replace raises no
                                            ' prompt, and this path does not turn them back on.
                                            ' The xlPart replace removes every hyphen in each
                                            ' whole column, header row included.
                                            Globals.ThisAddIn.Application.DisplayAlerts = False
                                            Globals.ThisAddIn.Application.Cells(1, dc_cr_Col).EntireColumn.Select
                                            Globals.ThisAddIn.Application.Selection.Replace(What:="-", Replacement:="",
LookAt:=Excel.XlLookAt.xlPart, SearchOrder:=Excel.XlSearchOrder.xlByRows, MatchCase:=False,
SearchFormat:=False, ReplaceFormat:=False)
                                            Globals.ThisAddIn.Application.Cells(1, d_Cell2).EntireColumn.Select
                                            Globals.ThisAddIn.Application.Selection.Replace(What:="-", Replacement:="",
LookAt:=Excel.XlLookAt.xlPart, SearchOrder:=Excel.XlSearchOrder.xlByRows, MatchCase:=False,
SearchFormat:=False, ReplaceFormat:=False)
                                        End If
                                    Catch ex As Exception

                                    End Try
                                    ' Formatting is left-aligned with two decimals on this path.
                                    ' If row is below 2 the loop never runs, eCaat stays 0,
                                    ' Cells(0, …) throws and the formatting is skipped.
                                    Try
                                        Globals.ThisAddIn.Application.Cells(eCaat, dc_cr_Col).EntireColumn.Select()
                                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                                        Globals.ThisAddIn.Application.Selection.NumberFormat = "0.00"
                                        Globals.ThisAddIn.Application.Cells(eCaat, d_Cell2).EntireColumn.Select()
                                        Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                                        Globals.ThisAddIn.Application.Selection.NumberFormat = "0.00"
                                    Catch ex As Exception

                                    End Try
                                Else
                                    ' The Dr/Cr text variant: rows marked Dr go to the column
                                    ' chosen by Rb_Dr_Debit or Rb_Cr_Credit, and rows marked Cr go
                                    ' to the other column.
                                    If Rb_NumberFormat.Checked Then
                                        If Rb_Dr_Debit.Checked Then
                                            dc_cr_Col = column - 1
                                        Else
                                            If Rb_Cr_Credit.Checked Then
                                                dc_cr_Col = column
                                            End If
                                        End If
                                        If dc_cr_Col = column Then
                                            d_Cell2 = column - 1
                                        Else
                                            d_Cell2 = column
                                        End If
                                        Dim eCaat As Integer = Nothing
                                        For i = 2 To row
                                            eCaat = CInt(i)
                                            Try
                                                Dim x As String = Globals.ThisAddIn.Application.Cells(i, n).value.ToString
                                                ' Contains is case-sensitive, and Dr is tested
                                                ' first, so a value holding both markers is treated
                                                ' as Dr. Rows with neither marker leave both new
                                                ' cells empty.
                                                If Globals.ThisAddIn.Application.Cells(i, n).value.ToString.Contains("Dr") Then
                                                    ' Only the marker is removed. For example, "150.00
                                                    ' Dr" becomes "-150.00 " with its trailing space,
                                                    ' and a Cr value is written unsigned without its
                                                    ' marker.
                                                    Globals.ThisAddIn.Application.Cells(i, dc_cr_Col).value = "-" & Globals.ThisAddIn.Application.Cells(i, n).value.ToString.Replace("Dr", "")
                                                    Globals.ThisAddIn.Application.Cells(i, d_Cell2).value = ""
                                                ElseIf Globals.ThisAddIn.Application.Cells(i, n).value.ToString.Contains("Cr") Then
                                                    Globals.ThisAddIn.Application.Cells(i, dc_cr_Col).value = ""
                                                    Globals.ThisAddIn.Application.Cells(i, d_Cell2).value = Globals.ThisAddIn.Application.Cells(i, n).value.ToString.Replace("Cr", "")
                                                End If
                                            Catch ex As Exception

                                            End Try
                                        Next i
                                        Try
                                            Globals.ThisAddIn.Application.Cells(eCaat, dc_cr_Col).EntireColumn.Select()
                                            Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                                            Globals.ThisAddIn.Application.Selection.NumberFormat = "0.00"
                                            Globals.ThisAddIn.Application.Cells(eCaat, d_Cell2).EntireColumn.Select()
                                            Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                                            Globals.ThisAddIn.Application.Selection.NumberFormat = "0.00"
                                        Catch ex As Exception

                                        End Try
                                    End If
                                End If
                                ' Jumps past the plain conversion to save the workbook and close
                                ' the form.
                                GoTo lbl_End
                            End If
                        Catch ex As Exception

                        End Try
                        ' The plain conversion runs when Chk_Rep_DrCr is not checked. Its symbol
                        ' branch splits rows exactly as the loop above does, but formats the
                        ' columns right-aligned.
                        If Rb_Symbol.Checked Then
                            If Rb_Debit.Checked Then
                                dc_cr_Col = column - 1
                            Else
                                If RB_Credit.Checked Then
                                    dc_cr_Col = column
                                End If
                            End If
                            If dc_cr_Col = column Then
                                d_Cell2 = column - 1
                            Else
                                d_Cell2 = column
                            End If

                            ' Unlike the loop above, this loop does not track the last row.
                            ' Formatting below addresses each column through row 1.
                            For i = 2 To row
                                Try
                                    Dim x As String = Globals.ThisAddIn.Application.Cells(i, n).value.ToString
                                    If x.Contains("-") Then
                                        If chk_RetainNeagtiveSign.Checked = True Then
                                            Globals.ThisAddIn.Application.Cells(i, dc_cr_Col).value = Globals.ThisAddIn.Application.Cells(i, n).value.ToString
                                            Globals.ThisAddIn.Application.Cells(i, d_Cell2).value = ""
                                        Else
                                            Globals.ThisAddIn.Application.Cells(i, dc_cr_Col).value = Globals.ThisAddIn.Application.Cells(i, n).value.ToString
                                            Globals.ThisAddIn.Application.Cells(i, d_Cell2).value = ""
                                        End If
                                    Else
                                        If chk_RetainNeagtiveSign.Checked = True Then
                                            Globals.ThisAddIn.Application.Cells(i, dc_cr_Col).value = ""
                                            Globals.ThisAddIn.Application.Cells(i, d_Cell2).value = Globals.ThisAddIn.Application.Cells(i, n).value.ToString
                                        Else
                                            Globals.ThisAddIn.Application.Cells(i, dc_cr_Col).value = ""
                                            Globals.ThisAddIn.Application.Cells(i, d_Cell2).value = Globals.ThisAddIn.Application.Cells(i, n).value.ToString
                                        End If
                                    End If
                                Catch ex As Exception

                                End Try
                            Next i
                            ' As above, every hyphen in both whole columns is removed, and
                            ' DisplayAlerts stays False.
                            Try
                                If Chk_RemoveNegSign.Checked Then
                                    Globals.ThisAddIn.Application.DisplayAlerts = False
                                    Globals.ThisAddIn.Application.Cells(1, dc_cr_Col).EntireColumn.Select
                                    Globals.ThisAddIn.Application.Selection.Replace(What:="-", Replacement:="",
    LookAt:=Excel.XlLookAt.xlPart, SearchOrder:=Excel.XlSearchOrder.xlByRows, MatchCase:=False,
    SearchFormat:=False, ReplaceFormat:=False)
                                    Globals.ThisAddIn.Application.Cells(1, d_Cell2).EntireColumn.Select
                                    Globals.ThisAddIn.Application.Selection.Replace(What:="-", Replacement:="",
    LookAt:=Excel.XlLookAt.xlPart, SearchOrder:=Excel.XlSearchOrder.xlByRows, MatchCase:=False,
    SearchFormat:=False, ReplaceFormat:=False)
                                End If
                            Catch ex As Exception

                            End Try
                            Try
                                Globals.ThisAddIn.Application.Cells(1, dc_cr_Col).EntireColumn.Select()
                                Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                                Globals.ThisAddIn.Application.Selection.NumberFormat = "0.00"
                                Globals.ThisAddIn.Application.Cells(1, d_Cell2).EntireColumn.Select()
                                Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                                Globals.ThisAddIn.Application.Selection.NumberFormat = "0.00"
                            Catch ex As Exception

                            End Try
                        Else
                            ' The number-format variant sorts rows by the source cell's
                            ' NumberFormat rather than by its text.
                            If Rb_NumberFormat.Checked Then
                                If Rb_Dr_Debit.Checked Then
                                    dc_cr_Col = column - 1
                                Else
                                    If Rb_Cr_Credit.Checked Then
                                        dc_cr_Col = column
                                    End If
                                End If
                                If dc_cr_Col = column Then
                                    d_Cell2 = column - 1
                                Else
                                    d_Cell2 = column
                                End If

                                For i = 2 To row
                                    Try
                                        ' Empty or DBNull cells are skipped, leaving both new
                                        ' cells blank. Or evaluates both tests, which is harmless
                                        ' here.
                                        If Globals.ThisAddIn.Application.Cells(i, n).value Is System.DBNull.Value Or Globals.ThisAddIn.Application.Cells(i, n).value Is Nothing Then
                                        Else
                                            ' Only an exact match with this format string,
                                            ' ignoring case under Option Compare Text, counts as
                                            ' Dr. Every other non-empty row goes to d_Cell2. Only
                                            ' the raw value is copied, not the formatted text, and
                                            ' the other new cell is left empty.
                                            If Globals.ThisAddIn.Application.Cells(i, n).NumberFormat = """""0.00"" Dr""" Then
                                                Globals.ThisAddIn.Application.Cells(i, dc_cr_Col).value = Globals.ThisAddIn.Application.Cells(i, n).value.ToString
                                            Else
                                                Globals.ThisAddIn.Application.Cells(i, d_Cell2).value = Globals.ThisAddIn.Application.Cells(i, n).value.ToString
                                            End If
                                        End If
                                    Catch ex As Exception

                                    End Try
                                Next i
                            End If
                        End If
                    Catch ex As Exception

                    End Try
' Reached by the GoTo or after the plain conversion, including after an exception caught in the
' block above.
lbl_End:
                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                    ' Close does not end the handler. Execution continues to the selection,
                    ' AutoFit and EndPrb after the If.
                    Call Me.Close()
                ElseIf rad_OptionCombine.Checked Then
                    ' Under Option Compare Text, names that differ only in case are treated as the
                    ' same column. The check happens after the empty-row removal and template
                    ' deletion have already run.
                    If cmb_DebitColumn.SelectedItem.ToString = cmb_CreditColumn.SelectedItem.ToString Then
                        Call EndPrb()
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        ErrorProvider1.SetError(cmb_DebitColumn, "Both the Selected Debit and Credit column is Same")
                        Exit Sub
                    Else
                        Dim dc_cr_Col As Integer
                        Dim C1 As Integer
                        Dim d_Cell2 As Integer
                        If Rb_minusdebit.Checked Then
                            dc_cr_Col = column - 1
                        Else
                            If Rb_minuscredit.Checked Then
                                dc_cr_Col = column
                            End If
                        End If
                        If dc_cr_Col = column Then
                            d_Cell2 = column - 1
                        Else
                            d_Cell2 = column
                        End If
                        'Result Column
                        Try

                            ' The result header comes from CheckListOfFieldName and is written one
                            ' past the current value of column, which this path does not
                            ' recompute.
                            Dim strDrCr As String = GlobalVariable1.CheckListOfFieldName("DR_CR")
                            Globals.ThisAddIn.Application.ActiveSheet.cells(1, column + 1).value = strDrCr
                            ' Counting the used-range columns gives the new header's index only
                            ' when the data starts in column A.
                            DrCrColNo = Globals.ThisAddIn.Application.ActiveSheet.usedrange.columns.count
                            strDebitCol = cmb_DebitColumn.SelectedItem.ToString
                            strCreditCol = cmb_CreditColumn.SelectedItem.ToString
                            ' Unlike the split path, Exit For makes the first matching header win.
                            ' If nothing matches, d_n keeps its earlier value.
                            For C1 = 1 To column
                                If LCase(Convert.ToString(Globals.ThisAddIn.Application.ActiveSheet.cells(1, C1).value)) = LCase(strDebitCol) Then
                                    d_n = C1
                                    Exit For
                                End If
                            Next
                            ' Credit is looked up the same way. It is a separate search, so it can
                            ' find a column to the left of the debit column.
                            For C1 = 1 To column
                                If LCase(Convert.ToString(Globals.ThisAddIn.Application.ActiveSheet.cells(1, C1).value)) = LCase(strCreditCol) Then
                                    c_n = C1
                                    Exit For
                                End If
                            Next
                            ' Row is not recomputed on this path. The loop runs to the value the
                            ' field holds on entry, with no demo cap applied here.
                            For i = 2 To row
                                ' An empty cell converts to 0. Non-numeric text throws inside the
                                ' per-row Try, so only that row is skipped.
                                Try
                                    Dim dtdebit As Double = CDbl(Globals.ThisAddIn.Application.Cells(i, d_n).value)
                                    Dim dtcredit As Double = CDbl(Globals.ThisAddIn.Application.Cells(i, c_n).value)
                                    If Rb_minusdebit.Checked Then
                                        ' Minus-debit rule. With debit 100 and credit 40 the
                                        ' result is -60. With debit 0 and credit 40 it is 40. With
                                        ' debit 100 and credit 0 it is "-100", written as text
                                        ' formatted by CStr in the current culture. A negative
                                        ' debit is kept as a number.
                                        If dtdebit <> 0 And dtcredit <> 0 Then
                                            Dim c As Double
                                            c = dtcredit - dtdebit
                                            Globals.ThisAddIn.Application.Cells(i, DrCrColNo).value = c
                                        ElseIf dtdebit = 0 Then
                                            Globals.ThisAddIn.Application.Cells(i, DrCrColNo).value = dtcredit
                                        Else
                                            If dtdebit < 0 Then
                                                Globals.ThisAddIn.Application.Cells(i, DrCrColNo).value = dtdebit
                                            Else
                                                Globals.ThisAddIn.Application.Cells(i, DrCrColNo).value = "-" & CStr(dtdebit)
                                            End If
                                        End If
                                    ElseIf Rb_minuscredit.Checked Then
                                        ' This mirrors the minus-debit rule with the columns
                                        ' swapped. With credit 100 and debit 40 the result is -60.
                                        ' With credit 100 and debit 0 it is "-100".
                                        If dtcredit <> 0 And dtdebit <> 0 Then
                                            Dim c As Double
                                            c = dtdebit - dtcredit
                                            Globals.ThisAddIn.Application.Cells(i, DrCrColNo).value = c
                                        ElseIf dtcredit = 0 Then
                                            Globals.ThisAddIn.Application.Cells(i, DrCrColNo).value = dtdebit
                                        Else
                                            If dtcredit < 0 Then
                                                Globals.ThisAddIn.Application.Cells(i, DrCrColNo).value = dtcredit
                                            Else
                                                Globals.ThisAddIn.Application.Cells(i, DrCrColNo).value = "-" & CStr(dtcredit)
                                            End If
                                        End If
                                    End If
                                Catch ex As Exception

                                End Try
                            Next
                            ' Saving and closing happen only when the whole Try succeeds. The
                            ' Close after the Try closes the form even when it fails.
                            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                            Call Me.Close()
                        Catch ex As Exception

                        End Try

                        Call Me.Close()
                    End If
                ElseIf Chk_CombineMultipleDrCr.Checked Then
                    ' This path works on a copy so that the original sheet stays untouched.
                    ' Worksheet.Copy makes the new copy the active sheet, which all the later
                    ' unqualified calls then use.
                    Dim newSheetName As String = Nothing
                    Dim SheetName As String = Globals.ThisAddIn.Application.ActiveSheet.Name
                    Globals.ThisAddIn.Application.Sheets(SheetName).Copy(After:=Globals.ThisAddIn.Application.Sheets(SheetName))
                    ' Renaming can fail, for example when "Ext_" plus the name is already taken or
                    ' exceeds Excel's 31-character limit. In that case "ExtractedSheet" is tried
                    ' instead, and a second failure reaches the outer Catch with the copy left in
                    ' place.
                    Try
                        newSheetName = "Ext_" & SheetName
                        Globals.ThisAddIn.Application.ActiveSheet.Name = newSheetName
                    Catch ex As Exception
                        newSheetName = "ExtractedSheet"
                        Globals.ThisAddIn.Application.ActiveSheet.Name = newSheetName
                    End Try
                    Dim from As String = ""
                    from = txt_selectRange.Text
                    ' The typed text, such as "B:G", is resolved on the copy. Text that is not a
                    ' valid range throws to the outer Catch.
                    Dim rng = CType(Globals.ThisAddIn.Application.ActiveSheet.Range(from), Excel.Range)
                    Dim tot = rng.Columns.Count()
                    Dim colCounter As Integer = 0
                    ' Columns must pair up. B:G has 6 columns, giving a remainder of 0 and
                    ' TotColCnt 3. B:F has 5, so the copy is deleted and the user is told.
                    Dim [rem] As Integer = tot Mod 2
                    TotColCnt = tot / 2
                    If [rem] = 0 Then

                    Else
                        Globals.ThisAddIn.Application.DisplayAlerts = False
                        Globals.ThisAddIn.Application.ActiveSheet.Delete()
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Call EndPrb()
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        MessageBox.Show("Selected range columns are not even number.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                    Dim debit_ As String = Nothing
                    Dim credit_ As String = Nothing
                    Try
                        ' From is replaced by REMOVEALPHA's result. The text before its first
                        ' colon is then treated as a column reference, and row 1 of that column
                        ' gives debitColNo.
                        from = REMOVEALPHA(from)
                        Dim rangeLength As String() = from.Split(New Char() {":"c})
                        debit_ = rangeLength(0)
                        credit_ = debit_
                    Catch ex As Exception

                    End Try
                    Dim debitColNo As Integer = Globals.ThisAddIn.Application.Range(debit_ & "1").Column
                    For c1 = 1 To TotColCnt
                        ' Column numbers are stepped from the first column of the range, so pairs
                        ' follow on: B:G gives B/C, D/E, F/G, and AA:AD gives AA/AB, AC/AD.
                        ' Application.Cells refers to the active sheet, which is the copy. Row 1
                        ' supplies the header names for each pair.
                        debitCol1 = Globals.ThisAddIn.Application.Cells(1, debitColNo).Value
                        creditCol1 = Globals.ThisAddIn.Application.Cells(1, debitColNo + 1).Value
                        ' Called once per pair, after debitCol1 and creditCol1 hold that pair's
                        ' row-1 headers.
                        Call Combine_Multiple_Column()
                        debitColNo = debitColNo + 2
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    ' From now holds REMOVEALPHA's result, not the text typed into
                    ' txt_selectRange. DisplayAlerts is left False so that the delete raises no
                    ' prompt.
                    Globals.ThisAddIn.Application.Columns(from).Delete()
                    Globals.ThisAddIn.Application.Range("A1").Select
                    Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()
                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                    Globals.ThisAddIn.Application.Range("A1").Select
                    Globals.ThisAddIn.Application.Cells(1, 1).Select
                End If
                ' Runs after every path that reaches the end of the If, including the split and
                ' combine paths after their forms have closed.
                Globals.ThisAddIn.Application.Cells(1, 1).Select
                Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()
                Call EndPrb()
            Catch ex As Exception
                ' Any exception not caught inside a path ends here, and the progress bar, screen
                ' updating and cursor are restored before returning.
                Call EndPrb()
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                Exit Sub
            End Try
            ' Restores the UI on normal completion. The early exits above do the same before
            ' leaving.
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
        End If
    End Sub

End Class

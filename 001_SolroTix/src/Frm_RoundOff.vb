' Rounds the values of chosen numeric columns on the active Excel sheet, either into a new helper
' column per field or back over the field's own values. Load fills the checked list with the
' fields in gCFNum, in the order of gCFOrderFields. Btn_OK_Click then handles each checked field:
' it writes a header in the first empty column, puts a ROUND, ROUNDUP, ROUNDDOWN, EVEN or ODD
' formula in row 2, fills it down and turns the results into fixed values. In existing-column mode
' those values are pasted over the source and the helper is deleted; in new-column mode with the
' next-to option, a second pass cuts each helper and inserts it just right of its source. Column
' positions come from the order of gCFOrderFields and from header searches in row 1, so the
' sheet's headers must match those field names.
Option Compare Text
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports VB = Microsoft.VisualBasic
Public Class Frm_RoundOff

    ''' <summary>
    ''' Runs when the form loads: it gives up early when no numeric field exists, otherwise lists
    ''' the numeric fields and sets a default of one decimal place. Any exception in the body is
    ''' caught and ignored, so a failure leaves the list partly filled and the form still open.
    ''' </summary>
    Private Sub Frm_RoundOff_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' QuickTip receives the same text whichever product state flag is set.
        If eCAAT_BI_SelectState = True Then
            QuickTip = "Round Off"
        ElseIf eCAAT_TS_SelectState = True Then
            QuickTip = "Round Off"
        Else
            QuickTip = "Round Off"
        End If

        Try

            Call Stylize(Me)
            '----------------------------------------------------------------------------
            '------------Check and count Number field available or not--------------------------
            '----------------------------------------------------------------------------

            If gCFNum.Count = 0 Then
                MessageBox.Show("No numeric fields are available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' Disposing the form from inside Load ends it before the list is filled; DoEvents
                ' lets pending window messages run before the handler returns.
                Me.Dispose()
                System.Windows.Forms.Application.DoEvents()
                Return
            End If

            ' Only fields present in both gCFOrderFields and gCFNum are added, in gCFOrderFields
            ' order, so the list follows the sheet's field order rather than gCFNum's. Clearing
            ' first keeps a reload from listing fields twice.
            Cbo_NumericFld.Items.Clear()
            For i As Integer = 0 To gCFOrderFields.Count - 1
                If gCFNum.Contains(gCFOrderFields(i)) Then
                    Cbo_NumericFld.Items.Add(gCFOrderFields(i))
                End If
            Next

            '-------------------Default Decimal Place--------------------
            Txt_DecimalPlace.Text = 1

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Applies the chosen rounding to every checked field, one field at a time, and saves the
    ''' workbook after each. For new columns placed next to the source, it then runs a second pass
    ''' that moves each helper beside its field. It ends by autofitting columns, closing the form
    ''' and turning alerts and screen updating back on.
    ''' </summary>
    Private Sub Btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_OK.Click
        ' Alerts are off so that deleting columns and saving raise no prompts, and screen updating
        ' is off so that the many Select calls below do not redraw the sheet.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        If Cbo_NumericFld.CheckedItems.Count = 0 Then
            MessageBox.Show("Please select valid column", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' Only emptiness is checked; the trimmed text is placed verbatim as the digits argument of
        ' the formula, so "2" yields ROUND(RC[-4],2).
        If Trim(Txt_DecimalPlace.Text) = "" Then
            MessageBox.Show("Please enter Decimal place", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Call STartProgressBar()
        ' Each checked field goes through the same steps. i also counts how many helper columns
        ' earlier passes have already appended, which the new-column offset needs.
        For i As Integer = 0 To Cbo_NumericFld.CheckedItems.Count - 1
            Dim FName As String
            FName = Cbo_NumericFld.CheckedItems(i).ToString
            ' Characters other than letters, digits and underscore are stripped for the header
            ' name, so "Net Amount (Rs)" gives the header Round_NetAmountRs. The unstripped name
            ' is still used to find the source header.
            FName = System.Text.RegularExpressions.Regex.Replace(FName, "[^A-Za-z0-9_]", "")
            Dim ColName As String = Nothing
            ' The two branches differ after the helper is filled: new-column mode keeps it, while
            ' existing-column mode copies it back over the source and deletes it.
            If Rb_NewColumn.Checked = True Then
                Try
                    Dim lastcol As Integer = 0
                    Dim lastrow As Integer = 0
                    Dim FormatCells As Microsoft.Office.Interop.Excel.Range
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    ' The used range's first column plus its width gives the last used column, so
                    ' lastcol is the first empty column after it.
                    Dim LastColumn As Long = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Column + Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count - 1
                    ' LastColn is the used range's row count and serves as the last row to fill;
                    ' it matches the sheet's last row only when the used range begins in row 1.
                    Dim LastColn As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                    lastcol = LastColumn + 1
                    ' The prefix follows the rounding mode. The second pass rebuilds this same
                    ' name to find the helper again, so both places must stay in step.
                    If Rb_Round.Checked = True Then
                        '-------------New Column Addition---------------
                        ColName = "Round_" & FName

                    ElseIf Rb_RoundUp.Checked = True Then
                        ColName = "RoundUp_" & FName
                    ElseIf Rb_RoundDown.Checked = True Then
                        ColName = "RoundDown_" & FName
                    ElseIf Rb_RoundEven.Checked = True Then
                        ColName = "RoundEven_" & FName
                    ElseIf Rb_RoundOdd.Checked = True Then
                        ColName = "RoundOdd_" & FName
                    End If

                    ' The header goes in row 1 of the first empty column, in bold, and is what the
                    ' later Find calls look for.
                    FormatCells = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, lastcol)
                    FormatCells.Value = ColName
                    FormatCells = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, lastcol)
                    FormatCells.font.bold = True


                    ' gReFirstFld holds the field's unstripped name, matched against
                    ' gCFOrderFields below, and gReSecFld holds the digits text for the formula.
                    gReFirstFld = Cbo_NumericFld.CheckedItems(i).ToString
                    gReSecFld = Trim(Txt_DecimalPlace.Text)

                    Try
                        ' Turns the field's position into a relative column offset from the new
                        ' column back to the source. Example: with five fields in A to E and the
                        ' field at index 1 (B), the first pass gives 1 - 5 = -4, so the helper in
                        ' F points at B. On the second pass i = 1 and one helper already sits in
                        ' F, so the new helper lands in G and the extra -1 keeps it aimed
                        ' correctly. This holds only when the sheet's columns follow
                        ' gCFOrderFields from column A with nothing beyond them.
                        Dim colorder As Integer = gCFOrderFields.Count
                        For currentcol As Integer = 0 To gCFOrderFields.Count - 1
                            ' Option Compare Text makes this comparison ignore case.
                            If gCFOrderFields(currentcol).ToString = gReFirstFld Then
                                lastrow = currentcol - colorder
                            End If
                        Next
                        lastrow = lastrow - i
                    Catch ex As Exception
                    End Try

                    ' RC[n] in R1C1 notation means the same row, n columns across, so
                    ' "=ROUND(RC[-4],1)" in F2 reads B2 and keeps that shape when filled down.
                    FormatCells = Globals.ThisAddIn.Application.ActiveSheet.Cells(2, lastcol)
                    FormatCells.Select()
                    ' With 1 digit, 2.46 gives 2.5 under ROUND, 2.5 under ROUNDUP and 2.4 under
                    ' ROUNDDOWN. EVEN and ODD round away from zero to the next even or odd
                    ' integer, so 2.3 gives 4 and 3.
                    If Rb_Round.Checked = True Then
                        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=ROUND(RC[" & lastrow & "]," & gReSecFld & ")"
                    ElseIf Rb_RoundUp.Checked = True Then
                        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=ROUNDUP(RC[" & lastrow & "]," & gReSecFld & ")"
                    ElseIf Rb_RoundDown.Checked = True Then
                        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=ROUNDDOWN(RC[" & lastrow & "]," & gReSecFld & ")"
                    ElseIf Rb_RoundEven.Checked = True Then
                        ' EVEN and ODD take no digits argument, so gReSecFld is not used in these
                        ' two modes; the radio handlers disable the decimal box for the same
                        ' reason.
                        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=EVEN(RC[" & lastrow & "])"
                    ElseIf Rb_RoundOdd.Checked = True Then
                        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=ODD(RC[" & lastrow & "])"
                    End If

                    ' Row 2 of the new column is reselected so that the Find below starts just
                    ' after it.
                    FormatCells = Globals.ThisAddIn.Application.ActiveSheet.Cells(2, lastcol)
                    FormatCells.Select()
                    ' Finds the header just written, so its address can give the column letter for
                    ' the A1-style ranges below. Find searches after the active cell and wraps,
                    ' and xlWhole matches ColName only as the whole cell.
                    Globals.ThisAddIn.Application.Cells.Find(What:=ColName, _
                                                                After:=Globals.ThisAddIn.Application.ActiveCell, _
                                                                LookIn:=XlFindLookIn.xlFormulas, _
                                                                LookAt:=Microsoft.Office.Interop.Excel.XlLookAt.xlWhole, SearchOrder:=XlSearchOrder.xlByRows, _
                                                                SearchDirection:=Microsoft.Office.Interop.Excel.XlSearchDirection.xlNext, MatchCase:=False, _
                                                                SearchFormat:=False).Select()
                    ' The address has the form "$F$1"; REMOVEALPHA's result is used as a bare
                    ' column letter in the ranges that follow.
                    Dim h_name = Globals.ThisAddIn.Application.Selection.Address

                    h_name = REMOVEALPHA(h_name)
                    FormatCells = Globals.ThisAddIn.Application.ActiveSheet.Cells(2, lastcol)
                    FormatCells.Select()
                    ' Fills the row-2 formula down to the last used row; with F as the column and
                    ' LastColn 101, the range is F2:F101.
                    Globals.ThisAddIn.Application.Selection.AutoFill(Destination:=Globals.ThisAddIn.Application.Range("" & h_name & "2:" & h_name & "" & LastColn & ""))
                    Globals.ThisAddIn.Application.Columns("" & h_name & ":" & h_name & "").Select()
                    ' Copying the column and pasting values onto itself turns the formulas into
                    ' fixed numbers, so later moving or deleting columns cannot change the
                    ' results.
                    Globals.ThisAddIn.Application.Selection.Copy()
                    Globals.ThisAddIn.Application.Range("" & h_name & "1").Select()
                    Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=XlPasteType.xlPasteValues, _
                          Operation:=Constants.xlNone, _
                          SkipBlanks:=False, _
                          Transpose:=False)
                    ' Clearing CutCopyMode ends copy mode, so the next Select or Cut does not act
                    ' on the old clipboard.
                    Globals.ThisAddIn.Application.CutCopyMode = False
                    Globals.ThisAddIn.Application.Columns("" & h_name & ":" & h_name & "").Select()
                    ' After the values are fixed, any cell whose content contains #Div/0!, in any
                    ' case, is set to 0.
                    Globals.ThisAddIn.Application.Selection.Replace(What:="#Div/0!", Replacement:="0", LookAt:=XlLookAt.xlPart, SearchOrder:=XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False, ReplaceFormat:=False)
                Catch ex As Exception
                    ' On any failure in this field's steps, the progress bar is ended and the loop
                    ' still goes on to save and then to the next field.
                    EndProgressBar()
                    Exit Try
                End Try

            ElseIf Rb_ExistingColumn.Checked = True Then
                ' Existing-column mode first builds the same helper column as new-column mode,
                ' then copies its values over the source and deletes it.
                Dim lastcol As Integer = 0
                Dim lastrow As Integer = 0
                Dim LastColn As Integer
                Dim FormatCells As Microsoft.Office.Interop.Excel.Range
                Try
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Dim LastColumn As Long = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Column + Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count - 1
                    LastColn = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                    ' lastcol is the first empty column after the used range, as in new-column
                    ' mode.
                    lastcol = LastColumn + 1
                    If Rb_Round.Checked = True Then
                        '-------------New Column Addition---------------
                        ColName = "Round_" & FName
                    ElseIf Rb_RoundUp.Checked = True Then
                        ColName = "RoundUp_" & FName
                    ElseIf Rb_RoundDown.Checked = True Then
                        ColName = "RoundDown_" & FName
                    ElseIf Rb_RoundEven.Checked = True Then
                        ColName = "RoundEven_" & FName
                    ElseIf Rb_RoundOdd.Checked = True Then
                        ColName = "RoundOdd_" & FName
                    End If

                    FormatCells = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, lastcol)
                    FormatCells.Value = ColName
                    FormatCells = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, lastcol)
                    FormatCells.font.bold = True

                    gReFirstFld = Cbo_NumericFld.CheckedItems(i).ToString
                    gReSecFld = Trim(Txt_DecimalPlace.Text)

                    Try
                        ' Unlike new-column mode there is no "- i" here: each pass deletes its
                        ' helper before the next starts, so every helper lands in the same first
                        ' empty column. Example: with fields in A to E, the helper is always in F,
                        ' and a field at index 3 gives 3 - 5 = -2, aiming at D.
                        Dim colorder As Integer = gCFOrderFields.Count
                        For currentcol As Integer = 0 To gCFOrderFields.Count - 1
                            If gCFOrderFields(currentcol).ToString = gReFirstFld Then
                                lastrow = currentcol - colorder
                            End If
                        Next
                    Catch ex As Exception
                    End Try

                    FormatCells = Globals.ThisAddIn.Application.ActiveSheet.Cells(2, lastcol)
                    FormatCells.Select()
                    If Rb_Round.Checked = True Then
                        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=ROUND(RC[" & lastrow & "]," & gReSecFld & ")"
                    ElseIf Rb_RoundUp.Checked = True Then
                        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=ROUNDUP(RC[" & lastrow & "]," & gReSecFld & ")"
                    ElseIf Rb_RoundDown.Checked = True Then
                        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=ROUNDDOWN(RC[" & lastrow & "]," & gReSecFld & ")"
                    ElseIf Rb_RoundEven.Checked = True Then
                        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=EVEN(RC[" & lastrow & "])"
                    ElseIf Rb_RoundOdd.Checked = True Then
                        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=ODD(RC[" & lastrow & "])"
                    End If

                    FormatCells = Globals.ThisAddIn.Application.ActiveSheet.Cells(2, lastcol)
                    FormatCells.Select()
                    Globals.ThisAddIn.Application.Cells.Find(What:=ColName, _
                                                                After:=Globals.ThisAddIn.Application.ActiveCell, _
                                                                LookIn:=XlFindLookIn.xlFormulas, _
                                                                LookAt:=Microsoft.Office.Interop.Excel.XlLookAt.xlWhole, SearchOrder:=XlSearchOrder.xlByRows, _
                                                                SearchDirection:=Microsoft.Office.Interop.Excel.XlSearchDirection.xlNext, MatchCase:=False, _
                                                                SearchFormat:=False).Select()
                    Dim h_name = Globals.ThisAddIn.Application.Selection.Address

                    h_name = REMOVEALPHA(h_name)
                    FormatCells = Globals.ThisAddIn.Application.ActiveSheet.Cells(2, lastcol)
                    FormatCells.Select()
                    Globals.ThisAddIn.Application.Selection.AutoFill(Destination:=Globals.ThisAddIn.Application.Range("" & h_name & "2:" & h_name & "" & LastColn & ""))
                    Globals.ThisAddIn.Application.Columns("" & h_name & ":" & h_name & "").Select()
                    Globals.ThisAddIn.Application.Selection.Copy()
                    Globals.ThisAddIn.Application.Range("" & h_name & "1").Select()
                    Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=XlPasteType.xlPasteValues, _
                          Operation:=Constants.xlNone, _
                          SkipBlanks:=False, _
                          Transpose:=False)
                    Globals.ThisAddIn.Application.CutCopyMode = False
                    Globals.ThisAddIn.Application.Columns("" & h_name & ":" & h_name & "").Select()
                    Globals.ThisAddIn.Application.Selection.Replace(What:="#Div/0!", Replacement:="0", LookAt:=XlLookAt.xlPart, SearchOrder:=XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False, ReplaceFormat:=False)
                Catch ex As Exception
                    EndProgressBar()
                    Exit Try
                End Try

                ' Copies the fixed results over the source field, then deletes the helper. If any
                ' step fails, the Catch below removes the helper so that no leftover column stays
                ' on the sheet.
                Try
                    Dim FirstColColmn As String = Nothing
                    Dim SecondColColmn As String
                    Try
                        ' First field  
                        Globals.ThisAddIn.Application.ActiveSheet.Rows("1:1").Select()
                        ' Locates the source column by its field name in row 1. If no header
                        ' matches, the field is reported and the Catch below removes the helper.
                        Globals.ThisAddIn.Application.Selection.Find(What:=Cbo_NumericFld.CheckedItems(i).ToString, After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=XlFindLookIn.xlFormulas, LookAt:=XlLookAt.xlWhole, _
                                                               SearchOrder:=XlSearchOrder.xlByRows, SearchDirection:=XlSearchDirection.xlNext, MatchCase:=False, _
                                                               SearchFormat:=False).Select()
                        ' FirstColColmn becomes the source field's column letter, taken from the
                        ' matched header's address.
                        FirstColColmn = Globals.ThisAddIn.Application.Selection.Address
                        FirstColColmn = REMOVEALPHA(FirstColColmn)
                    Catch ex As Exception
                        MessageBox.Show("Field " & Cbo_NumericFld.CheckedItems(i).ToString & " was not found in the header row", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        ' Rethrowing skips the copy and sends control to the outer Catch, which
                        ' deletes the helper.
                        Throw
                    End Try

                    ' secound field
                    Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select()
                    ' Row 1 is selected so that the search for the helper header is limited to the
                    ' header row.
                    Globals.ThisAddIn.Application.ActiveSheet.Rows("1:1").Select()
                    Globals.ThisAddIn.Application.Selection.Find(What:=ColName, After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=XlFindLookIn.xlFormulas, LookAt:=XlLookAt.xlWhole, _
                                                               SearchOrder:=XlSearchOrder.xlByRows, SearchDirection:=XlSearchDirection.xlNext, MatchCase:=False, _
                                                               SearchFormat:=False).Select()
                    ' SecondColColmn becomes the helper's column letter.
                    SecondColColmn = Globals.ThisAddIn.Application.Selection.Address
                    SecondColColmn = REMOVEALPHA(SecondColColmn)


                    ' Only rows 2 to LastColn are copied, and they are pasted from row 2 on, so
                    ' the source header stays as it was and only its values change.
                    Globals.ThisAddIn.Application.ActiveSheet.Range(SecondColColmn & "2:" & SecondColColmn & "" & LastColn & "").Select()
                    Globals.ThisAddIn.Application.Selection.Copy()
                    Globals.ThisAddIn.Application.ActiveSheet.Range(FirstColColmn & "2").Select()
                    Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=XlPasteType.xlPasteValues, _
                          Operation:=Constants.xlNone, _
                          SkipBlanks:=False, _
                          Transpose:=False)
                    Globals.ThisAddIn.Application.CutCopyMode = False
                    ' Deleting the helper keeps the first empty column in the same place for the
                    ' next field, which the offset above relies on.
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("" & SecondColColmn & ":" & SecondColColmn & "").Delete()
                    Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select()
                Catch ex As Exception
                    Try
                        Globals.ThisAddIn.Application.CutCopyMode = False
                        ' Find returns Nothing when no header matches, hence the check before
                        ' deleting; errors in this clean-up are ignored.
                        Dim HelperCell As Microsoft.Office.Interop.Excel.Range = Globals.ThisAddIn.Application.ActiveSheet.Rows(1).Find(What:=ColName, LookIn:=XlFindLookIn.xlFormulas, LookAt:=XlLookAt.xlWhole)
                        If HelperCell IsNot Nothing Then HelperCell.EntireColumn.Delete()
                    Catch ex2 As Exception
                    End Try
                End Try
            End If
            ' Saving after each field keeps finished fields in the workbook even if a later field
            ' fails.
            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
        Next

        Try
            ' The move pass runs only in new-column mode with the next-to option;
            ' Rb_ExistingColumn_CheckedChanged clears that option. Any exception in the pass stops
            ' the remaining moves but not the closing steps.
            If Rb_NewColumn.Checked = True Then
                If Rb_Next2TheColumn.Checked = True Then
                    '---------------
                    For i As Integer = 0 To Cbo_NumericFld.CheckedItems.Count - 1
                        Dim FName As String
                        FName = Cbo_NumericFld.CheckedItems(i).ToString
                        FName = System.Text.RegularExpressions.Regex.Replace(FName, "[^A-Za-z0-9_]", "")

                        ' The header is rebuilt exactly as in the first pass, so the Find below
                        ' locates this field's helper.
                        Dim ColName As String = Nothing
                        If Rb_Round.Checked = True Then
                            '-------------New Column Addition---------------
                            ColName = "Round_" & FName

                        ElseIf Rb_RoundUp.Checked = True Then
                            ColName = "RoundUp_" & FName
                        ElseIf Rb_RoundDown.Checked = True Then
                            ColName = "RoundDown_" & FName
                        ElseIf Rb_RoundEven.Checked = True Then
                            ColName = "RoundEven_" & FName
                        ElseIf Rb_RoundOdd.Checked = True Then
                            ColName = "RoundOdd_" & FName
                        End If

                        ' mLetterTo starts as the source column letter and becomes the letter just
                        ' right of it; LetterTo is the helper's letter.
                        Dim mLetterTo As String = Nothing
                        Dim LetterTo As String
                        Try
                            ' First field  
                            Globals.ThisAddIn.Application.ActiveSheet.Rows("1:1").Select()
                            ' If the source header is not found, the field is reported and skipped.
                            Globals.ThisAddIn.Application.Selection.Find(What:=Cbo_NumericFld.CheckedItems(i).ToString, After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=XlFindLookIn.xlFormulas, LookAt:=XlLookAt.xlWhole, _
                                                                   SearchOrder:=XlSearchOrder.xlByRows, SearchDirection:=XlSearchDirection.xlNext, MatchCase:=False, _
                                                                   SearchFormat:=False).Select()
                            mLetterTo = Globals.ThisAddIn.Application.Selection.Address
                            mLetterTo = REMOVEALPHA(mLetterTo)
                        Catch ex As Exception
                            MessageBox.Show("Field " & Cbo_NumericFld.CheckedItems(i).ToString & " was not found in the header row", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            ' A missing source header skips the move and leaves that helper at the
                            ' right end of the sheet; nothing has been cut yet at this point.
                            Continue For
                        End Try

                        Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select()
                        ' Row 1 is searched for the helper header after the selection is reset to
                        ' A1.
                        Globals.ThisAddIn.Application.ActiveSheet.Rows("1:1").Select()
                        Globals.ThisAddIn.Application.Selection.Find(What:=ColName, After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=XlFindLookIn.xlFormulas, LookAt:=XlLookAt.xlWhole, _
                                                                                   SearchOrder:=XlSearchOrder.xlByRows, SearchDirection:=XlSearchDirection.xlNext, MatchCase:=False, _
                                                                                   SearchFormat:=False).Select()
                        LetterTo = Globals.ThisAddIn.Application.Selection.Address
                        LetterTo = REMOVEALPHA(LetterTo)

                        ' The helper column is cut so that the Insert below moves it rather than
                        ' copying it.
                        Globals.ThisAddIn.Application.ActiveSheet.Columns("" & LetterTo & ":" & LetterTo & "").Select()
                        Globals.ThisAddIn.Application.Selection.Cut()

                        Try
                            ' Maps the source letter to the next one. Example: a source in C gives
                            ' D, so the cut column is inserted at D. Letters past AZ are taken
                            ' from the address of the next cell in row 1.
                            If mLetterTo = "A" Then
                                mLetterTo = "B"
                            ElseIf mLetterTo = "B" Then
                                mLetterTo = "C"
                            ElseIf mLetterTo = "C" Then
                                mLetterTo = "D"
                            ElseIf mLetterTo = "D" Then
                                mLetterTo = "E"
                            ElseIf mLetterTo = "E" Then
                                mLetterTo = "F"
                            ElseIf mLetterTo = "F" Then
                                mLetterTo = "G"
                            ElseIf mLetterTo = "G" Then
                                mLetterTo = "H"
                            ElseIf mLetterTo = "H" Then
                                mLetterTo = "I"
                            ElseIf mLetterTo = "I" Then
                                mLetterTo = "J"
                            ElseIf mLetterTo = "J" Then
                                mLetterTo = "K"
                            ElseIf mLetterTo = "K" Then
                                mLetterTo = "L"
                            ElseIf mLetterTo = "L" Then
                                mLetterTo = "M"
                            ElseIf mLetterTo = "M" Then
                                mLetterTo = "N"
                            ElseIf mLetterTo = "N" Then
                                mLetterTo = "O"
                            ElseIf mLetterTo = "O" Then
                                mLetterTo = "P"
                            ElseIf mLetterTo = "P" Then
                                mLetterTo = "Q"
                            ElseIf mLetterTo = "Q" Then
                                mLetterTo = "R"
                            ElseIf mLetterTo = "R" Then
                                mLetterTo = "S"
                            ElseIf mLetterTo = "S" Then
                                mLetterTo = "T"
                            ElseIf mLetterTo = "T" Then
                                mLetterTo = "U"
                            ElseIf mLetterTo = "U" Then
                                mLetterTo = "V"
                            ElseIf mLetterTo = "V" Then
                                mLetterTo = "W"
                            ElseIf mLetterTo = "W" Then
                                mLetterTo = "X"
                            ElseIf mLetterTo = "X" Then
                                mLetterTo = "Y"
                            ElseIf mLetterTo = "Y" Then
                                mLetterTo = "Z"
                            ElseIf mLetterTo = "Z" Then
                                mLetterTo = "AA"
                            ElseIf mLetterTo = "AA" Then
                                mLetterTo = "AB"
                            ElseIf mLetterTo = "AB" Then
                                mLetterTo = "AC"
                            ElseIf mLetterTo = "AC" Then
                                mLetterTo = "AD"
                            ElseIf mLetterTo = "AD" Then
                                mLetterTo = "AE"
                            ElseIf mLetterTo = "AE" Then
                                mLetterTo = "AF"
                            ElseIf mLetterTo = "AF" Then
                                mLetterTo = "AG"
                            ElseIf mLetterTo = "AG" Then
                                mLetterTo = "AH"
                            ElseIf mLetterTo = "AH" Then
                                mLetterTo = "AI"
                            ElseIf mLetterTo = "AI" Then
                                mLetterTo = "AJ"
                            ElseIf mLetterTo = "AJ" Then
                                mLetterTo = "AK"
                            ElseIf mLetterTo = "AK" Then
                                mLetterTo = "AL"
                            ElseIf mLetterTo = "AL" Then
                                mLetterTo = "AM"
                            ElseIf mLetterTo = "AM" Then
                                mLetterTo = "AN"
                            ElseIf mLetterTo = "AN" Then
                                mLetterTo = "AO"
                            ElseIf mLetterTo = "AO" Then
                                mLetterTo = "AP"
                            ElseIf mLetterTo = "AP" Then
                                mLetterTo = "AQ"
                            ElseIf mLetterTo = "AQ" Then
                                mLetterTo = "AR"
                            ElseIf mLetterTo = "AR" Then
                                mLetterTo = "AS"
                            ElseIf mLetterTo = "AS" Then
                                mLetterTo = "AT"
                            ElseIf mLetterTo = "AT" Then
                                mLetterTo = "AU"
                            ElseIf mLetterTo = "AU" Then
                                mLetterTo = "AV"
                            ElseIf mLetterTo = "AV" Then
                                mLetterTo = "AW"
                            ElseIf mLetterTo = "AW" Then
                                mLetterTo = "AX"
                            ElseIf mLetterTo = "AX" Then
                                mLetterTo = "AY"
                            ElseIf mLetterTo = "AY" Then
                                mLetterTo = "AZ"
                            ElseIf mLetterTo = "AZ" Then
                                mLetterTo = "BA"
                            Else
                                ' For any other letter, the next column is read from the cell one
                                ' to the right in row 1: "BA" gives the address "$BB$1" and so
                                ' "BB".
                                mLetterTo = REMOVEALPHA(Globals.ThisAddIn.Application.ActiveSheet.Range(mLetterTo & "1").Offset(0, 1).Address)
                            End If
                        Catch ex As Exception
                        End Try

                        ' Inserting the cut column at the letter after the source shifts the
                        ' columns from there rightwards. Example: with the source in B and the
                        ' helper in G, the helper is inserted at C and the old C to F move to D to
                        ' G. Each later field finds both headers again, so earlier moves do not
                        ' spoil its letters.
                        Globals.ThisAddIn.Application.ActiveSheet.Columns("" & mLetterTo & ":" & mLetterTo & "").Select()
                        Globals.ThisAddIn.Application.Selection.Insert(Shift:=Microsoft.Office.Interop.Excel.XlDirection.xlToRight)
                        Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select()
                    Next

                    '-----------------
                End If
            End If
        Catch ex As Exception
        End Try


        ' AutoFit runs on every column of the active sheet, helpers included.
        Globals.ThisAddIn.Application.Columns.AutoFit()
        Globals.ThisAddIn.Application.Range("A1").Select()
        Call EndProgressBar()
        ' The form closes before alerts and screen updating are restored; Btn_OK_Click turned both
        ' off at its start.
        Me.Close()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True

    End Sub

    ''' <summary>
    ''' Closes the form without changes and turns alerts and screen updating back on.
    ''' </summary>
    Private Sub Btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        Me.Close()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    ''' <summary>
    ''' Picks the help file from the first product state flag that is set, in this order, and falls
    ''' back to gReHelpFile; each file opens at the same RoundOff topic.
    ''' </summary>
    Private Sub Btn_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Help.Click
        If eCAAT_BI_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "FormatCells.html#IDH_RoundOff")
        ElseIf eCAAT_TS_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "FormatCells.html#IDH_RoundOff")
        ElseIf eCAAT_Pro_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "FormatCells.html#IDH_RoundOff")
        Else
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "FormatCells.html#IDH_RoundOff")
        End If

    End Sub


    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        ' The tip form is shown modally and disposed by Using once it closes.
        Using tip As New Frm_TipOftheDay
            tip.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' EVEN and ODD formulas take no digits argument, so the decimal box is disabled while this
    ''' mode is selected and enabled again when it is left.
    ''' </summary>
    Private Sub Rb_RoundEven_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_RoundEven.CheckedChanged
        If Rb_RoundEven.Checked = True Then
            Txt_DecimalPlace.Enabled = False
        Else
            Txt_DecimalPlace.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Same rule as the RoundEven handler, for the ODD formula.
    ''' </summary>
    Private Sub Rb_RoundOdd_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_RoundOdd.CheckedChanged
        If Rb_RoundOdd.Checked = True Then
            Txt_DecimalPlace.Enabled = False
        Else
            Txt_DecimalPlace.Enabled = True
        End If
    End Sub


    ''' <summary>
    ''' Strips VBA code from a late-bound Office document: it removes every component it can and
    ''' clears the code lines of those it cannot.
    ''' </summary>
    Private Sub RemoveAllMacros(ByVal objDocument As Object)
        'Purpose: This function will remove all macros in a word document

        Dim i As Long = 0
        Dim j As Long = 0

        If objDocument Is Nothing Then Exit Sub

        'get the number of components in the VBProject
        On Error Resume Next
        ' Reading the count under On Error Resume Next leaves i at 0 when the VBProject cannot be
        ' reached, so a protected project and an empty one both end at the message below.
        i = objDocument.VBProject.VBComponents.Count
        On Error GoTo 0

        If i < 1 Then 'No components => Nothing to delete, or no permission to change
            ' 64 is the information-icon style for MsgBox.
            MsgBox("The VBProject in " & objDocument.Name & " is protected or has no components!", 64, "Remove All Macros")
            Exit Sub
        End If


        With objDocument.VBProject

            'delete all components in vbproject (except for ThisDocument)
            i = .VBComponents.Count
            ' Removing from the highest index down keeps each remaining index valid after a
            ' removal. Components that cannot be removed, such as document modules, raise an error
            ' that Resume Next skips.
            Do While i >= 1
                On Error Resume Next
                .VBComponents.Remove(.VBComponents(i))
                i = i - 1
                On Error GoTo 0
            Loop

            'For all rest of all components (ThisDocument), delete all lines of code
            i = .VBComponents.Count
            Do While i >= 1
                j = 1

                On Error Resume Next
                With .VBComponents(i)
                    j = .CodeModule.CountOfLines
                    .CodeModule.DeleteLines(1, j)
                End With
                On Error GoTo 0

                i = i - 1
            Loop
        End With

    End Sub

    ''' <summary>
    ''' Checks or unchecks the whole field list through the SelectAll and UnSelectAll helpers.
    ''' </summary>
    Private Sub Chk_SelectAll_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_SelectAll.CheckedChanged
        If Chk_SelectAll.Checked = True Then
            SelectAll(Cbo_NumericFld)
        Else
            UnSelectAll(Cbo_NumericFld)
        End If
    End Sub

    ''' <summary>
    ''' Choosing a new column enables the placement group and defaults it to next-to-the-column, so
    ''' the move pass in Btn_OK_Click runs by default.
    ''' </summary>
    Private Sub Rb_NewColumn_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_NewColumn.CheckedChanged
        If Rb_NewColumn.Checked = True Then
            Grp_AddColumnIn.Enabled = True
            Rb_Next2TheColumn.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Existing-column mode has no placement, so the group is disabled and next-to is cleared,
    ''' which keeps the move pass from running.
    ''' </summary>
    Private Sub Rb_ExistingColumn_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_ExistingColumn.CheckedChanged
        If Rb_ExistingColumn.Checked = True Then
            Grp_AddColumnIn.Enabled = False
            Rb_Next2TheColumn.Checked = False
        End If
    End Sub
End Class

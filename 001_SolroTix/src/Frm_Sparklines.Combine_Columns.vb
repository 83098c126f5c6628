' Runs the sparkline form of an Excel add-in: the OK button checks that a range was chosen and
' flags the saved template as modified. It can then build a combined debit/credit column at the
' right edge of the active sheet, add sparklines and restore Excel's settings. The combine methods
' share form-level fields for the used-range size, the matched header positions and the new total
' column. They read headers from row 1 and data from row 2, and save the workbook when every row
' is written. Option Compare Text makes every string = comparison here ignore letter case. Other
' handlers pick a help topic and show or hide option groups to match their controls.
Option Compare Text

Imports WINCER_PF
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class Frm_Sparklines
    Inherits System.Windows.Forms.Form

    Private Sub btn_ok_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_ok.Click
        ' Alerts and screen updating stay off for the whole run; both the normal path and the
        ' outer Catch turn them back on.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Try
            ' Nothing on the sheet changes when no range has been chosen.
            If txt_selectRange.Text = "" Then
                MessageBox.Show("Please select range to add sparklines", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Try
                ' Under Option Compare Text the status matches "True" in any letter case; a
                ' failure while deleting the saved template row is ignored so it cannot block the
                ' combine.
                If SavedTemplate_UpdateStatus = "True" Then
                    SavedTemplate_ModifiedStatus = "True"
                    Delete_SavedTemplate_SelectedRow()
                End If
            Catch ex As Exception

            End Try

            ' An error from either combine goes on to the outer Catch, so no sparklines are
            ' added afterwards.
            Try
                ' The two combine options are independent: when both are chosen, the single
                ' combine runs first and the multiple combine after it.
                If rad_OptionCombine.Checked = True Then
                    CombineColumn()
                End If
                If Chk_CombineMultipleDrCr.Checked = True Then
                    Multiple_Col2Combine()
                End If
            Catch ex As Exception
                Throw
            End Try
            ' Sparklines are added only after any combine has finished writing its column and
            ' saving.
            processThread.Show("Adding Sparklines...Please wait...")
            AddSparkLines()

            Try
                ' Any error in this cleanup is ignored, so the cursor move and settings restore
                ' below still run.
                Dim lastrow As Integer = 0
                lastrow = Globals.ThisAddIn.Application.ActiveSheet.Rows.Count + 1
                Globals.ThisAddIn.Application.Rows(lastrow & ":" & lastrow).Select()
                Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(Excel.XlDirection.xlDown)).Select()
                Globals.ThisAddIn.Application.Selection.Delete(Shift:=Excel.XlDirection.xlUp)
                Globals.ThisAddIn.Application.Range("A1").Select()
            Catch ex As Exception

            End Try

            Globals.ThisAddIn.Application.Range("A1").Select()
            EndPrb()
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
        Catch ex As Exception
            ' Any error, including one rethrown by a combine, ends the progress display and
            ' restores Excel's settings before the message is shown.
            EndPrb()
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btn_Help_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Help.Click
        ' The server flag is checked first, then each product flag in a fixed order; the first one
        ' set picks the help file and topic, with a general file as the fallback.
        If Svr_sCAAT_Active = True Then
            Help.ShowHelp(Me, sCAAT_gReHelpFile, HelpNavigator.Topic, "TL_Sparklines.html")
        ElseIf Svr_sCAAT_Active = False Then
            ' A failure to open help is ignored.
            Try
                If eCAAT_Pro_SelectState = True Then
                    Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "ForSparklines.html")
                    Exit Sub
                End If
                If eCAAT_BI_SelectState = True Then
                    If TrendLineStatus = True Then
                        Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "TLSparklines.html")
                    Else
                        Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "TL_Sparklines.html")
                    End If
                    Exit Sub
                End If
                If GSTCAAT_SelectState = True Then
                    Help.ShowHelp(Me, GSTCAAT_gReHelpFile, HelpNavigator.Topic, "ForSparklines.html")
                    Exit Sub
                End If
                If TCAAT_SelectState = True Then
                    Help.ShowHelp(Me, TCAAT_gReHelpFile, HelpNavigator.Topic, "Sparklines.html")
                    Exit Sub
                End If
                If AutoTCAAT_SelectState = True Then
                    Help.ShowHelp(Me, TCTgReHelpFile, HelpNavigator.Topic, "Sparklines.html")
                    Exit Sub
                End If
                Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "TLSparklines.html")
            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub rb_SparkLine_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rb_SparkLine.CheckedChanged
        ' Unchecking does nothing here; the groups change only when this button becomes checked.
        If rb_SparkLine.Checked = True Then
            Me.Grp_Sparklines.Visible = True
            Me.grp_chart.Visible = False
        End If
    End Sub

    Private Sub rad_OptionCombine_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rad_OptionCombine.CheckedChanged
        ' Keeps the combine settings group visible exactly while this option is checked.
        If rad_OptionCombine.Checked = True Then
            Me.Grp_Combine_Column.Visible = True
        Else
            Me.Grp_Combine_Column.Visible = False
        End If
    End Sub

    Private Sub CombineColumn()
        ' The counts come from the used range, so they match sheet positions only when the used
        ' range starts at A1.
        row = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count
        column = Globals.ThisAddIn.Application.ActiveSheet.usedrange.columns.count

        ' This branch returns without an exception, so the caller still goes on to add sparklines.
        If cmb_DebitColumn.SelectedItem.ToString = cmb_CreditColumn.SelectedItem.ToString Then
            EndPrb()
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            ErrorProvider1.SetError(cmb_DebitColumn, "Both the Selected Debit and Credit column is Same")
            Exit Sub
        End If

        ' Example: with 5 used columns, minus-debit gives MinusCol 4 and OtherCol 5, and
        ' minus-credit gives MinusCol 5 and OtherCol 4. If neither is checked, MinusCol keeps its
        ' earlier value.
        If Rb_minusdebit.Checked = True Then
            MinusCol = column - 1
        ElseIf Rb_minuscredit.Checked = True Then
            MinusCol = column
        End If
        If MinusCol = column Then
            OtherCol = column - 1
        Else
            OtherCol = column
        End If
        Try
            Dim totalColName As String
            ' The header returned by CheckListOfFieldName for "DR_CR" goes one column past the
            ' used range, at column 6 when 5 are used; totalCol is re-read afterwards so it takes
            ' in that new header.
            totalColName = CheckListOfFieldName("DR_CR")
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, CInt(column + 1)).value = totalColName
            totalCol = Globals.ThisAddIn.Application.ActiveSheet.usedrange.columns.count
            debitCol = cmb_DebitColumn.SelectedItem.ToString()
            creditCol = cmb_CreditColumn.SelectedItem.ToString()

            ' The first row-1 header equal to the chosen name, ignoring case, gives the column
            ' index. d_n is not reset, so with no match it keeps its previous value.
            For i = 1 To column
                If LCase(Convert.ToString(Globals.ThisAddIn.Application.ActiveSheet.cells(1, i).value)) = LCase(debitCol) Then
                    d_n = i
                    Exit For
                End If
            Next i

            ' Same search for the credit column, into c_n.
            For i = 1 To column
                If LCase(Convert.ToString(Globals.ThisAddIn.Application.ActiveSheet.cells(1, i).value)) = LCase(creditCol) Then
                    c_n = i
                    Exit For
                End If
            Next i

            ' Row 1 holds headers, so data runs from row 2 to the used row count. A cell that
            ' cannot convert to Double throws outside the per-row Try, reaching the outer Catch
            ' and ending the loop before the save.
            For ro = 2 To row
                ' Amounts are read as Double, so fractions are kept. An empty cell reads as 0.
                Dim debit As Double = Globals.ThisAddIn.Application.Cells(ro, d_n).value
                Dim credit As Double = Globals.ThisAddIn.Application.Cells(ro, c_n).value
                ' Any error while writing a row is ignored and the loop moves on to the next row.
                Try
                    ' Minus-debit rule. Debit 100 and credit 30 give -70. Debit 0 and credit 30
                    ' give 30. Debit 100 and credit 0 give -100, and a debit that is already
                    ' negative is kept as it is.
                    If Rb_minusdebit.Checked = True Then
                        If debit <> 0 And credit <> 0 Then
                            Dim equal As Double = credit - debit
                            Globals.ThisAddIn.Application.Cells(ro, totalCol).value = equal
                        ElseIf debit = 0 Then
                            Globals.ThisAddIn.Application.Cells(ro, totalCol).value = credit
                        Else
                            If debit < 0 Then
                                Globals.ThisAddIn.Application.Cells(ro, totalCol).value = debit
                            Else
                                Globals.ThisAddIn.Application.Cells(ro, totalCol).value = "-" & debit
                            End If
                        End If
                    ElseIf Rb_minuscredit.Checked = True Then
                        ' Minus-credit rule, the mirror of the one above. Credit 100 and debit 30
                        ' give -70. Credit 0 and debit 30 give 30. Credit 100 and debit 0 give
                        ' -100.
                        If credit <> 0 And debit <> 0 Then
                            Dim equal As Double = debit - credit
                            Globals.ThisAddIn.Application.Cells(ro, totalCol).value = equal
                        ElseIf credit = 0 Then
                            Globals.ThisAddIn.Application.Cells(ro, totalCol).value = debit
                        Else
                            If credit < 0 Then
                                Globals.ThisAddIn.Application.Cells(ro, totalCol).value = credit
                            Else
                                Globals.ThisAddIn.Application.Cells(ro, totalCol).value = "-" & credit
                            End If
                        End If
                    End If
                Catch RowEx As Exception

                End Try
            Next
            ' The workbook is saved only after every row has been written.
            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            Me.Close()

        Catch ex As Exception
            ' Errors are passed on, so btn_ok_Click reports them and skips adding sparklines.
            Throw
        End Try
        Me.Close()
    End Sub

    ''' <summary>
    ''' Repeats the combine in CombineColumn for the second set of option buttons and the fields
    ''' ending in 1, but has no same-column check. debitCol1 and creditCol1 must already hold header
    ''' names, since they name the new column and locate the data.
    ''' </summary>
    Private Sub Combine_Multiple_Column()
        row1 = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count
        column1 = Globals.ThisAddIn.Application.ActiveSheet.usedrange.columns.count

        ' Example: with 8 used columns, minus-debit gives MinusCol1 7 and OtherCol1 8.
        If Rb_minusdebit1.Checked = True Then
            MinusCol1 = column1 - 1
        ElseIf Rb_minuscredit1.Checked = True Then
            MinusCol1 = column1
        End If

        If MinusCol1 = column1 Then
            OtherCol1 = column1 - 1
        Else
            OtherCol1 = column1
        End If
        ' Unlike CombineColumn, an error in this Try is swallowed, not rethrown, so the form still
        ' closes and the caller is not told.
        Try
            ' The header is the two names joined by an underscore, such as Debit_Credit for
            ' headers Debit and Credit.
            Dim totalColName1 As String = debitCol1 & "_" & creditCol1
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, CInt(column1 + 1)).value = totalColName1
            totalCol1 = Globals.ThisAddIn.Application.ActiveSheet.usedrange.columns.count

            ' First case-insensitive header match wins; d_n1 and c_n1 keep their earlier values
            ' when no header matches.
            For i = 1 To column1
                If LCase(Convert.ToString(Globals.ThisAddIn.Application.ActiveSheet.cells(1, i).value)) = LCase(debitCol1) Then
                    d_n1 = i
                    Exit For
                End If
            Next i

            For i = 1 To column1
                If LCase(Convert.ToString(Globals.ThisAddIn.Application.ActiveSheet.cells(1, i).value)) = LCase(creditCol1) Then
                    c_n1 = i
                    Exit For
                End If
            Next i

            ' Per-row rules match CombineColumn: under minus-debit, debit 50 and credit 20 give
            ' -30, and under minus-credit they give 30.
            For ro = 2 To row1
                Dim debit As Double = Globals.ThisAddIn.Application.Cells(ro, d_n1).value
                Dim credit As Double = Globals.ThisAddIn.Application.Cells(ro, c_n1).value
                Try
                    If Rb_minusdebit1.Checked = True Then
                        If debit <> 0 And credit <> 0 Then
                            Dim equal As Double = credit - debit
                            Globals.ThisAddIn.Application.Cells(ro, totalCol1).value = equal
                        ElseIf debit = 0 Then
                            Globals.ThisAddIn.Application.Cells(ro, totalCol1).value = credit
                        Else
                            If debit < 0 Then
                                Globals.ThisAddIn.Application.Cells(ro, totalCol1).value = debit
                            Else
                                Globals.ThisAddIn.Application.Cells(ro, totalCol1).value = "-" & debit
                            End If
                        End If
                    ElseIf Rb_minuscredit1.Checked = True Then
                        If credit <> 0 And debit <> 0 Then
                            Dim equal As Double = debit - credit
                            Globals.ThisAddIn.Application.Cells(ro, totalCol1).value = equal
                        ElseIf credit = 0 Then
                            Globals.ThisAddIn.Application.Cells(ro, totalCol1).value = debit
                        Else
                            If credit < 0 Then
                                Globals.ThisAddIn.Application.Cells(ro, totalCol1).value = credit
                            Else
                                Globals.ThisAddIn.Application.Cells(ro, totalCol1).value = "-" & credit
                            End If
                        End If
                    End If
                Catch RowEx As Exception

                End Try
            Next
            ' Saved once, after the last row has been written.
            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            Me.Close()

        Catch ex As Exception

        End Try
        Me.Close()
    End Sub

    Private Sub Chk_CombineMultipleDrCr_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Chk_CombineMultipleDrCr.CheckedChanged
        ' Keeps the multiple-combine group visible exactly while this box is checked.
        If Chk_CombineMultipleDrCr.Checked = True Then
            Me.Grp_Combine_MultipleCol.Visible = True
        Else
            Me.Grp_Combine_MultipleCol.Visible = False
        End If
    End Sub

End Class

' Handles the sparkline form's OK button and its option toggles. Depending on the chosen options,
' it first writes a net debit/credit column to the right of the active sheet's used range, then
' adds sparklines, then tries to delete rows below the data. Each combine routine finds the debit
' and credit columns by header text in row 1, writes a header in the first column past the used
' range, and fills rows 2 onward with one signed amount per row; when its loop finishes, it saves
' the workbook and closes the form. Positions and names are kept in class fields, so each run
' overwrites the last. Option Compare Text makes string comparisons here case-insensitive.
Option Compare Text

Imports Microsoft.Office.Interop
Imports WINCER_PF

Partial Public Class Frm_TCAAT_Sparklines
    Inherits System.Windows.Forms.Form


    Private Sub btn_ok_Click(sender As System.Object, e As System.EventArgs) Handles btn_ok.Click
        ' Alerts and screen updating are off for the whole run, and every exit path below turns
        ' them back on: the empty-range check, the normal end and the error handler.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Try
            ' Only an empty text box is rejected here; the text is not checked as a range address
            ' in this method.
            If txt_selectRange.Text = "" Then
                MessageBox.Show("Please select range to add sparklines", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Exit Sub
            End If

            ''for clean column after combine
            Try
                ' An error from either combine goes on to the outer Catch, so no sparklines are
                ' added afterwards.
                If rad_OptionCombine.Checked = True Then
                    ' If the two combo boxes name the same column, CombineColumn returns without
                    ' throwing, so sparklines are still added.
                    Call CombineColumn()
                End If
                If Chk_CombineMultipleDrCr.Checked = True Then
                    Call Multiple_Col2Combine()
                End If
            Catch ex As Exception
                Throw
            End Try

            ' An error from AddSparkLines skips the row cleanup and goes to the outer Catch, which
            ' shows its message.
            processThread.Show("Adding Sparklines...Please wait...")
            AddSparkLines()

            Try
                Dim lastRow As Integer = 0
                ' lastRow is taken from the row count of the whole sheet, not of the used range.
                ' Any error in this select and delete is ignored by the empty Catch, so the run
                ' still finishes.
                lastRow = Globals.ThisAddIn.Application.ActiveSheet.Rows.Count + 1

                Globals.ThisAddIn.Application.Rows(lastRow & ":" & lastRow).Select()
                ' Extends the selection from that row down to the next block edge with
                ' End(xlDown), and the delete then shifts the cells below upward.
                Globals.ThisAddIn.Application(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(Excel.XlDirection.xlDown)).Select()
                Globals.ThisAddIn.Application.Selection.Delete(Shift:=Excel.XlDirection.xlUp)
                Globals.ThisAddIn.Application("A1").Select()
            Catch ex As Exception

            End Try
            Globals.ThisAddIn.Application("A1").Select()
            Call EndPrb()
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
        Catch ex As Exception
            ' The error path calls EndPrb and restores the Excel settings before the message box
            ' is shown.
            Call EndPrb()
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btn_Help_Click(sender As System.Object, e As System.EventArgs) Handles btn_Help.Click

    End Sub

    Private Sub rb_SparkLine_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rb_SparkLine.CheckedChanged
        ' Only the checked state is handled; unchecking leaves both groups as they were.
        If rb_SparkLine.Checked = True Then
            Grp_Sparklines.Visible = True
            grp_chart.Visible = False
        End If
    End Sub

    Private Sub rad_OptionCombine_Click(sender As System.Object, e As System.EventArgs) Handles rad_OptionCombine.Click
        ' The group's visibility follows the option's checked state on each click.
        If rad_OptionCombine.Checked = True Then
            Grp_Combine_Column.Visible = True
        Else
            Grp_Combine_Column.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Writes one net amount per data row into a new column after the used range, using the debit
    ''' and credit columns chosen in the combo boxes and the sign option Rb_minusdebit or
    ''' Rb_minuscredit. Errors outside the per-row Try are rethrown to btn_ok_Click.
    ''' </summary>
    Private Sub CombineColumn()
        ' row and column are counts of the used range. Row 1 is treated as the header row, and the
        ' new column goes at column + 1.
        row = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count
        column = Globals.ThisAddIn.Application.ActiveSheet.usedrange.columns.count

        ' A combo box with no selection makes SelectedItem Nothing, so ToString throws and
        ' btn_ok_Click reports it. Equal selections return early, mark the debit box with an error
        ' and write nothing.
        If cmb_DebitColumn.SelectedItem.ToString = cmb_CreditColumn.SelectedItem.ToString Then
            Call EndPrb()
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            ErrorProvider1.SetError(cmb_DebitColumn, "Both the Selected Debit and Credit column is Same")
            Exit Sub
        End If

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
            Dim column_name As String = CheckListOfFieldName("DR_CR")
            ' The header text comes from CheckListOfFieldName with the base name DR_CR.
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, column + 1).value = column_name
            ' This is re-read after the header is written, so the count includes the new column
            ' and the row loop writes into it.
            totalCol = Globals.ThisAddIn.Application.ActiveSheet.usedrange.columns.count
            debitCol = cmb_DebitColumn.SelectedItem.ToString
            creditCol = cmb_CreditColumn.SelectedItem.ToString
            ' The search covers only the columns that existed before the new header was added, so
            ' the output column can never match. A blank header cell is read as an empty string.
            For i = 1 To column
                ' The first matching column wins, so a duplicate header further right is never
                ' used.
                If LCase(Convert.ToString(Globals.ThisAddIn.Application.ActiveSheet.cells(1, i).value)) = LCase(debitCol) Then
                    d_n = i
                    Exit For
                End If
            Next
            For i = 1 To column
                If LCase(Convert.ToString(Globals.ThisAddIn.Application.ActiveSheet.cells(1, i).value)) = LCase(creditCol) Then
                    c_n = i
                    Exit For
                End If
            Next

            ' The loop starts at row 2 to skip the header; a sheet with only a header row gives no
            ' iterations.
            For i As Long = 2 To row
                ' The amounts are read as Decimal, so fractional amounts such as cents are kept.
                ' An empty cell reads as 0. Text that is not a number throws
                ' here, outside the inner Try, which ends the whole loop and skips the Save.
                Dim debitValue As Decimal = Globals.ThisAddIn.Application.Cells(i, d_n).value
                Dim creditValue As Decimal = Globals.ThisAddIn.Application.Cells(i, c_n).value
                ' A failure while writing one row is ignored, and the loop moves on to the next
                ' row.
                Try
                    If Rb_minusdebit.Checked = True Then
                        ' Both sides are non-zero, so the net is credit minus debit. For example,
                        ' debit 500 and credit 200 gives -300.
                        If debitValue <> 0 And creditValue <> 0 Then
                            Dim dr As Decimal = creditValue - debitValue
                            Globals.ThisAddIn.Application.Cells(i, totalCol).value = dr
                        ElseIf debitValue = 0 Then
                            Globals.ThisAddIn.Application.Cells(i, totalCol).value = creditValue
                        Else
                            ' Only the debit is non-zero here. A negative debit is kept as it is,
                            ' and a positive one, say 250, is written as the text "-250".
                            If debitValue < 0 Then
                                Globals.ThisAddIn.Application.Cells(i, totalCol).value = debitValue
                            Else
                                Globals.ThisAddIn.Application.Cells(i, totalCol).value = "-" & debitValue
                            End If
                        End If
                    ElseIf Rb_minuscredit.Checked = True Then
                        ' This mirrors the debit branch with the sides swapped. For example,
                        ' credit 500 and debit 200 gives -300, and a lone positive credit of 500 is
                        ' written as "-500".
                        If creditValue <> 0 And debitValue <> 0 Then
                            Dim cr As Decimal = debitValue - creditValue
                            Globals.ThisAddIn.Application.Cells(i, totalCol).value = cr
                        ElseIf creditValue = 0 Then
                            Globals.ThisAddIn.Application.Cells(i, totalCol).value = debitValue
                        Else
                            If creditValue < 0 Then
                                Globals.ThisAddIn.Application.Cells(i, totalCol).value = creditValue
                            Else
                                Globals.ThisAddIn.Application.Cells(i, totalCol).value = "-" & creditValue
                            End If
                        End If
                    End If
                Catch ex As Exception

                End Try

            Next

            ' Save and Close run only when the row loop finishes. The form closes before
            ' btn_ok_Click goes on to add sparklines.
            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            Call Me.Close()

        Catch ex As Exception
            Throw
        End Try
        Me.Close()
    End Sub

    ''' <summary>
    ''' Does the same work as CombineColumn with the second set of fields and sign options, but it
    ''' has no check that the two columns differ. Its outer Catch is empty, so a failure such as
    ''' non-numeric text stops the loop silently and skips the Save.
    ''' </summary>
    Private Sub Combine_Multiple_Column()
        row1 = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count
        column1 = Globals.ThisAddIn.Application.ActiveSheet.usedrange.columns.count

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

        Try
            ''''for display column with one cell
            Dim cell As String = debitCol1 & "_" & creditCol1
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, column1 + 1).value = cell
            totalCol1 = Globals.ThisAddIn.Application.ActiveSheet.usedrange.columns.count

            For i = 1 To column1
                ' If no header matches, d_n1 or c_n1 keeps whatever value it held before.
                If LCase(Convert.ToString(Globals.ThisAddIn.Application.ActiveSheet.cells(1, i).value)) = LCase(debitCol1) Then
                    d_n1 = i
                    Exit For
                End If
            Next
            For i = 1 To column1
                If LCase(Convert.ToString(Globals.ThisAddIn.Application.ActiveSheet.cells(1, i).value)) = LCase(creditCol1) Then
                    c_n1 = i
                    Exit For
                End If
            Next

            For i As Long = 2 To row1
                Dim debitValue As Decimal = Globals.ThisAddIn.Application.Cells(i, d_n1).value
                Dim creditValue As Decimal = Globals.ThisAddIn.Application.Cells(i, c_n1).value
                Try
                    ' The sign rules are the same as in CombineColumn. For example, debit 500 and
                    ' credit 200 with both non-zero give -300.
                    If Rb_minusdebit1.Checked = True Then
                        If debitValue <> 0 And creditValue <> 0 Then
                            Dim dr As Decimal = creditValue - debitValue
                            Globals.ThisAddIn.Application.Cells(i, totalCol1).value = dr
                        ElseIf debitValue = 0 Then
                            Globals.ThisAddIn.Application.Cells(i, totalCol1).value = creditValue
                        Else
                            If debitValue < 0 Then
                                Globals.ThisAddIn.Application.Cells(i, totalCol1).value = debitValue
                            Else
                                Globals.ThisAddIn.Application.Cells(i, totalCol1).value = "-" & debitValue
                            End If
                        End If
                    ElseIf Rb_minuscredit1.Checked = True Then
                        If creditValue <> 0 And debitValue <> 0 Then
                            Dim cr As Decimal = debitValue - creditValue
                            Globals.ThisAddIn.Application.Cells(i, totalCol1).value = cr
                        ElseIf creditValue = 0 Then
                            Globals.ThisAddIn.Application.Cells(i, totalCol1).value = debitValue
                        Else
                            If creditValue < 0 Then
                                Globals.ThisAddIn.Application.Cells(i, totalCol1).value = creditValue
                            Else
                                Globals.ThisAddIn.Application.Cells(i, totalCol1).value = "-" & creditValue
                            End If
                        End If
                    End If

                Catch ex As Exception

                End Try

            Next

            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            Call Me.Close()

        Catch ex As Exception

        End Try
        Me.Close()
    End Sub

    Private Sub Chk_CombineMultipleDrCr_Click(sender As System.Object, e As System.EventArgs) Handles Chk_CombineMultipleDrCr.Click
        ' The multiple-column group is shown only while the box is checked.
        If Chk_CombineMultipleDrCr.Checked = True Then
            Grp_Combine_MultipleCol.Visible = True
        Else
            Grp_Combine_MultipleCol.Visible = False
        End If
    End Sub

End Class

' Deletes unwanted rows from Excel worksheets through a dialog. A row counts as empty when it has
' no non-empty cell, and as blank when its only content sits in column A. The user picks the
' scope: the whole used range, or a From..To row span. The user also picks the target: the active
' sheet, or each sheet named in ArrayListWorkSheet. Excel screen updating and alerts are switched
' off while rows are deleted and the workbook is saved, and are switched back on before the dialog
' closes. Option Compare Text makes string comparisons here, such as value <> "",
' case-insensitive.
Option Compare Text
Public Class Frm_RemoveEmptyRows
    ''' <summary>
    ''' Sets the defaults: both removal kinds ticked, whole-sheet scope, and the row spinners
    ''' locked, since they only matter for a custom span.
    ''' </summary>
    Private Sub Frm_RemoveEmptyRows_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The tip text depends on the edition flags, tested in the order Pro, BI, TS, so the first
        ' one set wins.
        If eCAAT_Pro_SelectState = True Then
            QuickTip = "Empty/Blank Row(s)"
        ElseIf eCAAT_BI_SelectState = True Then
            QuickTip = "Delete Empty / Blank Rows"
        ElseIf (eCAAT_TS_SelectState = True) Then
            QuickTip = "Delete Empty/Blank Rows"
        Else
            QuickTip = "Delete Empty Rows"
        End If
        Chk_RemoveEmptyRows.Checked = True
        Chk_RemoveBlankRows.Checked = True
        Rb_EntireSheet.Checked = True
        NupFrom.ReadOnly = True
        NudTo.ReadOnly = True
        ' UsedRange.Rows.Count is read from whatever sheet is active when the dialog opens, so the
        ' spinners cannot be raised past that sheet's used-range row count.
        NupFrom.Maximum = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count
        NudTo.Maximum = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count
    End Sub

    ''' <summary>
    ''' One handler serves both scope radios, so it runs twice per switch: once for the radio being
    ''' cleared and once for the one being set. It reads the current Checked states rather than the
    ''' sender, so both runs reach the same result. The maximums are re-read from the sheet active
    ''' at that moment.
    ''' </summary>
    Private Sub Rb_EntireSheet_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_EntireSheet.CheckedChanged, Rb_SelectedRange.CheckedChanged
        If Rb_EntireSheet.Checked = True Then
            NupFrom.ReadOnly = True
            NudTo.ReadOnly = True
            NupFrom.Maximum = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count
            NudTo.Maximum = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count
            Label4.Visible = False
        ElseIf Rb_SelectedRange.Checked = True Then
            NupFrom.ReadOnly = False
            NudTo.ReadOnly = False
            NupFrom.Maximum = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count
            NudTo.Maximum = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count
            Label4.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' The dialog closes first, and then the alert and screen-update flags are put back on, because
    ''' OK may have left them off.
    ''' </summary>
    Private Sub Btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        Me.Close()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    Private Sub Btn_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Help.Click
        ' Here BI is tested before TS and Pro, unlike Load, which tests Pro first. If more than
        ' one edition flag is set, the two handlers can choose different editions.
        If eCAAT_BI_SelectState = True Then
            Help.ShowHelp(CType(Me, Control), gReHelpFile_BI, HelpNavigator.Topic, ("Delete.html#IDH_RemoveSNANC"))
        ElseIf eCAAT_TS_SelectState = True Then
            Help.ShowHelp(CType(Me, Control), gReHelpFile_TS, HelpNavigator.Topic, ("Delete.html#IDH_RemoveSNANC"))
        ElseIf eCAAT_Pro_SelectState = True Then
            Help.ShowHelp(CType(Me, Control), gReHelpFile_eCPro, HelpNavigator.Topic, ("Remove.html#IDH_RemoveEmBlRo"))
        Else
            Help.ShowHelp(CType(Me, Control), gReHelpFile, HelpNavigator.Topic, ("Delete.html#IDH_RemoveSNANC"))
        End If
    End Sub

    Private Sub Btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_OK.Click
        ' Clears a From/To error left over from an earlier rejected attempt.
        ErrorProvider1.Clear()
        ' Every exit from this method sets screen updating back to True, whether through a No
        ' answer, the span check, a caught error or the end.
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Call STartProgressBar()
        ' Scope and target are independent choices. If neither Rb_Workbook nor Rb_Worksheet is
        ' checked, no row is touched and the dialog simply closes.
        If Rb_EntireSheet.Checked = True Then
            If Rb_Workbook.Checked = True Then
                Try
                    ' Each listed name is activated in turn, so the ActiveSheet calls below act on
                    ' that sheet. A name not found in the workbook throws, and the Catch then
                    ' skips the remaining sheets.
                    For i As Integer = 0 To ArrayListWorkSheet.Count - 1
                        StartPrB()
                        Dim wsName As String = ArrayListWorkSheet.Item(i).ToString
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(wsName).Activate()
                        Dim recordcount As Long = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count
                        ' The user confirms each sheet separately. Answering No ends the whole
                        ' operation, but sheets earlier in the list have already been cleaned and
                        ' saved.
                        Dim btn As DialogResult = MessageBox.Show("In this worksheet, you have " & recordcount & " rows. Do you want to check and delete the empty rows. " & vbCrLf & " Click ""Yes"" to delete rows." & vbCrLf & " Click ""No"" to exit function.", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                        ' The Yes branch is left empty on purpose, so Yes just falls through to
                        ' the deletion passes.
                        If btn = DialogResult.Yes Then
                        ElseIf btn = DialogResult.No Then
                            Call EndPrb()
                            Call EndProgressBar()
                            Me.Close()
                            Globals.ThisAddIn.Application.DisplayAlerts = True
                            Globals.ThisAddIn.Application.ScreenUpdating = True
                            Exit Sub
                        End If
                        Call STartProgressBar()
                        If Chk_RemoveEmptyRows.Checked = True Then
                            ' The loop walks from the bottom up because deleting a row moves every
                            ' row below it up by one. Example: if rows 3 and 4 are both empty, a
                            ' top-down pass would delete 3, row 4 would slide into slot 3, and the
                            ' next index, 4, would skip it.
                            For row As Long = recordcount To 1 Step -1
                                ' Re-activating the sheet on every row keeps ActiveSheet pointing
                                ' at wsName.
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(wsName).Activate()
                                ' CountA counts the non-empty cells across the entire row, so 0
                                ' means the row holds nothing at all.
                                If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.Rows(row)) = 0 Then
                                    Globals.ThisAddIn.Application.ActiveSheet.Rows(row).EntireRow.Delete()
                                End If
                            Next
                        End If
                        If Chk_RemoveBlankRows.Checked = True Then
                            ' This second pass reuses the row count taken before the first pass.
                            ' Slots emptied by earlier deletions have a CountA of 0, so they can
                            ' never meet the = 1 test below.
                            For row As Long = recordcount To 1 Step -1
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(wsName).Activate()
                                Dim value As String = Nothing
                                ' An empty A cell yields Nothing, which VB treats as equal to "",
                                ' so the row is skipped. Example: a row with only "Total" in A has
                                ' A non-empty and CountA 1, so it is deleted. A row with only "x"
                                ' in B has A empty, so it is kept.
                                value = Globals.ThisAddIn.Application.ActiveSheet.Cells(row, 1).Value
                                If value <> "" Then
                                    If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.Rows(row)) = 1 Then
                                        Globals.ThisAddIn.Application.ActiveSheet.Rows(row).EntireRow.Delete()
                                    End If
                                End If
                            Next
                        End If
                        ' Alerts are turned off so the deletions and Save raise no prompts. Saving
                        ' after each sheet keeps that sheet's changes even if a later sheet fails.
                        Globals.ThisAddIn.Application.DisplayAlerts = False
                        Globals.ThisAddIn.Application.ActiveSheet.Columns.autofit()
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Call EndProgressBar()
                    Next
                Catch ex As Exception
                    ' Any exception ends the sheet loop. Sheets already saved keep their changes,
                    ' and the flags are restored before the error is shown.
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            ElseIf Rb_Worksheet.Checked = True Then
                ' This branch acts on whichever sheet is active when OK is clicked. It does not
                ' activate a sheet and does not autofit columns.
                Try
                    Call StartPrB()
                    Dim recordcount As Long = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count
                    Dim btn As DialogResult = MessageBox.Show("In this worksheet, you have " & recordcount & " rows. Do you want to check and delete the empty rows. " & vbCrLf & " Click ""Yes"" to delete rows." & vbCrLf & " Click ""No"" to exit function.", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                    If btn = DialogResult.Yes Then
                    ElseIf btn = DialogResult.No Then
                        Call EndProgressBar()
                        Me.Close()
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                        Exit Sub
                    End If
                    Call STartProgressBar()
                    If Chk_RemoveEmptyRows.Checked = True Then
                        For row As Long = recordcount To 1 Step -1
                            If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.Rows(row)) = 0 Then
                                Globals.ThisAddIn.Application.ActiveSheet.Rows(row).EntireRow.Delete()
                            End If
                        Next
                    End If
                    If Chk_RemoveBlankRows.Checked = True Then
                        For row As Long = recordcount To 1 Step -1
                            Dim value As String = Nothing
                            value = Globals.ThisAddIn.Application.ActiveSheet.Cells(row, 1).Value
                            If value <> "" Then
                                If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.Rows(row)) = 1 Then
                                    Globals.ThisAddIn.Application.ActiveSheet.Rows(row).EntireRow.Delete()
                                End If
                            End If
                        Next
                    End If
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Call EndPrb()
                Catch ex As Exception
                    ' Only alerts are restored here, because screen updating is switched back on
                    ' at the end of the method.
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Call EndPrb()
                    MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If
            Call EndPrb()
        ElseIf Rb_SelectedRange.Checked = True Then
            ' The span must be non-empty. Example: From 10 and To 4 is rejected, the error icon
            ' appears beside NudTo, and the dialog stays open for correction.
            If NudTo.Value < NupFrom.Value Then
                ErrorProvider1.SetError(NudTo, "To Value must be greaterthan or equal to From value")
                Call EndProgressBar()
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Exit Sub
            End If
            ' For a custom span there is no confirmation prompt, and the same From..To numbers are
            ' applied on every listed sheet.
            If Rb_Workbook.Checked = True Then
                Try
                    For i As Integer = 0 To ArrayListWorkSheet.Count - 1
                        StartPrB()
                        Dim wsName As String = ArrayListWorkSheet.Item(i).ToString
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(wsName).Activate()
                        Dim recordcount As Long = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count
                        If Chk_RemoveEmptyRows.Checked = True Then
                            ' Decimal spinner values are converted to Long and walked bottom-up.
                            ' Example: From 5 and To 8 checks rows 8, 7, 6, 5. Deletions only
                            ' shift rows below the current index, so unvisited rows keep their
                            ' numbers.
                            For row As Long = Convert.ToInt64(NudTo.Value) To Convert.ToInt64(NupFrom.Value) Step -1
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(wsName).Activate()
                                If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.Rows(row)) = 0 Then
                                    Globals.ThisAddIn.Application.ActiveSheet.Rows(row).EntireRow.Delete()
                                End If
                            Next
                        End If
                        If Chk_RemoveBlankRows.Checked = True Then
                            ' A blank row is one whose only non-empty cell is column A, the same
                            ' rule as in the whole-sheet pass, limited here to the chosen span.
                            For row As Long = Convert.ToInt64(NudTo.Value) To Convert.ToInt64(NupFrom.Value) Step -1
                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(wsName).Activate()
                                Dim value As String = Nothing
                                value = Globals.ThisAddIn.Application.ActiveSheet.Cells(row, 1).Value
                                If value <> "" Then
                                    If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.Rows(row)) = 1 Then
                                        Globals.ThisAddIn.Application.ActiveSheet.Rows(row).EntireRow.Delete()
                                    End If
                                End If
                            Next
                        End If
                        Globals.ThisAddIn.Application.DisplayAlerts = False
                        Globals.ThisAddIn.Application.ActiveSheet.Columns.autofit()
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Call EndPrb()
                    Next
                Catch ex As Exception
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            ElseIf Rb_Worksheet.Checked = True Then
                Try
                    Call StartPrB()
                    ' Deletes within the span on the sheet that is active now, using the same
                    ' empty rule and then the same blank rule as above.
                    Dim recordcount As Long = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count
                    If Chk_RemoveEmptyRows.Checked = True Then
                        For row As Long = Convert.ToInt64(NudTo.Value) To Convert.ToInt64(NupFrom.Value) Step -1
                            If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.Rows(row)) = 0 Then
                                Globals.ThisAddIn.Application.ActiveSheet.Rows(row).entirerow.delete()
                            End If
                        Next
                    End If
                    If Chk_RemoveBlankRows.Checked = True Then
                        For row As Long = Convert.ToInt64(NudTo.Value) To Convert.ToInt64(NupFrom.Value) Step -1
                            Dim value As String = Nothing
                            value = Globals.ThisAddIn.Application.ActiveSheet.Cells(row, 1).Value
                            If value <> "" Then
                                If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.Rows(row)) = 1 Then
                                    Globals.ThisAddIn.Application.ActiveSheet.Rows(row).entirerow.delete()
                                End If
                            End If
                        Next
                    End If
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Call EndPrb()
                Catch ex As Exception
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Call EndPrb()
                    MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If
            Call EndPrb()
        End If
        ' Shared cleanup for every branch that did not exit early.
        Call EndProgressBar()
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Me.Close()
    End Sub
    ''' <summary>
    ''' Handling Click rather than CheckedChanged opens the sheet picker every time this radio is
    ''' clicked, even when it is already selected. Any error from the picker is ignored.
    ''' </summary>
    Private Sub Rb_Workbook_Click(sender As Object, e As EventArgs) Handles Rb_Workbook.Click
        Try
            Dim fst As New Frm_SelectSheet
            fst.ShowDialog()
        Catch ex As Exception

        End Try
    End Sub
    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        ' Using disposes the tip dialog once it has been closed.
        Using ftp As New Frm_TipOftheDay
            ftp.ShowDialog()
        End Using
    End Sub
End Class

' A dialog in an Excel add-in that deletes hidden rows, hidden columns or both, either across the
' active sheet or inside the current selection. On load it sets the shared QuickTip text from
' whichever edition flag is set and applies common styling. OK deletes with screen updating off,
' then saves the active workbook and closes the form. Help and the quick-tip button open
' edition-specific help or a modal tip form.
Imports Microsoft.Office.Interop
Imports Excel = Microsoft.Office.Interop.Excel
Public Class Frm_DeleteHiddenRowCols

    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click
        Me.Close()
    End Sub

    Private Sub Frm_DeleteHiddenRowCols_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The first true flag wins. Every branch after the first sets the same text.
        If eCAAT_Pro_SelectState = True Then
            QuickTip = "Hidden Rows / Columns"
        ElseIf eCAAT_BI_SelectState = True Then
            QuickTip = "Delete Hidden Rows / Columns"
        ElseIf eCAAT_TS_SelectState = True Then
            QuickTip = "Delete Hidden Rows / Columns"
        Else
            QuickTip = "Delete Hidden Rows / Columns"
        End If
        Try
            ' Styling errors are swallowed so the dialog still opens.
            Stylize(Me)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Btn_OK_Click(sender As Object, e As EventArgs) Handles Btn_OK.Click
        ' At least one of the two boxes must be ticked, or nothing is changed.
        If Chk_HiddenColumns.Checked = False And Chk_HiddenRows.Checked = False Then
            MessageBox.Show("Please select any one options to delete Hidden Rows/ Columns.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        Try
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Dim i2 As Integer = 0, k1 As Integer = 0
            ' If neither scope button is checked, nothing is deleted but the workbook is still
            ' saved.
            If Rb_EntireSheet.Checked = True Then
                ' Last used row is first used row plus row count minus one. For example, a used
                ' range starting at row 3 with 10 rows gives 12. Rows above the used range, down
                ' to row 1, are checked as well.
                i2 = Globals.ThisAddIn.Application.ActiveSheet.usedrange.row + Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count - 1
                k1 = Globals.ThisAddIn.Application.ActiveSheet.usedrange.column + Globals.ThisAddIn.Application.ActiveSheet.usedrange.Columns.count - 1
                If Chk_HiddenColumns.Checked = True Then
                    ' Walking from the highest index down means a deletion only shifts indexes
                    ' already visited.
                    For k = k1 To 1 Step -1
                        If Globals.ThisAddIn.Application.Columns(k).Hidden = True Then
                            Globals.ThisAddIn.Application.Columns(k).Delete()
                        End If
                    Next
                End If
                If Chk_HiddenRows.Checked = True Then
                    For j = i2 To 1 Step -1
                        If Globals.ThisAddIn.Application.Rows(j).Hidden = True Then
                            Globals.ThisAddIn.Application.Rows(j).Delete()
                        End If
                    Next
                End If

            ElseIf Rb_SelectedRange.Checked = True Then
                ' Here the indexes are relative to the selection, not sheet positions.
                i2 = Globals.ThisAddIn.Application.Selection.Rows.Count
                k1 = Globals.ThisAddIn.Application.Selection.Columns.Count
                If Chk_HiddenColumns.Checked = True Then
                    For k = k1 To 1 Step -1
                        If Globals.ThisAddIn.Application.Selection.Columns(k).Hidden = True Then
                            Globals.ThisAddIn.Application.Selection.Columns(k).Delete()
                        End If
                    Next
                End If
                If Chk_HiddenRows.Checked = True Then
                    For j = i2 To 1 Step -1
                        If Globals.ThisAddIn.Application.Selection.Rows(j).Hidden = True Then
                            Globals.ThisAddIn.Application.Selection.Rows(j).Delete()
                        End If
                    Next
                End If
            End If
            Globals.ThisAddIn.Application.ScreenUpdating = True
            ' The save runs only when every deletion succeeded. On an exception the message is
            ' shown and nothing is saved.
            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
        Catch ex As Exception
            Globals.ThisAddIn.Application.ScreenUpdating = True
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' Screen updating is restored and the form closes on both paths.
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Me.Close()
    End Sub

    Private Sub Btn_Help_Click(sender As Object, e As EventArgs) Handles Btn_Help.Click
        If eCAAT_BI_SelectState = True Then
            ' The help file and topic page depend on the active edition flag.
            Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "Delete.html#IDH_RemoveLeading")
        ElseIf eCAAT_TS_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "Delete.html#IDH_RemoveLeading")
        ElseIf eCAAT_Pro_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "Remove.html#IDH_RemoveLeading")
        Else
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "Delete.html#IDH_RemoveLeading")
        End If
    End Sub

    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        ' The tip form is disposed once its modal dialog closes.
        Using _frmTipOftheDay As Frm_TipOftheDay = New Frm_TipOftheDay
            _frmTipOftheDay.ShowDialog()
        End Using
    End Sub
End Class

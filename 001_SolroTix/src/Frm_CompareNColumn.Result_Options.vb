' Handles the options side of a primary/secondary table comparison inside an Excel add-in: the
' join conditions and fields to keep, the result sets to produce, where to put them, and a
' placeholder sheet when a result is empty. The field list handlers turn the selected primary and
' secondary fields into aliased SQL column lists stored in PrimaryVal and SecondaryVal. The
' select-all boxes drive those handlers by changing the list selection. Six result checkboxes
' share the Checklistcount counter, which decides whether the result-option group or the location
' group is shown. Option Compare Text makes every string comparison here case-insensitive,
' including the gReintFld tests in Load_To_Empty.
Option Compare Text
Imports System.Data.OleDb
Imports SolroTix.Excel
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Interop.Excel


Partial Public Class Frm_CompareNColumn
    Inherits System.Windows.Forms.Form

    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        Try
            ' When nothing is selected, a message asks for a condition; otherwise the selected
            ' join condition is removed by its index. Any exception is swallowed, so a failed
            ' removal leaves the list as it was and shows no message.
            If lstJoinMatchingFlds.SelectedItem = Nothing Then
                MessageBox.Show("Please select the condition", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                Dim i As Integer = lstJoinMatchingFlds.SelectedIndex
                lstJoinMatchingFlds.Items.RemoveAt(i)
            End If

        Catch ex As Exception

        End Try
    End Sub
    Private Sub buttonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonCancel.Click
        ' The form closes first, then alerts and screen updating are switched back on for the
        ' add-in's Excel application, so Excel prompts and redraws normally once the dialog is
        ' gone.
        Me.Close()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

#Region "lstValueChanged"
    Private Sub lstAccuSecFlds_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstAccuSecFlds.SelectedIndexChanged
        Try
            ' gReMaxVal is reset and reused as a scratch buffer, and the finished list is copied
            ' into SecondaryVal. Each chosen field becomes sf.[Name] as [s_Name], so choosing
            ' Amount and Date gives sf.[Amount] as [s_Amount],sf.[Date] as [s_Date] once the
            ' trailing comma is trimmed.
            gReMaxVal = Nothing
            ' The loop runs over the count of lstJoinSecFlds and reads lstAccuSecFlds at the same
            ' position, so both lists are expected to hold the same fields in the same order. With
            ' select-all checked, the names come from lstJoinSecFlds and the selection is not
            ' consulted.
            For i = 0 To lstJoinSecFlds.Items.Count - 1
                If chk_SelectAllSecondaryFields.Checked Then
                    gReMaxVal = gReMaxVal + "sf.[" & lstJoinSecFlds.Items(i) & "] as [s_" & lstJoinSecFlds.Items(i) & "],"
                Else
                    If lstAccuSecFlds.GetSelected(i) = True Then
                        gReMaxVal = gReMaxVal + "sf.[" & lstAccuSecFlds.Items(i) & "] as [s_" & lstAccuSecFlds.Items(i) & "],"
                    End If
                End If
            Next
            ' Concatenating an empty string turns Nothing into an empty string when no field was
            ' chosen, so TrimEnd has a string to work on and SecondaryVal ends up empty.
            gReMaxVal = (gReMaxVal & "").TrimEnd(",")
            ' SecondaryVal only changes once the whole list is built; an exception earlier in the
            ' loop leaves its previous value in place.
            SecondaryVal = gReMaxVal
        Catch ex As Exception
        End Try
    End Sub
    Private Sub lstAccuPriFlds_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstAccuPriFlds.SelectedIndexChanged
        Try
            ' Mirrors the secondary builder with the pf. alias and p_ prefix, writing gReMinVal
            ' and then PrimaryVal; a field ID becomes pf.[ID] as [p_ID].
            gReMinVal = Nothing
            For i = 0 To lstJoinPriFlds.Items.Count - 1
                If chk_SelectAllPrimaryFields.Checked Then
                    gReMinVal = gReMinVal + "pf.[" & lstJoinPriFlds.Items(i) & "] as [p_" & lstJoinPriFlds.Items(i) & "],"
                Else
                    If lstAccuPriFlds.GetSelected(i) = True Then
                        gReMinVal = gReMinVal + "pf.[" & lstAccuPriFlds.Items(i) & "] as [p_" & lstAccuPriFlds.Items(i) & "],"
                    End If
                End If
            Next
            gReMinVal = (gReMinVal & "").TrimEnd(",")
            PrimaryVal = gReMinVal
        Catch ex As Exception
        End Try
    End Sub
    Private Sub chk_SelectAllPrimaryFields_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_SelectAllPrimaryFields.CheckedChanged
        ' Each change of selection raises the list's SelectedIndexChanged event, which rebuilds
        ' PrimaryVal, so the column list follows this box without a separate call.
        For i = 0 To lstAccuPriFlds.Items.Count - 1
            If chk_SelectAllPrimaryFields.Checked Then
                lstAccuPriFlds.SetSelected(i, True)
            Else
                lstAccuPriFlds.SetSelected(i, False)
            End If
        Next
        ' The list is disabled while select-all is on, so the user cannot clear single items and
        ' put the selection out of step with the box.
        If chk_SelectAllPrimaryFields.Checked Then
            lstAccuPriFlds.Enabled = False
        Else
            lstAccuPriFlds.Enabled = True
        End If
    End Sub
    Private Sub chk_SelectAllSecondaryFields_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_SelectAllSecondaryFields.CheckedChanged
        ' Same pattern for the secondary list, with SecondaryVal rebuilt through the
        ' lstAccuSecFlds SelectedIndexChanged handler.
        For i = 0 To lstAccuSecFlds.Items.Count - 1
            If chk_SelectAllSecondaryFields.Checked Then
                lstAccuSecFlds.SetSelected(i, True)
            Else
                lstAccuSecFlds.SetSelected(i, False)
            End If
        Next
        If chk_SelectAllSecondaryFields.Checked Then
            lstAccuSecFlds.Enabled = False
        Else
            lstAccuSecFlds.Enabled = True
        End If
    End Sub
#End Region
    Private Shared Sub AssignParameters(ByVal cmd As OleDbCommand, ByVal cmdParameters As OleDbParameter())
        ' A Nothing array adds no parameters. Otherwise each parameter is added in array order,
        ' which matters because OleDb binds parameters by position rather than by name.
        If (cmdParameters Is Nothing) Then
            Exit Sub
        End If

        For Each p As OleDbParameter In cmdParameters
            cmd.Parameters.Add(p)
        Next
    End Sub
    Private Sub Rb_NewWorkbook_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_NewWorkbook.CheckedChanged

        ' Choosing a new workbook shows the name box, its label and the folder picker controls;
        ' clearing the option hides all four.
        If Rb_NewWorkbook.Checked = True Then
            Txt_TempName.Visible = True
            Label1.Visible = True
            Txt_Selectedpath.Visible = True
            Btn_Selectpath.Visible = True
        Else
            Txt_TempName.Visible = False
            Label1.Visible = False
            Txt_Selectedpath.Visible = False
            Btn_Selectpath.Visible = False
        End If
    End Sub
    Private Sub Rb_ExistingWorkbook_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_ExistingWorkbook.CheckedChanged
        ' Only the name box and label are hidden here; the path box and its button are hidden by
        ' Rb_NewWorkbook_CheckedChanged when that option is cleared.
        If Rb_ExistingWorkbook.Checked = True Then
            Txt_TempName.Visible = False
            Label1.Visible = False
        End If
    End Sub
    Private Sub Txt_TempName_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Txt_TempName.KeyPress

        ' Blocks the characters Windows does not allow in file names: backslash, slash, colon,
        ' asterisk, question mark, both angle brackets, pipe and the double quote Chr(34). Other
        ' keys, Backspace included, pass through.
        If CStr(e.KeyChar) = "\" Or CStr(e.KeyChar) = "/" Or CStr(e.KeyChar) = ":" Or CStr(e.KeyChar) = "*" Or CStr(e.KeyChar) = "?" Or CStr(e.KeyChar) = "<" Or CStr(e.KeyChar) = ">" Or CStr(e.KeyChar) = "|" Or e.KeyChar = Chr(34) Then
            e.Handled = True ' Cancel the Keypress event thus ignoring the text typed
        End If
    End Sub
    Private Sub Btn_Selectpath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Selectpath.Click
        Try
            ' A cancelled dialog leaves the current path unchanged, and errors from the dialog are
            ' swallowed.
            If FolderBrowserDialog1.ShowDialog = DialogResult.OK Then
                Txt_Selectedpath.Text = FolderBrowserDialog1.SelectedPath
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Chk_BothTables_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_BothTables.CheckedChanged
        ' Checklistcount counts how many of the six result checkboxes are ticked: each box adds
        ' one when checked and subtracts one when cleared. The count stays correct only if it
        ' starts equal to the number of boxes already ticked.
        If Chk_BothTables.Checked = True Then
            Checklistcount = Checklistcount + 1
        ElseIf Chk_BothTables.Checked = False Then
            Checklistcount = Checklistcount - 1
        End If

        ' With more than one result set chosen, the result-option group is swapped for the
        ' location group. For example, ticking Chk_Primary and then Chk_Secondary gives a count of
        ' 2 and shows Grb_SelectLocation; clearing one drops it to 1 and brings Grp_ResultOption
        ' back.
        If Checklistcount > 1 Then
            Grp_ResultOption.Visible = False
            Grb_SelectLocation.Visible = True
        Else
            Grp_ResultOption.Visible = True
            Grb_SelectLocation.Visible = False

        End If
    End Sub

    Private Sub Chk_Primary_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_Primary.CheckedChanged
        ' Same counter and visibility rule as Chk_BothTables_CheckedChanged.
        If Chk_Primary.Checked = True Then
            Checklistcount = Checklistcount + 1
        ElseIf Chk_Primary.Checked = False Then
            Checklistcount = Checklistcount - 1
        End If

        If Checklistcount > 1 Then
            Grp_ResultOption.Visible = False
            Grb_SelectLocation.Visible = True
        Else
            Grp_ResultOption.Visible = True
            Grb_SelectLocation.Visible = False
        End If

    End Sub

    Private Sub Chk_Secondary_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_Secondary.CheckedChanged

        ' Same counter and visibility rule as the other result checkboxes.
        If Chk_Secondary.Checked = True Then
            Checklistcount = Checklistcount + 1
        ElseIf Chk_Secondary.Checked = False Then
            Checklistcount = Checklistcount - 1
        End If

        If Checklistcount > 1 Then
            Grp_ResultOption.Visible = False
            Grb_SelectLocation.Visible = True
        Else
            Grp_ResultOption.Visible = True
            Grb_SelectLocation.Visible = False
        End If

    End Sub


    Private Sub Chk_AllRecordsInPrimary_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_AllRecordsInPrimary.CheckedChanged
        ' Same counter and visibility rule as the other result checkboxes.
        If Chk_AllRecordsInPrimary.Checked = True Then
            Checklistcount = Checklistcount + 1
        ElseIf Chk_AllRecordsInPrimary.Checked = False Then
            Checklistcount = Checklistcount - 1
        End If
        If Checklistcount > 1 Then
            Grp_ResultOption.Visible = False
            Grb_SelectLocation.Visible = True
        Else
            Grp_ResultOption.Visible = True
            Grb_SelectLocation.Visible = False
        End If

    End Sub

    Private Sub Chk_All_In_Secondary_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_All_In_Secondary.CheckedChanged
        ' Same counter and visibility rule as the other result checkboxes.
        If Chk_All_In_Secondary.Checked = True Then
            Checklistcount = Checklistcount + 1
        ElseIf Chk_All_In_Secondary.Checked = False Then
            Checklistcount = Checklistcount - 1
        End If

        If (Checklistcount) > 1 Then
            Grp_ResultOption.Visible = False
            Grb_SelectLocation.Visible = True
        Else
            Grp_ResultOption.Visible = True
            Grb_SelectLocation.Visible = False
        End If

    End Sub
    Private Sub Chk_All_In_PrimarySecondary_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_All_In_PrimarySecondary.CheckedChanged
        ' Same counter and visibility rule as the other result checkboxes.
        If Me.Chk_All_In_PrimarySecondary.Checked = True Then
            Checklistcount = Checklistcount + 1
        ElseIf Me.Chk_All_In_PrimarySecondary.Checked = False Then
            Checklistcount = Checklistcount - 1
        End If
        If (Checklistcount) > 1 Then
            Grp_ResultOption.Visible = False
            Grb_SelectLocation.Visible = True
        Else
            Grp_ResultOption.Visible = True
            Grb_SelectLocation.Visible = False
        End If

    End Sub

    Private Sub Chk_SelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_SelectAll.CheckedChanged
        ' Setting each box fires that box's own CheckedChanged handler, which updates
        ' Checklistcount. A box already in the target state raises no event, so the count only
        ' moves for boxes that change: with two already ticked, checking this adds 4 to reach 6.
        If Me.Chk_SelectAll.Checked = True Then
            Chk_BothTables.Checked = True
            Chk_Primary.Checked = True
            Chk_Secondary.Checked = True
            Chk_AllRecordsInPrimary.Checked = True
            Chk_All_In_Secondary.Checked = True
            Chk_All_In_PrimarySecondary.Checked = True
        ElseIf Me.Chk_SelectAll.Checked = False Then
            Chk_BothTables.Checked = False
            Chk_Primary.Checked = False
            Chk_Secondary.Checked = False
            Chk_AllRecordsInPrimary.Checked = False
            Chk_All_In_Secondary.Checked = False
            Chk_All_In_PrimarySecondary.Checked = False
        End If
    End Sub
    Private Sub Load_To_Empty()
        ' oForm is created only so its grid's row count can be read, and it is disposed at the
        ' end.
        Dim oForm As New FrmNavigate
        With oForm
            ' When the grid has no rows, a placeholder result sheet is written in place of data.
            If oForm.DataGridView1.RowCount = 0 Then

                Dim Workbook As Microsoft.Office.Interop.Excel.Workbook = Globals.ThisAddIn.Application.ActiveWorkbook
                ' The second argument of Worksheets.Add is After, so the new sheet goes after the
                ' last sheet of the workbook and becomes the active sheet that is renamed below.
                Workbook.Worksheets.Add(, Workbook.Sheets(Globals.ThisAddIn.Application.Sheets.Count), , )

                ' The sheet name follows the chosen result set in gReintFld, compared
                ' case-insensitively. A value that matches none of these leaves the sheet with the
                ' name Excel gave it.
                If gReintFld = "Records From Both the Files" Then
                    Try
                        Globals.ThisAddIn.Application.ActiveSheet.Name = "JF_BothTableMatch"
                    Catch ex As Exception
                        ' The fallback adds the current millisecond (0 to 999), for example
                        ' "JF_BothTableMatch_437". This stays well under Excel's 31-character
                        ' limit. It can still collide if that suffix is already in use; the sheet
                        ' then keeps the name Excel gave it.
                        Try
                            Globals.ThisAddIn.Application.ActiveSheet.Name = "JF_BothTableMatch_" & Now.Millisecond
                        Catch ex2 As Exception
                        End Try
                    End Try
                ElseIf gReintFld = "All Primary Files" Then
                    Try
                        Globals.ThisAddIn.Application.ActiveSheet.Name = "JF_OnlyPrimary"
                    Catch ex As Exception
                        Try
                            Globals.ThisAddIn.Application.ActiveSheet.Name = "JF_OnlyPrimary_" & Now.Millisecond
                        Catch ex2 As Exception
                        End Try
                    End Try
                ElseIf gReintFld = "All Secondary Files" Then
                    Try
                        Globals.ThisAddIn.Application.ActiveSheet.Name = "JF_OnlySecondary"
                    Catch ex As Exception
                        Try
                            Globals.ThisAddIn.Application.ActiveSheet.Name = "JF_OnlySecondary_" & Now.Millisecond
                        Catch ex2 As Exception
                        End Try
                    End Try
                ElseIf gReintFld = "All Records in Primary" Then
                    Try
                        Globals.ThisAddIn.Application.ActiveSheet.Name = "JF_AllInPrimary"
                    Catch ex As Exception
                        Try
                            Globals.ThisAddIn.Application.ActiveSheet.Name = "JF_AllInPrimary_" & Now.Millisecond
                        Catch ex2 As Exception
                        End Try
                    End Try
                ElseIf gReintFld = "All Records in Secondary" Then
                    Try
                        Globals.ThisAddIn.Application.ActiveSheet.Name = "JF_AllInSecondary"
                    Catch ex As Exception
                        Try
                            Globals.ThisAddIn.Application.ActiveSheet.Name = "JF_AllInSecondary_" & Now.Millisecond
                        Catch ex2 As Exception
                        End Try
                    End Try

                ElseIf gReintFld = "All Records in Primary/Secondary" Then
                    Try
                        Globals.ThisAddIn.Application.ActiveSheet.Name = "JF_AllInPriSec"
                    Catch ex As Exception
                        Try
                            Globals.ThisAddIn.Application.ActiveSheet.Name = "JF_AllInPriSec_" & Now.Millisecond
                        Catch ex2 As Exception
                        End Try
                    End Try
                End If

                ' The sheet added above is the last sheet of the workbook. There is no Catch around
                ' this part, so a failed Select passes the error to the caller.
                Workbook.Sheets(Workbook.Sheets.Count).Select()
                ' A1 is written in bold as No Record Found, and the columns are autofitted so the
                ' message shows in full.
                Globals.ThisAddIn.Application.Range("A1").Select()
                Globals.ThisAddIn.Application.Selection.Font.Bold = True
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "No Record Found"
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                Globals.ThisAddIn.Application.Cells(1, 1).Select()

            End If
            ' This form closes whether or not the placeholder sheet was added, and the cursor is
            ' reset to the default after the helper form is disposed.
            Me.Close()
            oForm.Hide()
            oForm.Dispose()
            oForm = Nothing
            Me.Cursor = Cursors.Default
        End With
    End Sub

End Class

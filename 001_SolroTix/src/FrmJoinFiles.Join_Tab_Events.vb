' Handles the join form's tab events. The range radio buttons switch the From/To boxes on or off.
' One list holds the matching conditions. The primary and secondary field lists are turned into
' comma-separated column lists, stored in PrimaryVal and SecondaryVal. The output checkboxes share
' the Checklistcount counter, which decides whether the result-option group or the save-location
' group is shown. Cancel removes the copied worksheet from workbook Cp and closes the form. Option
' Compare Text makes string comparisons in this file case-insensitive.
Option Compare Text

Imports System.Data.OleDb

Partial Public Class FrmJoinFiles
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Choosing all records makes the From/To range irrelevant, so both inputs are locked.
    ''' </summary>
    Private Sub optAll_CheckedChanged(sender As Object, e As EventArgs) Handles OptAll.CheckedChanged
        txtFrom.Enabled = False
        txtTo.Enabled = False
    End Sub

    Private Sub optRange_CheckedChanged(sender As Object, e As EventArgs) Handles OptRange.CheckedChanged

        txtFrom.Enabled = True
        txtTo.Enabled = True
        ' Each Maximum is set to the total row count before its value is filled in, so the value
        ' lies within range. For 500 rows the range becomes 1 to 500, covering every row.
        txtFrom.Maximum = gCFTotalRows
        txtFrom.Text = 1
        txtTo.Maximum = gCFTotalRows
        txtTo.Text = gCFTotalRows
    End Sub

    Private Sub cboJoinPriFiles_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboJoinPriFiles.SelectedIndexChanged

    End Sub

    Private Sub btnRemove_Click(sender As Object, e As EventArgs) Handles btnRemove.Click
        Try
            ' Without a selected condition there is nothing to remove, so the user is told and the
            ' list is left unchanged.
            If lstJoinMatchingFlds.SelectedItem = Nothing Then
                MessageBox.Show("Please select the condition", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            Else
                ' The item is removed by position rather than by value, so only the selected entry
                ' goes even if another entry has the same text.
                Dim ItmIndex As Integer = lstJoinMatchingFlds.SelectedIndex
                lstJoinMatchingFlds.Items.RemoveAt(ItmIndex)
            End If

        Catch ex As Exception

        End Try

    End Sub

    Private Sub CmdFX_Click(sender As Object, e As EventArgs) Handles CmdFX.Click
        Dim FormAnalyticsFilter As New FrmAnaliticalFilter
        ' The dialog is modal, so gSoAPAnalyticalFilter is read only after the user closes it. The
        ' form is then disposed because ShowDialog does not dispose it.
        FormAnalyticsFilter.ShowDialog()
        txtCondition.Text = gSoAPAnalyticalFilter
        FormAnalyticsFilter.Dispose()
    End Sub


    Private Sub buttonCancel_Click(sender As Object, e As EventArgs) Handles buttonCancel.Click
        ' Alerts are turned off so Excel deletes the copied sheet without asking for confirmation.
        ' Alerts and screen updating are switched back on before the form closes.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.Workbooks(Cp).Activate()
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.Sheets(CopiedSheet).Delete
        ' AVSheet is reselected so the active workbook is left on that sheet after the copy is
        ' gone.
        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(AVSheet).Select
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Me.Close()
    End Sub

    Private Sub lstAccuSecFlds_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstAccuSecFlds.SelectedIndexChanged
        Try

            ' The column list is rebuilt from scratch on every selection change. If nothing is
            ' selected it stays Nothing, the trim is skipped, and SecondaryVal becomes Nothing.
            gReMaxVal = Nothing

            For i = 0 To lstJoinSecFlds.Items.Count - 1
                If chk_SelectAllSecondaryFields.Checked Then
                    ' With select-all on, every name in lstJoinSecFlds is taken without regard to
                    ' selection. Concatenating onto Nothing with + yields just the new text. For
                    ' fields Amount and Date the result is "sf.[Amount] as [Sec_Amount],sf.[Date]
                    ' as [Sec_Date]" once the trailing comma is trimmed.
                    gReMaxVal = gReMaxVal + "sf.[" & lstJoinSecFlds.Items(i) & "] as [Sec_" & lstJoinSecFlds.Items(i) & "],"
                Else
                    If lstAccuSecFlds.GetSelected(i) Then
                        gReMaxVal = gReMaxVal + "sf.[" & lstAccuSecFlds.Items(i) & "] as [Sec_" & lstAccuSecFlds.Items(i) & "],"
                    Else
                    End If
                End If
            Next
            If gReMaxVal IsNot Nothing Then gReMaxVal = gReMaxVal.TrimEnd(",")
            ' The result is copied to SecondaryVal so later code can use it as the secondary half
            ' of the select list. The Sec_ prefix keeps these names apart from the Pri_ columns.
            SecondaryVal = gReMaxVal
        Catch ex As Exception

        End Try
    End Sub

    Private Sub lstAccuPriFlds_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstAccuPriFlds.SelectedIndexChanged
        Try

            ' This mirrors the secondary builder for the primary table's pf. alias and Pri_
            ' prefix. The list is reset to Nothing first so columns that are no longer selected
            ' drop out.
            gReMinVal = Nothing

            For i = 0 To lstJoinPriFlds.Items.Count - 1
                If chk_SelectAllPrimaryFields.Checked Then
                    gReMinVal = gReMinVal + "pf.[" & lstJoinPriFlds.Items(i) & "] as [Pri_" & lstJoinPriFlds.Items(i) & "],"
                Else
                    If lstAccuPriFlds.GetSelected(i) Then
                        gReMinVal = gReMinVal + "pf.[" & lstAccuPriFlds.Items(i) & "] as [Pri_" & lstAccuPriFlds.Items(i) & "],"
                    Else
                    End If
                End If

            Next
            ' Only the final comma is removed. For a single field Id the result is "pf.[Id] as
            ' [Pri_Id]".
            If gReMinVal IsNot Nothing Then gReMinVal = gReMinVal.TrimEnd(",")
            PrimaryVal = gReMinVal
        Catch ex As Exception

        End Try
    End Sub

    Private Sub chk_SelectAllPrimaryFields_CheckedChanged(sender As Object, e As EventArgs) Handles chk_SelectAllPrimaryFields.CheckedChanged
        Dim i As Integer
        ' Each SetSelected call can raise lstAccuPriFlds.SelectedIndexChanged, which rebuilds
        ' PrimaryVal. The checkbox is already ticked when that happens, so the builder takes its
        ' all-fields branch.
        For i = 0 To lstAccuPriFlds.Items.Count - 1
            If chk_SelectAllPrimaryFields.Checked Then
                lstAccuPriFlds.SetSelected(i, True)
            Else
                lstAccuPriFlds.SetSelected(i, False)
            End If
        Next
        ' While select-all is on, the list is disabled so a manual click cannot undo part of the
        ' selection.
        If chk_SelectAllPrimaryFields.Checked Then
            lstAccuPriFlds.Enabled = False
        Else
            lstAccuPriFlds.Enabled = True
        End If
    End Sub

    Private Sub chk_SelectAllSecondaryFields_CheckedChanged(sender As Object, e As EventArgs) Handles chk_SelectAllSecondaryFields.CheckedChanged
        Dim i As Integer
        ' This is the secondary counterpart of the primary select-all. Selecting or clearing every
        ' row keeps SecondaryVal in step through the list's change handler.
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
    ''' <summary>
    ''' Adds parameters to the command in array order. A Nothing array leaves the command's
    ''' parameters untouched.
    ''' </summary>
    Private Shared Sub AssignParameters(ByVal cmd As OleDbCommand, ByVal cmdParameters() As OleDbParameter)
        If (cmdParameters Is Nothing) Then
            Return
        End If
        For Each p As OleDbParameter In cmdParameters
            cmd.Parameters.Add(p)
        Next
    End Sub
    Private Sub Rb_NewWorkbook_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_NewWorkbook.CheckedChanged
        ' The file-name box, its label and the folder picker are needed only when the result goes
        ' to a new workbook.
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

    Private Sub Rb_ExistingWorkbook_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_ExistingWorkbook.CheckedChanged
        ' Choosing an existing workbook hides the new file name and its label.
        If Rb_ExistingWorkbook.Checked = True Then
            Txt_TempName.Visible = False
            Label1.Visible = False
        End If
    End Sub

    Private Sub Txt_TempName_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Txt_TempName.KeyPress
        ' Any character Windows forbids in file names is thrown away by setting Handled, so the
        ' typed name can be used as a file name. Control keys such as backspace still work.
        If e.KeyChar = "\" Or e.KeyChar = "/" Or e.KeyChar = ":" Or e.KeyChar = "*" _
            Or e.KeyChar = "?" Or e.KeyChar = "<" Or e.KeyChar = ">" _
            Or e.KeyChar = "|" Or e.KeyChar = """"c Then e.Handled = True
    End Sub

    Private Sub Btn_Selectpath_Click(sender As Object, e As EventArgs) Handles Btn_Selectpath.Click
        Try
            ' SelectedPath is copied only when the user confirms with OK, so cancelling keeps the
            ' earlier path.
            Dim Result As DialogResult = FolderBrowserDialog1.ShowDialog
            If Result = DialogResult.OK Then
                Txt_Selectedpath.Text = FolderBrowserDialog1.SelectedPath
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Each output checkbox adds 1 to the shared Checklistcount when ticked and subtracts 1 when
    ''' cleared. With two or more ticked, for example Both Tables and Primary giving 2, the
    ''' result-option group is hidden and the save-location group is shown. With zero or one ticked
    ''' it is the other way round.
    ''' </summary>
    Private Sub Chk_BothTables_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_BothTables.CheckedChanged
        If Chk_BothTables.Checked = True Then
            Checklistcount = Checklistcount + 1
        ElseIf Chk_BothTables.Checked = False Then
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

    ''' <summary>
    ''' This uses the same shared counter and visibility rule as the Both Tables checkbox.
    ''' </summary>
    Private Sub Chk_Primary_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_Primary.CheckedChanged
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

    ''' <summary>
    ''' This uses the same shared counter and visibility rule as the other output checkboxes.
    ''' </summary>
    Private Sub Chk_Secondary_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_Secondary.CheckedChanged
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

    ''' <summary>
    ''' This uses the same shared counter and visibility rule as the other output checkboxes.
    ''' </summary>
    Private Sub Chk_AllRecordsInPrimary_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_AllRecordsInPrimary.CheckedChanged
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

    ''' <summary>
    ''' This uses the same shared counter and visibility rule as the other output checkboxes.
    ''' </summary>
    Private Sub Chk_All_In_Secondary_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_All_In_Secondary.CheckedChanged
        If Chk_All_In_Secondary.Checked = True Then
            Checklistcount = Checklistcount + 1
        ElseIf Chk_All_In_Secondary.Checked = False Then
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

    ''' <summary>
    ''' This uses the same shared counter and visibility rule as the other output checkboxes.
    ''' </summary>
    Private Sub Chk_All_In_PrimarySecondary_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_All_In_PrimarySecondary.CheckedChanged
        If Chk_All_In_PrimarySecondary.Checked = True Then
            Checklistcount = Checklistcount + 1
        ElseIf Chk_All_In_PrimarySecondary.Checked = False Then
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

    Private Sub Chk_SelectAll_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_SelectAll.CheckedChanged
        ' Setting each child checkbox raises its own CheckedChanged only when its value actually
        ' changes. Boxes that are already ticked are therefore not counted twice. Ticking all six
        ' from none brings Checklistcount to 6.
        If Chk_SelectAll.Checked = True Then
            Chk_BothTables.Checked = True
            Chk_Primary.Checked = True
            Chk_Secondary.Checked = True
            Chk_AllRecordsInPrimary.Checked = True
            Chk_All_In_Secondary.Checked = True
            Chk_All_In_PrimarySecondary.Checked = True
        ElseIf Chk_SelectAll.Checked = False Then
            Chk_BothTables.Checked = False
            Chk_Primary.Checked = False
            Chk_Secondary.Checked = False
            Chk_AllRecordsInPrimary.Checked = False
            Chk_All_In_Secondary.Checked = False
            Chk_All_In_PrimarySecondary.Checked = False

        End If
    End Sub
End Class

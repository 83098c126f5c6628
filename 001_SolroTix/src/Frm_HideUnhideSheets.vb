' Lets the user hide, unhide or very-hide sheets of the active workbook through checked lists, one
' list per visibility state. On load, each worksheet other than the active one is sorted into a
' list by its current Visible value. The selected tab then sets the OK button caption and decides
' which list Btn_OK_Click applies. Each action turns off screen updating and alerts, sets Visible
' on each checked sheet by name, restores both settings and closes the form, so one opening
' performs at most one action.
Option Compare Text

Imports Excel = Microsoft.Office.Interop.Excel

Public Class Frm_HideUnhideSheets

    Private Sub Frm_HideUnhideSheets_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        If eCAAT_BI_SelectState Then
            QuickTip = "By Sheet(s)"
        ElseIf eCAAT_TS_SelectState Then
            QuickTip = "By Sheet(s)"
        Else
            QuickTip = "By Sheet(s)"
        End If
        Try
            ' Removing the page at index 1 shifts every later page down one place, so the
            ' SelectedIndex values tested in Btn_OK_Click and TabControl1_SelectedIndexChanged
            ' refer to positions after this removal.
            TabControl1.TabPages.RemoveAt(1)
            Clb_HideSheet.Items.Clear()
            Clb_UnHideSheet.Items.Clear()
            Clb_VeryHideSheet.Items.Clear()
            With Globals.ThisAddIn.Application.ActiveWorkbook
                Dim i As Integer = 1
                ' Only the Worksheets collection is walked, so chart sheets never appear in any
                ' list.
                For Each sheet In .Worksheets
                    ' The active sheet is left out of all lists, so it keeps its current state;
                    ' Option Compare Text makes this name match ignore case.
                    If sheet.Name <> Globals.ThisAddIn.Application.ActiveSheet.Name Then
                        Dim n As String = sheet.Name
                        ' Each sheet lands in at most one list according to its current Visible
                        ' value, and the stored name is what the button handlers later use to look
                        ' the sheet up again.
                        If sheet.Visible = Excel.XlSheetVisibility.xlSheetVisible Then
                            Clb_HideSheet.Items.Add(n)
                        ElseIf sheet.Visible = Excel.XlSheetVisibility.xlSheetHidden Then
                            Clb_UnHideSheet.Items.Add(n)
                        ElseIf sheet.Visible = Excel.XlSheetVisibility.xlSheetVeryHidden Then
                            Clb_VeryUnHideSheet.Items.Add(n)
                        End If
                    End If
                Next
            End With

        Catch ex As Exception
            ' Clearing again on failure drops any partly filled list, so no incomplete set of
            ' sheets is offered.
            Clb_HideSheet.Items.Clear()
            Clb_UnHideSheet.Items.Clear()
            Clb_VeryUnHideSheet.Items.Clear()
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' Caption for tab position 0; any later change of tab resets it in
        ' TabControl1_SelectedIndexChanged.
        Btn_OK.Text = "Hide"
    End Sub

    Private Sub Chk_SelectAllHide_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Chk_SelectAllHide.CheckedChanged
        ' Hands the hide list to SelectAll or UnSelectAll according to the checkbox state; the
        ' three handlers below do the same for their own lists.
        If Chk_SelectAllHide.Checked Then
            SelectAll(Clb_HideSheet)
        Else
            UnSelectAll(Clb_HideSheet)
        End If
    End Sub

    Private Sub Chk_SelectAllUnHide_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Chk_SelectAllUnHide.CheckedChanged
        If Chk_SelectAllUnHide.Checked Then
            SelectAll(Clb_UnHideSheet)
        Else
            UnSelectAll(Clb_UnHideSheet)
        End If
    End Sub

    Private Sub Chk_SelectAllVeryHide_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Chk_SelectAllVeryHide.CheckedChanged
        If Chk_SelectAllVeryHide.Checked Then
            SelectAll(Clb_VeryHideSheet)
        Else
            UnSelectAll(Clb_VeryHideSheet)
        End If
    End Sub

    Private Sub Chk_SelectAllVeryUnHide_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Chk_SelectAllVeryUnHide.CheckedChanged
        If Chk_SelectAllVeryUnHide.Checked Then
            SelectAll(Clb_VeryUnHideSheet)
        Else
            UnSelectAll(Clb_VeryUnHideSheet)
        End If
    End Sub

    Private Sub Btn_Cancel_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Cancel.Click
        Me.Close()
    End Sub

    Private Sub Btn_Help_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Help.Click
        ' The mode flags are tested in the same order as in the Load handler, so BI takes
        ' precedence over TS when both are set; each mode opens the same topic in its own help
        ' file.
        If eCAAT_BI_SelectState Then
            Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "HideUnhideSheets.html")
        ElseIf eCAAT_TS_SelectState Then
            Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "HideUnhideSheets.html")
        Else
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "HideUnhideSheets.html")
        End If
    End Sub

    Private Sub Btn_OK_Click(sender As System.Object, e As System.EventArgs) Handles Btn_OK.Click
        Try

            With Globals.ThisAddIn.Application
                .ScreenUpdating = False
                .DisplayAlerts = False
            End With

            ' Only the list on the selected tab is applied; checked items in lists on other tabs
            ' are ignored.
            If TabControl1.SelectedIndex = 0 Then
                For i = 0 To Clb_HideSheet.Items.Count - 1
                    ' Each checked name is looked up in Sheets by name; if that lookup or the
                    ' assignment fails, the loop stops and control goes to the Catch.
                    If Clb_HideSheet.GetItemChecked(i) = True Then
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Clb_HideSheet.Items.Item(i).ToString()).visible = 0  ' hidden
                    End If
                Next

            ElseIf TabControl1.SelectedIndex = 1 Then
                For i = 0 To Clb_UnHideSheet.Items.Count - 1
                    If Clb_UnHideSheet.GetItemChecked(i) = True Then
                        ' -1 is xlSheetVisible, so a hidden sheet becomes visible again.
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Clb_UnHideSheet.Items.Item(i).ToString()).visible = -1
                    End If
                Next
            ElseIf TabControl1.SelectedIndex = 2 Then
                For i = 0 To Clb_VeryUnHideSheet.Items.Count - 1
                    If Clb_VeryUnHideSheet.GetItemChecked(i) = True Then
                        ' The same -1 brings a very hidden sheet straight back to visible, without
                        ' passing through the plain hidden state.
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Clb_VeryUnHideSheet.Items.Item(i).ToString()).visible = -1
                    End If
                Next
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' This runs after a failure too, because the Catch above handles it. A failure part-way
        ' through leaves the sheets before it already changed.
        With Globals.ThisAddIn.Application
            .DisplayAlerts = True
            .ScreenUpdating = True
        End With
        ' The form closes after every outcome, and the lists are only filled in Load, so the user
        ' must reopen the form to see the new states.
        Me.Close()
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        ' Only position 0 shows the VeryHide button, because Btn_Veryhide_Click always reads the
        ' hide list.
        If TabControl1.SelectedIndex = 0 Then
            Btn_OK.Text = "Hide"
            Btn_Veryhide.Text = "VeryHide"
            Btn_Veryhide.Visible = True
        ElseIf TabControl1.SelectedIndex = 1 Then
            Btn_OK.Text = "Unhide"
            Btn_Veryhide.Visible = False
        ElseIf TabControl1.SelectedIndex = 2 Then
            Btn_OK.Text = "VeryUnhide"
            Btn_Veryhide.Visible = False
        End If
    End Sub

    Private Sub Btn_Veryhide_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Veryhide.Click
        Try
            With Globals.ThisAddIn.Application
                .ScreenUpdating = False
                .DisplayAlerts = False
            End With
            ' Works on the same checked hide list as the Hide action, whatever tab is currently
            ' shown.
            For i = 0 To Clb_HideSheet.Items.Count - 1
                If Clb_HideSheet.GetItemChecked(i) = True Then
                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Clb_HideSheet.Items.Item(i).ToString()).visible = 2  ' xlSheetVeryHidden
                End If
            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        With Globals.ThisAddIn.Application
            .DisplayAlerts = True
            .ScreenUpdating = True
        End With
        Me.Close()
    End Sub

    Private Sub Btn_QuickTip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_QuickTip.Click
        ' Using disposes the tip form once its modal ShowDialog returns.
        Using objTipOftheDay As New SolroTix.Frm_TipOftheDay
            objTipOftheDay.ShowDialog()
        End Using
    End Sub
End Class

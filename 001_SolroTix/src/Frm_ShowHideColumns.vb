' Lets the user hide or unhide columns of the active Excel sheet, picking them by the header text
' in row 1. On load, each column from 1 to the last used column goes into one of two checklists:
' hidden columns go to the show list and visible ones to the hide list. The tab control decides
' which list the OK button acts on and changes its label to match. OK then matches the checked
' header names back against row 1 and sets the Hidden flag of every matching column, so columns
' with the same header all change together.
Option Compare Text

Public Class Frm_ShowHideColumns


    ''' <summary>
    ''' Last used column index, set on load and reused by OK so both scan the same range; it stays 0
    ''' if load fails, and then the OK loops do nothing.
    ''' </summary>
    Dim IntCols As Integer = 0
    Private Sub Frm_ShowHideColumns_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        ' All three branches set the same tip text, so the state flags do not change the result
        ' here.
        If GlobalVariable1.eCAAT_BI_SelectState = True Then
            GlobalVariable1.QuickTip = "By Column(s)"
        ElseIf GlobalVariable1.eCAAT_TS_SelectState = True Then
            GlobalVariable1.QuickTip = "By Column(s)"
        Else
            GlobalVariable1.QuickTip = "By Column(s)"
        End If
        Try
            Btn_OK.Text = "Hide"
            ' Example: a used range starting at column 3 and spanning 4 columns gives 3 + 4 - 1 =
            ' 6, so columns 1 to 6 are listed, including empty leading columns whose headers
            ' become empty strings.
            IntCols = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Column + Globals.ThisAddIn.Application.ActiveSheet.UsedRange.columns.count - 1
            For i As Integer = 1 To IntCols
                ' A hidden column can only be shown, so it goes to the show list; a visible one
                ' can only be hidden.
                If Globals.ThisAddIn.Application.ActiveSheet.Columns(i).EntireColumn.Hidden = True Then

                    lstShowFlds.Items.Add(Convert.ToString(Globals.ThisAddIn.Application.ActiveSheet.cells(1, i).Value))
                Else
                    lstHideFlds.Items.Add(Convert.ToString(Globals.ThisAddIn.Application.ActiveSheet.cells(1, i).Value))
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Btn_Cancel_Click(sender As Object, e As System.EventArgs) Handles Btn_Cancel.Click   'To close this form.
        Me.Close()
    End Sub

    Private Sub Btn_Help_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Help.Click
        If GlobalVariable1.eCAAT_BI_SelectState = True Then
            Help.ShowHelp(Me, GlobalVariable1.gReHelpFile_BI, HelpNavigator.Topic, "HideUnhideColumns.html")
        ElseIf GlobalVariable1.eCAAT_TS_SelectState = True Then
            Help.ShowHelp(Me, GlobalVariable1.gReHelpFile_TS, HelpNavigator.Topic, "HideUnhideColumns.html")
        Else
            Help.ShowHelp(Me, GlobalVariable1.gReHelpFile, HelpNavigator.Topic, "HideUnhideColumns.html")
        End If
    End Sub

    Private Sub Btn_OK_Click(sender As System.Object, e As System.EventArgs) Handles Btn_OK.Click
        Try
            Dim lstCol As New ArrayList
            ' Tab 0 is the hide tab and any other index is the unhide tab, which matches the
            ' button label set when the tab changes.
            If tab_PrintSetup.SelectedIndex = 0 Then
                For i As Integer = 0 To lstHideFlds.Items.Count - 1
                    If lstHideFlds.GetItemChecked(i) = True Then
                        lstCol.Add(lstHideFlds.Items(i).ToString())
                    End If
                Next
                ' With nothing checked, the method warns and returns before Me.Close, so the form
                ' stays open for another try.
                If lstCol.Count = 0 Then
                    MessageBox.Show("Please select the columns to hide.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                For j As Integer = 1 To IntCols
                    If lstCol.Contains(Convert.ToString(Globals.ThisAddIn.Application.ActiveSheet.cells(1, j).Value)) Then
                        Globals.ThisAddIn.Application.ActiveSheet.Columns(j).EntireColumn.Hidden = True
                    End If
                Next
            Else
                For i As Integer = 0 To lstShowFlds.Items.Count - 1
                    If lstShowFlds.GetItemChecked(i) = True Then
                        lstCol.Add(lstShowFlds.Items(i).ToString())
                    End If
                Next
                If lstCol.Count = 0 Then
                    MessageBox.Show("Please select the columns to show.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                For j As Integer = 1 To IntCols
                    If lstCol.Contains(Convert.ToString(Globals.ThisAddIn.Application.ActiveSheet.cells(1, j).Value)) Then
                        Globals.ThisAddIn.Application.ActiveSheet.Columns(j).EntireColumn.Hidden = False
                    End If
                Next
            End If
        Catch ex As Exception

        End Try
        ' Runs after success and also after any exception, because the catch block swallows errors
        ' silently.
        Me.Close()
    End Sub


    Private Sub tab_PrintSetup_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles tab_PrintSetup.SelectedIndexChanged
        If tab_PrintSetup.SelectedIndex = 0 Then
            Btn_OK.Text = "Hide"
        Else
            Btn_OK.Text = "Unhide"
        End If
    End Sub

    Private Sub Chk_SelectAll_Hide_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles ChkSelectAll_Hide.CheckedChanged
        If ChkSelectAll_Hide.Checked = True Then
            ' Checks or unchecks every item in the hide list through the shared helpers.
            GlobalVariable1.SelectAll(lstHideFlds)
        Else
            GlobalVariable1.UnSelectAll(lstHideFlds)
        End If
    End Sub

    Private Sub Chk_SelectAllUnHide_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles ChkSelectAll_UnHide.CheckedChanged
        If ChkSelectAll_UnHide.Checked = True Then
            GlobalVariable1.SelectAll(lstShowFlds)
        Else
            GlobalVariable1.UnSelectAll(lstShowFlds)
        End If
    End Sub

    Private Sub Btn_QuickTip_Click(sender As System.Object, e As System.EventArgs) Handles Btn_QuickTip.Click
        Dim myForm As Frm_TipOftheDay
        myForm = New Frm_TipOftheDay()
        ' Shows the tip window modally, so this form waits until that window closes.
        myForm.ShowDialog()
    End Sub
End Class

' Event handlers for the merge-worksheets form that drive sheet selection, a tip dialog and the
' choice of output location. The two radio-button handlers switch between two modes. One writes to
' the active workbook's folder under a fixed name, with the path, folder button, name box and
' Label5 locked. The other clears those fields and unlocks them, so the user can type a name and
' browse for a folder.
Imports Microsoft.Office.Interop.Excel

Partial Public Class Frm_MergeWorksheets
    Inherits System.Windows.Forms.Form

#Region " CheckAll/ ClearAll Worksheets "
    Private Sub ChkSelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkSelectAll.CheckedChanged
        ' The one checkbox state either selects or clears every item in lstAvlSheets.
        If ChkSelectAll.Checked Then
            SelectAll(lstAvlSheets)
        Else
            UnSelectAll(lstAvlSheets)
        End If
    End Sub
#End Region

#Region " Quick Tip "
    Private Sub Btn_QuickTip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_QuickTip.Click
        Using myQuickTip As New Frm_TipOftheDay 'Tip of the day form
            myQuickTip.ShowDialog()
        End Using
    End Sub
#End Region

#Region " Select path for SavePrevious Output Location "
    Private Sub Btn_SelectPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_SelectPath.Click

        Try

            ' Show the FolderBrowserDialog. 
            Dim result As System.Windows.Forms.DialogResult = FolderBrowserDialog1.ShowDialog()

            ' Only an OK result copies the chosen folder, so cancelling keeps the current text.
            If (result = System.Windows.Forms.DialogResult.OK) Then
                Me.Txt_ExistingLocation.Text = FolderBrowserDialog1.SelectedPath
            End If

        Catch oExcep As Exception
        End Try

    End Sub
#End Region

    Private Sub Rb_ExistingWorkbook_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_ExistingWorkbook.CheckedChanged

        If Rb_ExistingWorkbook.Checked = True Then

            ' The fields are filled before being disabled, so the user sees the derived path and
            ' name but cannot edit them.
            Txt_ExistingLocation.Text = Globals.ThisAddIn.Application.ActiveWorkbook.Path
            Txt_TempName.Text = "eCAAT_MergeSheets"

            Txt_ExistingLocation.Enabled = False
            Btn_SelectPath.Enabled = False


            Label5.Enabled = False
            Txt_TempName.Enabled = False

        End If


    End Sub

    Private Sub Rb_NewWorkbook_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_NewWorkbook.CheckedChanged
        If Rb_NewWorkbook.Checked = True Then
            ' This clears the values set by the existing-workbook option so they are not carried
            ' over.
            Txt_ExistingLocation.Text = ""
            Txt_TempName.Text = ""
            Txt_ExistingLocation.Enabled = True
            Btn_SelectPath.Enabled = True


            Label5.Enabled = True
            Txt_TempName.Enabled = True

        End If
    End Sub

End Class

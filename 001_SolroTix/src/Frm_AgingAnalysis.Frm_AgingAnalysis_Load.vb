' On form load, this records the active workbook's name and picks the quick-tip label by product
' mode. It then fills the aging date and numeric field lists, and the input field list, from the
' shared field collections. With no date fields the form is disposed before anything else is
' filled. With no numeric or money fields the first Try block is left early, so the defaults after
' it are never set. Errors in either block are swallowed.
Option Compare Text

Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class Frm_AgingAnalysis
    Inherits System.Windows.Forms.Form

    Private Sub Frm_AgingAnalysis_Load(sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name

        ' The flag is compared as a string, and Option Compare Text makes the match ignore case,
        ' so "true" also selects the sheet option.
        If eLambda_Status = "True" Then
            Rb_ExcelSheet.Checked = True
        End If

        'Control the Quick Tip Button information
        If eCAAT_BI_SelectState = True Then
            QuickTip = "Aging Analysis"
        ElseIf eCAAT_Pro_SelectState = True Then
            QuickTip = "MIS - Aging"
        Else
            QuickTip = "Aging Analysis"
        End If

        Try
            Stylize(Me)
            cboAgingInt.DropDownStyle = ComboBoxStyle.DropDown
            If gCFDate.Count = 0 Then
                MessageBox.Show("No Date fields are available to perform this task", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Application.DoEvents()
                ' Exit Sub also skips the input-field list further down.
                MyBase.Dispose()
                Exit Sub
            Else
                cmbAgFld.Items.Clear()
                ' "None" takes index 0, so real fields start at index 1.
                cmbAgFld.Items.Add("None")
                For i = 0 To gCFDate.Count - 1
                    cmbAgFld.Items.Add(gCFDate(i))
                Next
                cmbAgFld.Text = gCFDate(0)
                If gCFNum.Count = 0 And gCFMoney.Count = 0 Then
                    MessageBox.Show("No Numeric fields are available to perform this task", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Try
                Else
                    CboAgNumFlds.Items.Clear()
                    CboAgNumFlds.Items.Add("None")
                    For i = 0 To gCFNum.Count - 1
                        CboAgNumFlds.Items.Add(gCFNum(i))
                    Next

                    For i = 0 To gCFMoney.Count - 1
                        CboAgNumFlds.Items.Add(gCFMoney(i))
                    Next
                End If

                CboAgNumFlds.Focus()
                ' Index 0 is "None", so no numeric field starts selected.
                CboAgNumFlds.SelectedIndex = 0
                radioAgingSummary.Checked = True
                OptAll.Checked = True
                GlobalSubs.AddGroupByFieldsPre(lstGrpSelFlds)
                ' In sampling mode both aging choices are hidden, though summary stays checked.
                If Sampling_Status = True Then
                    radioAgingDetails.Visible = False
                    radioAgingSummary.Visible = False
                End If
            End If
        Catch ex As Exception

        End Try

        Try
            For i = 0 To gCFAllFields.Count - 1
                Lst_SelInputFld.Items.Add(gCFAllFields(i).ToString)
            Next
            Chk_LstSelFldSelAll.Checked = True
        Catch ex As Exception

        End Try

    End Sub

End Class

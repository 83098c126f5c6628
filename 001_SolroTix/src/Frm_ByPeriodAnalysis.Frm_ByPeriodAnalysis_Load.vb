' Prepares the by-period analysis form on load by filling its pickers from the shared field lists
' gCFDate, gCFNum, gCFMoney and gCFAllFields. A date field is required or the form is disposed.
' Option Compare Text makes this file's string comparisons case-insensitive, so "true" also
' matches "True".
Option Compare Text

Imports System.Data.OleDb

Partial Public Class Frm_ByPeriodAnalysis
    Inherits System.Windows.Forms.Form

#Region "By Period Analysis Form"

#Region "Analysis By Period"
    Private Sub Frm_ByPeriodAnalysis_Load(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles MyBase.Load
        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
        If eLambda_Status = "True" Then
        End If
        If eCAAT_BI_SelectState = True Then
            QuickTip = "By Period"
        Else
            QuickTip = "By Period"
        End If
        Try
            Ary_AddPeriod.Clear()
            Stylize(Me)
            cboAgingInt.DropDownStyle = ComboBoxStyle.DropDown

            ' With no date fields, the form is disposed before any combo is filled, and Exit Sub
            ' skips the field list and the tab removal.
            If gCFDate.Count = 0 Then
                MessageBox.Show("No Date fields are available to perform this task", "eCAAT", _
                        MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                Application.DoEvents()
                Dispose()
                Exit Sub
            End If

            cmbAgFld.Items.Clear()
            For i As Int32 = 0 To gCFDate.Count - 1
                cmbAgFld.Items.Add(gCFDate.Item(i))
            Next i
            cmbAgFld.Text = gCFDate.Item(0)
            If gCFNum.Count = 0 And gCFMoney.Count = 0 Then
                MessageBox.Show("No Numeric fields are available to perform this task", "eCAAT", _
                        MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                ' Leaving here skips the field list and keeps both tab pages.
                Exit Sub
            End If

            CboAgNumFlds.Items.Clear()
            For i As Int32 = 0 To gCFNum.Count - 1
                CboAgNumFlds.Items.Add(gCFNum.Item(i))
            Next

            ' Money fields follow numeric ones, so with two numeric fields and one money field,
            ' the money field sits at index 2.
            For i As Int32 = 0 To gCFMoney.Count - 1
                CboAgNumFlds.Items.Add(gCFMoney.Item(i))
            Next
            CboAgNumFlds.Focus()
            CboAgNumFlds.SelectedIndex = 0

            radioAgingSummary.Checked = True

            OptAll.Checked = True

        Catch ex As Exception

        End Try

        Try
            For i As Integer = 0 To gCFAllFields.Count - 1
                Lst_SelInputFld.Items.Add(gCFAllFields.Item(i).ToString)
            Next
            Chk_LstSelFldSelAll.Checked = True
        Catch ex As Exception

        End Try
        ' Index 1 is the second tab page.
        tabCtrlAnalysisAging.TabPages.RemoveAt(1)

    End Sub
#End Region

#End Region

End Class

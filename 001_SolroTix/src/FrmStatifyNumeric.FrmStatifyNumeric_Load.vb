' Fills the stratify form's pickers from the shared field lists when it loads. Money and numeric
' fields go to the stratify combo and date fields go to the date combo. The form closes at once
' when there are no money or numeric fields. Option Compare Text makes string tests such as
' eLambda_Status = "True" ignore case.
Option Compare Text

Partial Public Class FrmStatifyNumeric
    Inherits System.Windows.Forms.Form

    Private Sub FrmStatifyNumeric_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Keeps the active workbook's name in Cp.
        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
        If eLambda_Status = "True" Then
        Else
        End If
        If eCAAT_BI_SelectState Then
            QuickTip = "Stratify Numeric"
        Else
            QuickTip = "Stratify Numeric"
        End If
        Try
            Stylize(Me)

            Try
                ' With both lists empty there is nothing to stratify.
                If gCFNum.Count = 0 And gCFMoney.Count = 0 Then
                    MessageBox.Show("No Numeric Field Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Close()
                    Exit Sub
                End If
                cboFieldToStratify.Items.Clear()
                Cbo_DateFld.Items.Clear()
                txtResultMinValue.Text = 0
                txtResultMaxValue.Text = 0
                txtResultIncrementValue.Text = 0

                Dim i As Integer
                ' Each placeholder sits at index 0, so real fields start at index 1.
                Cbo_DateFld.Items.Add("-Select Date Field-")
                cboFieldToStratify.Items.Add("-Select Stratify Field-")
                ' Money fields are listed ahead of plain numeric fields.
                For i = 0 To gCFMoney.Count - 1
                    cboFieldToStratify.Items.Add(gCFMoney(i))
                Next
                For i = 0 To gCFNum.Count - 1
                    cboFieldToStratify.Items.Add(gCFNum(i))
                Next
                For i = 0 To gCFDate.Count - 1
                    Cbo_DateFld.Items.Add(gCFDate(i))
                Next
                radioAutoFill.Checked = True
                GlobalSubs.AddGroupByFieldsPre(lstGrpSelFlds)
                ' Both combos start on their placeholder entries.
                Cbo_DateFld.SelectedIndex = 0
                cboFieldToStratify.SelectedIndex = 0

            Catch ex As Exception
                ' Any error while filling the controls shows this message and closes the form.
                MessageBox.Show("Please select a file", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Close()
            End Try
        Catch ex As Exception

        End Try

    End Sub

End Class

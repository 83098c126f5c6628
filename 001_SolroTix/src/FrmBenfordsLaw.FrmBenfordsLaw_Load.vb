' Prepares the Benford's Law form on load by recording the active workbook name, adjusting options
' from global status flags and filling the field lists from shared global collections. Any
' exception during setup is caught.
Option Compare Text
Partial Public Class FrmBenfordsLaw
    Inherits System.Windows.Forms.Form

#Region "Events"
    Private Sub FrmBenfordsLaw_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
        ' The flag is compared as text, so under Option Compare Text any casing of "True" selects
        ' the existing-workbook option.
        If GlobalVariable1.eLambda_Status = "True" Then
            Rb_ExistingWorkbook.Checked = True
        End If

        If eCAAT_Pro_SelectState = True Then
            QuickTip = "Benford's Law"
        ElseIf eCAAT_BI_SelectState = True Then
            QuickTip = "Benford's Law"
        Else
            QuickTip = "Benford's Law"
        End If
        Try
            ' Sampling mode hides the output-location group and two checkboxes.
            If GlobalVariable1.Sampling_Status = True Then
                Grb_SelectLocation.Visible = False
                Chk_IndexSheet.Visible = False
                Chk_SelectAll.Visible = False
            End If
            AryBenfordFld.Clear()

            AryBenfordFldDel.Clear()

            Try
                ' An error while listing fields is ignored and setup continues.
                For i = 0 To gCFOrderFields.Count - 1
                    Lst_SelInputFld.Items.Add(gCFOrderFields.Item(i).ToString)
                Next
                Chk_LstSelFldSelAll.Checked = True
            Catch ex As Exception

            End Try

            Call Stylize(Me)
            Chk_FirstDigit.Checked = True
            cboSelectNumericField.Items.Clear()
            ' Numeric fields are added before money fields, so index 0 is the first numeric field
            ' when one exists.
            For i = 0 To gCFNum.Count - 1
                cboSelectNumericField.Items.Add(gCFNum.Item(i))
                Cbo_SecondaryFld.Items.Add(gCFNum.Item(i))
            Next i
            For i = 0 To gCFMoney.Count - 1
                cboSelectNumericField.Items.Add(gCFMoney.Item(i))
                Cbo_SecondaryFld.Items.Add(gCFMoney.Item(i))
            Next i

            cboSelectNumericField.Focus()
            ' If both lists are empty, index 0 throws and the outer Catch skips ResumeLayout.
            cboSelectNumericField.SelectedIndex = 0
            Cbo_SecondaryFld.SelectedIndex = 0
            Me.ResumeLayout()
        Catch ex As Exception
        End Try
    End Sub

#End Region

End Class

' Initializes a numeric stratification dialog when it loads. It records the active workbook name,
' fills the stratify and total combo boxes from the money and numeric field lists, sets the
' default options, and then lists the ordered input fields with all of them selected. With Option
' Compare Text, string tests such as the status check ignore case.
Option Compare Text

Partial Public Class Frm_NumericAnalysis
    Inherits System.Windows.Forms.Form

    Private Sub Frm_NumericAnalysis_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' get the workbook name
        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name

        If eLambda_Status = "True" Then
            Rb_ExcelSheet.Checked = True
        End If

        StratifySumOfTwoFlds = Nothing
        If GlobalVariable1.eCAAT_BI_SelectState = True Then
            QuickTip = "Numeric Stratum"
        Else
            QuickTip = "Numeric Stratum"

        End If

        Try
            Stylize(Me)

            Try
                ' If both lists are empty, the form closes and Exit Sub skips the rest. A Nothing
                ' list throws here, and the catch below shows its message instead.
                If gCFNum.Count = 0 And gCFMoney.Count = 0 Then
                    MessageBox.Show("No Numeric Field Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Me.Close()
                    Exit Sub
                End If
                cboFieldToStratify.Items.Clear()
                cboFieldToTotal.Items.Clear()


                txtResultMinValue.Text = 0 'Read only false during design time
                txtResultMaxValue.Text = 0
                txtResultIncrementValue.Text = 0

                ' "None" leads only the stratify list. The total list gets "None" after the money
                ' fields, so with one money field "Amt" its index 0 is "Amt".
                cboFieldToStratify.Items.Add("None")
                Dim I As Integer
                For I = 0 To gCFMoney.Count - 1
                    cboFieldToStratify.Items.Add(gCFMoney.Item(I))
                    cboFieldToTotal.Items.Add(gCFMoney.Item(I))
                Next


                Try
                    ' An empty total list makes this assignment throw, and the exception is
                    ' swallowed.
                    cboFieldToStratify.SelectedIndex = 0
                    cboFieldToTotal.SelectedIndex = 0
                Catch ex As Exception

                End Try

                ' It will put all the numeric field in combo box
                cboFieldToTotal.Items.Add("None")
                For I = 0 To gCFNum.Count - 1
                    cboFieldToStratify.Items.Add(gCFNum.Item(I))
                    cboFieldToTotal.Items.Add(gCFNum.Item(I))
                Next

                Try
                    ' Selecting again after the numeric fields are added gives the total list a
                    ' default even when no money fields exist.
                    cboFieldToStratify.SelectedIndex = 0
                    cboFieldToTotal.SelectedIndex = 0
                Catch ex As Exception

                End Try

                radioAutoFill.Checked = True 'Set When loading eCAAT
                OptAll.Checked = True
                AddGroupByFieldsPre(lstGrpSelFlds)

            Catch ex As Exception
                MessageBox.Show("Please select a file", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Close()
            End Try
        Catch ex As Exception
        End Try

        ' This block runs even when setup failed above, unless Exit Sub was taken.
        Try
            Dim inti As Integer
            For inti = 0 To gCFOrderFields.Count - 1
                Lst_SelInputFld.Items.Add(gCFOrderFields.Item(inti).ToString)
            Next

            Chk_LstSelFldSelAll.Checked = True

        Catch ex As Exception

        End Try
    End Sub

End Class

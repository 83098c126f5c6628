' Sets up the strata form on load by recording the active workbook name, setting the tip text and
' filling the field picker from the shared lists gCFMoney and gCFNum. If neither list has entries,
' or filling fails, it shows a message and closes the form before the remaining steps run.
' Otherwise it lists the ordered input fields, ticks select-all and removes the second tab page.
Option Compare Text
Imports System.Globalization.CultureInfo
Imports SolroTix.CSVReader
Partial Public Class Frm_StrataAnalysis
    Inherits System.Windows.Forms.Form

    Private Sub Frm_StrataAnalysis_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name

        If eLambda_Status = "True" Then
        End If
        If eCAAT_BI_SelectState = True Then
            QuickTip = "By Strata"
        Else ' via eCAAT_Select Only
            QuickTip = "By Strata"
        End If

        Try

            ' If this throws, the outer Catch skips all field setup, but loading still goes on to
            ' the input-tab section.
            Call Stylize(Me)

            Try
                ' Using And instead of AndAlso reads both counts, so a Nothing list raises an
                ' error that the inner Catch handles.
                If ((gCFNum.Count = 0) And (gCFMoney.Count = 0)) Then
                    MessageBox.Show("No Numeric Field Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Me.Close()
                    Exit Sub
                End If
                cboFieldToStratify.Items.Clear()
                txtResultMinValue.Text = 0
                txtResultMaxValue.Text = 0
                txtResultIncrementValue.Text = 0

                ' Money fields are added before numeric ones, so with two money and three numeric
                ' fields the money fields take indices 0 to 1 and the numeric fields take 2 to 4.
                For i = 0 To gCFMoney.Count - 1
                    Dim objMoney As Object
                    objMoney = gCFMoney(i)
                    cboFieldToStratify.Items.Add(objMoney)
                Next
                For i = 0 To gCFNum.Count - 1
                    Dim objNum As Object
                    objNum = gCFNum(i)
                    cboFieldToStratify.Items.Add(objNum)
                Next
                radioAutoFill.Checked = True
                OptAll.Checked = True
            Catch ex As Exception
                ' This path exits after Close, so the input field list and the tab removal below do
                ' not run.
                MessageBox.Show("Please select a file", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Close()
                Exit Sub
            End Try
        Catch ex As Exception

        End Try
        'Add selected field for Input Tab
        Try
            For cnt As Integer = 0 To gCFOrderFields.Count - 1
                Lst_SelInputFld.Items.Add(gCFOrderFields(cnt).ToString)
            Next
            Chk_LstSelFldSelAll.Checked = True
        Catch ex As Exception
        End Try
        ' This runs on every path that did not exit early, even if listing the input fields
        ' failed, and it shifts later pages down one index.
        tabCtrlNumericStrat.TabPages.RemoveAt(1)

    End Sub

End Class

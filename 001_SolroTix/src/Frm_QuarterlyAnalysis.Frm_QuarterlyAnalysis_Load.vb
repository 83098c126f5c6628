' Prepares the quarterly-analysis form from the shared field lists when it loads. It records the
' active workbook name and closes the form if there is no date field, or if there is neither a
' numeric nor a money field. Otherwise it lists the numeric fields and then the money fields, and
' fills the date combo with "None" plus the date fields. It then fills the group-by list and the
' input-field list and removes the second tab.
Option Compare Text

Imports excel = Microsoft.Office.Interop.Excel
Imports System.Windows.Forms.DataVisualization.Charting
Imports Microsoft.Office.Tools

Partial Public Class Frm_QuarterlyAnalysis
    Inherits System.Windows.Forms.Form

    Private Sub Frm_QuarterlyAnalysis_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
        ' Under Option Compare Text this match ignores case, so "true" also checks the option.
        If eLambda_Status = "True" Then
            Rb_ExcelSheet.Checked = True
        End If
        If eCAAT_BI_SelectState = True Then
            QuickTip = "Quarterly Analysis"
        Else
            QuickTip = "Quarterly Analysis"
        End If
        ' Any failure in this block is reported, and loading continues with the input-field list.
        Try
            Stylize(Me)
            If gCFDate.Count = 0 Then
                MessageBox.Show("No Date Field Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Close()
                Exit Sub
            End If
            ' The form closes only when both lists are empty; one money field alone is enough.
            If gCFNum.Count = 0 And gCFMoney.Count = 0 Then
                MessageBox.Show("No numeric field available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Close()
                Exit Sub
            End If
            lstSelFlds.Items.Clear()

            Dim i, j As Integer
            For i = 0 To gCFNum.Count - 1
                lstSelFlds.Items.Add(gCFNum(i))
            Next
            For i = 0 To gCFMoney.Count - 1
                lstSelFlds.Items.Add(gCFMoney(i))
            Next
            lstSelFlds.Focus()
            ' At least one item is always present here because of the guard above.
            lstSelFlds.SelectedIndex = 0
            cboMISDate.Items.Clear()
            cboMISDate.Items.Add("None")
            For j = 0 To gCFDate.Count - 1
                cboMISDate.Items.Add(gCFDate(j))
            Next
            ' The guard on gCFDate makes index 0 valid, so the first real date is chosen rather
            ' than "None".
            cboMISDate.Text = gCFDate(0)

            OptAll.Checked = True

            ''Add all cfnu and cfmoney check Group Pre Tab
            GlobalSubs.AddGroupByFieldsPre(lstGrpSelFlds)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        ''populate all the fields in Lst_SelInputFld Control
        Try
            Dim i As Integer
            For i = 0 To gCFOrderFields.Count - 1
                Lst_SelInputFld.Items.Add(gCFOrderFields.Item(i).ToString)
            Next
            Chk_LstSelFldSelAll.Checked = True
        Catch ex As Exception
        End Try

        ' This runs only if neither guard closed the form, and it takes out whichever page is
        ' second at that moment.
        TabControl1.TabPages.RemoveAt(1)
    End Sub
End Class

' Prepares the monthly analysis form on load by recording the active workbook, choosing a title,
' and filling the field lists from the shared gCFNum, gCFMoney, gCFDate and gCFOrderFields
' collections. If there is no date field, or no numeric or money field, it warns and closes before
' filling anything. Text comparison makes string checks like the status test case-insensitive.
Option Compare Text
Imports WINCER_PF
Partial Public Class Frm_MonthlyAnalysis
    Inherits System.Windows.Forms.Form

    Private Sub Frm_MonthlyAnalysis_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name

        If eLambda_Status = "True" Then
            Rb_ExcelSheet.Checked = True
        End If

        ' Only the Pro state changes the title. The BI state and the fallback use the same text.
        If eCAAT_BI_SelectState = True Then
            QuickTip = "Monthly Analysis"
        ElseIf eCAAT_Pro_SelectState = True Then
            QuickTip = "MIS - Monthly"
        Else
            QuickTip = "Monthly Analysis"
        End If

        Try
            Stylize(Me)
            If gCFDate.Count = 0 Then
                MessageBox.Show("No Date Field Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Close()
                Exit Sub
            End If

            ' Numeric and money fields share one list, so either is enough. This check also
            ' guarantees that index 0 exists below.
            If gCFNum.Count = 0 And gCFMoney.Count = 0 Then
                MessageBox.Show("No numeric field available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Close()
                Exit Sub
            End If

            Dim CntNum As Integer
            Dim CntDate As Integer
            lstSelFlds.Items.Clear()
            For CntNum = 0 To gCFNum.Count - 1
                lstSelFlds.Items.Add(gCFNum(CntNum))
            Next
            For CntNum = 0 To gCFMoney.Count - 1
                lstSelFlds.Items.Add(gCFMoney(CntNum))
            Next

            lstSelFlds.Focus()
            lstSelFlds.SelectedIndex = 0

            cboMISDate.Items.Clear()
            cboMISDate.Items.Add("None")

            For CntDate = 0 To gCFDate.Count - 1
                cboMISDate.Items.Add(gCFDate(CntDate))
            Next
            cboMISDate.Text = CStr(gCFDate(0))
            OptAll.Checked = True
            AddGroupByFieldsPre(lstGrpSelFlds)
        Catch ex As Exception

        End Try
        ' This list fills in its own Try, so an error in the first block doesn't stop it.
        Try
            Dim i As Integer
            For i = 0 To gCFOrderFields.Count - 1
                Lst_SelInputFld.Items.Add(gCFOrderFields(i).ToString)
            Next
            Chk_LstSelFldSelAll.Checked = True
        Catch ex As Exception

        End Try
        TabControl1.TabPages.RemoveAt(1)

    End Sub
End Class

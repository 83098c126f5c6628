' Prepares the day-of-week analysis form on load: it picks a tooltip title, closes the form when
' date or numeric fields are lacking, and fills the field lists and date combo from the shared gCF
' collections. Errors while filling are swallowed, so the form can still open partly filled.
Option Compare Text
Imports System.Data.SqlClient
Partial Public Class Frm_DayofWeek_Analysis
    Inherits System.Windows.Forms.Form

    Private Sub Frm_DayofWeek_Analysis_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
        ' Under Option Compare Text, any casing of "true" preselects the Excel sheet option.
        If eLambda_Status = "True" Then
            Rb_ExcelSheet.Checked = True
        End If

        If eCAAT_BI_SelectState Then
            QuickTip = "Day Of Week Analysis"
        ElseIf eCAAT_Pro_SelectState Then
            QuickTip = "MIS - Day Of Week"

        Else
            QuickTip = "Day Of Week Analysis"

        End If

        Try
            Stylize(Me)

            If gCFDate.Count = 0 Then
                MessageBox.Show("No Date Field Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Close()
                Exit Sub
            End If

            ' The form stops only when both lists are empty, so one numeric or money field is
            ' enough.
            If gCFNum.Count = 0 And gCFMoney.Count = 0 Then
                MessageBox.Show("No numeric field available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Close()
                Exit Sub
            End If
            Dim i, r As Integer

            lstSelFlds.Items.Clear()
            For r = 0 To gCFNum.Count - 1
                lstSelFlds.Items.Add(gCFNum(r))
            Next
            For r = 0 To gCFMoney.Count - 1
                lstSelFlds.Items.Add(gCFMoney(r))
            Next

            lstSelFlds.Focus()
            ' set as first item to avoid mistake
            lstSelFlds.SelectedIndex = 0

            cboMISDate.Items.Clear()
            ' "None" takes index 0, so each date field sits one place later here than in gCFDate.
            cboMISDate.Items.Add("None")

            For i = 0 To gCFDate.Count - 1
                cboMISDate.Items.Add(gCFDate(i))
            Next i

            cboMISDate.Text = CStr(gCFDate(0))
            OptAll.Checked = True
            AddGroupByFieldsPre(lstGrpSelFlds)

        Catch ex As Exception

        End Try

        Try
            ''Below for filter Purpose
            For r As Integer = 0 To gCFOrderFields.Count - 1
                Lst_SelInputFld.Items.Add(gCFOrderFields(r).ToString())
            Next
            Chk_LstSelFldSelAll.Checked = True

        Catch ex As Exception

        End Try
        ' This is reached even when either Try block failed, but not after an early Exit Sub.
        TabControl1.TabPages.RemoveAt(1)

    End Sub

End Class

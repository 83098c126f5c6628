' The load handler records the active workbook's name and sets the tip text. It then checks that
' the character, date and numeric-or-money field lists are populated, and closes the form at the
' first empty one. Otherwise it fills the primary-field, date-field, summarize and group-by lists
' from gCFOrderFields, in that list's order, and selects the placeholder entries.
Option Compare Text

Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Data.SqlClient


Imports System.Data.OleDb


Partial Public Class Frm_MIS_3D
    Inherits System.Windows.Forms.Form

    Private Sub Frm_MIS_3D_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
        ' Under Option Compare Text this string test ignores case, so "true" also matches.
        If eLambda_Status = "True" Then
            Rb_ExistingWorkbook.Checked = True
        End If
        ' The BI state is tested before Pro, so it wins when both are set.
        If GlobalVariable1.eCAAT_BI_SelectState = True Then
            QuickTip = "3D-Reports - MIS"
        ElseIf GlobalVariable1.eCAAT_Pro_SelectState = True Then
            QuickTip = "3D Reports - MIS"
        Else
            QuickTip = "3D-Reports - MIS"
        End If
        GlobalVariable1.Stylize(Me)
        If gCFStr.Count = 0 Then
            MessageBox.Show("No Character Field Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' Exit Sub after Close skips all the list filling below.
            Me.Close() : Exit Sub
        End If
        If gCFDate.Count = 0 Then
            MessageBox.Show("No Date Field Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close() : Exit Sub
        End If
        ' The form closes only when both lists are empty; either numeric or money fields alone is
        ' enough.
        If gCFNum.Count = 0 And gCFMoney.Count = 0 Then
            MessageBox.Show("No Numeric Field Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close() : Exit Sub
        End If
        Try
            Cbo_PrimaryFld.Items.Clear()
            Cbo_PrimaryFld.Items.Add("--Select Primary Field--")
            For i = 0 To gCFOrderFields.Count - 1
                ' Date fields are kept out of the primary choices and go only to the date list.
                If Not gCFDate.Contains(gCFOrderFields(i).ToString) = True Then
                    Cbo_PrimaryFld.Items.Add(gCFOrderFields(i).ToString)
                End If

            Next
            Cbo_DateFld.Items.Clear()
            Cbo_DateFld.Items.Add("--Select Date Field--")
            For i = 0 To gCFOrderFields.Count - 1
                If gCFDate.Contains(gCFOrderFields(i).ToString) = True Then
                    Cbo_DateFld.Items.Add(gCFOrderFields(i))
                End If

            Next
            Chk_SummarizedFlds.Items.Clear()
            For i = 0 To gCFOrderFields.Count - 1
                If gCFNum.Contains(gCFOrderFields(i).ToString) = True Then
                    Chk_SummarizedFlds.Items.Add(gCFOrderFields(i))
                End If
                ' A field in both gCFNum and gCFMoney is added twice.
                If gCFMoney.Contains(gCFOrderFields(i).ToString) = True Then
                    Chk_SummarizedFlds.Items.Add(gCFOrderFields(i))
                End If
            Next
        Catch ex As Exception

        End Try
        Try
            Chk_GrpByFlds.Items.Clear()
            For i = 0 To gCFOrderFields.Count - 1
                Chk_GrpByFlds.Items.Add(gCFOrderFields(i))
            Next
        Catch ex As Exception

        End Try
        ' Index 0 is the placeholder entry added first, so nothing real starts selected.
        Cbo_PrimaryFld.SelectedIndex = 0
        Cbo_DateFld.SelectedIndex = 0
        Chk_Days.Checked = True
    End Sub

End Class

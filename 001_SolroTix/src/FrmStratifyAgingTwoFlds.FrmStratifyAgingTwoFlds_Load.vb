Option Compare Text

Imports System.Data.OleDb
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.ToolBar
Imports WINCER_TabControlTest

Partial Public Class FrmStratifyAgingTwoFlds
    Inherits System.Windows.Forms.Form


    Private Sub FrmStratifyAgingTwoFlds_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Records the workbook that was active when the dialog opened.
        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name


        If eLambda_Status = "True" Then

        End If

        If eCAAT_BI_SelectState = True Then
            QuickTip = "Stratify Aging"
        Else
            QuickTip = "Stratify Aging"
        End If

        Try
            Stylize(Me)

            'Populate Pri_DateFld and Sec_DateFld Comboboxes with date fields
            Try
                ' Primary and secondary pickers need two distinct date columns, so with fewer than
                ' two the form is closed as soon as it is shown.
                If gCFDate.Count < 2 Then
                    MessageBox.Show("Need two Date fields to perform this task.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                    Application.DoEvents()
                    Me.BeginInvoke(New MethodInvoker(AddressOf Me.Close))
                    ' Return skips all later setup, including the group-by list, on the closing
                    ' form.
                    Return
                End If
                ' Both pickers get the same list in gCFDate order, so an index means the same
                ' field in either box.
                For i As Integer = 0 To gCFDate.Count - 1
                    Cbo_Pri_DateFld.Items.Add(gCFDate(i).ToString)
                    Cbo_Sec_DateFld.Items.Add(gCFDate(i).ToString)
                Next
                Try
                    ' Both pickers start on the first field, so primary and secondary are the same
                    ' column until the user changes one.
                    Cbo_Pri_DateFld.SelectedIndex = 0
                Catch ex As Exception
                End Try

                Try
                    Cbo_Sec_DateFld.SelectedIndex = 0
                Catch ex As Exception
                End Try

            Catch ex As Exception
            End Try
            ' This sits outside the inner Try, so the group-by list is still filled when the date
            ' picker setup raises an error.
            Call AddGroupByFieldsPre(Me.lstGrpSelFlds)
        Catch ex As Exception
        End Try

    End Sub


    Private Sub cboAgingInt1_TextChanged(sender As Object, e As EventArgs) Handles cboAgingInt1.TextChanged
        ' IsNumeric accepts signed and decimal text such as "-5" or "2.5".
        If IsNumeric(cboAgingInt1.Text) Then
            cboAgingInt1.Text = cboAgingInt1.Text
        Else
            ' Any non-numeric edit clears the whole box; typing "a" after "30" gives "30a", which
            ' leaves the box empty rather than back at "30".
            cboAgingInt1.Text = ""
        End If
    End Sub

End Class

' On load, records the active workbook's name, styles the form and clears its radio and result
' options, and when eCTemp is "Yes" forces the duplicates option on and hides both duplicate
' checkboxes.
Option Compare Text

Partial Public Class Frm_Fuzzy_Near
    Inherits System.Windows.Forms.Form

    Private Sub Frm_Fuzzy_Near_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name

        If eLambda_Status = "True" Then
        End If


        If eCAAT_BI_SelectState = True Then
            QuickTip = "Near"
        Else
            QuickTip = "Near"
        End If




        ' An exception in any step skips the remaining resets without reporting anything.
        Try
            Stylize(Me)


            rbtn_Columns.Checked = False
            lb_Result.Visible = False


            rbtn_Character.Checked = False
            rbtn_hour.Checked = False
            grp_TimeOptions.Visible = False

            ' Under Option Compare Text this test ignores case, so "yes" or "YES" also match.
            If eCTemp = "Yes" Then
                Chk_Duplicates.Checked = True
                Chk_Duplicates.Visible = False
                Chk_Duplicates_False.Visible = False
            End If

        Catch ex As Exception

        End Try

    End Sub


End Class

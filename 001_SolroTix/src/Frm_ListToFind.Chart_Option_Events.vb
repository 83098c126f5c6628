' Radio-button handlers switch which option groups on the form are shown or enabled, and a helper
' frees COM objects. rb_Chart decides whether the chart, worksheet and position groups are
' visible. Rb_DisplayForm decides whether the worksheet and position groups accept input, so both
' handlers act on the same two groups through separate properties.
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.TextBox
Imports Microsoft.Office.Interop
Imports System.Data.OleDb
Imports System.Windows.Forms
Imports System.Net.Sockets
Imports Microsoft.Office.Tools.Ribbon
Imports System.Management
Imports Microsoft.Win32
Imports Microsoft.Office.Core

Partial Public Class Frm_ListToFind
    Inherits System.Windows.Forms.Form

    Private Sub rb_Chart_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rb_Chart.CheckedChanged
        Try
            If rb_Chart.Checked = True Then
                Grp_ChartOptions.Visible = True
                grp_Selworksheet.Visible = True
                Grp_SelPos.Visible = True
                ' The sparklines group is hidden only when chart is chosen, and the Else branch
                ' leaves its visibility unchanged.
                Grp_Sparklines.Visible = False

            Else
                Grp_ChartOptions.Visible = False
                grp_Selworksheet.Visible = False
                Grp_SelPos.Visible = False
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub releaseObject1(ByVal obj As Object)
        Try
            System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception
            obj = Nothing
        Finally
            ' A collection is forced whether the release succeeded or threw.
            GC.Collect()
        End Try
    End Sub

    Private Sub Rb_DisplayForm_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_DisplayForm.CheckedChanged
        ' Only Enabled changes here, and visibility of these groups stays under rb_Chart's
        ' control.
        If Rb_DisplayForm.Checked = True Then
            grp_Selworksheet.Enabled = False
            Grp_SelPos.Enabled = False
        Else
            grp_Selworksheet.Enabled = True
            Grp_SelPos.Enabled = True
        End If

    End Sub
End Class

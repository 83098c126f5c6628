' Shows, hides or enables option groups on the pattern analysis form from two radio buttons, and
' releases COM objects. Choosing the chart shows the chart, worksheet and position groups and
' hides sparklines.
Imports System.Runtime.InteropServices
Partial Public Class Frm_Analysis_Pattern
    Inherits System.Windows.Forms.Form


    Private Sub rb_Chart_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_Chart.CheckedChanged
        Try
            If rb_Chart.Checked = True Then
                Grp_ChartOptions.Visible = True
                grp_Selworksheet.Visible = True
                Grp_SelPos.Visible = True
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

            ' Any failure here is caught, and the Finally collection runs either way.
            Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception
            obj = Nothing

        Finally
            GC.Collect()
        End Try
    End Sub



    Private Sub Rb_DisplayForm_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_DisplayForm.CheckedChanged
        ' Displaying on the form disables the worksheet and position choices, which stay visible.
        If Rb_DisplayForm.Checked = True Then
            grp_Selworksheet.Enabled = False
            Grp_SelPos.Enabled = False
        Else
            grp_Selworksheet.Enabled = True
            Grp_SelPos.Enabled = True
        End If
    End Sub

End Class

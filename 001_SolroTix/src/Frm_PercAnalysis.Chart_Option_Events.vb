' Radio-button handlers show, hide, enable or disable the chart-option group boxes to match the
' chosen output, and a helper releases COM objects passed to it.
Imports System.Runtime.InteropServices.Marshal

Partial Public Class Frm_PercAnalysis
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "
#End Region

#Region "Fonctions et procédures événementielles"
    Private Sub rb_Chart_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_Chart.CheckedChanged
        Try
            ' Unchecking hides the chart, worksheet and position groups but leaves Grp_Sparklines
            ' as it was.
            If rb_Chart.Checked = True Then
                Me.Grp_ChartOptions.Visible = True
                Me.grp_Selworksheet.Visible = True
                Me.Grp_SelPos.Visible = True
                Me.Grp_Sparklines.Visible = False
            Else
                Me.Grp_ChartOptions.Visible = False
                Me.grp_Selworksheet.Visible = False
                Me.Grp_SelPos.Visible = False
            End If
        Catch ex As Exception

        End Try

    End Sub
    Private Sub releaseObject1(ByVal obj As Object)
        Try
            ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception
            obj = Nothing
        Finally
            ' Collection runs whether or not ReleaseComObject succeeded, and clearing obj affects
            ' only this ByVal copy.
            GC.Collect()
        End Try
    End Sub


    Private Sub Rb_DisplayForm_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_DisplayForm.CheckedChanged
        ' Displaying on the form greys out worksheet and position choices without hiding them.
        If Rb_DisplayForm.Checked Then
            grp_Selworksheet.Enabled = False
            Grp_SelPos.Enabled = False
        Else
            grp_Selworksheet.Enabled = True
            Grp_SelPos.Enabled = True
        End If
    End Sub


#End Region

End Class

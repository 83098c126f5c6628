' Shows, hides, enables or disables the cluster analysis form's chart option groups as radio
' buttons change, and releases COM objects such as Excel interop references.
Imports System.Windows.Forms.DataVisualization.Charting
Imports WINCER_GRD
Imports System.Data.OleDb
Imports System.Runtime.InteropServices
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class Frm_ClusterAnalysis
    Inherits System.Windows.Forms.Form

#Region "Form_GUI Management"

    ''' <summary>
    ''' Checking shows the three chart groups and hides the sparkline group. Unchecking hides the
    ''' chart groups but leaves sparkline visibility alone. Any exception is swallowed.
    ''' </summary>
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


#End Region


#Region "   Misc    "

    ''' <summary>
    ''' Setting obj to Nothing clears only this ByVal parameter. GC.Collect runs whether or not the
    ''' release throws.
    ''' </summary>
    Private Sub releaseObject1(ByVal obj As Object)

        Try
            Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception
            obj = Nothing

        Finally
            GC.Collect()
        End Try

    End Sub

    ''' <summary>
    ''' These groups are enabled or disabled rather than hidden, so the visibility set by rb_Chart
    ''' stays as it is.
    ''' </summary>
    Private Sub Rb_DisplayForm_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_DisplayForm.CheckedChanged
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

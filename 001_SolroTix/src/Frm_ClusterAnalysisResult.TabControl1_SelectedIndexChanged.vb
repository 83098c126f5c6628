' Handles closing the result form and tab switches, where the chart export button and the chart
' are shown only on the "Chart" tab, and only when the first table of the shared dataset has at
' least two columns.
Option Compare Text

Partial Public Class Frm_ClusterAnalysisResult
    Inherits System.Windows.Forms.Form

    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click
        Me.Close()
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged
        Try
            ' Option Compare Text makes this tab-name comparison case-insensitive.
            If TabControl1.SelectedTab.Name <> "Chart" Then
                UpDateMyStatus()
                Me.Btn_Excel_Chart.Visible = False
            Else
                If GlobalVariable1.Ds.Tables(0).Columns.Count >= 2 Then
                    Me.Btn_Excel_Chart.Visible = True
                    ChartInitialize()
                    ModifyChartView()
                Else
                    MessageBox.Show("", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
            If TabControl1.SelectedTab.Name = "TabPage1" Then
                Me.Btn_Extract.Visible = False
            Else
                Me.Btn_Extract.Visible = True
            End If
        Catch ex As Exception
            Me.Btn_Excel_Chart.Visible = False
            ' OrElse keeps a missing selected tab from being dereferenced and shows the extract
            ' button in that case.
            Me.Btn_Extract.Visible = TabControl1.SelectedTab Is Nothing OrElse TabControl1.SelectedTab.Name <> "TabPage1"
            MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class

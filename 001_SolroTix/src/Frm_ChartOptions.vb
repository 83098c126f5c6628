''' <summary>
''' Records how a trend chart should be shown by setting three shared flags; OK copies the radio
''' choices into them, and Cancel clears all three.
''' </summary>
Public Class Frm_ChartOptions

    Private Sub btn_Ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Ok.Click
        ' If neither main option is checked, all three flags keep their earlier values.
        If RadioButton1.Checked = True Then
            TrendChartDisplayForm = False
            If rb_newsheet.Checked = True Then
                TrendChartNewsheet = True
            Else
                TrendChartNewsheet = False
            End If
            If rb_BelowData.Checked = True Then
                TrendChartPositionBelow = True
            Else
                TrendChartPositionBelow = False
            End If
        ElseIf RadioButton2.Checked = True Then
            ' Choosing the form display forces both worksheet flags to False.
            TrendChartDisplayForm = True
            TrendChartNewsheet = False
            TrendChartPositionBelow = False
        End If
        Me.Close()

    End Sub

    Private Sub btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Cancel.Click
        TrendChartNewsheet = False
        TrendChartPositionBelow = False
        TrendChartDisplayForm = False
        Me.Close()

    End Sub

    Private Sub RadioButton2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.CheckedChanged
        ' The worksheet group is disabled while the form display is chosen, because OK ignores
        ' that group in that case.
        If RadioButton2.Checked = True Then
            grp_SelectWorksheet.Enabled = False
        Else
            grp_SelectWorksheet.Enabled = True
        End If

    End Sub
End Class

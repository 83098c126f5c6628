' Sets up the chart option controls on the pattern-analysis result form for whichever result tab
' is chosen. DisableCtrls hides a set of labels and chart-styling controls. ModifyChartView reads
' the tab name from Cbo_LoadTab and takes the row count of the first table in that tab's dataset
' to refill lstChartType. It then refills the X and Y axis combos from the matching grid's columns
' or, for Statistics, from a fixed list of names. Option Compare Text makes every string equality
' test here ignore case, so "quadrant-1" selects the same branch as "Quadrant-1" and the GFName
' test also matches "character gaps". ModifyChartView needs the datasets and grids already loaded
' and an item selected in Cbo_LoadTab.
Option Compare Text

Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class Frm_ResultForm_PatternAnalysis
    Inherits System.Windows.Forms.Form

    '******************Chart

    Private Sub DisableCtrls()
        ' Only Visible is changed, so each control keeps its items, selection and values while
        ' hidden and shows them unchanged if made visible again.
        Label2.Visible = False
        Label3.Visible = False
        Label4.Visible = False
        Label5.Visible = False
        GrpChart.Visible = False
        lstLabelStyle.Visible = False
        LstDoughNutRadius.Visible = False
        lstDrawingStyle.Visible = False
        ChkRotate.Visible = False
        Inclination.Visible = False
        Rotation.Visible = False
        Funnel1.Visible = False
    End Sub

    ''' <summary>
    ''' Each tab branch repeats the same three steps: choose the chart types from the row count,
    ''' fill the axis lists, then pick default axis selections. A tab name matching none of the six
    ''' branches leaves all three controls untouched. Changing the threshold or a list means editing
    ''' it in all six branches, or different tabs will offer different choices.
    ''' </summary>
    Private Sub ModifyChartView()
        ' SelectedItem must not be Nothing, because calling ToString on it with no selection
        ' raises NullReferenceException before any branch is tried.
        If Cbo_LoadTab.SelectedItem.ToString = "Quadrant-All" Then
            ' Quadrant-All pairs the row count of QA_cDs with the columns of DataGridView5. The
            ' row count only decides the chart list, while the axis names come from the grid, so
            ' the two values are read from different objects.
            Dim NoRowAll As Integer = QA_cDs.Tables(0).Rows.Count
            ' Clearing first keeps repeated calls from stacking duplicate entries on top of the
            ' previous tab's list.
            lstChartType.Items.Clear()
            ' Fifteen rows or more, or the Character Gaps analysis at any size, gets the 13-type
            ' list without Funnel, Pie, Doughnut, Radar and Pyramid. For example, 20 rows yields
            ' 13 entries, 14 rows yields 18, and 5 rows with GFName set to Character Gaps still
            ' yields 13.
            If NoRowAll >= 15 Or GFName = "Character Gaps" Then
                lstChartType.Items.Add("Bar")
                lstChartType.Items.Add("Cylinder")
                lstChartType.Items.Add("Point")
                lstChartType.Items.Add("Bubble")
                lstChartType.Items.Add("Line")
                lstChartType.Items.Add("Spline")
                lstChartType.Items.Add("Area")
                lstChartType.Items.Add("SplineArea")
                lstChartType.Items.Add("Range")
                lstChartType.Items.Add("SplineRange")
                lstChartType.Items.Add("StepLine")
                lstChartType.Items.Add("FastLine")
                lstChartType.Items.Add("Column")
            ElseIf NoRowAll < 15 Then
                lstChartType.Items.Add("Bar")
                lstChartType.Items.Add("Funnel")
                lstChartType.Items.Add("Cylinder")
                lstChartType.Items.Add("Point")
                lstChartType.Items.Add("Bubble")
                lstChartType.Items.Add("Line")
                lstChartType.Items.Add("Spline")
                lstChartType.Items.Add("Area")
                lstChartType.Items.Add("SplineArea")
                lstChartType.Items.Add("Pie")
                lstChartType.Items.Add("Doughnut")
                lstChartType.Items.Add("Radar")
                lstChartType.Items.Add("Pyramid")
                lstChartType.Items.Add("Range")
                lstChartType.Items.Add("SplineRange")
                lstChartType.Items.Add("StepLine")
                lstChartType.Items.Add("FastLine")
                lstChartType.Items.Add("Column")
            End If
            ' Both lists start with Bar, so index 0 preselects Bar. Setting SelectedIndex raises
            ' lstChartType's SelectedIndexChanged event, so any handler attached to it runs at
            ' this point.
            lstChartType.SelectedIndex = 0
            ' Clearing the combos sets their selections back to none, so the default selections
            ' below start from an empty state.
            CboXAxis.Items.Clear()
            CboYAxis.Items.Clear()
            ' Columns are split by ValueType. A column whose type prints as System.String goes
            ' only to the X list, while every other type, numbers and dates alike, goes to both
            ' lists, so only non-text columns can be picked for Y.
            For Each col As DataGridViewColumn In DataGridView5.Columns
                If col.ValueType.ToString = "System.String" Then
                    CboXAxis.Items.Add(col.Name)
                Else
                    CboXAxis.Items.Add(col.Name)
                    CboYAxis.Items.Add(col.Name)
                End If
            Next
            ' X takes the grid's first column and Y takes the second non-text column, because the
            ' two lists are indexed separately. For columns Name (String), Count (Int32) and Total
            ' (Decimal), X lists Name, Count, Total and Y lists Count, Total, so X becomes Name
            ' and Y becomes Total.
            If CboYAxis.Items.Count > 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 1
            ElseIf CboYAxis.Items.Count = 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 0
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Quadrant-1" Then
            ' Quadrant-1 uses Q1_cDs for the row count and DataGridView1 for the axis columns. The
            ' steps below match the Quadrant-All branch.
            Dim NoRow1 As Integer = Q1_cDs.Tables(0).Rows.Count
            lstChartType.Items.Clear()
            If NoRow1 >= 15 Or GFName = "Character Gaps" Then
                lstChartType.Items.Add("Bar")
                lstChartType.Items.Add("Cylinder")
                lstChartType.Items.Add("Point")
                lstChartType.Items.Add("Bubble")
                lstChartType.Items.Add("Line")
                lstChartType.Items.Add("Spline")
                lstChartType.Items.Add("Area")
                lstChartType.Items.Add("SplineArea")
                lstChartType.Items.Add("Range")
                lstChartType.Items.Add("SplineRange")
                lstChartType.Items.Add("StepLine")
                lstChartType.Items.Add("FastLine")
                lstChartType.Items.Add("Column")
            ElseIf NoRow1 < 15 Then
                lstChartType.Items.Add("Bar")
                lstChartType.Items.Add("Funnel")
                lstChartType.Items.Add("Cylinder")
                lstChartType.Items.Add("Point")
                lstChartType.Items.Add("Bubble")
                lstChartType.Items.Add("Line")
                lstChartType.Items.Add("Spline")
                lstChartType.Items.Add("Area")
                lstChartType.Items.Add("SplineArea")
                lstChartType.Items.Add("Pie")
                lstChartType.Items.Add("Doughnut")
                lstChartType.Items.Add("Radar")
                lstChartType.Items.Add("Pyramid")
                lstChartType.Items.Add("Range")
                lstChartType.Items.Add("SplineRange")
                lstChartType.Items.Add("StepLine")
                lstChartType.Items.Add("FastLine")
                lstChartType.Items.Add("Column")
            End If
            lstChartType.SelectedIndex = 0
            CboXAxis.Items.Clear()
            CboYAxis.Items.Clear()
            ' The column type test and default selections work exactly as in the Quadrant-All
            ' branch, only on DataGridView1.
            For Each col As DataGridViewColumn In DataGridView1.Columns
                If col.ValueType.ToString = "System.String" Then
                    CboXAxis.Items.Add(col.Name)
                Else
                    CboXAxis.Items.Add(col.Name)
                    CboYAxis.Items.Add(col.Name)
                End If
            Next
            If CboYAxis.Items.Count > 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 1
            ElseIf CboYAxis.Items.Count = 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 0
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Quadrant-2" Then
            ' Quadrant-2 pairs the row count of Q2_cDs with the columns of DataGridView2 and
            ' otherwise follows the same steps.
            Dim NoRow2 As Integer = Q2_cDs.Tables(0).Rows.Count
            lstChartType.Items.Clear()
            If NoRow2 >= 15 Or GFName = "Character Gaps" Then
                lstChartType.Items.Add("Bar")
                lstChartType.Items.Add("Cylinder")
                lstChartType.Items.Add("Point")
                lstChartType.Items.Add("Bubble")
                lstChartType.Items.Add("Line")
                lstChartType.Items.Add("Spline")
                lstChartType.Items.Add("Area")
                lstChartType.Items.Add("SplineArea")
                lstChartType.Items.Add("Range")
                lstChartType.Items.Add("SplineRange")
                lstChartType.Items.Add("StepLine")
                lstChartType.Items.Add("FastLine")
                lstChartType.Items.Add("Column")
            ElseIf NoRow2 < 15 Then
                lstChartType.Items.Add("Bar")
                lstChartType.Items.Add("Funnel")
                lstChartType.Items.Add("Cylinder")
                lstChartType.Items.Add("Point")
                lstChartType.Items.Add("Bubble")
                lstChartType.Items.Add("Line")
                lstChartType.Items.Add("Spline")
                lstChartType.Items.Add("Area")
                lstChartType.Items.Add("SplineArea")
                lstChartType.Items.Add("Pie")
                lstChartType.Items.Add("Doughnut")
                lstChartType.Items.Add("Radar")
                lstChartType.Items.Add("Pyramid")
                lstChartType.Items.Add("Range")
                lstChartType.Items.Add("SplineRange")
                lstChartType.Items.Add("StepLine")
                lstChartType.Items.Add("FastLine")
                lstChartType.Items.Add("Column")
            End If
            lstChartType.SelectedIndex = 0
            CboXAxis.Items.Clear()
            CboYAxis.Items.Clear()
            For Each col As DataGridViewColumn In DataGridView2.Columns
                If col.ValueType.ToString = "System.String" Then
                    CboXAxis.Items.Add(col.Name)
                Else
                    CboXAxis.Items.Add(col.Name)
                    CboYAxis.Items.Add(col.Name)
                End If
            Next
            If CboYAxis.Items.Count > 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 1
            ElseIf CboYAxis.Items.Count = 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 0
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Quadrant-3" Then
            ' Quadrant-3 pairs the row count of Q3_cDs with the columns of DataGridView3 and
            ' otherwise follows the same steps.
            Dim NoRow3 As Integer = Q3_cDs.Tables(0).Rows.Count
            lstChartType.Items.Clear()
            If NoRow3 >= 15 Or GFName = "Character Gaps" Then
                lstChartType.Items.Add("Bar")
                lstChartType.Items.Add("Cylinder")
                lstChartType.Items.Add("Point")
                lstChartType.Items.Add("Bubble")
                lstChartType.Items.Add("Line")
                lstChartType.Items.Add("Spline")
                lstChartType.Items.Add("Area")
                lstChartType.Items.Add("SplineArea")
                lstChartType.Items.Add("Range")
                lstChartType.Items.Add("SplineRange")
                lstChartType.Items.Add("StepLine")
                lstChartType.Items.Add("FastLine")
                lstChartType.Items.Add("Column")
            ElseIf NoRow3 < 15 Then
                lstChartType.Items.Add("Bar")
                lstChartType.Items.Add("Funnel")
                lstChartType.Items.Add("Cylinder")
                lstChartType.Items.Add("Point")
                lstChartType.Items.Add("Bubble")
                lstChartType.Items.Add("Line")
                lstChartType.Items.Add("Spline")
                lstChartType.Items.Add("Area")
                lstChartType.Items.Add("SplineArea")
                lstChartType.Items.Add("Pie")
                lstChartType.Items.Add("Doughnut")
                lstChartType.Items.Add("Radar")
                lstChartType.Items.Add("Pyramid")
                lstChartType.Items.Add("Range")
                lstChartType.Items.Add("SplineRange")
                lstChartType.Items.Add("StepLine")
                lstChartType.Items.Add("FastLine")
                lstChartType.Items.Add("Column")
            End If
            lstChartType.SelectedIndex = 0
            CboXAxis.Items.Clear()
            CboYAxis.Items.Clear()
            For Each col As DataGridViewColumn In DataGridView3.Columns
                If col.ValueType.ToString = "System.String" Then
                    CboXAxis.Items.Add(col.Name)
                Else
                    CboXAxis.Items.Add(col.Name)
                    CboYAxis.Items.Add(col.Name)
                End If
            Next
            If CboYAxis.Items.Count > 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 1
            ElseIf CboYAxis.Items.Count = 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 0
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Quadrant-4" Then
            ' Quadrant-4 pairs the row count of Q4_cDs with the columns of DataGridView4 and
            ' otherwise follows the same steps.
            Dim NoRow4 As Integer = Q4_cDs.Tables(0).Rows.Count
            lstChartType.Items.Clear()
            If NoRow4 >= 15 Or GFName = "Character Gaps" Then
                lstChartType.Items.Add("Bar")
                lstChartType.Items.Add("Cylinder")
                lstChartType.Items.Add("Point")
                lstChartType.Items.Add("Bubble")
                lstChartType.Items.Add("Line")
                lstChartType.Items.Add("Spline")
                lstChartType.Items.Add("Area")
                lstChartType.Items.Add("SplineArea")
                lstChartType.Items.Add("Range")
                lstChartType.Items.Add("SplineRange")
                lstChartType.Items.Add("StepLine")
                lstChartType.Items.Add("FastLine")
                lstChartType.Items.Add("Column")
            ElseIf NoRow4 < 15 Then
                lstChartType.Items.Add("Bar")
                lstChartType.Items.Add("Funnel")
                lstChartType.Items.Add("Cylinder")
                lstChartType.Items.Add("Point")
                lstChartType.Items.Add("Bubble")
                lstChartType.Items.Add("Line")
                lstChartType.Items.Add("Spline")
                lstChartType.Items.Add("Area")
                lstChartType.Items.Add("SplineArea")
                lstChartType.Items.Add("Pie")
                lstChartType.Items.Add("Doughnut")
                lstChartType.Items.Add("Radar")
                lstChartType.Items.Add("Pyramid")
                lstChartType.Items.Add("Range")
                lstChartType.Items.Add("SplineRange")
                lstChartType.Items.Add("StepLine")
                lstChartType.Items.Add("FastLine")
                lstChartType.Items.Add("Column")
            End If
            lstChartType.SelectedIndex = 0
            CboXAxis.Items.Clear()
            CboYAxis.Items.Clear()
            For Each col As DataGridViewColumn In DataGridView4.Columns
                If col.ValueType.ToString = "System.String" Then
                    CboXAxis.Items.Add(col.Name)
                Else
                    CboXAxis.Items.Add(col.Name)
                    CboYAxis.Items.Add(col.Name)
                End If
            Next
            If CboYAxis.Items.Count > 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 1
            ElseIf CboYAxis.Items.Count = 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 0
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Statistics" Then
            ' Statistics takes its row count from QS_cDs but, unlike the quadrant tabs, reads no
            ' grid columns for the axes.
            Dim NoRowS As Integer = QS_cDs.Tables(0).Rows.Count
            lstChartType.Items.Clear()
            If NoRowS >= 15 Or GFName = "Character Gaps" Then
                lstChartType.Items.Add("Bar")
                lstChartType.Items.Add("Cylinder")
                lstChartType.Items.Add("Point")
                lstChartType.Items.Add("Bubble")
                lstChartType.Items.Add("Line")
                lstChartType.Items.Add("Spline")
                lstChartType.Items.Add("Area")
                lstChartType.Items.Add("SplineArea")
                lstChartType.Items.Add("Range")
                lstChartType.Items.Add("SplineRange")
                lstChartType.Items.Add("StepLine")
                lstChartType.Items.Add("FastLine")
                lstChartType.Items.Add("Column")
            ElseIf NoRowS < 15 Then
                lstChartType.Items.Add("Bar")
                lstChartType.Items.Add("Funnel")
                lstChartType.Items.Add("Cylinder")
                lstChartType.Items.Add("Point")
                lstChartType.Items.Add("Bubble")
                lstChartType.Items.Add("Line")
                lstChartType.Items.Add("Spline")
                lstChartType.Items.Add("Area")
                lstChartType.Items.Add("SplineArea")
                lstChartType.Items.Add("Pie")
                lstChartType.Items.Add("Doughnut")
                lstChartType.Items.Add("Radar")
                lstChartType.Items.Add("Pyramid")
                lstChartType.Items.Add("Range")
                lstChartType.Items.Add("SplineRange")
                lstChartType.Items.Add("StepLine")
                lstChartType.Items.Add("FastLine")
                lstChartType.Items.Add("Column")
            End If
            lstChartType.SelectedIndex = 0
            ' The previous tab's axis names are cleared here too, so switching from a quadrant tab
            ' leaves none of its grid columns behind.
            CboXAxis.Items.Clear()
            CboYAxis.Items.Clear()
            ' The five names are added to both combos in the same order, so X and Y offer
            ' identical choices including Rule. This differs from the quadrant tabs, where Y
            ' leaves out string-typed columns.
            CboXAxis.Items.Add("Rule")
            CboYAxis.Items.Add("Rule")
            CboXAxis.Items.Add("Count")
            CboYAxis.Items.Add("Count")
            CboXAxis.Items.Add("Perc_Count")
            CboYAxis.Items.Add("Perc_Count")
            CboXAxis.Items.Add("Sum_PrimaryFld")
            CboYAxis.Items.Add("Sum_PrimaryFld")
            CboXAxis.Items.Add("Perc_PrimaryFld")
            CboYAxis.Items.Add("Perc_PrimaryFld")
            ' Five entries always exceed one, so this tab always defaults to X = Rule and Y =
            ' Count, and the single-entry branch is never taken here.
            If CboYAxis.Items.Count > 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 1
            ElseIf CboYAxis.Items.Count = 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 0
            End If
        End If
    End Sub

End Class

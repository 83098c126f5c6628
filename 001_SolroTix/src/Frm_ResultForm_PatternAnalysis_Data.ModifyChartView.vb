' Hides the chart-styling controls and rebuilds the chart-type and axis choices for whichever
' result tab is picked in Cbo_LoadTab. ModifyChartView maps the tab name to one dataset in
' GlobalVariable1 and counts the rows of that dataset's first table. If there are 15 or more rows,
' or GFName is "Character Gaps", it offers a shorter list of chart types. The axis combos are then
' filled from the matching grid's columns, or from fixed field names for the Statistics tab.
' Option Compare Text makes every string "=" test in this file ignore case, including the
' tab-name, GFName and "System.String" checks.
Option Compare Text

Imports WINCER_GRD
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Xml.XPath
Imports System.Data.OleDb
Imports System.Data.SqlClient

Partial Public Class Frm_ResultForm_PatternAnalysis_Data
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only sets Visible to False on four labels, the chart group, three style lists, the rotate
    ''' checkbox, the inclination and rotation controls and Funnel1. No values, items or selections
    ''' are cleared, so each control keeps its state for whenever it is shown again.
    ''' </summary>
    Private Sub DisableCtrls()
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
    ''' Branches on the text of the selected item in Cbo_LoadTab and handles six names:
    ''' Quadrant-All, Quadrant-1 to Quadrant-4 and Statistics. Any other name leaves lstChartType,
    ''' CboXAxis and CboYAxis unchanged. If no item is selected, SelectedItem is Nothing and the
    ''' ToString call throws. Every branch reads Tables(0) of its dataset, so that dataset must
    ''' already hold at least one table.
    ''' </summary>
    Private Sub ModifyChartView()

        ' Quadrant-All reads QA_cDs for the row count and takes its columns from DataGridView5.
        ' The numbered quadrants pair Q1_cDs to Q4_cDs with DataGridView1 to DataGridView4.
        If Cbo_LoadTab.SelectedItem.ToString() = "Quadrant-All" Then
            ' Only the first table's row count decides which chart types are offered. The grid's
            ' own contents play no part here.
            Dim quadcnt As Integer = GlobalVariable1.QA_cDs.Tables(0).Rows.Count
            lstChartType.Items.Clear()
            ' VB's Or does not short-circuit, so both sides are always evaluated. With 14 rows and
            ' another GFName, the 18-entry list below is used. With 15 rows, or with GFName
            ' "Character Gaps" at any row count, the 13-entry list is used, which leaves out
            ' Funnel, Pie, Doughnut, Radar and Pyramid.
            If quadcnt >= 15 Or GlobalVariable1.GFName = "Character Gaps" Then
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
            ElseIf quadcnt < 15 Then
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
            ' Both lists start with "Bar", so index 0 always selects Bar. The list is never empty
            ' at this point, so the index is valid.
            lstChartType.SelectedIndex = 0
            CboXAxis.Items.Clear()
            CboYAxis.Items.Clear()

            ' A column whose value type is String can only be an X-axis choice. A column of any
            ' other type is added to both combos. For example, columns Rule (String), Count
            ' (Int32) and Perc (Double) give X the items Rule, Count, Perc and Y the items Count,
            ' Perc.
            For Each onCol As DataGridViewColumn In DataGridView5.Columns
                If onCol.ValueType.ToString() = "System.String" Then
                    CboXAxis.Items.Add(onCol.Name)
                Else
                    CboXAxis.Items.Add(onCol.Name)
                    CboYAxis.Items.Add(onCol.Name)
                End If

            Next
            ' The two indices point into different lists. In the example above, X index 0 is Rule
            ' and Y index 1 is Perc. With exactly one non-string column, Y takes that column. With
            ' no non-string columns, neither combo gets a selection, even though CboXAxis may
            ' still hold items.
            If CboYAxis.Items.Count > 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 1
            ElseIf CboYAxis.Items.Count = 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 0
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Quadrant-1" Then
            Dim quadcnt As Integer = GlobalVariable1.Q1_cDs.Tables(0).Rows.Count
            lstChartType.Items.Clear()
            ' The threshold and the "Character Gaps" override match the Quadrant-All branch, so a
            ' change to one list should be made in every branch.
            If quadcnt >= 15 Or GlobalVariable1.GFName = "Character Gaps" Then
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
            ElseIf quadcnt < 15 Then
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

            ' Columns are added in the grid's column order, which fixes which names land at index
            ' 0 and 1 for the default selection below.
            For Each onCol As DataGridViewColumn In DataGridView1.Columns
                If onCol.ValueType.ToString() = "System.String" Then
                    CboXAxis.Items.Add(onCol.Name)
                Else
                    CboXAxis.Items.Add(onCol.Name)
                    CboYAxis.Items.Add(onCol.Name)
                End If

            Next
            ' With two or more non-string columns, X defaults to the grid's first column and Y to
            ' the second non-string column.
            If CboYAxis.Items.Count > 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 1
            ElseIf CboYAxis.Items.Count = 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 0
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Quadrant-2" Then
            Dim quadcnt As Integer = GlobalVariable1.Q2_cDs.Tables(0).Rows.Count
            lstChartType.Items.Clear()
            If quadcnt >= 15 Or GlobalVariable1.GFName = "Character Gaps" Then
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
            ElseIf quadcnt < 15 Then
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

            ' String columns from DataGridView2 go to X only. Every other column goes to both
            ' combos.
            For Each onCol As DataGridViewColumn In DataGridView2.Columns
                If onCol.ValueType.ToString() = "System.String" Then
                    CboXAxis.Items.Add(onCol.Name)
                Else
                    CboXAxis.Items.Add(onCol.Name)
                    CboYAxis.Items.Add(onCol.Name)
                End If

            Next
            If CboYAxis.Items.Count > 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 1
            ElseIf CboYAxis.Items.Count = 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 0
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Quadrant-3" Then
            Dim quadcnt As Integer = GlobalVariable1.Q3_cDs.Tables(0).Rows.Count
            lstChartType.Items.Clear()
            If quadcnt >= 15 Or GlobalVariable1.GFName = "Character Gaps" Then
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
            ElseIf quadcnt < 15 Then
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

            ' Column classification here matches the other quadrant branches.
            For Each onCol As DataGridViewColumn In DataGridView3.Columns
                If onCol.ValueType.ToString() = "System.String" Then
                    CboXAxis.Items.Add(onCol.Name)
                Else
                    CboXAxis.Items.Add(onCol.Name)
                    CboYAxis.Items.Add(onCol.Name)
                End If

            Next
            If CboYAxis.Items.Count > 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 1
            ElseIf CboYAxis.Items.Count = 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 0
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Quadrant-4" Then
            Dim quadcnt As Integer = GlobalVariable1.Q4_cDs.Tables(0).Rows.Count
            lstChartType.Items.Clear()
            ' With 15 or more rows in Q4_cDs, or GFName "Character Gaps", the five chart types
            ' that are missing from the short list are not offered.
            If quadcnt >= 15 Or GlobalVariable1.GFName = "Character Gaps" Then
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
            ElseIf quadcnt < 15 Then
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

            ' Columns come from DataGridView4, so that grid must already show Quadrant-4's columns
            ' when this runs.
            For Each onCol As DataGridViewColumn In DataGridView4.Columns
                If onCol.ValueType.ToString() = "System.String" Then
                    CboXAxis.Items.Add(onCol.Name)
                Else
                    CboXAxis.Items.Add(onCol.Name)
                    CboYAxis.Items.Add(onCol.Name)
                End If

            Next
            If CboYAxis.Items.Count > 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 1
            ElseIf CboYAxis.Items.Count = 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 0
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Statistics" Then
            Dim quadcnt As Integer = GlobalVariable1.QS_cDs.Tables(0).Rows.Count
            lstChartType.Items.Clear()
            If quadcnt >= 15 Or GlobalVariable1.GFName = "Character Gaps" Then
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
            ElseIf quadcnt < 15 Then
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
            ' The same five names go into both combos in the same order, so each index names the
            ' same field in X and Y. String-typed fields such as Rule are offered for Y here,
            ' unlike in the quadrant branches.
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

            ' Both combos always hold five items at this point, so the first branch always runs: X
            ' becomes Rule and Y becomes Count. The ElseIf cannot be reached in this branch.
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

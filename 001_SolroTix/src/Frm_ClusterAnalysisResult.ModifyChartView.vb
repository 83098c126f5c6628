' Refreshes the chart-setup controls of the cluster analysis result form to match the result tab
' chosen in Cbo_LoadTab. The single method reads the chosen tab's name and takes the row count of
' the first table in the matching dataset. From that count it refills lstChartType with a shorter
' or a longer list of chart-type names. It then refills CboXAxis and CboYAxis from the columns of
' the matching DataGridView, or from a fixed set of names for the Statistics tab. Option Compare
' Text makes every string equality test below ignore letter case, so tab names, the GFName check
' and the column type name match in any case. The datasets named below must each hold at least one
' table before the method runs, because Tables(0) is read without a check.
Option Compare Text

Imports WINCER_GRD.NaturalSortComparer

Partial Public Class Frm_ClusterAnalysisResult
    Inherits Form

    ''' <summary>
    ''' Rebuilds the chart-type list and the two axis lists from the tab currently selected in
    ''' Cbo_LoadTab. Each tab name maps to one dataset for the row count and one grid for the axis
    ''' columns. Cluster-All uses Ds with DataGridView10, Cluster-1 through Cluster-9 use C1_cDs to
    ''' C9_cDs with DataGridView1 to DataGridView9, and Statistics uses CS_cDs with fixed axis
    ''' names. If the selected text matches none of these, nothing is cleared and all three lists
    ''' keep their previous contents and selections.
    ''' </summary>
    Private Sub ModifyChartView()
        ' Holds the row count of the chosen dataset's first table. Apart from GFName, it is the
        ' only input that decides which chart-type list is offered.
        Dim i As Integer
        ' SelectedItem must not be Nothing here, because ToString is called on it directly. Each
        ' ElseIf below calls it again instead of reading it once, so the item must stay the same
        ' for the whole call.
        If Cbo_LoadTab.SelectedItem.ToString = "Cluster-All" Then
            ' For Cluster-All the row count comes from Ds, but the axis names come from
            ' DataGridView10. The two choices are therefore read from two separate objects.
            i = Ds.Tables(0).Rows.Count
            ' Clearing first means repeated calls never pile up duplicate chart types. It also
            ' drops the current selection, which is set again at index 0 after the list is
            ' rebuilt.
            Me.lstChartType.Items.Clear()
            ' The shorter list of 13 types is used when the table has 15 or more rows, or when
            ' GFName equals Character Gaps in any letter case; it leaves out Funnel, Pie,
            ' Doughnut, Radar and Pyramid. VB's Or evaluates both sides, so the GFName comparison
            ' runs even when the row count alone decides. Example: 20 rows gives 13 items, 14 rows
            ' with another GFName gives 18 items, and 14 rows with GFName "character gaps" gives
            ' 13.
            If i >= 15 Or GFName = "Character Gaps" Then
                Me.lstChartType.Items.Add("Bar")
                Me.lstChartType.Items.Add("Cylinder")
                Me.lstChartType.Items.Add("Point")
                Me.lstChartType.Items.Add("Bubble")
                Me.lstChartType.Items.Add("Line")
                Me.lstChartType.Items.Add("Spline")
                Me.lstChartType.Items.Add("Area")
                Me.lstChartType.Items.Add("SplineArea")
                Me.lstChartType.Items.Add("Range")
                Me.lstChartType.Items.Add("SplineRange")
                Me.lstChartType.Items.Add("StepLine")
                Me.lstChartType.Items.Add("FastLine")
                Me.lstChartType.Items.Add("Column")
            ElseIf i < 15 Then
                ' This branch is reached only when the test above fails, and that already implies
                ' fewer than 15 rows, so this ElseIf test is always true here. The list holds all
                ' 13 types of the first branch plus the 5 extra ones, in a different interleaved
                ' order.
                Me.lstChartType.Items.Add("Bar")
                Me.lstChartType.Items.Add("Funnel")
                Me.lstChartType.Items.Add("Cylinder")
                Me.lstChartType.Items.Add("Point")
                Me.lstChartType.Items.Add("Bubble")
                Me.lstChartType.Items.Add("Line")
                Me.lstChartType.Items.Add("Spline")
                Me.lstChartType.Items.Add("Area")
                Me.lstChartType.Items.Add("SplineArea")
                ' Pie, Doughnut, Radar, Pyramid and Funnel appear only in this list for small
                ' tables.
                Me.lstChartType.Items.Add("Pie")
                Me.lstChartType.Items.Add("Doughnut")
                Me.lstChartType.Items.Add("Radar")
                Me.lstChartType.Items.Add("Pyramid")
                Me.lstChartType.Items.Add("Range")
                Me.lstChartType.Items.Add("SplineRange")
                Me.lstChartType.Items.Add("StepLine")
                Me.lstChartType.Items.Add("FastLine")
                Me.lstChartType.Items.Add("Column")
            End If
            ' Bar is the first entry of both lists, so this always selects Bar. The index cannot
            ' be out of range, because either branch has just added at least 13 items.
            Me.lstChartType.SelectedIndex = 0

            ' Both axis lists are cleared together so they are rebuilt from the same pass over the
            ' columns. Otherwise a name left over from another tab would stay selectable.
            Me.CboXAxis.Items.Clear()
            Me.CboYAxis.Items.Clear()
            ' Columns are visited in the order of the grid's column collection. That order sets
            ' the order of names in both combo boxes, and so it decides which names the default
            ' indexes below pick.
            For Each col As DataGridViewColumn In Me.DataGridView10.Columns
                ' The test compares the full type name as text, so only columns whose ValueType is
                ' exactly System.String count as text. Every column must have a ValueType, since
                ' ToString is called on it.
                If col.ValueType.ToString = "System.String" Then
                    ' Text columns can label the X axis but are kept out of the Y list.
                    Me.CboXAxis.Items.Add(col.Name)
                Else
                    ' Every column that is not a string, including date or boolean columns, is
                    ' offered for both axes. No further type check is made.
                    Me.CboXAxis.Items.Add(col.Name)
                    Me.CboYAxis.Items.Add(col.Name)
                End If
            Next
            ' The defaults depend only on how many columns that are not strings exist. Example:
            ' columns Name (String), Qty (Int32) and Price (Decimal) give X = Name, Qty, Price and
            ' Y = Qty, Price, so X selects index 0 (Name) and Y selects index 1 (Price). With no
            ' such columns, neither box gets a selection after the Clear above.
            If Me.CboYAxis.Items.Count > 1 Then
                Me.CboXAxis.SelectedIndex = 0
                ' Index 1 of the Y list is the second non-string column, which is not always the
                ' column that follows the X choice.
                Me.CboYAxis.SelectedIndex = 1
            ElseIf Me.CboYAxis.Items.Count = 1 Then
                ' With exactly one non-string column, both boxes select index 0. These can be
                ' different names: if a string column comes first, X shows it while Y shows the
                ' single numeric one. Index 0 is valid in X because every name added to Y was also
                ' added to X.
                Me.CboXAxis.SelectedIndex = 0
                Me.CboYAxis.SelectedIndex = 0
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Cluster-1" Then
            ' Cluster-1 takes its row count from C1_cDs and its axis names from DataGridView1. The
            ' list and axis rules are the same as for Cluster-All.
            i = C1_cDs.Tables(0).Rows.Count
            Me.lstChartType.Items.Clear()
            If i >= 15 Or GFName = "Character Gaps" Then
                Me.lstChartType.Items.Add("Bar")
                Me.lstChartType.Items.Add("Cylinder")
                Me.lstChartType.Items.Add("Point")
                Me.lstChartType.Items.Add("Bubble")
                Me.lstChartType.Items.Add("Line")
                Me.lstChartType.Items.Add("Spline")
                Me.lstChartType.Items.Add("Area")
                Me.lstChartType.Items.Add("SplineArea")
                Me.lstChartType.Items.Add("Range")
                Me.lstChartType.Items.Add("SplineRange")
                Me.lstChartType.Items.Add("StepLine")
                Me.lstChartType.Items.Add("FastLine")
                Me.lstChartType.Items.Add("Column")
            ElseIf i < 15 Then
                Me.lstChartType.Items.Add("Bar")
                Me.lstChartType.Items.Add("Funnel")
                Me.lstChartType.Items.Add("Cylinder")
                Me.lstChartType.Items.Add("Point")
                Me.lstChartType.Items.Add("Bubble")
                Me.lstChartType.Items.Add("Line")
                Me.lstChartType.Items.Add("Spline")
                Me.lstChartType.Items.Add("Area")
                Me.lstChartType.Items.Add("SplineArea")
                Me.lstChartType.Items.Add("Pie")
                Me.lstChartType.Items.Add("Doughnut")
                Me.lstChartType.Items.Add("Radar")
                Me.lstChartType.Items.Add("Pyramid")
                Me.lstChartType.Items.Add("Range")
                Me.lstChartType.Items.Add("SplineRange")
                Me.lstChartType.Items.Add("StepLine")
                Me.lstChartType.Items.Add("FastLine")
                Me.lstChartType.Items.Add("Column")
            End If
            ' Selecting index 0 again picks Bar, whichever of the two lists was built for this
            ' tab.
            Me.lstChartType.SelectedIndex = 0

            Me.CboXAxis.Items.Clear()
            Me.CboYAxis.Items.Clear()
            ' Only DataGridView1's columns are read here. C1_cDs is used only for its row count.
            For Each col As DataGridViewColumn In Me.DataGridView1.Columns
                If col.ValueType.ToString = "System.String" Then
                    Me.CboXAxis.Items.Add(col.Name)
                Else
                    Me.CboXAxis.Items.Add(col.Name)
                    Me.CboYAxis.Items.Add(col.Name)
                End If
            Next
            If Me.CboYAxis.Items.Count > 1 Then
                Me.CboXAxis.SelectedIndex = 0
                Me.CboYAxis.SelectedIndex = 1
            ElseIf Me.CboYAxis.Items.Count = 1 Then
                Me.CboXAxis.SelectedIndex = 0
                Me.CboYAxis.SelectedIndex = 0
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Cluster-2" Then
            ' Cluster-2 pairs C2_cDs for the row count with DataGridView2 for the axis names. A
            ' table with exactly 15 rows already gets the shorter list, because the test is 15 or
            ' more.
            i = C2_cDs.Tables(0).Rows.Count
            Me.lstChartType.Items.Clear()
            If i >= 15 Or GFName = "Character Gaps" Then
                Me.lstChartType.Items.Add("Bar")
                Me.lstChartType.Items.Add("Cylinder")
                Me.lstChartType.Items.Add("Point")
                Me.lstChartType.Items.Add("Bubble")
                Me.lstChartType.Items.Add("Line")
                Me.lstChartType.Items.Add("Spline")
                Me.lstChartType.Items.Add("Area")
                Me.lstChartType.Items.Add("SplineArea")
                Me.lstChartType.Items.Add("Range")
                Me.lstChartType.Items.Add("SplineRange")
                Me.lstChartType.Items.Add("StepLine")
                Me.lstChartType.Items.Add("FastLine")
                Me.lstChartType.Items.Add("Column")
            ElseIf i < 15 Then
                Me.lstChartType.Items.Add("Bar")
                Me.lstChartType.Items.Add("Funnel")
                Me.lstChartType.Items.Add("Cylinder")
                Me.lstChartType.Items.Add("Point")
                Me.lstChartType.Items.Add("Bubble")
                Me.lstChartType.Items.Add("Line")
                Me.lstChartType.Items.Add("Spline")
                Me.lstChartType.Items.Add("Area")
                Me.lstChartType.Items.Add("SplineArea")
                Me.lstChartType.Items.Add("Pie")
                Me.lstChartType.Items.Add("Doughnut")
                Me.lstChartType.Items.Add("Radar")
                Me.lstChartType.Items.Add("Pyramid")
                Me.lstChartType.Items.Add("Range")
                Me.lstChartType.Items.Add("SplineRange")
                Me.lstChartType.Items.Add("StepLine")
                Me.lstChartType.Items.Add("FastLine")
                Me.lstChartType.Items.Add("Column")
            End If
            Me.lstChartType.SelectedIndex = 0

            Me.CboXAxis.Items.Clear()
            Me.CboYAxis.Items.Clear()
            ' The column pass covers every column of DataGridView2, visible or not, because no
            ' Visible check is made.
            For Each col As DataGridViewColumn In Me.DataGridView2.Columns
                If col.ValueType.ToString = "System.String" Then
                    Me.CboXAxis.Items.Add(col.Name)
                Else
                    Me.CboXAxis.Items.Add(col.Name)
                    Me.CboYAxis.Items.Add(col.Name)
                End If
            Next
            ' As in the other cluster tabs, a grid whose columns are all strings leaves both axis
            ' boxes with no selection.
            If Me.CboYAxis.Items.Count > 1 Then
                Me.CboXAxis.SelectedIndex = 0
                Me.CboYAxis.SelectedIndex = 1
            ElseIf Me.CboYAxis.Items.Count = 1 Then
                Me.CboXAxis.SelectedIndex = 0
                Me.CboYAxis.SelectedIndex = 0
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Cluster-3" Then
            ' Cluster-3 uses C3_cDs and DataGridView3. Example: a 14-row table offers 18 chart
            ' types, while a 15-row table offers 13.
            i = C3_cDs.Tables(0).Rows.Count
            Me.lstChartType.Items.Clear()
            If i >= 15 Or GFName = "Character Gaps" Then
                Me.lstChartType.Items.Add("Bar")
                Me.lstChartType.Items.Add("Cylinder")
                Me.lstChartType.Items.Add("Point")
                Me.lstChartType.Items.Add("Bubble")
                Me.lstChartType.Items.Add("Line")
                Me.lstChartType.Items.Add("Spline")
                Me.lstChartType.Items.Add("Area")
                Me.lstChartType.Items.Add("SplineArea")
                Me.lstChartType.Items.Add("Range")
                Me.lstChartType.Items.Add("SplineRange")
                Me.lstChartType.Items.Add("StepLine")
                Me.lstChartType.Items.Add("FastLine")
                Me.lstChartType.Items.Add("Column")
            ElseIf i < 15 Then
                Me.lstChartType.Items.Add("Bar")
                Me.lstChartType.Items.Add("Funnel")
                Me.lstChartType.Items.Add("Cylinder")
                Me.lstChartType.Items.Add("Point")
                Me.lstChartType.Items.Add("Bubble")
                Me.lstChartType.Items.Add("Line")
                Me.lstChartType.Items.Add("Spline")
                Me.lstChartType.Items.Add("Area")
                Me.lstChartType.Items.Add("SplineArea")
                Me.lstChartType.Items.Add("Pie")
                Me.lstChartType.Items.Add("Doughnut")
                Me.lstChartType.Items.Add("Radar")
                Me.lstChartType.Items.Add("Pyramid")
                Me.lstChartType.Items.Add("Range")
                Me.lstChartType.Items.Add("SplineRange")
                Me.lstChartType.Items.Add("StepLine")
                Me.lstChartType.Items.Add("FastLine")
                Me.lstChartType.Items.Add("Column")
            End If
            Me.lstChartType.SelectedIndex = 0

            Me.CboXAxis.Items.Clear()
            Me.CboYAxis.Items.Clear()
            ' Column names are added, not header text, so the combo boxes show the grid's Name
            ' property for each column.
            For Each col As DataGridViewColumn In Me.DataGridView3.Columns
                If col.ValueType.ToString = "System.String" Then
                    Me.CboXAxis.Items.Add(col.Name)
                Else
                    Me.CboXAxis.Items.Add(col.Name)
                    Me.CboYAxis.Items.Add(col.Name)
                End If
            Next
            If Me.CboYAxis.Items.Count > 1 Then
                Me.CboXAxis.SelectedIndex = 0
                Me.CboYAxis.SelectedIndex = 1
            ElseIf Me.CboYAxis.Items.Count = 1 Then
                Me.CboXAxis.SelectedIndex = 0
                Me.CboYAxis.SelectedIndex = 0
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Cluster-4" Then
            ' Cluster-4 reads C4_cDs and DataGridView4. An empty table with 0 rows still gets the
            ' longer list unless GFName is Character Gaps.
            i = C4_cDs.Tables(0).Rows.Count
            Me.lstChartType.Items.Clear()
            If i >= 15 Or GFName = "Character Gaps" Then
                Me.lstChartType.Items.Add("Bar")
                Me.lstChartType.Items.Add("Cylinder")
                Me.lstChartType.Items.Add("Point")
                Me.lstChartType.Items.Add("Bubble")
                Me.lstChartType.Items.Add("Line")
                Me.lstChartType.Items.Add("Spline")
                Me.lstChartType.Items.Add("Area")
                Me.lstChartType.Items.Add("SplineArea")
                Me.lstChartType.Items.Add("Range")
                Me.lstChartType.Items.Add("SplineRange")
                Me.lstChartType.Items.Add("StepLine")
                Me.lstChartType.Items.Add("FastLine")
                Me.lstChartType.Items.Add("Column")
            ElseIf i < 15 Then
                Me.lstChartType.Items.Add("Bar")
                Me.lstChartType.Items.Add("Funnel")
                Me.lstChartType.Items.Add("Cylinder")
                Me.lstChartType.Items.Add("Point")
                Me.lstChartType.Items.Add("Bubble")
                Me.lstChartType.Items.Add("Line")
                Me.lstChartType.Items.Add("Spline")
                Me.lstChartType.Items.Add("Area")
                Me.lstChartType.Items.Add("SplineArea")
                Me.lstChartType.Items.Add("Pie")
                Me.lstChartType.Items.Add("Doughnut")
                Me.lstChartType.Items.Add("Radar")
                Me.lstChartType.Items.Add("Pyramid")
                Me.lstChartType.Items.Add("Range")
                Me.lstChartType.Items.Add("SplineRange")
                Me.lstChartType.Items.Add("StepLine")
                Me.lstChartType.Items.Add("FastLine")
                Me.lstChartType.Items.Add("Column")
            End If
            Me.lstChartType.SelectedIndex = 0

            Me.CboXAxis.Items.Clear()
            Me.CboYAxis.Items.Clear()
            ' The axis names for Cluster-4 come from DataGridView4 alone, so they follow that
            ' grid's current column set.
            For Each col As DataGridViewColumn In Me.DataGridView4.Columns
                If col.ValueType.ToString = "System.String" Then
                    Me.CboXAxis.Items.Add(col.Name)
                Else
                    Me.CboXAxis.Items.Add(col.Name)
                    Me.CboYAxis.Items.Add(col.Name)
                End If
            Next
            If Me.CboYAxis.Items.Count > 1 Then
                Me.CboXAxis.SelectedIndex = 0
                Me.CboYAxis.SelectedIndex = 1
            ElseIf Me.CboYAxis.Items.Count = 1 Then
                Me.CboXAxis.SelectedIndex = 0
                Me.CboYAxis.SelectedIndex = 0
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Cluster-5" Then
            ' Cluster-5 reads its row count from C5_cDs and its axis names from DataGridView5.
            i = C5_cDs.Tables(0).Rows.Count
            Me.lstChartType.Items.Clear()
            If i >= 15 Or GFName = "Character Gaps" Then
                Me.lstChartType.Items.Add("Bar")
                Me.lstChartType.Items.Add("Cylinder")
                Me.lstChartType.Items.Add("Point")
                Me.lstChartType.Items.Add("Bubble")
                Me.lstChartType.Items.Add("Line")
                Me.lstChartType.Items.Add("Spline")
                Me.lstChartType.Items.Add("Area")
                Me.lstChartType.Items.Add("SplineArea")
                Me.lstChartType.Items.Add("Range")
                Me.lstChartType.Items.Add("SplineRange")
                Me.lstChartType.Items.Add("StepLine")
                Me.lstChartType.Items.Add("FastLine")
                Me.lstChartType.Items.Add("Column")
            ElseIf i < 15 Then
                Me.lstChartType.Items.Add("Bar")
                Me.lstChartType.Items.Add("Funnel")
                Me.lstChartType.Items.Add("Cylinder")
                Me.lstChartType.Items.Add("Point")
                Me.lstChartType.Items.Add("Bubble")
                Me.lstChartType.Items.Add("Line")
                Me.lstChartType.Items.Add("Spline")
                Me.lstChartType.Items.Add("Area")
                Me.lstChartType.Items.Add("SplineArea")
                Me.lstChartType.Items.Add("Pie")
                Me.lstChartType.Items.Add("Doughnut")
                Me.lstChartType.Items.Add("Radar")
                Me.lstChartType.Items.Add("Pyramid")
                Me.lstChartType.Items.Add("Range")
                Me.lstChartType.Items.Add("SplineRange")
                Me.lstChartType.Items.Add("StepLine")
                Me.lstChartType.Items.Add("FastLine")
                Me.lstChartType.Items.Add("Column")
            End If
            Me.lstChartType.SelectedIndex = 0

            Me.CboXAxis.Items.Clear()
            Me.CboYAxis.Items.Clear()
            For Each col As DataGridViewColumn In Me.DataGridView5.Columns
                If col.ValueType.ToString = "System.String" Then
                    Me.CboXAxis.Items.Add(col.Name)
                Else
                    Me.CboXAxis.Items.Add(col.Name)
                    Me.CboYAxis.Items.Add(col.Name)
                End If
            Next
            ' Y gets index 1 only when at least two non-string columns exist in DataGridView5.
            ' Otherwise the fallbacks below apply.
            If Me.CboYAxis.Items.Count > 1 Then
                Me.CboXAxis.SelectedIndex = 0
                Me.CboYAxis.SelectedIndex = 1
            ElseIf Me.CboYAxis.Items.Count = 1 Then
                Me.CboXAxis.SelectedIndex = 0
                Me.CboYAxis.SelectedIndex = 0
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Cluster-6" Then
            ' Cluster-6 reads C6_cDs for the count and DataGridView6 for the axis names.
            i = C6_cDs.Tables(0).Rows.Count
            Me.lstChartType.Items.Clear()
            If i >= 15 Or GFName = "Character Gaps" Then
                Me.lstChartType.Items.Add("Bar")
                Me.lstChartType.Items.Add("Cylinder")
                Me.lstChartType.Items.Add("Point")
                Me.lstChartType.Items.Add("Bubble")
                Me.lstChartType.Items.Add("Line")
                Me.lstChartType.Items.Add("Spline")
                Me.lstChartType.Items.Add("Area")
                Me.lstChartType.Items.Add("SplineArea")
                Me.lstChartType.Items.Add("Range")
                Me.lstChartType.Items.Add("SplineRange")
                Me.lstChartType.Items.Add("StepLine")
                Me.lstChartType.Items.Add("FastLine")
                Me.lstChartType.Items.Add("Column")
            ElseIf i < 15 Then
                Me.lstChartType.Items.Add("Bar")
                Me.lstChartType.Items.Add("Funnel")
                Me.lstChartType.Items.Add("Cylinder")
                Me.lstChartType.Items.Add("Point")
                Me.lstChartType.Items.Add("Bubble")
                Me.lstChartType.Items.Add("Line")
                Me.lstChartType.Items.Add("Spline")
                Me.lstChartType.Items.Add("Area")
                Me.lstChartType.Items.Add("SplineArea")
                Me.lstChartType.Items.Add("Pie")
                Me.lstChartType.Items.Add("Doughnut")
                Me.lstChartType.Items.Add("Radar")
                Me.lstChartType.Items.Add("Pyramid")
                Me.lstChartType.Items.Add("Range")
                Me.lstChartType.Items.Add("SplineRange")
                Me.lstChartType.Items.Add("StepLine")
                Me.lstChartType.Items.Add("FastLine")
                Me.lstChartType.Items.Add("Column")
            End If
            Me.lstChartType.SelectedIndex = 0

            Me.CboXAxis.Items.Clear()
            Me.CboYAxis.Items.Clear()
            ' A column typed as an Integer goes into both lists. A String column goes into X only.
            For Each col As DataGridViewColumn In Me.DataGridView6.Columns
                If col.ValueType.ToString = "System.String" Then
                    Me.CboXAxis.Items.Add(col.Name)
                Else
                    Me.CboXAxis.Items.Add(col.Name)
                    Me.CboYAxis.Items.Add(col.Name)
                End If
            Next
            If Me.CboYAxis.Items.Count > 1 Then
                Me.CboXAxis.SelectedIndex = 0
                Me.CboYAxis.SelectedIndex = 1
            ElseIf Me.CboYAxis.Items.Count = 1 Then
                Me.CboXAxis.SelectedIndex = 0
                Me.CboYAxis.SelectedIndex = 0
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Cluster-7" Then
            ' Cluster-7 reads C7_cDs for the count and DataGridView7 for the axis names.
            i = C7_cDs.Tables(0).Rows.Count
            Me.lstChartType.Items.Clear()
            If i >= 15 Or GFName = "Character Gaps" Then
                Me.lstChartType.Items.Add("Bar")
                Me.lstChartType.Items.Add("Cylinder")
                Me.lstChartType.Items.Add("Point")
                Me.lstChartType.Items.Add("Bubble")
                Me.lstChartType.Items.Add("Line")
                Me.lstChartType.Items.Add("Spline")
                Me.lstChartType.Items.Add("Area")
                Me.lstChartType.Items.Add("SplineArea")
                Me.lstChartType.Items.Add("Range")
                Me.lstChartType.Items.Add("SplineRange")
                Me.lstChartType.Items.Add("StepLine")
                Me.lstChartType.Items.Add("FastLine")
                Me.lstChartType.Items.Add("Column")
            ElseIf i < 15 Then
                Me.lstChartType.Items.Add("Bar")
                Me.lstChartType.Items.Add("Funnel")
                Me.lstChartType.Items.Add("Cylinder")
                Me.lstChartType.Items.Add("Point")
                Me.lstChartType.Items.Add("Bubble")
                Me.lstChartType.Items.Add("Line")
                Me.lstChartType.Items.Add("Spline")
                Me.lstChartType.Items.Add("Area")
                Me.lstChartType.Items.Add("SplineArea")
                Me.lstChartType.Items.Add("Pie")
                Me.lstChartType.Items.Add("Doughnut")
                Me.lstChartType.Items.Add("Radar")
                Me.lstChartType.Items.Add("Pyramid")
                Me.lstChartType.Items.Add("Range")
                Me.lstChartType.Items.Add("SplineRange")
                Me.lstChartType.Items.Add("StepLine")
                Me.lstChartType.Items.Add("FastLine")
                Me.lstChartType.Items.Add("Column")
            End If
            Me.lstChartType.SelectedIndex = 0

            Me.CboXAxis.Items.Clear()
            Me.CboYAxis.Items.Clear()
            ' Each column of DataGridView7 adds one X entry, so the X list always has as many
            ' items as the grid has columns.
            For Each col As DataGridViewColumn In Me.DataGridView7.Columns
                If col.ValueType.ToString = "System.String" Then
                    Me.CboXAxis.Items.Add(col.Name)
                Else
                    Me.CboXAxis.Items.Add(col.Name)
                    Me.CboYAxis.Items.Add(col.Name)
                End If
            Next
            If Me.CboYAxis.Items.Count > 1 Then
                Me.CboXAxis.SelectedIndex = 0
                Me.CboYAxis.SelectedIndex = 1
            ElseIf Me.CboYAxis.Items.Count = 1 Then
                Me.CboXAxis.SelectedIndex = 0
                Me.CboYAxis.SelectedIndex = 0
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Cluster-8" Then
            ' Cluster-8 reads C8_cDs for the count and DataGridView8 for the axis names.
            i = C8_cDs.Tables(0).Rows.Count
            Me.lstChartType.Items.Clear()
            If i >= 15 Or GFName = "Character Gaps" Then
                Me.lstChartType.Items.Add("Bar")
                Me.lstChartType.Items.Add("Cylinder")
                Me.lstChartType.Items.Add("Point")
                Me.lstChartType.Items.Add("Bubble")
                Me.lstChartType.Items.Add("Line")
                Me.lstChartType.Items.Add("Spline")
                Me.lstChartType.Items.Add("Area")
                Me.lstChartType.Items.Add("SplineArea")
                Me.lstChartType.Items.Add("Range")
                Me.lstChartType.Items.Add("SplineRange")
                Me.lstChartType.Items.Add("StepLine")
                Me.lstChartType.Items.Add("FastLine")
                Me.lstChartType.Items.Add("Column")
            ElseIf i < 15 Then
                Me.lstChartType.Items.Add("Bar")
                Me.lstChartType.Items.Add("Funnel")
                Me.lstChartType.Items.Add("Cylinder")
                Me.lstChartType.Items.Add("Point")
                Me.lstChartType.Items.Add("Bubble")
                Me.lstChartType.Items.Add("Line")
                Me.lstChartType.Items.Add("Spline")
                Me.lstChartType.Items.Add("Area")
                Me.lstChartType.Items.Add("SplineArea")
                Me.lstChartType.Items.Add("Pie")
                Me.lstChartType.Items.Add("Doughnut")
                Me.lstChartType.Items.Add("Radar")
                Me.lstChartType.Items.Add("Pyramid")
                Me.lstChartType.Items.Add("Range")
                Me.lstChartType.Items.Add("SplineRange")
                Me.lstChartType.Items.Add("StepLine")
                Me.lstChartType.Items.Add("FastLine")
                Me.lstChartType.Items.Add("Column")
            End If
            Me.lstChartType.SelectedIndex = 0

            Me.CboXAxis.Items.Clear()
            Me.CboYAxis.Items.Clear()
            For Each col As DataGridViewColumn In Me.DataGridView8.Columns
                If col.ValueType.ToString = "System.String" Then
                    Me.CboXAxis.Items.Add(col.Name)
                Else
                    Me.CboXAxis.Items.Add(col.Name)
                    Me.CboYAxis.Items.Add(col.Name)
                End If
            Next
            ' After this block, the two boxes have no selection only when DataGridView8 has no
            ' non-string columns.
            If Me.CboYAxis.Items.Count > 1 Then
                Me.CboXAxis.SelectedIndex = 0
                Me.CboYAxis.SelectedIndex = 1
            ElseIf Me.CboYAxis.Items.Count = 1 Then
                Me.CboXAxis.SelectedIndex = 0
                Me.CboYAxis.SelectedIndex = 0
            End If

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Cluster-9" Then
            ' Cluster-9 reads C9_cDs for the count and DataGridView9 for the axis names. It is the
            ' last of the numbered cluster tabs handled here.
            i = C9_cDs.Tables(0).Rows.Count
            Me.lstChartType.Items.Clear()
            If i >= 15 Or GFName = "Character Gaps" Then
                Me.lstChartType.Items.Add("Bar")
                Me.lstChartType.Items.Add("Cylinder")
                Me.lstChartType.Items.Add("Point")
                Me.lstChartType.Items.Add("Bubble")
                Me.lstChartType.Items.Add("Line")
                Me.lstChartType.Items.Add("Spline")
                Me.lstChartType.Items.Add("Area")
                Me.lstChartType.Items.Add("SplineArea")
                Me.lstChartType.Items.Add("Range")
                Me.lstChartType.Items.Add("SplineRange")
                Me.lstChartType.Items.Add("StepLine")
                Me.lstChartType.Items.Add("FastLine")
                Me.lstChartType.Items.Add("Column")
            ElseIf i < 15 Then
                Me.lstChartType.Items.Add("Bar")
                Me.lstChartType.Items.Add("Funnel")
                Me.lstChartType.Items.Add("Cylinder")
                Me.lstChartType.Items.Add("Point")
                Me.lstChartType.Items.Add("Bubble")
                Me.lstChartType.Items.Add("Line")
                Me.lstChartType.Items.Add("Spline")
                Me.lstChartType.Items.Add("Area")
                Me.lstChartType.Items.Add("SplineArea")
                Me.lstChartType.Items.Add("Pie")
                Me.lstChartType.Items.Add("Doughnut")
                Me.lstChartType.Items.Add("Radar")
                Me.lstChartType.Items.Add("Pyramid")
                Me.lstChartType.Items.Add("Range")
                Me.lstChartType.Items.Add("SplineRange")
                Me.lstChartType.Items.Add("StepLine")
                Me.lstChartType.Items.Add("FastLine")
                Me.lstChartType.Items.Add("Column")
            End If
            Me.lstChartType.SelectedIndex = 0

            Me.CboXAxis.Items.Clear()
            Me.CboYAxis.Items.Clear()
            ' The axis names for Cluster-9 come only from DataGridView9, not from the columns of
            ' C9_cDs.
            For Each col As DataGridViewColumn In Me.DataGridView9.Columns
                If col.ValueType.ToString = "System.String" Then
                    Me.CboXAxis.Items.Add(col.Name)
                Else
                    Me.CboXAxis.Items.Add(col.Name)
                    Me.CboYAxis.Items.Add(col.Name)
                End If
            Next
            If Me.CboYAxis.Items.Count > 1 Then
                Me.CboXAxis.SelectedIndex = 0
                Me.CboYAxis.SelectedIndex = 1
            ElseIf Me.CboYAxis.Items.Count = 1 Then
                Me.CboXAxis.SelectedIndex = 0
                Me.CboYAxis.SelectedIndex = 0
            End If

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Statistics" Then
            ' Statistics counts rows in CS_cDs to choose the chart-type list. Unlike the cluster
            ' tabs, it reads no grid for the axis names.
            i = CS_cDs.Tables(0).Rows.Count
            Me.lstChartType.Items.Clear()
            If i >= 15 Or GFName = "Character Gaps" Then
                Me.lstChartType.Items.Add("Bar")
                Me.lstChartType.Items.Add("Cylinder")
                Me.lstChartType.Items.Add("Point")
                Me.lstChartType.Items.Add("Bubble")
                Me.lstChartType.Items.Add("Line")
                Me.lstChartType.Items.Add("Spline")
                Me.lstChartType.Items.Add("Area")
                Me.lstChartType.Items.Add("SplineArea")
                Me.lstChartType.Items.Add("Range")
                Me.lstChartType.Items.Add("SplineRange")
                Me.lstChartType.Items.Add("StepLine")
                Me.lstChartType.Items.Add("FastLine")
                Me.lstChartType.Items.Add("Column")
            ElseIf i < 15 Then
                Me.lstChartType.Items.Add("Bar")
                Me.lstChartType.Items.Add("Funnel")
                Me.lstChartType.Items.Add("Cylinder")
                Me.lstChartType.Items.Add("Point")
                Me.lstChartType.Items.Add("Bubble")
                Me.lstChartType.Items.Add("Line")
                Me.lstChartType.Items.Add("Spline")
                Me.lstChartType.Items.Add("Area")
                Me.lstChartType.Items.Add("SplineArea")
                Me.lstChartType.Items.Add("Pie")
                Me.lstChartType.Items.Add("Doughnut")
                Me.lstChartType.Items.Add("Radar")
                Me.lstChartType.Items.Add("Pyramid")
                Me.lstChartType.Items.Add("Range")
                Me.lstChartType.Items.Add("SplineRange")
                Me.lstChartType.Items.Add("StepLine")
                Me.lstChartType.Items.Add("FastLine")
                Me.lstChartType.Items.Add("Column")
            End If
            Me.lstChartType.SelectedIndex = 0

            ' No column types are checked for this tab, so every name, including Rule, is offered
            ' for both axes.
            Me.CboXAxis.Items.Clear()
            Me.CboYAxis.Items.Clear()
            ' The five names are added in pairs, so both lists hold the same order: Rule, Count,
            ' Perc_Count, Sum_PrimaryFld, Perc_PrimaryFld.
            Me.CboXAxis.Items.Add("Rule")
            Me.CboYAxis.Items.Add("Rule")
            Me.CboXAxis.Items.Add("Count")
            Me.CboYAxis.Items.Add("Count")
            Me.CboXAxis.Items.Add("Perc_Count")
            Me.CboYAxis.Items.Add("Perc_Count")
            Me.CboXAxis.Items.Add("Sum_PrimaryFld")
            Me.CboYAxis.Items.Add("Sum_PrimaryFld")
            Me.CboXAxis.Items.Add("Perc_PrimaryFld")
            Me.CboYAxis.Items.Add("Perc_PrimaryFld")

            ' Y always holds five items here, so the first branch is the one taken: X selects Rule
            ' at index 0 and Y selects Count at index 1. The single-item branch cannot be reached
            ' for this tab.
            If Me.CboYAxis.Items.Count > 1 Then
                Me.CboXAxis.SelectedIndex = 0
                Me.CboYAxis.SelectedIndex = 1
            ElseIf Me.CboYAxis.Items.Count = 1 Then
                Me.CboXAxis.SelectedIndex = 0
                Me.CboYAxis.SelectedIndex = 0
            End If
        End If
    End Sub

End Class

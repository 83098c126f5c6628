' Rebuilds the chart-type list and the X and Y axis choices to match whichever entry Cbo_LoadTab
' shows. Each of the 14 branches reads the row count of the first table in its GlobalVariable1
' dataset and uses it to choose between a 13-type list and an 18-type list, then selects the first
' type. It then fills the axis combos, from the matching grid's columns or, for Statistics, from
' five fixed names, and picks default axes. The datasets and grids must already be loaded for the
' selected entry. Under Option Compare Text every string "=" here ignores case, so "jan" or
' "character gaps" also match.
Option Compare Text

Partial Public Class Frm_Monthly_Analysis_Result
    Inherits Form

    ''' <summary>
    ''' Precondition: Cbo_LoadTab must have a selected item, because each branch calls ToString on
    ''' SelectedItem. Text that matches none of the 14 names leaves lstChartType, CboXAxis and
    ''' CboYAxis exactly as they were.
    ''' </summary>
    Private Sub ModifyChartView()

        ' Branches are tested in the order All, Jan through Dec, then Statistics, and only the
        ' first match runs. The combo's item texts must equal these names, though case is ignored.
        If Cbo_LoadTab.SelectedItem.ToString = "All" Then
            ' All takes its row count from MonthA_cDs and its columns from DataGridView13.
            Dim vF2 As Integer = GlobalVariable1.MonthA_cDs.Tables(0).Rows.Count
            ' Cleared before refilling so that calling this again on each tab change does not
            ' stack duplicate chart types.
            lstChartType.Items.Clear()
            ' VB's Or evaluates both sides. Either 15 or more rows, or a GFName of Character Gaps,
            ' gives the shorter list without Funnel, Pie, Doughnut, Radar and Pyramid. Example: 20
            ' rows gives 13 types, and 4 rows with GFName "Character Gaps" also gives 13.
            If vF2 >= 15 Or GlobalVariable1.GFName = "Character Gaps" Then
                ' Bar is added first in both lists, so the SelectedIndex = 0 below lands on Bar
                ' either way. Reordering these Add calls changes the default chart type.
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
            Else
                ' The Else is reached only when there are fewer than 15 rows and GFName is not
                ' Character Gaps, so this test holds whenever it runs. Example: 9 rows with any
                ' other GFName gives the 18-type list.
                If vF2 < 15 Then

                    lstChartType.Items.Add("Bar")
                    lstChartType.Items.Add("Funnel")
                    lstChartType.Items.Add("Cylinder")
                    lstChartType.Items.Add("Point")
                    lstChartType.Items.Add("Bubble")
                    lstChartType.Items.Add("Line")
                    lstChartType.Items.Add("Spline")
                    lstChartType.Items.Add("Area")
                    lstChartType.Items.Add("SplineArea")
                    ' Pie, Doughnut, Radar, Funnel and Pyramid appear only in this list. Together
                    ' with the 13 types the two lists share, that makes 18 entries.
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
            End If

            ' Index 0 is Bar in both lists. Setting SelectedIndex raises SelectedIndexChanged on
            ' the control, so any handler on lstChartType runs here, before the axis lists below
            ' are rebuilt.
            lstChartType.SelectedIndex = 0
            ' Both axis lists are emptied together so their indexes restart at 0 and follow the
            ' column order walked below.
            CboXAxis.Items.Clear()
            CboYAxis.Items.Clear()
            ' The grid's column order decides the order of axis entries, and therefore which
            ' columns become the defaults chosen after the loop.
            For Each col As DataGridViewColumn In DataGridView13.Columns
                ' Compares the full type name as text. Only columns typed System.String are kept
                ' off the Y list, so numeric, date and boolean columns all become Y choices.
                If col.ValueType.ToString = "System.String" Then
                    CboXAxis.Items.Add(col.Name)
                Else
                    ' Every column reaches X, and non-string ones also reach Y, so the CboYAxis
                    ' entries always appear in CboXAxis in the same relative order.
                    CboXAxis.Items.Add(col.Name)
                    CboYAxis.Items.Add(col.Name)
                End If
            Next
            ' Worked example: columns Rule (String), Count (Int32) and Total (Decimal) give X =
            ' Rule, Count, Total and Y = Count, Total. X takes Rule at index 0, and Y takes Total
            ' at index 1, the second non-string column.
            If CboYAxis.Items.Count > 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 1
            ElseIf CboYAxis.Items.Count = 1 Then
                ' With one non-string column, it is the only Y choice and X shows the first
                ' column. With no non-string columns, neither combo gets an index set here.
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 0
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Jan" Then
            ' Jan pairs Month1_cDs for the row count with DataGridView1 for the columns. Each
            ' later month N follows the same MonthN_cDs and DataGridViewN pairing.
            Dim vF2 As Integer = GlobalVariable1.Month1_cDs.Tables(0).Rows.Count
            lstChartType.Items.Clear()
            ' Example: a Jan table with exactly 15 rows meets >= 15 and loses the pie-style types,
            ' while 14 rows keeps them.
            If vF2 >= 15 Or GlobalVariable1.GFName = "Character Gaps" Then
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
            Else
                ' Only months under 15 rows whose GFName differs from Character Gaps get here.
                If vF2 < 15 Then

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
            End If

            ' Resetting to 0 after every refill means that switching months always returns the
            ' chart type to Bar, dropping any earlier choice.
            lstChartType.SelectedIndex = 0
            CboXAxis.Items.Clear()
            CboYAxis.Items.Clear()
            ' The row count above comes from the dataset, but the columns come from the grid, so
            ' the two are expected to describe the same month's data.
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
                ' Example: a grid with Day (String) and Amount (Double) gives Y = Amount only.
                ' This path sets both combos to 0, so X shows Day and Y shows Amount.
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 0
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Feb" Then
            ' Feb uses Month2_cDs for the count and DataGridView2 for the axis columns.
            Dim vF2 As Integer = GlobalVariable1.Month2_cDs.Tables(0).Rows.Count
            lstChartType.Items.Clear()
            ' The Character Gaps test overrides the row count: even a 2-row Feb table gets the
            ' 13-type list under that GFName.
            If vF2 >= 15 Or GlobalVariable1.GFName = "Character Gaps" Then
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
            Else
                ' Feb tables below 15 rows keep Funnel, Pie, Doughnut, Radar and Pyramid.
                If vF2 < 15 Then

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
            End If

            ' Bar is entry 0 in whichever list was built, so this selection is the same for both
            ' row ranges.
            lstChartType.SelectedIndex = 0
            CboXAxis.Items.Clear()
            CboYAxis.Items.Clear()
            ' A grid with no columns leaves both axis combos empty, and the default selection
            ' below then sets nothing.
            For Each col As DataGridViewColumn In DataGridView2.Columns
                If col.ValueType.ToString = "System.String" Then
                    CboXAxis.Items.Add(col.Name)
                Else
                    CboXAxis.Items.Add(col.Name)
                    CboYAxis.Items.Add(col.Name)
                End If
            Next
            ' Example: Name (String), Qty (Int32), Price (Decimal) and Tax (Decimal) give Y = Qty,
            ' Price, Tax. Y index 1 picks Price and X index 0 picks Name.
            If CboYAxis.Items.Count > 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 1
            ElseIf CboYAxis.Items.Count = 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 0
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Mar" Then
            ' Mar uses Month3_cDs and DataGridView3, with the same threshold and the same axis
            ' rules as the other months.
            Dim vF2 As Integer = GlobalVariable1.Month3_cDs.Tables(0).Rows.Count
            lstChartType.Items.Clear()
            ' A table with 0 rows counts as under 15, so unless GFName is Character Gaps an empty
            ' month still offers all 18 types.
            If vF2 >= 15 Or GlobalVariable1.GFName = "Character Gaps" Then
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
            Else
                ' Example: Mar with 12 rows and a GFName other than Character Gaps gets 18
                ' entries, Funnel second.
                If vF2 < 15 Then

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
            End If

            ' Selecting index 0 is valid here because both list variants add at least Bar before
            ' this line.
            lstChartType.SelectedIndex = 0
            CboXAxis.Items.Clear()
            CboYAxis.Items.Clear()
            ' Columns are read only from DataGridView3, so its columns must already be set up when
            ' this branch runs.
            For Each col As DataGridViewColumn In DataGridView3.Columns
                If col.ValueType.ToString = "System.String" Then
                    CboXAxis.Items.Add(col.Name)
                Else
                    CboXAxis.Items.Add(col.Name)
                    CboYAxis.Items.Add(col.Name)
                End If
            Next
            ' The test counts Y entries only. X always has at least as many entries, so index 0
            ' exists on X whenever either branch runs.
            If CboYAxis.Items.Count > 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 1
            ElseIf CboYAxis.Items.Count = 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 0
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Apr" Then
            ' Apr uses Month4_cDs for the row count and DataGridView4 for the columns.
            Dim vF2 As Integer = GlobalVariable1.Month4_cDs.Tables(0).Rows.Count
            lstChartType.Items.Clear()
            ' Example: 30 Apr rows give the 13-type list ending in Column, and the pie-style types
            ' are left out.
            If vF2 >= 15 Or GlobalVariable1.GFName = "Character Gaps" Then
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
            Else
                ' Below 15 rows the 18-type list is built with the pie-style types placed between
                ' SplineArea and Range.
                If vF2 < 15 Then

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
            End If

            ' Chart type resets to Bar for Apr regardless of what was selected for the previous
            ' tab.
            lstChartType.SelectedIndex = 0
            CboXAxis.Items.Clear()
            CboYAxis.Items.Clear()
            ' Each DataGridView4 column is sorted by its ValueType into X only, or into both X and
            ' Y.
            For Each col As DataGridViewColumn In DataGridView4.Columns
                If col.ValueType.ToString = "System.String" Then
                    CboXAxis.Items.Add(col.Name)
                Else
                    CboXAxis.Items.Add(col.Name)
                    CboYAxis.Items.Add(col.Name)
                End If
            Next
            ' Example: one String column and three numeric ones give 4 X entries and 3 Y entries.
            ' X shows the String column and Y shows the second numeric one.
            If CboYAxis.Items.Count > 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 1
            ElseIf CboYAxis.Items.Count = 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 0
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "May" Then
            ' May uses Month5_cDs and DataGridView5.
            Dim vF2 As Integer = GlobalVariable1.Month5_cDs.Tables(0).Rows.Count
            lstChartType.Items.Clear()
            ' The row threshold is inclusive: exactly 15 May rows already take the shorter list.
            If vF2 >= 15 Or GlobalVariable1.GFName = "Character Gaps" Then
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
            Else
                ' Only reached with under 15 rows and a GFName that is not Character Gaps.
                If vF2 < 15 Then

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
            End If

            ' Both list variants start with Bar, so Bar is the default chart type here.
            lstChartType.SelectedIndex = 0
            CboXAxis.Items.Clear()
            CboYAxis.Items.Clear()
            ' Column names, not header texts, are what go into the axis combos.
            For Each col As DataGridViewColumn In DataGridView5.Columns
                If col.ValueType.ToString = "System.String" Then
                    CboXAxis.Items.Add(col.Name)
                Else
                    CboXAxis.Items.Add(col.Name)
                    CboYAxis.Items.Add(col.Name)
                End If
            Next
            ' With two or more non-string columns, Y skips the first one and defaults to the
            ' second.
            If CboYAxis.Items.Count > 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 1
            ElseIf CboYAxis.Items.Count = 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 0
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Jun" Then
            ' Jun uses Month6_cDs for the count and DataGridView6 for the axis columns.
            Dim vF2 As Integer = GlobalVariable1.Month6_cDs.Tables(0).Rows.Count
            lstChartType.Items.Clear()
            ' Example: 6 Jun rows with GFName "CHARACTER GAPS" still give 13 types, because Option
            ' Compare Text ignores case.
            If vF2 >= 15 Or GlobalVariable1.GFName = "Character Gaps" Then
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
            Else
                ' Under 15 rows, Jun gets all 18 chart types.
                If vF2 < 15 Then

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
            End If

            ' The default chart type is Bar for Jun, as in every branch.
            lstChartType.SelectedIndex = 0
            CboXAxis.Items.Clear()
            CboYAxis.Items.Clear()
            ' A string column appears only on X, so it can be picked as a category axis but never
            ' as a Y value.
            For Each col As DataGridViewColumn In DataGridView6.Columns
                If col.ValueType.ToString = "System.String" Then
                    CboXAxis.Items.Add(col.Name)
                Else
                    CboXAxis.Items.Add(col.Name)
                    CboYAxis.Items.Add(col.Name)
                End If
            Next
            ' If DataGridView6 has only string columns, Y stays empty and neither branch here
            ' runs.
            If CboYAxis.Items.Count > 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 1
            ElseIf CboYAxis.Items.Count = 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 0
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Jul" Then
            ' Jul uses Month7_cDs and DataGridView7.
            Dim vF2 As Integer = GlobalVariable1.Month7_cDs.Tables(0).Rows.Count
            lstChartType.Items.Clear()
            ' 14 rows plus any GFName other than Character Gaps is the only way to reach the
            ' 18-type list.
            If vF2 >= 15 Or GlobalVariable1.GFName = "Character Gaps" Then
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
            Else
                ' The 18-type list keeps the 13 shared types in the same relative order, with the
                ' five extra types inserted among them.
                If vF2 < 15 Then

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
            End If

            ' The selection is made after the list is fully built, so index 0 always refers to
            ' Bar.
            lstChartType.SelectedIndex = 0
            CboXAxis.Items.Clear()
            CboYAxis.Items.Clear()
            ' Walks DataGridView7's columns in display collection order to fill both axis lists.
            For Each col As DataGridViewColumn In DataGridView7.Columns
                If col.ValueType.ToString = "System.String" Then
                    CboXAxis.Items.Add(col.Name)
                Else
                    CboXAxis.Items.Add(col.Name)
                    CboYAxis.Items.Add(col.Name)
                End If
            Next
            ' Example: only Value (Double) and Rank (Int32) give X = Value, Rank and Y = Value,
            ' Rank. X picks Value and Y picks Rank.
            If CboYAxis.Items.Count > 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 1
            ElseIf CboYAxis.Items.Count = 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 0
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Aug" Then
            ' Aug uses Month8_cDs for the count and DataGridView8 for the columns.
            Dim vF2 As Integer = GlobalVariable1.Month8_cDs.Tables(0).Rows.Count
            lstChartType.Items.Clear()
            ' 100 Aug rows and 15 Aug rows both produce the same 13 types.
            If vF2 >= 15 Or GlobalVariable1.GFName = "Character Gaps" Then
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
            Else
                ' With fewer than 15 Aug rows, the pie-style types are offered as well.
                If vF2 < 15 Then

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
            End If

            ' Bar becomes the selected chart type for Aug.
            lstChartType.SelectedIndex = 0
            CboXAxis.Items.Clear()
            CboYAxis.Items.Clear()
            ' The axis entries come only from DataGridView8's column definitions, and rows are not
            ' inspected.
            For Each col As DataGridViewColumn In DataGridView8.Columns
                If col.ValueType.ToString = "System.String" Then
                    CboXAxis.Items.Add(col.Name)
                Else
                    CboXAxis.Items.Add(col.Name)
                    CboYAxis.Items.Add(col.Name)
                End If
            Next
            ' The combos are filled in the same column order, so X index 0 and Y index 1 can name
            ' different columns or the same one.
            If CboYAxis.Items.Count > 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 1
            ElseIf CboYAxis.Items.Count = 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 0
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Sep" Then
            ' Sep uses Month9_cDs and DataGridView9.
            Dim vF2 As Integer = GlobalVariable1.Month9_cDs.Tables(0).Rows.Count
            lstChartType.Items.Clear()
            ' Example: 15 Sep rows leave out Pie, while 3 Sep rows include Pie unless GFName is
            ' Character Gaps.
            If vF2 >= 15 Or GlobalVariable1.GFName = "Character Gaps" Then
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
            Else
                ' Under 15 rows, Sep gets the 18-type list.
                If vF2 < 15 Then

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
            End If

            ' Switching to Sep always resets the chart type to Bar.
            lstChartType.SelectedIndex = 0
            CboXAxis.Items.Clear()
            CboYAxis.Items.Clear()
            ' The comparison is on the text of the type name, so any column that is not typed
            ' exactly System.String goes to Y.
            For Each col As DataGridViewColumn In DataGridView9.Columns
                If col.ValueType.ToString = "System.String" Then
                    CboXAxis.Items.Add(col.Name)
                Else
                    CboXAxis.Items.Add(col.Name)
                    CboYAxis.Items.Add(col.Name)
                End If
            Next
            ' Example: Code (String) and Hits (Int64) give Y = Hits only, so the next branch sets
            ' X to Code and Y to Hits.
            If CboYAxis.Items.Count > 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 1
            ElseIf CboYAxis.Items.Count = 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 0
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Oct" Then
            ' Oct uses Month10_cDs for the count and DataGridView10 for the columns.
            Dim vF2 As Integer = GlobalVariable1.Month10_cDs.Tables(0).Rows.Count
            lstChartType.Items.Clear()
            ' Either condition alone is enough for the shorter list. The row count is still read
            ' even when GFName already decides.
            If vF2 >= 15 Or GlobalVariable1.GFName = "Character Gaps" Then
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
            Else
                ' Oct below 15 rows with a different GFName gets all 18 types.
                If vF2 < 15 Then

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
            End If

            ' Bar is reselected for Oct after the refill.
            lstChartType.SelectedIndex = 0
            CboXAxis.Items.Clear()
            CboYAxis.Items.Clear()
            ' DataGridView10 supplies the Oct axis names.
            For Each col As DataGridViewColumn In DataGridView10.Columns
                If col.ValueType.ToString = "System.String" Then
                    CboXAxis.Items.Add(col.Name)
                Else
                    CboXAxis.Items.Add(col.Name)
                    CboYAxis.Items.Add(col.Name)
                End If
            Next
            ' Two or more Y entries mean X defaults to the first column and Y defaults to the
            ' second non-string column.
            If CboYAxis.Items.Count > 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 1
            ElseIf CboYAxis.Items.Count = 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 0
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Nov" Then
            ' Nov uses Month11_cDs and DataGridView11.
            Dim vF2 As Integer = GlobalVariable1.Month11_cDs.Tables(0).Rows.Count
            lstChartType.Items.Clear()
            ' Example: 40 Nov rows give 13 chart types, and 11 rows give 18 unless GFName is
            ' Character Gaps.
            If vF2 >= 15 Or GlobalVariable1.GFName = "Character Gaps" Then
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
            Else
                ' Under 15 rows, Nov keeps the pie-style and funnel-style types.
                If vF2 < 15 Then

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
            End If

            ' The Nov chart type defaults to Bar.
            lstChartType.SelectedIndex = 0
            CboXAxis.Items.Clear()
            CboYAxis.Items.Clear()
            ' Columns from DataGridView11 are split into X-only and X-and-Y entries.
            For Each col As DataGridViewColumn In DataGridView11.Columns
                If col.ValueType.ToString = "System.String" Then
                    CboXAxis.Items.Add(col.Name)
                Else
                    CboXAxis.Items.Add(col.Name)
                    CboYAxis.Items.Add(col.Name)
                End If
            Next
            ' If DataGridView11 has no non-string column, the axis combos stay filled but have no
            ' selection set.
            If CboYAxis.Items.Count > 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 1
            ElseIf CboYAxis.Items.Count = 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 0
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Dec" Then
            ' Dec uses Month12_cDs and DataGridView12, the last of the month pairings.
            Dim vF2 As Integer = GlobalVariable1.Month12_cDs.Tables(0).Rows.Count
            lstChartType.Items.Clear()
            ' The same inclusive 15-row threshold and the same Character Gaps override apply to
            ' Dec.
            If vF2 >= 15 Or GlobalVariable1.GFName = "Character Gaps" Then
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
            Else
                ' Dec tables under 15 rows get the 18-type list.
                If vF2 < 15 Then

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
            End If

            ' The Dec chart type defaults to Bar.
            lstChartType.SelectedIndex = 0
            CboXAxis.Items.Clear()
            CboYAxis.Items.Clear()

            ' DataGridView12 supplies Dec's axis names, with string columns only on X.
            For Each col As DataGridViewColumn In DataGridView12.Columns
                If col.ValueType.ToString = "System.String" Then
                    CboXAxis.Items.Add(col.Name)
                Else
                    CboXAxis.Items.Add(col.Name)
                    CboYAxis.Items.Add(col.Name)
                End If
            Next
            ' Example: a single Int32 column gives one entry in each combo, so both are set to
            ' index 0 and show that same column.
            If CboYAxis.Items.Count > 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 1
            ElseIf CboYAxis.Items.Count = 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 0
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Statistics" Then
            ' Statistics takes its row count from MonthS_cDs but reads no grid, because its axis
            ' names are fixed below.
            Dim vF2 As Integer = GlobalVariable1.MonthS_cDs.Tables(0).Rows.Count
            lstChartType.Items.Clear()
            ' The Statistics row count follows the same 15-row and Character Gaps rule as the
            ' months.
            If vF2 >= 15 Or GlobalVariable1.GFName = "Character Gaps" Then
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
            Else
                ' Statistics under 15 rows with a different GFName gets all 18 types.
                If vF2 < 15 Then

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
            End If

            ' Bar is selected before the fixed axis names are loaded.
            lstChartType.SelectedIndex = 0
            CboXAxis.Items.Clear()
            CboYAxis.Items.Clear()
            ' All five names go into both combos, so Rule can be chosen as Y here, unlike the
            ' grid-driven branches where string columns never reach Y. Adding them in pairs gives
            ' each name the same index in both lists: Rule 0, Count 1, Perc_Count 2,
            ' Sum_PrimaryFld 3, Perc_PrimaryFld 4.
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

            ' CboYAxis always holds five entries at this point, so the first test is always true:
            ' X shows Rule and Y shows Count.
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

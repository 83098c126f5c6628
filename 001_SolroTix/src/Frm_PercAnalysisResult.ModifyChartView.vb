' Keeps the chart-building controls of the percentile result form in step with whichever result
' set the user picks in Cbo_LoadTab. A single method maps that choice to one dataset and, for
' every choice but Statistics, one grid. It rebuilds lstChartType from the dataset's row count,
' then rebuilds CboXAxis and CboYAxis from the grid's columns, setting default selections along
' the way. It relies on form-level state kept elsewhere in the partial class: cDs, P1_cDs to
' P10_cDs, PercS_cDs, DataGridView1 to DataGridView11, the pages of TabControl1 and GFName. The
' datasets, grids and tab pages must exist before it runs. Option Compare Text applies to every
' string test in this file.
Option Compare Text

Partial Class Frm_PercAnalysisResult
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the chart-type list and the X and Y axis lists for the result set named in
    ''' Cbo_LoadTab: Percentile-All, one of ten percentile ranges, or Statistics. A matched branch
    ''' clears and refills all three lists and resets their selections. Choices made while the
    ''' previous set was shown are dropped, even when the same set is chosen again.
    ''' </summary>
    Private Sub ModifyChartView()
        ' Branches are tested top to bottom against the selected text of Cbo_LoadTab, and under
        ' Option Compare Text these comparisons ignore case. An item must be selected, because
        ' SelectedItem.ToString is called in every test. If no label matches, nothing is cleared,
        ' and all three lists keep the previous set's items and selections.
        If Cbo_LoadTab.SelectedItem.ToString = "Percentile-All" Then
            ' The row count comes from cDs.Tables(0), but the axis names below come from the
            ' columns of DataGridView11. The two agree only while that grid shows the same table.
            ' Tables(0) must exist for Rows.Count to be read.
            Dim rCont As Integer = cDs.Tables(0).Rows.Count
            ' Clearing first stops entries from piling up across calls, since this runs again each
            ' time the shown set changes.
            lstChartType.Items.Clear()
            ' Sets of 15 or more rows, and Character Gaps results of any size, get the 13-type
            ' list. That list leaves out the per-row segment charts. For example, 14 rows give the
            ' 18-item list and 15 rows give the 13-item list. GFName is compared
            ' case-insensitively.
            If rCont >= 15 Or GFName = "Character Gaps" Then
                ' These 13 names are the 18 of the other arm minus Funnel, Pie, Doughnut, Radar
                ' and Pyramid, with the rest kept in the same relative order. A type's index
                ' therefore differs between the two lists: Cylinder is index 1 here and index 2 in
                ' the longer one, so an index taken from one list does not name the same type in
                ' the other.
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
            ElseIf rCont < 15 Then
                ' This arm is reached only when GFName is not Character Gaps and rCont is 14 or
                ' less. Rows.Count is never negative, so any count from 0 to 14 lands here, and an
                ' empty table still gets all 18 names.
                lstChartType.Items.Add("Bar")
                lstChartType.Items.Add("Funnel")
                lstChartType.Items.Add("Cylinder")
                lstChartType.Items.Add("Point")
                lstChartType.Items.Add("Bubble")
                lstChartType.Items.Add("Line")
                lstChartType.Items.Add("Spline")
                lstChartType.Items.Add("Area")
                lstChartType.Items.Add("SplineArea")
                ' Pie, Doughnut, Radar and Pyramid sit between SplineArea and Range. Every shared
                ' type from Range onward is therefore five places further down here than in the
                ' 13-item list: Column, for example, is index 12 there and 17 here.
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
            ' Bar is the first entry of either list, so it is always the default type. The axis
            ' lists are rebuilt only after this line. Any handler that runs on this selection
            ' change therefore still sees the axis items of the previously shown set.
            lstChartType.SelectedIndex = 0

            ' Both lists are emptied before any column is read. Without this the previous set's
            ' names would stay at the front, and the index 0 and 1 defaults below would point at
            ' those stale entries instead of the new grid's columns.
            CboXAxis.Items.Clear()
            CboYAxis.Items.Clear()
            ' String columns can only be used for X. Every other value type goes to both lists, so
            ' X holds every column in grid order and Y holds the non-string ones in the same
            ' order. Each column's ValueType must be set, because ToString is called on it. Types
            ' are compared by full name.
            For Each cl As DataGridViewColumn In DataGridView11.Columns
                ' A column whose ValueType is Object or Char does not equal this name, so it is
                ' treated like a numeric column and is also offered on Y.
                If cl.ValueType.ToString = "System.String" Then
                    ' Only the column's Name is added, not its HeaderText, so the entries match
                    ' the key the grid's Columns collection is indexed by, which may differ from
                    ' the caption shown on screen.
                    CboXAxis.Items.Add(cl.Name)
                Else
                    ' X takes every column whatever its type, so a numeric column can be chosen
                    ' for X as well as for Y.
                    CboXAxis.Items.Add(cl.Name)
                    CboYAxis.Items.Add(cl.Name)
                End If
            Next

            ' By default X is the grid's first column, whatever its type. Y is the second
            ' non-string column when there are two or more, or the only one otherwise. For columns
            ' Rule (String), Count and Perc_Count, X = Rule and Y = Perc_Count. For all-numeric
            ' columns A, B and C, X = A and Y = B. With no non-string column neither box gets a
            ' selection, and both stay at -1 after the Clear calls above.
            If CboYAxis.Items.Count > 1 Then
                ' X is set before Y. Setting SelectedIndex raises SelectedIndexChanged, so any
                ' handler on CboXAxis runs while CboYAxis still has no selection, because the
                ' Clear call above left it at -1.
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 1
            ElseIf CboYAxis.Items.Count = 1 Then
                ' With one non-string column both lists default to index 0, but they name the same
                ' column only if that column is also first in the grid. For String Rule followed
                ' by numeric Count, X is Rule and Y is Count; for numeric Count followed by String
                ' Rule, X and Y are both Count.
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 0
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 1-10" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(0).Text Then
            ' Branch n of the ten ranges pairs TabPages(n-1), P{n}_cDs and DataGridView{n}, so
            ' here 1-10 uses page 0, P1_cDs and DataGridView1. Adding, removing or reordering a
            ' range means keeping all three aligned, and keeping its fixed label matching the text
            ' offered in Cbo_LoadTab.
            Dim rCont As Integer = P1_cDs.Tables(0).Rows.Count
            ' Each range takes its row count from its own dataset, so ranges can get different
            ' chart lists in one session. Outside Character Gaps, with P1_cDs at 20 rows and cDs
            ' at 10, this range shows 13 types while Percentile-All shows 18.
            lstChartType.Items.Clear()
            ' The 15 threshold and the Character Gaps name are written out separately in each of
            ' the twelve branches. Changing one copy leaves the other branches on the old rule,
            ' and a set of the same size could then get a different list depending on which label
            ' was picked.
            If rCont >= 15 Or GFName = "Character Gaps" Then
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
            ElseIf rCont < 15 Then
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
            ' Exactly one arm of the If above always runs, because rCont < 15 is the complement of
            ' rCont >= 15. The list is therefore never empty at this point, and index 0 is always
            ' in range.
            lstChartType.SelectedIndex = 0

            CboXAxis.Items.Clear()
            CboYAxis.Items.Clear()
            ' DataGridView1 must already have its columns when this runs. A grid with no columns
            ' leaves both axis lists empty, and the count tests below then set no default.
            For Each cl As DataGridViewColumn In DataGridView1.Columns
                If cl.ValueType.ToString = "System.String" Then
                    CboXAxis.Items.Add(cl.Name)
                Else
                    CboXAxis.Items.Add(cl.Name)
                    CboYAxis.Items.Add(cl.Name)
                End If
            Next

            ' This count is read after the loop and covers only the non-string columns of
            ' DataGridView1. The number of X items plays no part in choosing the defaults.
            If CboYAxis.Items.Count > 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 1
            ElseIf CboYAxis.Items.Count = 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 0
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 11-20" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(1).Text Then
            ' Each range test also accepts a tab page's current text, so an earlier page whose
            ' text equals a later fixed label captures that label. If TabPages(0) read
            ' "Percentile: 11-20", choosing that label would run the 1-10 branch, and this branch
            ' would never be reached for it.
            Dim rCont As Integer = P2_cDs.Tables(0).Rows.Count
            lstChartType.Items.Clear()
            If rCont >= 15 Or GFName = "Character Gaps" Then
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
            ElseIf rCont < 15 Then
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
            For Each cl As DataGridViewColumn In DataGridView2.Columns
                If cl.ValueType.ToString = "System.String" Then
                    CboXAxis.Items.Add(cl.Name)
                Else
                    CboXAxis.Items.Add(cl.Name)
                    CboYAxis.Items.Add(cl.Name)
                End If
            Next

            ' For DataGridView2 with columns Rule (String), Count and Sum, Y holds Count and Sum,
            ' so the defaults are X = Rule and Y = Sum.
            If CboYAxis.Items.Count > 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 1
            ElseIf CboYAxis.Items.Count = 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 0
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 21-30" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(2).Text Then
            ' Or in Visual Basic evaluates both operands, so TabPages(2) is read even when the
            ' fixed label has already matched.
            Dim rCont As Integer = P3_cDs.Tables(0).Rows.Count
            lstChartType.Items.Clear()
            If rCont >= 15 Or GFName = "Character Gaps" Then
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
            ElseIf rCont < 15 Then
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
            ' The loop walks the Columns collection by index, not by DisplayIndex. A column the
            ' user has dragged to another on-screen position keeps its original place in both
            ' lists, and index 0 of X is the grid's first column by index.
            For Each cl As DataGridViewColumn In DataGridView3.Columns
                If cl.ValueType.ToString = "System.String" Then
                    CboXAxis.Items.Add(cl.Name)
                Else
                    CboXAxis.Items.Add(cl.Name)
                    CboYAxis.Items.Add(cl.Name)
                End If
            Next

            If CboYAxis.Items.Count > 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 1
            ElseIf CboYAxis.Items.Count = 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 0
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 31-40" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(3).Text Then
            ' The dataset is read before any list is cleared. If P4_cDs has no tables, Tables(0)
            ' throws at this line, and all three lists keep the previous set's items and
            ' selections.
            Dim rCont As Integer = P4_cDs.Tables(0).Rows.Count
            lstChartType.Items.Clear()
            If rCont >= 15 Or GFName = "Character Gaps" Then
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
            ElseIf rCont < 15 Then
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
            ' Columns with Visible set to False are enumerated too, so a column hidden in
            ' DataGridView4 can still be offered, and defaulted, as an axis.
            For Each cl As DataGridViewColumn In DataGridView4.Columns
                If cl.ValueType.ToString = "System.String" Then
                    CboXAxis.Items.Add(cl.Name)
                Else
                    CboXAxis.Items.Add(cl.Name)
                    CboYAxis.Items.Add(cl.Name)
                End If
            Next

            If CboYAxis.Items.Count > 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 1
            ElseIf CboYAxis.Items.Count = 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 0
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 41-50" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(4).Text Then
            ' These tests ignore case but not spacing or punctuation. "percentile: 41-50" matches
            ' this branch, while "Percentile:41-50" without the space matches no fixed label.
            Dim rCont As Integer = P5_cDs.Tables(0).Rows.Count
            lstChartType.Items.Clear()
            If rCont >= 15 Or GFName = "Character Gaps" Then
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
            ElseIf rCont < 15 Then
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
            For Each cl As DataGridViewColumn In DataGridView5.Columns
                If cl.ValueType.ToString = "System.String" Then
                    CboXAxis.Items.Add(cl.Name)
                Else
                    CboXAxis.Items.Add(cl.Name)
                    CboYAxis.Items.Add(cl.Name)
                End If
            Next

            If CboYAxis.Items.Count > 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 1
            ElseIf CboYAxis.Items.Count = 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 0
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 51-60" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(5).Text Then
            ' What is compared is the selected item's ToString. Cbo_LoadTab's items must therefore
            ' be objects whose ToString returns the label, as plain strings do; an item whose
            ' ToString gives its type name would match no fixed label.
            Dim rCont As Integer = P6_cDs.Tables(0).Rows.Count
            lstChartType.Items.Clear()
            If rCont >= 15 Or GFName = "Character Gaps" Then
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
            ElseIf rCont < 15 Then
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
            For Each cl As DataGridViewColumn In DataGridView6.Columns
                If cl.ValueType.ToString = "System.String" Then
                    CboXAxis.Items.Add(cl.Name)
                Else
                    CboXAxis.Items.Add(cl.Name)
                    CboYAxis.Items.Add(cl.Name)
                End If
            Next

            If CboYAxis.Items.Count > 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 1
            ElseIf CboYAxis.Items.Count = 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 0
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 61-70" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(6).Text Then
            ' The tab text is read at call time, so renaming TabPages(6) changes which selection
            ' text reaches this branch. The fixed label "Percentile: 61-70" keeps routing here as
            ' long as no earlier test claims it.
            Dim rCont As Integer = P7_cDs.Tables(0).Rows.Count
            lstChartType.Items.Clear()
            If rCont >= 15 Or GFName = "Character Gaps" Then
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
            ElseIf rCont < 15 Then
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
            ' Going from 14 to 15 rows in P7_cDs shrinks the list from 18 to 13 entries. Bar stays
            ' at index 0 in both, so the default chart type is the same on either side of the
            ' threshold.
            lstChartType.SelectedIndex = 0

            CboXAxis.Items.Clear()
            CboYAxis.Items.Clear()
            For Each cl As DataGridViewColumn In DataGridView7.Columns
                If cl.ValueType.ToString = "System.String" Then
                    CboXAxis.Items.Add(cl.Name)
                Else
                    CboXAxis.Items.Add(cl.Name)
                    CboYAxis.Items.Add(cl.Name)
                End If
            Next

            If CboYAxis.Items.Count > 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 1
            ElseIf CboYAxis.Items.Count = 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 0
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 71-80" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(7).Text Then
            ' If P8_cDs itself is Nothing, the member access throws a NullReferenceException here,
            ' again before any list has been cleared.
            Dim rCont As Integer = P8_cDs.Tables(0).Rows.Count
            lstChartType.Items.Clear()
            If rCont >= 15 Or GFName = "Character Gaps" Then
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
            ElseIf rCont < 15 Then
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
            ' The lists hold a snapshot of the column names. If DataGridView8's columns are
            ' renamed or replaced after this runs, the lists keep the old names until
            ' ModifyChartView runs again.
            For Each cl As DataGridViewColumn In DataGridView8.Columns
                If cl.ValueType.ToString = "System.String" Then
                    CboXAxis.Items.Add(cl.Name)
                Else
                    CboXAxis.Items.Add(cl.Name)
                    CboYAxis.Items.Add(cl.Name)
                End If
            Next

            If CboYAxis.Items.Count > 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 1
            ElseIf CboYAxis.Items.Count = 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 0
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 81-90" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(8).Text Then
            Dim rCont As Integer = P9_cDs.Tables(0).Rows.Count
            lstChartType.Items.Clear()
            If rCont >= 15 Or GFName = "Character Gaps" Then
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
            ElseIf rCont < 15 Then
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
            For Each cl As DataGridViewColumn In DataGridView9.Columns
                If cl.ValueType.ToString = "System.String" Then
                    CboXAxis.Items.Add(cl.Name)
                Else
                    CboXAxis.Items.Add(cl.Name)
                    CboYAxis.Items.Add(cl.Name)
                End If
            Next

            If CboYAxis.Items.Count > 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 1
            ElseIf CboYAxis.Items.Count = 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 0
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 91-100" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(9).Text Then
            ' This is the last range test, and it reads TabPages(9). That index is why every
            ' selection that falls through to this point needs ten tab pages.
            Dim rCont As Integer = P10_cDs.Tables(0).Rows.Count
            lstChartType.Items.Clear()
            If rCont >= 15 Or GFName = "Character Gaps" Then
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
            ElseIf rCont < 15 Then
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
            ' DataGridView10 closes the numbered ranges; DataGridView11 is read only by the
            ' Percentile-All branch.
            For Each cl As DataGridViewColumn In DataGridView10.Columns
                If cl.ValueType.ToString = "System.String" Then
                    CboXAxis.Items.Add(cl.Name)
                Else
                    CboXAxis.Items.Add(cl.Name)
                    CboYAxis.Items.Add(cl.Name)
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
            ' Only the row count is read from PercS_cDs. The axis names are fixed below rather
            ' than taken from a grid's columns.
            Dim rCont As Integer = PercS_cDs.Tables(0).Rows.Count
            ' The Statistics label is matched only as fixed text, with no tab page text compared,
            ' so renaming a tab can never route a selection here. Its chart list still follows the
            ' row count of PercS_cDs: outside Character Gaps, 12 rows give 18 types and 15 rows
            ' give 13.
            lstChartType.Items.Clear()
            If rCont >= 15 Or GFName = "Character Gaps" Then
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
            ElseIf rCont < 15 Then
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

            ' The same five fixed names go into both lists, including Rule, so the Y list always
            ' holds five items. Nothing here reads them from PercS_cDs, so a renamed column in
            ' that table is not reflected in these lists.
            CboXAxis.Items.Add("Rule")
            ' Each name is added to X and Y in step, so both lists hold the same five entries at
            ' the same indexes; Perc_Count, for example, is index 2 in each.
            CboYAxis.Items.Add("Rule")

            CboXAxis.Items.Add("Count")
            CboYAxis.Items.Add("Count")
            CboXAxis.Items.Add("Perc_Count")
            CboYAxis.Items.Add("Perc_Count")
            CboXAxis.Items.Add("Sum_PrimaryFld")
            CboYAxis.Items.Add("Sum_PrimaryFld")
            CboXAxis.Items.Add("Perc_PrimaryFld")
            CboYAxis.Items.Add("Perc_PrimaryFld")

            ' With five Y items the first case always applies, giving X = Rule and Y = Count.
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

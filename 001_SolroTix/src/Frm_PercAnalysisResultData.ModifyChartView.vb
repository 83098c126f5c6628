' Fills the chart-style list and the X and Y axis combo boxes for whichever result view is named
' in Cbo_LoadTab, with one branch per view. Every branch follows the same order: count the rows of
' that view's dataset, choose the short or long chart-style list from that count and GFName,
' select the first style, clear both axis lists, refill them, then choose default axes. The ten
' band views pair P1_cDs to P10_cDs with DataGridView1 to DataGridView10, and each also matches
' the text of tab page 0 to 9. Percentile-All pairs cDs with DataGridView11, and Statistics uses
' PercS_cDs with fixed axis names. The method reads shared form state, writes only to the three
' list controls and keeps no state of its own.
Option Compare Text

Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports System.Windows.Forms.DataVisualization

Partial Public Class Frm_PercAnalysisResultData
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the chart-style list and the X and Y axis lists for the view chosen in Cbo_LoadTab.
    ''' Each band has its own dataset, used for the row count, and its own grid, used for column
    ''' names. Statistics uses a fixed set of axis names instead of a grid.
    ''' </summary>
    Private Sub ModifyChartView()
        ' Cbo_LoadTab must have a selected item; with none, SelectedItem is Nothing and ToString
        ' throws. Option Compare Text makes every label test here case-insensitive. The ElseIf
        ' chain stops at the first match, so order decides ties. If nothing matches, all three
        ' lists keep their previous contents.
        If Cbo_LoadTab.SelectedItem.ToString = "Percentile-All" Then
            ' cDs must hold at least one table; Tables(0) is the only one read.
            Dim cc As Integer = cDs.Tables(0).Rows.Count
            ' The row count is read before anything is cleared. If cDs has no table, Tables(0)
            ' throws at that point and the three controls keep their previous contents, rather
            ' than being left half rebuilt.
            lstChartType.Items.Clear()
            ' With Option Compare Text this match is case-insensitive. Character Gaps always gets
            ' the short list whatever its row count. Example: 14 rows gives the 18-style list and
            ' 15 rows gives the 13-style list.
            If cc >= 15 Or GFName = "Character Gaps" Then
                ' Thirteen styles for 15 or more rows: the per-category styles Funnel, Pie,
                ' Doughnut, Radar and Pyramid are left out.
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
                ' Column is last in both sets and Bar is first, but the entries in between shift
                ' position. Code that keeps a style by index instead of by name can land on a
                ' different style when the row count crosses 15.
                lstChartType.Items.Add("Column")
            ElseIf cc < 15 Then
                ' Eighteen styles for fewer than 15 rows: the thirteen above plus Funnel, Pie,
                ' Doughnut, Radar and Pyramid.
                lstChartType.Items.Add("Bar")
                ' Funnel is inserted at index 1, so Cylinder moves from index 1 in the short list
                ' to index 2 here.
                lstChartType.Items.Add("Funnel")
                lstChartType.Items.Add("Cylinder")
                lstChartType.Items.Add("Point")
                lstChartType.Items.Add("Bubble")
                lstChartType.Items.Add("Line")
                lstChartType.Items.Add("Spline")
                lstChartType.Items.Add("Area")
                lstChartType.Items.Add("SplineArea")
                ' Pie, Doughnut, Radar and Pyramid follow SplineArea. Example: Range is index 8 in
                ' the 13-style list but index 13 in this one, and Column moves from 12 to 17.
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

            ' Bar is first in both lists, so the default style is always Bar. After Clear the
            ' index is -1, so this assignment raises SelectedIndexChanged on lstChartType. Any
            ' handler for it runs before CboXAxis and CboYAxis are cleared, so it still sees the
            ' previous view's axis entries.
            lstChartType.SelectedIndex = 0
            ' Both axis lists are emptied so names from a previously shown grid do not remain.
            CboXAxis.Items.Clear()
            CboYAxis.Items.Clear()

            ' The Percentile-All view takes its rows from cDs but its axis names from
            ' DataGridView11. That grid's columns must match the table being counted.
            For Each col As DataGridViewColumn In DataGridView11.Columns
                ' Only string-typed columns are kept off the Y list; every other type, including
                ' dates, is offered for both axes. Every column must have a ValueType, because
                ' ToString is called on it without a check.
                If col.ValueType.ToString = "System.String" Then
                    ' The lists hold col.Name, which is the grid's column name and not its
                    ' HeaderText, so the entries can differ from the captions shown above the
                    ' grid.
                    CboXAxis.Items.Add(col.Name)
                Else
                    ' Numeric columns go on both lists, so the X list always has at least as many
                    ' entries as the Y list.
                    CboXAxis.Items.Add(col.Name)
                    CboYAxis.Items.Add(col.Name)
                End If
            Next


            ' Defaults: X is the grid's first column of any type, and Y is the second numeric
            ' column. Example: columns Name (String), Amount, Count give X = Name, Amount, Count
            ' and Y = Amount, Count. X then shows Name and Y shows Count. If there are no numeric
            ' columns, neither test holds and both boxes are left with no selection, even though X
            ' has items.
            If CboYAxis.Items.Count > 1 Then
                ' X is set before Y. A SelectedIndexChanged handler on CboXAxis therefore runs
                ' while CboYAxis, just cleared, still has SelectedIndex -1.
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 1
            ElseIf CboYAxis.Items.Count = 1 Then
                ' Only one numeric column: Y takes it, and X takes the grid's first column, which
                ' may be that same column.
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 0
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 1-10" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages.Item(0).Text Then
            ' Band 1-10 counts rows in P1_cDs and reads columns from DataGridView1.
            Dim cc1 As Integer = P1_cDs.Tables(0).Rows.Count
            ' VB's Or evaluates both operands, so the test above reads TabPages.Item(0) even when
            ' the fixed label already matched. Each band test reads its own page in the same way,
            ' so reaching a later test needs every earlier tab page to exist, or Item throws.
            lstChartType.Items.Clear()
            ' Every branch uses 15 as its threshold and applies the Character Gaps override the
            ' same way. Example: a band with 3 rows still gets the 13-style list when GFName is
            ' Character Gaps.
            If cc1 >= 15 Or GFName = "Character Gaps" Then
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
            ElseIf cc1 < 15 Then
                ' This test is reached only when the first one failed, which means cc1 is below
                ' 15, so it always holds. lstChartType is therefore never left empty before the
                ' SelectedIndex assignment.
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

            ' Even with 0 rows in P1_cDs one of the two style sets is present, so index 0 always
            ' exists and Bar is selected.
            lstChartType.SelectedIndex = 0
            CboXAxis.Items.Clear()
            CboYAxis.Items.Clear()

            ' The loop does not check Visible, so hidden columns of DataGridView1 are offered as
            ' axes too. Names follow the collection's order, not each column's DisplayIndex.
            For Each col As DataGridViewColumn In DataGridView1.Columns
                If col.ValueType.ToString = "System.String" Then
                    CboXAxis.Items.Add(col.Name)
                Else
                    CboXAxis.Items.Add(col.Name)
                    CboYAxis.Items.Add(col.Name)
                End If
            Next


            ' The same default rule applies to every band. Whether defaults are set at all depends
            ' only on how many non-string columns DataGridView1 has.
            If CboYAxis.Items.Count > 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 1
            ElseIf CboYAxis.Items.Count = 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 0
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 11-20" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages.Item(1).Text Then
            ' Band 11-20 counts rows in P2_cDs and takes names from DataGridView2. It is also
            ' chosen when the selected label equals the text of tab page index 1.
            Dim cc2 As Integer = P2_cDs.Tables(0).Rows.Count
            lstChartType.Items.Clear()
            ' Or evaluates GFName here even when cc2 is already 15 or more. The result is the same
            ' either way.
            If cc2 >= 15 Or GFName = "Character Gaps" Then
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
            ElseIf cc2 < 15 Then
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

            ' The style list is filled and selected before the axis lists are cleared. Moving the
            ' two Clear calls above this line would change what a lstChartType handler sees,
            ' giving it empty axis lists instead of the previous view's.
            lstChartType.SelectedIndex = 0
            CboXAxis.Items.Clear()
            CboYAxis.Items.Clear()

            For Each col As DataGridViewColumn In DataGridView2.Columns
                ' The test reads the grid column's ValueType, not the DataTable column's DataType.
                ' How DataGridView2 types its columns alone decides which names reach the Y list.
                If col.ValueType.ToString = "System.String" Then
                    CboXAxis.Items.Add(col.Name)
                Else
                    CboXAxis.Items.Add(col.Name)
                    CboYAxis.Items.Add(col.Name)
                End If
            Next


            ' Example for DataGridView2 columns Rule (String), Count and Perc_Count: X holds all
            ' three and shows Rule, while Y holds Count and Perc_Count and shows Perc_Count.
            If CboYAxis.Items.Count > 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 1
            ElseIf CboYAxis.Items.Count = 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 0
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 21-30" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages.Item(2).Text Then
            ' Band 21-30 pairs P3_cDs with DataGridView3 and tab page index 2. By the time this
            ' test runs, TabPages.Item(0) through Item(2) have all been read.
            Dim cc3 As Integer = P3_cDs.Tables(0).Rows.Count
            lstChartType.Items.Clear()
            ' Example: 14 rows in P3_cDs adds Funnel, Pie, Doughnut, Radar and Pyramid unless
            ' GFName is Character Gaps. At 15 rows those five are never offered.
            If cc3 >= 15 Or GFName = "Character Gaps" Then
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
            ElseIf cc3 < 15 Then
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

            ' Every column of DataGridView3 is listed whatever its width or visibility. Adding a
            ' helper column to that grid also adds it as an axis choice.
            For Each col As DataGridViewColumn In DataGridView3.Columns
                If col.ValueType.ToString = "System.String" Then
                    CboXAxis.Items.Add(col.Name)
                Else
                    CboXAxis.Items.Add(col.Name)
                    CboYAxis.Items.Add(col.Name)
                End If
            Next


            ' If DataGridView3 has only string columns, Y is empty and X keeps its names with no
            ' selection. If the grid has no columns, both lists stay empty.
            If CboYAxis.Items.Count > 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 1
            ElseIf CboYAxis.Items.Count = 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 0
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 31-40" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages.Item(3).Text Then
            ' Band 31-40 pairs P4_cDs with DataGridView4 and tab page index 3.
            Dim cc4 As Integer = P4_cDs.Tables(0).Rows.Count
            lstChartType.Items.Clear()
            ' Example: 40 rows in P4_cDs gives 13 styles, and an empty table gives all 18, since 0
            ' is below the threshold.
            If cc4 >= 15 Or GFName = "Character Gaps" Then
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
            ElseIf cc4 < 15 Then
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

            ' The collection order of DataGridView4 fixes both the order the names appear in and
            ' which names become the defaults.
            For Each col As DataGridViewColumn In DataGridView4.Columns
                If col.ValueType.ToString = "System.String" Then
                    CboXAxis.Items.Add(col.Name)
                Else
                    CboXAxis.Items.Add(col.Name)
                    CboYAxis.Items.Add(col.Name)
                End If
            Next


            ' Example with columns Count and Perc_Count, both non-string: X and Y each hold Count
            ' then Perc_Count, so X shows Count and Y shows Perc_Count.
            If CboYAxis.Items.Count > 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 1
            ElseIf CboYAxis.Items.Count = 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 0
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 41-50" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages.Item(4).Text Then
            ' Band 41-50 pairs P5_cDs with DataGridView5 and tab page index 4.
            Dim cc5 As Integer = P5_cDs.Tables(0).Rows.Count
            lstChartType.Items.Clear()
            ' Rows.Count includes rows marked deleted but not yet accepted, so such rows still
            ' push cc5 toward the 15-row threshold.
            If cc5 >= 15 Or GFName = "Character Gaps" Then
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
            ElseIf cc5 < 15 Then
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

            ' Column names are added without a duplicate check, so each grid column yields exactly
            ' one entry in X and at most one in Y.
            For Each col As DataGridViewColumn In DataGridView5.Columns
                If col.ValueType.ToString = "System.String" Then
                    CboXAxis.Items.Add(col.Name)
                Else
                    CboXAxis.Items.Add(col.Name)
                    CboYAxis.Items.Add(col.Name)
                End If
            Next


            ' The choice of defaults tests only CboYAxis.Items.Count. A grid with several string
            ' columns but no numeric one still leaves X unselected.
            If CboYAxis.Items.Count > 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 1
            ElseIf CboYAxis.Items.Count = 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 0
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 51-60" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages.Item(5).Text Then
            ' Band 51-60 pairs P6_cDs with DataGridView6 and tab page index 5.
            Dim cc6 As Integer = P6_cDs.Tables(0).Rows.Count
            lstChartType.Items.Clear()
            ' The two style sets here are the same as in every other branch. A change to the
            ' offered styles has to be repeated in all twelve branches, or views will offer
            ' different styles.
            If cc6 >= 15 Or GFName = "Character Gaps" Then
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
            ElseIf cc6 < 15 Then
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

            ' Only the exact type System.String is kept off Y. A column typed as Object, even one
            ' that holds text, goes to both lists.
            For Each col As DataGridViewColumn In DataGridView6.Columns
                If col.ValueType.ToString = "System.String" Then
                    CboXAxis.Items.Add(col.Name)
                Else
                    CboXAxis.Items.Add(col.Name)
                    CboYAxis.Items.Add(col.Name)
                End If
            Next


            ' Defaults are plain index selections, so a name the user picked for the previous view
            ' is not carried over, even when DataGridView6 has a column of the same name.
            If CboYAxis.Items.Count > 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 1
            ElseIf CboYAxis.Items.Count = 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 0
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 61-70" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages.Item(6).Text Then
            ' Band 61-70 pairs P7_cDs with DataGridView7 and tab page index 6. A label that
            ' matches an earlier band's fixed text or tab text is taken by that earlier branch
            ' instead.
            Dim cc7 As Integer = P7_cDs.Tables(0).Rows.Count
            lstChartType.Items.Clear()
            ' cc7 is read once when this runs. Later changes to P7_cDs do not refresh the style
            ' list until this method is called again.
            If cc7 >= 15 Or GFName = "Character Gaps" Then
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
            ElseIf cc7 < 15 Then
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

            ' Axis names come from DataGridView7 even though the threshold came from P7_cDs. If
            ' the grid shows other data, the styles and the names describe different tables.
            For Each col As DataGridViewColumn In DataGridView7.Columns
                If col.ValueType.ToString = "System.String" Then
                    CboXAxis.Items.Add(col.Name)
                Else
                    CboXAxis.Items.Add(col.Name)
                    CboYAxis.Items.Add(col.Name)
                End If
            Next


            ' Example: DataGridView7 columns Label (String) and Value give X = Label, Value and Y
            ' = Value. Y has one entry, so the second test sets X to Label and Y to Value.
            If CboYAxis.Items.Count > 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 1
            ElseIf CboYAxis.Items.Count = 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 0
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 71-80" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages.Item(7).Text Then
            ' Band 71-80 pairs P8_cDs with DataGridView8 and tab page index 7.
            Dim cc8 As Integer = P8_cDs.Tables(0).Rows.Count
            lstChartType.Items.Clear()
            ' Example: 15 rows in P8_cDs gives the 13 styles from Bar to Column, and the first
            ' test is true without looking at GFName's value.
            If cc8 >= 15 Or GFName = "Character Gaps" Then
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
            ElseIf cc8 < 15 Then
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

            ' Columns are added one at a time inside the loop, so any event raised by Items.Add
            ' sees partially filled lists.
            For Each col As DataGridViewColumn In DataGridView8.Columns
                If col.ValueType.ToString = "System.String" Then
                    CboXAxis.Items.Add(col.Name)
                Else
                    CboXAxis.Items.Add(col.Name)
                    CboYAxis.Items.Add(col.Name)
                End If
            Next


            ' At most two selections are made here, and both come after the loop, so each list is
            ' complete before any default is chosen.
            If CboYAxis.Items.Count > 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 1
            ElseIf CboYAxis.Items.Count = 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 0
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 81-90" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages.Item(8).Text Then
            ' Band 81-90 pairs P9_cDs with DataGridView9 and tab page index 8.
            Dim cc9 As Integer = P9_cDs.Tables(0).Rows.Count
            lstChartType.Items.Clear()
            ' Example: GFName of character gaps in any letter case still matches under the file's
            ' compare setting and forces the 13-style list.
            If cc9 >= 15 Or GFName = "Character Gaps" Then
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
            ElseIf cc9 < 15 Then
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

            ' The branch reads DataGridView9 directly, so its columns must already exist when this
            ' runs; an unbuilt grid leaves both axis lists empty.
            For Each col As DataGridViewColumn In DataGridView9.Columns
                If col.ValueType.ToString = "System.String" Then
                    CboXAxis.Items.Add(col.Name)
                Else
                    CboXAxis.Items.Add(col.Name)
                    CboYAxis.Items.Add(col.Name)
                End If
            Next


            ' With two or more non-string columns, Y shows the second of them, not the first, so
            ' the first numeric column is never the default Y.
            If CboYAxis.Items.Count > 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 1
            ElseIf CboYAxis.Items.Count = 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 0
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 91-100" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages.Item(9).Text Then
            ' Band 91-100 pairs P10_cDs with DataGridView10 and tab page index 9. This is the last
            ' band test, so by now TabPages.Item(0) to Item(9) have all been read, and TabControl1
            ' needs ten pages before Statistics can be matched.
            Dim cc10 As Integer = P10_cDs.Tables(0).Rows.Count
            lstChartType.Items.Clear()
            ' Example: P10_cDs with 100 rows gets the same 13 styles as one with 15 rows. Only the
            ' two ranges below and from 15 matter.
            If cc10 >= 15 Or GFName = "Character Gaps" Then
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
            ElseIf cc10 < 15 Then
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

            ' As in every band, the Y list is a subset of the X list and keeps the grid's order.
            For Each col As DataGridViewColumn In DataGridView10.Columns
                If col.ValueType.ToString = "System.String" Then
                    CboXAxis.Items.Add(col.Name)
                Else
                    CboXAxis.Items.Add(col.Name)
                    CboYAxis.Items.Add(col.Name)
                End If
            Next


            ' After this branch lstChartType, CboXAxis and CboYAxis all describe DataGridView10.
            ' No other control is changed.
            If CboYAxis.Items.Count > 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 1
            ElseIf CboYAxis.Items.Count = 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 0
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Statistics" Then
            ' The statistics row count comes from PercS_cDs, which must hold at least one table.
            Dim ccs As Integer = PercS_cDs.Tables(0).Rows.Count
            ' Statistics is tested last. A tab page whose text equals Statistics, in any letter
            ' case, would be matched by a band branch first.
            lstChartType.Items.Clear()
            ' Example: PercS_cDs with 10 rows offers Pie and the other per-category styles, and
            ' with 16 rows it does not.
            If ccs >= 15 Or GFName = "Character Gaps" Then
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
            ElseIf ccs < 15 Then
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
            ' The five axis names are fixed strings and do not come from PercS_cDs. Renaming
            ' columns in that table leaves these entries unchanged.
            CboXAxis.Items.Clear()
            CboYAxis.Items.Clear()

            ' These names are fixed rather than read from a grid, and the same five go on both
            ' lists, Rule included, so any of them can be chosen for either axis.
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

            ' The statistics lists always hold five entries, so only the first test is ever met
            ' here, giving X = Rule and Y = Count.
            If CboYAxis.Items.Count > 1 Then
                ' Y is set to index 1, which is Count, so the default Statistics chart plots Count
                ' against Rule.
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 1
            ElseIf CboYAxis.Items.Count = 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 0
            End If
        End If
    End Sub

End Class

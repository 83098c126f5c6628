' Fills the chart controls for whichever result tab is picked in Cbo_LoadTab. The tab name selects
' one dataset, whose first table's row count and the GFName field decide which chart types
' lstChartType offers, and one grid, whose columns become the X and Y field choices. Each branch
' runs the same steps in the same order: clear and refill the chart types, select the first, clear
' and refill both axis boxes, then pick default axes from the Y count. The Statistics branch reads
' its dataset only for the count and supplies its axis names itself. The datasets, grids and
' GFName must already be filled when ModifyChartView runs, since it only reads them, and Option
' Compare Text makes every string comparison below ignore case.
Option Compare Text

Imports System.Data.OleDb
Imports System.Windows.Forms.DataVisualization
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic.FileIO

Partial Public Class Frm_NumericAnalysisResult
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Refills the chart-type list and the X and Y axis lists for the result tab chosen in
    ''' Cbo_LoadTab. Strata-All uses NA_cDs with DataGridView10. Strata-1 to Strata-9 use N1_cDs to
    ''' N9_cDs with DataGridView1 to DataGridView9. Statistics uses NS_cDs with fixed axis names.
    ''' </summary>
    Private Sub ModifyChartView()

        ' SelectedItem must not be Nothing, since ToString is called on it. A tab name matching no
        ' branch leaves the chart-type and axis lists as they were. Option Compare Text makes
        ' these tab names match regardless of case.
        If Cbo_LoadTab.SelectedItem.ToString = "Strata-All" Then
            ' RwCnt is declared inside each branch, so each tab's count lives only in its own
            ' block and never carries over into another tab's branch.
            Dim RwCnt As Integer
            ' The row count comes from the dataset's first table, while the axis fields below come
            ' from the grid's columns. The dataset must hold at least one table.
            RwCnt = NA_cDs.Tables(0).Rows.Count

            ' Clearing first keeps repeated calls from stacking duplicate chart types.
            lstChartType.Items.Clear()

            ' Fifteen rows or more, or any character-gap result, gets the 13 types without Pie,
            ' Funnel, Doughnut, Radar and Pyramid. A 14-row table from another test gets all 18
            ' types, and a 15-row one gets only 13. Or evaluates both sides, and Option Compare
            ' Text makes the name match ignore case.
            If RwCnt >= 15 Or GFName = "Character Gaps" Then
                ' Positions in this 13-type list run from Bar at 0 to Column at 12, with Range at
                ' 8. In the 18-type list Range is at 13, so one index does not name the same type
                ' in both lists.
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
                ' Column is added last in both lists, so it sits at index 12 here and at index 17
                ' in the longer list.
                lstChartType.Items.Add("Column")
            ElseIf RwCnt < 15 Then
                ' Reached only for fewer than 15 rows outside character-gap results, because the
                ' If above takes every count of 15 or more. The ElseIf test is therefore always
                ' true here.
                lstChartType.Items.Add("Bar")
                ' Funnel at index 1 pushes every later shared type down by one, so Cylinder is
                ' index 2 here against index 1 in the shorter list.
                lstChartType.Items.Add("Funnel")
                lstChartType.Items.Add("Cylinder")
                lstChartType.Items.Add("Point")
                lstChartType.Items.Add("Bubble")
                lstChartType.Items.Add("Line")
                lstChartType.Items.Add("Spline")
                lstChartType.Items.Add("Area")
                lstChartType.Items.Add("SplineArea")
                ' Pie, Doughnut, Radar and Pyramid sit together between SplineArea and Range. With
                ' Funnel they are the five extra types, so the shared tail from Range to Column
                ' moves from indexes 8 to 12 up to 13 to 17.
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

            ' Bar is first in both lists, so every tab and row count defaults to Bar. The index is
            ' set before the axis boxes are refilled, so any handler of this list that reads them
            ' sees the previous tab's fields.
            lstChartType.SelectedIndex = 0
            ' Clearing a combo box's items also drops its selection, so each box stays unselected
            ' until the count test at the end picks an index.
            CboXAxis.Items.Clear()
            CboYAxis.Items.Clear()
            ' Every grid column goes to the X list in grid order, so the grid's first column
            ' becomes the default X field.
            For Each gc As DataGridViewColumn In DataGridView10.Columns
                ' Only columns whose ValueType is exactly String stay off the Y list, so numeric,
                ' date and boolean columns all become Y choices. Each column needs a ValueType,
                ' since ToString is called on it. Option Compare Text makes this match
                ' case-insensitive.
                If gc.ValueType.ToString = "System.String" Then
                    ' The list holds the column's Name, not its header text, so a grid whose
                    ' headers differ from its names shows the names in both boxes.
                    CboXAxis.Items.Add(gc.Name)
                Else
                    CboXAxis.Items.Add(gc.Name)
                    ' A non-text column is added to both lists, so the same field name can appear
                    ' as an X choice and as a Y choice.
                    CboYAxis.Items.Add(gc.Name)
                End If
            Next
            ' The Y count drives both selections. A grid whose columns are all String fills the X
            ' list but leaves both boxes with no selection.
            If CboYAxis.Items.Count > 1 Then
                ' Each SelectedIndex assignment can raise that box's change event. X is set first,
                ' so anything reacting to X still finds Y unselected at that moment.
                CboXAxis.SelectedIndex = 0
                ' Index 0 in the X list is the first grid column of any type, but index 1 in the Y
                ' list is the second non-text column. With grid columns Rule (String), Count and
                ' Sum_PrimaryFld, X is Rule and Y is Sum_PrimaryFld, not Count.
                CboYAxis.SelectedIndex = 1
            ElseIf CboYAxis.Items.Count = 1 Then
                ' With exactly one non-text column, Y is that column and X is the first grid
                ' column. They are the same column when the grid starts with it.
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 0
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Strata-1" Then
            ' Same steps as Strata-All, with N1_cDs and DataGridView1 as the pair. Each stratum
            ' branch keeps its dataset and grid numbers matched, so a new stratum needs both in
            ' its own branch.
            Dim RwCnt As Integer
            ' N1_cDs supplies only the count. A 20-row table gives the 13-type list whatever
            ' columns DataGridView1 shows.
            RwCnt = N1_cDs.Tables(0).Rows.Count

            lstChartType.Items.Clear()

            ' A 0-row table is below 15, so an empty stratum still gets all 18 types unless GFName
            ' matches the character-gap name.
            If RwCnt >= 15 Or GFName = "Character Gaps" Then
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
            ElseIf RwCnt < 15 Then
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

            ' Selecting index 0 right after the refill means any chart type the user chose on the
            ' previous tab is not kept; the chart type starts again at Bar.
            lstChartType.SelectedIndex = 0
            CboXAxis.Items.Clear()
            CboYAxis.Items.Clear()
            ' The loop walks the whole Columns collection with no Visible test, so hidden columns
            ' of DataGridView1 are offered as axis fields too.
            For Each gc As DataGridViewColumn In DataGridView1.Columns
                If gc.ValueType.ToString = "System.String" Then
                    CboXAxis.Items.Add(gc.Name)
                Else
                    CboXAxis.Items.Add(gc.Name)
                    CboYAxis.Items.Add(gc.Name)
                End If
            Next
            If CboYAxis.Items.Count > 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 1
            ElseIf CboYAxis.Items.Count = 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 0
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Strata-2" Then
            Dim RwCnt As Integer
            ' The Strata-2 count comes from N2_cDs alone, while the fields come from DataGridView2
            ' below.
            RwCnt = N2_cDs.Tables(0).Rows.Count

            lstChartType.Items.Clear()

            ' With GFName set to Character Gaps, even a 3-row N2_cDs table takes this 13-type
            ' branch, because the name test alone makes the Or true.
            If RwCnt >= 15 Or GFName = "Character Gaps" Then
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
            ElseIf RwCnt < 15 Then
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
            ' A grid with no columns adds nothing to either box. The Y count is then 0, so neither
            ' branch of the selection test runs and both boxes stay empty and unselected.
            For Each gc As DataGridViewColumn In DataGridView2.Columns
                If gc.ValueType.ToString = "System.String" Then
                    CboXAxis.Items.Add(gc.Name)
                Else
                    CboXAxis.Items.Add(gc.Name)
                    CboYAxis.Items.Add(gc.Name)
                End If
            Next
            ' With exactly two non-text columns, Y takes the second one at index 1 and the first
            ' non-text column is never the default Y.
            If CboYAxis.Items.Count > 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 1
            ElseIf CboYAxis.Items.Count = 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 0
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Strata-3" Then
            Dim RwCnt As Integer
            ' The Strata-3 count comes from N3_cDs, so its threshold is judged apart from the
            ' other strata; one stratum can offer 18 types while another offers 13.
            RwCnt = N3_cDs.Tables(0).Rows.Count

            lstChartType.Items.Clear()

            ' A 15-row N3_cDs table with any GFName lands here, since 15 already meets the
            ' greater-or-equal test.
            If RwCnt >= 15 Or GFName = "Character Gaps" Then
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
            ElseIf RwCnt < 15 Then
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
            ' Columns are taken in the grid's current column order, so the default X is whatever
            ' DataGridView3 holds first.
            For Each gc As DataGridViewColumn In DataGridView3.Columns
                ' A column whose ValueType is System.Int32 or System.Double fails this test and
                ' lands on both lists; only a System.String column lands on X alone.
                If gc.ValueType.ToString = "System.String" Then
                    CboXAxis.Items.Add(gc.Name)
                Else
                    CboXAxis.Items.Add(gc.Name)
                    CboYAxis.Items.Add(gc.Name)
                End If
            Next
            ' The defaults are fixed indexes, not fields chosen by name, so reordering the grid's
            ' columns changes which fields are picked.
            If CboYAxis.Items.Count > 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 1
            ElseIf CboYAxis.Items.Count = 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 0
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Strata-4" Then
            Dim RwCnt As Integer
            ' The Strata-4 count comes from N4_cDs, and the fields come from DataGridView4.
            RwCnt = N4_cDs.Tables(0).Rows.Count

            lstChartType.Items.Clear()

            ' A 14-row N4_cDs table with any other GFName fails both tests and falls to the
            ' 18-type list.
            If RwCnt >= 15 Or GFName = "Character Gaps" Then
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
            ElseIf RwCnt < 15 Then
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
            ' With grid columns Count (Int32), Rule (String) and Sum (Double), X gets Count, Rule,
            ' Sum and Y gets Count, Sum.
            For Each gc As DataGridViewColumn In DataGridView4.Columns
                If gc.ValueType.ToString = "System.String" Then
                    CboXAxis.Items.Add(gc.Name)
                Else
                    CboXAxis.Items.Add(gc.Name)
                    CboYAxis.Items.Add(gc.Name)
                End If
            Next
            ' For that same grid, X becomes Count at index 0 and Y becomes Sum at index 1, so both
            ' defaults are numeric fields.
            If CboYAxis.Items.Count > 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 1
            ElseIf CboYAxis.Items.Count = 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 0
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Strata-5" Then
            Dim RwCnt As Integer
            ' The Strata-5 count comes from N5_cDs, while the fields come from DataGridView5.
            RwCnt = N5_cDs.Tables(0).Rows.Count

            lstChartType.Items.Clear()

            ' Both tests read state set before this call, RwCnt just above and GFName from the
            ' form, so the chosen list depends on no earlier choice in lstChartType.
            If RwCnt >= 15 Or GFName = "Character Gaps" Then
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
            ElseIf RwCnt < 15 Then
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
            ' Both boxes are rebuilt from DataGridView5 alone, so fields shown for the previous
            ' tab do not remain.
            For Each gc As DataGridViewColumn In DataGridView5.Columns
                If gc.ValueType.ToString = "System.String" Then
                    CboXAxis.Items.Add(gc.Name)
                Else
                    CboXAxis.Items.Add(gc.Name)
                    CboYAxis.Items.Add(gc.Name)
                End If
            Next
            ' With grid columns Rule (String) and Count (Int32), the Y count is 1, so this test
            ' fails and the branch below sets X to Rule and Y to Count.
            If CboYAxis.Items.Count > 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 1
            ElseIf CboYAxis.Items.Count = 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 0
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Strata-6" Then
            Dim RwCnt As Integer
            ' The Strata-6 count comes from N6_cDs, while the fields come from DataGridView6.
            RwCnt = N6_cDs.Tables(0).Rows.Count

            lstChartType.Items.Clear()

            ' Or evaluates both sides, so the GFName comparison runs even when RwCnt alone already
            ' passes.
            If RwCnt >= 15 Or GFName = "Character Gaps" Then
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
            ElseIf RwCnt < 15 Then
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

            ' As in every branch, the chart type is reset before the axis boxes, so Bar is
            ' selected while the X and Y lists are still the previous tab's.
            lstChartType.SelectedIndex = 0
            CboXAxis.Items.Clear()
            CboYAxis.Items.Clear()
            ' A column is judged only by its ValueType, so a numeric column holding codes rather
            ' than amounts is still offered as a Y field.
            For Each gc As DataGridViewColumn In DataGridView6.Columns
                If gc.ValueType.ToString = "System.String" Then
                    CboXAxis.Items.Add(gc.Name)
                Else
                    CboXAxis.Items.Add(gc.Name)
                    CboYAxis.Items.Add(gc.Name)
                End If
            Next
            ' Index 1 here needs at least two Y items, which this test guarantees before the
            ' assignment runs.
            If CboYAxis.Items.Count > 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 1
            ElseIf CboYAxis.Items.Count = 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 0
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Strata-7" Then
            Dim RwCnt As Integer
            ' The Strata-7 count comes from N7_cDs, while the fields come from DataGridView7.
            RwCnt = N7_cDs.Tables(0).Rows.Count

            lstChartType.Items.Clear()

            ' The chart-type choice uses only the row count and GFName, never the grid's columns,
            ' so a grid with no numeric fields still gets a full chart-type list.
            If RwCnt >= 15 Or GFName = "Character Gaps" Then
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
            ElseIf RwCnt < 15 Then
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
            ' X receives every column in both arms of the test below, so the X list length always
            ' equals the column count of DataGridView7.
            For Each gc As DataGridViewColumn In DataGridView7.Columns
                If gc.ValueType.ToString = "System.String" Then
                    CboXAxis.Items.Add(gc.Name)
                Else
                    CboXAxis.Items.Add(gc.Name)
                    CboYAxis.Items.Add(gc.Name)
                End If
            Next
            ' Y is never smaller than 0 or larger than the X list, so index 0 on X is valid
            ' whenever either branch of this test runs.
            If CboYAxis.Items.Count > 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 1
            ElseIf CboYAxis.Items.Count = 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 0
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Strata-8" Then
            Dim RwCnt As Integer
            ' The Strata-8 count comes from N8_cDs, while the fields come from DataGridView8.
            RwCnt = N8_cDs.Tables(0).Rows.Count

            lstChartType.Items.Clear()

            ' Only exact equality with the character-gap name counts; a GFName that merely
            ' contains those words fails the test.
            If RwCnt >= 15 Or GFName = "Character Gaps" Then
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
            ElseIf RwCnt < 15 Then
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
            ' DataGridView8's columns are read as they stand when this runs, so columns added to
            ' the grid later appear only after ModifyChartView is called again.
            For Each gc As DataGridViewColumn In DataGridView8.Columns
                If gc.ValueType.ToString = "System.String" Then
                    CboXAxis.Items.Add(gc.Name)
                Else
                    CboXAxis.Items.Add(gc.Name)
                    CboYAxis.Items.Add(gc.Name)
                End If
            Next
            ' When no Y item exists, the X list can still hold text columns but none is selected,
            ' since X is only set inside this test.
            If CboYAxis.Items.Count > 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 1
            ElseIf CboYAxis.Items.Count = 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 0
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Strata-9" Then
            Dim RwCnt As Integer
            ' Strata-9 is the last numbered tab matched, so a tab such as Strata-10 reaches no
            ' branch and leaves all three lists unchanged.
            RwCnt = N9_cDs.Tables(0).Rows.Count

            lstChartType.Items.Clear()

            ' The same 15-row threshold and the same two lists are used for every tab, so a change
            ' to either list has to be made in each of the eleven copies.
            If RwCnt >= 15 Or GFName = "Character Gaps" Then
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
            ElseIf RwCnt < 15 Then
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
            ' The Strata-9 fields come from DataGridView9 and its count from N9_cDs, the last
            ' dataset and grid pair.
            For Each gc As DataGridViewColumn In DataGridView9.Columns
                If gc.ValueType.ToString = "System.String" Then
                    CboXAxis.Items.Add(gc.Name)
                Else
                    CboXAxis.Items.Add(gc.Name)
                    CboYAxis.Items.Add(gc.Name)
                End If
            Next
            ' With one non-text column that is also the grid's first column, X and Y both name
            ' that column.
            If CboYAxis.Items.Count > 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 1
            ElseIf CboYAxis.Items.Count = 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 0
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Statistics" Then
            ' Statistics is the only tab whose axis fields do not depend on its data, yet it still
            ' needs NS_cDs to hold a table for the count.
            Dim RwCnt As Integer
            ' The chart-type threshold of 15 applies here to the statistics row count. Unlike the
            ' strata branches, the axis lists below do not depend on any grid.
            RwCnt = NS_cDs.Tables(0).Rows.Count

            ' Clearing here also removes the strata types left by any previous tab before the
            ' Statistics list is built.
            lstChartType.Items.Clear()

            ' With 15 or more statistics rows, Pie and the other four types in the longer list are
            ' not offered for this tab either.
            If RwCnt >= 15 Or GFName = "Character Gaps" Then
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
            ElseIf RwCnt < 15 Then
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

            ' Bar is selected before the fixed names are added, matching the order used by the
            ' strata branches.
            lstChartType.SelectedIndex = 0
            ' Both boxes are emptied so that the fixed names are not appended after a stratum's
            ' fields.
            CboXAxis.Items.Clear()
            CboYAxis.Items.Clear()

            ' These axis names are written here rather than read from a grid's columns. A change
            ' to the statistics columns is not reflected in these lists, and X and Y offer the
            ' same five names, Rule included.
            CboXAxis.Items.Add("Rule")
            ' Each name goes to X and then to Y, so both lists hold the same five names in the
            ' same order, from Rule at index 0 to Perc_PrimaryFld at index 4.
            CboYAxis.Items.Add("Rule")
            CboXAxis.Items.Add("Count")
            CboYAxis.Items.Add("Count")
            CboXAxis.Items.Add("Perc_Count")
            CboYAxis.Items.Add("Perc_Count")
            CboXAxis.Items.Add("Sum_PrimaryFld")
            CboYAxis.Items.Add("Sum_PrimaryFld")
            ' Perc_PrimaryFld ends both lists at index 4, so the defaults below never reach the
            ' percentage fields.
            CboXAxis.Items.Add("Perc_PrimaryFld")
            CboYAxis.Items.Add("Perc_PrimaryFld")

            ' The five fixed names always give five Y items. So this sets X to Rule and Y to
            ' Count, and the ElseIf below never runs.
            If CboYAxis.Items.Count > 1 Then
                ' The defaults here are Rule for X at index 0 and Count for Y at index 1.
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 1
            ElseIf CboYAxis.Items.Count = 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 0
            End If

        End If
    End Sub

End Class

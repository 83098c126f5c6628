' Offers chart choices that suit the data behind the result tab picked in Cbo_LoadTab.
' ModifyChartView counts the rows of that tab's dataset to choose between an 18-entry and a
' 13-entry chart-type list. It then lists the columns of the paired grid as axis candidates and
' preselects an X and a Y column. The same steps repeat in eleven branches, one per tab name, so a
' change to the lists, the threshold or the default axes has to be made in each of them. Within a
' branch the order is fixed: chart types are filled and selected first, then the axis pickers are
' cleared and refilled, and X is always selected before Y.
Option Compare Text

Imports System.Reflection.Emit
Imports Wincer_TAB.CustomTabControl
Imports Microsoft.Win32.TaskScheduler
Imports System.Data.SqlClient
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Windows.Forms
Imports WINCER_GRD.Grd
Imports System.Management
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Windows.Forms.DataVisualization


Partial Public Class Frm_DateAnalysisResult
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Refreshes the chart-type list and the X and Y axis pickers for the tab named in Cbo_LoadTab.
    ''' Each DateStrata branch takes its row count from a dataset (DA_cDs, D1_cDs … D9_cDs) but its
    ''' columns from a grid (DataGridView10, DataGridView1 … DataGridView9). The two are paired only
    ''' by the tab name, so renaming a tab or a grid means updating both halves of its branch. A tab
    ''' text matching no branch leaves all three pickers as they were.
    ''' </summary>
    Private Sub ModifyChartView()
        ' SelectedItem must be non-Nothing, since ToString is called on it directly. The tab names
        ' are matched as fixed strings, so they must match the items loaded into Cbo_LoadTab.
        If Cbo_LoadTab.SelectedItem.ToString = "DateStrata-All" Then
            Dim DaSum As Integer

            ' DaSum starts at zero here, so it ends up holding just the row count of the first
            ' table. DA_cDs must already contain at least one table before a tab is picked.
            DaSum += DA_cDs.Tables(0).Rows.Count
            ' The list is cleared before refilling, so switching tabs replaces the choices instead
            ' of adding duplicates.
            lstChartType.Items.Clear()
            ' Option Compare Text makes this test and the tab-name tests case-insensitive.
            ' "character gaps" also takes this branch. VB's Or evaluates both sides, so GFName is
            ' read even when the count alone decides. At 15 or more rows, or always for Character
            ' Gaps, the list omits Funnel, Pie, Doughnut, Radar and Pyramid. Those types draw one
            ' slice or segment per point.
            If DaSum >= 15 Or GFName = "Character Gaps" Then
                ' The reduced list holds 13 entries in the same relative order as the full list
                ' below, so each shared type keeps its place except for the shifts caused by the
                ' extra types there.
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
                ' Column ends both lists, so it is index 12 here and index 17 in the full list.
                lstChartType.Items.Add("Column")
            ElseIf DaSum < 15 Then
                ' This branch runs whenever the first test fails, because failing it already means
                ' fewer than 15 rows. So one of the two lists is always loaded, and lstChartType
                ' is never empty when index 0 is selected below.
                lstChartType.Items.Add("Bar")
                ' Funnel at index 1 pushes every later shared type down one place. Cylinder is
                ' index 1 in the reduced list but 2 here, and Point is 2 there but 3 here. Code
                ' that reads lstChartType by SelectedIndex instead of by item text would map the
                ' two lists differently.
                lstChartType.Items.Add("Funnel")
                lstChartType.Items.Add("Cylinder")
                lstChartType.Items.Add("Point")
                lstChartType.Items.Add("Bubble")
                lstChartType.Items.Add("Line")
                lstChartType.Items.Add("Spline")
                lstChartType.Items.Add("Area")
                lstChartType.Items.Add("SplineArea")
                ' Pie through Pyramid add four more places, so Range is index 8 in the reduced
                ' list but 13 here.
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
            ' Both lists start with Bar, so index 0 is always valid here. Setting it raises
            ' SelectedIndexChanged. Any handler that runs then still sees the previous tab's axis
            ' entries, because the axis pickers are refilled only after this line.
            lstChartType.SelectedIndex = 0
            ' Both axis lists are emptied together so that the index choices below apply to this
            ' tab's columns only.
            CboXAxis.Items.Clear()
            CboYAxis.Items.Clear()
            ' The DateStrata-All tab reads its columns from DataGridView10, not from a grid
            ' numbered after the tab.
            For Each column As DataGridViewColumn In DataGridView10.Columns
                ' Text columns can label the X axis but cannot be plotted as Y values. Every other
                ' value type (numbers, dates, booleans) goes into both pickers. ValueType must be
                ' set on every column, since ToString is called on it directly. The comparison is
                ' on the full type name, so only System.String counts as text.
                If column.ValueType.ToString() = "System.String" Then
                    CboXAxis.Items.Add(column.Name)
                Else
                    ' Items are the columns' Name values, not their HeaderText, so the pickers
                    ' show and hold the internal names; anything that looks a column up from a
                    ' picker's text must match on Name.
                    CboXAxis.Items.Add(column.Name)
                    ' Non-text columns go into X and Y in the same loop pass, so Y is always X
                    ' with the text columns taken out, in the same relative order.
                    CboYAxis.Items.Add(column.Name)
                End If
            Next
            ' The two pickers hold different lists, so the same index can name different columns.
            ' Example: the grid has Date (String), Count (Int32) and Amount (Decimal). X then
            ' holds all three and Y holds Count and Amount. This branch selects Date for X and
            ' Amount for Y. If every column is text, Y stays empty and neither picker gets a
            ' selection, even though X has items.
            If CboYAxis.Items.Count > 1 Then
                ' X is set before Y, so a SelectedIndexChanged handler on CboXAxis runs while
                ' CboYAxis still has no selection, because clearing its items left its
                ' SelectedIndex at -1.
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 1
            ElseIf CboYAxis.Items.Count = 1 Then
                ' With one non-text column the two index-0 picks can still differ. Example:
                ' columns Label (String) then Value (Int32) give X = Label, Value and Y = Value,
                ' so X selects Label and Y selects Value. With a single Int32 column, both pickers
                ' select that same column.
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 0
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "DateStrata-1" Then
            ' Each branch declares its own counter, so the tests below see only the row count of
            ' this tab's dataset, never a total across tabs.
            Dim D1Sum As Integer

            ' DateStrata-1 counts rows in D1_cDs; its columns come from DataGridView1.
            D1Sum += D1_cDs.Tables(0).Rows.Count
            ' Clearing also drops the list's selection to -1, so the later assignment of index 0
            ' is always a change and its selection event always fires.
            lstChartType.Items.Clear()
            ' Worked threshold: with 14 rows in the first table of D1_cDs the test fails and the
            ' full 18-entry list is loaded; with 15 rows it passes and the 13-entry list is
            ' loaded.
            If D1Sum >= 15 Or GFName = "Character Gaps" Then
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
            ElseIf D1Sum < 15 Then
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
            ' Index 0 is Bar in either list, so every switch to a tab handled here resets the
            ' chart type to Bar, whatever type was chosen before.
            lstChartType.SelectedIndex = 0
            ' Both pickers are cleared even when the new tab's grid has the same columns as the
            ' old one, so any axis the user had chosen reverts to the defaults picked below.
            CboXAxis.Items.Clear()
            CboYAxis.Items.Clear()
            ' Same text-versus-value split as the DateStrata-All branch, applied to DataGridView1.
            For Each column As DataGridViewColumn In DataGridView1.Columns
                If column.ValueType.ToString() = "System.String" Then
                    CboXAxis.Items.Add(column.Name)
                Else
                    CboXAxis.Items.Add(column.Name)
                    CboYAxis.Items.Add(column.Name)
                End If
            Next
            ' The defaults depend only on column positions and on how many columns are non-text,
            ' not on which columns they are, so reordering DataGridView1's columns changes the
            ' default axes.
            If CboYAxis.Items.Count > 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 1
            ElseIf CboYAxis.Items.Count = 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 0
            End If

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "DateStrata-2" Then
            Dim D2Sum As Integer

            ' DateStrata-2 pairs D2_cDs with DataGridView2.
            D2Sum += D2_cDs.Tables(0).Rows.Count
            lstChartType.Items.Clear()
            If D2Sum >= 15 Or GFName = "Character Gaps" Then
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
            ElseIf D2Sum < 15 Then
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
            ' For Each over DataGridView.Columns follows the collection's index order, not
            ' DisplayIndex, so columns the user drags in the grid keep their original picker
            ' order. Hidden columns are listed too, because Visible is not checked.
            For Each column As DataGridViewColumn In DataGridView2.Columns
                If column.ValueType.ToString() = "System.String" Then
                    CboXAxis.Items.Add(column.Name)
                Else
                    CboXAxis.Items.Add(column.Name)
                    CboYAxis.Items.Add(column.Name)
                End If
            Next
            ' Every column goes into X, so X always has at least as many entries as Y, and index 0
            ' of X exists whenever either test on Y passes.
            If CboYAxis.Items.Count > 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 1
            ElseIf CboYAxis.Items.Count = 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 0
            End If

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "DateStrata-3" Then
            Dim D3Sum As Integer

            ' DateStrata-3 pairs D3_cDs with DataGridView3.
            D3Sum += D3_cDs.Tables(0).Rows.Count
            lstChartType.Items.Clear()
            If D3Sum >= 15 Or GFName = "Character Gaps" Then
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
            ElseIf D3Sum < 15 Then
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
            ' If DataGridView3 has no columns, both pickers stay empty and neither test below
            ' matches, so the tab ends with no axis selection at all.
            For Each column As DataGridViewColumn In DataGridView3.Columns
                If column.ValueType.ToString() = "System.String" Then
                    CboXAxis.Items.Add(column.Name)
                Else
                    CboXAxis.Items.Add(column.Name)
                    CboYAxis.Items.Add(column.Name)
                End If
            Next
            If CboYAxis.Items.Count > 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 1
            ElseIf CboYAxis.Items.Count = 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 0
            End If

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "DateStrata-4" Then
            Dim D4Sum As Integer

            ' DateStrata-4 pairs D4_cDs with DataGridView4.
            D4Sum += D4_cDs.Tables(0).Rows.Count
            lstChartType.Items.Clear()
            If D4Sum >= 15 Or GFName = "Character Gaps" Then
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
            ElseIf D4Sum < 15 Then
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
            ' A column typed as a nullable number, such as Nullable(Of Int32), has a full type
            ' name other than System.String, so it is offered on both axes like a plain number.
            For Each column As DataGridViewColumn In DataGridView4.Columns
                If column.ValueType.ToString() = "System.String" Then
                    CboXAxis.Items.Add(column.Name)
                Else
                    CboXAxis.Items.Add(column.Name)
                    CboYAxis.Items.Add(column.Name)
                End If
            Next
            ' Example with only numeric columns: Count (Int32) then Amount (Decimal) give the same
            ' two entries in X and Y, so X starts on Count and Y on Amount.
            If CboYAxis.Items.Count > 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 1
            ElseIf CboYAxis.Items.Count = 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 0
            End If

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "DateStrata-5" Then
            Dim D5Sum As Integer

            ' DateStrata-5 pairs D5_cDs with DataGridView5.
            D5Sum += D5_cDs.Tables(0).Rows.Count
            lstChartType.Items.Clear()
            If D5Sum >= 15 Or GFName = "Character Gaps" Then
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
            ElseIf D5Sum < 15 Then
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
            For Each column As DataGridViewColumn In DataGridView5.Columns
                If column.ValueType.ToString() = "System.String" Then
                    CboXAxis.Items.Add(column.Name)
                Else
                    CboXAxis.Items.Add(column.Name)
                    CboYAxis.Items.Add(column.Name)
                End If
            Next
            ' Mixed example: Amount (Decimal), Name (String) and Count (Int32) give X = Amount,
            ' Name, Count and Y = Amount, Count, so X selects Amount and Y selects Count.
            If CboYAxis.Items.Count > 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 1
            ElseIf CboYAxis.Items.Count = 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 0
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "DateStrata-6" Then
            Dim D6Sum As Integer

            ' DateStrata-6 pairs D6_cDs with DataGridView6.
            D6Sum += D6_cDs.Tables(0).Rows.Count
            lstChartType.Items.Clear()
            If D6Sum >= 15 Or GFName = "Character Gaps" Then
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
            ElseIf D6Sum < 15 Then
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
            ' The picker entries are the column names as they stand now; renaming a grid column
            ' later does not change what the pickers hold until this method runs again.
            For Each column As DataGridViewColumn In DataGridView6.Columns
                If column.ValueType.ToString() = "System.String" Then
                    CboXAxis.Items.Add(column.Name)
                Else
                    CboXAxis.Items.Add(column.Name)
                    CboYAxis.Items.Add(column.Name)
                End If
            Next
            ' In this case the two selections always name different columns. X takes the grid's
            ' first column, while Y takes its second non-text column, which can never be the first
            ' column.
            If CboYAxis.Items.Count > 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 1
            ElseIf CboYAxis.Items.Count = 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 0
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "DateStrata-7" Then
            Dim D7Sum As Integer

            ' DateStrata-7 pairs D7_cDs with DataGridView7.
            D7Sum += D7_cDs.Tables(0).Rows.Count
            lstChartType.Items.Clear()
            If D7Sum >= 15 Or GFName = "Character Gaps" Then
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
            ElseIf D7Sum < 15 Then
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
            For Each column As DataGridViewColumn In DataGridView7.Columns
                If column.ValueType.ToString() = "System.String" Then
                    CboXAxis.Items.Add(column.Name)
                Else
                    CboXAxis.Items.Add(column.Name)
                    CboYAxis.Items.Add(column.Name)
                End If
            Next
            If CboYAxis.Items.Count > 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 1
            ElseIf CboYAxis.Items.Count = 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 0
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "DateStrata-8" Then
            Dim D8Sum As Integer

            ' DateStrata-8 pairs D8_cDs with DataGridView8.
            D8Sum += D8_cDs.Tables(0).Rows.Count
            lstChartType.Items.Clear()
            If D8Sum >= 15 Or GFName = "Character Gaps" Then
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
            ElseIf D8Sum < 15 Then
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
            For Each column As DataGridViewColumn In DataGridView8.Columns
                If column.ValueType.ToString() = "System.String" Then
                    CboXAxis.Items.Add(column.Name)
                Else
                    CboXAxis.Items.Add(column.Name)
                    CboYAxis.Items.Add(column.Name)
                End If
            Next
            If CboYAxis.Items.Count > 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 1
            ElseIf CboYAxis.Items.Count = 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 0
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "DateStrata-9" Then
            Dim D9Sum As Integer

            ' DateStrata-9 pairs D9_cDs with DataGridView9.
            D9Sum += D9_cDs.Tables(0).Rows.Count
            lstChartType.Items.Clear()
            If D9Sum >= 15 Or GFName = "Character Gaps" Then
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
            ElseIf D9Sum < 15 Then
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
            ' DataGridView9 is read for its columns alone; its rows and cell values play no part
            ' in what the pickers offer.
            For Each column As DataGridViewColumn In DataGridView9.Columns
                If column.ValueType.ToString() = "System.String" Then
                    CboXAxis.Items.Add(column.Name)
                Else
                    CboXAxis.Items.Add(column.Name)
                    CboYAxis.Items.Add(column.Name)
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
            ' Although the Statistics axis names are fixed, the chart types offered still depend
            ' on how many rows the first table of DS_cDs holds.
            Dim DsSum As Integer
            ' The Statistics tab uses the same threshold of 15 rows and the same Character Gaps
            ' override, counted on the first table of DS_cDs.
            DsSum += DS_cDs.Tables(0).Rows.Count
            lstChartType.Items.Clear()
            ' Example: a statistics table of 5 rows gives the full 18-entry list unless GFName is
            ' Character Gaps.
            If DsSum >= 15 Or GFName = "Character Gaps" Then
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
            ElseIf DsSum < 15 Then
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


            ' The statistics axes are a fixed list, not read from any grid, so they stay the same
            ' whatever columns the statistics table holds. Rule is text yet goes into the Y list
            ' as well, unlike the grid branches, which keep text columns off Y. Both pickers
            ' receive the same names in the same order, so the indexes line up here.
            CboXAxis.Items.Add("Rule")
            CboYAxis.Items.Add("Rule")

            ' Each X line has a matching Y line. Adding or removing a name on one picker alone
            ' would shift the indexes and change which entries the defaults below select.
            CboXAxis.Items.Add("Count")
            CboYAxis.Items.Add("Count")

            CboXAxis.Items.Add("Perc_Count")
            CboYAxis.Items.Add("Perc_Count")

            ' Nothing here checks that DS_cDs has columns with these names; all five are offered
            ' whatever the statistics table holds.
            CboXAxis.Items.Add("Sum_PrimaryFld")
            CboYAxis.Items.Add("Sum_PrimaryFld")
            CboXAxis.Items.Add("Perc_PrimaryFld")
            CboYAxis.Items.Add("Perc_PrimaryFld")

            ' Both lists hold five entries at this point, so this always selects Rule for X and
            ' Count for Y. The single-entry branch below is never taken for Statistics.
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

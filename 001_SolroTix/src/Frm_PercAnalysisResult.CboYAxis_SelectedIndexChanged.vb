' Binds the X and Y columns chosen in CboXAxis and CboYAxis to the series "Series1" of whichever
' chart matches the view named in Cbo_LoadTab, then redraws that chart by chart type and exports
' grids on request. Option Compare Text on this line makes every = test and Select Case below
' compare strings without regard to case, so view names, chart-type names and the same-axis check
' all match case-insensitively. The Y-axis handler finds its chart by testing the view text
' against fixed names and tab titles in turn. The chart-type handler and ChartTypeCases find it
' through CurrentChart, which maps the same fixed names onto Chart1 to Chart12 in order. Showing
' charts, showing option controls, drawing and exporting are passed to ResultFormShared, with this
' form's controls handed in as arguments.
Option Compare Text

Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Windows.Forms.DataVisualization.Charting
Imports Microsoft.Office.Interop
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Security.AccessControl
Imports System.Drawing.Printing
Imports System.Data.Common
Imports System.Drawing.Drawing2D

Partial Public Class Frm_PercAnalysisResult
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs whenever CboYAxis changes selection, whether the user or code changed it. One branch
    ''' rebinds a single chart's Series1 to the chosen X and Y columns, shows that series in the
    ''' legend, spaces its points by index and sorts them by Y; Timer1 and Timer2 are then started.
    ''' All twelve branches have the same shape and differ only in the chart they touch and the view
    ''' text they test, so a change made to one block needs the same change in every other block.
    ''' </summary>
    Private Sub CboYAxis_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CboYAxis.SelectedIndexChanged
        ' Cbo_LoadTab must have a selection when this handler runs, because its SelectedItem is
        ' read here and in every ElseIf test outside any Try; only errors raised inside a branch
        ' reach a Catch. Tests run from top to bottom and the first match wins. Under Option
        ' Compare Text an item spelled "PERCENTILE-ALL" also takes this branch.
        If Cbo_LoadTab.SelectedItem.ToString = "Percentile-All" Then
            ' "Percentile-All" has no tab-title alternative and always drives Chart1. The Catch
            ' below reports any failure in this block, such as no selection in CboXAxis or
            ' CboYAxis, or no series named "Series1", and leaves the handler without starting
            ' either timer.
            Try
                ' The two items are compared by their text under Option Compare Text, so X
                ' "Amount" and Y "AMOUNT" count as the same column and stop the handler. This test
                ' also calls ToString on both selections, so if either combo has no selection the
                ' error is raised here and goes to the Catch before any member of Chart1 changes.
                If CboXAxis.SelectedItem.ToString = CboYAxis.SelectedItem.ToString Then
                    ' Only an information notice: nothing on Chart1 has been touched yet, so the
                    ' chart keeps the X and Y members it had before this selection.
                    MessageBox.Show("Both X & Y axis is Same", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ' Leaving here skips the legend, indexing and sort steps as well as both timer
                    ' starts, so the chart and the timers stay exactly as they were before
                    ' CboYAxis changed.
                    Exit Sub
                End If
                ' The chart type only decides whether binding happens; every listed name assigns
                ' the same two members. Text that matches none of the eighteen names, such as an
                ' empty lstChartType or a type missing from the list, binds nothing, yet the
                ' legend, indexing and sort steps after End Select still run on whatever members
                ' Series1 already had.
                Select Case lstChartType.Text
                    Case "Bar"
                        ' The same-axis test has already called ToString on both items, so neither
                        ' is Nothing by here. The Object from SelectedItem is converted to String
                        ' on assignment; an item the runtime cannot turn into a String raises an
                        ' error that the Catch reports. XValueMember names the data-source field
                        ' that supplies each point's X value when the chart is data-bound.
                        Chart1.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        ' YValueMembers holds a comma-separated list of fields, one for each Y
                        ' value of a point. A single column name is given here, so each point
                        ' receives one Y value, taken from the column selected in CboYAxis.
                        Chart1.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Cylinder"
                        Chart1.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart1.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Point"
                        Chart1.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart1.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Bubble"
                        Chart1.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart1.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Line"
                        Chart1.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart1.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Spline"
                        Chart1.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart1.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Area"
                        Chart1.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart1.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "SplineArea"
                        Chart1.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart1.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Doughnut"
                        Chart1.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart1.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Pie"
                        Chart1.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart1.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Polar"
                        Chart1.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart1.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Funnel"
                        Chart1.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart1.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Pyramid"
                        Chart1.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart1.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Range"
                        Chart1.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart1.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "SplineRange"
                        Chart1.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart1.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "StepLine"
                        Chart1.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart1.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "FastLine"
                        Chart1.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart1.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Column"
                        Chart1.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart1.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                End Select
                ' The string "true" is converted to the Boolean True on assignment, with the
                ' conversion ignoring case, so Series1 gets a legend entry.
                Chart1.Series.Item("Series1").IsVisibleInLegend = "true"
                ' With indexing on, points sit at equal steps in the order they are stored, and
                ' their X values serve only as labels. For example, X values 1, 2 and 50 are drawn
                ' at positions 1, 2 and 3 instead of leaving a wide gap before 50. This step must
                ' come before the sort so that the reordered points keep their new sequence on the
                ' axis.
                Chart1.Series.Item("Series1").IsXValueIndexed = True
                ' Sorts the points already held in Series1 by their first Y value, smallest first.
                ' Given points (A, 30), (B, 10) and (C, 20), the new order is B, C, A. Because the
                ' series is indexed, B is drawn first, C second and A third, so the values rise
                ' from left to right. The third argument must name the same series that was bound
                ' above.
                Chart1.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")
            Catch ex As Exception
                ' Shows only the exception's Message, with an error icon and the product name as
                ' the caption; the exception type and stack trace are not shown.
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' Leaving here also skips both timer starts, so any failure in this block leaves
                ' the timers in whatever state they were in.
                Exit Sub
            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 1-10" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(0).Text Then
            ' Reached for "Percentile: 1-10" or for the title of TabPages(0); both drive Chart2.
            ' Each following percentile branch tests the page at index n and drives Chart(n + 2).
            ' For example, the 41-50 branch tests TabPages(4) and drives Chart6. The same-axis
            ' check, Exit Sub and Catch work as in the Chart1 block.
            Try
                ' The title test lets a tab with a different caption reach the same chart. If
                ' TabPages(0).Text were "Low band", selecting "Low band" in Cbo_LoadTab binds
                ' Chart2 just as "Percentile: 1-10" does. VB's Or evaluates both sides, so
                ' TabPages(0).Text is read even when the fixed name already matched. Any selection
                ' that gets past the first test therefore needs TabControl1 to have at least one
                ' page.
                If CboXAxis.SelectedItem.ToString = CboYAxis.SelectedItem.ToString Then
                    MessageBox.Show("Both X & Y axis is Same", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Select Case lstChartType.Text
                    Case "Bar"
                        Chart2.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart2.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Cylinder"
                        Chart2.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart2.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Point"
                        Chart2.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart2.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Bubble"
                        Chart2.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart2.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Line"
                        Chart2.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart2.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Spline"
                        Chart2.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart2.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Area"
                        Chart2.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart2.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "SplineArea"
                        Chart2.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart2.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Doughnut"
                        Chart2.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart2.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Pie"
                        Chart2.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart2.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Polar"
                        Chart2.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart2.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Funnel"
                        Chart2.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart2.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Pyramid"
                        Chart2.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart2.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Range"
                        Chart2.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart2.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "SplineRange"
                        Chart2.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart2.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "StepLine"
                        Chart2.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart2.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "FastLine"
                        Chart2.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart2.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Column"
                        Chart2.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart2.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                End Select
                Chart2.Series.Item("Series1").IsVisibleInLegend = "true"
                Chart2.Series.Item("Series1").IsXValueIndexed = True
                ' The sort uses signed numeric order, so Y values -5, 3 and 0 end up as -5, 0, 3.
                ' Each X label moves together with its point.
                Chart2.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")
            Catch ex As Exception
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 11-20" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(1).Text Then
            ' Reaching this test means TabPages(0).Text and TabPages(1).Text have both been read,
            ' because Or does not short-circuit. Each later branch reads one more page index, so
            ' the deeper a selection falls through the list, the more pages TabControl1 must have.
            Try
                If CboXAxis.SelectedItem.ToString = CboYAxis.SelectedItem.ToString Then
                    MessageBox.Show("Both X & Y axis is Same", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Select Case lstChartType.Text
                    Case "Bar"
                        Chart3.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart3.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Cylinder"
                        Chart3.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart3.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Point"
                        Chart3.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart3.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Bubble"
                        Chart3.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart3.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Line"
                        Chart3.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart3.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Spline"
                        Chart3.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart3.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Area"
                        Chart3.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart3.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "SplineArea"
                        Chart3.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart3.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Doughnut"
                        Chart3.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart3.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Pie"
                        Chart3.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart3.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Polar"
                        Chart3.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart3.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Funnel"
                        Chart3.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart3.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Pyramid"
                        Chart3.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart3.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Range"
                        Chart3.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart3.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "SplineRange"
                        Chart3.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart3.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "StepLine"
                        Chart3.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart3.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "FastLine"
                        Chart3.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart3.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Column"
                        Chart3.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart3.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                End Select
                Chart3.Series.Item("Series1").IsVisibleInLegend = "true"
                Chart3.Series.Item("Series1").IsXValueIndexed = True
                Chart3.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")
            Catch ex As Exception
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 21-30" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(2).Text Then
            ' Because the first match wins, a tab title that repeats an earlier fixed name never
            ' reaches its own branch. If TabPages(2).Text were "Percentile: 1-10", selecting that
            ' text binds Chart2, not Chart4.
            Try
                If CboXAxis.SelectedItem.ToString = CboYAxis.SelectedItem.ToString Then
                    MessageBox.Show("Both X & Y axis is Same", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Select Case lstChartType.Text
                    Case "Bar"
                        Chart4.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart4.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Cylinder"
                        Chart4.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart4.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Point"
                        Chart4.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart4.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Bubble"
                        Chart4.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart4.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Line"
                        Chart4.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart4.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Spline"
                        Chart4.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart4.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Area"
                        Chart4.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart4.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "SplineArea"
                        Chart4.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart4.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Doughnut"
                        Chart4.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart4.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Pie"
                        Chart4.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart4.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Polar"
                        Chart4.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart4.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Funnel"
                        Chart4.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart4.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Pyramid"
                        Chart4.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart4.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Range"
                        Chart4.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart4.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "SplineRange"
                        Chart4.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart4.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "StepLine"
                        Chart4.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart4.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "FastLine"
                        Chart4.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart4.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Column"
                        Chart4.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart4.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                End Select
                Chart4.Series.Item("Series1").IsVisibleInLegend = "true"
                Chart4.Series.Item("Series1").IsXValueIndexed = True
                Chart4.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")
            Catch ex As Exception
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 31-40" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(3).Text Then
            ' Only Chart5 is changed in this branch. This handler leaves the Series1 members of
            ' the other eleven charts as they were, so each chart keeps the last pair of columns
            ' bound while its own view was selected.
            Try
                If CboXAxis.SelectedItem.ToString = CboYAxis.SelectedItem.ToString Then
                    MessageBox.Show("Both X & Y axis is Same", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Select Case lstChartType.Text
                    Case "Bar"
                        Chart5.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart5.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Cylinder"
                        Chart5.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart5.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Point"
                        Chart5.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart5.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Bubble"
                        Chart5.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart5.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Line"
                        Chart5.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart5.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Spline"
                        Chart5.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart5.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Area"
                        Chart5.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart5.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "SplineArea"
                        Chart5.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart5.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Doughnut"
                        Chart5.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart5.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Pie"
                        Chart5.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart5.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Polar"
                        Chart5.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart5.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Funnel"
                        Chart5.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart5.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Pyramid"
                        Chart5.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart5.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Range"
                        Chart5.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart5.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "SplineRange"
                        Chart5.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart5.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "StepLine"
                        Chart5.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart5.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "FastLine"
                        Chart5.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart5.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Column"
                        Chart5.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart5.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                End Select
                Chart5.Series.Item("Series1").IsVisibleInLegend = "true"
                Chart5.Series.Item("Series1").IsXValueIndexed = True
                Chart5.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")
            Catch ex As Exception
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 41-50" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(4).Text Then
            ' X and Y are always assigned together in the same case, so Chart6 never ends up with
            ' an X member from one handler call and a Y member from another.
            Try
                If CboXAxis.SelectedItem.ToString = CboYAxis.SelectedItem.ToString Then
                    MessageBox.Show("Both X & Y axis is Same", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Select Case lstChartType.Text
                    Case "Bar"
                        Chart6.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart6.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Cylinder"
                        Chart6.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart6.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Point"
                        Chart6.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart6.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Bubble"
                        Chart6.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart6.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Line"
                        Chart6.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart6.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Spline"
                        Chart6.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart6.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Area"
                        Chart6.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart6.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "SplineArea"
                        Chart6.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart6.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Doughnut"
                        Chart6.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart6.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Pie"
                        Chart6.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart6.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Polar"
                        Chart6.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart6.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Funnel"
                        Chart6.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart6.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Pyramid"
                        Chart6.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart6.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Range"
                        Chart6.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart6.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "SplineRange"
                        Chart6.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart6.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "StepLine"
                        Chart6.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart6.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "FastLine"
                        Chart6.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart6.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Column"
                        Chart6.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart6.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                End Select
                Chart6.Series.Item("Series1").IsVisibleInLegend = "true"
                Chart6.Series.Item("Series1").IsXValueIndexed = True
                Chart6.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")
            Catch ex As Exception
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 51-60" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(5).Text Then
            ' Series1 is looked up by name in every statement of this block. Each chart needs its
            ' own series with exactly that name, because the lookup is made against Chart7's
            ' collection, not a shared one.
            Try
                If CboXAxis.SelectedItem.ToString = CboYAxis.SelectedItem.ToString Then
                    MessageBox.Show("Both X & Y axis is Same", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Select Case lstChartType.Text
                    Case "Bar"
                        Chart7.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart7.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Cylinder"
                        Chart7.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart7.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Point"
                        Chart7.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart7.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Bubble"
                        Chart7.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart7.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Line"
                        Chart7.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart7.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Spline"
                        Chart7.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart7.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Area"
                        Chart7.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart7.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "SplineArea"
                        Chart7.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart7.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Doughnut"
                        Chart7.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart7.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Pie"
                        Chart7.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart7.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Polar"
                        Chart7.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart7.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Funnel"
                        Chart7.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart7.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Pyramid"
                        Chart7.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart7.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Range"
                        Chart7.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart7.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "SplineRange"
                        Chart7.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart7.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "StepLine"
                        Chart7.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart7.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "FastLine"
                        Chart7.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart7.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Column"
                        Chart7.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart7.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                End Select
                Chart7.Series.Item("Series1").IsVisibleInLegend = "true"
                Chart7.Series.Item("Series1").IsXValueIndexed = True
                Chart7.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")
            Catch ex As Exception
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 61-70" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(6).Text Then
            Try
                If CboXAxis.SelectedItem.ToString = CboYAxis.SelectedItem.ToString Then
                    MessageBox.Show("Both X & Y axis is Same", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                ' This Select Case has the same eighteen names as every other branch. A chart type
                ' added to lstChartType gets no binding in this handler unless a Case for it is
                ' added to all twelve blocks.
                Select Case lstChartType.Text
                    Case "Bar"
                        Chart8.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart8.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Cylinder"
                        Chart8.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart8.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Point"
                        Chart8.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart8.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Bubble"
                        Chart8.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart8.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Line"
                        Chart8.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart8.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Spline"
                        Chart8.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart8.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Area"
                        Chart8.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart8.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "SplineArea"
                        Chart8.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart8.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Doughnut"
                        Chart8.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart8.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Pie"
                        Chart8.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart8.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Polar"
                        Chart8.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart8.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Funnel"
                        Chart8.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart8.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Pyramid"
                        Chart8.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart8.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Range"
                        Chart8.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart8.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "SplineRange"
                        Chart8.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart8.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "StepLine"
                        Chart8.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart8.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "FastLine"
                        Chart8.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart8.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Column"
                        Chart8.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart8.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                End Select
                Chart8.Series.Item("Series1").IsVisibleInLegend = "true"
                Chart8.Series.Item("Series1").IsXValueIndexed = True
                Chart8.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")
            Catch ex As Exception
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 71-80" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(7).Text Then
            ' Chart9 is the chart for the view "Percentile: 71-80" and for the title of
            ' TabPages(7); both lead here only if no earlier test matched.
            Try
                If CboXAxis.SelectedItem.ToString = CboYAxis.SelectedItem.ToString Then
                    MessageBox.Show("Both X & Y axis is Same", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Select Case lstChartType.Text
                    Case "Bar"
                        Chart9.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart9.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Cylinder"
                        Chart9.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart9.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Point"
                        Chart9.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart9.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Bubble"
                        Chart9.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart9.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Line"
                        Chart9.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart9.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Spline"
                        Chart9.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart9.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Area"
                        Chart9.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart9.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "SplineArea"
                        Chart9.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart9.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Doughnut"
                        Chart9.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart9.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Pie"
                        Chart9.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart9.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Polar"
                        Chart9.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart9.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Funnel"
                        Chart9.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart9.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Pyramid"
                        Chart9.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart9.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Range"
                        Chart9.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart9.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "SplineRange"
                        Chart9.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart9.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "StepLine"
                        Chart9.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart9.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "FastLine"
                        Chart9.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart9.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Column"
                        Chart9.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart9.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                End Select
                Chart9.Series.Item("Series1").IsVisibleInLegend = "true"
                Chart9.Series.Item("Series1").IsXValueIndexed = True
                Chart9.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")
            Catch ex As Exception
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 81-90" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(8).Text Then
            ' Chart10 is reached for "Percentile: 81-90" or for the title of TabPages(8); the
            ' legend, indexing and sort steps below act on Chart10 alone.
            Try
                If CboXAxis.SelectedItem.ToString = CboYAxis.SelectedItem.ToString Then
                    MessageBox.Show("Both X & Y axis is Same", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Select Case lstChartType.Text
                    Case "Bar"
                        Chart10.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart10.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Cylinder"
                        Chart10.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart10.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Point"
                        Chart10.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart10.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Bubble"
                        Chart10.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart10.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Line"
                        Chart10.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart10.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Spline"
                        Chart10.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart10.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Area"
                        Chart10.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart10.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "SplineArea"
                        Chart10.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart10.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Doughnut"
                        Chart10.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart10.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Pie"
                        Chart10.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart10.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Polar"
                        Chart10.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart10.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Funnel"
                        Chart10.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart10.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Pyramid"
                        Chart10.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart10.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Range"
                        Chart10.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart10.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "SplineRange"
                        Chart10.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart10.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "StepLine"
                        Chart10.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart10.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "FastLine"
                        Chart10.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart10.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Column"
                        Chart10.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart10.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                End Select
                Chart10.Series.Item("Series1").IsVisibleInLegend = "true"
                Chart10.Series.Item("Series1").IsXValueIndexed = True
                Chart10.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")
            Catch ex As Exception
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 91-100" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(9).Text Then
            ' This is the last test that reads a tab title. A selection that is still unmatched
            ' after this test has caused the titles of TabPages(0) through TabPages(9) to be read,
            ' so ten pages are needed for the chain to get this far without an index error.
            Try
                If CboXAxis.SelectedItem.ToString = CboYAxis.SelectedItem.ToString Then
                    MessageBox.Show("Both X & Y axis is Same", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Select Case lstChartType.Text
                    Case "Bar"
                        Chart11.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart11.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Cylinder"
                        Chart11.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart11.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Point"
                        Chart11.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart11.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Bubble"
                        Chart11.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart11.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Line"
                        Chart11.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart11.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Spline"
                        Chart11.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart11.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Area"
                        Chart11.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart11.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "SplineArea"
                        Chart11.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart11.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Doughnut"
                        Chart11.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart11.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Pie"
                        Chart11.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart11.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Polar"
                        Chart11.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart11.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Funnel"
                        Chart11.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart11.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Pyramid"
                        Chart11.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart11.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Range"
                        Chart11.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart11.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "SplineRange"
                        Chart11.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart11.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "StepLine"
                        Chart11.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart11.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "FastLine"
                        Chart11.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart11.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Column"
                        Chart11.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart11.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                End Select
                Chart11.Series.Item("Series1").IsVisibleInLegend = "true"
                Chart11.Series.Item("Series1").IsXValueIndexed = True
                Chart11.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")
            Catch ex As Exception
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Statistics" Then
            ' "Statistics" is matched only by its fixed name; no tab title is tested here. Because
            ' the first match wins, if any of TabPages(0) to TabPages(9) carries the title
            ' "Statistics", that earlier branch takes the selection instead. For example, a
            ' TabPages(9) titled "Statistics" sends the selection to Chart11, not Chart12.
            Try
                If CboXAxis.SelectedItem.ToString = CboYAxis.SelectedItem.ToString Then
                    MessageBox.Show("Both X & Y axis is Same", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Select Case lstChartType.Text
                    Case "Bar"
                        Chart12.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart12.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Cylinder"
                        Chart12.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart12.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Point"
                        Chart12.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart12.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Bubble"
                        Chart12.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart12.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Line"
                        Chart12.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart12.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Spline"
                        Chart12.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart12.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Area"
                        Chart12.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart12.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "SplineArea"
                        Chart12.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart12.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Doughnut"
                        Chart12.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart12.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Pie"
                        Chart12.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart12.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Polar"
                        Chart12.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart12.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Funnel"
                        Chart12.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart12.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Pyramid"
                        Chart12.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart12.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Range"
                        Chart12.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart12.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "SplineRange"
                        Chart12.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart12.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "StepLine"
                        Chart12.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart12.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "FastLine"
                        Chart12.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart12.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Column"
                        Chart12.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart12.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                End Select
                Chart12.Series.Item("Series1").IsVisibleInLegend = "true"
                Chart12.Series.Item("Series1").IsXValueIndexed = True
                ' Chart12 is sorted like the percentile charts, so the "Statistics" view also
                ' shows its points in rising Y order.
                Chart12.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")
            Catch ex As Exception
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
        End If
        ' Runs after any branch that bound its chart, and when no branch matched the Cbo_LoadTab
        ' text. The same-axis Exit Sub, or a failure reported by a Catch, skips both timer starts.
        Timer1.Start()
        ' Both timers are started on every path that reaches this line, including when no branch
        ' matched the view text.
        Timer2.Start()
    End Sub


    ''' <summary>
    ''' The chart of the view chosen in Cbo_LoadTab, as ChartInitialize builds it (views and charts
    ''' in the same order); Nothing for "--None--" or no selection.
    ''' </summary>
    Private Function CurrentChart() As System.Windows.Forms.DataVisualization.Charting.Chart
        ' The two arrays are parallel: the name at each position pairs with the chart at the same
        ' position. For example, position 5, "Percentile: 41-50", pairs with Chart6. A new view
        ' must be inserted at the same position in both arrays, and also in the chart list of
        ' lstChartType_SelectedIndexChanged. Only the fixed names appear here, not the tab-title
        ' alternatives that CboYAxis_SelectedIndexChanged also accepts.
        Return ResultFormShared.ChartOfView(Cbo_LoadTab.SelectedItem, {"Percentile-All", "Percentile: 1-10", "Percentile: 11-20", "Percentile: 21-30", "Percentile: 31-40", "Percentile: 41-50", "Percentile: 51-60", "Percentile: 61-70", "Percentile: 71-80", "Percentile: 81-90", "Percentile: 91-100", "Statistics"},
                                            {Chart1, Chart2, Chart3, Chart4, Chart5, Chart6, Chart7, Chart8, Chart9, Chart10, Chart11, Chart12})
    End Function

    ''' <summary>
    ''' Shows only the chart of the chosen view and the option controls the picked chart type
    ''' uses, then draws the chart with that type.
    ''' </summary>
    Private Sub lstChartType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstChartType.SelectedIndexChanged
        ' The chart list passed here must hold the same twelve charts as the list in CurrentChart,
        ' in the same order, so that the chart being shown is the one the chart type is about to
        ' be applied to.
        ResultFormShared.ShowOnlyChart(CurrentChart(), {Chart1, Chart2, Chart3, Chart4, Chart5, Chart6, Chart7, Chart8, Chart9, Chart10, Chart11, Chart12})
        ' DisableCtrls runs before ShowChartOptions, so for any control that both of them set, the
        ' setting made by ShowChartOptions is the one that remains.
        DisableCtrls()
        ' The chart-type text and the option controls are passed in so that ShowChartOptions can
        ' set which of them apply to the chosen type. The same controls are read back in
        ' ChartTypeCases, so their state must be settled before drawing starts.
        ResultFormShared.ShowChartOptions(lstChartType.Text, GrpChart, Label2, Label3, Label4, Label5, Rotation, Inclination,
                                          ChkRotate, CmdMagnify, lstLabelStyle, LstDoughNutRadius, lstDrawingStyle, Funnel1)
        ' Drawing comes last so that it reads the option controls after they have been set for the
        ' new chart type.
        ChartTypeCases()
    End Sub

    ''' <summary>
    ''' Draws the chart of the chosen view with the type picked in lstChartType, the X and Y
    ''' columns and the chart options.
    ''' </summary>
    Private Sub ChartTypeCases()
        ' The chart is looked up again at draw time, so it always follows the current Cbo_LoadTab
        ' selection, even when ChartTypeCases is called from somewhere other than the chart-type
        ' handler.
        Dim Current As System.Windows.Forms.DataVisualization.Charting.Chart = CurrentChart()
        ' With no chart for the current view, the method returns before the cursor or the progress
        ' bar is touched, so neither has to be reset.
        If Current Is Nothing Then Exit Sub
        ' The wait cursor is set on the form before drawing starts and is put back once
        ' ApplyChartType has returned.
        Me.Cursor = Cursors.WaitCursor
        ' The progress bar is started just before the draw call and ended just after it, so it
        ' covers only the time ApplyChartType runs.
        GlobalVariable1.STartProgressBar()
        ' The chart receives the raw SelectedItem objects of the axis combos and the option lists,
        ' and any of these can be Nothing when nothing is selected. title1 and Funnel1.Value are
        ' passed along with the chart-type text, so the draw depends on the state of every option
        ' control at this moment.
        ResultFormShared.ApplyChartType(Current, title1, lstChartType.Text, CboXAxis.SelectedItem, CboYAxis.SelectedItem,
                                        lstLabelStyle.SelectedItem, LstDoughNutRadius.SelectedItem, lstDrawingStyle.SelectedItem, Funnel1.Value)
        ' Ends the progress bar that was started before ApplyChartType, so each start has a
        ' matching end when the draw returns normally.
        GlobalVariable1.EndProgressBar()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Exports the grid of the tab on view to a new sheet named after the tab.
    ''' </summary>
    Private Sub Btn_Export_Click(sender As Object, e As EventArgs) Handles Btn_Export.Click
        ' The whole TabControl1 is passed rather than a single grid, so ExportTabGrids decides
        ' which tab is on view at the moment of the click.
        ResultFormShared.ExportTabGrids(TabControl1, True)
    End Sub
End Class

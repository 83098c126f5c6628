' Rebinds one chart's series to new X and Y columns whenever the Y-axis box changes, picking the
' chart by the name of the selected tab: Cluster-All uses Chart1, Cluster-1 to Cluster-9 use
' Chart2 to Chart10, and Statistics uses Chart11. The two axis boxes supply the column names,
' while the chart-type list only decides whether those names are applied. Each branch rejects an X
' and Y pair that compares equal, indexes X, sorts points by Y and reports exceptions in a message
' box. Timer1 and Timer2 are started once a branch finishes without an early return. Option
' Compare Text makes every string test here ignore letter case.
Option Compare Text
Imports Microsoft.Office.Core
Imports System.Data.SqlClient
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Window
Imports WINCER_GRD.GRD
Imports excel = Microsoft.Office.Interop.Excel
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Windows.Forms.DataVisualization
Imports System.Math


Partial Public Class Frm_ClusterAnalysisResult
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles only CboYAxis.SelectedIndexChanged, so it reads the current item of CboXAxis but
    ''' does not run when only the X box changes. The event is raised for index changes made from
    ''' code as well as by the user, and choosing the item that is already selected raises nothing.
    ''' </summary>
    Private Sub CboYAxis_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CboYAxis.SelectedIndexChanged
        ' The tab name is read again in each ElseIf, and the first branch whose text matches wins.
        ' These tests sit outside every Try, so the Catch blocks below cover only the work inside
        ' a branch and not the reading of the tab box itself.
        If Cbo_LoadTab.SelectedItem.ToString = "Cluster-All" Then
            ' Any exception in this block is shown, for example a chart with no series named
            ' "Series1" or an axis box with no selected item. The chart keeps whatever part of the
            ' update already ran, and the handler returns before the timer restart at its end.
            Try
                ' Both items are compared by their display text. Under Option Compare Text, an X
                ' item "Age" and a Y item "AGE" count as equal and stop the update.
                If CboXAxis.SelectedItem.ToString = CboYAxis.SelectedItem.ToString Then
                    ' MessageBox.Show is modal, so the handler waits here until the user closes
                    ' the box. Chart1 has not been touched yet and keeps its earlier X and Y
                    ' columns.
                    MessageBox.Show("Both X & Y axis is Same", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ' Exit Sub inside Try leaves at once. There is no Finally block, so nothing
                    ' else in the handler runs for this event.
                    Exit Sub
                End If
                ' The chart-type text only gates the binding: all 18 cases below make the same two
                ' assignments, and no case sets the series ChartType. If the text matches none of
                ' them, for example an empty selection, Series1 keeps its old columns, but the
                ' legend, indexing and sort steps still run.
                Select Case lstChartType.Text
                    ' Case = "Bar" is the same test as Case Is = "Bar", and Option Compare Text
                    ' lets "bar" or "BAR" match it too. Cases are tried from top to bottom and the
                    ' first match runs.
                    Case = "Bar"
                        ' SelectedItem is an Object and XValueMember is a String, so the item is
                        ' converted to its text at run time, and that implicit conversion compiles
                        ' only with Option Strict Off. XValueMember names the data-source field
                        ' that gives each point its X value.
                        Chart1.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        ' YValueMembers is read as a comma-separated list of field names, so one
                        ' item here gives each point a single Y value. An item whose text contains
                        ' a comma would be taken as two field names.
                        Chart1.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    ' Cylinder runs exactly the same pair of assignments as Bar. The name matters
                    ' only because it is one of the accepted texts.
                    Case = "Cylinder"
                        Chart1.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart1.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    ' A chart-type name that is not listed among these cases skips the binding
                    ' entirely, even if the chart supports that type. A new type has to be added
                    ' as a case here and in each of the other ten branches.
                    Case = "Point"
                        Chart1.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart1.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Bubble"
                        Chart1.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart1.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    ' Line, Spline, StepLine and FastLine all get identical members here. How the
                    ' points are drawn depends on the series ChartType, which this handler never
                    ' changes.
                    Case = "Line"
                        Chart1.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart1.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Spline"
                        Chart1.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart1.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Area"
                        Chart1.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart1.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "SplineArea"
                        Chart1.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart1.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Doughnut"
                        Chart1.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart1.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    ' Pie and Doughnut take the X and Y members in the same way. With one Y
                    ' column, each bound row becomes one slice sized by its Y value.
                    Case = "Pie"
                        Chart1.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart1.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Polar"
                        Chart1.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart1.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Funnel"
                        Chart1.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart1.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Pyramid"
                        Chart1.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart1.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Range"
                        Chart1.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart1.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "SplineRange"
                        Chart1.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart1.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "StepLine"
                        Chart1.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart1.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "FastLine"
                        Chart1.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart1.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    ' Column is the last name tried. Text such as "Columns", or "Column" with a
                    ' trailing space, matches no case, because spaces and extra letters still
                    ' count under Option Compare Text.
                    Case = "Column"
                        Chart1.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart1.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                End Select
                ' IsVisibleInLegend is a Boolean. The String "true" is converted to True at run
                ' time under Option Strict Off, so the series gets an entry in the legend of
                ' Chart1.
                Chart1.Series.Item("Series1").IsVisibleInLegend = "true"
                ' With X values indexed, points are placed at positions 1, 2, 3 in their current
                ' order instead of at their X values. Example: X values 10, 11 and 50 are drawn
                ' evenly spaced, and text X values such as group names still get one slot each.
                Chart1.Series.Item("Series1").IsXValueIndexed = True
                ' Sorts the points of Series1 by their first Y value, smallest first, and each
                ' point keeps its X value and label. Example: points with Y 7, 2, 5 become 2, 5,
                ' 7, and because X is indexed they now run left to right in that order. The X
                ' column plays no part in the order.
                Chart1.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")
            Catch ex As Exception
                ' Only ex.Message is shown, with no exception type or stack trace. The Error icon
                ' sets it apart from the Information box used for the same-axis case.
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Cluster-1" Then
            ' Cluster-1 tab. The steps are the same as the Cluster-All branch but applied to
            ' Chart2, and any exception is shown in the same way.
            Try
                ' The same-axis rule is repeated in each branch rather than checked once before
                ' the tab test, so every branch rejects the pair before it touches its own chart.
                If CboXAxis.SelectedItem.ToString = CboYAxis.SelectedItem.ToString Then
                    MessageBox.Show("Both X & Y axis is Same", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                ' CboXAxis, CboYAxis and lstChartType are shared by all tabs. A change made while
                ' Cluster-1 is selected rebinds only Chart2, and the other charts keep whatever
                ' columns they had.
                Select Case lstChartType.Text
                    Case = "Bar"
                        ' Every line looks Series1 up by name in the collection of Chart2, so
                        ' Chart2 needs a series with exactly that name. The series of the other
                        ' charts are separate objects.
                        Chart2.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        ' Assigning YValueMembers replaces the whole list each time, so a Y column
                        ' chosen earlier for Chart2 is dropped rather than added to.
                        Chart2.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Cylinder"
                        Chart2.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart2.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Point"
                        Chart2.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart2.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Bubble"
                        Chart2.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart2.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Line"
                        Chart2.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart2.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Spline"
                        Chart2.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart2.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Area"
                        Chart2.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart2.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "SplineArea"
                        Chart2.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart2.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Doughnut"
                        Chart2.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart2.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Pie"
                        Chart2.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart2.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Polar"
                        Chart2.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart2.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Funnel"
                        Chart2.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart2.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Pyramid"
                        Chart2.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart2.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Range"
                        Chart2.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart2.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "SplineRange"
                        Chart2.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart2.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "StepLine"
                        Chart2.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart2.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "FastLine"
                        Chart2.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart2.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Column"
                        Chart2.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart2.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                End Select
                ' The legend flag is set on every pass that gets this far, even when no chart-type
                ' case matched above.
                Chart2.Series.Item("Series1").IsVisibleInLegend = "true"
                ' Indexing is switched on after the members are set and before the sort, so the
                ' sorted order is the order in which Chart2 draws its points.
                Chart2.Series.Item("Series1").IsXValueIndexed = True
                ' The "Series1" given here is resolved through the DataManipulator of Chart2, so
                ' it sorts the series of Chart2 and not the series of the same name in Chart1.
                Chart2.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")
            Catch ex As Exception
                ' A failure in this branch shows the same Error box as the Cluster-All branch, and
                ' its text does not say which chart was being updated.
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Cluster-2" Then
            ' Cluster-2 drives Chart3. From Cluster-1 on, the chart number is the cluster number
            ' plus one, so Cluster-N uses Chart N+1, up to Cluster-9 and Chart10.
            Try
                ' When this test is true, the branch stops before any property of Chart3 is set,
                ' so Chart3 keeps its earlier binding in full rather than in part.
                If CboXAxis.SelectedItem.ToString = CboYAxis.SelectedItem.ToString Then
                    MessageBox.Show("Both X & Y axis is Same", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                ' The chart-type text is compared as it stands. A leading or trailing space makes
                ' it miss every case and leaves the members of Chart3 unchanged.
                Select Case lstChartType.Text
                    Case = "Bar"
                        ' Assigning XValueMember replaces any earlier X field for Chart3. The new
                        ' name applies to the whole series, not to points one at a time.
                        Chart3.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart3.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Cylinder"
                        Chart3.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart3.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Point"
                        Chart3.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart3.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Bubble"
                        Chart3.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart3.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Line"
                        Chart3.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart3.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Spline"
                        Chart3.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart3.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Area"
                        Chart3.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart3.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "SplineArea"
                        Chart3.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart3.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Doughnut"
                        Chart3.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart3.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Pie"
                        Chart3.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart3.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Polar"
                        Chart3.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart3.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Funnel"
                        Chart3.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart3.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Pyramid"
                        Chart3.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart3.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Range"
                        Chart3.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart3.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "SplineRange"
                        Chart3.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart3.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "StepLine"
                        Chart3.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart3.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "FastLine"
                        Chart3.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart3.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Column"
                        Chart3.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart3.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                End Select
                ' The legend flag, X indexing and sort for Chart3 are applied whether or not a
                ' case matched, so an unmatched chart type still reorders the points Chart3
                ' already has.
                Chart3.Series.Item("Series1").IsVisibleInLegend = "true"
                Chart3.Series.Item("Series1").IsXValueIndexed = True
                ' PointSortOrder.Ascending with the key "Y" orders points by the first Y value
                ' only. Any other Y values a point may carry take no part in the order.
                Chart3.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")
            Catch ex As Exception
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Cluster-3" Then
            ' Cluster-3 drives Chart4, by the same plus-one rule.
            Try
                ' Example: X item "Height" and Y item "height" compare equal under Option Compare
                ' Text, so this branch shows the information box and returns before Chart4
                ' changes.
                If CboXAxis.SelectedItem.ToString = CboYAxis.SelectedItem.ToString Then
                    MessageBox.Show("Both X & Y axis is Same", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                ' Each of the 18 names leads to the same two assignments on Series1 of Chart4. The
                ' Select only tests that the text is one of them.
                Select Case lstChartType.Text
                    Case = "Bar"
                        Chart4.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart4.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Cylinder"
                        Chart4.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart4.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Point"
                        Chart4.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart4.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Bubble"
                        Chart4.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart4.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Line"
                        Chart4.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart4.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Spline"
                        Chart4.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart4.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Area"
                        Chart4.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart4.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "SplineArea"
                        Chart4.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart4.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Doughnut"
                        Chart4.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart4.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Pie"
                        Chart4.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart4.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Polar"
                        Chart4.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart4.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Funnel"
                        Chart4.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart4.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Pyramid"
                        Chart4.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart4.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Range"
                        Chart4.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart4.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "SplineRange"
                        Chart4.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart4.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "StepLine"
                        Chart4.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart4.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "FastLine"
                        Chart4.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart4.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Column"
                        Chart4.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart4.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                End Select
                ' IsVisibleInLegend controls only whether Series1 has an entry in the legend. It
                ' does not show or hide the legend box itself.
                Chart4.Series.Item("Series1").IsVisibleInLegend = "true"
                Chart4.Series.Item("Series1").IsXValueIndexed = True
                ' As in the other branches, the sort rearranges only the points that Series1 of
                ' Chart4 holds at this moment.
                Chart4.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")
            Catch ex As Exception
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Cluster-4" Then
            ' Cluster-4 drives Chart5.
            Try
                ' This check reads both boxes again, and its result depends only on their text,
                ' not on which tab is shown.
                If CboXAxis.SelectedItem.ToString = CboYAxis.SelectedItem.ToString Then
                    MessageBox.Show("Both X & Y axis is Same", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                ' For Chart5 the gate again reads lstChartType.Text rather than an index, so the
                ' displayed name is what has to match.
                Select Case lstChartType.Text
                    Case = "Bar"
                        Chart5.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart5.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Cylinder"
                        Chart5.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart5.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Point"
                        Chart5.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart5.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Bubble"
                        Chart5.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart5.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Line"
                        Chart5.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart5.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Spline"
                        Chart5.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart5.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Area"
                        Chart5.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart5.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "SplineArea"
                        Chart5.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart5.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Doughnut"
                        Chart5.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart5.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Pie"
                        Chart5.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart5.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Polar"
                        Chart5.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart5.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Funnel"
                        Chart5.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart5.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Pyramid"
                        Chart5.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart5.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Range"
                        Chart5.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart5.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "SplineRange"
                        Chart5.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart5.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "StepLine"
                        Chart5.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart5.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "FastLine"
                        Chart5.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart5.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Column"
                        Chart5.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart5.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                End Select
                Chart5.Series.Item("Series1").IsVisibleInLegend = "true"
                ' Because points are indexed, the horizontal axis of Chart5 counts points rather
                ' than plotting a numeric scale, so the chosen X column supplies the X values but
                ' not the spacing.
                Chart5.Series.Item("Series1").IsXValueIndexed = True
                ' Sorting by Y after indexing gives Chart5 a ranked view. With Y values 3, 9, 1,
                ' the point with 1 is drawn first and the point with 9 last.
                Chart5.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")
            Catch ex As Exception
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Cluster-5" Then
            ' Cluster-5 drives Chart6.
            Try
                If CboXAxis.SelectedItem.ToString = CboYAxis.SelectedItem.ToString Then
                    MessageBox.Show("Both X & Y axis is Same", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                ' When lstChartType shows a name outside the 18 listed, Chart6 keeps its previous
                ' X and Y members even though the user picked a new Y item.
                Select Case lstChartType.Text
                    Case = "Bar"
                        Chart6.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart6.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Cylinder"
                        Chart6.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart6.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Point"
                        Chart6.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart6.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Bubble"
                        Chart6.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart6.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Line"
                        Chart6.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart6.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Spline"
                        Chart6.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart6.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Area"
                        Chart6.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart6.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "SplineArea"
                        Chart6.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart6.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Doughnut"
                        Chart6.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart6.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Pie"
                        Chart6.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart6.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Polar"
                        Chart6.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart6.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Funnel"
                        Chart6.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart6.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Pyramid"
                        Chart6.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart6.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Range"
                        Chart6.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart6.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "SplineRange"
                        Chart6.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart6.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "StepLine"
                        Chart6.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart6.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "FastLine"
                        Chart6.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart6.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Column"
                        Chart6.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart6.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                End Select
                Chart6.Series.Item("Series1").IsVisibleInLegend = "true"
                Chart6.Series.Item("Series1").IsXValueIndexed = True
                ' Chart6 points are reordered by Y each time this branch gets past the Select,
                ' even when no case matched and the columns stayed the same.
                Chart6.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")
            Catch ex As Exception
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Cluster-6" Then
            ' Cluster-6 drives Chart7.
            Try
                ' The same-axis test runs before the chart-type check, so an equal pair is
                ' reported even when the chart-type text would match no case.
                If CboXAxis.SelectedItem.ToString = CboYAxis.SelectedItem.ToString Then
                    MessageBox.Show("Both X & Y axis is Same", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                ' This Select has no Case Else, so text that matches no case falls through with no
                ' message.
                Select Case lstChartType.Text
                    Case = "Bar"
                        Chart7.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart7.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Cylinder"
                        Chart7.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart7.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Point"
                        Chart7.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart7.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Bubble"
                        Chart7.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart7.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Line"
                        Chart7.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart7.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Spline"
                        Chart7.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart7.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Area"
                        Chart7.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart7.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "SplineArea"
                        Chart7.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart7.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Doughnut"
                        Chart7.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart7.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Pie"
                        Chart7.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart7.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Polar"
                        Chart7.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart7.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Funnel"
                        Chart7.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart7.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Pyramid"
                        Chart7.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart7.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Range"
                        Chart7.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart7.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "SplineRange"
                        Chart7.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart7.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "StepLine"
                        Chart7.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart7.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "FastLine"
                        Chart7.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart7.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Column"
                        Chart7.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart7.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                End Select
                Chart7.Series.Item("Series1").IsVisibleInLegend = "true"
                Chart7.Series.Item("Series1").IsXValueIndexed = True
                ' Example for Chart7: three points with X labels A, B, C and Y values 5, 1, 3 are
                ' drawn in the order B, C, A after this sort.
                Chart7.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")
            Catch ex As Exception
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Cluster-7" Then
            ' Cluster-7 drives Chart8.
            Try
                If CboXAxis.SelectedItem.ToString = CboYAxis.SelectedItem.ToString Then
                    MessageBox.Show("Both X & Y axis is Same", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                ' This handler reads lstChartType only when the Y box changes, so the chart type
                ' selected at that moment is the one that gates the binding of Chart8.
                Select Case lstChartType.Text
                    Case = "Bar"
                        Chart8.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart8.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Cylinder"
                        Chart8.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart8.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Point"
                        Chart8.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart8.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Bubble"
                        Chart8.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart8.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Line"
                        Chart8.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart8.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Spline"
                        Chart8.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart8.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Area"
                        Chart8.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart8.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "SplineArea"
                        Chart8.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart8.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Doughnut"
                        Chart8.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart8.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Pie"
                        Chart8.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart8.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Polar"
                        Chart8.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart8.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Funnel"
                        Chart8.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart8.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Pyramid"
                        Chart8.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart8.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Range"
                        Chart8.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart8.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "SplineRange"
                        Chart8.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart8.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "StepLine"
                        Chart8.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart8.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "FastLine"
                        Chart8.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart8.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Column"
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
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Cluster-8" Then
            ' Cluster-8 drives Chart9.
            Try
                If CboXAxis.SelectedItem.ToString = CboYAxis.SelectedItem.ToString Then
                    MessageBox.Show("Both X & Y axis is Same", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Select Case lstChartType.Text
                    Case = "Bar"
                        Chart9.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart9.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Cylinder"
                        Chart9.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart9.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Point"
                        Chart9.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart9.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Bubble"
                        Chart9.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart9.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Line"
                        Chart9.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart9.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Spline"
                        Chart9.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart9.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Area"
                        Chart9.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart9.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "SplineArea"
                        Chart9.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart9.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Doughnut"
                        Chart9.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart9.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Pie"
                        Chart9.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart9.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Polar"
                        Chart9.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart9.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Funnel"
                        Chart9.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart9.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Pyramid"
                        Chart9.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart9.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Range"
                        Chart9.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart9.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "SplineRange"
                        Chart9.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart9.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "StepLine"
                        Chart9.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart9.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "FastLine"
                        Chart9.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart9.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Column"
                        Chart9.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart9.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                End Select
                Chart9.Series.Item("Series1").IsVisibleInLegend = "true"
                Chart9.Series.Item("Series1").IsXValueIndexed = True
                ' The sort runs through the DataManipulator of Chart9. Each of the eleven charts
                ' has its own, so sorting one leaves the points of the others where they were.
                Chart9.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")
            Catch ex As Exception
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Cluster-9" Then
            ' Cluster-9 is the last cluster branch: 9 plus 1 gives Chart10.
            Try
                If CboXAxis.SelectedItem.ToString = CboYAxis.SelectedItem.ToString Then
                    MessageBox.Show("Both X & Y axis is Same", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Select Case lstChartType.Text
                    Case = "Bar"
                        Chart10.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart10.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Cylinder"
                        Chart10.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart10.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Point"
                        Chart10.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart10.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Bubble"
                        Chart10.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart10.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Line"
                        Chart10.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart10.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Spline"
                        Chart10.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart10.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Area"
                        Chart10.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart10.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "SplineArea"
                        Chart10.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart10.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Doughnut"
                        Chart10.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart10.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Pie"
                        Chart10.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart10.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Polar"
                        Chart10.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart10.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Funnel"
                        Chart10.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart10.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Pyramid"
                        Chart10.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart10.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Range"
                        Chart10.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart10.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "SplineRange"
                        Chart10.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart10.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "StepLine"
                        Chart10.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart10.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "FastLine"
                        Chart10.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart10.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Column"
                        Chart10.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart10.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                End Select
                Chart10.Series.Item("Series1").IsVisibleInLegend = "true"
                Chart10.Series.Item("Series1").IsXValueIndexed = True
                Chart10.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")
            Catch ex As Exception
                ' An exception from any step on Chart10 lands here. Catch takes any Exception, so
                ' a missing series and a failed conversion look the same to the user apart from
                ' the message text.
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Statistics" Then
            ' Statistics tab. The same steps are applied to Chart11, with the same same-axis check
            ' and the same reported exceptions.
            Try
                If CboXAxis.SelectedItem.ToString = CboYAxis.SelectedItem.ToString Then
                    MessageBox.Show("Both X & Y axis is Same", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                ' The 18 chart-type names here are the same list as in every cluster branch, so
                ' the Statistics chart accepts exactly the same selections.
                Select Case lstChartType.Text
                    Case = "Bar"
                        ' Series1 of Chart11 receives the X name first and the Y name second in
                        ' each case, the same order as on every other chart.
                        Chart11.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart11.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Cylinder"
                        Chart11.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart11.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Point"
                        Chart11.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart11.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Bubble"
                        Chart11.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart11.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Line"
                        Chart11.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart11.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Spline"
                        Chart11.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart11.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Area"
                        Chart11.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart11.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "SplineArea"
                        Chart11.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart11.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Doughnut"
                        Chart11.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart11.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Pie"
                        Chart11.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart11.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Polar"
                        Chart11.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart11.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Funnel"
                        Chart11.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart11.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Pyramid"
                        Chart11.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart11.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Range"
                        Chart11.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart11.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "SplineRange"
                        Chart11.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart11.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "StepLine"
                        Chart11.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart11.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "FastLine"
                        Chart11.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart11.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case = "Column"
                        Chart11.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart11.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                End Select
                ' The legend, indexing and sort settings mirror those of the cluster charts, so
                ' Chart11 is also drawn as points ranked by Y.
                Chart11.Series.Item("Series1").IsVisibleInLegend = "true"
                Chart11.Series.Item("Series1").IsXValueIndexed = True
                Chart11.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")
            Catch ex As Exception
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
        End If
        ' This line is reached after any branch completes. It is also reached when the tab name
        ' matches none of the branches, in which case no chart changes. Only the same-axis return
        ' and a failed binding skip it. Because it is outside every Try, a failure
        ' to start a timer is not swallowed.
        Timer1.Start()
        ' Timer2 is started directly after Timer1 in the same pass, so both timers are running
        ' whenever the handler gets this far.
        Timer2.Start()
    End Sub
    
End Class

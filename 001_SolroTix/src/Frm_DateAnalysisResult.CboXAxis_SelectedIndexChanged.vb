' Reapplies the X and Y data field names of one chart whenever the X-axis combo box changes, and
' picks that chart from the tab selector's text. "DateStrata-All" updates Chart1, "DateStrata-1"
' through "DateStrata-9" update Chart2 through Chart10, and "Statistics" updates Chart11. Inside
' the chosen branch the chart-type list acts only as a gate, since every listed type leads to the
' same two assignments from CboXAxis and CboYAxis. The branch then shows Series1 in the legend,
' places its points by index and sorts them by ascending Y. No state is kept between calls, and
' every value is read from form controls at the moment the event fires.
Option Compare Text

Imports System.Data.OleDb
Imports System.Windows.Forms.DataVisualization.Charting
Imports WINCER_TAB.CustomTabControl
Imports WINCER_PF
Imports clsAccess = WINCER_GRD.Wincer_Grd_Lite

Partial Public Class Frm_DateAnalysisResult
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles SelectedIndexChanged of CboXAxis, which WinForms raises for index changes made from
    ''' code as well as by the user. Each run updates at most one chart, the one tied to the tab
    ''' text at that moment. Charts of other tabs keep their earlier field names until the X axis
    ''' changes again while their tab is chosen. CboYAxis is read here as well, so its current
    ''' choice is reapplied together with the new X choice.
    ''' </summary>
    Private Sub CboXAxis_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CboXAxis.SelectedIndexChanged

        ' Option Compare Text at the top of the file makes this comparison, and every Select Case
        ' below, case-insensitive, so "datestrata-all" or "BAR" match as well. Cbo_LoadTab needs a
        ' selected item before this handler fires. The ToString call sits outside every Try block,
        ' so an exception raised here reaches the caller instead of a Catch.
        If (Cbo_LoadTab.SelectedItem.ToString = "DateStrata-All") Then
            ' Everything from the series lookup to the sort is inside this Try. If any step
            ' throws, for instance when the chart has no series named "Series1", the Catch
            ' shows the error. The later steps of this branch are then skipped, which leaves the
            ' chart partly updated.
            Try
                ' Select Case evaluates lstChartType.Text once and compares it with each Case from
                ' the top, running the first equal one. Matching is whole-string equality, not a
                ' prefix test, so "SplineArea" lands only in its own Case and never in "Spline"
                ' above it. Spaces still count, so "Spline Area" matches nothing. There is no Case
                ' Else, so text that matches no Case, an empty one included, skips both
                ' assignments, while the legend, index and sort steps after End Select still run.
                Select Case lstChartType.Text
                    ' All eighteen Cases assign the same two properties from the same two combo
                    ' boxes, so the chart type text only decides whether the assignment happens.
                    ' Nothing in this handler sets the series' ChartType, which it leaves as it
                    ' is.
                    Case "Bar"
                        ' XValueMember names the data source field that supplies each point's X
                        ' value. SelectedItem is typed Object, and its implicit conversion to
                        ' String compiles only because Option Strict is not in effect. For a combo
                        ' box of plain strings, an item "Region" becomes the field name "Region".
                        Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        ' YValueMembers holds one or more field names separated by commas, one per
                        ' Y value. Here it gets the single text of the Y-axis selection, so an
                        ' item "Total" makes the Total field each point's first Y value. An item
                        ' text that itself contained a comma would be read as two field names.
                        Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Cylinder"
                        Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Point"
                        Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Bubble"
                        Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    ' Example: with lstChartType reading "line", the text comparison enters this
                    ' Case, and Chart1's Series1 gets the current X and Y items as its field
                    ' names, exactly as "Bar" or "Pie" would.
                    Case "Line"
                        Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Spline"
                        Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Area"
                        Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "SplineArea"
                        Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Doughnut"
                        Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Pie"
                        Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Polar"
                        Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Funnel"
                        Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Pyramid"
                        Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    ' "Range" and "SplineRange" are two separate Cases; "range" enters the first,
                    ' and in either one Chart1 gets one X field and one Y field from the combo
                    ' boxes.
                    Case "Range"
                        Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "SplineRange"
                        Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "StepLine"
                        Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "FastLine"
                        Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Column"
                        Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                End Select
                ' IsVisibleInLegend is Boolean, and Visual Basic's implicit String-to-Boolean
                ' conversion turns "true" into True, ignoring case. A string that reads neither as
                ' True, False nor a number would throw InvalidCastException, which would land in
                ' the Catch below.
                Chart1.Series("Series1").IsVisibleInLegend = "true"
                ' With IsXValueIndexed on, points sit at consecutive positions in the order of the
                ' Points collection, and X values serve only as labels. For X values 3, 10 and 11
                ' the points stand evenly at positions 1, 2 and 3, with no wider gap between 3 and
                ' 10. This is what lets the following sort change the left-to-right order.
                Chart1.Series("Series1").IsXValueIndexed = True

                ' Sorts the points of the series named "Series1" by their first Y value, smallest
                ' first. Traced: points A, B and C with Y values 7, 3 and 5 become B (3), C (5), A
                ' (7), and with indexed X, B is now drawn first. Only the points the series holds
                ' at this moment are reordered, and other series in Chart1, if any, keep their
                ' order.
                Chart1.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")

            Catch ex As Exception
                ' Shows only ex.Message, with no caption, owner or stack trace, so the user cannot
                ' tell which step or chart raised it. Once the box is closed the handler returns
                ' normally and the exception goes no further.
                System.Windows.Forms.MessageBox.Show(ex.Message)
            End Try
        ElseIf (Cbo_LoadTab.SelectedItem.ToString = "DateStrata-1") Then
            ' Tab "DateStrata-1" maps to Chart2, one chart number higher than the stratum number,
            ' because Chart1 belongs to the "DateStrata-All" tab. The steps and their order match
            ' the first branch, and a failure inside is again shown by the Catch.
            Try
                ' lstChartType is one control read by every branch, so its current text gates the
                ' assignment for Chart2 exactly as it does for Chart1, whatever type Chart2 is
                ' actually drawn with.
                Select Case lstChartType.Text
                    Case "Bar"
                        ' Traced: tab text "DateStrata-1" and chart type "Bar" lead here, and
                        ' Chart2's Series1 takes the X item as its X field; the Y item follows on
                        ' the next line.
                        Chart2.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart2.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Cylinder"
                        Chart2.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart2.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Point"
                        Chart2.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart2.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Bubble"
                        Chart2.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart2.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Line"
                        Chart2.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart2.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Spline"
                        Chart2.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart2.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Area"
                        Chart2.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart2.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "SplineArea"
                        Chart2.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart2.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Doughnut"
                        Chart2.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart2.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Pie"
                        Chart2.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart2.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Polar"
                        Chart2.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart2.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Funnel"
                        Chart2.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart2.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Pyramid"
                        Chart2.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart2.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Range"
                        Chart2.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart2.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "SplineRange"
                        Chart2.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart2.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "StepLine"
                        Chart2.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart2.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "FastLine"
                        Chart2.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart2.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Column"
                        Chart2.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart2.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                End Select
                ' Writing True again on every X-axis change leaves the flag as it was after the
                ' first run for Chart2.
                Chart2.Series("Series1").IsVisibleInLegend = "true"
                ' The three steps after End Select touch separate settings: legend visibility, X
                ' placement and point order. None of them reads the others, so their relative
                ' order does not change the outcome.
                Chart2.Series("Series1").IsXValueIndexed = True

                ' With a date X field, the Y sort undoes date order: days 1, 2 and 9 with Y values
                ' 40, 10 and 25 are drawn as day 2, day 9, day 1, evenly spaced because of
                ' indexing.
                Chart2.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")

            Catch ex As Exception
                ' Any exception in this branch, from the series lookups through the sort, ends
                ' here and the caller of the event never sees it. The combo box therefore keeps
                ' the new X selection even when Chart2 kept its old field names.
                System.Windows.Forms.MessageBox.Show(ex.Message)
            End Try

        ElseIf (Cbo_LoadTab.SelectedItem.ToString = "DateStrata-2") Then
            ' Reached only after the tab text has failed to equal "DateStrata-All" and
            ' "DateStrata-1". Each ElseIf converts SelectedItem to a string again, so this branch
            ' for Chart3 runs after three comparisons.
            Try
                ' Example: lstChartType reading "Doughnut" enters the ninth Case. Reading "Donut"
                ' matches none, so Chart3 keeps its old field names but is still indexed and
                ' sorted below.
                Select Case lstChartType.Text
                    Case "Bar"
                        Chart3.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart3.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Cylinder"
                        Chart3.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart3.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Point"
                        Chart3.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart3.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Bubble"
                        Chart3.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart3.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Line"
                        Chart3.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart3.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Spline"
                        Chart3.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart3.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Area"
                        Chart3.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart3.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "SplineArea"
                        Chart3.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart3.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Doughnut"
                        Chart3.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart3.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Pie"
                        Chart3.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart3.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Polar"
                        Chart3.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart3.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Funnel"
                        Chart3.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart3.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Pyramid"
                        Chart3.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart3.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Range"
                        Chart3.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart3.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "SplineRange"
                        Chart3.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart3.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "StepLine"
                        Chart3.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart3.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "FastLine"
                        Chart3.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart3.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Column"
                        Chart3.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart3.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                End Select
                ' Chart3's legend flag and indexing are written with the same values on each run,
                ' so repeated X-axis changes do not stack any effect. Only the field names and
                ' point order can differ between runs.
                Chart3.Series("Series1").IsVisibleInLegend = "true"
                Chart3.Series("Series1").IsXValueIndexed = True

                ' Ascending puts the lowest Y first, so Y values 12, 4 and 8 end as 4, 8, 12,
                ' where PointSortOrder.Descending would give 12, 8, 4. The "Y" argument picks the
                ' first Y value, and "Y2" would pick the second.
                Chart3.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")

            Catch ex As Exception
                ' After this message the If chain is already finished, since only one branch runs
                ' per event, and no other chart is tried in its place.
                System.Windows.Forms.MessageBox.Show(ex.Message)
            End Try

        ElseIf (Cbo_LoadTab.SelectedItem.ToString = "DateStrata-3") Then
            ' "DateStrata-3" goes to Chart4. A tab text such as "DateStrata-03" does not equal
            ' "DateStrata-3" under text comparison and falls through every branch.
            Try
                ' Example: "funnel" and "FUNNEL" both enter the "Funnel" Case, while "Funnel
                ' chart" does not, since the whole text must be equal.
                Select Case lstChartType.Text
                    Case "Bar"
                        Chart4.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart4.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Cylinder"
                        Chart4.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart4.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Point"
                        Chart4.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart4.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Bubble"
                        Chart4.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart4.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Line"
                        Chart4.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart4.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Spline"
                        Chart4.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart4.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Area"
                        Chart4.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart4.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "SplineArea"
                        Chart4.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart4.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Doughnut"
                        Chart4.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart4.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Pie"
                        Chart4.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart4.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Polar"
                        Chart4.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart4.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Funnel"
                        Chart4.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart4.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Pyramid"
                        Chart4.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart4.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Range"
                        Chart4.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart4.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "SplineRange"
                        Chart4.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart4.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "StepLine"
                        Chart4.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart4.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "FastLine"
                        Chart4.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart4.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Column"
                        Chart4.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart4.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                End Select
                ' Legend visibility is set even when no Case matched above, so Chart4's series is
                ' flagged for the legend whether or not its field names were just changed.
                Chart4.Series("Series1").IsVisibleInLegend = "true"
                Chart4.Series("Series1").IsXValueIndexed = True

                ' Sort reorders the Points collection itself, so afterwards a point's index no
                ' longer follows the order in which it was added. The third point, if it has the
                ' smallest Y, becomes index 0.
                Chart4.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")

            Catch ex As Exception
                System.Windows.Forms.MessageBox.Show(ex.Message)
            End Try

        ElseIf (Cbo_LoadTab.SelectedItem.ToString = "DateStrata-4") Then
            ' Tab "DateStrata-4" maps to Chart5, and this is the fifth test in the chain, reached
            ' after four earlier tab texts failed to match.
            Try
                ' The Select Case is keyed only on chart type text and no Case looks at the tab,
                ' so the same eighteen names gate Chart5 as every other chart.
                Select Case lstChartType.Text
                    Case "Bar"
                        Chart5.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart5.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Cylinder"
                        Chart5.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart5.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Point"
                        Chart5.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart5.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Bubble"
                        Chart5.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart5.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Line"
                        Chart5.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart5.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Spline"
                        Chart5.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart5.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Area"
                        Chart5.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart5.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "SplineArea"
                        Chart5.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart5.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Doughnut"
                        Chart5.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart5.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Pie"
                        Chart5.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart5.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Polar"
                        Chart5.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart5.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Funnel"
                        Chart5.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart5.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Pyramid"
                        Chart5.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart5.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Range"
                        Chart5.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart5.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "SplineRange"
                        Chart5.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart5.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "StepLine"
                        Chart5.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart5.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "FastLine"
                        Chart5.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart5.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Column"
                        Chart5.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart5.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                End Select
                Chart5.Series("Series1").IsVisibleInLegend = "true"
                Chart5.Series("Series1").IsXValueIndexed = True

                ' Sorting by Y with indexing on gives a ranked chart: categories with Y 30, 90 and
                ' 60 are drawn in the order 30, 60, 90, so the smallest value comes first.
                Chart5.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")

            Catch ex As Exception
                ' The message goes through the fully qualified System.Windows.Forms.MessageBox,
                ' and its return value, the button pressed, is discarded.
                System.Windows.Forms.MessageBox.Show(ex.Message)
            End Try

        ElseIf (Cbo_LoadTab.SelectedItem.ToString = "DateStrata-5") Then
            ' "DateStrata-5" maps to Chart6. A tab whose text matches none of the eleven strings,
            ' for example "DateStrata-10", runs no branch at all and raises no message.
            Try
                ' Each Case sets X before Y, so if the X assignment throws, the Y field keeps its
                ' old name for Chart6.
                Select Case lstChartType.Text
                    Case "Bar"
                        Chart6.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart6.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Cylinder"
                        Chart6.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart6.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Point"
                        Chart6.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart6.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Bubble"
                        Chart6.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart6.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Line"
                        Chart6.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart6.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Spline"
                        Chart6.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart6.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Area"
                        Chart6.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart6.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "SplineArea"
                        Chart6.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart6.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Doughnut"
                        Chart6.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart6.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Pie"
                        Chart6.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart6.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Polar"
                        Chart6.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart6.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Funnel"
                        Chart6.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart6.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Pyramid"
                        Chart6.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart6.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Range"
                        Chart6.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart6.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "SplineRange"
                        Chart6.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart6.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "StepLine"
                        Chart6.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart6.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "FastLine"
                        Chart6.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart6.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Column"
                        Chart6.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart6.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                End Select
                ' For Chart6 the literal "true" converts to True on each run, and the conversion
                ' cannot fail for this fixed text.
                Chart6.Series("Series1").IsVisibleInLegend = "true"
                Chart6.Series("Series1").IsXValueIndexed = True

                ' The sort names "Series1" by string, apart from the lookups above. If this
                ' chart's series had another name, those lookups would throw first and the sort
                ' would not be reached.
                Chart6.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")

            Catch ex As Exception
                System.Windows.Forms.MessageBox.Show(ex.Message)
            End Try

        ElseIf (Cbo_LoadTab.SelectedItem.ToString = "DateStrata-6") Then

            ' Tab "DateStrata-6" selects Chart7, reached after six failed comparisons of the tab
            ' text.
            Try
                ' If lstChartType has no selection, its Text may be empty, which matches no Case
                ' here. Chart7 then keeps the field names from its last successful run.
                Select Case lstChartType.Text
                    Case "Bar"
                        Chart7.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart7.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Cylinder"
                        Chart7.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart7.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Point"
                        Chart7.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart7.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Bubble"
                        Chart7.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart7.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Line"
                        Chart7.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart7.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Spline"
                        Chart7.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart7.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Area"
                        Chart7.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart7.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "SplineArea"
                        Chart7.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart7.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Doughnut"
                        Chart7.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart7.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Pie"
                        Chart7.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart7.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Polar"
                        Chart7.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart7.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Funnel"
                        Chart7.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart7.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Pyramid"
                        Chart7.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart7.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Range"
                        Chart7.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart7.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "SplineRange"
                        Chart7.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart7.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "StepLine"
                        Chart7.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart7.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "FastLine"
                        Chart7.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart7.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Column"
                        Chart7.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart7.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                End Select
                Chart7.Series("Series1").IsVisibleInLegend = "true"
                ' Indexing for Chart7 means two points with the same X value are drawn at separate
                ' consecutive positions rather than on one spot.
                Chart7.Series("Series1").IsXValueIndexed = True

                ' Example for Chart7: four points with Y values 5, 5, 2 and 9 are reordered so the
                ' point with 2 comes first and 9 last, with the two points of 5 between them.
                Chart7.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")

            Catch ex As Exception
                ' Without this Catch the exception would travel up out of the event handler into
                ' the WinForms message loop; here it stops at the message box.
                System.Windows.Forms.MessageBox.Show(ex.Message)
            End Try

        ElseIf (Cbo_LoadTab.SelectedItem.ToString = "DateStrata-7") Then
            ' Tab "DateStrata-7" selects Chart8. The test uses ToString of the selected object, so
            ' any item whose ToString returns this text matches, even if it is not a String.
            Try
                ' Example: lstChartType "Column" reaches the last Case after seventeen failed
                ' comparisons. The order of the Cases has no effect on the result, since all their
                ' bodies are the same.
                Select Case lstChartType.Text
                    Case "Bar"
                        Chart8.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart8.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Cylinder"
                        Chart8.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart8.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Point"
                        Chart8.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart8.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Bubble"
                        Chart8.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart8.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Line"
                        Chart8.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart8.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Spline"
                        Chart8.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart8.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Area"
                        Chart8.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart8.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "SplineArea"
                        Chart8.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart8.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Doughnut"
                        Chart8.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart8.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Pie"
                        Chart8.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart8.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Polar"
                        Chart8.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart8.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Funnel"
                        Chart8.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart8.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Pyramid"
                        Chart8.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart8.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Range"
                        Chart8.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart8.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "SplineRange"
                        Chart8.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart8.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "StepLine"
                        Chart8.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart8.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "FastLine"
                        Chart8.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart8.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Column"
                        Chart8.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart8.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                End Select
                Chart8.Series("Series1").IsVisibleInLegend = "true"
                Chart8.Series("Series1").IsXValueIndexed = True

                ' Chart8's points are sorted even when this event changed only the X field.
                ' Sorting by Y gives the same order whichever field was chosen for X, as long as
                ' the points' Y values are unchanged.
                Chart8.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")

            Catch ex As Exception
                System.Windows.Forms.MessageBox.Show(ex.Message)
            End Try

        ElseIf (Cbo_LoadTab.SelectedItem.ToString = "DateStrata-8") Then
            ' Tab "DateStrata-8" selects Chart9 and is the ninth test in the chain.
            Try
                ' Each Case body here sets Chart9's fields, and "Range" and "SplineRange" lead to
                ' the same single-field assignment as "Line".
                Select Case lstChartType.Text
                    Case "Bar"
                        Chart9.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart9.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Cylinder"
                        Chart9.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart9.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Point"
                        Chart9.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart9.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Bubble"
                        Chart9.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart9.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Line"
                        Chart9.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart9.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Spline"
                        Chart9.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart9.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Area"
                        Chart9.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart9.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "SplineArea"
                        Chart9.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart9.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Doughnut"
                        Chart9.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart9.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Pie"
                        Chart9.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart9.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Polar"
                        Chart9.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart9.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Funnel"
                        Chart9.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart9.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Pyramid"
                        Chart9.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart9.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Range"
                        Chart9.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart9.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "SplineRange"
                        Chart9.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart9.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "StepLine"
                        Chart9.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart9.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "FastLine"
                        Chart9.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart9.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Column"
                        Chart9.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart9.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                End Select
                Chart9.Series("Series1").IsVisibleInLegend = "true"
                ' With indexing, Chart9 draws one slot per point, so five points give five evenly
                ' spaced positions numbered 1 to 5, whatever their X values.
                Chart9.Series("Series1").IsXValueIndexed = True

                ' Example: Y values 0, -3 and 4 sort to -3, 0, 4, so negative values come before
                ' zero in ascending order.
                Chart9.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")

            Catch ex As Exception
                ' The Catch takes every Exception type, so a failure here shows the same kind of
                ' box whatever its cause.
                System.Windows.Forms.MessageBox.Show(ex.Message)
            End Try

        ElseIf (Cbo_LoadTab.SelectedItem.ToString = "DateStrata-9") Then
            ' Tab "DateStrata-9" selects Chart10, the last numbered stratum. A tab text
            ' "DateStrata-10" would not reach here, because the comparison is equality, not a
            ' prefix test.
            Try
                ' Example: with "Pyramid" selected, the thirteenth Case runs and sets Chart10's X
                ' and Y fields from the two combo boxes.
                Select Case lstChartType.Text
                    Case "Bar"
                        Chart10.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart10.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Cylinder"
                        Chart10.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart10.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Point"
                        Chart10.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart10.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Bubble"
                        Chart10.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart10.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Line"
                        Chart10.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart10.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Spline"
                        Chart10.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart10.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Area"
                        Chart10.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart10.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "SplineArea"
                        Chart10.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart10.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Doughnut"
                        Chart10.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart10.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Pie"
                        Chart10.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart10.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Polar"
                        Chart10.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart10.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Funnel"
                        Chart10.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart10.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Pyramid"
                        Chart10.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart10.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Range"
                        Chart10.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart10.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "SplineRange"
                        Chart10.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart10.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "StepLine"
                        Chart10.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart10.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "FastLine"
                        Chart10.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart10.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Column"
                        Chart10.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart10.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                End Select
                Chart10.Series("Series1").IsVisibleInLegend = "true"
                ' Once this is set, Chart10's X positions come from point order, so the sort that
                ' follows decides which point stands first.
                Chart10.Series("Series1").IsXValueIndexed = True

                ' The sort runs on Chart10 even if an earlier step in the branch changed nothing,
                ' such as when no Case matched, so every X-axis change re-sorts the current
                ' points.
                Chart10.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")

            Catch ex As Exception
                System.Windows.Forms.MessageBox.Show(ex.Message)
            End Try
        ElseIf (Cbo_LoadTab.SelectedItem.ToString = "Statistics") Then

            ' Tab "Statistics" selects Chart11, the only tab not named DateStrata. It is tested
            ' last, so it is reached after ten failed comparisons, and any other tab text ends the
            ' If with no chart changed.
            Try
                ' Example: with "Area" selected, the seventh Case sets Chart11's fields, and the
                ' steps after End Select then index and sort its current points.
                Select Case lstChartType.Text
                    Case "Bar"
                        Chart11.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart11.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Cylinder"
                        Chart11.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart11.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Point"
                        Chart11.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart11.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Bubble"
                        Chart11.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart11.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Line"
                        Chart11.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart11.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Spline"
                        Chart11.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart11.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Area"
                        Chart11.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart11.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "SplineArea"
                        Chart11.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart11.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Doughnut"
                        Chart11.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart11.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Pie"
                        Chart11.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart11.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Polar"
                        Chart11.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart11.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Funnel"
                        Chart11.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart11.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Pyramid"
                        Chart11.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart11.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Range"
                        Chart11.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart11.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "SplineRange"
                        Chart11.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart11.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "StepLine"
                        Chart11.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart11.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "FastLine"
                        Chart11.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart11.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Column"
                        Chart11.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart11.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                End Select

                ' Reached only when the Select Case above finished without an exception, and the
                ' assignment to Chart11 uses the same string conversion as every other branch.
                Chart11.Series("Series1").IsVisibleInLegend = "true"
                Chart11.Series("Series1").IsXValueIndexed = True

                ' This sort is the last step of the last branch: the handler then returns, and
                ' Chart11's points stay in ascending Y order until they are reloaded or sorted
                ' again.
                Chart11.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")

            Catch ex As Exception
                ' Failures on the Statistics chart are reported the same way, by message text
                ' only, and the handler then ends with no further branch to try.
                System.Windows.Forms.MessageBox.Show(ex.Message)
            End Try
        End If

    End Sub


End Class

' Rebinds and reorders one chart of the results form whenever the X-axis selection changes. The
' tab chosen in Cbo_LoadTab picks the chart. "CharStrata-All" maps to Chart1, "CharStrata-N" maps
' to Chart N+1 for N from 1 to 9, and "Statistics" maps to Chart11. For that chart, the column
' names selected in CboXAxis and CboYAxis are written to its "Series1" as X and Y members. Legend
' display and X indexing are then switched on, and the points are sorted by Y, smallest first.
' Option Compare Text makes every string test here case-insensitive, so "bar" and "Bar" pick the
' same Case.
Option Compare Text

Imports System.Windows.Forms.DataVisualization.Charting
Imports WINCER_GRD
Imports WINCER_PF

Partial Public Class Frm_CharacterAnalysisResult
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on each change of CboXAxis's selected index, including changes made from code. It
    ''' ignores sender and e, and every decision comes from the current state of Cbo_LoadTab,
    ''' lstChartType, CboXAxis and CboYAxis. The Handles clause ties it to CboXAxis only, so the Y
    ''' member it writes is whatever CboYAxis holds at that moment. Choosing the same X item again
    ''' leaves the index unchanged and raises no event, so no rebinding or re-sort happens then.
    ''' </summary>
    Private Sub CboXAxis_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CboXAxis.SelectedIndexChanged

        ' Each ElseIf calls SelectedItem.ToString() again on the same tab selection, and the first
        ' equal string wins. A tab name outside the eleven tested here falls through every branch,
        ' and the method ends without touching any chart. These tests sit outside every Try, so an
        ' exception raised while reading the tab, such as calling ToString on a SelectedItem of
        ' Nothing, is not caught by the Catch blocks below. Under Option Compare Text,
        ' "charstrata-all" matches here too.
        If Cbo_LoadTab.SelectedItem.ToString() = "CharStrata-All" Then
            ' One Try covers everything from the first Series lookup to the sort, and its Catch
            ' shows the error. If a step throws, for example because no series is named "Series1"
            ' or the Y item cannot be cast to String, the later steps are skipped and the error
            ' message is shown. The chart then keeps whatever the earlier lines already set.
            Try
                ' The Select only decides whether the two members are written. All eighteen Case
                ' branches hold the same two assignments, and none of them sets the series'
                ' ChartType. When lstChartType.Text matches no name, no member is written. The
                ' legend, indexing and sort steps after End Select still run on the series as it
                ' already stands.
                Select Case lstChartType.Text
                    ' Example: tab "CharStrata-All", chart type "Bar", X item "Region", Y item
                    ' "Count". This Case writes "Region" as the X member and "Count" as the Y
                    ' member of Chart1's Series1. The lines after End Select then index the series
                    ' and sort its points by Y.
                    Case "Bar"
                        ' XValueMember is a String while SelectedItem is an Object, so the item is
                        ' converted to String at run time. When CboXAxis has no selected item, for
                        ' example after its index drops to -1, the X member receives Nothing. An
                        ' item with no String conversion throws here, before the Y line runs.
                        Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        ' A single column name gives each point one Y value, which is the value
                        ' the later sort on "Y" compares. CType of Nothing gives Nothing. An item
                        ' with no String conversion throws InvalidCastException, which the Catch
                        ' below reports.
                        Chart1.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Cylinder"
                        Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart1.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Point"
                        Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart1.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Bubble"
                        Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart1.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    ' Line, Spline, StepLine and FastLine all reach the same two assignments. This
                    ' handler sets no ChartType, so the drawing style stays whatever the series
                    ' already has.
                    Case "Line"
                        Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart1.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Spline"
                        Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart1.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Area"
                        Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart1.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "SplineArea"
                        Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart1.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    ' Doughnut, Pie, Funnel and Pyramid get the same X and Y members as the
                    ' axis-based types. For them, the sort below decides the order of the points
                    ' inside the series.
                    Case "Doughnut"
                        Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart1.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Pie"
                        Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart1.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Polar"
                        Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart1.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Funnel"
                        Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart1.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Pyramid"
                        Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart1.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    ' Range and SplineRange also receive just the one Y column named by CboYAxis,
                    ' like every other name in this list.
                    Case "Range"
                        Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart1.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "SplineRange"
                        Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart1.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "StepLine"
                        Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart1.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "FastLine"
                        Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart1.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    ' Column is the last name tested. A chart type added to lstChartType needs its
                    ' own Case in every branch. Without one, it falls through to the steps after
                    ' End Select with the members left as they were.
                    Case "Column"
                        Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart1.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                End Select
                ' IsVisibleInLegend is a Boolean, so the string "true" is converted at run time
                ' and sets it to True. This line runs whether or not a Case matched, so Series1
                ' appears in the legend even when the members were not rewritten.
                Chart1.Series("Series1").IsVisibleInLegend = "true"
                ' With X values indexed, points are placed by their position in the series, one
                ' slot each, and not by their X value. This is what lets the sort on the next line
                ' change the left-to-right order. Example: points (A, 5), (B, 2) and (C, 9) sort
                ' to B, A, C. They are drawn in slots 1, 2 and 3, with Y rising 2, 5, 9.
                Chart1.Series("Series1").IsXValueIndexed = True
                ' Sort reorders the points already held by Series1 in place, comparing the first Y
                ' value with the smallest first. The third argument names the series, so it must
                ' stay the same name the indexer above uses. Only this series is reordered; any
                ' other series of Chart1 keeps its order. A series with no points has nothing to
                ' reorder.
                Chart1.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")
            Catch ex As Exception
                ' Only the message text is shown, not the exception type. The box is modal, so the
                ' handler returns after the user closes it, and no exception escapes this method
                ' to its caller.
                System.Windows.Forms.MessageBox.Show(ex.Message)
            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "CharStrata-1" Then
            ' "CharStrata-1" drives Chart2, one number higher than the tab suffix. The Catch
            ' below applies to this chart alone, so a failure here leaves Chart1 and the rest
            ' untouched.
            Try
                ' Apart from the chart name, this block is identical to the Chart1 block. A change
                ' to the Case list or to the steps after it has to be repeated in every branch,
                ' Chart1 through Chart11, to keep the charts acting alike.
                Select Case lstChartType.Text
                    Case "Bar"
                        ' Each line looks up Series1 by name again. Renaming the series of Chart2
                        ' means changing every indexer in this block as well as the series name
                        ' passed to Sort.
                        Chart2.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart2.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Cylinder"
                        Chart2.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart2.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Point"
                        Chart2.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart2.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Bubble"
                        Chart2.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart2.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Line"
                        Chart2.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart2.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Spline"
                        Chart2.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart2.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Area"
                        Chart2.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart2.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "SplineArea"
                        Chart2.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart2.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Doughnut"
                        Chart2.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart2.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Pie"
                        Chart2.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart2.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Polar"
                        Chart2.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart2.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Funnel"
                        Chart2.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart2.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Pyramid"
                        Chart2.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart2.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Range"
                        Chart2.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart2.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "SplineRange"
                        Chart2.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart2.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "StepLine"
                        Chart2.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart2.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "FastLine"
                        Chart2.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart2.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Column"
                        Chart2.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart2.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                End Select
                Chart2.Series("Series1").IsVisibleInLegend = "true"
                Chart2.Series("Series1").IsXValueIndexed = True
                ' Points end up ordered by Y, smallest first. Example: Y values 40, 10 and 25
                ' become 10, 25, 40, and because X is indexed they show in that order from left to
                ' right on Chart2.
                Chart2.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")
            Catch ex As Exception
                System.Windows.Forms.MessageBox.Show(ex.Message)
            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "CharStrata-2" Then
            ' "CharStrata-2" drives Chart3. A failed Series lookup or cast stops this chart's
            ' update, shows the error and leaves its earlier members in place.
            Try
                ' As in every branch, the chart type name only decides whether a Case matches.
                ' "Spline" and "Column" here give Chart3 exactly the same X and Y members.
                Select Case lstChartType.Text
                    Case "Bar"
                        Chart3.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart3.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Cylinder"
                        Chart3.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart3.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Point"
                        Chart3.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart3.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Bubble"
                        Chart3.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart3.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Line"
                        Chart3.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart3.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Spline"
                        Chart3.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart3.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Area"
                        Chart3.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart3.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "SplineArea"
                        Chart3.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart3.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Doughnut"
                        Chart3.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart3.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Pie"
                        Chart3.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart3.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Polar"
                        Chart3.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart3.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Funnel"
                        Chart3.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart3.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Pyramid"
                        Chart3.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart3.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Range"
                        Chart3.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart3.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "SplineRange"
                        Chart3.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart3.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "StepLine"
                        Chart3.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart3.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "FastLine"
                        Chart3.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart3.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Column"
                        Chart3.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart3.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                End Select
                ' Legend visibility is set on each run, not only after a matched Case, so an
                ' unmatched chart type still leaves Series1 shown in Chart3's legend.
                Chart3.Series("Series1").IsVisibleInLegend = "true"
                Chart3.Series("Series1").IsXValueIndexed = True
                ' Re-sorting on each X change keeps the order consistent: points already in
                ' ascending Y stay in ascending Y. Points rebound in a new order are brought back
                ' into ascending Y here.
                Chart3.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")
            Catch ex As Exception
                System.Windows.Forms.MessageBox.Show(ex.Message)
            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "CharStrata-3" Then
            ' "CharStrata-3" drives Chart4. Only this chart is touched, and the Catch reports
            ' any failure from the steps below.
            Try
                ' Example: tab "CharStrata-3" with chart type "Pie" takes the Pie Case and binds
                ' Chart4's Series1 to the chosen X and Y columns. It then indexes and sorts that
                ' series, and Chart1 through Chart3 and Chart5 through Chart11 are left as they
                ' were.
                Select Case lstChartType.Text
                    Case "Bar"
                        Chart4.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart4.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Cylinder"
                        Chart4.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart4.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Point"
                        Chart4.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart4.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Bubble"
                        Chart4.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart4.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Line"
                        Chart4.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart4.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Spline"
                        Chart4.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart4.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Area"
                        Chart4.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart4.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "SplineArea"
                        Chart4.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart4.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Doughnut"
                        Chart4.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart4.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Pie"
                        Chart4.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart4.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Polar"
                        Chart4.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart4.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Funnel"
                        Chart4.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart4.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Pyramid"
                        Chart4.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart4.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Range"
                        Chart4.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart4.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "SplineRange"
                        Chart4.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart4.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "StepLine"
                        Chart4.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart4.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "FastLine"
                        Chart4.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart4.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Column"
                        Chart4.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart4.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                End Select
                Chart4.Series("Series1").IsVisibleInLegend = "true"
                Chart4.Series("Series1").IsXValueIndexed = True
                ' The series name is passed as the string "Series1" here as well, so Chart4 must
                ' hold a series of exactly that name for the sort to find it.
                Chart4.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")
            Catch ex As Exception
                System.Windows.Forms.MessageBox.Show(ex.Message)
            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "CharStrata-4" Then
            ' Tab "CharStrata-4" drives Chart5, again one number above the tab suffix. A failure
            ' in the series lookup, in either conversion or in the sort is caught here. The
            ' message is shown, and Chart5 keeps the members set before the failing line.
            Try
                Select Case lstChartType.Text
                    Case "Bar"
                        ' XValueMember is written before YValueMembers. A Y item that cannot
                        ' become a String therefore throws after the X member has already changed,
                        ' leaving Chart5 with the new X member and its old Y member.
                        Chart5.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart5.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Cylinder"
                        Chart5.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart5.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Point"
                        Chart5.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart5.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Bubble"
                        Chart5.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart5.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Line"
                        Chart5.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart5.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Spline"
                        Chart5.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart5.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Area"
                        Chart5.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart5.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "SplineArea"
                        Chart5.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart5.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Doughnut"
                        Chart5.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart5.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Pie"
                        Chart5.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart5.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Polar"
                        Chart5.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart5.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Funnel"
                        Chart5.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart5.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Pyramid"
                        Chart5.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart5.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Range"
                        Chart5.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart5.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "SplineRange"
                        Chart5.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart5.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "StepLine"
                        Chart5.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart5.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "FastLine"
                        Chart5.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart5.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Column"
                        Chart5.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart5.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                End Select
                Chart5.Series("Series1").IsVisibleInLegend = "true"
                Chart5.Series("Series1").IsXValueIndexed = True
                ' After this sort, index 0 of Chart5's Series1 holds the point with the smallest Y
                ' value. Any code that reads the points by index sees them in this sorted order.
                Chart5.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")
            Catch ex As Exception
                System.Windows.Forms.MessageBox.Show(ex.Message)
            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "CharStrata-5" Then
            ' "CharStrata-5" drives Chart6. Failures end this Try with an error message and leave
            ' the later steps for Chart6 undone.
            Try
                ' Case tests use text comparison, so a chart type written "funnel" or "FUNNEL"
                ' still matches "Funnel" here, as in every branch.
                Select Case lstChartType.Text
                    Case "Bar"
                        Chart6.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart6.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Cylinder"
                        Chart6.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart6.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Point"
                        Chart6.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart6.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Bubble"
                        Chart6.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart6.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Line"
                        Chart6.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart6.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Spline"
                        Chart6.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart6.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Area"
                        Chart6.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart6.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "SplineArea"
                        Chart6.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart6.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Doughnut"
                        Chart6.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart6.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Pie"
                        Chart6.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart6.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Polar"
                        Chart6.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart6.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Funnel"
                        Chart6.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart6.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Pyramid"
                        Chart6.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart6.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Range"
                        Chart6.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart6.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "SplineRange"
                        Chart6.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart6.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "StepLine"
                        Chart6.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart6.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "FastLine"
                        Chart6.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart6.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Column"
                        Chart6.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart6.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                End Select
                Chart6.Series("Series1").IsVisibleInLegend = "true"
                ' Indexing is set to True on every run and is never turned off in this method, so
                ' Chart6 stays indexed after its first update through this handler.
                Chart6.Series("Series1").IsXValueIndexed = True
                Chart6.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")
            Catch ex As Exception
                System.Windows.Forms.MessageBox.Show(ex.Message)
            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "CharStrata-6" Then
            ' Tab "CharStrata-6" drives Chart7. Its Catch reports failures for this chart only,
            ' and the other charts are not read or changed in this branch.
            Try
                Select Case lstChartType.Text
                    Case "Bar"
                        ' SelectedItem is read again on each line rather than stored, so the X and
                        ' Y members come from the two combos exactly as they stand when this
                        ' branch runs.
                        Chart7.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart7.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Cylinder"
                        Chart7.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart7.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Point"
                        Chart7.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart7.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Bubble"
                        Chart7.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart7.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Line"
                        Chart7.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart7.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Spline"
                        Chart7.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart7.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Area"
                        Chart7.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart7.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "SplineArea"
                        Chart7.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart7.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Doughnut"
                        Chart7.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart7.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Pie"
                        Chart7.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart7.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Polar"
                        Chart7.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart7.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Funnel"
                        Chart7.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart7.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Pyramid"
                        Chart7.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart7.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Range"
                        Chart7.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart7.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "SplineRange"
                        Chart7.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart7.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "StepLine"
                        Chart7.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart7.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "FastLine"
                        Chart7.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart7.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Column"
                        Chart7.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart7.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                End Select
                Chart7.Series("Series1").IsVisibleInLegend = "true"
                Chart7.Series("Series1").IsXValueIndexed = True
                ' Example: X items P, Q and R with Y values 7, 3 and 5 leave Chart7 with points Q,
                ' R, P at indexes 0, 1 and 2.
                Chart7.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")
            Catch ex As Exception
                ' The box is shown on the thread this WinForms event runs on, so the form does not
                ' respond until the message is dismissed.
                System.Windows.Forms.MessageBox.Show(ex.Message)
            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "CharStrata-7" Then
            ' "CharStrata-7" drives Chart8. Errors from the lookup or casts are reported by the
            ' Catch.
            Try
                ' Bubble, Range and SplineRange get one Y column here like every other type,
                ' because each Case body in this Select is the same.
                Select Case lstChartType.Text
                    Case "Bar"
                        Chart8.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart8.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Cylinder"
                        Chart8.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart8.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Point"
                        Chart8.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart8.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Bubble"
                        Chart8.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart8.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Line"
                        Chart8.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart8.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Spline"
                        Chart8.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart8.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Area"
                        Chart8.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart8.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "SplineArea"
                        Chart8.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart8.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Doughnut"
                        Chart8.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart8.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Pie"
                        Chart8.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart8.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Polar"
                        Chart8.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart8.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Funnel"
                        Chart8.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart8.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Pyramid"
                        Chart8.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart8.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Range"
                        Chart8.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart8.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "SplineRange"
                        Chart8.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart8.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "StepLine"
                        Chart8.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart8.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "FastLine"
                        Chart8.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart8.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Column"
                        Chart8.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart8.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                End Select
                Chart8.Series("Series1").IsVisibleInLegend = "true"
                Chart8.Series("Series1").IsXValueIndexed = True
                ' Sort compares only the first Y value, given as "Y". The X member chosen on
                ' CboXAxis has no effect on the resulting order of Chart8's points.
                Chart8.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")
            Catch ex As Exception
                System.Windows.Forms.MessageBox.Show(ex.Message)
            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "CharStrata-8" Then
            ' Tab "CharStrata-8" drives Chart9. Each step below runs against Chart9 only, and any
            ' exception ends the block at the Catch.
            Try
                Select Case lstChartType.Text
                    Case "Bar"
                        ' Example: tab "CharStrata-8", type "StepLine", X item "Month", Y item
                        ' "Total". The StepLine Case writes "Month" and "Total" to Chart9's
                        ' Series1, and the steps after End Select index it and sort it by Total.
                        Chart9.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart9.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Cylinder"
                        Chart9.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart9.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Point"
                        Chart9.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart9.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Bubble"
                        Chart9.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart9.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Line"
                        Chart9.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart9.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Spline"
                        Chart9.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart9.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Area"
                        Chart9.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart9.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "SplineArea"
                        Chart9.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart9.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Doughnut"
                        Chart9.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart9.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Pie"
                        Chart9.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart9.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Polar"
                        Chart9.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart9.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Funnel"
                        Chart9.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart9.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Pyramid"
                        Chart9.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart9.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Range"
                        Chart9.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart9.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "SplineRange"
                        Chart9.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart9.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "StepLine"
                        Chart9.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart9.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "FastLine"
                        Chart9.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart9.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Column"
                        Chart9.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart9.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                End Select
                Chart9.Series("Series1").IsVisibleInLegend = "true"
                Chart9.Series("Series1").IsXValueIndexed = True
                ' The sort runs after the members are written, so it acts on the points Chart9's
                ' Series1 holds at this moment.
                Chart9.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")
            Catch ex As Exception
                System.Windows.Forms.MessageBox.Show(ex.Message)
            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "CharStrata-9" Then
            ' Tab "CharStrata-9" is the highest numbered tab tested here and drives Chart10,
            ' following the same tab-plus-one rule as the branches above.
            Try
                ' Like every branch, this Select on lstChartType.Text either writes both members
                ' or writes neither; no Case writes only one of them.
                Select Case lstChartType.Text
                    Case "Bar"
                        Chart10.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart10.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Cylinder"
                        Chart10.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart10.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Point"
                        Chart10.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart10.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Bubble"
                        Chart10.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart10.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Line"
                        Chart10.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart10.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Spline"
                        Chart10.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart10.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Area"
                        Chart10.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart10.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "SplineArea"
                        Chart10.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart10.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Doughnut"
                        Chart10.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart10.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Pie"
                        Chart10.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart10.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Polar"
                        Chart10.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart10.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Funnel"
                        Chart10.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart10.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Pyramid"
                        Chart10.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart10.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Range"
                        Chart10.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart10.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "SplineRange"
                        Chart10.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart10.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "StepLine"
                        Chart10.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart10.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "FastLine"
                        Chart10.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart10.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Column"
                        Chart10.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart10.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                End Select
                ' Set from the string "true", the same as in every other branch, so Chart10's
                ' Series1 is listed in its legend after each run.
                Chart10.Series("Series1").IsVisibleInLegend = "true"
                Chart10.Series("Series1").IsXValueIndexed = True
                ' Sorted ascending on the first Y value. With one point or none, Chart10's series
                ' order cannot change.
                Chart10.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")
            Catch ex As Exception
                System.Windows.Forms.MessageBox.Show(ex.Message)
            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Statistics" Then
            ' The "Statistics" tab breaks the numbering rule and drives Chart11, the last chart
            ' this method touches. It runs the same steps as the CharStrata branches.
            Try
                ' A chart type added for the Statistics view needs a Case here, as in the other
                ' branches. Without one, it reaches the legend, indexing and sort steps with
                ' Chart11's members unchanged.
                Select Case lstChartType.Text
                    Case "Bar"
                        ' Example: tab "Statistics", type "Area", X item "Group", Y item "Mean".
                        ' Chart11's Series1 takes "Group" as its X member and "Mean" as its Y
                        ' member.
                        Chart11.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart11.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Cylinder"
                        Chart11.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart11.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Point"
                        Chart11.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart11.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Bubble"
                        Chart11.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart11.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Line"
                        Chart11.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart11.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Spline"
                        Chart11.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart11.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Area"
                        Chart11.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart11.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "SplineArea"
                        Chart11.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart11.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Doughnut"
                        Chart11.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart11.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Pie"
                        Chart11.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart11.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Polar"
                        Chart11.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart11.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Funnel"
                        Chart11.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart11.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Pyramid"
                        Chart11.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart11.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Range"
                        Chart11.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart11.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "SplineRange"
                        Chart11.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart11.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "StepLine"
                        Chart11.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart11.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "FastLine"
                        Chart11.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart11.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                    Case "Column"
                        Chart11.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart11.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                End Select
                Chart11.Series("Series1").IsVisibleInLegend = "true"
                ' Once indexed, Chart11 places its points one slot apart in series order. The sort
                ' on the next line therefore decides their order from left to right.
                Chart11.Series("Series1").IsXValueIndexed = True
                ' This is the last step for Chart11. On success no message is shown, and the
                ' method ends after End If.
                Chart11.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")
            Catch ex As Exception
                ' Shows only the exception's message and then returns. Chart11 keeps whatever the
                ' lines before the failure had already set.
                System.Windows.Forms.MessageBox.Show(ex.Message)
            End Try
        End If

    End Sub

End Class

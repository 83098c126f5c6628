' Rebinds one of fourteen charts on the form to the field names picked in CboXAxis and CboYAxis
' whenever the X-axis choice changes, then shows the series in the legend, switches it to indexed
' X positions and sorts its points by ascending Y. The text of Cbo_LoadTab picks the chart: "All"
' goes to Chart1, "Jan" through "Dec" go to Chart2 through Chart13 in calendar order, and
' "Statistics" goes to Chart14. Any other text leaves every chart untouched. The text of
' lstChartType only decides whether the two binding assignments run, because all eighteen listed
' chart types set the same two properties. Every chart is reached through its series named
' "Series1", and each branch shows its own errors in a message box. Option Compare Text makes
' every string comparison here ignore letter case, in the If chain and in each Select Case alike,
' so "jan" or "BAR" take the same branches as "Jan" and "Bar".
Option Compare Text

Imports WINCER_GRD
Imports Microsoft.VisualBasic
Imports System
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms
Imports System.Data.SqlClient

Imports System.Drawing.Printing
Imports System.Drawing.Text
Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class Frm_Monthly_Analysis_Result
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs whenever CboXAxis.SelectedIndex changes, whether the user or code changes it. This
    ''' Handles clause lists only CboXAxis, so a change to CboYAxis alone does not run this method,
    ''' though the current Y item is read and reapplied on every run. Cbo_LoadTab must have a
    ''' selected item at that point, because its SelectedItem.ToString is evaluated before any Try
    ''' block.
    ''' </summary>
    Private Sub CboXAxis_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CboXAxis.SelectedIndexChanged
        ' Each test compares the tab picker's text with one fixed label, and the first match wins.
        ' ToString is called again in every ElseIf test, so reaching "Dec" takes thirteen calls.
        ' Under Option Compare Text an item reading "ALL" also lands here. Text that matches none
        ' of the fourteen labels falls through the whole chain, so no chart is changed and no
        ' message is shown.
        If Cbo_LoadTab.SelectedItem.ToString() = "All" Then
            ' The Catch below shows any exception in this block in a message box, and the steps
            ' after the failing line are skipped. The chart can then be left half
            ' updated, for example bound to new fields but not sorted. Each chart must hold a
            ' series named "Series1" for these lines to run.
            Try

                ' Selects on the control's Text. All eighteen cases below run the same two
                ' assignments, so this Select only acts as a filter. A type outside the list, or
                ' an empty Text, skips the rebind and goes straight to the legend, indexing and
                ' sort steps, which then work on Chart1's series as it already stands.
                Select Case lstChartType.Text
                    ' Case labels are compared as text under Option Compare Text, so "bar" or
                    ' "BAR" also enter this case. No two labels are equal, so each name reaches
                    ' exactly one case.
                    Case "Bar"
                        ' SelectedItem is an Object and is converted to String on assignment. That
                        ' works when the combo items are strings or simple values; for most other
                        ' item types the conversion throws InvalidCastException, which the Catch
                        ' below reports. The text names the data-source member that the series
                        ' takes its X values from when the chart binds.
                        Me.Chart1.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        ' YValueMembers takes a comma-separated list of member names, so one combo
                        ' item yields a single Y value per point, and that is the value the sort
                        ' below orders by. An item whose text contains commas would be read as
                        ' several member names.
                        Me.Chart1.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Cylinder"
                        Me.Chart1.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart1.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Point"
                        Me.Chart1.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart1.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    ' The chart type chosen in the list is not applied to the series anywhere in
                    ' this handler. This case, like every other, only rebinds X and Y, so Chart1's
                    ' series keeps whatever ChartType it already has.
                    Case "Bubble"
                        Me.Chart1.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart1.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Line"
                        Me.Chart1.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart1.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Spline"
                        Me.Chart1.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart1.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Area"
                        Me.Chart1.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart1.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                    Case "SplineArea"
                        Me.Chart1.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart1.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Doughnut"
                        Me.Chart1.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart1.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    ' Pie enters the same two assignments as the other types, and the handler sets
                    ' nothing specific to pie charts.
                    Case "Pie"
                        Me.Chart1.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart1.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Polar"
                        Me.Chart1.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart1.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Funnel"
                        Me.Chart1.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart1.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Pyramid"
                        Me.Chart1.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart1.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem


                    Case "Range"
                        Me.Chart1.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart1.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "SplineRange"
                        Me.Chart1.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart1.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                    Case "StepLine"
                        Me.Chart1.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart1.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem


                    Case "FastLine"
                        Me.Chart1.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart1.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                    ' Column is the last label. A type added to lstChartType but missing from
                    ' these cases would skip the rebind and go straight to the steps after End
                    ' Select.
                    Case "Column"
                        Me.Chart1.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart1.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                End Select



                ' CBool parses the string "true" as True, ignoring case, so this always turns the
                ' series' legend entry on, whatever state it had before.
                Me.Chart1.Series("Series1").IsVisibleInLegend = CBool("true")
                ' With indexed X values the chart places points at consecutive positions in
                ' collection order, so the sort on the next line changes the drawn order. For
                ' example, Y values 30, 10 and 20 at X "A", "B" and "C" are drawn B, C, A after
                ' sorting. Without indexing, numeric X values would keep each point at its own X
                ' no matter how the collection is ordered.
                Me.Chart1.Series("Series1").IsXValueIndexed = True
                ' Sorts the points that Series1 holds at the moment of the call, in place, by
                ' their first Y value with the smallest first. The "Y" key selects the first Y
                ' value, and the last argument names the series inside Chart1. Because the point
                ' collection itself is reordered, later code that reads points by index sees them
                ' in Y order rather than in data-source order.
                Me.Chart1.DataManipulator.Sort(DataVisualization.Charting.PointSortOrder.Ascending, "Y", "Series1")

            Catch ex As Exception
                ' Shows only the exception's message, captioned with the application's product
                ' name. Control then goes to the end of the If chain: nothing done before the
                ' failure is rolled back, and no other chart is touched.
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Jan" Then
            ' The "Jan" label selects Chart2. From here to "Dec", each month uses the chart
            ' numbered one above its place in the year, so Mar uses Chart4 and Dec uses Chart13.
            ' This Try covers only Chart2, so an exception here cannot stop or undo work on any
            ' other chart.
            Try

                ' lstChartType is the one list read by all fourteen branches, so the type picked
                ' there gates the rebind of whichever chart the tab picker selects. With Chart2
                ' chosen, a type outside the eighteen labels leaves Chart2's X and Y members as
                ' they were.
                Select Case lstChartType.Text
                    Case "Bar"
                        ' Both axis combo boxes are shared by every tab. After switching
                        ' Cbo_LoadTab from "All" to "Jan" and then changing the X axis, Chart2
                        ' takes the current X and Y picks, while Chart1 keeps the members it was
                        ' given on its last run.
                        Me.Chart2.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart2.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Cylinder"
                        Me.Chart2.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart2.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Point"
                        Me.Chart2.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart2.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Bubble"
                        Me.Chart2.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart2.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Line"
                        Me.Chart2.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart2.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Spline"
                        Me.Chart2.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart2.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Area"
                        Me.Chart2.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart2.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                    Case "SplineArea"
                        Me.Chart2.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart2.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Doughnut"
                        Me.Chart2.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart2.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Pie"
                        Me.Chart2.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart2.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Polar"
                        Me.Chart2.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart2.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Funnel"
                        Me.Chart2.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart2.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Pyramid"
                        Me.Chart2.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart2.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem


                    Case "Range"
                        Me.Chart2.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart2.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "SplineRange"
                        Me.Chart2.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart2.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                    Case "StepLine"
                        Me.Chart2.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart2.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem


                    Case "FastLine"
                        Me.Chart2.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart2.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                    Case "Column"
                        Me.Chart2.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart2.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                End Select

                ' Runs on every pass through this branch, whether or not a case above matched, so
                ' Chart2's legend entry is shown even when its members were not changed.
                Me.Chart2.Series("Series1").IsVisibleInLegend = CBool("true")
                ' Indexing is what lets the sort on the next line change Chart2's left-to-right
                ' order. With indexing off, points with numeric X values would stay at their X
                ' positions after sorting.
                Me.Chart2.Series("Series1").IsXValueIndexed = True
                ' Reorders Chart2's points by first Y value, smallest first. The series name is
                ' looked up in Chart2's own series collection, which no other chart shares.
                Me.Chart2.DataManipulator.Sort(DataVisualization.Charting.PointSortOrder.Ascending, "Y", "Series1")

            Catch ex As Exception
                ' Reports Chart2's failure in the same kind of message box as the other branches.
                ' The box shows only the exception text and does not name the chart that failed.
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try


        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Feb" Then
            ' The "Feb" label selects Chart3. If the chart type text matches none of the labels,
            ' this block still runs its last three steps on Chart3 and shows no message.
            Try

                ' The case labels here match those in every other branch. A type added to
                ' lstChartType therefore has to be added to all fourteen Select blocks before it
                ' rebinds on every tab.
                Select Case lstChartType.Text
                    Case "Bar"
                        Me.Chart3.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart3.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Cylinder"
                        Me.Chart3.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart3.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Point"
                        Me.Chart3.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart3.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Bubble"
                        Me.Chart3.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart3.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Line"
                        Me.Chart3.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart3.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Spline"
                        Me.Chart3.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart3.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Area"
                        Me.Chart3.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart3.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                    Case "SplineArea"
                        Me.Chart3.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart3.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    ' Doughnut runs the same two assignments as the other types, and this handler
                    ' sets nothing specific to it on Chart3.
                    Case "Doughnut"
                        Me.Chart3.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart3.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Pie"
                        Me.Chart3.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart3.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Polar"
                        Me.Chart3.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart3.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Funnel"
                        Me.Chart3.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart3.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Pyramid"
                        Me.Chart3.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart3.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem


                    Case "Range"
                        Me.Chart3.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart3.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "SplineRange"
                        Me.Chart3.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart3.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                    Case "StepLine"
                        Me.Chart3.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart3.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem


                    Case "FastLine"
                        Me.Chart3.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart3.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                    Case "Column"
                        Me.Chart3.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart3.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                End Select

                ' Forces Chart3's legend entry on each time this branch runs, whatever its earlier
                ' state.
                Me.Chart3.Series("Series1").IsVisibleInLegend = CBool("true")
                ' Once indexing is on, Chart3's X values no longer decide where points sit, and
                ' placement follows point order.
                Me.Chart3.Series("Series1").IsXValueIndexed = True
                ' Worked case for Chart3: points with Y values 5, 12 and 8 end up in the order 5,
                ' 8, 12, and with indexing on they are drawn in that order from the first position
                ' onward.
                Me.Chart3.DataManipulator.Sort(DataVisualization.Charting.PointSortOrder.Ascending, "Y", "Series1")

            Catch ex As Exception
                ' Catches anything thrown between the Select and the sort for Chart3, such as a
                ' series name that is not found or a combo item that cannot be converted to a
                ' String, and shows its message.
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Mar" Then
            ' The "Mar" label selects Chart4. This branch is reached only after the "All", "Jan"
            ' and "Feb" tests have failed.
            Try

                ' Only the text of lstChartType is compared, not its index, so two entries with
                ' the same text behave alike here.
                Select Case lstChartType.Text
                    Case "Bar"
                        ' X is written before Y. An exception on the Y line therefore leaves
                        ' Chart4 with the new X member and its old Y members.
                        Me.Chart4.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart4.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Cylinder"
                        Me.Chart4.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart4.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Point"
                        Me.Chart4.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart4.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Bubble"
                        Me.Chart4.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart4.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Line"
                        Me.Chart4.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart4.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Spline"
                        Me.Chart4.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart4.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Area"
                        Me.Chart4.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart4.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                    Case "SplineArea"
                        Me.Chart4.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart4.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Doughnut"
                        Me.Chart4.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart4.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Pie"
                        Me.Chart4.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart4.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Polar"
                        Me.Chart4.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart4.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Funnel"
                        Me.Chart4.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart4.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Pyramid"
                        Me.Chart4.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart4.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem


                    Case "Range"
                        Me.Chart4.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart4.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "SplineRange"
                        Me.Chart4.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart4.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                    Case "StepLine"
                        Me.Chart4.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart4.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem


                    Case "FastLine"
                        Me.Chart4.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart4.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                    Case "Column"
                        Me.Chart4.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart4.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                End Select

                ' Legend, indexing and sort follow the Select in this fixed order. The sort needs
                ' indexing to be on for its effect to show on screen.
                Me.Chart4.Series("Series1").IsVisibleInLegend = CBool("true")
                ' Assigned on every pass; when it is already True this changes nothing.
                Me.Chart4.Series("Series1").IsXValueIndexed = True
                ' The sort key "Y" means the first Y value. A key such as "Y2" would order by a
                ' second Y value, which a single bound Y member does not supply.
                Me.Chart4.DataManipulator.Sort(DataVisualization.Charting.PointSortOrder.Ascending, "Y", "Series1")
            Catch ex As Exception
                ' After the message, control leaves the If chain. If the sort was the step that
                ' failed, Chart4 keeps its new members with its old point order.
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try


        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Apr" Then
            ' The "Apr" label selects Chart5. An exception raised while Chart5 is updated is shown
            ' and then handled here, so the event handler itself returns normally.
            Try

                ' Like every branch, this Select has no Case Else, so a chart type that is not
                ' listed is skipped without any report.
                Select Case lstChartType.Text
                    Case "Bar"
                        Me.Chart5.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart5.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Cylinder"
                        Me.Chart5.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart5.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Point"
                        Me.Chart5.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart5.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Bubble"
                        Me.Chart5.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart5.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Line"
                        Me.Chart5.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart5.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Spline"
                        Me.Chart5.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart5.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Area"
                        Me.Chart5.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart5.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                    Case "SplineArea"
                        Me.Chart5.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart5.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Doughnut"
                        Me.Chart5.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart5.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Pie"
                        Me.Chart5.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart5.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Polar"
                        Me.Chart5.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart5.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Funnel"
                        Me.Chart5.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart5.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    ' Pyramid, like Funnel, only rebinds the two members. Any setup that only one
                    ' type needs would go in that type's case for Chart5, leaving the shared
                    ' assignments of the other cases unchanged.
                    Case "Pyramid"
                        Me.Chart5.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart5.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem


                    Case "Range"
                        Me.Chart5.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart5.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "SplineRange"
                        Me.Chart5.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart5.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                    Case "StepLine"
                        Me.Chart5.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart5.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem


                    Case "FastLine"
                        Me.Chart5.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart5.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                    Case "Column"
                        Me.Chart5.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart5.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                End Select


                ' Turns Chart5's legend entry on; the entry's text is not set here.
                Me.Chart5.Series("Series1").IsVisibleInLegend = CBool("true")
                ' With indexing on, Chart5 spaces its points evenly in collection order, so gaps
                ' between X values do not show in the plot.
                Me.Chart5.Series("Series1").IsXValueIndexed = True
                ' Ascending order puts the smallest Y value in the first position. For Y values
                ' 40, 40 and 15, the 15 comes first and the two 40s follow in an order this code
                ' does not fix.
                Me.Chart5.DataManipulator.Sort(DataVisualization.Charting.PointSortOrder.Ascending, "Y", "Series1")

            Catch ex As Exception
                ' Reports Chart5's error text with the error icon and a single OK button.
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "May" Then
            ' The "May" label selects Chart6. This branch is reached only after the "All" test and
            ' the Jan to Apr tests have all failed.
            Try

                ' Under Option Compare Text, "line" and "Line" both reach the rebind for Chart6.
                Select Case lstChartType.Text
                    Case "Bar"
                        ' The combo item is converted to a String on assignment. An item that is
                        ' neither a string nor a simple value cannot be converted, and the Catch
                        ' below shows the cast error.
                        Me.Chart6.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart6.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Cylinder"
                        Me.Chart6.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart6.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Point"
                        Me.Chart6.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart6.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Bubble"
                        Me.Chart6.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart6.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Line"
                        Me.Chart6.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart6.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Spline"
                        Me.Chart6.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart6.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Area"
                        Me.Chart6.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart6.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                    Case "SplineArea"
                        Me.Chart6.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart6.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Doughnut"
                        Me.Chart6.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart6.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Pie"
                        Me.Chart6.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart6.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Polar"
                        Me.Chart6.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart6.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Funnel"
                        Me.Chart6.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart6.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Pyramid"
                        Me.Chart6.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart6.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem


                    Case "Range"
                        Me.Chart6.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart6.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "SplineRange"
                        Me.Chart6.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart6.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                    Case "StepLine"
                        Me.Chart6.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart6.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem


                    Case "FastLine"
                        Me.Chart6.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart6.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                    Case "Column"
                        Me.Chart6.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart6.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                End Select

                ' Chart6's legend entry is turned on whether or not the Select matched.
                Me.Chart6.Series("Series1").IsVisibleInLegend = CBool("true")
                ' Indexing makes Chart6 draw its points in the collection order that the next line
                ' sets.
                Me.Chart6.Series("Series1").IsXValueIndexed = True
                ' Sorting works on the points already in Chart6's Series1 when this line runs. It
                ' reorders them in place and does not read the data source again.
                Me.Chart6.DataManipulator.Sort(DataVisualization.Charting.PointSortOrder.Ascending, "Y", "Series1")
            Catch ex As Exception
                ' The message box is modal, so the user must close it before the form responds
                ' again.
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Jun" Then
            ' The "Jun" label selects Chart7, the sixth month plus one. Work on Chart7 stays
            ' inside this Try, so a failure here leaves the other thirteen charts as they were.
            Try

                ' The chart type text is read fresh for Chart7 on each run, so changing
                ' lstChartType has an effect only on the next X-axis change.
                Select Case lstChartType.Text
                    Case "Bar"
                        Me.Chart7.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart7.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Cylinder"
                        Me.Chart7.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart7.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Point"
                        Me.Chart7.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart7.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Bubble"
                        Me.Chart7.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart7.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Line"
                        Me.Chart7.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart7.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Spline"
                        Me.Chart7.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart7.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Area"
                        Me.Chart7.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart7.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                    Case "SplineArea"
                        Me.Chart7.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart7.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Doughnut"
                        Me.Chart7.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart7.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Pie"
                        Me.Chart7.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart7.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Polar"
                        Me.Chart7.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart7.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Funnel"
                        Me.Chart7.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart7.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Pyramid"
                        Me.Chart7.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart7.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem


                    ' Range, like every case, writes X before Y to Chart7's Series1 and nothing
                    ' else.
                    Case "Range"
                        Me.Chart7.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart7.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "SplineRange"
                        Me.Chart7.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart7.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                    Case "StepLine"
                        Me.Chart7.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart7.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem


                    Case "FastLine"
                        Me.Chart7.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart7.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                    Case "Column"
                        Me.Chart7.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart7.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                End Select


                ' Turns Chart7's legend entry on each time the "Jun" tab is active when the X axis
                ' changes.
                Me.Chart7.Series("Series1").IsVisibleInLegend = CBool("true")
                ' Puts Chart7's points at evenly spaced positions in collection order, which lets
                ' the sort below decide the drawn order.
                Me.Chart7.Series("Series1").IsXValueIndexed = True
                ' Orders Chart7's points by their first Y value, smallest first. Equal values keep
                ' no order that this code sets.
                Me.Chart7.DataManipulator.Sort(DataVisualization.Charting.PointSortOrder.Ascending, "Y", "Series1")
            Catch ex As Exception
                ' Shows Chart7's error and returns. Steps for Chart7 that come after the failing
                ' line are not run.
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Jul" Then
            ' The "Jul" label selects Chart8. Only one branch of the chain runs per call, so
            ' Chart8 is the only chart changed on this path.
            Try

                ' The same eighteen labels gate the rebind of Chart8; a type outside them leaves
                ' Chart8's members unchanged.
                Select Case lstChartType.Text
                    Case "Bar"
                        ' The X member of Chart8's series is replaced by the current X pick, and
                        ' any previous value is overwritten rather than merged.
                        Me.Chart8.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart8.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Cylinder"
                        Me.Chart8.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart8.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Point"
                        Me.Chart8.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart8.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Bubble"
                        Me.Chart8.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart8.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Line"
                        Me.Chart8.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart8.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Spline"
                        Me.Chart8.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart8.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Area"
                        Me.Chart8.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart8.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                    Case "SplineArea"
                        Me.Chart8.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart8.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Doughnut"
                        Me.Chart8.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart8.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Pie"
                        Me.Chart8.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart8.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Polar"
                        Me.Chart8.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart8.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Funnel"
                        Me.Chart8.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart8.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Pyramid"
                        Me.Chart8.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart8.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem


                    Case "Range"
                        Me.Chart8.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart8.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "SplineRange"
                        Me.Chart8.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart8.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                    Case "StepLine"
                        Me.Chart8.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart8.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem


                    Case "FastLine"
                        Me.Chart8.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart8.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                    Case "Column"
                        Me.Chart8.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart8.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                End Select
                ' Sets Chart8's legend entry right after the Select, before indexing and sorting.
                Me.Chart8.Series("Series1").IsVisibleInLegend = CBool("true")
                ' Once indexed, Chart8 places points by position instead of by X value, so the
                ' following sort changes what the user sees.
                Me.Chart8.Series("Series1").IsXValueIndexed = True
                ' Sorts Chart8's Series1 ascending by first Y value. For Y values 3, 1 and 2, the
                ' points end up as 1, 2, 3.
                Me.Chart8.DataManipulator.Sort(DataVisualization.Charting.PointSortOrder.Ascending, "Y", "Series1")
            Catch ex As Exception
                ' Catches any failure raised while Chart8 is updated and shows its message; the
                ' other charts are untouched.
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Aug" Then
            ' The "Aug" label selects Chart9. This is the eighth test after "All", so it runs only
            ' after nine failed comparisons.
            Try

                ' Chart9 is rebound only when lstChartType's text equals one of the eighteen
                ' labels, compared without regard to case.
                Select Case lstChartType.Text
                    Case "Bar"
                        Me.Chart9.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart9.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Cylinder"
                        Me.Chart9.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart9.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Point"
                        Me.Chart9.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart9.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Bubble"
                        Me.Chart9.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart9.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Line"
                        Me.Chart9.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart9.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Spline"
                        Me.Chart9.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart9.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Area"
                        Me.Chart9.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart9.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                    Case "SplineArea"
                        Me.Chart9.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart9.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Doughnut"
                        Me.Chart9.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart9.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Pie"
                        Me.Chart9.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart9.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    ' Polar runs the same two assignments; this handler sets no axis or angle
                    ' properties for it.
                    Case "Polar"
                        Me.Chart9.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart9.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Funnel"
                        Me.Chart9.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart9.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Pyramid"
                        Me.Chart9.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart9.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem


                    Case "Range"
                        Me.Chart9.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart9.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "SplineRange"
                        Me.Chart9.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart9.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                    Case "StepLine"
                        Me.Chart9.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart9.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem


                    Case "FastLine"
                        Me.Chart9.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart9.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                    Case "Column"
                        Me.Chart9.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart9.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                End Select

                ' Chart9's legend entry is switched on whether or not a case matched.
                Me.Chart9.Series("Series1").IsVisibleInLegend = CBool("true")
                ' Indexing Chart9 means that empty stretches of X between points are not drawn,
                ' because every point takes the next position.
                Me.Chart9.Series("Series1").IsXValueIndexed = True
                ' Sorting Chart9's points in place means their order no longer follows the data
                ' source rows they came from.
                Me.Chart9.DataManipulator.Sort(DataVisualization.Charting.PointSortOrder.Ascending, "Y", "Series1")
            Catch ex As Exception
                ' Reports the failure for Chart9; the message names neither the chart nor the step
                ' that failed.
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Sep" Then

            ' The "Sep" label selects Chart10, the first chart with a two-digit number; the
            ' month-to-chart rule is the same as for the earlier months.
            Try

                ' Chart10 follows the same Select as the other branches, so every listed type
                ' leads to the same two assignments.
                Select Case lstChartType.Text
                    Case "Bar"
                        ' Chart10's X member takes the text of the current X pick. A pick that
                        ' names no member of the bound data shows its error when the chart binds,
                        ' not necessarily here.
                        Me.Chart10.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart10.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Cylinder"
                        Me.Chart10.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart10.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Point"
                        Me.Chart10.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart10.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Bubble"
                        Me.Chart10.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart10.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Line"
                        Me.Chart10.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart10.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Spline"
                        Me.Chart10.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart10.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Area"
                        Me.Chart10.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart10.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                    Case "SplineArea"
                        Me.Chart10.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart10.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Doughnut"
                        Me.Chart10.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart10.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Pie"
                        Me.Chart10.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart10.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Polar"
                        Me.Chart10.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart10.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Funnel"
                        Me.Chart10.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart10.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Pyramid"
                        Me.Chart10.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart10.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem


                    Case "Range"
                        Me.Chart10.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart10.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "SplineRange"
                        Me.Chart10.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart10.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                    Case "StepLine"
                        Me.Chart10.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart10.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem


                    Case "FastLine"
                        Me.Chart10.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart10.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                    Case "Column"
                        Me.Chart10.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart10.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                End Select

                ' Turns Chart10's legend entry on after any rebind.
                Me.Chart10.Series("Series1").IsVisibleInLegend = CBool("true")
                ' Indexing Chart10 keeps its drawn order tied to the order of its point
                ' collection.
                Me.Chart10.Series("Series1").IsXValueIndexed = True
                ' Reorders Chart10's points by first Y value, smallest first, so the tallest or
                ' largest point ends up last.
                Me.Chart10.DataManipulator.Sort(DataVisualization.Charting.PointSortOrder.Ascending, "Y", "Series1")
            Catch ex As Exception
                ' Shows the exception text for Chart10 and ends the handler's work for this call.
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Oct" Then
            ' The "Oct" label selects Chart11, two charts before the last branch.
            Try

                ' The eighteen labels are the same here as in every branch, and each matching
                ' label rebinds Chart11 in the same way.
                Select Case lstChartType.Text
                    Case "Bar"
                        Me.Chart11.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart11.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Cylinder"
                        Me.Chart11.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart11.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Point"
                        Me.Chart11.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart11.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Bubble"
                        Me.Chart11.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart11.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Line"
                        Me.Chart11.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart11.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Spline"
                        Me.Chart11.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart11.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Area"
                        Me.Chart11.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart11.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                    Case "SplineArea"
                        Me.Chart11.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart11.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Doughnut"
                        Me.Chart11.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart11.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Pie"
                        Me.Chart11.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart11.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Polar"
                        Me.Chart11.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart11.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Funnel"
                        Me.Chart11.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart11.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Pyramid"
                        Me.Chart11.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart11.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem


                    Case "Range"
                        Me.Chart11.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart11.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "SplineRange"
                        Me.Chart11.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart11.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                    Case "StepLine"
                        Me.Chart11.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart11.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem


                    ' FastLine, like StepLine and the rest, only rebinds X and Y on Chart11.
                    Case "FastLine"
                        Me.Chart11.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart11.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                    Case "Column"
                        Me.Chart11.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart11.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                End Select


                ' Forces Chart11's legend entry on each time this branch runs.
                Me.Chart11.Series("Series1").IsVisibleInLegend = CBool("true")
                ' Indexing is set before the sort, so once Chart11 repaints, its points show in
                ' sorted order.
                Me.Chart11.Series("Series1").IsXValueIndexed = True
                ' Sorts Chart11's Series1 by first Y value ascending. A series with one point
                ' keeps that point in place.
                Me.Chart11.DataManipulator.Sort(DataVisualization.Charting.PointSortOrder.Ascending, "Y", "Series1")

            Catch ex As Exception
                ' Reports Chart11's error and leaves the chart in whatever state the last
                ' completed step left it.
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Nov" Then
            ' The "Nov" label selects Chart12. This branch is reached only after the eleven
            ' earlier month labels and "All" have all failed to match.
            Try
                ' Chart12 is rebound only for the eighteen listed type names, matched without
                ' regard to case.
                Select Case lstChartType.Text
                    Case "Bar"
                        ' X is written before Y for Chart12, so an error on the Y line leaves only
                        ' X changed.
                        Me.Chart12.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart12.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Cylinder"
                        Me.Chart12.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart12.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Point"
                        Me.Chart12.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart12.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Bubble"
                        Me.Chart12.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart12.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Line"
                        Me.Chart12.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart12.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Spline"
                        Me.Chart12.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart12.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Area"
                        Me.Chart12.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart12.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                    Case "SplineArea"
                        Me.Chart12.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart12.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Doughnut"
                        Me.Chart12.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart12.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Pie"
                        Me.Chart12.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart12.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Polar"
                        Me.Chart12.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart12.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Funnel"
                        Me.Chart12.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart12.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Pyramid"
                        Me.Chart12.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart12.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem


                    Case "Range"
                        Me.Chart12.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart12.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "SplineRange"
                        Me.Chart12.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart12.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                    Case "StepLine"
                        Me.Chart12.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart12.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem


                    Case "FastLine"
                        Me.Chart12.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart12.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                    Case "Column"
                        Me.Chart12.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart12.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                End Select

                ' Chart12's legend entry is turned on every time this branch runs.
                Me.Chart12.Series("Series1").IsVisibleInLegend = CBool("true")
                ' Indexing places Chart12's points at evenly spaced positions in collection order.
                Me.Chart12.Series("Series1").IsXValueIndexed = True
                ' Sorts Chart12's points ascending by first Y value in place; the bound data
                ' itself is not reordered.
                Me.Chart12.DataManipulator.Sort(DataVisualization.Charting.PointSortOrder.Ascending, "Y", "Series1")
            Catch ex As Exception
                ' Reports the failure for Chart12 in a modal error box with an OK button.
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Dec" Then
            ' The "Dec" label selects Chart13, the last month chart; one more test follows, for
            ' "Statistics".
            Try

                ' The chart type text gates Chart13's rebind exactly as it does for the month
                ' charts before it.
                Select Case lstChartType.Text
                    Case "Bar"
                        Me.Chart13.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart13.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Cylinder"
                        Me.Chart13.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart13.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Point"
                        Me.Chart13.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart13.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Bubble"
                        Me.Chart13.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart13.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Line"
                        Me.Chart13.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart13.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Spline"
                        Me.Chart13.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart13.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Area"
                        Me.Chart13.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart13.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                    Case "SplineArea"
                        Me.Chart13.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart13.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Doughnut"
                        Me.Chart13.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart13.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Pie"
                        Me.Chart13.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart13.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Polar"
                        Me.Chart13.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart13.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Funnel"
                        Me.Chart13.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart13.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Pyramid"
                        Me.Chart13.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart13.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem


                    Case "Range"
                        Me.Chart13.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart13.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "SplineRange"
                        Me.Chart13.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart13.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                    ' StepLine runs the same two assignments as the other types for Chart13.
                    Case "StepLine"
                        Me.Chart13.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart13.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem


                    Case "FastLine"
                        Me.Chart13.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart13.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                    Case "Column"
                        Me.Chart13.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart13.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                End Select

                ' Chart13's legend entry is switched on whether or not its members changed.
                Me.Chart13.Series("Series1").IsVisibleInLegend = CBool("true")
                ' With indexing on, Chart13's sorted points are drawn left to right in Y order.
                Me.Chart13.Series("Series1").IsXValueIndexed = True
                ' Orders Chart13's points by first Y value, smallest first; for Y values 9, 2 and
                ' 5, the result is 2, 5, 9.
                Me.Chart13.DataManipulator.Sort(DataVisualization.Charting.PointSortOrder.Ascending, "Y", "Series1")

            Catch ex As Exception
                ' Shows Chart13's exception message and ends this call.
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Statistics" Then
            ' "Statistics" is the last label checked and selects Chart14. No Else follows, so a
            ' tab text that matched none of the fourteen labels does nothing at all.
            Try

                ' The same eighteen chart type labels gate the rebind of Chart14 as for the month
                ' charts.
                Select Case lstChartType.Text
                    Case "Bar"
                        ' Chart14's X member comes from the same X combo as every other chart, so
                        ' the statistics tab offers the same field choices.
                        Me.Chart14.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart14.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Cylinder"
                        Me.Chart14.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart14.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Point"
                        Me.Chart14.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart14.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Bubble"
                        Me.Chart14.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart14.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Line"
                        Me.Chart14.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart14.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Spline"
                        Me.Chart14.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart14.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Area"
                        Me.Chart14.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart14.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                    Case "SplineArea"
                        Me.Chart14.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart14.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Doughnut"
                        Me.Chart14.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart14.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Pie"
                        Me.Chart14.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart14.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Polar"
                        Me.Chart14.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart14.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Funnel"
                        Me.Chart14.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart14.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "Pyramid"
                        Me.Chart14.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart14.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem


                    Case "Range"
                        Me.Chart14.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart14.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                    Case "SplineRange"
                        Me.Chart14.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart14.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                    Case "StepLine"
                        Me.Chart14.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart14.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem


                    Case "FastLine"
                        Me.Chart14.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart14.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                    Case "Column"
                        Me.Chart14.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart14.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                End Select

                ' Chart14's legend entry is forced on, as for the other thirteen charts.
                Me.Chart14.Series("Series1").IsVisibleInLegend = CBool("true")
                ' Indexing Chart14 puts its points at evenly spaced positions in collection order,
                ' ready for the sort.
                Me.Chart14.Series("Series1").IsXValueIndexed = True
                ' Sorts Chart14's Series1 ascending by first Y value, the last step this handler
                ' takes.
                Me.Chart14.DataManipulator.Sort(DataVisualization.Charting.PointSortOrder.Ascending, "Y", "Series1")
            Catch ex As Exception
                ' Reports Chart14's error text. Since this is the final branch, control then
                ' leaves the handler.
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

        End If

    End Sub


End Class

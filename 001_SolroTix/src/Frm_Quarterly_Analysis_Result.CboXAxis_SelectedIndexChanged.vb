' Rebinds and reorders one of six charts whenever a new X-axis entry is picked in CboXAxis. The
' text selected in Cbo_LoadTab chooses the chart: "All" uses Chart1, "Quarter-1" to "Quarter-4"
' use Chart2 to Chart5, and "Statistics" uses Chart6. If lstChartType names one of eighteen listed
' types, the entries selected in CboXAxis and CboYAxis become the X and Y value members of that
' chart's "Series1". In every branch the series is then put in the legend, indexed by point
' position and sorted by ascending Y. Option Compare Text makes every string test in this file
' case-insensitive, so "quarter-1" or "PIE" also match.
Option Compare Text

Imports WINCER_GRD
Imports System.Drawing.Printing
Imports System.Windows.Forms.DataVisualization.Charting
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class Frm_Quarterly_Analysis_Result
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs each time CboXAxis's selected index changes, whether the user or code changes it. It
    ''' also reads CboYAxis's current selection, so the Y member is set again together with X. Each
    ''' call changes at most one chart, and it returns nothing. Its result is the new binding,
    ''' legend flag, indexing and point order of that chart's Series1.
    ''' </summary>
    Private Sub CboXAxis_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CboXAxis.SelectedIndexChanged

        ' Each If and ElseIf test calls Cbo_LoadTab.SelectedItem.ToString() again. With no tab
        ' selected, SelectedItem is Nothing, and this call raises a NullReferenceException outside
        ' every Try block below, so no message box catches it. Tab text that matches none of the
        ' six names falls through the whole If and leaves every chart unchanged.
        If Cbo_LoadTab.SelectedItem.ToString() = "All" Then

            ' Any exception below is caught here and its message is shown. One example is a chart
            ' without a series named "Series1". The steps after the failing line are skipped, and
            ' assignments made before it stay in place.
            Try

                ' This Select only decides whether the bindings change. All eighteen cases assign
                ' the same two members, so a new chart type means one more identical Case here and
                ' in the five other branches. If lstChartType.Text is a name not listed, or is
                ' empty, the bindings are skipped, but the legend, indexing and sort steps after
                ' End Select still run on the points already in the series.
                Select Case lstChartType.Text

                    ' The match follows Option Compare Text, so "bar" or "BAR" also selects this
                    ' case.
                    Case "Bar"

                        ' SelectedItem is an Object assigned to a String property, so it is
                        ' converted at run time. The converted text is taken as the name of the
                        ' data-source member that supplies each point's X value.
                        Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        ' YValueMembers takes the CboYAxis selection as the member for Y values.
                        ' With a single name, each point gets one Y value, and that is the value
                        ' the Sort step below orders by.
                        Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem


                    ' This handler never sets the series' ChartType. The case text is only
                    ' compared, so Cylinder binds exactly as Bar does.
                    Case "Cylinder"

                        Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem

                    Case "Point"
                        Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem

                    ' Bubble binds the same single Y member as every other case here; no second
                    ' value member is added for this type.
                    Case "Bubble"

                        Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem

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

                    ' Range also gets only the one Y member from CboYAxis, as in every other case.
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

                    ' Column is the last listed name; any text after this point in the list leads
                    ' past End Select with the bindings untouched.
                    Case "Column"

                        Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem

                End Select

                ' IsVisibleInLegend is Boolean, and the string "true" is converted to True at run
                ' time. A string that could not be converted would throw and end up in the Catch
                ' below.
                Chart1.Series("Series1").IsVisibleInLegend = "true"
                ' With indexing on, each point is placed by its position in the Points collection
                ' rather than by its X value. The next line's reordering therefore sets the order
                ' in which points appear along the X axis.
                Chart1.Series("Series1").IsXValueIndexed() = True
                ' Sorts Series1's points by their first Y value, smallest first. Example: points
                ' A=30, B=10 and C=20 become B, C, A, and with indexing they are drawn in that
                ' order. The sort runs after the binding lines, so an exception in those lines
                ' skips it.
                Chart1.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")

            Catch ex As Exception
                ' Only the exception text is shown, and the handler then returns normally.
                ' Settings made before the failure stay in place, and the combo box change itself
                ' is not undone.
                MessageBox.Show(ex.Message)
            End Try

        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Quarter-1" Then

            ' Same steps as the "All" branch, applied to Chart2 only. The other five charts keep
            ' their own bindings and point order until their tab is selected when an X-axis change
            ' is made.
            Try

                ' For example, a chart type text of "Radar" is not listed. Chart2's bindings then
                ' stay as they were, but its points are still re-sorted below.
                Select Case lstChartType.Text

                    Case "Bar"

                        ' Each Chart2.Series("Series1") looks the series up by name again.
                        ' Renaming that series would mean changing every one of these strings.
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


                ' As in the "All" branch, the literal "true" is converted to Boolean True for
                ' Chart2's series.
                Chart2.Series("Series1").IsVisibleInLegend = "true"
                ' Chart2's points are now placed by index, so the sort on the next line decides
                ' their order on the axis.
                Chart2.Series("Series1").IsXValueIndexed() = True
                ' Only Chart2's Series1 is named in the sort, so other series on Chart2, if any,
                ' keep their point order.
                Chart2.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")

            Catch ex As Exception
                ' An error in Chart2's steps is reported the same way and does not reach the other
                ' charts.
                MessageBox.Show(ex.Message)
            End Try

        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Quarter-2" Then

            ' Quarter-2 drives Chart3, one chart past its quarter number, because Chart1 belongs
            ' to "All".
            Try

                ' The chart type text is read again here rather than shared between branches. Only
                ' the branch chosen above evaluates it, once per call.
                Select Case lstChartType.Text

                    Case "Bar"

                        ' Chart3's X member follows the CboXAxis selection just made.
                        Chart3.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        ' Chart3's Y member takes whatever CboYAxis holds at this moment, which
                        ' may be a choice made before this event.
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


                ' Puts Chart3's Series1 in the legend, using the same string-to-Boolean
                ' conversion.
                Chart3.Series("Series1").IsVisibleInLegend = "true"
                ' Indexing on Chart3 means gaps or repeats in the X values do not affect the
                ' spacing; each point takes the next position.
                Chart3.Series("Series1").IsXValueIndexed() = True
                ' Example for Chart3: Y values 7, 2, 9 become 2, 7, 9, and their X labels move
                ' with them.
                Chart3.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")

            Catch ex As Exception
                ' Shows the message for any Chart3 failure, such as a missing Series1, and leaves
                ' Chart3 partly updated.
                MessageBox.Show(ex.Message)
            End Try

        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Quarter-3" Then

            ' Quarter-3 drives Chart4, with the same bindings, legend, indexing and sort steps.
            Try

                ' Matching here follows Option Compare Text as well, so the case of the list text
                ' does not matter.
                Select Case lstChartType.Text

                    Case "Bar"

                        ' The same member names from the two combo boxes are applied to Chart4's
                        ' single series.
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

                ' Sets Chart4's legend flag from the "true" string.
                Chart4.Series("Series1").IsVisibleInLegend = "true"
                ' Turns on index placement for Chart4 so that the sort decides the visual order.
                Chart4.Series("Series1").IsXValueIndexed() = True
                ' Sorts Chart4's Series1 by its first Y value, ascending.
                Chart4.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")

            Catch ex As Exception
                ' Errors in the Chart4 steps are shown as text only; nothing is logged or
                ' rethrown.
                MessageBox.Show(ex.Message)
            End Try

        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Quarter-4" Then

            ' Quarter-4 drives Chart5 in the same way.
            Try

                ' An unlisted chart type again skips only the two bindings for Chart5.
                Select Case lstChartType.Text

                    Case "Bar"

                        ' Chart5 gets the CboXAxis selection as its X member.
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

                ' Chart5's series goes into the legend through the converted "true".
                Chart5.Series("Series1").IsVisibleInLegend = "true"
                ' Index placement on Chart5 ties each point's spot to its position after the sort.
                Chart5.Series("Series1").IsXValueIndexed() = True
                ' After this sort, Chart5 shows its smallest Y value first along the axis.
                Chart5.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")

            Catch ex As Exception
                ' Failures in the Chart5 steps are shown as text, and the handler ends.
                MessageBox.Show(ex.Message)
            End Try

        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Statistics" Then

            ' "Statistics" drives Chart6, the last chart this handler can change.
            Try

                ' Chart6 uses the same eighteen type names as the other five branches.
                Select Case lstChartType.Text

                    Case "Bar"

                        ' Chart6's X member comes from the CboXAxis selection.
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

                ' Chart6's series goes into the legend through the converted "true".
                Chart6.Series("Series1").IsVisibleInLegend = "true"
                ' Turns on index placement for Chart6, so points sit in collection order.
                Chart6.Series("Series1").IsXValueIndexed() = True
                ' Example for Chart6: Y values 4, 4, 1 become 1 first, then the two 4s, in
                ' ascending order.
                Chart6.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")

            Catch ex As Exception
                ' This is the last branch; if the tab text matched none of the six names, the
                ' handler reaches End Sub without showing anything.
                MessageBox.Show(ex.Message)
            End Try
        End If

    End Sub

End Class

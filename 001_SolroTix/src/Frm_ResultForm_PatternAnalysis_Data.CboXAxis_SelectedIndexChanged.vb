' Binds Series1 of one of six charts to the data members chosen in CboXAxis and CboYAxis whenever
' the X selection changes, with Cbo_LoadTab choosing which chart and lstChartType acting as a gate
' on the binding. Every branch follows the same order: assign the X and Y members, turn on the
' legend entry, switch the series to indexed X positions, then sort its points by Y ascending. The
' three combo boxes and the chart-type list are read live on each call and nothing is stored
' between calls, so each X change re-applies the current selections from scratch.
Option Compare Text

Imports System.Data.OleDb
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Security.Cryptography

Imports System.Drawing.Drawing2D
Imports Newtonsoft.Json
Partial Public Class Frm_ResultForm_PatternAnalysis_Data
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on every SelectedIndexChanged of CboXAxis, whether the index was changed by the user or
    ''' in code, and affects only one chart's Series1. Both axis members are read at this moment, so
    ''' the Y binding takes whatever CboYAxis holds now, not a value remembered from an earlier
    ''' change.
    ''' </summary>
    Private Sub CboXAxis_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CboXAxis.SelectedIndexChanged

        ' Option Compare Text makes this comparison and the chart-type Select Case
        ' case-insensitive, so "quadrant-all" also matches. SelectedItem is read outside every
        ' Try. With no tab selected, the handler returns before reading it and changes no
        ' chart. Each tab maps to the chart one number higher: Quadrant-All to Chart1,
        ' Quadrant-1 to Chart2, and so on up to Statistics to Chart6. Any other tab text leaves
        ' every chart untouched.
        If Cbo_LoadTab.SelectedItem Is Nothing Then Exit Sub
        ' The tab text is rebuilt with ToString for each test in this chain, so a "Statistics"
        ' selection is converted six times before it matches. The first matching test wins and the
        ' later ones are skipped.
        If Cbo_LoadTab.SelectedItem.ToString = "Quadrant-All" Then
            ' The Catch shows the message of any failure, for example a chart with no
            ' series named "Series1" or a binding error. Steps finished before the throw stay
            ' applied. X can therefore end up rebound while Y, the legend flag, indexing or the
            ' sort are not.
            Try


                ' lstChartType.Text only decides whether the binding runs. Every listed case makes
                ' the same two assignments, and this handler never changes the series' chart type.
                ' Text matching none of the 18 cases skips the binding, but the legend flag,
                ' indexing and sort after End Select still run against the members bound earlier.
                Select Case lstChartType.Text
                    ' XValueMember takes the X combo's selected item converted to a String, the
                    ' name of the data member to read X values from. YValueMembers gets a single
                    ' name here, so each bound point carries one Y value.
                    Case "Bar"
                        Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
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
                ' IsVisibleInLegend is a Boolean, so the string "true" is converted at run time
                ' and the series gets a legend entry. This runs after the binding, so it also
                ' applies when no chart-type case matched.
                Chart1.Series("Series1").IsVisibleInLegend = "true"
                ' With indexing on, points are placed at positions 1, 2, 3 and so on in collection
                ' order rather than at their X values. Text X members therefore spread evenly, and
                ' the sort on the next line fixes their left-to-right order.
                Chart1.Series("Series1").IsXValueIndexed = True
                ' Reorders Series1's points by their first Y value, smallest first, and the
                ' indexed axis follows that order. For example, points A=5, B=2 and C=9 are shown
                ' as B, A, C. The series name passed here must match the series bound above, or
                ' this call acts on a different series or fails.
                Chart1.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")

            Catch ex As Exception
                ' Only the exception's Message is shown. Nothing is rolled back and the handler
                ' then ends normally, so the next X change retries with whatever the controls hold
                ' at that time.
                System.Windows.Forms.MessageBox.Show(ex.Message)
            End Try

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Quadrant-1" Then
            ' The Quadrant-1 tab drives Chart2, not Chart1. The steps and the reported failures
            ' are the same as in the Quadrant-All branch.
            Try


                ' lstChartType is shared by all tabs, so one chart-type choice gates the binding
                ' on whichever chart the tab selects. Chart2's own settings do not affect which
                ' case runs.
                Select Case lstChartType.Text
                    Case "Bar"
                        ' Same pair of assignments as for Chart1, but made on Chart2's Series1. A
                        ' chart-type text that matches no case leaves Chart2's members as they
                        ' were.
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
                ' The legend flag, indexing and sort act only on Chart2. The same steps for Chart1
                ' ran only if the tab read Quadrant-All, so charts on other tabs keep whatever
                ' order they had before.
                Chart2.Series("Series1").IsVisibleInLegend = "true"
                Chart2.Series("Series1").IsXValueIndexed = True
                ' The sort covers only the points Chart2's Series1 already holds. With no points
                ' it changes nothing visible, and the handler goes on to End If without a message.
                Chart2.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")

            Catch ex As Exception
                ' A failure on Chart2 is reported the same way. Chart1 and the other charts were
                ' not touched in this call, so only Chart2 can be left half updated.
                System.Windows.Forms.MessageBox.Show(ex.Message)
            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Quadrant-2" Then
            ' The Quadrant-2 tab drives Chart3. Control reaches this Try only after the
            ' Quadrant-All and Quadrant-1 tests have failed on the same tab text.
            Try


                ' The chart-type text is read again here rather than passed in, so a change to
                ' lstChartType made before this X change takes effect on this call.
                Select Case lstChartType.Text
                    Case "Bar"
                        ' Chart3's X and Y members come from the same two combo boxes used for
                        ' every other chart. This handler keeps no separate column choice for each
                        ' chart.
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
                ' The legend entry is turned on for Chart3 on every call, even when the series was
                ' already visible in the legend, so repeated X changes leave it on.
                Chart3.Series("Series1").IsVisibleInLegend = "true"
                ' Indexing is set before the sort, so when Chart3 is drawn its points follow the
                ' sorted collection order rather than their X values.
                Chart3.Series("Series1").IsXValueIndexed = True
                ' Chart3's points end up in ascending Y order after every X change, even when the
                ' X member chosen is itself an ordered column such as a sequence of numbers.
                Chart3.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")

            Catch ex As Exception
                ' Shows the message for a Chart3 failure. Which step failed can only be inferred
                ' from the message text, because the catch does not record the step.
                System.Windows.Forms.MessageBox.Show(ex.Message)
            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Quadrant-3" Then
            ' The Quadrant-3 tab drives Chart4, and the order of steps stays the same: bind,
            ' legend, index, sort.
            Try


                ' As in the other branches, a chart-type text matched by none of these cases still
                ' lets the three steps after End Select run on Chart4.
                Select Case lstChartType.Text
                    Case "Bar"
                        ' Chart4 is bound to the selected X and Y member names. The data those
                        ' names refer to comes from the chart's data source, which this handler
                        ' does not assign.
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
                ' Turning on the legend entry for Chart4 is independent of the binding, so the
                ' legend shows this series even when the assignments above were skipped.
                Chart4.Series("Series1").IsVisibleInLegend = "true"
                ' With indexed X values, Chart4's axis positions depend only on how many points
                ' there are and their order. Two points with the same X text still get two
                ' separate slots.
                Chart4.Series("Series1").IsXValueIndexed = True
                ' Sorting happens last, so a later change to Chart4's points without another X
                ' change would not be re-sorted by this handler.
                Chart4.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")

            Catch ex As Exception
                ' Any failure from Chart4's lookups, assignments or sort ends up in this single
                ' message box. No other tab's chart is affected.
                System.Windows.Forms.MessageBox.Show(ex.Message)
            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Quadrant-4" Then
            ' The Quadrant-4 tab drives Chart5. The Try covers only Chart5, so a throw here cannot
            ' reach Chart6 or the earlier charts.
            Try


                ' Chart5 uses the same gate as every other branch. Adding a chart type to the
                ' handled set means adding a case in all six Select Case blocks.
                Select Case lstChartType.Text
                    Case "Bar"
                        ' Chart5's X member is set before its Y member. If setting Y throws, X
                        ' stays rebound and the legend flag, indexing and sort for Chart5 are
                        ' skipped.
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
                ' The legend flag on Chart5 goes through the same run-time string-to-Boolean
                ' conversion as on the other charts.
                Chart5.Series("Series1").IsVisibleInLegend = "true"
                ' With indexing on, Chart5's axis labels come from each point's X value, while its
                ' position comes from its place in the collection.
                Chart5.Series("Series1").IsXValueIndexed = True
                ' For example, Chart5 points with Y values 30, 10 and 20 are reordered to 10, 20,
                ' 30 and drawn at positions 1, 2 and 3.
                Chart5.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")

            Catch ex As Exception
                ' The message box is modal, so the handler waits until the user dismisses it and
                ' only then returns.
                System.Windows.Forms.MessageBox.Show(ex.Message)
            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Statistics" Then
            ' The Statistics tab drives Chart6, the last branch. Any tab text other than the six
            ' handled ones passes every test and the handler exits with no change.
            Try


                ' Chart6 uses the same case list as the other charts, so a chart-type text such as
                ' "Bar" takes the same path on every tab.
                Select Case lstChartType.Text
                    Case "Bar"
                        ' Chart6's members are set from the same combo selections as the quadrant
                        ' charts, so switching tabs and then changing X applies the same column
                        ' names to Chart6.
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
                ' The legend entry for Chart6 is set whether or not a case matched, following the
                ' same pattern as the other five branches.
                Chart6.Series("Series1").IsVisibleInLegend = "true"
                ' Indexing must already be on when Chart6 is drawn, so that the sort result below
                ' decides the order on the axis.
                Chart6.Series("Series1").IsXValueIndexed = True
                ' Sorting by "Y" ascending puts Chart6's smallest value first. Chart6 ends up in
                ' the same kind of order as the quadrant charts.
                Chart6.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")

            Catch ex As Exception
                ' A Chart6 failure is shown as a message like all the others. After the user
                ' closes it, control falls through End If and the handler returns.
                System.Windows.Forms.MessageBox.Show(ex.Message)
            End Try

        End If
    End Sub


End Class

' Responds to a new Y-axis choice by pointing one chart's Series1 at the column names in the two
' axis combo boxes, then adjusting how that series is drawn. Four form controls act as shared
' state: Cbo_LoadTab picks which of Chart1 to Chart11 is touched, CboXAxis and CboYAxis supply the
' column names, and lstChartType decides whether the names are assigned at all. Control runs from
' the tab test to the duplicate-name guard, then the chart-type Select Case, then the legend and
' index flags and the sort, and finally the two timer starts. Option Compare Text makes every
' string equality test in this file ignore letter case, Case labels included.
Option Compare Text

Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class Frm_AgingAnalysisResult
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebinds the chart that belongs to the tab named in Cbo_LoadTab to the column names picked in
    ''' CboXAxis and CboYAxis. It then shows the series in the legend, places points by index and
    ''' sorts them by ascending Y. Each tab branch does the same steps on a different chart, so a
    ''' change to one branch must be copied to all eleven. Once the handler finishes, Timer1 and
    ''' Timer2 are started, unless it returned early because both axes named the same column or
    ''' the rebinding failed.
    ''' </summary>
    Private Sub CboYAxis_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles CboYAxis.SelectedIndexChanged

        ' Cbo_LoadTab must have a selected item. Its ToString is called here, before any Try, so
        ' an empty selection throws straight out of the handler. Under Option Compare Text this
        ' test ignores case, so an item reading "agingrule-all" would also select Chart1.
        If Cbo_LoadTab.SelectedItem.ToString = "AgingRule-All" Then

            ' Any exception raised between here and End Try is caught and its message shown.
            ' The chart then keeps whatever members were assigned before the failing line, and
            ' the handler returns without starting Timer1 and Timer2.
            Try
                ' Under Option Compare Text, "Amount" and "AMOUNT" count as the same column, so
                ' that pair is rejected here. If either axis box has no selection, ToString throws
                ' and the Catch below reports it.
                If CboXAxis.SelectedItem.ToString = CboYAxis.SelectedItem.ToString Then

                    ' Nothing on Chart1 has been assigned yet, so rejecting the pair leaves the
                    ' chart exactly as it was before the event.
                    MessageBox.Show("Both X & Y axis is Same", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)

                    ' Return exits the whole Sub, not only the Try block, so the timer calls at
                    ' the end are never reached on this path.
                    Return
                End If


                ' Only the list's Text is tested. All 18 Case labels run the same two assignments,
                ' so this Select only decides whether binding happens. A text that matches none of
                ' them, such as an empty list, keeps the old members, yet the legend, index and
                ' sort lines below still run and the timers still start.
                Select Case lstChartType.Text
                    Case "Bar"
                        ' SelectedItem is typed Object. Assigning it to the String property relies
                        ' on implicit conversion, so the item's string form becomes the X column
                        ' name.
                        Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        ' The Y column named here decides the final point order, because the sort
                        ' below orders points by their first Y value.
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
                        ' Pie is handled exactly like Bar here. The series' ChartType is never set
                        ' in this handler, so choosing Pie does not make Chart1 draw as a pie.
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
                ' IsVisibleInLegend is Boolean, so the string "true" is converted to True by
                ' Visual Basic's implicit conversion, which ignores case.
                Chart1.Series("Series1").IsVisibleInLegend = "true"
                ' With indexing on, points sit at positions 1, 2, 3 and so on in list order, and X
                ' values serve only as labels. Example: X values 10, 200 and 205 are drawn evenly
                ' spaced, with no wide gap after 10.
                Chart1.Series("Series1").IsXValueIndexed = True

                ''For Sorting Control Display
                Chart1.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")

            Catch ex As Exception
                ' ex.Message comes from whichever step failed first. Examples are a lookup of a
                ' series named "Series1" that Chart1 does not have, or an axis box with no
                ' selection.
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return

            End Try

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "AgingRule-1" Then

            ' The "AgingRule-1" tab drives Chart2, not Chart1. Each rule tab maps to the chart
            ' numbered one higher, because Chart1 belongs to "AgingRule-All". The same-axis check,
            ' the early Return that skips the timers, and the Catch that reports the error and
            ' skips the timers all work as in the first branch.
            Try
                ' Each branch has its own copy of this guard rather than sharing one before the If
                ' chain. A tab text that matches no branch therefore skips the guard and goes
                ' straight to the timers.
                If CboXAxis.SelectedItem.ToString = CboYAxis.SelectedItem.ToString Then

                    ' MessageBox.Show is modal, so the handler waits here until the user presses
                    ' OK, and only then reaches the Return.
                    MessageBox.Show("Both X & Y axis is Same", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)

                    Return
                End If


                ' ChartType is never assigned in this handler. A new entry in lstChartType only
                ' changes which Case runs, not how Chart2 is drawn.
                Select Case lstChartType.Text
                    Case "Bar"
                        ' Every case in this Select writes this identical value to Chart2's
                        ' Series1, so the stored X member never depends on the chosen chart type.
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
                ' Visual Basic's string-to-Boolean conversion accepts "true" in any case. Text
                ' such as "yes" would throw and be reported by the Catch below.
                Chart2.Series("Series1").IsVisibleInLegend = "true"
                ' Indexed placement ignores the numeric size of X values. Example: X values 1, 2
                ' and 50 take three evenly spaced slots, so a gap in the data does not show as a
                ' gap on the axis.
                Chart2.Series("Series1").IsXValueIndexed = True

                ''For Sorting Control Display
                Chart2.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")

            Catch ex As Exception
                ' The Error icon marks a failure, which sets this box apart from the same-axis box
                ' with its Information icon.
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return

            End Try

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "AgingRule-2" Then

            ' Everything inside this Try touches only Chart3, so the other ten charts keep their
            ' bindings while "AgingRule-2" is the loaded tab.
            Try
                ' An axis box with no selection throws on ToString here. Because that happens
                ' inside the Try, the user sees the error text instead of the same-axis message.
                If CboXAxis.SelectedItem.ToString = CboYAxis.SelectedItem.ToString Then

                    ' This box uses the Information icon, while the Catch uses the Error icon, so
                    ' the user can tell a rejected choice from a failure.
                    MessageBox.Show("Both X & Y axis is Same", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)

                    Return
                End If


                ' Example: lstChartType showing "spline" still matches Case "Spline", because
                ' Option Compare Text also ignores case in Case labels.
                Select Case lstChartType.Text
                    Case "Bar"
                        ' Setting XValueMember replaces whatever column Chart3's Series1 used
                        ' before. No earlier binding is cleared separately.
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
                ' Set after the Select on every pass that gets this far, even when no Case
                ' matched. Series1 therefore shows in the legend whatever the chart type text
                ' says.
                Chart3.Series("Series1").IsVisibleInLegend = "true"
                ' Indexing is set before the sort, so the new point order is also the drawn order:
                ' the first point after sorting takes slot 1.
                Chart3.Series("Series1").IsXValueIndexed = True

                ''For Sorting Control Display
                Chart3.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")

            Catch ex As Exception
                ' MessageBox.Show blocks until the user closes the box, and the Return after it
                ' then ends the handler.
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return

            End Try

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "AgingRule-3" Then

            ' The "AgingRule-3" tab is tied to Chart4. If the item text in Cbo_LoadTab changes,
            ' this literal must change with it, or the tab falls through to the timers with no
            ' chart updated.
            Try
                ' Example: X "Days" and Y "Balance" pass the guard. X "Days" and Y "days" do not,
                ' because the comparison ignores case.
                If CboXAxis.SelectedItem.ToString = CboYAxis.SelectedItem.ToString Then

                    MessageBox.Show("Both X & Y axis is Same", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)

                    Return
                End If


                ' A chart type name added to lstChartType needs its own Case here and in the ten
                ' other Select blocks. Without it, choosing that type leaves Chart4's members
                ' unchanged.
                Select Case lstChartType.Text
                    Case "Bar"
                        Chart4.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        ' Both members come from the combo selections as they stand at this
                        ' moment, not from values saved earlier.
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
                ' Set on every pass that gets past the Select, so any earlier False value for
                ' Series1 is overwritten here.
                Chart4.Series("Series1").IsVisibleInLegend = "true"
                ' Example: dates spread over several months still sit in equal slots, one per
                ' point, because indexing replaces X spacing with point order.
                Chart4.Series("Series1").IsXValueIndexed = True

                ''For Sorting Control Display
                Chart4.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")

            Catch ex As Exception
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return

            End Try

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "AgingRule-4" Then

            ' The If chain stops at the first tab that matches, so at most one chart changes per
            ' event. Here that chart is Chart5.
            Try
                ' The guard runs before any assignment, so a rejected pair never leaves Chart5
                ' with X and Y bound to the same column.
                If CboXAxis.SelectedItem.ToString = CboYAxis.SelectedItem.ToString Then

                    MessageBox.Show("Both X & Y axis is Same", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)

                    Return
                End If


                ' Case labels are checked top to bottom and the first match wins. Every label is
                ' distinct, so their order has no effect on the result.
                Select Case lstChartType.Text
                    Case "Bar"
                        ' This line binds only X for Chart5. The Y column follows on the next
                        ' line.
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
                ' This line runs even when lstChartType matched no Case, so the legend flag does
                ' not depend on a valid chart type.
                Chart5.Series("Series1").IsVisibleInLegend = "true"
                ' With indexing, a point's slot is its position in the series, so the sort on the
                ' next line directly decides the left-to-right order.
                Chart5.Series("Series1").IsXValueIndexed = True

                ''For Sorting Control Display
                Chart5.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")

            Catch ex As Exception
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return

            End Try

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "AgingRule-5" Then

            ' Any exception from here to End Try is caught. That includes the lookup
            ' Chart6.Series("Series1") when Chart6 has no series by that name.
            Try
                ' Both combo boxes are read again here rather than taken from the event arguments.
                ' The sender and e parameters are not used anywhere in the handler.
                If CboXAxis.SelectedItem.ToString = CboYAxis.SelectedItem.ToString Then

                    MessageBox.Show("Both X & Y axis is Same", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)

                    Return
                End If


                ' Example: lstChartType showing "Radar" matches none of the 18 labels. Chart6
                ' keeps its earlier X and Y members, while the legend, index and sort lines still
                ' run.
                Select Case lstChartType.Text
                    Case "Bar"
                        ' Every Case writes the same XValueMember for Chart6, so the stored value
                        ' does not vary with chart type.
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
                Chart6.Series("Series1").IsVisibleInLegend = "true"
                ' Example: four points labelled Jan, Mar, Apr and Dec occupy slots 1 to 4 before
                ' sorting, whatever their text.
                Chart6.Series("Series1").IsXValueIndexed = True

                ''For Sorting Control Display
                Chart6.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")

            Catch ex As Exception
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return

            End Try

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "AgingRule-6" Then

            Try
                ' Items are compared by their ToString text. Two different items that print the
                ' same name are therefore treated as the same column.
                If CboXAxis.SelectedItem.ToString = CboYAxis.SelectedItem.ToString Then

                    MessageBox.Show("Both X & Y axis is Same", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)

                    Return
                End If


                ' This is a Select on a string, so Option Compare Text applies and "COLUMN"
                ' matches Case "Column".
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
                ' The legend entry shows Series1's own name or legend text. Nothing in this
                ' handler sets that text, so changing an axis does not rename the entry.
                Chart7.Series("Series1").IsVisibleInLegend = "true"
                ' Example: five points get slots 1 to 5. After the sort below, the point with the
                ' lowest Y moves to slot 1.
                Chart7.Series("Series1").IsXValueIndexed = True

                ''For Sorting Control Display
                Chart7.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")

            Catch ex As Exception
                ' The Error icon sets this box apart from the same-axis box with its Information
                ' icon.
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return

            End Try

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "AgingRule-7" Then

            ' Chart8 is the only chart this branch changes. The tab item must read "AgingRule-7",
            ' though case does not matter.
            Try
                ' Example: picking "Aging" in CboXAxis while CboYAxis already shows "Aging" stops
                ' here with the message.
                If CboXAxis.SelectedItem.ToString = CboYAxis.SelectedItem.ToString Then

                    MessageBox.Show("Both X & Y axis is Same", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)

                    Return
                End If


                ' Any of the 18 names gives the same binding. The only thing that differs is
                ' whether the list text is recognised at all.
                Select Case lstChartType.Text
                    Case "Bar"
                        ' The X member names the column that supplies category labels. With
                        ' indexing turned on below, these labels name slots and do not set
                        ' positions.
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
                ' Example: three points labelled A, B, C fill slots 1, 2, 3. After the sort, the
                ' slots follow Y order instead.
                Chart8.Series("Series1").IsXValueIndexed = True

                ''For Sorting Control Display
                Chart8.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")

            Catch ex As Exception
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return

            End Try

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "AgingRule-8" Then

            ' This branch is reached only when the tab text failed all seven earlier comparisons.
            ' Each ElseIf reads Cbo_LoadTab.SelectedItem and converts it to text again.
            Try
                ' Because the guard comes before the Select, no Chart9 member is written unless
                ' the two names differ.
                If CboXAxis.SelectedItem.ToString = CboYAxis.SelectedItem.ToString Then

                    MessageBox.Show("Both X & Y axis is Same", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)

                    Return
                End If


                ' Example: "StepLine" and "FastLine" both land in cases that write the same two
                ' members as "Bar".
                Select Case lstChartType.Text
                    Case "Bar"
                        ' The X member is taken straight from CboXAxis.SelectedItem, so the column
                        ' name is whatever that item converts to as a string.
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
                ' Set whether or not a Case matched above, so this flag never depends on
                ' lstChartType.
                Chart9.Series("Series1").IsVisibleInLegend = "true"
                ' Example: a series of 6 points occupies slots 1 to 6, whatever the spread of its
                ' X values.
                Chart9.Series("Series1").IsXValueIndexed = True

                ''For Sorting Control Display
                Chart9.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")

            Catch ex As Exception
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return

            End Try

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "AgingRule-9" Then

            ' "AgingRule-9" is the last numbered rule tab and maps to Chart10. The next tab,
            ' "Statistics", uses Chart11.
            Try
                ' If either box has a null SelectedItem, ToString throws and the Catch below
                ' handles it. The user then sees the runtime's message rather than the same-axis
                ' one.
                If CboXAxis.SelectedItem.ToString = CboYAxis.SelectedItem.ToString Then

                    MessageBox.Show("Both X & Y axis is Same", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)

                    Return
                End If


                ' Chart10's chart type is not changed here. This Select only decides whether the
                ' two members are assigned.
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
                ' Nothing in this handler turns indexing back off for Chart10, so it stays on
                ' after the handler ends.
                Chart10.Series("Series1").IsXValueIndexed = True

                ''For Sorting Control Display
                Chart10.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")

            Catch ex As Exception
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return

            End Try

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Statistics" Then

            ' "Statistics" is the only tab name outside the AgingRule pattern. It drives Chart11,
            ' the last chart in the chain.
            Try
                ' This guard repeats the one in the other ten branches. Changing its wording or
                ' its condition means editing all eleven copies.
                If CboXAxis.SelectedItem.ToString = CboYAxis.SelectedItem.ToString Then

                    MessageBox.Show("Both X & Y axis is Same", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)

                    Return
                End If


                ' Example: "Doughnut" or "Funnel" in lstChartType binds Chart11 exactly as
                ' "Column" does.
                Select Case lstChartType.Text
                    Case "Bar"
                        ' Chart11's X member takes the CboXAxis text. Its Y member follows on the
                        ' next line.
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
                Chart11.Series("Series1").IsVisibleInLegend = "true"
                ' With indexed X values, Chart11 shows one evenly spaced slot per point.
                Chart11.Series("Series1").IsXValueIndexed = True

                ''For Sorting Control Display
                Chart11.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")

            Catch ex As Exception
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' This is the last early exit. Falling past End If means either a branch finished
                ' or no tab name matched.
                Return

            End Try

        End If

        ' This point is reached after every branch that did not return early. That includes a tab
        ' text that matched no branch. The same-axis Return and the Return in each Catch keep
        ' Timer1 and Timer2 from being started here.
        Timer1.Start()
        ' Timer2 is started right after Timer1, so both are running by the time the handler ends.
        ' Neither is stopped anywhere in this handler.
        Timer2.Start()

    End Sub

End Class

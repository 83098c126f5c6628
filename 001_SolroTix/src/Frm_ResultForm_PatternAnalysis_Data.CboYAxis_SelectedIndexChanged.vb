' When the Y-axis choice changes, this handler rebinds the single "Series1" of one of six charts,
' picked by the tab name in Cbo_LoadTab: "Quadrant-All" and "Quadrant-1" to "Quadrant-4" map to
' Chart1 to Chart5, and "Statistics" maps to Chart6. For that chart it refuses a pair of equal
' axes, copies the X and Y column names from CboXAxis and CboYAxis into the series' data members,
' shows the series in the legend, switches to indexed X placement and sorts the points by
' ascending Y. The six branches hold the same code aimed at different charts, so a change to one
' branch usually has to be made in all six. Option Compare Text makes every string test here
' ignore case, the Select Case on chart type included. Timer1 and Timer2 start at the end unless a
' branch refused or failed.
Option Compare Text
Imports System.Data.SqlClient
Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Drawing.Drawing2D
Partial Public Class Frm_ResultForm_PatternAnalysis_Data
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on each SelectedIndexChanged of CboYAxis, whether the user or code changed the
    ''' selection, and it reads CboXAxis and lstChartType as they stand at that moment. Changing the
    ''' X axis or the chart type does not run this code, so the chart keeps its old binding until
    ''' the Y box changes again.
    ''' </summary>
    Private Sub CboYAxis_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CboYAxis.SelectedIndexChanged
        ' The tab tests run in order and the first match wins, and because the six names differ,
        ' at most one branch runs. Under Option Compare Text a selected item that reads
        ' "quadrant-all" also matches this test. An item whose ToString gives any other text falls
        ' through all six tests and goes straight to the timers with no chart changed.
        If Cbo_LoadTab.SelectedItem.ToString = "Quadrant-All" Then
            ' The Catch below reports any failure in this block, such as an axis box with no
            ' selection or a chart with no series named "Series1", and leaves the handler. The chart
            ' keeps the binding it already had, and the timers are not started.
            Try
                ' The axes are compared by their displayed text with case ignored, so X "Sales"
                ' and Y "SALES" count as the same column and are refused. Both boxes need a
                ' selected item, because an empty selection raises here inside the Try and ends in
                ' the Catch below.
                If CboXAxis.SelectedItem.ToString = CboYAxis.SelectedItem.ToString Then
                    ' The Information icon marks this as a refusal, while the Warning icon in the
                    ' Catch marks a real error, so the user can tell the two apart.
                    MessageBox.Show("Both X & Y axis is Same", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ' Returning here skips starting Timer1 and Timer2, as a caught error does. An
                    ' unmatched tab still reaches them.
                    Exit Sub
                Else
                    ' The chart-type text is read once for this call and checked only against the
                    ' names in the Select below. Nothing in this handler writes it back to the
                    ' series as its ChartType.
                    Dim Chart_Type = lstChartType.Text
                    ' All eighteen Case arms make the same two assignments, so the chart type only
                    ' decides whether the members are set at all. Text that matches none of the
                    ' names, an empty string included, skips the assignments and keeps the
                    ' previous members, yet still reaches the legend, indexing and sort steps
                    ' below. Case is ignored, so "bar" takes the "Bar" arm.
                    Select Case Chart_Type
                        Case "Bar"
                            ' XValueMember takes a String, so the selected item is converted to
                            ' its text, and that text becomes the name of the data-source field
                            ' read for X values. For example, picking "Month" in CboXAxis sets
                            ' XValueMember to "Month".
                            Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                            ' YValueMembers gets one field name, taken from the Y box's text.
                            ' Picking "Sales" gives the series a single Y field called "Sales".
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
                    ' IsVisibleInLegend is a Boolean, so the string "true" is converted to True.
                    ' This step runs even when the chart type matched no Case arm.
                    Chart1.Series("Series1").IsVisibleInLegend = "true"
                    ' With indexed X values, points are laid out by their position in the series
                    ' (first, second, third and so on) and not by their X value. Text X values and
                    ' uneven gaps then make no difference, and the order left by the sort on the
                    ' next line is exactly the order drawn from left to right.
                    Chart1.Series("Series1").IsXValueIndexed = True
                    ' The points of "Series1" are reordered by their Y value, smallest first, and
                    ' each X label moves with its point. For example, Y values 5, 2 and 9 under
                    ' labels A, B and C become 2, 5 and 9 under B, A and C, drawn in that order
                    ' because of the indexing above. The sort works on the points the series holds
                    ' when this line runs.
                    Chart1.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")
                End If
            Catch ex As Exception
                ' Only the exception's Message is shown. The exception type and stack trace are
                ' not kept anywhere.
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                ' Without this Exit Sub, control would leave the If chain after the Catch and
                ' start both timers even though the rebinding had failed.
                Exit Sub
            End Try


        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Quadrant-1" Then

            ' Same steps as the "Quadrant-All" branch, but aimed at Chart2. Every tab branch
            ' changes only its own chart, so rebinding here leaves the other five charts' members
            ' as they were.
            Try
                ' The same-axis test is repeated inside each branch instead of being made once
                ' before the If chain. A tab name with no match therefore skips it and reaches the
                ' timers even when both axes show the same column.
                If CboXAxis.SelectedItem.ToString = CboYAxis.SelectedItem.ToString Then
                    MessageBox.Show("Both X & Y axis is Same", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    ' The chart type is read again in each branch, so every tab uses the same
                    ' lstChartType control and not a chart type of its own.
                    Dim Chart_Type = lstChartType.Text

                    ' This list has to stay in step with the lists in the other five branches. A
                    ' type added to only some of them is bound on those tabs and silently left
                    ' unbound on the rest.
                    Select Case Chart_Type
                        Case "Bar"
                            ' Every assignment in this Select writes to Chart2 only. A chart
                            ' without a series named "Series1" raises here and ends in this
                            ' branch's Catch.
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
                    ' As in the first branch, the legend flag is set from a string that is
                    ' converted to True.
                    Chart2.Series("Series1").IsVisibleInLegend = "true"
                    ' Indexed placement keeps Chart2's points evenly spaced in their sorted order,
                    ' whatever their X values are.
                    Chart2.Series("Series1").IsXValueIndexed = True
                    ' This sorts Chart2's "Series1" by ascending Y. Charts on other tabs keep
                    ' whatever point order they had.
                    Chart2.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")
                End If
            Catch ex As Exception
                ' An error in the Chart2 binding is reported the same way as in the other
                ' branches, with a Warning icon and the message text only.
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End Try

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Quadrant-2" Then

            ' "Quadrant-2" drives Chart3, so in the quadrant branches the chart number is always
            ' one more than the quadrant number. A new tab needs a new ElseIf with its own chart,
            ' and the mapping is kept only in these tests.
            Try
                ' A refusal here stops the handler before Chart3 is touched, so Chart3 keeps its
                ' earlier X and Y members.
                If CboXAxis.SelectedItem.ToString = CboYAxis.SelectedItem.ToString Then
                    MessageBox.Show("Both X & Y axis is Same", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    ' If lstChartType shows a name outside the list below, Chart3's members stay
                    ' as they were, but its points are still re-sorted by Y.
                    Dim Chart_Type = lstChartType.Text

                    Select Case Chart_Type
                        Case "Bar"
                            ' The X field name comes from CboXAxis's current item. If that item
                            ' has been replaced since the last run, the new text is written here
                            ' without any check that the field exists in the data.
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
                    ' Same legend, indexing and sort sequence as the other branches. The sort
                    ' comes last, so the indexing is already set when the new order is drawn.
                    Chart3.Series("Series1").IsVisibleInLegend = "true"
                    Chart3.Series("Series1").IsXValueIndexed = True
                    ' With Y values 7, 7 and 3, the 3 moves to the first position. The relative
                    ' order of the two 7s is not fixed by anything in this code.
                    Chart3.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")
                End If
            Catch ex As Exception
                ' The user sees the error, and then the handler leaves without starting the
                ' timers.
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End Try

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Quadrant-3" Then

            ' "Quadrant-3" drives Chart4 with the same checks and steps as the branches above.
            Try
                ' Both axis boxes are read again here and not cached, so each branch compares them
                ' as they stand when the handler runs.
                If CboXAxis.SelectedItem.ToString = CboYAxis.SelectedItem.ToString Then
                    MessageBox.Show("Both X & Y axis is Same", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    Dim Chart_Type = lstChartType.Text

                    Select Case Chart_Type
                        Case "Bar"
                            ' Chart4 gets the same two member names as any other chart would get
                            ' for this pair of selections.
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
                    ' Runs whether or not a Case arm matched, so a chart type outside the list
                    ' still turns on the legend for Chart4.
                    Chart4.Series("Series1").IsVisibleInLegend = "true"
                    Chart4.Series("Series1").IsXValueIndexed = True
                    ' The sort is by the "Y" value of Chart4's "Series1" and does not look at the
                    ' X values.
                    Chart4.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")
                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End Try

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Quadrant-4" Then

            ' "Quadrant-4" drives Chart5, the last of the quadrant charts, with unchanged logic.
            Try
                ' The refusal leaves Chart5's binding, legend flag, indexing and point order
                ' exactly as they were before this call.
                If CboXAxis.SelectedItem.ToString = CboYAxis.SelectedItem.ToString Then
                    MessageBox.Show("Both X & Y axis is Same", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    Dim Chart_Type = lstChartType.Text

                    Select Case Chart_Type
                        Case "Bar"
                            ' The selected item's text becomes Chart5's X field name, with no
                            ' check against the chart's data source.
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
                    ' Setting this flag again on a series that is already in the legend leaves the
                    ' legend unchanged.
                    Chart5.Series("Series1").IsVisibleInLegend = "true"
                    Chart5.Series("Series1").IsXValueIndexed = True
                    ' The points Chart5 holds at this moment are put in ascending Y order.
                    Chart5.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")
                End If
            Catch ex As Exception
                ' A failure here leaves Chart5 in whatever state it had reached, since the member
                ' assignments are not rolled back.
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End Try

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Statistics" Then

            ' "Statistics" is the only tab not named after a quadrant, and it drives Chart6 with
            ' the same binding steps.
            Try
                ' The same case-insensitive equality test guards Chart6. "Count" against "count"
                ' is refused just as an exact match is.
                If CboXAxis.SelectedItem.ToString = CboYAxis.SelectedItem.ToString Then
                    MessageBox.Show("Both X & Y axis is Same", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    Dim Chart_Type = lstChartType.Text

                    Select Case Chart_Type
                        Case "Bar"
                            ' Chart6 takes the same X and Y member names as a quadrant chart would
                            ' for this pair of selections.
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
                    ' The string-to-Boolean conversion here works as in the other branches.
                    Chart6.Series("Series1").IsVisibleInLegend = "true"
                    Chart6.Series("Series1").IsXValueIndexed = True
                    ' Chart6 is sorted by ascending Y like the quadrant charts, so its points are
                    ' drawn in value order and not in data-source order.
                    Chart6.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")
                End If
            Catch ex As Exception
                ' The last of the six Catch blocks, which behaves like the others: a Warning
                ' message and then the Exit Sub that follows.
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End Try

        End If

        ' Reached after every branch that completes, including a tab name with no match. It is
        ' not reached after the same-axis refusal, a caught error, or when the tab test itself raises.
        Timer1.Start()
        ' Nothing runs between the two Start calls, so this handler never starts one timer without
        ' the other.
        Timer2.Start()
    End Sub


End Class

' Rebinds one chart on the form whenever the Y-axis selection changes, then starts two timers. The
' text of Cbo_LoadTab picks the chart: All drives Chart1, Jan through Dec drive Chart2 through
' Chart13, and Statistics drives Chart14. In that chart, Series1 takes its X member from CboXAxis
' and its Y member from CboYAxis. The series is then shown in the legend, laid out by point index
' and sorted by ascending Y. Option Compare Text makes every string comparison here ignore letter
' case, including the tab test, the axis clash test and the chart type Select Case.
Option Compare Text

Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class Frm_Monthly_Analysis_Result
    Inherits Form

    ''' <summary>
    ''' Runs each time CboYAxis changes its selected index, whether the user or code changes it, and
    ''' also when the index drops to -1 because the selection is cleared. It changes only the chart
    ''' chosen by the tab box, and the other thirteen charts keep whatever members they already had.
    ''' The X value is read from CboXAxis at this moment, so changing the X box on its own does not
    ''' rebind anything through this method.
    ''' </summary>
    Private Sub CboYAxis_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CboYAxis.SelectedIndexChanged
        ' Each ElseIf below reads Cbo_LoadTab.SelectedItem.ToString again and compares it with the
        ' next name, so a Dec selection is tested against twelve other names before its branch
        ' runs. These reads sit outside every Try. If nothing is selected, SelectedItem is Nothing
        ' and the ToString call raises a NullReferenceException that no Catch in this method
        ' handles. Because of Option Compare Text, an item whose text is all or ALL also takes
        ' this branch.
        If Cbo_LoadTab.SelectedItem.ToString = "All" Then
            ' The Try spans the axis check, the binding, the legend flag and the sort. An
            ' exception in any of them is shown in a message and ends the handler, so neither
            ' timer is started.
            Try
                ' The two selections are compared as text without regard to case, so an X item
                ' Amount and a Y item amount count as the same column and stop the handler.
                ' Calling ToString on either SelectedItem throws when that box has no selection,
                ' and the Catch below then reports it. As a result, no chart property is changed
                ' unless both boxes hold an item.
                If CboXAxis.SelectedItem.ToString = CboYAxis.SelectedItem.ToString Then
                    ' The information box is modal, so the handler waits here until the box is
                    ' closed. Chart1 keeps exactly the members it had before the Y selection
                    ' changed.
                    MessageBox.Show("Both X & Y axis is Same", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ' Leaves the whole method, so the two timer starts at the end are skipped for
                    ' this selection too.
                    Exit Sub
                Else
                    ' All eighteen Case labels run the same two assignments, so the chart type
                    ' text decides only whether the members are set at all. A type name outside
                    ' the list, such as an empty Text, matches no Case and the members stay as
                    ' they were. The legend flag, the indexing and the sort below still run on
                    ' Chart1 in that case. Matching ignores case, so PIE selects the Pie case. A
                    ' new chart type name binds nothing until it gets its own Case here and in
                    ' each of the other thirteen branches.
                    Select Case lstChartType.Text
                        ' Bar is tested first, but every label leads to the same two assignments,
                        ' so the order of the Case labels has no effect on the result.
                        Case "Bar"
                            ' XValueMember is a String, so the selected Object is converted to
                            ' text implicitly. The value names the data source field whose
                            ' contents become the X values of Series1.
                            Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                            ' The field named here supplies the first Y value of each point, and
                            ' the sort at the end of this branch orders the points by that value.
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
                    ' Visual Basic converts the string literal to the Boolean True, and that
                    ' conversion ignores case. The effect is the same as assigning True directly,
                    ' and Series1 is listed in the chart legend.
                    Chart1.Series("Series1").IsVisibleInLegend = "true"
                    ' With indexing on, points are placed at equal steps in the order they sit in
                    ' the series, and their X values no longer set the spacing. For example,
                    ' points with X values 2, 50 and 51 appear at positions 1, 2 and 3, evenly
                    ' spaced, instead of with a wide gap before 50. This is what lets the Y sort
                    ' that follows move points along the axis.
                    Chart1.Series("Series1").IsXValueIndexed = True
                    ' Sorts the points of Series1 by their first Y value, smallest first, and
                    ' changes the order of the points held in the series. Worked example: Y values
                    ' 30, 10 and 20, in that order, become 10, 20 and 30. Because the X axis is
                    ' indexed, the point with 10 moves to the first slot and carries its own X
                    ' value with it. A series with no points has nothing to reorder. The sort runs
                    ' on every call, even when the Select Case above bound nothing.
                    Chart1.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")

                End If
            Catch ex As Exception
                ' Only ex.Message is shown, with the product name as caption, and the exception
                ' type is not reported. Any assignment made before the failure stays on Chart1.
                ' For example, an X member already set is kept while the Y member is still the old
                ' one.
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' Ends the method here, so an error never reaches the timer starts. Without this
                ' line, control would flow on to start both timers once the error box closed.
                Exit Sub
            End Try


        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Jan" Then
            ' Jan maps to Chart2. The steps are the same as in the All branch but are applied to
            ' Chart2, so a change to the All branch must be copied here and into every other
            ' branch for the tabs to behave alike.
            Try
                ' An X box with no selection throws on ToString before the comparison is made, and
                ' the error box appears instead of the clash message.
                If CboXAxis.SelectedItem.ToString = CboYAxis.SelectedItem.ToString Then
                    ' Shown before any property of Chart2 is touched, so the chart still displays
                    ' the previous pair of fields.
                    MessageBox.Show("Both X & Y axis is Same", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    ' The chart type is read from lstChartType only when the Y box changes, so
                    ' choosing a new type without touching Y does not rebind Chart2 through this
                    ' method.
                    Select Case lstChartType.Text
                        Case "Bar"
                            ' Series1 is looked up by name on every assignment in this block, so
                            ' the series in Chart2 must keep exactly that name. A name the chart
                            ' does not hold makes the lookup fail inside the Try, and the handler
                            ' ends with the error box.
                            Chart2.Series("Series1").XValueMember = CboXAxis.SelectedItem
                            ' The Y member is assigned after the X member, so a failure on this
                            ' assignment leaves Chart2 with a new X field and its old Y field.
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

                    ' The legend entry is switched on after binding whatever the chart type, and
                    ' it stays on for later selections because nothing in this method turns it
                    ' off.
                    Chart2.Series("Series1").IsVisibleInLegend = "true"
                    ' The series is indexed before it is sorted, so the new point order decides
                    ' the position of each point on Chart2.
                    Chart2.Series("Series1").IsXValueIndexed = True
                    ' After this call the points of Chart2 run from the smallest Y at the first
                    ' index position to the largest at the last, not in the order the data source
                    ' supplied them. For example, rows with Y values 8, 3 and 5 end up as 3, 5 and
                    ' 8.
                    Chart2.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")

                End If
            Catch ex As Exception
                ' A failure inside the sort still leaves both new members in place on Chart2, and
                ' only the ordering step is lost.
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' Returns at once, so neither timer is started after a Jan error.
                Exit Sub
            End Try

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Feb" Then
            ' Feb selects Chart3. Only the chart object differs from the Jan branch; the clash
            ' test, binding, legend, indexing and sort run in the same order.
            Try
                ' The ToString results are compared, not the item objects, so two different items
                ' that show the same text also count as a clash.
                If CboXAxis.SelectedItem.ToString = CboYAxis.SelectedItem.ToString Then
                    ' The message text is fixed and names neither field, and the method leaves
                    ' Chart3 unchanged.
                    MessageBox.Show("Both X & Y axis is Same", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    ' When lstChartType.Text matches none of the eighteen labels, Chart3 keeps the
                    ' fields it had before but is still re-sorted by the Y field it already uses.
                    Select Case lstChartType.Text
                        Case "Bar"
                            ' The selected item is converted to its text on assignment, and that
                            ' text must name a field the bound data actually has for Chart3 to
                            ' find it.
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

                    ' Setting this flag on every call has the same result as setting it once, so
                    ' repeated Y changes do not toggle the legend entry of Chart3.
                    Chart3.Series("Series1").IsVisibleInLegend = "true"
                    Chart3.Series("Series1").IsXValueIndexed = True
                    ' The series is passed to the sort by its name, Series1, so this call depends
                    ' on that name just as the assignments above do.
                    Chart3.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")

                End If
            Catch ex As Exception
                ' Any exception from the Feb branch is reported here, and Chart3 keeps whatever
                ' part of the update finished before it.
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' Returns without starting the timers, so they start only after a branch completes
                ' or no branch matches.
                Exit Sub
            End Try

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Mar" Then
            ' Mar drives Chart4. The month's position plus one gives the chart number: March is
            ' month 3, so it uses Chart4, just as January, month 1, uses Chart2.
            Try
                ' The method fires only for the Y box, yet it reads both boxes, so the X choice
                ' made earlier is combined here with the new Y choice.
                If CboXAxis.SelectedItem.ToString = CboYAxis.SelectedItem.ToString Then
                    MessageBox.Show("Both X & Y axis is Same", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    ' All chart type labels lead to the same binding of Chart4, so the visual
                    ' style of the chart is not changed by this method.
                    Select Case lstChartType.Text
                        Case "Bar"
                            ' An X field name that is already set on Chart4 is simply assigned
                            ' again.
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

                    ' Turns on the legend entry of Series1 in Chart4 whether or not the Select
                    ' Case above bound new members.
                    Chart4.Series("Series1").IsVisibleInLegend = "true"
                    Chart4.Series("Series1").IsXValueIndexed = True
                    ' Sorting after binding means Chart4 is reordered by the Y field that is now
                    ' assigned. With Y values 12, 7 and 9 the first index slot holds 7, then 9,
                    ' then 12.
                    Chart4.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")

                End If
            Catch ex As Exception
                ' The same error handling as the other branches: the message is shown and the
                ' method ends, so a failed Mar update never starts the timers.
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Apr" Then
            ' Apr drives Chart5, the fifth chart in order after Chart1 for All and Chart2 to
            ' Chart4 for Jan to Mar.
            Try
                ' An empty selection in either axis box throws inside this Try, so Chart5 keeps
                ' its old members and the timers are not started.
                If CboXAxis.SelectedItem.ToString = CboYAxis.SelectedItem.ToString Then
                    ' The method leaves right after this box, so Chart5 shows the previous X and Y
                    ' fields while the box is open and after it closes.
                    MessageBox.Show("Both X & Y axis is Same", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    ' Matching ignores letter case under Option Compare Text, so a chart type text
                    ' of column or COLUMN selects the Column label for Chart5.
                    Select Case lstChartType.Text
                        Case "Bar"
                            ' X and Y are written as two separate property sets, so between them
                            ' Chart5 briefly holds the new X field with the old Y field.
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

                    ' The legend, indexing and sort run only after the Select Case, so a failure
                    ' during binding prevents all three for Chart5.
                    Chart5.Series("Series1").IsVisibleInLegend = "true"
                    Chart5.Series("Series1").IsXValueIndexed = True
                    ' Points of Chart5 are reordered by their first Y value, smallest first. For
                    ' example, 40, 15 and 25 become 15, 25 and 40.
                    Chart5.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")

                End If
            Catch ex As Exception
                ' Shows the text of whatever went wrong while Chart5 was being updated; the
                ' exception is not raised any further.
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "May" Then
            ' May drives Chart6. As in every branch, the Try opens before the axis test, so
            ' reading an empty axis box is caught rather than escaping the method.
            Try
                ' Case-insensitive comparison applies here as well, so two items whose texts
                ' differ only in capital letters stop the update of Chart6.
                If CboXAxis.SelectedItem.ToString = CboYAxis.SelectedItem.ToString Then
                    MessageBox.Show("Both X & Y axis is Same", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    ' Reading lstChartType.Text gives its current text at the moment the Y box
                    ' changes, not the text it had when the tab was chosen.
                    Select Case lstChartType.Text
                        Case "Bar"
                            ' Chart6 receives the X field named by the X box, converted from the
                            ' selected object to text.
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

                    ' Lists Series1 of Chart6 in the legend after binding.
                    Chart6.Series("Series1").IsVisibleInLegend = "true"
                    ' Places the points of Chart6 at evenly spaced index positions, so the order
                    ' set by the sort that follows is the order seen.
                    Chart6.Series("Series1").IsXValueIndexed = True
                    ' Orders Chart6 by ascending Y. Three points with Y values 6, 2 and 4 end up
                    ' as 2, 4 and 6.
                    Chart6.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")
                End If

            Catch ex As Exception
                ' After this box closes the method returns, and the May binding is attempted again
                ' only on another SelectedIndexChanged of CboYAxis.
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Jun" Then
            ' Jun drives Chart7. Like the branches before it, it changes no other chart, so Chart2
            ' to Chart6 keep the bindings from their own last updates.
            Try
                ' A selection change that clears either axis box makes ToString throw here, and
                ' the Catch reports it instead of comparing.
                If CboXAxis.SelectedItem.ToString = CboYAxis.SelectedItem.ToString Then
                    MessageBox.Show("Both X & Y axis is Same", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    ' The eighteen labels here match those of the other branches, so a chart type
                    ' text that binds one tab's chart binds them all.
                    Select Case lstChartType.Text
                        Case "Bar"
                            ' The X field name comes from the selected item of CboXAxis, and
                            ' ToString is not called on it here.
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
                    ' Sets the legend entry of Series1 in Chart7 on each successful pass through
                    ' this branch.
                    Chart7.Series("Series1").IsVisibleInLegend = "true"
                    ' Indexing makes equal spacing independent of the X values. For example, X
                    ' values 1, 2 and 90 are drawn at positions 1, 2 and 3.
                    Chart7.Series("Series1").IsXValueIndexed = True
                    ' Ascending sort on the first Y value, applied to whatever points Series1 of
                    ' Chart7 holds at this moment.
                    Chart7.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")
                End If
            Catch ex As Exception
                ' Reports the failure for Chart7 and keeps any member already assigned before it.
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Jul" Then
            ' Jul drives Chart8. The branch repeats the same steps against Chart8, so changes to
            ' the flow need to be made here too.
            Try
                ' The test runs before the chart type is read, so an X and Y clash is reported
                ' even when the chart type text matches no Case.
                If CboXAxis.SelectedItem.ToString = CboYAxis.SelectedItem.ToString Then
                    MessageBox.Show("Both X & Y axis is Same", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    ' With a chart type text that matches no label, this block is passed over and
                    ' Chart8 is sorted by its earlier Y field.
                    Select Case lstChartType.Text
                        Case "Bar"
                            ' The X field of Chart8 is replaced by the field named in CboXAxis.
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
                    ' The legend flag is set from a string literal that converts to True, the same
                    ' as in the other branches.
                    Chart8.Series("Series1").IsVisibleInLegend = "true"
                    Chart8.Series("Series1").IsXValueIndexed = True
                    ' After the sort, the first index position of Chart8 holds the point with the
                    ' smallest first Y value. For example, Y values 9, 1 and 5 give the order 1, 5
                    ' and 9.
                    Chart8.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")
                End If
            Catch ex As Exception
                ' Shows the error for the Jul branch and leaves, so neither timer is started on
                ' this call.
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Aug" Then
            ' Aug drives Chart9: August is month 8, and adding one gives the chart number 9.
            Try
                ' If either box has no selected item, this comparison throws and the Catch reports
                ' it before Chart9 is touched.
                If CboXAxis.SelectedItem.ToString = CboYAxis.SelectedItem.ToString Then
                    MessageBox.Show("Both X & Y axis is Same", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    ' Because every label binds the same way, the chart type choice only gates
                    ' whether Chart9 receives the new fields.
                    Select Case lstChartType.Text
                        Case "Bar"
                            ' Assigns the selected X field to Series1 of Chart9; the series is
                            ' looked up by name.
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
                    ' Shows Series1 of Chart9 in the legend.
                    Chart9.Series("Series1").IsVisibleInLegend = "true"
                    Chart9.Series("Series1").IsXValueIndexed = True
                    ' Sorts Chart9 by ascending first Y value, so rows with Y values 20, 5 and 11
                    ' appear as 5, 11 and 20.
                    Chart9.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")
                End If
            Catch ex As Exception
                ' Reports any error raised while updating Chart9, including one raised by the sort
                ' itself.
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Sep" Then
            ' Sep drives Chart10. The branch is reached only after the tab text has failed to
            ' match All and Jan through Aug.
            Try
                ' Two items with different objects but the same text, ignoring case, are treated
                ' as the same axis and stop the Sep update.
                If CboXAxis.SelectedItem.ToString = CboYAxis.SelectedItem.ToString Then
                    MessageBox.Show("Both X & Y axis is Same", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    ' Only the text of lstChartType is compared, so the selected object itself
                    ' plays no part in which case runs.
                    Select Case lstChartType.Text
                        Case "Bar"
                            ' Series1 of Chart10 gets the X field by name; if that name is missing
                            ' from the bound data, Chart10 cannot find it when it binds.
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
                    ' Sets the legend entry after binding, the same on every pass.
                    Chart10.Series("Series1").IsVisibleInLegend = "true"
                    Chart10.Series("Series1").IsXValueIndexed = True
                    ' Orders Chart10 by the first Y value, smallest first. The point with Y 3
                    ' comes before the point with Y 14.
                    Chart10.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")
                End If
            Catch ex As Exception
                ' The Sep branch reports its error like the others and returns, skipping the
                ' timers.
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Oct" Then
            ' Oct drives Chart11, month 10 plus one.
            Try
                ' Checks the axis pair before Chart11 is touched, so a clash leaves its fields as
                ' they were.
                If CboXAxis.SelectedItem.ToString = CboYAxis.SelectedItem.ToString Then
                    MessageBox.Show("Both X & Y axis is Same", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    ' A text outside the eighteen labels skips binding, but Chart11 still gets the
                    ' legend, indexing and sort steps.
                    Select Case lstChartType.Text
                        Case "Bar"
                            ' The selected X item is assigned as the field name for Series1 of
                            ' Chart11.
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
                    ' Turns on the legend entry for Series1 of Chart11.
                    Chart11.Series("Series1").IsVisibleInLegend = "true"
                    ' Spaces the points of Chart11 evenly in series order, so the order produced
                    ' by the sort is the order shown.
                    Chart11.Series("Series1").IsXValueIndexed = True
                    ' Sorts Chart11 by ascending first Y value.
                    Chart11.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")
                End If
            Catch ex As Exception
                ' Shows the Oct error and keeps whatever part of the Chart11 update had already
                ' finished.
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Nov" Then
            ' Nov drives Chart12; the month is tested eleventh after All and the ten months before
            ' it, and the branch is reached only for that text.
            Try
                ' The clash test compares texts while ignoring case and ends the handler on a
                ' match.
                If CboXAxis.SelectedItem.ToString = CboYAxis.SelectedItem.ToString Then
                    MessageBox.Show("Both X & Y axis is Same", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    ' The same eighteen labels decide whether Chart12 is bound.
                    Select Case lstChartType.Text
                        Case "Bar"
                            ' Writes the X field name into Series1 of Chart12.
                            Chart12.Series("Series1").XValueMember = CboXAxis.SelectedItem
                            Chart12.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Case "Cylinder"
                            Chart12.Series("Series1").XValueMember = CboXAxis.SelectedItem
                            Chart12.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Case "Point"
                            Chart12.Series("Series1").XValueMember = CboXAxis.SelectedItem
                            Chart12.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Case "Bubble"
                            Chart12.Series("Series1").XValueMember = CboXAxis.SelectedItem
                            Chart12.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Case "Line"
                            Chart12.Series("Series1").XValueMember = CboXAxis.SelectedItem
                            Chart12.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Case "Spline"
                            Chart12.Series("Series1").XValueMember = CboXAxis.SelectedItem
                            Chart12.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Case "Area"
                            Chart12.Series("Series1").XValueMember = CboXAxis.SelectedItem
                            Chart12.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Case "SplineArea"
                            Chart12.Series("Series1").XValueMember = CboXAxis.SelectedItem
                            Chart12.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Case "Doughnut"
                            Chart12.Series("Series1").XValueMember = CboXAxis.SelectedItem
                            Chart12.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Case "Pie"
                            Chart12.Series("Series1").XValueMember = CboXAxis.SelectedItem
                            Chart12.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Case "Polar"
                            Chart12.Series("Series1").XValueMember = CboXAxis.SelectedItem
                            Chart12.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Case "Funnel"
                            Chart12.Series("Series1").XValueMember = CboXAxis.SelectedItem
                            Chart12.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Case "Pyramid"
                            Chart12.Series("Series1").XValueMember = CboXAxis.SelectedItem
                            Chart12.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Case "Range"
                            Chart12.Series("Series1").XValueMember = CboXAxis.SelectedItem
                            Chart12.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Case "SplineRange"
                            Chart12.Series("Series1").XValueMember = CboXAxis.SelectedItem
                            Chart12.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Case "StepLine"
                            Chart12.Series("Series1").XValueMember = CboXAxis.SelectedItem
                            Chart12.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Case "FastLine"
                            Chart12.Series("Series1").XValueMember = CboXAxis.SelectedItem
                            Chart12.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Case "Column"
                            Chart12.Series("Series1").XValueMember = CboXAxis.SelectedItem
                            Chart12.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    End Select
                    ' Shows Series1 of Chart12 in the legend.
                    Chart12.Series("Series1").IsVisibleInLegend = "true"
                    Chart12.Series("Series1").IsXValueIndexed = True
                    ' Orders the points of Chart12 from the smallest first Y value to the largest.
                    ' For example, 10, 30 and 20 become 10, 20 and 30.
                    Chart12.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")
                End If
            Catch ex As Exception
                ' Reports any failure in the Nov branch; the timers are not started.
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Dec" Then
            ' Dec drives Chart13, the last of the month charts, month 12 plus one.
            Try
                ' A clash between the two axis boxes ends the method before Chart13 changes.
                If CboXAxis.SelectedItem.ToString = CboYAxis.SelectedItem.ToString Then
                    MessageBox.Show("Both X & Y axis is Same", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    ' The chart type text gates the binding of Chart13 exactly as it does for the
                    ' other months.
                    Select Case lstChartType.Text
                        Case "Bar"
                            ' Sets the X field of Series1 in Chart13 from the selected X item.
                            Chart13.Series("Series1").XValueMember = CboXAxis.SelectedItem
                            Chart13.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Case "Cylinder"
                            Chart13.Series("Series1").XValueMember = CboXAxis.SelectedItem
                            Chart13.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Case "Point"
                            Chart13.Series("Series1").XValueMember = CboXAxis.SelectedItem
                            Chart13.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Case "Bubble"
                            Chart13.Series("Series1").XValueMember = CboXAxis.SelectedItem
                            Chart13.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Case "Line"
                            Chart13.Series("Series1").XValueMember = CboXAxis.SelectedItem
                            Chart13.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Case "Spline"
                            Chart13.Series("Series1").XValueMember = CboXAxis.SelectedItem
                            Chart13.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Case "Area"
                            Chart13.Series("Series1").XValueMember = CboXAxis.SelectedItem
                            Chart13.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Case "SplineArea"
                            Chart13.Series("Series1").XValueMember = CboXAxis.SelectedItem
                            Chart13.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Case "Doughnut"
                            Chart13.Series("Series1").XValueMember = CboXAxis.SelectedItem
                            Chart13.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Case "Pie"
                            Chart13.Series("Series1").XValueMember = CboXAxis.SelectedItem
                            Chart13.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Case "Polar"
                            Chart13.Series("Series1").XValueMember = CboXAxis.SelectedItem
                            Chart13.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Case "Funnel"
                            Chart13.Series("Series1").XValueMember = CboXAxis.SelectedItem
                            Chart13.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Case "Pyramid"
                            Chart13.Series("Series1").XValueMember = CboXAxis.SelectedItem
                            Chart13.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Case "Range"
                            Chart13.Series("Series1").XValueMember = CboXAxis.SelectedItem
                            Chart13.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Case "SplineRange"
                            Chart13.Series("Series1").XValueMember = CboXAxis.SelectedItem
                            Chart13.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Case "StepLine"
                            Chart13.Series("Series1").XValueMember = CboXAxis.SelectedItem
                            Chart13.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Case "FastLine"
                            Chart13.Series("Series1").XValueMember = CboXAxis.SelectedItem
                            Chart13.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Case "Column"
                            Chart13.Series("Series1").XValueMember = CboXAxis.SelectedItem
                            Chart13.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    End Select
                    ' Shows Series1 of Chart13 in the legend.
                    Chart13.Series("Series1").IsVisibleInLegend = "true"
                    Chart13.Series("Series1").IsXValueIndexed = True
                    ' Sorts the points of Chart13 by ascending first Y value.
                    Chart13.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")
                End If
            Catch ex As Exception
                ' Reports the Dec error and returns without starting the timers.
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Statistics" Then
            ' Statistics drives Chart14, which follows the twelve month charts. It is the last
            ' name tested, so any other tab text runs no branch at all.
            Try
                ' The same case-insensitive clash test guards Chart14.
                If CboXAxis.SelectedItem.ToString = CboYAxis.SelectedItem.ToString Then
                    MessageBox.Show("Both X & Y axis is Same", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    ' The chart type text gates the binding of Chart14 just as it does for the
                    ' month charts.
                    Select Case lstChartType.Text
                        Case "Bar"
                            ' Writes the X field name into Series1 of Chart14.
                            Chart14.Series("Series1").XValueMember = CboXAxis.SelectedItem
                            Chart14.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Case "Cylinder"
                            Chart14.Series("Series1").XValueMember = CboXAxis.SelectedItem
                            Chart14.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Case "Point"
                            Chart14.Series("Series1").XValueMember = CboXAxis.SelectedItem
                            Chart14.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Case "Bubble"
                            Chart14.Series("Series1").XValueMember = CboXAxis.SelectedItem
                            Chart14.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Case "Line"
                            Chart14.Series("Series1").XValueMember = CboXAxis.SelectedItem
                            Chart14.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Case "Spline"
                            Chart14.Series("Series1").XValueMember = CboXAxis.SelectedItem
                            Chart14.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Case "Area"
                            Chart14.Series("Series1").XValueMember = CboXAxis.SelectedItem
                            Chart14.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Case "SplineArea"
                            Chart14.Series("Series1").XValueMember = CboXAxis.SelectedItem
                            Chart14.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Case "Doughnut"
                            Chart14.Series("Series1").XValueMember = CboXAxis.SelectedItem
                            Chart14.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Case "Pie"
                            Chart14.Series("Series1").XValueMember = CboXAxis.SelectedItem
                            Chart14.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Case "Polar"
                            Chart14.Series("Series1").XValueMember = CboXAxis.SelectedItem
                            Chart14.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Case "Funnel"
                            Chart14.Series("Series1").XValueMember = CboXAxis.SelectedItem
                            Chart14.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Case "Pyramid"
                            Chart14.Series("Series1").XValueMember = CboXAxis.SelectedItem
                            Chart14.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Case "Range"
                            Chart14.Series("Series1").XValueMember = CboXAxis.SelectedItem
                            Chart14.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Case "SplineRange"
                            Chart14.Series("Series1").XValueMember = CboXAxis.SelectedItem
                            Chart14.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Case "StepLine"
                            Chart14.Series("Series1").XValueMember = CboXAxis.SelectedItem
                            Chart14.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Case "FastLine"
                            Chart14.Series("Series1").XValueMember = CboXAxis.SelectedItem
                            Chart14.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Case "Column"
                            Chart14.Series("Series1").XValueMember = CboXAxis.SelectedItem
                            Chart14.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    End Select
                    ' Turns on the legend entry for Series1 of Chart14.
                    Chart14.Series("Series1").IsVisibleInLegend = "true"
                    ' Indexes Chart14 so the Y-sorted order is the order in which the points
                    ' appear.
                    Chart14.Series("Series1").IsXValueIndexed = True
                    ' Orders Chart14 by ascending first Y value. Y values 50, 25 and 75 become 25,
                    ' 50 and 75.
                    Chart14.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")
                End If
            Catch ex As Exception
                ' Reports the Statistics error and ends the method, so the timers stay as they
                ' were before this call.
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try


        End If

        ' Reached after any branch finishes, and also when the tab text matched no branch. It is
        ' skipped by an identical-axes Exit Sub, by an exception caught in a branch, or by an
        ' exception from reading Cbo_LoadTab. Starting a Windows Forms timer that is already
        ' running leaves it running.
        Timer1.Start()
        ' Started straight after Timer1, so both timers begin on the same successful pass. A
        ' method that leaves early starts neither.
        Timer2.Start()
    End Sub
End Class

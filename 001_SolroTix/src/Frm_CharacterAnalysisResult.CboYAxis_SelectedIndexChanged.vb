' Binds the X and Y columns chosen in CboXAxis and CboYAxis to the series named "Series1" on one
' of eleven charts whenever the Y-axis selection changes. The item selected in Cbo_LoadTab picks
' the chart: "CharStrata-All" drives Chart1, "CharStrata-1" through "CharStrata-9" drive Chart2
' through Chart10, and "Statistics" drives Chart11. Each branch refuses identical X and Y names
' and copies both names onto the series only when lstChartType holds one of eighteen listed chart
' type names. It then turns on the legend entry, switches the series to indexed X positions and
' sorts its points by ascending Y. Timer1 and Timer2 are started last, after any branch that
' finishes normally.
Option Compare Text

Imports System.Drawing.Imaging
Imports System.Data.SqlClient
Imports System.Net.Mail
Imports System.IO.Path
Imports System.Windows.Forms.ComboBox
Imports System.Windows.Forms.DataVisualization.Charting
Imports DataTable = System.Data.DataTable
Imports Missing = System.Reflection.Missing

Partial Public Class Frm_CharacterAnalysisResult
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Runs on every change of CboYAxis.SelectedIndex, including changes made in code, so filling
    ''' or resetting that combo can trigger a binding pass. The handler only reads the three combo
    ''' boxes and lstChartType and keeps no state of its own. Each chart therefore holds whatever X
    ''' and Y members its tab received at its last successful run, and a run for one tab never
    ''' touches the other ten charts.
    ''' </summary>
    Private Sub CboYAxis_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles CboYAxis.SelectedIndexChanged

        ' Option Compare Text makes this and every other string "=" and Select Case in the file
        ' case-insensitive, so a tab item whose text is "charstrata-all" still lands here. The tab
        ' name is read before any Try, so the Catch blocks below do not cover a Cbo_LoadTab with
        ' no selected item. ToString runs again for each ElseIf that is tested, and the first name
        ' that matches decides the only chart changed. "=" compares whole strings, so
        ' "CharStrata-1" never matches a longer name such as "CharStrata-10".
        If Cbo_LoadTab.SelectedItem.ToString = "CharStrata-All" Then
            ' Inside the Try, an empty selection in either axis box or a chart without a "Series1"
            ' series throws. The Catch shows its message and leaves the handler without starting
            ' the timers.
            Try
                ' The check compares the item texts case-insensitively, so an X item "Score" and a
                ' Y item "SCORE" count as the same. In that case the message appears and the
                ' handler returns before any series property changes, so Chart1 keeps its previous
                ' members and the timers are not started on this change.
                If CboXAxis.SelectedItem.ToString = CboYAxis.SelectedItem.ToString Then
                    ' The message box is modal, so the handler waits here until the user dismisses
                    ' it. The returned DialogResult is ignored, and the Information icon marks
                    ' this as a refusal rather than an error. The caption is the product name
                    ' taken from the assembly's attributes.
                    MessageBox.Show("Both X & Y axis is Same", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub

                End If

                ' lstChartType.Text only gates the binding. All eighteen Case bodies hold the same
                ' two assignments, so "Bar" and "Pie" bind identically. A text outside the list
                ' matches no Case, and with no Case Else the series keeps its earlier X and Y
                ' members. The legend, indexing and sort steps after End Select still run in that
                ' case. With Option Compare Text, "bar" or "PIE" match their Cases.
                Select Case lstChartType.Text
                    Case "Bar"
                        ' XValueMember takes a column name as a String. The selected item, typed
                        ' Object, is converted implicitly, so the item's text becomes the name of
                        ' the field the series reads its X values from when the chart is
                        ' data-bound.
                        Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        ' YValueMembers accepts a comma-separated list of field names. It gets
                        ' exactly one name here, so each bound point carries a single Y value, and
                        ' that first Y value is the key the "Y" sort below orders by.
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

                ' The string "true" is converted to Boolean True by Visual Basic's implicit
                ' conversion, so Series1 gets an entry in the chart's legend. Without its own
                ' LegendText, the entry reads "Series1". Text that is not a Boolean literal would
                ' raise a conversion error and land in the Catch.
                Chart1.Series("Series1").IsVisibleInLegend = "true"
                ' Indexed X places points at consecutive positions 1, 2, 3 and so on in their
                ' order within the series, ignoring their X values for position. The sort that
                ' follows relies on this. For example, take points (X=10, Y=5) and (X=20, Y=2).
                ' Sorting by Y puts (20, 2) first, and with indexing it is drawn at position 1.
                ' Without indexing, the numeric X values would place the points back in X order,
                ' and the sort would not change what is seen.
                Chart1.Series("Series1").IsXValueIndexed = True
                ' Sort reorders the points Series1 holds at this moment, smallest first Y value
                ' first. For example, Y values 7, 3, 9 become 3, 7, 9. It acts on existing points,
                ' so the visible order depends on the data already in the series when this runs.
                ' The third argument names the series, so a chart without a "Series1" series
                ' raises an error that the Catch reports.
                Chart1.DataManipulator.Sort(System.Windows.Forms.DataVisualization.Charting.PointSortOrder.Ascending, "Y", "Series1")

            Catch ex As Exception
                ' Any failure in the steps above lands here: a missing axis selection, an unknown
                ' series name or a failed conversion. Only the exception text is shown, with the
                ' Error icon rather than the Information icon of the same-column case. The
                ' exception is not rethrown.
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "CharStrata-1" Then
            ' "CharStrata-1" drives Chart2. From here on the chart number is one higher than the
            ' tab's suffix, so "CharStrata-n" goes to Chart(n+1). This block repeats the Chart1
            ' steps against Chart2's own series collection.
            Try
                If CboXAxis.SelectedItem.ToString = CboYAxis.SelectedItem.ToString Then
                    MessageBox.Show("Both X & Y axis is Same", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub

                End If
                ' Each of the eleven branches keeps its own copy of the eighteen chart type names.
                ' A chart type added to one Select Case is bound only on that tab, and on the
                ' other tabs it falls through with no binding.
                Select Case lstChartType.Text
                    Case "Bar"
                        ' Only Chart2's Series1 changes here. Chart1 keeps whatever members an
                        ' earlier run on the "CharStrata-All" tab gave it, so switching tabs does
                        ' not carry a binding from one chart to another.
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

                ' The legend flag is set on every pass, even when no Case matched and the members
                ' stayed the same, so repeating a selection has no further effect beyond
                ' re-sorting.
                Chart2.Series("Series1").IsVisibleInLegend = "true"
                ' Indexing is switched on after the members are set. Chart2 is drawn in series
                ' order rather than at X positions, and the sort that follows decides that order.
                Chart2.Series("Series1").IsXValueIndexed = True
                ' Each chart has its own DataManipulator, and the series name argument is looked
                ' up in Chart2 only. A "Series1" series in another chart does not satisfy it.
                Chart2.DataManipulator.Sort(System.Windows.Forms.DataVisualization.Charting.PointSortOrder.Ascending, "Y", "Series1")


            Catch ex As Exception
                ' Errors from Chart2's binding are reported here in the same way as for Chart1.
                ' The handler returns, so nothing later runs for this change.
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "CharStrata-2" Then
            ' "CharStrata-2" drives Chart3, following the suffix-plus-one rule. For example, the
            ' suffix 2 gives chart number 3.
            Try
                If CboXAxis.SelectedItem.ToString = CboYAxis.SelectedItem.ToString Then
                    MessageBox.Show("Both X & Y axis is Same", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub

                End If
                ' The Select Case evaluates lstChartType.Text once, and only the first matching
                ' Case body runs. Since every body here is the same, the order of the Cases does
                ' not change the result.
                Select Case lstChartType.Text
                    Case "Bar"
                        ' The X and Y members change together only within a matched Case. A text
                        ' outside the list never leaves Chart3 with a new X member and an old Y
                        ' member.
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

                ' Legend visibility is a property of the series, not the chart, so other series
                ' that Chart3 may hold keep their own setting.
                Chart3.Series("Series1").IsVisibleInLegend = "true"
                Chart3.Series("Series1").IsXValueIndexed = True
                ' For example, if Chart3's Series1 holds Y values 12, 4 and 8 with X labels "A",
                ' "B" and "C", ascending order gives B (4), C (8), A (12), drawn at positions 1, 2
                ' and 3 because indexing is on.
                Chart3.DataManipulator.Sort(System.Windows.Forms.DataVisualization.Charting.PointSortOrder.Ascending, "Y", "Series1")

            Catch ex As Exception
                ' A failure here leaves any assignments already made in this Try in place. If
                ' XValueMember was set before the Y assignment failed, Chart3 keeps the new X
                ' member with its old Y member.
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "CharStrata-3" Then

            ' "CharStrata-3" drives Chart4. The ElseIf chain tests tab names in order, so by this
            ' point "CharStrata-All", "CharStrata-1" and "CharStrata-2" have already been ruled
            ' out.
            Try
                If CboXAxis.SelectedItem.ToString = CboYAxis.SelectedItem.ToString Then
                    MessageBox.Show("Both X & Y axis is Same", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub

                End If
                ' lstChartType is read again here rather than cached, so the chart type current at
                ' the moment of the Y change decides whether Chart4 is rebound.
                Select Case lstChartType.Text
                    Case "Bar"
                        ' The item's text is taken as the field name exactly as shown in CboXAxis.
                        ' The names in the axis combos must therefore match the names of the
                        ' fields the chart's data exposes.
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

                ' The flag is set as a string here too, so it relies on the same implicit
                ' conversion to Boolean as the other branches.
                Chart4.Series("Series1").IsVisibleInLegend = "true"
                Chart4.Series("Series1").IsXValueIndexed = True
                ' Ascending is the only sort direction used in the file. For example, on Chart4 a
                ' set of Y values such as 30, 10, 20 always ends as 10, 20, 30, whatever chart
                ' type was chosen.
                Chart4.DataManipulator.Sort(System.Windows.Forms.DataVisualization.Charting.PointSortOrder.Ascending, "Y", "Series1")


            Catch ex As Exception
                ' The error text comes straight from the exception, so the user sees the library's
                ' wording rather than a message specific to the tab.
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "CharStrata-4" Then

            ' "CharStrata-4" drives Chart5. For example, the suffix 4 plus one gives chart number
            ' 5.
            Try
                If CboXAxis.SelectedItem.ToString = CboYAxis.SelectedItem.ToString Then
                    MessageBox.Show("Both X & Y axis is Same", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub

                End If
                ' The eighteen names in this Select Case include types such as Pie, Doughnut,
                ' Funnel and Pyramid, and they get the same single X and Y binding and Y sort as
                ' Bar or Line.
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

                ' After this point, Chart5 shows Series1 in its legend whether or not a Case
                ' matched above.
                Chart5.Series("Series1").IsVisibleInLegend = "true"
                Chart5.Series("Series1").IsXValueIndexed = True
                ' The sort runs last in the block. For example, had Chart5 been sorted before the
                ' members changed, the chart would not show the new data in Y order.
                Chart5.DataManipulator.Sort(System.Windows.Forms.DataVisualization.Charting.PointSortOrder.Ascending, "Y", "Series1")
            Catch ex As Exception
                ' Errors from Chart5's binding end the handler here, with the exception text shown
                ' under the product name caption.
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "CharStrata-5" Then

            ' "CharStrata-5" drives Chart6. For example, the suffix 5 plus one gives chart number
            ' 6.
            Try
                If CboXAxis.SelectedItem.ToString = CboYAxis.SelectedItem.ToString Then
                    MessageBox.Show("Both X & Y axis is Same", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub

                End If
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

                ' Chart6 gets the legend entry the same way as the earlier charts, with "true"
                ' converted to True.
                Chart6.Series("Series1").IsVisibleInLegend = "true"
                Chart6.Series("Series1").IsXValueIndexed = True
                ' For example, ties in Y are possible: with Y values 2, 2, 1 the point with 1
                ' comes first, and the two points with 2 follow it.
                Chart6.DataManipulator.Sort(System.Windows.Forms.DataVisualization.Charting.PointSortOrder.Ascending, "Y", "Series1")


            Catch ex As Exception
                ' The Catch covers everything from the same-column check to the sort for Chart6,
                ' so any of those steps can produce this message.
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "CharStrata-6" Then


            ' "CharStrata-6" drives Chart7. For example, the suffix 6 plus one gives chart number
            ' 7.
            Try
                If CboXAxis.SelectedItem.ToString = CboYAxis.SelectedItem.ToString Then
                    MessageBox.Show("Both X & Y axis is Same", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub

                End If
                ' Chart7's Select Case has no Case Else either. An unlisted chart type skips the
                ' member assignments and goes on to the legend, indexing and sort steps.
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

                ' Setting the legend flag on Chart7's Series1 does not change the chart type. The
                ' type shown in lstChartType is used only as a gate in this handler.
                Chart7.Series("Series1").IsVisibleInLegend = "true"
                Chart7.Series("Series1").IsXValueIndexed = True
                ' With indexing on, the sorted order is the drawing order. For example, Y values
                ' 5, 1, 3 on Chart7 are drawn as 1, 3, 5 from the first position on.
                Chart7.DataManipulator.Sort(System.Windows.Forms.DataVisualization.Charting.PointSortOrder.Ascending, "Y", "Series1")

            Catch ex As Exception
                ' The handler ends here for a failed Chart7 binding and shows the exception text
                ' with the Error icon.
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "CharStrata-7" Then


            ' "CharStrata-7" drives Chart8. For example, the suffix 7 plus one gives chart number
            ' 8.
            Try
                If CboXAxis.SelectedItem.ToString = CboYAxis.SelectedItem.ToString Then
                    MessageBox.Show("Both X & Y axis is Same", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub

                End If
                ' If lstChartType is empty, its Text matches none of the eighteen Cases, so Chart8
                ' keeps its old members and is only re-sorted.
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

                ' The legend step here affects Chart8 alone. Each chart's Series1 is a separate
                ' object, even though every chart uses the same series name.
                Chart8.Series("Series1").IsVisibleInLegend = "true"
                Chart8.Series("Series1").IsXValueIndexed = True
                ' Sorting by "Y" uses the first Y value of each point. Only one Y member is bound
                ' here, so that first value is the bound Y field.
                Chart8.DataManipulator.Sort(System.Windows.Forms.DataVisualization.Charting.PointSortOrder.Ascending, "Y", "Series1")

            Catch ex As Exception
                ' A missing "Series1" series in Chart8, or an empty axis selection, ends up here
                ' with its message shown.
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "CharStrata-8" Then

            ' "CharStrata-8" drives Chart9. For example, the suffix 8 plus one gives chart number
            ' 9.
            Try
                If CboXAxis.SelectedItem.ToString = CboYAxis.SelectedItem.ToString Then
                    MessageBox.Show("Both X & Y axis is Same", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub

                End If
                ' Chart9 accepts the same eighteen chart type names as the other tabs, compared
                ' case-insensitively under Option Compare Text.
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

                ' After this, Series1 on Chart9 is shown in that chart's legend.
                Chart9.Series("Series1").IsVisibleInLegend = "true"
                Chart9.Series("Series1").IsXValueIndexed = True
                ' For example, Y values 0.5, -2 and 1 sort to -2, 0.5, 1. Ascending order puts
                ' negative values before zero and positive values.
                Chart9.DataManipulator.Sort(System.Windows.Forms.DataVisualization.Charting.PointSortOrder.Ascending, "Y", "Series1")

            Catch ex As Exception
                ' Errors from Chart9's binding end the handler here. No later branch is tried,
                ' because the ElseIf chain has already matched.
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "CharStrata-9" Then


            ' "CharStrata-9" drives Chart10, the last of the suffix-plus-one charts. For example,
            ' the suffix 9 plus one gives chart number 10.
            Try
                If CboXAxis.SelectedItem.ToString = CboYAxis.SelectedItem.ToString Then
                    MessageBox.Show("Both X & Y axis is Same", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub

                End If
                ' As in every branch, Chart10 is rebound only when the chart type text is one of
                ' the eighteen names. Otherwise only the trailing steps run.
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

                ' Chart10's Series1 gets a legend entry by the same implicit string-to-Boolean
                ' conversion as the other charts.
                Chart10.Series("Series1").IsVisibleInLegend = "true"
                Chart10.Series("Series1").IsXValueIndexed = True
                ' The sort on Chart10 leaves points with the lowest bound Y value at the first
                ' index position and those with the highest at the last.
                Chart10.DataManipulator.Sort(System.Windows.Forms.DataVisualization.Charting.PointSortOrder.Ascending, "Y", "Series1")

            Catch ex As Exception
                ' Chart10's errors are shown and end the handler, so Timer1 and Timer2 wait for a
                ' later change that succeeds.
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Statistics" Then
            ' "Statistics" breaks the CharStrata naming pattern and drives Chart11. It is the last
            ' name tested, so it is reached only after all ten CharStrata names have failed to
            ' match.
            Try
                If CboXAxis.SelectedItem.ToString = CboYAxis.SelectedItem.ToString Then
                    MessageBox.Show("Both X & Y axis is Same", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub

                End If
                ' Chart11 uses the same eighteen-name gate as the CharStrata charts, so the
                ' Statistics tab is bound and sorted the same way.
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

                ' The legend flag is set on Chart11's Series1 after the binding, whether or not a
                ' Case matched.
                Chart11.Series("Series1").IsVisibleInLegend = "true"
                Chart11.Series("Series1").IsXValueIndexed = True
                ' The Statistics chart is also ordered by ascending Y. For example, Y values 40,
                ' 15, 25 are shown as 15, 25, 40.
                Chart11.DataManipulator.Sort(System.Windows.Forms.DataVisualization.Charting.PointSortOrder.Ascending, "Y", "Series1")

            Catch ex As Exception
                ' Failures on the Statistics tab are reported like the others. The handler returns
                ' with Chart11 holding any assignment that succeeded before the error.
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try

        End If

        ' Reached after every branch except the same-column exit and a failed binding. That
        ' includes a tab name that matched no branch. Calling Start on a Windows Forms timer that is
        ' already running leaves it running.
        Timer1.Start()
        ' Timer2 starts immediately after Timer1 in the same call. Because Windows Forms timers
        ' raise Tick through the UI message loop, neither Tick runs until this handler has
        ' returned.
        Timer2.Start()
    End Sub
End Class

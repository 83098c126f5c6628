' Rebinds the X and Y data members of one chart's "Series1" whenever the Y-axis choice changes,
' then shows that series in the legend, indexes it on X and sorts it by Y. The text of Cbo_LoadTab
' picks the chart: "Strata-All" is Chart1, "Strata-1" to "Strata-9" are Chart2 to Chart10, and
' "Statistics" is Chart11. In each branch an identical X/Y pair is refused before anything
' changes, and lstChartType's text only decides whether the two member assignments run. Option
' Compare Text makes every string test in this handler ignore case. Timer1 and Timer2 are started
' at the end unless the handler leaves early.
Option Compare Text
Imports System
Imports BriroVik_Support_Module.ModFunction
Imports BriroVik_Support_Module.ModVariable
Imports BriroVik_Support_Module.ModControl
Imports System.Windows.Forms.DataVisualization.Charting
Imports BriroVik_Support_Module.ModEnumaration
Partial Public Class Frm_NumericAnalysisResult
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Runs on every SelectedIndexChanged of CboYAxis, whether the user picks an item or code sets
    ''' the index. Neither sender nor e is read. Only the current selections of Cbo_LoadTab,
    ''' CboXAxis, CboYAxis and lstChartType steer the work, so each run reapplies the current
    ''' choices to whichever chart the tab text names.
    ''' </summary>
    Private Sub CboYAxis_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CboYAxis.SelectedIndexChanged
        ' The ElseIf chain converts Cbo_LoadTab.SelectedItem to text afresh at each test and stops
        ' at the first match. For example, "Strata-3" fails the "Strata-All", "Strata-1" and
        ' "Strata-2" tests and enters the fourth branch, which works on Chart4. Under Option
        ' Compare Text a text of "STRATA-ALL" still lands here, while a text matching no name runs
        ' no branch.
        If Cbo_LoadTab.SelectedItem.ToString = "Strata-All" Then
            ' The Catch reports anything thrown inside this Try, such as a missing X or Y
            ' selection or a chart without a series named "Series1". The chart then keeps its
            ' earlier binding and neither timer starts.
            Try

                ' The test runs before the Select Case, so a refused pair never touches Chart1's
                ' series. Both sides are compared as text without regard to case, so an X item
                ' shown as "Depth" and a Y item shown as "depth" count as the same axis and are
                ' refused.
                If CboXAxis.SelectedItem.ToString = CboYAxis.SelectedItem.ToString Then
                    ' The message box is modal, so the handler waits here until it is closed, with
                    ' Chart1 still showing its previous X and Y members. Application.ProductName
                    ' supplies the caption, as in every message box of this handler.
                    MessageBox.Show("Both X & Y axis is Same", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ' Exit Sub returns past Timer1.Start and Timer2.Start at the end, so a refused
                    ' pair starts neither timer, nor does a failed binding. An unmatched one still
                    ' starts both.
                    Exit Sub
                End If
                ' lstChartType.Text is matched against 18 names, and all 18 cases make the same
                ' two assignments. The series' chart type is not set anywhere in this handler. A
                ' text outside the list, including an empty one, skips both assignments, yet the
                ' legend, indexing and sort lines after End Select still run on whatever members
                ' the series already held.
                Select Case lstChartType.Text
                    ' The case bodies do not depend on which case matched: "Bar" here sets exactly
                    ' what "Column" sets at the end. A chart type name therefore only matters for
                    ' whether it appears in this list at all.
                    Case "Bar"
                        ' XValueMember is a String property, so the selected item, an Object, is
                        ' converted to text on assignment. That text names the data-source field
                        ' that supplies each point's X value. The ToString call on the same item
                        ' in the test above has already shown that it is not Nothing.
                        Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        ' YValueMembers takes a comma-separated list of field names, one per Y
                        ' value of a point. A single selected name therefore binds exactly one Y
                        ' value per point, and that is the value the sort below orders by.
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

                ' IsVisibleInLegend is Boolean, so the string "true" is converted on assignment.
                ' Text that does not convert to a Boolean, such as "yes", would throw and be
                ' caught below. Setting the flag on every pass puts the series back in the legend
                ' however it was configured before.
                Chart1.Series("Series1").IsVisibleInLegend = "true"
                ' With IsXValueIndexed set, the points are drawn at consecutive positions in the
                ' order the series holds them, and their X values serve only as labels. For
                ' example, X values 2, 40 and 41 appear evenly spaced, instead of two points
                ' crowded far to the right of the first.
                Chart1.Series("Series1").IsXValueIndexed = True
                ' Sorts only the points of "Series1", in ascending order of their first Y value.
                ' Traced: points A=30, B=10 and C=20 become B, C, A. Because X is indexed they are
                ' drawn left to right in that order, so the plotted values never fall from left to
                ' right, whatever order the data gave.
                Chart1.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")
            Catch ex As Exception
                ' Only the exception's message is shown, with the error icon. Its type and stack
                ' trace are dropped, so a maintainer tracing a failure here sees the same text the
                ' user sees.
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Strata-1" Then
            ' "Strata-1" drives Chart2. From here to "Strata-9" the chart number is one above the
            ' stratum number, so "Strata-5" works on Chart6 and "Strata-9" on Chart10. A failure
            ' inside this Try is shown and returns before the timers.
            Try
                ' The test reads CboXAxis and CboYAxis together, and the assignments below set
                ' both members, so the X and Y members of Chart2 can only change as a pair. No
                ' path in this handler changes one axis alone.
                If CboXAxis.SelectedItem.ToString = CboYAxis.SelectedItem.ToString Then
                    MessageBox.Show("Both X & Y axis is Same", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                ' Each case names Chart2 and "Series1" afresh rather than holding the series in a
                ' variable, so the series is looked up by name on every line. Renaming the series
                ' means changing every one of these lines and the three after End Select.
                Select Case lstChartType.Text
                    Case "Bar"
                        ' The X member is set before the Y member. Between the two lines the
                        ' series holds the new X field together with the old Y field. Nothing is
                        ' drawn in between, because both run on the UI thread inside this handler.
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
                ' These three settings run after End Select whether or not a case matched. They
                ' therefore act on the members just assigned or, for an unlisted chart type, on
                ' the previous ones.
                Chart2.Series("Series1").IsVisibleInLegend = "true"
                ' Indexing X means Chart2 ignores the spacing of the X field. A stratum with X
                ' values 0, 0.5 and 10 shows three evenly spaced points labelled with those
                ' values.
                Chart2.Series("Series1").IsXValueIndexed = True
                ' Sort works on the points Series1 holds when this line runs, and "Y" selects the
                ' first Y value as the key. For example, Y values 7, 3, 7 and 1 come out as 1, 3,
                ' 7, 7.
                Chart2.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")
            Catch ex As Exception
                ' Any exception from the lookup of "Series1", the member assignments or the sort
                ' ends up here. Chart2 keeps whatever changes were made before the failing line,
                ' because nothing is undone.
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Strata-2" Then
            ' "Strata-2" drives Chart3. Any failure in this Try is shown and leaves Chart3's
            ' earlier binding.
            Try

                ' This branch runs for the text "Strata-2" in any letter case. An item whose text
                ' differs in any other way, such as "Strata 2" without the hyphen, matches no
                ' branch and no chart is touched.
                If CboXAxis.SelectedItem.ToString = CboYAxis.SelectedItem.ToString Then
                    MessageBox.Show("Both X & Y axis is Same", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                ' Only the eighteen listed texts lead to an assignment. Every case body is
                ' identical, so a chart type name added to lstChartType without a case here leaves
                ' Chart3's members unchanged when that name is chosen.
                Select Case lstChartType.Text
                    Case "Bar"
                        ' Select Case tests the cases from top to bottom and runs only the first
                        ' match. Because the bodies are identical, the order of these cases has no
                        ' effect on the result.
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
                ' The flag is set again on each pass, so a legend entry hidden elsewhere for
                ' Chart3 reappears whenever the Y axis changes while "Strata-2" is chosen.
                Chart3.Series("Series1").IsVisibleInLegend = "true"
                Chart3.Series("Series1").IsXValueIndexed = True
                ' The third argument limits the sort to "Series1", so any other series Chart3
                ' holds keeps its order.
                Chart3.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")
            Catch ex As Exception
                ' Each branch has its own Catch, so an error in Chart3's work is reported here and
                ' never runs code meant for another chart.
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Strata-3" Then
            ' "Strata-3" drives Chart4. Any failure in this Try is shown and leaves Chart4's
            ' earlier binding.
            Try

                ' CboXAxis and CboYAxis are shared by all eleven branches. The pair chosen here is
                ' applied only to Chart4, and the other charts keep whatever pair they were last
                ' given while their tab was selected.
                If CboXAxis.SelectedItem.ToString = CboYAxis.SelectedItem.ToString Then
                    MessageBox.Show("Both X & Y axis is Same", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                ' lstChartType is also shared, so the same type text gates every chart's
                ' assignments. It decides whether Chart4's members change, but it does not change
                ' how Chart4 is drawn.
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
                ' With "Strata-3" chosen, only Chart4's series changes. The legend flag, the
                ' indexing and the sort below never touch Chart1 to Chart3 or Chart5 to Chart11.
                Chart4.Series("Series1").IsVisibleInLegend = "true"
                ' Because X is indexed, the ascending sort on the next line decides where each
                ' point appears. With numeric X values and no indexing, each point would sit at
                ' its own X value whatever the sort order.
                Chart4.Series("Series1").IsXValueIndexed = True
                ' Negative values are ordered like any others: Y values of 5.5, -2 and 0 end up as
                ' -2, 0, 5.5, so the most negative point is drawn first.
                Chart4.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")
            Catch ex As Exception
                ' ex.Message is shown as it comes. Its wording is that of whatever threw, not a
                ' text written in this form.
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Strata-4" Then
            ' "Strata-4" drives Chart5. Any failure in this Try is shown and leaves Chart5's
            ' earlier binding.
            Try
                ' Only the ToString results are compared, so two distinct items that display the
                ' same text are refused as a pair, just as the same item chosen twice would be.
                If CboXAxis.SelectedItem.ToString = CboYAxis.SelectedItem.ToString Then
                    MessageBox.Show("Both X & Y axis is Same", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                ' Select Case follows the Option Compare Text rule too, so a lstChartType text of
                ' "line" or "LINE" takes the "Line" case.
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
                ' These three lines run only after the X/Y test has passed, so Chart5 is never
                ' re-indexed or re-sorted on a refused pair.
                Chart5.Series("Series1").IsVisibleInLegend = "true"
                Chart5.Series("Series1").IsXValueIndexed = True
                ' Each accepted Y change sorts Chart5 again. Points already in ascending Y order
                ' keep their relative order, so sorting them again changes nothing visible.
                Chart5.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")
            Catch ex As Exception
                ' The error box uses the same caption as the refusal box above. Only the icon,
                ' Error rather than Information, tells the user which of the two happened.
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Strata-5" Then
            ' "Strata-5" drives Chart6. Any failure in this Try is shown and leaves Chart6's
            ' earlier binding.
            Try

                ' Chart6 belongs to "Strata-5". A refused pair is treated as a notice rather than
                ' an error, shown with the Information icon, and Chart6 keeps its previous X and Y
                ' members.
                If CboXAxis.SelectedItem.ToString = CboYAxis.SelectedItem.ToString Then
                    MessageBox.Show("Both X & Y axis is Same", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                ' A chart type text shown in another letter case still matches here. Only a text
                ' that differs in spelling leaves Chart6's members as they were.
                Select Case lstChartType.Text
                    Case "Bar"
                        ' The field name comes straight from the combo's item text. Whether that
                        ' field exists in Chart6's data is not checked in this handler.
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
                ' The legend flag is set before the indexing flag and the sort. If the lookup of
                ' "Series1" fails, it fails here first and neither later line runs.
                Chart6.Series("Series1").IsVisibleInLegend = "true"
                Chart6.Series("Series1").IsXValueIndexed = True
                ' Sort moves points inside the series' own Points collection, so the new order
                ' outlasts this handler. Later redraws show Chart6 in ascending Y order, not in
                ' the order the data arrived.
                Chart6.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")
            Catch ex As Exception
                ' A failure reported here may follow a partial update. For example, if the sort
                ' throws, Chart6 already has the new X and Y members and both flags set.
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Strata-6" Then
            ' "Strata-6" drives Chart7. Any failure in this Try is shown and leaves Chart7's
            ' earlier binding.
            Try

                ' The X/Y test sits inside each branch rather than once before the ElseIf chain.
                ' It therefore runs only when the tab text matched: with an unmatched tab,
                ' identical X and Y choices are not refused and the timers still start.
                If CboXAxis.SelectedItem.ToString = CboYAxis.SelectedItem.ToString Then
                    MessageBox.Show("Both X & Y axis is Same", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                ' For Chart7 the chosen type name is only a gate. "Pie" and "FastLine" lead to the
                ' same two assignments, and no change to Chart7's drawing style is made in this
                ' handler.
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
                ' Chart7's legend shows Series1 after every accepted Y change, whatever the chart
                ' type text was.
                Chart7.Series("Series1").IsVisibleInLegend = "true"
                Chart7.Series("Series1").IsXValueIndexed = True
                ' The key "Y" sorts by the first Y value of each point. YValueMembers names a
                ' single field, so that is the field last chosen in CboYAxis for the points that
                ' came from that binding.
                Chart7.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")
            Catch ex As Exception
                ' The Catch covers the whole Chart7 block, including the X/Y test. An exception
                ' from reading either combo's selection is reported in the same way as a charting
                ' error.
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Strata-7" Then
            ' "Strata-7" drives Chart8. Any failure in this Try is shown and leaves Chart8's
            ' earlier binding.
            Try

                ' A pair that matches ends the handler at once. CboYAxis keeps its new index, so
                ' the combo shows the refused Y item while Chart8 still plots the old one.
                If CboXAxis.SelectedItem.ToString = CboYAxis.SelectedItem.ToString Then
                    MessageBox.Show("Both X & Y axis is Same", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                ' When lstChartType's text is empty, no case matches. Chart8 then keeps its
                ' earlier members but is still indexed and re-sorted below.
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
                ' Chart8 is handled for the "Strata-7" text only. Its legend flag is reset here on
                ' every accepted change, independently of the other strata charts.
                Chart8.Series("Series1").IsVisibleInLegend = "true"
                Chart8.Series("Series1").IsXValueIndexed = True
                ' Traced: Y values 9, 2, 6 and 4 are reordered to 2, 4, 6, 9. With X indexed, the
                ' X label that was paired with 2 moves to the first position along with its point.
                Chart8.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")
            Catch ex As Exception
                ' The Exit Sub here skips the rest of the handler, so the ElseIf chain is never
                ' revisited in the same call.
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Strata-8" Then
            ' "Strata-8" drives Chart9. Any failure in this Try is shown and leaves Chart9's
            ' earlier binding.
            Try

                ' "Strata-8" maps to Chart9, and the same shared X and Y selections are checked
                ' before Chart9 is changed.
                If CboXAxis.SelectedItem.ToString = CboYAxis.SelectedItem.ToString Then
                    MessageBox.Show("Both X & Y axis is Same", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                ' The eighteen case texts are identical in every branch, so a type name accepted
                ' for Chart9 is accepted for every other chart too.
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
                ' The legend, indexing and sort settings apply to "Series1" alone. Any other
                ' series that Chart9 may hold keeps its own settings.
                Chart9.Series("Series1").IsVisibleInLegend = "true"
                Chart9.Series("Series1").IsXValueIndexed = True
                ' Equal Y values end up next to each other: Y values 12, 12 and 4 become 4 first,
                ' followed by the two 12s.
                Chart9.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")
            Catch ex As Exception
                ' An error in Chart9's block is shown and ends the handler. The other charts are
                ' unaffected, because no other branch ran in this call.
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Strata-9" Then
            ' "Strata-9" drives Chart10, the last strata chart. Any failure in this Try is shown
            ' and leaves Chart10's earlier binding.
            Try
                ' "Strata-9" is the last strata text tested before "Statistics". Its refusal check
                ' mirrors the earlier branches and is applied to Chart10.
                If CboXAxis.SelectedItem.ToString = CboYAxis.SelectedItem.ToString Then
                    MessageBox.Show("Both X & Y axis is Same", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                ' As in every branch, the Select Case compares lstChartType.Text ignoring letter
                ' case. An exact spelling is needed for anything other than case.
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
                ' The string "true" is converted to the Boolean True on assignment, exactly as in
                ' the other branches.
                Chart10.Series("Series1").IsVisibleInLegend = "true"
                Chart10.Series("Series1").IsXValueIndexed = True
                ' After the sort, the leftmost point of Chart10 has the smallest Y value in the
                ' stratum and the rightmost has the largest, so the minimum and maximum can be
                ' read at the two ends.
                Chart10.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")
            Catch ex As Exception
                ' The message shown comes from whatever threw inside Chart10's block. After it is
                ' closed, the handler ends with Chart10 in whatever state it had reached.
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Statistics" Then

            ' The "Statistics" tab drives Chart11. It is bound and sorted the same way as the
            ' strata charts; a failure is reported as in the "Strata-All" branch, since Chart11
            ' has no "Series1" when the statistics had no table to chart.
            Try

                ' The refusal check for Chart11 reads the same X and Y combos that the strata
                ' branches use.
                If CboXAxis.SelectedItem.ToString = CboYAxis.SelectedItem.ToString Then
                    MessageBox.Show("Both X & Y axis is Same", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                ' The chart type text gates Chart11's assignments with the same eighteen names,
                ' and every name leads to the same two assignments.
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
                ' Chart11's series is put in the legend on every accepted change, like every
                ' strata chart's series.
                Chart11.Series("Series1").IsVisibleInLegend = "true"
                Chart11.Series("Series1").IsXValueIndexed = True
                ' Traced: statistics rows with Y values 0.8, 0.2 and 0.5 are drawn in the order
                ' 0.2, 0.5, 0.8, and X is indexed, so the row labels follow their values.
                Chart11.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")
            Catch ex As Exception
                ' The statistics branch reports errors with the same caption and Error icon as
                ' every strata branch, so the user cannot tell from the box which chart failed.
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
        End If
        ' Reached after any branch except a refused pair or a failed binding, including when no
        ' tab name matched.
        Timer1.Start()
        ' Timer2 is started after Timer1, both on the UI thread. Start sets Enabled to True, and a
        ' timer already running keeps running. Their Tick handlers run only after this handler
        ' returns, so they see the chart state left here.
        Timer2.Start()
    End Sub


End Class

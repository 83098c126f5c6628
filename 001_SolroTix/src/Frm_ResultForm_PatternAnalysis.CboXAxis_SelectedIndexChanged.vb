' Rebinds the Series1 data series of one of six charts whenever the X-axis combo box changes. The
' chart is picked by the tab label in Cbo_LoadTab: Quadrant-All uses Chart1, Quadrant-1 through
' Quadrant-4 use Chart2 through Chart5, and Statistics uses Chart6. Inside the chosen block, the X
' member comes from CboXAxis and the Y member from CboYAxis, but only if lstChartType names one of
' eighteen listed types. Each block then shows the series in the legend, spaces its points by
' index and sorts them by ascending Y. Option Compare Text makes every string test in this file
' ignore letter case.
Option Compare Text

Imports System.Drawing.Printing
Imports System.Drawing.Imaging
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Windows.Forms.DataVisualization.Charting
Imports WincerDataGrid
Imports WincerDataGrid.Common

Partial Public Class Frm_ResultForm_PatternAnalysis
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Although this runs only when CboXAxis changes, it rewrites both the X member and the Y
    ''' member from the two combo boxes' current items, so changing X also re-applies the selected Y
    ''' column. The tab label is read and compared once per If, and at most one block does work
    ''' because each matched block ends with Exit Sub. A label that matches none of the six strings
    ''' falls through every If, and the handler returns with no chart changed.
    ''' </summary>
    Private Sub CboXAxis_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CboXAxis.SelectedIndexChanged

        ' Quadrant-All
        If Cbo_LoadTab.SelectedItem.ToString = "Quadrant-All" Then
            ' Any exception in this block, such as Chart1 having no series named "Series1", is
            ' caught and its message shown. Properties set before the failing line stay
            ' applied.
            Try

                ' lstChartType.Text only gates the binding, because every Case below has the same
                ' two assignments and the chosen type never changes what is bound. If the text
                ' matches none of the eighteen names (for example an empty string when nothing is
                ' selected), no Case runs and the earlier X and Y members stay. The three settings
                ' after End Select still run in that case.
                Select Case lstChartType.Text
                    ' Series1 is looked up by name on each assignment. XValueMember and
                    ' YValueMembers are String properties, so the Object returned by SelectedItem
                    ' is converted to a String when it is assigned. The X member names the data
                    ' column that supplies the X values, and the Y member names the column that
                    ' supplies the first Y value.
                    Case "Bar"
                        Me.Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Cylinder"
                        Me.Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Point"
                        Me.Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Bubble"
                        Me.Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Line"
                        Me.Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Spline"
                        Me.Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Area"
                        Me.Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "SplineArea"
                        Me.Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Doughnut"
                        Me.Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Pie"
                        Me.Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Polar"
                        Me.Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Funnel"
                        Me.Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Pyramid"
                        Me.Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Range"
                        Me.Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "SplineRange"
                        Me.Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "StepLine"
                        Me.Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "FastLine"
                        Me.Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Column"
                        Me.Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                End Select
                ' Assigning the String "true" to the Boolean IsVisibleInLegend goes through Visual
                ' Basic's string-to-Boolean conversion, which yields True, so Series1 gets an
                ' entry in Chart1's legend.
                Me.Chart1.Series("Series1").IsVisibleInLegend = "true"
                ' With IsXValueIndexed on, points are placed by their position in the series at
                ' equal spacing, not at their X values. This lets the sort on the next line decide
                ' the left-to-right order even when the X column holds text or unevenly spaced
                ' numbers.
                Me.Chart1.Series("Series1").IsXValueIndexed = True
                ' Sorts Chart1's Series1 points in place by their first Y value, smallest first.
                ' Example: points with Y values 7, 3 and 5 end up in the order 3, 5, 7. Because
                ' placement is by index, they are drawn in that order whatever their X values are.
                Me.Chart1.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")
            Catch ex As Exception
                ' Only the exception text reaches the user. Nothing is rethrown, so control
                ' continues to the Exit Sub below.
                System.Windows.Forms.MessageBox.Show(ex.Message)
            End Try
            ' Leaves after the Quadrant-All block whether it succeeded or failed, so the five
            ' remaining labels are never compared.
            Exit Sub
        End If

        ' ----------------------------------- Quadrant-1 ------------------------------------
        If Cbo_LoadTab.SelectedItem.ToString = "Quadrant-1" Then
            ' Quadrant-1 drives Chart2. As with Chart1, a failure keeps any settings made before
            ' the failing line and shows only the exception message.
            Try

                ' This is the same gate as for Chart1: the eighteen Case names share one body. A
                ' chart type missing from the list leaves Chart2's earlier X and Y members in
                ' place.
                Select Case lstChartType.Text
                    Case "Bar"
                        Me.Chart2.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart2.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Cylinder"
                        Me.Chart2.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart2.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Point"
                        Me.Chart2.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart2.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Bubble"
                        Me.Chart2.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart2.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Line"
                        Me.Chart2.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart2.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Spline"
                        Me.Chart2.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart2.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Area"
                        Me.Chart2.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart2.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "SplineArea"
                        Me.Chart2.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart2.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Doughnut"
                        Me.Chart2.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart2.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Pie"
                        Me.Chart2.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart2.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Polar"
                        Me.Chart2.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart2.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Funnel"
                        Me.Chart2.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart2.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Pyramid"
                        Me.Chart2.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart2.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Range"
                        Me.Chart2.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart2.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "SplineRange"
                        Me.Chart2.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart2.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "StepLine"
                        Me.Chart2.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart2.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "FastLine"
                        Me.Chart2.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart2.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Column"
                        Me.Chart2.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart2.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                End Select
                ' The String "true" is converted to the Boolean True, as for Chart1, so Chart2's
                ' series is listed in its legend.
                Me.Chart2.Series("Series1").IsVisibleInLegend = "true"
                ' Switching Chart2 to index placement means the order of points in the collection,
                ' not their X values, fixes where each point appears.
                Me.Chart2.Series("Series1").IsXValueIndexed = True
                ' Because this ascending sort on the first Y value follows index placement, Chart2
                ' draws its points from smallest to largest Y. For Y values 10, 40 and 20, the
                ' drawn order becomes 10, 20, 40.
                Me.Chart2.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")
            Catch ex As Exception
                System.Windows.Forms.MessageBox.Show(ex.Message)
            End Try
            ' Leaving here skips the comparisons for Quadrant-2 through Statistics.
            Exit Sub
        End If

        ' ------------------- Quadrant-2 ------------------------------
        If Cbo_LoadTab.SelectedItem.ToString = "Quadrant-2" Then
            ' Quadrant-2 drives Chart3. A failure inside leaves Chart3 partly updated and shows its
            ' message.
            Try

                ' Under Option Compare Text the chart-type text is compared without regard to
                ' case, so "line", "LINE" and "Line" all select the Line branch. That branch binds
                ' exactly as every other branch does.
                Select Case lstChartType.Text
                    Case "Bar"
                        Me.Chart3.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart3.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Cylinder"
                        Me.Chart3.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart3.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Point"
                        Me.Chart3.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart3.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Bubble"
                        Me.Chart3.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart3.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Line"
                        Me.Chart3.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart3.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Spline"
                        Me.Chart3.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart3.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Area"
                        Me.Chart3.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart3.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "SplineArea"
                        Me.Chart3.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart3.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Doughnut"
                        Me.Chart3.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart3.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Pie"
                        Me.Chart3.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart3.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Polar"
                        Me.Chart3.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart3.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Funnel"
                        Me.Chart3.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart3.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Pyramid"
                        Me.Chart3.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart3.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Range"
                        Me.Chart3.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart3.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "SplineRange"
                        Me.Chart3.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart3.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "StepLine"
                        Me.Chart3.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart3.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "FastLine"
                        Me.Chart3.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart3.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Column"
                        Me.Chart3.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart3.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                End Select
                ' The String "true" is converted to True for Chart3's legend flag, as in the
                ' blocks above.
                Me.Chart3.Series("Series1").IsVisibleInLegend = "true"
                ' Index placement for Chart3 makes the sort below control the drawn order of its
                ' points.
                Me.Chart3.Series("Series1").IsXValueIndexed = True
                ' The "Y" argument sorts by the first Y value of each point, the one fed by the
                ' CboYAxis column. For Y values 2.5, 1 and 4, Chart3 shows 1, 2.5, 4 from left to
                ' right.
                Me.Chart3.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")
            Catch ex As Exception
                System.Windows.Forms.MessageBox.Show(ex.Message)
            End Try
            ' Ends the handler after Quadrant-2, so Quadrant-3, Quadrant-4 and Statistics are not
            ' tested.
            Exit Sub
        End If

        ' ------------------- Quadrant-3------------------
        If Cbo_LoadTab.SelectedItem.ToString = "Quadrant-3" Then
            ' Quadrant-3 drives Chart4. Any exception is shown like in the blocks above.
            Try

                ' A chart-type text outside the eighteen listed names leaves Chart4's X and Y
                ' members unchanged. The legend, indexing and sort steps below still apply to
                ' whatever points Series1 already holds.
                Select Case lstChartType.Text
                    Case "Bar"
                        Me.Chart4.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart4.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Cylinder"
                        Me.Chart4.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart4.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Point"
                        Me.Chart4.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart4.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Bubble"
                        Me.Chart4.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart4.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Line"
                        Me.Chart4.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart4.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Spline"
                        Me.Chart4.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart4.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Area"
                        Me.Chart4.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart4.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "SplineArea"
                        Me.Chart4.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart4.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Doughnut"
                        Me.Chart4.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart4.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Pie"
                        Me.Chart4.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart4.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Polar"
                        Me.Chart4.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart4.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Funnel"
                        Me.Chart4.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart4.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Pyramid"
                        Me.Chart4.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart4.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Range"
                        Me.Chart4.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart4.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "SplineRange"
                        Me.Chart4.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart4.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "StepLine"
                        Me.Chart4.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart4.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "FastLine"
                        Me.Chart4.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart4.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Column"
                        Me.Chart4.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart4.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                End Select
                ' The String "true" is converted to True, so Chart4's Series1 appears in its
                ' legend.
                Me.Chart4.Series("Series1").IsVisibleInLegend = "true"
                ' Index placement on Chart4 spaces points evenly in collection order, regardless
                ' of their X values.
                Me.Chart4.Series("Series1").IsXValueIndexed = True
                ' Reorders Chart4's Series1 so the smallest first Y value comes first. With equal
                ' spacing from the line above, points with Y values 9, 0 and 6 appear as 0, 6, 9.
                Me.Chart4.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")
            Catch ex As Exception
                System.Windows.Forms.MessageBox.Show(ex.Message)
            End Try
            ' Stops after Quadrant-3 so Quadrant-4 and Statistics are not compared.
            Exit Sub
        End If

        ' ------------------------------- Quadrant-4 -----------------------------
        If Cbo_LoadTab.SelectedItem.ToString = "Quadrant-4" Then
            ' Quadrant-4 drives Chart5. Errors inside are caught and shown.
            Try

                ' The eighteen names act only as a filter for Chart5: any listed type gets the
                ' same X and Y binding from the two combo boxes. An unlisted type keeps the
                ' earlier binding.
                Select Case lstChartType.Text
                    Case "Bar"
                        Me.Chart5.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart5.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Cylinder"
                        Me.Chart5.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart5.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Point"
                        Me.Chart5.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart5.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Bubble"
                        Me.Chart5.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart5.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Line"
                        Me.Chart5.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart5.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Spline"
                        Me.Chart5.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart5.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Area"
                        Me.Chart5.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart5.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "SplineArea"
                        Me.Chart5.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart5.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Doughnut"
                        Me.Chart5.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart5.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Pie"
                        Me.Chart5.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart5.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Polar"
                        Me.Chart5.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart5.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Funnel"
                        Me.Chart5.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart5.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Pyramid"
                        Me.Chart5.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart5.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Range"
                        Me.Chart5.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart5.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "SplineRange"
                        Me.Chart5.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart5.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "StepLine"
                        Me.Chart5.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart5.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "FastLine"
                        Me.Chart5.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart5.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Column"
                        Me.Chart5.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart5.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                End Select
                ' The String "true" becomes True through Visual Basic's conversion, turning on
                ' Chart5's legend entry.
                Me.Chart5.Series("Series1").IsVisibleInLegend = "true"
                ' With index placement, Chart5's drawn order follows the order of points in the
                ' collection.
                Me.Chart5.Series("Series1").IsXValueIndexed = True
                ' Ascending sort on the first Y value for Chart5. For Y values 3, 3 and 1 the
                ' smallest comes first, giving 1 followed by the two 3s.
                Me.Chart5.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")
            Catch ex As Exception
                System.Windows.Forms.MessageBox.Show(ex.Message)
            End Try
            ' Stops after Quadrant-4, leaving only the Statistics label untested.
            Exit Sub
        End If

        ' ------------------- Statistics ------------------
        If Cbo_LoadTab.SelectedItem.ToString = "Statistics" Then
            ' Statistics drives Chart6 and is the last label tested. A failure inside shows its
            ' message, like the quadrant blocks.
            Try

                ' As in the five blocks above, every listed chart type binds Chart6's Series1 to
                ' the same X and Y columns. Only an unlisted type skips the binding.
                Select Case lstChartType.Text
                    Case "Bar"
                        Me.Chart6.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart6.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Cylinder"
                        Me.Chart6.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart6.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Point"
                        Me.Chart6.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart6.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Bubble"
                        Me.Chart6.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart6.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Line"
                        Me.Chart6.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart6.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Spline"
                        Me.Chart6.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart6.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Area"
                        Me.Chart6.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart6.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "SplineArea"
                        Me.Chart6.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart6.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Doughnut"
                        Me.Chart6.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart6.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Pie"
                        Me.Chart6.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart6.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Polar"
                        Me.Chart6.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart6.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Funnel"
                        Me.Chart6.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart6.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Pyramid"
                        Me.Chart6.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart6.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Range"
                        Me.Chart6.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart6.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "SplineRange"
                        Me.Chart6.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart6.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "StepLine"
                        Me.Chart6.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart6.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "FastLine"
                        Me.Chart6.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart6.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Case "Column"
                        Me.Chart6.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Me.Chart6.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                End Select
                ' The String "true" is converted to True, listing Chart6's Series1 in its legend.
                Me.Chart6.Series("Series1").IsVisibleInLegend = "true"
                ' Index placement on Chart6 lets the ascending sort below set the visual order.
                Me.Chart6.Series("Series1").IsXValueIndexed = True
                ' Sorts Chart6's points by their first Y value, smallest first. Example: Y values
                ' 12, 8 and 15 are drawn as 8, 12, 15.
                Me.Chart6.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")
            Catch ex As Exception
                System.Windows.Forms.MessageBox.Show(ex.Message)
            End Try
            ' This last Exit Sub only skips the End Sub, so the handler ends the same way whether
            ' or not Statistics matched.
            Exit Sub
        End If

    End Sub

End Class

' Whenever the X-axis field changes, rebinds the Series1 data members of one of twelve charts to
' the fields chosen in two combo boxes. Control runs from the text of Cbo_LoadTab, through an
' If/ElseIf chain that picks the chart, into a Select Case on lstChartType.Text that gates the
' binding. It then runs three fixed steps on that chart: the legend flag, X indexing and an
' ascending sort on Y. Option Compare Text makes every string test in this file ignore letter
' case, the Select Case labels included. The handler stores nothing in fields of its own; its only
' effects fall on the chosen chart's Series1.
Option Compare Text

Imports System.ComponentModel
Imports System.Math
Imports System.Windows.Forms.DataVisualization.Charting
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Core
Imports System.Runtime.InteropServices
Imports Wincer_GRD
Imports WINCER_Tab
Imports Excel = Microsoft.Office.Interop.Excel
Imports Outlook = Microsoft.Office.Interop.Outlook

Imports Microsoft.Win32
Imports System.Windows
Imports System.Windows.Forms.DataVisualization.Charting.Chart
Imports System.Management
Imports WINCER_PF
Partial Public Class Frm_PercAnalysisResult
    Inherits System.Windows.Forms.Form


#Region "To Load the Analysis Result Tabs"
    ''' <summary>
    ''' Runs whenever the X axis field changes. It picks one of Chart1 to Chart12 from the text of
    ''' Cbo_LoadTab, binds that chart's Series1 to the fields chosen in CboXAxis and CboYAxis, shows
    ''' Series1 in the legend, and sorts its points by Y ascending. Cbo_LoadTab must have a selected
    ''' item, because SelectedItem.ToString runs before any Try block. If its text matches none of
    ''' the branches, no chart is changed.
    ''' </summary>
    Private Sub CboXAxis_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CboXAxis.SelectedIndexChanged
        'In the below code, making the Chart1 into try catch, if spear sign violate- Value shd not be non-numeric or null.. If user tries giving Pie 
        'and select category field as X axis and amount y axis, it throws error. The x axis value is of numeric type only.

        If Cbo_LoadTab.SelectedItem.ToString = "Percentile-All" Then
            ' The empty Catch discards any exception from the series lookup, the member
            ' assignments, the legend flag or the sort, including the pie case described above.
            ' Any step that ran before the exception stays applied, and the user sees no message.
            Try
                ' Every case binds the same way, so the list only limits which chart type names
                ' get new members. Any other text, an empty lstChartType included, skips the
                ' binding, yet the legend flag, indexing and sort below still run.
                Select Case lstChartType.Text

                    ' Case labels are compared under Option Compare Text, so an lstChartType text
                    ' of "bar" or "BAR" reaches this branch. A text of "Bar " with a trailing
                    ' space does not, because spaces still count in a text comparison. Only the
                    ' first matching Case runs, and all eighteen cases here do the same work.
                    Case "Bar"
                        ' SelectedItem is an Object and is converted to the field name string on
                        ' assignment. CboYAxis is read at the moment CboXAxis changes, so the Y
                        ' binding follows whatever field is selected there then.
                        Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        ' YValueMembers takes a comma-separated list of field names, one for each
                        ' Y value the chart type uses. Here it gets the single name from CboYAxis,
                        ' so the series is bound to exactly one Y field.
                        Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    ' The case names match SeriesChartType member names, but this handler never
                    ' assigns the series' ChartType. The type drawn is whatever Chart1's Series1
                    ' already has.
                    Case "Cylinder"
                        ' XValueMember and YValueMembers only name fields of a data source, and
                        ' they are used when the chart is data bound. This handler does not call
                        ' DataBind, so these two assignments alone do not change the points
                        ' already held.
                        Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    ' Each Chart1.Series("Series1") expression looks the series up again by name
                    ' in Chart1's collection. If no series has that name, the lookup throws and
                    ' control jumps to the empty Catch before any member is set.
                    Case "Point"
                        Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    ' Worked case: lstChartType shows "Bubble", CboXAxis is on a field named Qty
                    ' and CboYAxis on Amount. Series1 then ends with XValueMember Qty and
                    ' YValueMembers Amount, the same values the Bar case gives.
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
                    ' If CboXAxis and CboYAxis show the same field, both members name it, so once
                    ' the chart is bound each point takes that one field for X and Y alike.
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
                    ' Select Case compares whole strings, so a text such as "StackedColumn" or
                    ' "Column3D" does not reach this case even though it contains the word Column.
                    Case "Column"
                        Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                End Select
                ' IsVisibleInLegend is a Boolean; Visual Basic turns the string "true" into True
                ' by implicit conversion, which compiles only while Option Strict is off.
                Chart1.Series("Series1").IsVisibleInLegend = "true"

                ' With IsXValueIndexed set, points are drawn in their order within the series and
                ' the X values serve only as labels, so the Y sort below sets the left-to-right
                ' order. For example, points with Y values 30, 10 and 20 are drawn as 10, 20, 30
                ' in slots 1, 2 and 3, whatever their X values.
                Chart1.Series("Series1").IsXValueIndexed = True
                ' Reorders the points Series1 of Chart1 holds at this moment by their first Y
                ' value, smallest first. The name passed here must match the series name used
                ' above, or the call throws and the Catch swallows it.
                Chart1.DataManipulator.Sort(DataVisualization.Charting.PointSortOrder.Ascending, "Y", "Series1")
            Catch
            End Try
        Else
            ' Or, unlike OrElse, evaluates both sides, so this test reads TabPages(0) even when
            ' the band label already matched. Each later ElseIf reads its own page the same way,
            ' so reaching the branch for page n reads pages 0 through n. All of these reads sit
            ' outside the Try blocks, and TabControl1 must hold at least ten pages for the
            ' Statistics test to be reached.
            If Cbo_LoadTab.SelectedItem.ToString = "Percentile: 1-10" _
            Or Cbo_LoadTab.SelectedItem.ToString = CType(CType(TabControl1, System.Windows.Forms.TabControl).TabPages(0).Text, String) Then
                ' Band 1-10, or the title of tab page 0, maps to Chart2; page index n maps to
                ' Chart n+2 in every branch below. The binding, legend, indexing and sort steps
                ' repeat the Chart1 steps unchanged.
                Try
                    ' lstChartType.Text is read once when the Select Case starts. The same value
                    ' is then compared against each label below, even if the control changes
                    ' during the handler.
                    Select Case lstChartType.Text

                        ' Only the chart object differs from the Chart1 block: the same two
                        ' members of Series1 are set, here on Chart2. To keep the twelve charts
                        ' alike, a change to the binding rule has to be made in each of the twelve
                        ' blocks.
                        Case "Bar"
                            Chart2.Series("Series1").XValueMember = CboXAxis.SelectedItem
                            ' CboYAxis.SelectedItem is an Object and becomes a String for
                            ' YValueMembers through the same implicit narrowing as the X member.
                            ' Option Strict off allows this without a cast.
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
                    ' This flag belongs to Series1 alone. Any other series in Chart2 keeps its own
                    ' legend setting.
                    Chart2.Series("Series1").IsVisibleInLegend = "true"

                    ' Indexing must be on for the sort that follows to set the drawing order.
                    ' Without this line, Chart2 would place points by their X values, and the sort
                    ' would change only their order in the Points collection.
                    Chart2.Series("Series1").IsXValueIndexed = True
                    ' As for Chart1, only the points already in Series1 are reordered, and the
                    ' order is by first Y value, smallest first.
                    Chart2.DataManipulator.Sort(DataVisualization.Charting.PointSortOrder.Ascending, "Y", "Series1")
                Catch
                End Try
            ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 11-20" _
              Or Cbo_LoadTab.SelectedItem.ToString = CType(CType(TabControl1, System.Windows.Forms.TabControl).TabPages(1).Text, String) Then
                ' Band 11-20, or the title of tab page 1, maps to Chart3.
                Try
                    ' This branch is reached only when the Cbo_LoadTab text matched neither
                    ' "Percentile-All", the 1-10 label nor TabPages(0).Text, because the ElseIf
                    ' chain stops at its first true test.
                    Select Case lstChartType.Text

                        ' Labels are tried from top to bottom. A text of "Bar" needs one
                        ' comparison to match, while "Column" needs eighteen.
                        Case "Bar"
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
                        ' Worked case: an lstChartType text of "line" in lower case misses Bar,
                        ' Cylinder, Point and Bubble but equals "Line" under Option Compare Text.
                        ' The two assignments of this case then run on Chart3.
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
                    ' The string is converted to Boolean at run time. A value that does not
                    ' convert, such as "yes", would throw here, and the Catch would then skip the
                    ' indexing and sorting for Chart3.
                    Chart3.Series("Series1").IsVisibleInLegend = "true"
                    ' Series1 is indexed first, so the sorted Y order becomes the drawing order on
                    ' the axis.
                    Chart3.Series("Series1").IsXValueIndexed = True
                    ' Chart3's DataManipulator acts on Chart3's own series collection. The name
                    ' "Series1" here therefore means Chart3's Series1, not the Series1 of Chart1
                    ' or any other chart.
                    Chart3.DataManipulator.Sort(DataVisualization.Charting.PointSortOrder.Ascending, "Y", "Series1")

                Catch
                End Try
            ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 21-30" _
               Or Cbo_LoadTab.SelectedItem.ToString = CType(CType(TabControl1, System.Windows.Forms.TabControl).TabPages(2).Text, String) Then
                ' Band 21-30, or the title of tab page 2, maps to Chart4.
                Try
                    ' A tab page title also leads here. If the tab page at index 2 is titled
                    ' "Summary", choosing "Summary" in Cbo_LoadTab rebinds Chart4 exactly as
                    ' "Percentile: 21-30" does.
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
                    ' The flag is set on every call. A legend entry hidden elsewhere for Chart4's
                    ' Series1 therefore comes back the next time the X field changes while this
                    ' band is selected.
                    Chart4.Series("Series1").IsVisibleInLegend = "true"
                    ' Once True, this flag stays True across calls, because no line in this
                    ' handler sets it back to False for Chart4.
                    Chart4.Series("Series1").IsXValueIndexed = True
                    ' The sort runs on every X change. Chart4's points therefore end up in
                    ' ascending Y order each time, whatever order an earlier sort or bind left
                    ' them in.
                    Chart4.DataManipulator.Sort(DataVisualization.Charting.PointSortOrder.Ascending, "Y", "Series1")

                Catch
                End Try
            ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 31-40" _
              Or Cbo_LoadTab.SelectedItem.ToString = CType(CType(TabControl1, System.Windows.Forms.TabControl).TabPages(3).Text, String) Then
                ' Band 31-40, or the title of tab page 3, maps to Chart5.
                Try
                    ' Worked case: with only three tab pages, the conditions above read
                    ' TabPages(0) to TabPages(2) and then TabPages(3). That read throws
                    ' ArgumentOutOfRangeException outside any Try, and the exception leaves the
                    ' handler before Chart5 is touched.
                    Select Case lstChartType.Text

                        ' Bar is tested first for Chart5 as in every block. Reordering these
                        ' labels changes no result, because every label leads to identical code.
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
                    ' Only Chart5's Series1 is changed in this branch. Each call of the handler
                    ' changes at most one chart, so Charts 1 to 4 and 6 to 12 keep whatever
                    ' settings they had.
                    Chart5.Series("Series1").IsVisibleInLegend = "true"
                    ' If Series1 holds no points, for example before any data bind, indexing and
                    ' sorting find nothing to place or move, and the two steps still complete
                    ' without throwing from the empty collection.
                    Chart5.Series("Series1").IsXValueIndexed = True
                    ' Only the series named in the third argument is reordered. Any other series
                    ' in Chart5 keeps its point order, so it no longer lines up slot by slot with
                    ' the sorted Series1.
                    Chart5.DataManipulator.Sort(DataVisualization.Charting.PointSortOrder.Ascending, "Y", "Series1")
                Catch
                End Try
            ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 41-50" _
             Or Cbo_LoadTab.SelectedItem.ToString = CType(CType(TabControl1, System.Windows.Forms.TabControl).TabPages(4).Text, String) Then
                ' Band 41-50, or the title of tab page 4, maps to Chart6.
                Try
                    ' Both sides of this branch's Or are compared under Option Compare Text. A tab
                    ' page titled "percentile: 41-50" and the label "Percentile: 41-50" are
                    ' therefore equal here, and either selects Chart6.
                    Select Case lstChartType.Text

                        Case "Bar"
                            ' In each case the X member is assigned before the Y member. If the Y
                            ' assignment throws, Chart6's X member already holds the new field
                            ' when the Catch runs.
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
                    Chart6.Series("Series1").IsXValueIndexed = True
                    ' The ascending sort puts the smallest Y value in slot 1 on the left. For Y
                    ' values 40, -5 and 12, the order becomes -5, 12, 40, with negative values
                    ' first.
                    Chart6.DataManipulator.Sort(DataVisualization.Charting.PointSortOrder.Ascending, "Y", "Series1")
                Catch
                End Try
            ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 51-60" _
              Or Cbo_LoadTab.SelectedItem.ToString = CType(CType(TabControl1, System.Windows.Forms.TabControl).TabPages(5).Text, String) Then
                ' Band 51-60, or the title of tab page 5, maps to Chart7.
                Try
                    ' Trace: Cbo_LoadTab shows "Percentile: 51-60" and no earlier label or page
                    ' title matches. The five earlier band tests fail after reading pages 0 to 4,
                    ' this test reads page 5 as well because of Or, and Chart7 is the chart
                    ' rebound.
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
                    Chart7.Series("Series1").IsVisibleInLegend = "true"
                    Chart7.Series("Series1").IsXValueIndexed = True
                    ' This sort acts on the points in Chart7's Series1 at the moment of the call.
                    ' Points added after the call are not placed by it.
                    Chart7.DataManipulator.Sort(DataVisualization.Charting.PointSortOrder.Ascending, "Y", "Series1")
                Catch
                End Try
            ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 61-70" _
               Or Cbo_LoadTab.SelectedItem.ToString = CType(CType(TabControl1, System.Windows.Forms.TabControl).TabPages(6).Text, String) Then
                ' Band 61-70, or the title of tab page 6, maps to Chart8.
                Try
                    ' The label test and the page-title test are independent. If TabPages(6) is
                    ' titled "Percentile: 11-20", that text selects Chart3 first, because the
                    ' Chart3 test comes earlier in the chain; Chart8 is then reached through
                    ' "Percentile: 61-70" or through a title not matched above.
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
                    Chart8.Series("Series1").IsVisibleInLegend = "true"
                    Chart8.Series("Series1").IsXValueIndexed = True
                    Chart8.DataManipulator.Sort(DataVisualization.Charting.PointSortOrder.Ascending, "Y", "Series1")
                Catch
                End Try
            ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 71-80" _
             Or Cbo_LoadTab.SelectedItem.ToString = CType(CType(TabControl1, System.Windows.Forms.TabControl).TabPages(7).Text, String) Then
                ' Band 71-80, or the title of tab page 7, maps to Chart9.
                Try
                    ' The Handles clause wires this method to CboXAxis.SelectedIndexChanged. A
                    ' change of CboYAxis or lstChartType alone is not among its events, so
                    ' Chart9's members keep the values read at the last X change.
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
                    Chart9.Series("Series1").IsVisibleInLegend = "true"
                    ' Indexing is set on every call, even though it is already True for Chart9
                    ' after the first call. Setting it again leaves the layout as it was.
                    Chart9.Series("Series1").IsXValueIndexed = True
                    Chart9.DataManipulator.Sort(DataVisualization.Charting.PointSortOrder.Ascending, "Y", "Series1")
                Catch
                End Try
            ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 81-90" _
              Or Cbo_LoadTab.SelectedItem.ToString = CType(CType(TabControl1, System.Windows.Forms.TabControl).TabPages(8).Text, String) Then
                ' Band 81-90, or the title of tab page 8, maps to Chart10.
                Try
                    ' SelectedIndexChanged can also fire when code sets CboXAxis.SelectedIndex to
                    ' -1. SelectedItem is then Nothing, and Nothing is what reaches Chart10's X
                    ' member through the implicit conversion; any exception this raises stops at
                    ' the Catch.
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
                    ' Visual Basic's String to Boolean conversion ignores letter case, so "True"
                    ' or "TRUE" would convert the same way as "true" for Chart10.
                    Chart10.Series("Series1").IsVisibleInLegend = "true"
                    Chart10.Series("Series1").IsXValueIndexed = True
                    Chart10.DataManipulator.Sort(DataVisualization.Charting.PointSortOrder.Ascending, "Y", "Series1")
                Catch
                End Try
            ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 91-100" _
                    Or Cbo_LoadTab.SelectedItem.ToString = CType(CType(TabControl1, System.Windows.Forms.TabControl).TabPages(9).Text, String) Then
                ' Band 91-100, or the title of tab page 9, maps to Chart11; this is the last
                ' branch that consults TabControl1.
                Try
                    ' Cbo_LoadTab.SelectedItem.ToString is called anew in each test: once in the
                    ' first If and twice in each band condition. Reaching this branch's test
                    ' therefore makes twenty-one calls, all returning the same text because
                    ' nothing in the chain changes the selection.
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
                    Chart11.Series("Series1").IsVisibleInLegend = "true"
                    Chart11.Series("Series1").IsXValueIndexed = True
                    Chart11.DataManipulator.Sort(DataVisualization.Charting.PointSortOrder.Ascending, "Y", "Series1")
                Catch
                End Try
            ElseIf Cbo_LoadTab.SelectedItem.ToString = "Statistics" Then
                ' Statistics maps to Chart12 and, unlike the percentile bands, has no tab page
                ' title as an alternative match. Reaching this test means TabPages(0) to
                ' TabPages(9) have all been read by the earlier conditions.
                Try
                    ' Statistics is compared only with the fixed label. If a tab page from index 0
                    ' to 9 were titled "Statistics", that earlier branch would match first; with
                    ' "Statistics" on TabPages(3), for instance, Chart5 would be rebound instead
                    ' of Chart12.
                    Select Case lstChartType.Text

                        Case "Bar"
                            ' Chart12 takes its X and Y fields from the same two combo boxes as
                            ' the percentile charts. Nothing in this handler checks that the
                            ' chosen fields exist in Chart12's data.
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
                    ' The string "true" is converted to True here just as for Chart1, and any
                    ' failure in these three steps is swallowed by the Catch below.
                    Chart12.Series("Series1").IsVisibleInLegend = "true"
                    ' With IsXValueIndexed on, points that share an X value still take separate
                    ' slots instead of being drawn at one position. Duplicate X values, such as
                    ' two rows with the same category, therefore stay apart on Chart12's axis.
                    Chart12.Series("Series1").IsXValueIndexed = True
                    ' The sort compares Y values as numbers, not as text. Y values 100, 9 and 25
                    ' end up as 9, 25, 100, not in the text order 100, 25, 9.
                    Chart12.DataManipulator.Sort(DataVisualization.Charting.PointSortOrder.Ascending, "Y", "Series1")
                Catch
                End Try
            End If
        End If
    End Sub

#End Region

End Class

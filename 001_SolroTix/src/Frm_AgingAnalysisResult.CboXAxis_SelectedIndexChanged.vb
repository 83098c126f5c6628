' Rebinds the chart on the currently chosen tab to the field names picked in CboXAxis and CboYAxis
' whenever the X-axis choice changes, then shows its series in the legend, plots its points by
' index and sorts them ascending by Y. The text of Cbo_LoadTab picks one of eleven charts:
' AgingRule-All uses Chart1, AgingRule-1 to AgingRule-9 use Chart2 to Chart10, and Statistics uses
' Chart11. Within a branch, lstChartType.Text must equal one of eighteen type names for the
' members to be set, and each of those names leads to the same two assignments. Only the series
' named Series1 is touched, on one chart per call.
Option Compare Text

Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports Excel = Microsoft.Office.Interop.Excel
Imports Microsoft.Reporting.WinForms
Imports Wincer_Reports.WincerPrintReportClass
Imports Microsoft.Office.Interop
Imports System.Net.Mail
Imports WINCER_GRD
Imports WINCER_PF
Imports System.Web
Imports System.Xml.Serialization
Imports WINCER_Tab.CustomTabControl.CustomTabControl
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data.SqlTypes

Partial Public Class Frm_AgingAnalysisResult
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on every change of CboXAxis, including changes made from code such as setting
    ''' SelectedIndex while the combo is being filled, so it can run before a tab, chart type or Y
    ''' field has been chosen. Both axis members are reassigned each time, so the current CboYAxis
    ''' choice is applied again along with the new X choice.
    ''' </summary>
    Private Sub CboXAxis_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CboXAxis.SelectedIndexChanged
        ' Option Compare Text makes this equality and every Select Case below ignore case, so
        ' "agingrule-all" or "bar" also match, but spaces still count, so "Bar " matches nothing.
        ' If no tab item is selected, SelectedItem is Nothing and ToString throws
        ' NullReferenceException here, outside every Try, so no message box reports it. A tab name
        ' that matches none of the eleven tests runs no branch and leaves every chart as it was.
        If Cbo_LoadTab.SelectedItem.ToString = "AgingRule-All" Then
            ' Every exception raised in this block is shown in a message. The block stops at the
            ' failing step, so the chart can be left partly updated. For example, the X member may
            ' be changed while Y, the legend and the sort keep their old state. The same applies
            ' to every tab block below.
            Try
                ' The type name is read from lstChartType's text, not from the chart, so the chart
                ' type actually drawn is never checked. Any text outside the eighteen names,
                ' including an empty string, skips both member assignments, yet the legend,
                ' indexing and sort steps after End Select still run with the old members.
                Select Case lstChartType.Text
                    Case "Bar"
                        ' XValueMember holds the name of the data-source field whose values become
                        ' the X values when the chart is bound. SelectedItem is an Object, so it
                        ' is converted to String at run time: an item of Nothing gives Nothing,
                        ' and an item of a type that cannot be converted throws
                        ' InvalidCastException, which goes to the Catch.
                        Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        ' YValueMembers accepts one field name or several separated by commas, so
                        ' a combo item whose text is "A,B" would give each point two Y values,
                        ' while a plain name gives one. The sort key "Y" further down uses only
                        ' the first Y value of each point.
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
                        ' Column is the last of the eighteen names. Every case above makes the
                        ' same two assignments, so a new type name works only if it gets its own
                        ' identical pair in each of the eleven branches.
                        Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                End Select
                ' The String "true" is converted to Boolean at run time. The conversion ignores
                ' case, so "True" and "TRUE" also give True. Any other text throws
                ' InvalidCastException. The Catch below reports that exception, and the
                ' indexing and sort steps then never run.
                Me.Chart1.Series("Series1").IsVisibleInLegend = "true"
                ' With indexing on, points are placed at positions 1, 2, 3 in the order they sit
                ' in the series, and their X values no longer fix where they fall on the axis.
                ' This lets the sort below decide the drawing order: Y values 40, 5, 12 become 5,
                ' 12, 40 and are drawn at positions 1, 2 and 3 in that order.
                Me.Chart1.Series("Series1").IsXValueIndexed = True 'hide num in the series lower left
                ' Reorders the points of Chart1's Series1 by their first Y value, smallest first,
                ' acting on whatever points the series holds when this line runs. If Chart1 has no
                ' series named Series1, the first lookup of it throws and the Catch reports that.
                Me.Chart1.DataManipulator.Sort(DataVisualization.Charting.PointSortOrder.Ascending, "Y", "Series1")
            Catch ex As Exception
                ' Shows only the exception message, with the application's product name as the
                ' title. The dialog is modal, so the handler waits for OK and then ends, without
                ' retrying and without restoring any property it already changed.
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "AgingRule-1" Then
            ' AgingRule-1 drives Chart2. Each numbered rule n uses Chart n+1 because Chart1
            ' belongs to AgingRule-All, so AgingRule-1 gives 1 + 1 = Chart2. The steps and error
            ' handling are the same as in the Chart1 block.
            Try
                ' lstChartType is shared by all tabs, so a type chosen while another tab was shown
                ' still decides here whether Chart2's members are set.
                Select Case lstChartType.Text
                    Case "Bar"
                        ' Only Chart2 gets the new X field. Charts on the other tabs keep their
                        ' earlier members until their own tab is selected and CboXAxis changes
                        ' again.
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
                ' Set again on every call even when it is already on; repeating it has no added
                ' effect, so any number of X changes leaves the same legend flag.
                Me.Chart2.Series("Series1").IsVisibleInLegend = "true"
                Me.Chart2.Series("Series1").IsXValueIndexed = True 'hide num in the series lower left
                ' Example for Chart2: points with Y values 3, 3, 1 come out with the 1 first and
                ' the two 3s after it, so with indexing the 1 is drawn at position 1 and the 3s at
                ' positions 2 and 3.
                Me.Chart2.DataManipulator.Sort(DataVisualization.Charting.PointSortOrder.Ascending, "Y", "Series1")
            Catch ex As Exception
                ' Only one branch runs for a given tab name, so a failure here leaves Chart1 and
                ' Chart3 to Chart11 untouched.
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "AgingRule-2" Then
            ' AgingRule-2 maps to Chart3 (2 + 1). The earlier tests run first, so by the time this
            ' branch is chosen the tab text has been compared three times and
            ' SelectedItem.ToString has been called three times.
            Try
                ' Case labels are tried in written order and the first match wins. All eighteen
                ' labels are distinct, so their order changes only how many comparisons run before
                ' a match, eighteen for Column.
                Select Case lstChartType.Text
                    Case "Bar"
                        Chart3.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        ' This handler reads CboYAxis only when CboXAxis changes, so through this
                        ' code a new Y choice alone reaches Chart3 only on the next X change.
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
                ' Legend visibility of Chart3's Series1 is forced on whatever its earlier state
                ' was, so a legend entry hidden elsewhere shows again after any X change on this
                ' tab.
                Me.Chart3.Series("Series1").IsVisibleInLegend = "true"
                Me.Chart3.Series("Series1").IsXValueIndexed = True 'hide num in the series lower left
                ' Ascending order puts the smallest Y value at index 1: for Y values 250, 0, 75
                ' the order becomes 0, 75, 250.
                Me.Chart3.DataManipulator.Sort(DataVisualization.Charting.PointSortOrder.Ascending, "Y", "Series1")
            Catch ex As Exception
                ' The title comes from Application.ProductName in every branch, so errors from all
                ' eleven charts carry the same title, and only the message text tells which step
                ' failed.
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "AgingRule-3" Then
            ' AgingRule-3 maps to Chart4 (3 + 1) and is matched on the fourth comparison of the
            ' tab text.
            Try
                ' Pie, Funnel, Bar and every other listed type get the same two members here, so
                ' this handler does no per-type setup of Chart4.
                Select Case lstChartType.Text
                    Case "Bar"
                        ' Only a field name is stored here, not data; the X values themselves come
                        ' from the chart's data source when it is bound.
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
                Me.Chart4.Series("Series1").IsVisibleInLegend = "true"
                Me.Chart4.Series("Series1").IsXValueIndexed = True 'hide num in the series lower left
                ' The sort goes through Chart4's own DataManipulator, so the name Series1 is
                ' looked up in Chart4 and never in another chart.
                Me.Chart4.DataManipulator.Sort(DataVisualization.Charting.PointSortOrder.Ascending, "Y", "Series1")
            Catch ex As Exception
                ' An exception from any Chart4 step ends up here; control then leaves the If chain
                ' and the handler returns.
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "AgingRule-4" Then
            ' AgingRule-4 maps to Chart5 (4 + 1) and is matched on the fifth comparison.
            Try
                ' A leading or trailing space in lstChartType.Text, as in " Line", matches no
                ' Case, so Chart5 keeps its old members but is still re-sorted below.
                Select Case lstChartType.Text
                    Case "Bar"
                        ' The run-time conversion turns a numeric combo item such as 3 into the
                        ' field name "3", so non-text items are passed on as text rather than
                        ' rejected.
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
                Me.Chart5.Series("Series1").IsVisibleInLegend = "true"
                Me.Chart5.Series("Series1").IsXValueIndexed = True 'hide num in the series lower left
                ' Example for Chart5: points with Y values 9.5, -2, 0 are reordered to -2, 0, 9.5,
                ' so negative values come before zero.
                Me.Chart5.DataManipulator.Sort(DataVisualization.Charting.PointSortOrder.Ascending, "Y", "Series1")
            Catch ex As Exception
                ' After this message Chart5 may already have its new X field while later steps
                ' were skipped, and nothing resets it.
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "AgingRule-5" Then
            ' AgingRule-5 maps to Chart6 (5 + 1) and is matched on the sixth comparison.
            Try
                ' lstChartType.Text is read once for the Select, and each Case label is compared
                ' with that single value.
                Select Case lstChartType.Text
                    Case "Bar"
                        ' Chart6's X field changes only when the chart-type text matched a Case;
                        ' otherwise the assignment is skipped and the earlier field stays.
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
                ' Turning the legend entry on does not depend on the chart type, so it is also set
                ' for types whose name matched no Case.
                Me.Chart6.Series("Series1").IsVisibleInLegend = "true"
                Me.Chart6.Series("Series1").IsXValueIndexed = True 'hide num in the series lower left
                ' Sorting runs on every X change, so Chart6's points are re-sorted each time;
                ' sorting points that are already ascending by Y leaves them ascending.
                Me.Chart6.DataManipulator.Sort(DataVisualization.Charting.PointSortOrder.Ascending, "Y", "Series1")
            Catch ex As Exception
                ' The error is shown and swallowed here, so the code that changed CboXAxis never
                ' sees it.
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "AgingRule-6" Then
            ' AgingRule-6 maps to Chart7 (6 + 1) and is matched on the seventh comparison.
            Try
                ' As in every branch, matching is case-insensitive under Option Compare Text, so
                ' "stepline" picks the StepLine case just as "StepLine" does.
                Select Case lstChartType.Text
                    Case "Bar"
                        ' The X field for Chart7 comes from the same CboXAxis item as for every
                        ' other chart, so all tabs share one list of X choices.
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
                ' The legend flag for Chart7 is set after the member assignments, so if an
                ' assignment throws, the flag keeps its earlier value.
                Me.Chart7.Series("Series1").IsVisibleInLegend = "true"
                Me.Chart7.Series("Series1").IsXValueIndexed = True 'hide num in the series lower left
                ' Sorting needs IsXValueIndexed set first to show up as left-to-right order; the
                ' two lines run in that order on each call.
                Me.Chart7.DataManipulator.Sort(DataVisualization.Charting.PointSortOrder.Ascending, "Y", "Series1")
            Catch ex As Exception
                ' Reported like the other branches; no other chart is tried after a failure on
                ' Chart7.
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "AgingRule-7" Then
            ' AgingRule-7 maps to Chart8 (7 + 1) and is matched on the eighth comparison.
            Try
                ' The chart type is not applied to Chart8 here; only the text is used to decide
                ' whether the two members are set.
                Select Case lstChartType.Text
                    Case "Bar"
                        ' If CboXAxis has no selection, SelectedItem is Nothing and converts to a
                        ' Nothing string for Chart8's X field, with no exception from the
                        ' conversion.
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
                ' Any text other than forms of "true" makes this conversion throw, so Chart8's
                ' indexing and sort would then be skipped.
                Me.Chart8.Series("Series1").IsVisibleInLegend = "true"
                Me.Chart8.Series("Series1").IsXValueIndexed = True 'hide num in the series lower left
                ' With Y values 12, 7, 30 in Chart8, the ascending sort yields 7, 12, 30 at
                ' positions 1, 2 and 3.
                Me.Chart8.DataManipulator.Sort(DataVisualization.Charting.PointSortOrder.Ascending, "Y", "Series1")
            Catch ex As Exception
                ' The caught exception is shown and the If chain ends, so Chart9 to Chart11 are
                ' never reached in the same call.
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "AgingRule-8" Then
            ' AgingRule-8 maps to Chart9 (8 + 1) and is matched on the ninth comparison.
            Try
                ' An empty chart-type text matches none of the eighteen labels, so Chart9 is
                ' re-sorted but not rebound to new field names.
                Select Case lstChartType.Text
                    Case "Bar"
                        ' Chart9 gets the new X field only while its own tab is the one selected
                        ' in Cbo_LoadTab.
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
                ' The legend entry for Chart9 is switched on through the same String-to-Boolean
                ' conversion as for Chart1.
                Me.Chart9.Series("Series1").IsVisibleInLegend = "true"
                Me.Chart9.Series("Series1").IsXValueIndexed = True 'hide num in the series lower left
                ' The sort key "Y" uses the first Y value; when YValueMembers lists several
                ' fields, the others play no part in the order.
                Me.Chart9.DataManipulator.Sort(DataVisualization.Charting.PointSortOrder.Ascending, "Y", "Series1")
            Catch ex As Exception
                ' Same handling as the other branches: message, then the handler returns with
                ' Chart9 possibly half updated.
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "AgingRule-9" Then
            ' AgingRule-9 is the highest numbered rule tested and maps to Chart10 (9 + 1), matched
            ' on the tenth comparison.
            Try
                ' The eighteen labels here are the same as in every other branch, so any type
                ' accepted for one chart is accepted for all.
                Select Case lstChartType.Text
                    Case "Bar"
                        ' Chart10's X field takes the converted combo item; an item that cannot be
                        ' converted throws before the Y field is touched.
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
                ' Repeating this on each call keeps Chart10's Series1 in the legend even after
                ' code elsewhere hides it.
                Me.Chart10.Series("Series1").IsVisibleInLegend = "true"
                Me.Chart10.Series("Series1").IsXValueIndexed = True 'hide num in the series lower left
                ' The order is by Y value only, so two points with equal Y values keep no
                ' guaranteed relation to their X values.
                Me.Chart10.DataManipulator.Sort(DataVisualization.Charting.PointSortOrder.Ascending, "Y", "Series1")
            Catch ex As Exception
                ' Errors from Chart10 are shown like all the others and end the call.
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Statistics" Then
            ' Statistics is the only tab name without a rule number and maps to Chart11, the last
            ' chart. It is matched on the eleventh and final comparison, so the tab text is read
            ' and compared eleven times before this branch runs.
            Try
                ' The same eighteen type names as the rule tabs are accepted for Chart11, with the
                ' same effect.
                Select Case lstChartType.Text
                    Case "Bar"
                        ' Chart11 takes X and Y from the same combos as the rule charts, so field
                        ' names that do not exist in its data source are accepted here without any
                        ' check.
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
                ' The legend entry for Chart11 is switched on even when neither member was changed
                ' because the type text matched no Case.
                Me.Chart11.Series("Series1").IsVisibleInLegend = "true"
                Me.Chart11.Series("Series1").IsXValueIndexed = True 'hide num in the series lower left
                ' The last sort in the handler; for Y values 100, 50, 75 in Chart11 the order
                ' becomes 50, 75, 100.
                Me.Chart11.DataManipulator.Sort(DataVisualization.Charting.PointSortOrder.Ascending, "Y", "Series1")
            Catch ex As Exception
                ' Last branch. A tab text matching none of the eleven names falls through End If
                ' with no chart changed and no message shown.
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

End Class

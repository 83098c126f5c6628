' Rebinds the chart of whichever tab Cbo_LoadTab names each time a new X axis is chosen on the
' cluster analysis result form. The tab text picks one of eleven charts, Chart1 to Chart11. The
' text of lstChartType must match one of eighteen listed chart type names before the current
' selections of CboXAxis and CboYAxis become the X and Y member names of that chart's series
' "Series1". Each branch then shows the series in the legend, switches it to indexed X placement
' and sorts its points by ascending Y, and a message box reports any exception raised inside its
' Try. Option Compare Text makes every string comparison in the file case-insensitive, so
' "cluster-3" or "bar" reach the same branches as "Cluster-3" and "Bar".
Option Compare Text

Imports Excel = Microsoft.Office.Interop.Excel
Imports WINCER_PF.RibbonERP_PF
Imports WINCER_PF
Imports SoftCAAT_C
Imports WINCER_PF.Mdl_PF
Imports WINCER_PF.Dlg_Inputs_PF
Imports WINCER_PF.ProgressDialog
Imports WINCER_PF.InputsMessagesDlg_PF
Imports WINCER_Accounting.DeclarationModule
Imports WINCER_Accounting.Mdl_Accounting
Imports WINCER_PF.Database_PF
Imports WINCER_PF.Spread_PF
Imports WINCER_PF.WordDocReport_PF
Imports WINCER_PF.MailService_PF
Imports WINCER_PF.Configuration_PF
Imports WINCER_PF.FileService_PF
Imports WINCER_PF.PfRegistry
Imports WINCER_GRD.FORM
Imports WINCER_GRD
Imports SoftCAAT_C.Logging_SC
Imports SoftCAAT_C.DeclarationModule_SC
Imports SoftCAAT_C.Excel_IO
Imports SoftCAAT_C.AuditWorkbooks_SC
Imports SoftCAAT_C.Excel_SC
Imports SoftCAAT_C.AuditWorkbooksGenerator_SC
Imports SoftCAAT_C.ClusterAnalysis_SC
Imports Microsoft.Win32
Imports WINCER_PF.Mdl_PF.Language_PF
Imports SoftCAAT_C.AuditManagement
Imports SoftCAAT_C.AuditManagement_SC
Imports SoftCAAT_C.WatsonAI
Imports SoftCAAT_C.WatsonAI_SC
Imports SoftCAAT_C.Configuration_SC
Imports SoftCAAT_C.FileService_SC
Imports SoftCAAT_C.Equations
Imports SoftCAAT_C.Database_SC
Imports Newtonsoft
Imports System.Net.Http.Headers
Imports System.Net.Http
Imports System.Web


Partial Public Class Frm_ClusterAnalysisResult
    Inherits System.Windows.Forms.Form

#Region "cbo Tip Graphique"
    ''' <summary>
    ''' Runs on each SelectedIndexChanged of CboXAxis, the only event its Handles clause wires to
    ''' it. Both axis names are read afresh from the two combos on every call, so choosing a new X
    ''' also reapplies whatever Y is selected at that moment. The Cbo_LoadTab tests in the If and
    ''' ElseIf lines sit outside every Try. An exception there, such as calling ToString while
    ''' SelectedItem is Nothing because no tab is chosen, therefore leaves the method without
    ''' passing through any of its message boxes.
    ''' </summary>
    Private Sub CboXAxis_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CboXAxis.SelectedIndexChanged

        'CLUSTER ALL

        If Cbo_LoadTab.SelectedItem.ToString = "Cluster-All" Then

            ' Chart1 belongs to the Cluster-All tab. Each later tab uses the chart numbered one
            ' past its cluster, up to Chart11 for Statistics. The Catch shows any
            ' exception from here to the sort, such as a chart with no series named "Series1",
            ' which makes the name lookup throw. Steps already done stay applied, the later ones
            ' are skipped, and the user sees the error.
            Try
                ' Matches the chart type text case-insensitively against eighteen names, and every
                ' one of them runs the same two assignments for Chart1. There is no Case Else. A
                ' text outside the list, an empty text included, leaves the series' X and Y member
                ' names as they were. The legend, indexing and sort steps after End Select still
                ' run on the points the series already holds.
                Select Case lstChartType.Text
                    ' Each Case in this Select, from "Bar" through "Column", differs only in its
                    ' label. A new name added to lstChartType needs its own Case here and in the
                    ' ten matching blocks below. Without it, choosing that name skips the binding
                    ' with no message.
                    Case "Bar"
                        ' XValueMember is a String while SelectedItem is an Object, so this
                        ' assignment relies on an implicit conversion. The combo's items must
                        ' therefore convert to the text of a member name the chart can bind to.
                        Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        ' YValueMembers accepts a comma-separated list of member names, and here
                        ' it receives a single name from CboYAxis. Each bound point therefore
                        ' carries one Y value, taken from that member.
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
                    ' Pie and Doughnut get the same X and Y binding as the axis-based types above,
                    ' and the indexing and sort that follow apply to them as well.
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
                    ' Column is the last of the eighteen names. Every block lists the same names
                    ' in the same order, so the eleven Select statements can be compared line by
                    ' line when one of them is edited.
                    Case "Column"
                        Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                End Select

                ' The string "true" converts to the Boolean True under Visual Basic's conversion
                ' rules. A text such as "yes" would raise an InvalidCastException instead, and the
                ' Catch would show it while skipping the indexing and sorting below.
                Chart1.Series("Series1").IsVisibleInLegend = "true"
                ' With indexing on, points are laid out at positions 1, 2, 3 and so on, in the
                ' order they sit in the series' point collection. Their X values no longer set
                ' their positions. This lets the sort below change what is drawn from left to
                ' right. With numeric X values and indexing off, each point would stay at its own
                ' X whatever its place in the collection.
                Chart1.Series("Series1").IsXValueIndexed = True
                ' Reorders the points of Chart1's own "Series1" by their first Y value, smallest
                ' first. For example, points North with 40, South with 15 and East with 25 end up
                ' as South, East, North, drawn at indexes 1, 2 and 3. Each chart has its own
                ' series of this name, so this call touches no other chart.
                Chart1.DataManipulator.Sort(DataVisualization.Charting.PointSortOrder.Ascending, "Y", "Series1")
            Catch ex As Exception
                ' Only the exception message reaches the user, without its type or stack trace.
                ' Once the box is closed the handler returns normally, and CboXAxis keeps its new
                ' selection.
                System.Windows.Forms.MessageBox.Show(ex.Message)
            End Try

            '_______________________________________________________________________________________________________

            'CLUSTER 1

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Cluster-1" Then
            ' The tab test above compares whole texts. Trailing text or a different name means
            ' this block is not entered, even when the visible tab is the one Chart2 belongs to.
            Try
                ' This Select reads lstChartType.Text, but only the tab choice decides which chart
                ' is touched. The chart type name decides whether the two member names are written
                ' at all.
                Select Case lstChartType.Text
                    Case "Bar"
                        ' The X member written here replaces whatever Chart2's series held before,
                        ' including a name left by an earlier run of this handler while Cluster-1
                        ' was selected.
                        Chart2.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        ' The Y member is whatever CboYAxis holds when the X change happens, even
                        ' if the user has not chosen a Y yet.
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
                ' Each pass sets this again, whatever its current value.
                Chart2.Series("Series1").IsVisibleInLegend = "true"
                Chart2.Series("Series1").IsXValueIndexed = True
                ' Sort acts on the points Chart2's series holds at this moment. Points that arrive
                ' afterwards are not reordered by this call.
                Chart2.DataManipulator.Sort(DataVisualization.Charting.PointSortOrder.Ascending, "Y", "Series1")
            Catch ex As Exception
                ' A failure is reported for this tab's chart only. Each block touches only its own
                ' chart, so the other ten charts are left unchanged.
                System.Windows.Forms.MessageBox.Show(ex.Message)
            End Try


            '_______________________________________________________________________________________________________

            'CLUSTER 2

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Cluster-2" Then
            ' Cluster-2 drives Chart3 (2 + 1). The same binding, legend, indexing and reporting Catch
            ' apply as in the Cluster-All block.
            Try
                ' The Case chosen never changes which chart is used, only whether the two
                ' assignments run. Under Option Compare Text, "Column" and "COLUMN" both reach the
                ' last Case.
                Select Case lstChartType.Text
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
                        ' As in every Case, the X and Y names are written one after the other with
                        ' no check between them. If the Y assignment throws, the new X name stays
                        ' on the series and the Catch reports the error.
                        Chart3.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart3.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                End Select
                Chart3.Series("Series1").IsVisibleInLegend = "true"
                Chart3.Series("Series1").IsXValueIndexed = True
                ' Sorting by "Y" ranks points on their first Y value. Only one Y member is bound,
                ' so that is the value from the member named in CboYAxis.
                Chart3.DataManipulator.Sort(DataVisualization.Charting.PointSortOrder.Ascending, "Y", "Series1")
            Catch ex As Exception
                ' MessageBox.Show is modal, so the form handles no further input until the user
                ' dismisses the box.
                System.Windows.Forms.MessageBox.Show(ex.Message)
            End Try


            '_______________________________________________________________________________________________________

            'CLUSTER 3

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Cluster-3" Then
            ' Any change to the steps in this block, such as the sort order or the legend setting,
            ' has to be copied by hand into the ten sibling blocks. Otherwise the charts of
            ' different tabs behave differently for the same choices.
            Try
                ' Only the text is compared, not an index. Renaming an entry in lstChartType, for
                ' instance to "Bars", drops it out of every Case in every block.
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
                Chart4.Series("Series1").IsVisibleInLegend = "true"
                Chart4.Series("Series1").IsXValueIndexed = True
                ' PointSortOrder.Descending would reverse the order in the Chart1 example, putting
                ' North with 40 first and South with 15 last.
                Chart4.DataManipulator.Sort(DataVisualization.Charting.PointSortOrder.Ascending, "Y", "Series1")
            Catch ex As Exception
                System.Windows.Forms.MessageBox.Show(ex.Message)
            End Try


            '_______________________________________________________________________________________________________

            'CLUSTER 4

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Cluster-4" Then
            ' The Try opens before the Select, so an exception from the very first assignment also
            ' skips the legend, indexing and sort steps for Chart5.
            Try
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
                Chart5.Series("Series1").IsVisibleInLegend = "true"
                ' With indexing on, two points that share the same X value still take separate
                ' slots instead of being drawn at one position.
                Chart5.Series("Series1").IsXValueIndexed = True
                Chart5.DataManipulator.Sort(DataVisualization.Charting.PointSortOrder.Ascending, "Y", "Series1")
            Catch ex As Exception
                System.Windows.Forms.MessageBox.Show(ex.Message)
            End Try

            '_______________________________________________________________________________________________________

            'CLUSTER 5

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Cluster-5" Then
            ' Cluster-5 drives Chart6 (5 + 1), with the same steps and the same reporting Catch.
            Try
                ' Like every block, this Select uses lstChartType's Text property rather than a
                ' selected index or item. Whatever that property returns at the moment of the X
                ' change decides the Case.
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
                Chart6.Series("Series1").IsVisibleInLegend = "true"
                Chart6.Series("Series1").IsXValueIndexed = True
                Chart6.DataManipulator.Sort(DataVisualization.Charting.PointSortOrder.Ascending, "Y", "Series1")
            Catch ex As Exception
                System.Windows.Forms.MessageBox.Show(ex.Message)
            End Try


            '_______________________________________________________________________________________________________

            'CLUSTER 6

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Cluster-6" Then
            ' The ElseIf chain re-reads Cbo_LoadTab.SelectedItem.ToString for each test. Reaching
            ' this block takes seven text comparisons: one for each earlier tab name plus this
            ' one.
            Try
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
                Chart7.DataManipulator.Sort(DataVisualization.Charting.PointSortOrder.Ascending, "Y", "Series1")
            Catch ex As Exception
                System.Windows.Forms.MessageBox.Show(ex.Message)
            End Try


            '_______________________________________________________________________________________________________

            'CLUSTER 7

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Cluster-7" Then
            ' Cluster-7 drives Chart8 (7 + 1), with the same steps and the same reporting Catch.
            Try
                ' Bubble, Range and SplineRange are handled exactly like Bar here, each with a
                ' single Y member. The series' ChartType is never set in this method. lstChartType
                ' only gates whether the member names are written.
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
                ' Sorting after IsXValueIndexed is set means Chart8 draws its points by rank of Y
                ' value. The first slot always holds the smallest Y.
                Chart8.DataManipulator.Sort(DataVisualization.Charting.PointSortOrder.Ascending, "Y", "Series1")
            Catch ex As Exception
                System.Windows.Forms.MessageBox.Show(ex.Message)
            End Try


            '_______________________________________________________________________________________________________

            'CLUSTER 8

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Cluster-8" Then
            ' Cluster-8 drives Chart9 (8 + 1), with the same steps and the same reporting Catch.
            Try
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
                Chart9.Series("Series1").IsXValueIndexed = True
                Chart9.DataManipulator.Sort(DataVisualization.Charting.PointSortOrder.Ascending, "Y", "Series1")
            Catch ex As Exception
                System.Windows.Forms.MessageBox.Show(ex.Message)
            End Try


            '_______________________________________________________________________________________________________

            'CLUSTER 9

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Cluster-9" Then
            ' Cluster-9 is the highest cluster number tested. An item such as "Cluster-10" matches
            ' no ElseIf, because each test needs the whole text to be equal, so nothing is rebound
            ' or reported.
            Try
                Select Case lstChartType.Text
                    Case "Bar"
                        ' Chart10 is bound only while the tab text is exactly "Cluster-9",
                        ' ignoring case. Choosing an X on another tab leaves Chart10's member
                        ' names as they were.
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
                Chart10.Series("Series1").IsXValueIndexed = True
                ' Chart10's sort, like the others, names its series by text. It works only while
                ' Chart10 holds a series called "Series1".
                Chart10.DataManipulator.Sort(DataVisualization.Charting.PointSortOrder.Ascending, "Y", "Series1")
            Catch ex As Exception
                System.Windows.Forms.MessageBox.Show(ex.Message)
            End Try

            '_______________________________________________________________________________________________________

            'STATISTICS

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Statistics" Then
            ' Statistics is the last name tested. A tab text equal to none of the eleven names
            ' ends the If with no change to any chart and no message.
            Try
                ' The eighteen names here are the same as in the cluster blocks, so the Statistics
                ' chart accepts exactly the chart type names the cluster charts do.
                Select Case lstChartType.Text
                    Case "Bar"
                        ' Chart11 receives the same X and Y member names as the cluster charts
                        ' would. The same axis selections are applied whichever tab is shown.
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
                ' Like the other blocks, this line sets the legend flag for the one series it
                ' looks up by name and leaves any other series in Chart11 as they are.
                Chart11.Series("Series1").IsVisibleInLegend = "true"
                Chart11.Series("Series1").IsXValueIndexed = True
                ' After this sort, Chart11's points run from the smallest to the largest first Y
                ' value, at indexes starting from 1.
                Chart11.DataManipulator.Sort(DataVisualization.Charting.PointSortOrder.Ascending, "Y", "Series1")
            Catch ex As Exception
                ' This is the last Catch in the method. After it the If ends and the handler
                ' returns, whether or not a chart was rebound.
                System.Windows.Forms.MessageBox.Show(ex.Message)
            End Try

        End If
    End Sub

#End Region

End Class

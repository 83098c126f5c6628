' Applies the chart type picked in lstChartType to one of six charts, chosen by the tab name in
' Cbo_LoadTab: Quadrant-All drives Chart1, Quadrant-1 to Quadrant-4 drive Chart2 to Chart5, and
' Statistics drives Chart6. Each branch runs the same Select Case over chart-type names. It sets
' the type on both Series1 and Series2, names the X and Y data columns for Series1 from CboXAxis
' and CboYAxis, copies the selections in lstLabelStyle, LstDoughNutRadius, lstDrawingStyle and
' Funnel1 into type-specific custom properties, and writes the shared title1 text. A common tail
' then indexes and sorts Series1 by Y and styles the axis scroll bars. Nothing is reset before a
' branch runs, so settings build up on each chart across calls, and an exception inside a branch
' silently ends that branch before the cursor and progress bar are restored; Option Compare Text
' makes every string comparison here, including the Select Case and the tab test,
' case-insensitive.
Option Compare Text
Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class Frm_ResultForm_PatternAnalysis
    Inherits System.Windows.Forms.Form

    Private Sub ChartTypeCases()
        ' Only the first matching tab name runs. If Cbo_LoadTab has no selected item, SelectedItem
        ' is Nothing and ToString throws a NullReferenceException here. That happens outside every
        ' Try, so the exception reaches the caller before the cursor or progress bar has been
        ' touched.
        If Cbo_LoadTab.SelectedItem.ToString = "Quadrant-All" Then
            ' The Try covers every Chart1 setting. A failure, such as a series or chart-area name
            ' that does not exist or a list with nothing selected, jumps to the empty Catch. The
            ' remaining settings on this chart are then left as they were, and control falls
            ' through to EndProgressBar below.
            Try
                ' Set inside the Try but restored only after End If. The default cursor therefore
                ' comes back whether this branch completes or throws.
                Me.Cursor = Cursors.WaitCursor
                ' Paired with GlobalVariable1.EndProgressBar at the end of the method, which runs
                ' after whichever branch was taken.
                GlobalVariable1.STartProgressBar()
                ' lstChartType.Text is matched against the case labels. A name that matches none
                ' of them skips every type-specific setting, but the common tail after End Select
                ' still indexes, sorts and styles Chart1.
                Select Case lstChartType.Text
                    ' Bar does not touch Area3DStyle.Enable3D, so the chart area keeps whatever 3D
                    ' state an earlier selection or the designer gave it.
                    Case ("Bar")
                        ' Both series get the same type. The charting library refuses to draw
                        ' certain types together in one chart area, for example Bar next to
                        ' Column, so keeping Series2 in step with Series1 avoids that combination
                        ' if the two share an area.
                        Chart1.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Bar
                        Chart1.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Bar
                        ' DrawingStyle "Default" undoes a "Cylinder" style left on Series1 by an
                        ' earlier Cylinder selection, because custom properties persist between
                        ' calls.
                        Chart1.Series("Series1").Item("DrawingStyle") = "Default"
                        ' XValueMember and YValueMembers only name data-source columns, and they
                        ' take effect when the series is bound. This method does not bind, so the
                        ' sort at the end works on the points Series1 already holds.
                        Chart1.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem.ToString, String)
                        ' Indexed X places points at positions 1, 2, 3 in their stored order
                        ' instead of at their X values. The common tail sets the same flag again
                        ' for every type.
                        Chart1.Series("Series1").IsXValueIndexed = True
                        Chart1.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem.ToString, String)
                        title1.Text = "3D Bar chart."
                        ' With margins off, the first and last bars touch the ends of the X axis
                        ' instead of sitting half an interval in.
                        Chart1.ChartAreas("Default").AxisX.IsMarginVisible = False
                        ' Right-angle axes draw without perspective. This cancels the Perspective
                        ' of 10 that a Range or SplineRange selection leaves in Chart1's 3D style.
                        Chart1.ChartAreas("Default").Area3DStyle.IsRightAngleAxes = True
                    ' Cylinder is not a separate series type. It is the Bar type with the
                    ' DrawingStyle custom property set to "Cylinder" at the end of this case.
                    Case ("Cylinder")
                        Chart1.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Bar
                        Chart1.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Bar
                        ' Unlike Bar, the item is cast to String directly without calling ToString
                        ' first. For a combo holding strings the result is the same text.
                        Chart1.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart1.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        title1.Text = "3D Cylinder chart."
                        Chart1.ChartAreas("Default").AxisX.IsMarginVisible = False
                        Chart1.ChartAreas("Default").Area3DStyle.IsRightAngleAxes = True
                        ' This style stays on Series1 until a Bar or Column selection writes
                        ' "Default" back, or until an Area, SplineArea, Range or SplineRange
                        ' selection replaces the whole custom-property string.
                        Chart1.Series("Series1").Item("DrawingStyle") = "Cylinder"
                    ' For Point, LstDoughNutRadius carries the marker size in pixels and
                    ' lstLabelStyle carries the marker shape. Both lists must hold values of that
                    ' kind when Point is chosen.
                    Case ("Point")
                        Chart1.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Point
                        Chart1.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Point
                        Chart1.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart1.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        ' Shows each point's Y value as a label. The flag stays on Series1 after
                        ' switching to a type that does not set it, such as Bar.
                        Chart1.Series("Series1").IsValueShownAsLabel = True
                        ' The LabelStyle custom property centres each point's label on its marker.
                        Chart1.Series("Series1").Item("LabelStyle") = "Center"
                        ' As New Int16 creates a zero Int16 that the next line overwrites.
                        Dim XVALL As New Int16
                        ' CInt parses the list text and rounds halves to even, so "7" gives 7 and
                        ' "7.5" gives 8. Text that is not a number throws InvalidCastException,
                        ' and a value above 32767 overflows the Int16. Either error ends in the
                        ' Catch with the marker size unchanged.
                        XVALL = CInt(LstDoughNutRadius.SelectedItem.ToString)
                        ' MarkerSize is in pixels; for example, a list entry of "10" gives
                        ' 10-pixel markers.
                        Chart1.Series("Series1").MarkerSize() = XVALL
                        ' Starts at 0, which is the value of MarkerStyle.None. If the selection
                        ' matches none of the five names below, markers stay hidden.
                        Dim marker18 As Int32
                        ' The list entries must be the full text, such as "MarkerStyle.Circle",
                        ' not bare shape names. An entry of just "Circle" matches nothing here and
                        ' leaves marker18 at 0.
                        If lstLabelStyle.SelectedItem = ("MarkerStyle.Circle") Then
                            marker18 = DataVisualization.Charting.MarkerStyle.Circle
                        ElseIf lstLabelStyle.SelectedItem = ("MarkerStyle.Cross") Then
                            marker18 = DataVisualization.Charting.MarkerStyle.Cross
                        ElseIf lstLabelStyle.SelectedItem = ("MarkerStyle.Square") Then
                            marker18 = DataVisualization.Charting.MarkerStyle.Square
                        ElseIf lstLabelStyle.SelectedItem = ("MarkerStyle.Diamond") Then
                            marker18 = DataVisualization.Charting.MarkerStyle.Diamond
                        ElseIf lstLabelStyle.SelectedItem = ("MarkerStyle.Triangle") Then
                            marker18 = DataVisualization.Charting.MarkerStyle.Triangle
                        End If
                        ' The Int32 is converted implicitly to the MarkerStyle enumeration. For
                        ' example, when "MarkerStyle.Diamond" matched, marker18 holds Diamond's
                        ' value and Series1 shows diamond markers.
                        Chart1.Series("Series1").MarkerStyle() = marker18
                        ' Point is one of the cases that switches 3D on. The setting remains on
                        ' Chart1's chart area after later selections that do not touch it, such as
                        ' Bar.
                        Chart1.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Point chart."
                    ' Bubble reuses Point's mapping from text to marker shape. Here, though,
                    ' LstDoughNutRadius supplies the largest bubble size rather than a pixel size.
                    Case ("Bubble")
                        Chart1.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Bubble
                        Chart1.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Bubble
                        Chart1.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart1.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        ' Declared again because each Case block has its own scope. The default 0
                        ' again means no marker when no name matches.
                        Dim marker18 As Int32
                        If lstLabelStyle.SelectedItem = ("MarkerStyle.Circle") Then
                            marker18 = DataVisualization.Charting.MarkerStyle.Circle
                        ElseIf lstLabelStyle.SelectedItem = ("MarkerStyle.Cross") Then
                            marker18 = DataVisualization.Charting.MarkerStyle.Cross
                        ElseIf lstLabelStyle.SelectedItem = ("MarkerStyle.Square") Then
                            marker18 = DataVisualization.Charting.MarkerStyle.Square
                        ElseIf lstLabelStyle.SelectedItem = ("MarkerStyle.Diamond") Then
                            marker18 = DataVisualization.Charting.MarkerStyle.Diamond
                        ElseIf lstLabelStyle.SelectedItem = ("MarkerStyle.Triangle") Then
                            marker18 = DataVisualization.Charting.MarkerStyle.Triangle
                        End If
                        ' For a bubble series the marker style sets the shape of each bubble.
                        Chart1.Series("Series1").MarkerStyle() = marker18
                        ' Parsed the same way as in Point: CInt, then narrowing to Int16. So "15"
                        ' gives 15, and a non-numeric entry ends the branch in the Catch.
                        Dim XVAL As New Int16
                        XVAL = CInt(LstDoughNutRadius.SelectedItem.ToString)
                        ' BubbleMaxSize is a percentage of the chart area size, from 0 to 100; for
                        ' example, 15 caps the largest bubble at 15 percent. The Int32 becomes the
                        ' text "15" because the custom-property indexer stores strings.
                        Chart1.Series("Series1").Item("BubbleMaxSize") = CType(XVAL, Int32)
                        ' Labels then show each bubble's size value instead of its Y value.
                        Chart1.Series("Series1").Item("BubbleUseSizeForLabel") = "true"
                        Chart1.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Bubble chart."
                    ' Line turns on value labels and axis margins. With margins on, the first and
                    ' last points sit half an interval in from the axis ends.
                    Case ("Line")
                        Chart1.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Line
                        Chart1.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Line
                        Chart1.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart1.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        Chart1.Series("Series1").IsValueShownAsLabel = True
                        Chart1.ChartAreas("Default").AxisX.IsMarginVisible = True
                        Chart1.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Line chart."
                    ' Spline uses the same settings as Line. The curve's smoothness comes from the
                    ' LineTension custom property, which this case does not set, so a value left
                    ' by an earlier SplineArea (0.6) or SplineRange (0.5) selection stays in
                    ' effect.
                    Case ("Spline")
                        Chart1.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Spline
                        Chart1.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Spline
                        Chart1.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart1.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        Chart1.Series("Series1").IsValueShownAsLabel = True
                        Chart1.ChartAreas("Default").AxisX.IsMarginVisible = True
                        Chart1.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Spline chart."
                    ' For Area, the CustomProperties assignment below replaces every custom
                    ' property on Series1, not just the one it names.
                    Case ("Area")
                        Chart1.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Area
                        Chart1.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Area
                        Chart1.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart1.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        ' This entry is discarded three lines down when CustomProperties is
                        ' replaced by "ShowMarkerLines=true". After Area runs, Series1 has no
                        ' LineTension entry at all.
                        Chart1.Series("Series1").Item("LineTension") = "0.6"
                        ' With margins off, the filled area starts and ends flush with the X axis.
                        Chart1.ChartAreas("Default").AxisX.IsMarginVisible = False
                        Chart1.ChartAreas("Default").Area3DStyle.Enable3D = True
                        ' Besides LineTension, this replacement also drops DrawingStyle,
                        ' PieLabelStyle, LabelStyle or any other entry left from earlier chart
                        ' types. ShowMarkerLines is the only entry that remains.
                        Chart1.Series("Series1").CustomProperties = "ShowMarkerLines=true"
                        title1.Text = "3D Area chart."
                    ' For SplineArea, LineTension 0.6 survives because it is repeated inside the
                    ' replacement string assigned a few lines below.
                    Case ("SplineArea")
                        Chart1.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.SplineArea
                        Chart1.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.SplineArea
                        Chart1.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart1.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        ' Overwritten by the full CustomProperties string further down, which
                        ' carries the same 0.6 value.
                        Chart1.Series("Series1").Item("LineTension") = "0.6"
                        Chart1.ChartAreas("Default").AxisX.IsMarginVisible = False
                        Chart1.ChartAreas("Default").Area3DStyle.Enable3D = True
                        ' This replaces all custom properties on Series1 with these entries, the
                        ' same rule as for Area.
                        Chart1.Series("Series1").CustomProperties = "LineTension=0.6,ShowMarkerLines=true"
                        title1.Text = "3D SplineArea chart."
                    ' For Doughnut, lstLabelStyle supplies the PieLabelStyle value (for example
                    ' Inside, Outside or Disabled). LstDoughNutRadius supplies the hole size.
                    Case ("Doughnut")
                        Chart1.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Doughnut
                        Chart1.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Doughnut
                        Chart1.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart1.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        ' ToString on the selected item, then a second CType to String that yields
                        ' the same text. If lstLabelStyle has no selection, SelectedItem is
                        ' Nothing and ToString throws into the Catch.
                        Dim xDoughXAxisLabel As String = lstLabelStyle.SelectedItem.ToString
                        Dim xDoughXAxisLabel1 As String = CType(xDoughXAxisLabel, String)
                        ' Written through the series indexer, so it stays on Series1 until a later
                        ' Area, SplineArea, Range or SplineRange selection replaces the whole
                        ' custom-property string.
                        Chart1.Series("Series1").Item("PieLabelStyle") = xDoughXAxisLabel1
                        ' Kept as text rather than parsed with CInt as Point and Bubble do. No
                        ' parsing error can arise at this step.
                        Dim xDoughnutRadius As String = LstDoughNutRadius.SelectedItem.ToString
                        Dim xDoughnutRadius1 As String = CType(xDoughnutRadius, String)
                        ' DoughnutRadius is the hole's size as a percentage of the outer radius.
                        ' For example, "60" leaves a ring 40 percent of the radius thick.
                        Chart1.Series("Series1").Item("DoughnutRadius") = xDoughnutRadius1
                        Chart1.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Doughnut chart."
                    ' Pie is the only case that checks the axis choices. It also creates and
                    ' attaches a second legend.
                    Case ("Pie")
                        ' Compares the two column names as text, and Option Compare Text makes the
                        ' comparison ignore case. For example, "Qty" against "QTY" counts as
                        ' equal.
                        If CType(CboXAxis.SelectedItem.ToString, String) = CType(CboYAxis.SelectedItem.ToString, String) Then
                            ' The box is modal, so execution waits for OK. It then continues
                            ' configuring the pie with both columns the same; nothing here stops
                            ' the branch.
                            MessageBox.Show("", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                        Chart1.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Pie
                        Chart1.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Pie
                        Chart1.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart1.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        Dim xPieXAxisLabel As String = lstLabelStyle.SelectedItem.ToString
                        Dim xPieXAxisLabel1 As String = CType(xPieXAxisLabel, String)
                        ' Uses the same label-style list as Doughnut. The PieLabelStyle entry is
                        ' written to Series1 only, and Series2 keeps its own properties.
                        Chart1.Series("Series1").Item("PieLabelStyle") = xPieXAxisLabel1
                        ' With values shown as labels, each slice carries its Y value.
                        Chart1.Series("Series1").IsValueShownAsLabel = True
                        ' FindByName returns Nothing when no legend has that name, so the legend
                        ' is added only on the first Pie selection. Adding a second legend with
                        ' the same name would throw.
                        If Chart1.Legends.FindByName("Legend2") Is Nothing Then
                            Chart1.Legends.Add(New Legend("Legend2"))
                        End If
                        ' Docking to the chart area named "Default" draws the legend inside that
                        ' area rather than at the edge of the chart.
                        Chart1.Legends("Legend2").DockedToChartArea = "Default"
                        ' From here on Series1 lists its entries in Legend2. Selecting another
                        ' chart type later does not undo this assignment.
                        Chart1.Series("Series1").Legend = "Legend2"
                        ' Set to True here and again in the common tail after End Select.
                        Chart1.Series("Series1").IsVisibleInLegend = True
                        Chart1.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Pie chart."
                    ' For Polar, the three lists carry PolarDrawingStyle (lstLabelStyle),
                    ' AreaDrawingStyle (LstDoughNutRadius) and CircularLabelsStyle
                    ' (lstDrawingStyle). The same controls therefore hold different kinds of
                    ' values than they do for Doughnut or Point.
                    Case ("Polar")
                        Chart1.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Polar
                        Chart1.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Polar
                        Chart1.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart1.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        Dim xPolarXAxisLabel As String = lstLabelStyle.SelectedItem.ToString
                        Dim xPolarXAxisLabel1 As String = CType(xPolarXAxisLabel, String)
                        ' PolarDrawingStyle chooses how points are drawn, such as Line or Marker.
                        Chart1.Series("Series1").Item("PolarDrawingStyle") = xPolarXAxisLabel1
                        Dim xPolarDoughnutRadius As String = LstDoughNutRadius.SelectedItem.ToString
                        Dim xPolarDoughnutRadius1 As String = CType(xPolarDoughnutRadius, String)
                        ' AreaDrawingStyle shapes the plotting area, such as Circle or Polygon,
                        ' even though the value comes from the list that other cases use for a
                        ' radius or size.
                        Chart1.Series("Series1").Item("AreaDrawingStyle") = xPolarDoughnutRadius1
                        Dim xPolarDrawingStyle As String = lstDrawingStyle.SelectedItem.ToString
                        Dim xPolarDrawingStyle1 As String = CType(xPolarDrawingStyle, String)
                        ' CircularLabelsStyle sets the orientation of the labels around the
                        ' circle: Auto, Horizontal, Circular or Radial.
                        Chart1.Series("Series1").Item("CircularLabelsStyle") = xPolarDrawingStyle1
                        Chart1.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Polar chart."
                    ' Radar uses the same three-list layout as Polar, with RadarDrawingStyle in
                    ' place of PolarDrawingStyle.
                    Case ("Radar")
                        Chart1.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Radar
                        Chart1.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Radar
                        Chart1.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart1.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        Dim xRadarXAxisLabel As String = lstLabelStyle.SelectedItem.ToString
                        Dim xRadarXAxisLabel1 As String = CType(xRadarXAxisLabel, String)
                        ' RadarDrawingStyle selects Area, Line or Marker rendering.
                        Chart1.Series("Series1").Item("RadarDrawingStyle") = xRadarXAxisLabel1
                        Dim xRadarDoughnutRadius As String = LstDoughNutRadius.SelectedItem.ToString
                        Dim xRadarDoughnutRadius1 As String = CType(xRadarDoughnutRadius, String)
                        ' The AreaDrawingStyle value comes from LstDoughNutRadius, just as in
                        ' Polar.
                        Chart1.Series("Series1").Item("AreaDrawingStyle") = xRadarDoughnutRadius1
                        Dim xRadarDrawingStyle As String = lstDrawingStyle.SelectedItem.ToString
                        Dim xRadarDrawingStyle1 As String = CType(xRadarDrawingStyle, String)
                        ' lstDrawingStyle feeds CircularLabelsStyle here, and Funnel3DDrawingStyle
                        ' or Pyramid3DDrawingStyle in the funnel and pyramid cases.
                        Chart1.Series("Series1").Item("CircularLabelsStyle") = xRadarDrawingStyle1
                        Chart1.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Radar chart."
                    ' For Funnel, lstLabelStyle gives FunnelStyle, LstDoughNutRadius gives
                    ' FunnelLabelStyle, Funnel1 gives the gap between segments, and
                    ' lstDrawingStyle gives the 3D base shape. The other funnel settings are
                    ' fixed.
                    Case ("Funnel")
                        Chart1.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Funnel
                        Chart1.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Funnel
                        Chart1.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart1.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        Chart1.Series("Series1").IsValueShownAsLabel = True
                        Dim xFunnelXAxisLabel As String = lstLabelStyle.SelectedItem.ToString
                        Dim xFunnelXAxisLabel1 As String = CType(xFunnelXAxisLabel, String)
                        ' FunnelStyle decides whether a point's Y value sets the segment height or
                        ' its width (YIsHeight or YIsWidth).
                        Chart1.Series("Series1").Item("FunnelStyle") = xFunnelXAxisLabel1
                        Dim xFunnelDoughnutRadius As String = LstDoughNutRadius.SelectedItem.ToString
                        Dim xFunnelDoughnutRadius1 As String = CType(xFunnelDoughnutRadius, String)
                        ' FunnelLabelStyle places labels Inside, Outside, OutsideInColumn or
                        ' Disabled. The Left placement on the next line matters only for labels
                        ' drawn outside.
                        Chart1.Series("Series1").Item("FunnelLabelStyle") = xFunnelDoughnutRadius1
                        Chart1.Series("Series1").Item("FunnelOutsideLabelPlacement") = "Left"
                        ' Convert.ToInt32 rounds a fractional value to the nearest integer, with
                        ' halves going to the even neighbour, so 2.5 becomes 2 and 3.5 becomes 4.
                        Dim ksv As Int32 = Convert.ToInt32(Funnel1.Value)
                        ' FunnelPointGap is measured in pixels; for example, a Funnel1 value of 3
                        ' stores "3", leaving 3 pixels between segments.
                        Chart1.Series("Series1").Item("FunnelPointGap") = CType(ksv, String)

                        ' FunnelMinPointHeight sets, in the chart's relative coordinates, the
                        ' least height any segment gets, so a point with a very small value still
                        ' shows a thin segment.
                        Chart1.Series("Series1").Item("FunnelMinPointHeight") = "1"
                        Chart1.ChartAreas("Default").Area3DStyle.Enable3D = True
                        ' Funnel3DRotationAngle accepts whole degrees from -10 to 10, and 7 lies
                        ' inside that range.
                        Chart1.Series("Series1").Item("Funnel3DRotationAngle") = "7"
                        Dim xFunnel3DDrawingStyle As String = lstDrawingStyle.SelectedItem.ToString
                        Dim xFunnel3DDrawingStyle1 As String = CType(xFunnel3DDrawingStyle, String)
                        ' Funnel3DDrawingStyle picks the base shape, CircularBase or SquareBase.
                        ' It only shows because Enable3D was switched on a few lines above.
                        Chart1.Series("Series1").Item("Funnel3DDrawingStyle") = xFunnel3DDrawingStyle1
                        title1.Text = "3D Funnel chart."
                    ' Pyramid mirrors Funnel: lstLabelStyle, LstDoughNutRadius, Funnel1 and
                    ' lstDrawingStyle feed the pyramid counterparts of the funnel properties.
                    Case ("Pyramid")
                        Chart1.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Pyramid
                        Chart1.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Pyramid
                        Chart1.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart1.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        Chart1.Series("Series1").IsValueShownAsLabel = True
                        Chart1.Series("Series1").Item("PyramidStyle") = "YIsHeight"
                        Dim xPyramidXAxisLabel As String = lstLabelStyle.SelectedItem.ToString
                        Dim xPyramidXAxisLabel1 As String = CType(xPyramidXAxisLabel, String)
                        ' PyramidValueType chooses whether Y values map to segment height (Linear)
                        ' or to segment area (Surface).
                        Chart1.Series("Series1").Item("PyramidValueType") = xPyramidXAxisLabel1
                        Dim xPyramidDoughnutRadius As String = LstDoughNutRadius.SelectedItem.ToString
                        Dim xPyramidDoughnutRadius1 As String = CType(xPyramidDoughnutRadius, String)
                        ' PyramidLabelStyle takes the same kind of values as FunnelLabelStyle:
                        ' Inside, Outside, OutsideInColumn or Disabled.
                        Chart1.Series("Series1").Item("PyramidLabelStyle") = xPyramidDoughnutRadius1
                        Chart1.Series("Series1").Item("PyramidOutsideLabelPlacement") = "Left"
                        ' Reads the same Funnel1 control, with the same rounding as the funnel
                        ' gap, so both types share one gap setting.
                        Dim PZ As Int32 = Convert.ToInt32(Funnel1.Value)
                        ' For example, a Funnel1 value of 4 stores "4" as the pixel gap between
                        ' pyramid segments.
                        Chart1.Series("Series1").Item("PyramidPointGap") = CType(PZ, String)

                        ' A fixed minimum segment height, the same as in the funnel case.
                        Chart1.Series("Series1").Item("PyramidMinPointHeight") = "1"
                        Chart1.ChartAreas("Default").Area3DStyle.Enable3D = True
                        ' A fixed 7-degree tilt, inside the -10 to 10 range the property allows.
                        Chart1.Series("Series1").Item("Pyramid3DRotationAngle") = "7"

                        Dim xPyramidDrawingStyle As String = lstDrawingStyle.SelectedItem.ToString
                        Dim xPyramidDrawingStyle1 As String = CType(xPyramidDrawingStyle, String)
                        ' Pyramid3DDrawingStyle takes CircularBase or SquareBase, like its funnel
                        ' counterpart.
                        Chart1.Series("Series1").Item("Pyramid3DDrawingStyle") = xPyramidDrawingStyle1
                        title1.Text = "3D Pyramid chart."
                    ' For Range, no case resets Perspective or LightStyle, and only Bar and
                    ' Cylinder set IsRightAngleAxes back to True. The 3D look set here therefore
                    ' carries over to most later selections on Chart1.
                    Case ("Range")
                        Chart1.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Range
                        Chart1.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Range
                        Chart1.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart1.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        ' Discarded by the CustomProperties replacement two lines down, as in
                        ' Area.
                        Chart1.Series("Series1").Item("LineTension") = "0.5"
                        Chart1.ChartAreas("Default").AxisX.IsMarginVisible = False
                        ' After this, ShowMarkerLines is the only custom property on Series1.
                        Chart1.Series("Series1").CustomProperties = "ShowMarkerLines = true"
                        Chart1.ChartAreas("Default").Area3DStyle.Enable3D = True
                        ' Simplistic lighting shades each face with a fixed light instead of a
                        ' gradient.
                        Chart1.ChartAreas("Default").Area3DStyle.LightStyle = DataVisualization.Charting.LightStyle.Simplistic
                        ' Perspective is a percentage from 0 to 100; 10 gives a slight
                        ' foreshortening of depth.
                        Chart1.ChartAreas("Default").Area3DStyle.Perspective = 10
                        ' Must be False for the Perspective above to take effect, because
                        ' right-angle axes are drawn without perspective.
                        Chart1.ChartAreas("Default").Area3DStyle.IsRightAngleAxes = False
                        title1.Text = "3D Range chart."
                    ' SplineRange is like Range, except that the tension value is carried inside
                    ' the replacement string, so it survives.
                    Case ("SplineRange")
                        Chart1.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.SplineRange
                        Chart1.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.SplineRange
                        Chart1.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart1.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        ' Replaced immediately by the string two lines below, which contains the
                        ' same 0.5.
                        Chart1.Series("Series1").Item("LineTension") = "0.5"
                        Chart1.ChartAreas("Default").AxisX.IsMarginVisible = False
                        ' After this, Series1 holds exactly LineTension=0.5 and ShowMarkerLines.
                        ' Anything set earlier through the indexer is gone.
                        Chart1.Series("Series1").CustomProperties = "LineTension=0.5,ShowMarkerLines = true"
                        Chart1.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Chart1.ChartAreas("Default").Area3DStyle.LightStyle = DataVisualization.Charting.LightStyle.Simplistic
                        Chart1.ChartAreas("Default").Area3DStyle.Perspective = 10
                        Chart1.ChartAreas("Default").Area3DStyle.IsRightAngleAxes = False
                        title1.Text = "3D SplineRange chart."
                    ' StepLine uses the same settings as Line; each change in Y is drawn as a
                    ' vertical step.
                    Case ("StepLine")
                        Chart1.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.StepLine
                        Chart1.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.StepLine
                        Chart1.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart1.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        Chart1.Series("Series1").IsValueShownAsLabel = True
                        Chart1.ChartAreas("Default").AxisX.IsMarginVisible = True
                        Chart1.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D StepLine chart."
                    ' FastLine uses the same settings as Line, with value labels, margins and 3D
                    ' turned on.
                    Case ("FastLine")
                        Chart1.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.FastLine
                        Chart1.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.FastLine
                        Chart1.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart1.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        Chart1.Series("Series1").IsValueShownAsLabel = True
                        Chart1.ChartAreas("Default").AxisX.IsMarginVisible = True
                        Chart1.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D FastLine chart."
                    ' Column is the vertical form of Bar. Unlike Bar it turns labels and margins
                    ' on and enables 3D.
                    Case ("Column")
                        Chart1.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Column
                        Chart1.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Column
                        ' Resets DrawingStyle so that a Cylinder style from an earlier selection
                        ' does not carry over to the columns.
                        Chart1.Series("Series1").Item("DrawingStyle") = "Default"
                        Chart1.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart1.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        Chart1.Series("Series1").IsValueShownAsLabel = True
                        Chart1.ChartAreas("Default").AxisX.IsMarginVisible = True
                        Chart1.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Column chart."
                End Select

                ' The string "true" is implicitly converted to Boolean True. This keeps Series1
                ' visible in whichever legend it is attached to, including Legend2 after a Pie
                ' selection.
                Chart1.Series("Series1").IsVisibleInLegend = "true"

                ' Applied for every type, so together with the sort below, point order decides
                ' position. For example, Y values 5, 2, 9 at X labels A, B, C end up as B, A, C at
                ' positions 1, 2, 3.
                Chart1.Series("Series1").IsXValueIndexed = True
                ' Sorts Series1's current points by their first Y value, smallest first. Series2
                ' is not sorted.
                Chart1.DataManipulator.Sort(DataVisualization.Charting.PointSortOrder.Ascending, "Y", "Series1")

                '--------------------Chart scroll -----------------------------------
                Chart1.ChartAreas("Default").AxisX.ScrollBar.Size = 15
                ' Small scroll buttons only. The scroll bars themselves appear only when the axis
                ' view is zoomed.
                Chart1.ChartAreas("Default").AxisX.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.SmallScroll
                Chart1.ChartAreas("Default").AxisX.ScrollBar.BackColor = Color.LightGray
                ' The Y axis gets the same 15-pixel scroll bar as the X axis.
                Chart1.ChartAreas("Default").AxisY.ScrollBar.Size = 15
                Chart1.ChartAreas("Default").AxisY.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.SmallScroll
                Chart1.ChartAreas("Default").AxisY.ScrollBar.BackColor = Color.LightGray
                '----------------------Chart scroll ------------------------------------------
            Catch ex As Exception
            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Quadrant-1" Then
            ' Quadrant-1 drives Chart2 with the same steps as the Quadrant-All branch. Any
            ' exception between here and the scroll-bar settings lands in the empty Catch and
            ' leaves Chart2 only partly configured.
            Try
                ' Shown while Chart2 is reconfigured, and reset only after End If.
                Me.Cursor = Cursors.WaitCursor
                GlobalVariable1.STartProgressBar()
                ' lstChartType is shared by all six tabs, so one selection reconfigures whichever
                ' chart the current tab names.
                Select Case lstChartType.Text
                    ' Bar on Chart2 reads its columns from CboXAxis and CboYAxis, the same combos
                    ' every tab uses, so switching tabs does not change the chosen columns.
                    Case ("Bar")
                        Chart2.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Bar
                        Chart2.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Bar
                        ' Written to Series1's custom properties only; Series2 keeps whatever
                        ' DrawingStyle it had.
                        Chart2.Series("Series1").Item("DrawingStyle") = "Default"
                        Chart2.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem.ToString, String)
                        ' Indexed X spaces the bars evenly even when X holds numbers. For example,
                        ' X values 1, 10 and 100 sit at positions 1, 2 and 3.
                        Chart2.Series("Series1").IsXValueIndexed = True
                        Chart2.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem.ToString, String)
                        title1.Text = "3D Bar chart."
                        ' Flush edges on Chart2's X axis. Line, Spline, StepLine, FastLine and
                        ' Column turn the margins back on.
                        Chart2.ChartAreas("Default").AxisX.IsMarginVisible = False
                        Chart2.ChartAreas("Default").Area3DStyle.IsRightAngleAxes = True
                    ' Cylinder on Chart2 differs from Bar in its DrawingStyle, and in leaving
                    ' IsXValueIndexed to the common tail.
                    Case ("Cylinder")
                        Chart2.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Bar
                        Chart2.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Bar
                        Chart2.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart2.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        title1.Text = "3D Cylinder chart."
                        Chart2.ChartAreas("Default").AxisX.IsMarginVisible = False
                        Chart2.ChartAreas("Default").Area3DStyle.IsRightAngleAxes = True
                        ' For example, after Cylinder, choosing Line keeps "Cylinder" stored on
                        ' Series1, and a later Bar puts "Default" back.
                        Chart2.Series("Series1").Item("DrawingStyle") = "Cylinder"
                    ' Point on Chart2 reads the same LstDoughNutRadius and lstLabelStyle
                    ' selections as on the other tabs.
                    Case ("Point")
                        Chart2.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Point
                        Chart2.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Point
                        Chart2.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart2.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        Chart2.Series("Series1").IsValueShownAsLabel = True
                        Chart2.Series("Series1").Item("LabelStyle") = "Center"
                        Dim XVALL As New Int16
                        ' For example, an entry "12" becomes 12, while an entry such as "abc"
                        ' throws InvalidCastException and ends Chart2's branch in the Catch.
                        XVALL = CInt(LstDoughNutRadius.SelectedItem.ToString)
                        Chart2.Series("Series1").MarkerSize() = XVALL
                        ' Left at 0 (MarkerStyle.None) unless one of the five "MarkerStyle." names
                        ' below matches.
                        Dim marker18 As Int32
                        If lstLabelStyle.SelectedItem = ("MarkerStyle.Circle") Then
                            marker18 = DataVisualization.Charting.MarkerStyle.Circle
                        ElseIf lstLabelStyle.SelectedItem = ("MarkerStyle.Cross") Then
                            marker18 = DataVisualization.Charting.MarkerStyle.Cross
                        ElseIf lstLabelStyle.SelectedItem = ("MarkerStyle.Square") Then
                            marker18 = DataVisualization.Charting.MarkerStyle.Square
                        ElseIf lstLabelStyle.SelectedItem = ("MarkerStyle.Diamond") Then
                            marker18 = DataVisualization.Charting.MarkerStyle.Diamond
                        ElseIf lstLabelStyle.SelectedItem = ("MarkerStyle.Triangle") Then
                            marker18 = DataVisualization.Charting.MarkerStyle.Triangle
                        End If
                        ' For example, "MarkerStyle.Square" gives square markers on Chart2's
                        ' Series1 only; Series2's markers are untouched.
                        Chart2.Series("Series1").MarkerStyle() = marker18
                        Chart2.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Point chart."
                    ' Bubble on Chart2 sets the bubble shape from lstLabelStyle and the bubble
                    ' size cap from LstDoughNutRadius.
                    Case ("Bubble")
                        Chart2.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Bubble
                        Chart2.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Bubble
                        Chart2.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart2.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        Dim marker18 As Int32
                        If lstLabelStyle.SelectedItem = ("MarkerStyle.Circle") Then
                            marker18 = DataVisualization.Charting.MarkerStyle.Circle
                        ElseIf lstLabelStyle.SelectedItem = ("MarkerStyle.Cross") Then
                            marker18 = DataVisualization.Charting.MarkerStyle.Cross
                        ElseIf lstLabelStyle.SelectedItem = ("MarkerStyle.Square") Then
                            marker18 = DataVisualization.Charting.MarkerStyle.Square
                        ElseIf lstLabelStyle.SelectedItem = ("MarkerStyle.Diamond") Then
                            marker18 = DataVisualization.Charting.MarkerStyle.Diamond
                        ElseIf lstLabelStyle.SelectedItem = ("MarkerStyle.Triangle") Then
                            marker18 = DataVisualization.Charting.MarkerStyle.Triangle
                        End If
                        Chart2.Series("Series1").MarkerStyle() = marker18
                        Dim XVAL As New Int16
                        XVAL = CInt(LstDoughNutRadius.SelectedItem.ToString)
                        ' For example, "25" lets the largest bubble reach 25 percent of the chart
                        ' area size; the number is stored as the text "25".
                        Chart2.Series("Series1").Item("BubbleMaxSize") = CType(XVAL, Int32)
                        ' Bubble labels show the size value rather than Y.
                        Chart2.Series("Series1").Item("BubbleUseSizeForLabel") = "true"
                        Chart2.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Bubble chart."
                    ' Line on Chart2 turns IsMarginVisible on, undoing the flush edges that Area
                    ' or Bar set.
                    Case ("Line")
                        Chart2.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Line
                        Chart2.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Line
                        Chart2.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart2.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        Chart2.Series("Series1").IsValueShownAsLabel = True
                        Chart2.ChartAreas("Default").AxisX.IsMarginVisible = True
                        Chart2.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Line chart."
                    ' Any LineTension still on Series1 from a SplineArea or SplineRange selection
                    ' shapes this spline.
                    Case ("Spline")
                        Chart2.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Spline
                        Chart2.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Spline
                        Chart2.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart2.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        Chart2.Series("Series1").IsValueShownAsLabel = True
                        Chart2.ChartAreas("Default").AxisX.IsMarginVisible = True
                        Chart2.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Spline chart."
                    ' Area on Chart2 ends with Series1 holding only ShowMarkerLines as a custom
                    ' property.
                    Case ("Area")
                        Chart2.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Area
                        Chart2.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Area
                        Chart2.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart2.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        ' Removed again by the CustomProperties replacement three lines down.
                        Chart2.Series("Series1").Item("LineTension") = "0.6"
                        Chart2.ChartAreas("Default").AxisX.IsMarginVisible = False
                        Chart2.ChartAreas("Default").Area3DStyle.Enable3D = True
                        ' Replaces the whole set; for example, a PieLabelStyle left by an earlier
                        ' Pie selection on Chart2 disappears here.
                        Chart2.Series("Series1").CustomProperties = "ShowMarkerLines=true"
                        title1.Text = "3D Area chart."
                    ' SplineArea on Chart2 keeps LineTension 0.6 because the replacement string
                    ' includes it.
                    Case ("SplineArea")
                        Chart2.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.SplineArea
                        Chart2.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.SplineArea
                        Chart2.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart2.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        ' Superseded by the full string assigned a few lines below.
                        Chart2.Series("Series1").Item("LineTension") = "0.6"
                        Chart2.ChartAreas("Default").AxisX.IsMarginVisible = False
                        Chart2.ChartAreas("Default").Area3DStyle.Enable3D = True
                        ' Series1 ends with exactly two entries: LineTension=0.6 and
                        ' ShowMarkerLines=true.
                        Chart2.Series("Series1").CustomProperties = "LineTension=0.6,ShowMarkerLines=true"
                        title1.Text = "3D SplineArea chart."
                    ' Doughnut on Chart2 stores the label style and hole size as text, with no
                    ' numeric parsing.
                    Case ("Doughnut")
                        Chart2.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Doughnut
                        Chart2.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Doughnut
                        Chart2.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart2.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        Dim xDoughXAxisLabel As String = lstLabelStyle.SelectedItem.ToString
                        Dim xDoughXAxisLabel1 As String = CType(xDoughXAxisLabel, String)
                        Chart2.Series("Series1").Item("PieLabelStyle") = xDoughXAxisLabel1
                        Dim xDoughnutRadius As String = LstDoughNutRadius.SelectedItem.ToString
                        Dim xDoughnutRadius1 As String = CType(xDoughnutRadius, String)
                        ' For example, "50" makes the hole half the outer radius.
                        Chart2.Series("Series1").Item("DoughnutRadius") = xDoughnutRadius1
                        Chart2.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Doughnut chart."
                    ' Pie on Chart2 adds Legend2 to Chart2's own legend collection, which is
                    ' separate from Chart1's.
                    Case ("Pie")
                        ' Equal names, in any letter case, only trigger the information box; the
                        ' pie is still configured afterwards.
                        If CType(CboXAxis.SelectedItem.ToString, String) = CType(CboYAxis.SelectedItem.ToString, String) Then
                            MessageBox.Show("", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                        Chart2.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Pie
                        Chart2.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Pie
                        Chart2.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart2.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        Dim xPieXAxisLabel As String = lstLabelStyle.SelectedItem.ToString
                        Dim xPieXAxisLabel1 As String = CType(xPieXAxisLabel, String)
                        Chart2.Series("Series1").Item("PieLabelStyle") = xPieXAxisLabel1
                        Chart2.Series("Series1").IsValueShownAsLabel = True
                        ' Checks Chart2's legends, so each chart creates its own Legend2 the first
                        ' time Pie is chosen on its tab.
                        If Chart2.Legends.FindByName("Legend2") Is Nothing Then
                            Chart2.Legends.Add(New Legend("Legend2"))
                        End If
                        Chart2.Legends("Legend2").DockedToChartArea = "Default"
                        ' Series1 stays attached to Legend2 after later type changes on Chart2.
                        Chart2.Series("Series1").Legend = "Legend2"
                        Chart2.Series("Series1").IsVisibleInLegend = True
                        Chart2.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Pie chart."
                    ' Polar on Chart2 reads the drawing style, area shape and label orientation
                    ' from three different lists.
                    Case ("Polar")
                        Chart2.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Polar
                        Chart2.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Polar
                        Chart2.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart2.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        Dim xPolarXAxisLabel As String = lstLabelStyle.SelectedItem.ToString
                        Dim xPolarXAxisLabel1 As String = CType(xPolarXAxisLabel, String)
                        Chart2.Series("Series1").Item("PolarDrawingStyle") = xPolarXAxisLabel1
                        Dim xPolarDoughnutRadius As String = LstDoughNutRadius.SelectedItem.ToString
                        Dim xPolarDoughnutRadius1 As String = CType(xPolarDoughnutRadius, String)
                        ' For example, "Polygon" from LstDoughNutRadius draws the polar grid as a
                        ' polygon instead of a circle.
                        Chart2.Series("Series1").Item("AreaDrawingStyle") = xPolarDoughnutRadius1
                        Dim xPolarDrawingStyle As String = lstDrawingStyle.SelectedItem.ToString
                        Dim xPolarDrawingStyle1 As String = CType(xPolarDrawingStyle, String)
                        Chart2.Series("Series1").Item("CircularLabelsStyle") = xPolarDrawingStyle1
                        Chart2.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Polar chart."
                    ' Radar on Chart2 uses the same three lists as Polar.
                    Case ("Radar")
                        Chart2.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Radar
                        Chart2.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Radar
                        Chart2.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart2.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        Dim xRadarXAxisLabel As String = lstLabelStyle.SelectedItem.ToString
                        Dim xRadarXAxisLabel1 As String = CType(xRadarXAxisLabel, String)
                        Chart2.Series("Series1").Item("RadarDrawingStyle") = xRadarXAxisLabel1
                        Dim xRadarDoughnutRadius As String = LstDoughNutRadius.SelectedItem.ToString
                        Dim xRadarDoughnutRadius1 As String = CType(xRadarDoughnutRadius, String)
                        Chart2.Series("Series1").Item("AreaDrawingStyle") = xRadarDoughnutRadius1
                        Dim xRadarDrawingStyle As String = lstDrawingStyle.SelectedItem.ToString
                        Dim xRadarDrawingStyle1 As String = CType(xRadarDrawingStyle, String)
                        Chart2.Series("Series1").Item("CircularLabelsStyle") = xRadarDrawingStyle1
                        Chart2.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Radar chart."
                    ' Funnel on Chart2 uses Funnel1 for the point gap, just as every other tab
                    ' does.
                    Case ("Funnel")
                        Chart2.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Funnel
                        Chart2.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Funnel
                        Chart2.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart2.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        Chart2.Series("Series1").IsValueShownAsLabel = True
                        Dim xFunnelXAxisLabel As String = lstLabelStyle.SelectedItem.ToString
                        Dim xFunnelXAxisLabel1 As String = CType(xFunnelXAxisLabel, String)
                        Chart2.Series("Series1").Item("FunnelStyle") = xFunnelXAxisLabel1
                        Dim xFunnelDoughnutRadius As String = LstDoughNutRadius.SelectedItem.ToString
                        Dim xFunnelDoughnutRadius1 As String = CType(xFunnelDoughnutRadius, String)
                        Chart2.Series("Series1").Item("FunnelLabelStyle") = xFunnelDoughnutRadius1
                        Chart2.Series("Series1").Item("FunnelOutsideLabelPlacement") = "Left"
                        ' For example, a Funnel1 value of 5.5 rounds to 6, because halves go to
                        ' the even neighbour.
                        Dim ksv As Int32 = Convert.ToInt32(Funnel1.Value)
                        Chart2.Series("Series1").Item("FunnelPointGap") = CType(ksv, String)

                        Chart2.Series("Series1").Item("FunnelMinPointHeight") = "1"
                        Chart2.ChartAreas("Default").Area3DStyle.Enable3D = True
                        ' The 7-degree rotation is fixed and does not follow any control.
                        Chart2.Series("Series1").Item("Funnel3DRotationAngle") = "7"
                        Dim xFunnel3DDrawingStyle As String = lstDrawingStyle.SelectedItem.ToString
                        Dim xFunnel3DDrawingStyle1 As String = CType(xFunnel3DDrawingStyle, String)
                        Chart2.Series("Series1").Item("Funnel3DDrawingStyle") = xFunnel3DDrawingStyle1
                        title1.Text = "3D Funnel chart."
                    ' Pyramid on Chart2 shares the Funnel1 gap and the lstDrawingStyle base shape
                    ' with Funnel.
                    Case ("Pyramid")
                        Chart2.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Pyramid
                        Chart2.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Pyramid
                        Chart2.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart2.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        Chart2.Series("Series1").IsValueShownAsLabel = True
                        Chart2.Series("Series1").Item("PyramidStyle") = "YIsHeight"
                        Dim xPyramidXAxisLabel As String = lstLabelStyle.SelectedItem.ToString
                        Dim xPyramidXAxisLabel1 As String = CType(xPyramidXAxisLabel, String)
                        ' For example, "Surface" makes each segment's area, rather than its
                        ' height, follow its Y value.
                        Chart2.Series("Series1").Item("PyramidValueType") = xPyramidXAxisLabel1
                        Dim xPyramidDoughnutRadius As String = LstDoughNutRadius.SelectedItem.ToString
                        Dim xPyramidDoughnutRadius1 As String = CType(xPyramidDoughnutRadius, String)
                        Chart2.Series("Series1").Item("PyramidLabelStyle") = xPyramidDoughnutRadius1
                        Chart2.Series("Series1").Item("PyramidOutsideLabelPlacement") = "Left"
                        ' Convert.ToInt32 again, so 2.5 gives 2 and 3.5 gives 4.
                        Dim PZ As Int32 = Convert.ToInt32(Funnel1.Value)
                        Chart2.Series("Series1").Item("PyramidPointGap") = CType(PZ, String)

                        Chart2.Series("Series1").Item("PyramidMinPointHeight") = "1"
                        Chart2.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Chart2.Series("Series1").Item("Pyramid3DRotationAngle") = "7"

                        Dim xPyramidDrawingStyle As String = lstDrawingStyle.SelectedItem.ToString
                        Dim xPyramidDrawingStyle1 As String = CType(xPyramidDrawingStyle, String)
                        Chart2.Series("Series1").Item("Pyramid3DDrawingStyle") = xPyramidDrawingStyle1
                        title1.Text = "3D Pyramid chart."
                    ' Range on Chart2 leaves perspective and simplistic lighting in Chart2's 3D
                    ' style for later selections.
                    Case ("Range")
                        Chart2.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Range
                        Chart2.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Range
                        Chart2.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart2.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        Chart2.Series("Series1").Item("LineTension") = "0.5"
                        Chart2.ChartAreas("Default").AxisX.IsMarginVisible = False
                        Chart2.Series("Series1").CustomProperties = "ShowMarkerLines = true"
                        Chart2.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Chart2.ChartAreas("Default").Area3DStyle.LightStyle = DataVisualization.Charting.LightStyle.Simplistic
                        ' The 10 percent perspective applies only while IsRightAngleAxes stays
                        ' False, as it is set on the next line.
                        Chart2.ChartAreas("Default").Area3DStyle.Perspective = 10
                        Chart2.ChartAreas("Default").Area3DStyle.IsRightAngleAxes = False
                        title1.Text = "3D Range chart."
                    ' SplineRange on Chart2 keeps LineTension because it is part of the
                    ' replacement string.
                    Case ("SplineRange")
                        Chart2.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.SplineRange
                        Chart2.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.SplineRange
                        Chart2.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart2.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        Chart2.Series("Series1").Item("LineTension") = "0.5"
                        Chart2.ChartAreas("Default").AxisX.IsMarginVisible = False
                        ' Leaves Series1 with LineTension=0.5 and ShowMarkerLines, and nothing
                        ' else.
                        Chart2.Series("Series1").CustomProperties = "LineTension=0.5,ShowMarkerLines = true"
                        Chart2.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Chart2.ChartAreas("Default").Area3DStyle.LightStyle = DataVisualization.Charting.LightStyle.Simplistic
                        Chart2.ChartAreas("Default").Area3DStyle.Perspective = 10
                        Chart2.ChartAreas("Default").Area3DStyle.IsRightAngleAxes = False
                        title1.Text = "3D SplineRange chart."
                    ' StepLine on Chart2 uses labels, margins and 3D, like Line.
                    Case ("StepLine")
                        Chart2.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.StepLine
                        Chart2.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.StepLine
                        Chart2.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart2.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        Chart2.Series("Series1").IsValueShownAsLabel = True
                        Chart2.ChartAreas("Default").AxisX.IsMarginVisible = True
                        Chart2.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D StepLine chart."
                    ' FastLine on Chart2 uses the same settings as Line and StepLine.
                    Case ("FastLine")
                        Chart2.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.FastLine
                        Chart2.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.FastLine
                        Chart2.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart2.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        Chart2.Series("Series1").IsValueShownAsLabel = True
                        Chart2.ChartAreas("Default").AxisX.IsMarginVisible = True
                        Chart2.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D FastLine chart."
                    ' Column on Chart2 writes "Default" into DrawingStyle, clearing an earlier
                    ' Cylinder style.
                    Case ("Column")
                        Chart2.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Column
                        Chart2.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Column
                        Chart2.Series("Series1").Item("DrawingStyle") = "Default"
                        Chart2.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart2.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        Chart2.Series("Series1").IsValueShownAsLabel = True
                        Chart2.ChartAreas("Default").AxisX.IsMarginVisible = True
                        Chart2.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Column chart."
                End Select

                ' Converted from the string "true" to True. Series1 stays listed in its current
                ' legend, which is Legend2 if Pie ran on Chart2.
                Chart2.Series("Series1").IsVisibleInLegend = "true"

                ' Applies after every type, so Chart2's points are positioned by order, not by X
                ' value.
                Chart2.Series("Series1").IsXValueIndexed = True
                ' For example, Y values 30, 10, 20 are reordered to 10, 20, 30, and the X labels
                ' follow their points.
                Chart2.DataManipulator.Sort(DataVisualization.Charting.PointSortOrder.Ascending, "Y", "Series1")

                '--------------------Chart scroll -----------------------------------
                Chart2.ChartAreas("Default").AxisX.ScrollBar.Size = 15
                ' The same scroll-bar styling as Chart1; it shows only when Chart2's axis view is
                ' zoomed.
                Chart2.ChartAreas("Default").AxisX.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.SmallScroll
                Chart2.ChartAreas("Default").AxisX.ScrollBar.BackColor = Color.LightGray
                Chart2.ChartAreas("Default").AxisY.ScrollBar.Size = 15
                Chart2.ChartAreas("Default").AxisY.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.SmallScroll
                Chart2.ChartAreas("Default").AxisY.ScrollBar.BackColor = Color.LightGray
                '----------------------Chart scroll ------------------------------------------
            Catch ex As Exception
            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Quadrant-2" Then
            ' Quadrant-2 drives Chart3. Every step sits in one Try, so the first error leaves the
            ' rest of Chart3's settings as they were before this call.
            Try
                ' The wait cursor stays until the method's last line, after End If.
                Me.Cursor = Cursors.WaitCursor
                GlobalVariable1.STartProgressBar()
                ' The same chart-type name is applied to Chart3. Under the file's text comparison,
                ' "pie" and "Pie" select the same case.
                Select Case lstChartType.Text
                    ' Bar on Chart3 does not set Enable3D, so it inherits whatever 3D state Chart3
                    ' already had.
                    Case ("Bar")
                        Chart3.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Bar
                        Chart3.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Bar
                        ' Resets a Cylinder style so that Chart3's bars are drawn plain.
                        Chart3.Series("Series1").Item("DrawingStyle") = "Default"
                        ' The combo item is turned into text with ToString before the cast, so a
                        ' non-string item is named by its ToString output.
                        Chart3.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem.ToString, String)
                        Chart3.Series("Series1").IsXValueIndexed = True
                        Chart3.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem.ToString, String)
                        title1.Text = "3D Bar chart."
                        ' With margins off, the first and last bars on Chart3 touch the axis ends.
                        Chart3.ChartAreas("Default").AxisX.IsMarginVisible = False
                        Chart3.ChartAreas("Default").Area3DStyle.IsRightAngleAxes = True
                    ' Cylinder on Chart3 is the Bar type with a cylindrical DrawingStyle.
                    Case ("Cylinder")
                        Chart3.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Bar
                        Chart3.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Bar
                        Chart3.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart3.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        title1.Text = "3D Cylinder chart."
                        Chart3.ChartAreas("Default").AxisX.IsMarginVisible = False
                        Chart3.ChartAreas("Default").Area3DStyle.IsRightAngleAxes = True
                        ' Set last in this case, after the type change, and it persists until Bar
                        ' or Column resets it.
                        Chart3.Series("Series1").Item("DrawingStyle") = "Cylinder"
                    ' Point on Chart3 reads the marker size from LstDoughNutRadius and the marker
                    ' shape from lstLabelStyle.
                    Case ("Point")
                        Chart3.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Point
                        Chart3.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Point
                        Chart3.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart3.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        Chart3.Series("Series1").IsValueShownAsLabel = True
                        Chart3.Series("Series1").Item("LabelStyle") = "Center"
                        Dim XVALL As New Int16
                        ' A value such as "40000" passes CInt but overflows the Int16, throwing
                        ' OverflowException into the Catch.
                        XVALL = CInt(LstDoughNutRadius.SelectedItem.ToString)
                        Chart3.Series("Series1").MarkerSize() = XVALL
                        ' If no name matches, 0 (MarkerStyle.None) is what reaches MarkerStyle
                        ' below.
                        Dim marker18 As Int32
                        If lstLabelStyle.SelectedItem = ("MarkerStyle.Circle") Then
                            marker18 = DataVisualization.Charting.MarkerStyle.Circle
                        ElseIf lstLabelStyle.SelectedItem = ("MarkerStyle.Cross") Then
                            marker18 = DataVisualization.Charting.MarkerStyle.Cross
                        ElseIf lstLabelStyle.SelectedItem = ("MarkerStyle.Square") Then
                            marker18 = DataVisualization.Charting.MarkerStyle.Square
                        ElseIf lstLabelStyle.SelectedItem = ("MarkerStyle.Diamond") Then
                            marker18 = DataVisualization.Charting.MarkerStyle.Diamond
                        ElseIf lstLabelStyle.SelectedItem = ("MarkerStyle.Triangle") Then
                            marker18 = DataVisualization.Charting.MarkerStyle.Triangle
                        End If
                        ' For example, "MarkerStyle.Triangle" gives triangle markers.
                        Chart3.Series("Series1").MarkerStyle() = marker18
                        ' Point, like most cases after Cylinder, switches Chart3's chart area to
                        ' 3D.
                        Chart3.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Point chart."
                    ' Bubble on Chart3 reads the size cap from LstDoughNutRadius and the bubble
                    ' shape from lstLabelStyle.
                    Case ("Bubble")
                        Chart3.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Bubble
                        Chart3.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Bubble
                        Chart3.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart3.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        Dim marker18 As Int32
                        If lstLabelStyle.SelectedItem = ("MarkerStyle.Circle") Then
                            marker18 = DataVisualization.Charting.MarkerStyle.Circle
                        ElseIf lstLabelStyle.SelectedItem = ("MarkerStyle.Cross") Then
                            marker18 = DataVisualization.Charting.MarkerStyle.Cross
                        ElseIf lstLabelStyle.SelectedItem = ("MarkerStyle.Square") Then
                            marker18 = DataVisualization.Charting.MarkerStyle.Square
                        ElseIf lstLabelStyle.SelectedItem = ("MarkerStyle.Diamond") Then
                            marker18 = DataVisualization.Charting.MarkerStyle.Diamond
                        ElseIf lstLabelStyle.SelectedItem = ("MarkerStyle.Triangle") Then
                            marker18 = DataVisualization.Charting.MarkerStyle.Triangle
                        End If
                        Chart3.Series("Series1").MarkerStyle() = marker18
                        Dim XVAL As New Int16
                        ' Parsed the same way as Point's marker size: CInt, then narrowing to
                        ' Int16.
                        XVAL = CInt(LstDoughNutRadius.SelectedItem.ToString)
                        ' For example, "10" caps the largest bubble at 10 percent of the chart
                        ' area size.
                        Chart3.Series("Series1").Item("BubbleMaxSize") = CType(XVAL, Int32)
                        Chart3.Series("Series1").Item("BubbleUseSizeForLabel") = "true"
                        Chart3.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Bubble chart."
                    ' Line on Chart3 turns value labels and axis margins on.
                    Case ("Line")
                        Chart3.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Line
                        Chart3.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Line
                        Chart3.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart3.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        Chart3.Series("Series1").IsValueShownAsLabel = True
                        Chart3.ChartAreas("Default").AxisX.IsMarginVisible = True
                        Chart3.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Line chart."
                    ' Spline on Chart3 has the same settings as Line; its curvature depends on any
                    ' LineTension left on Series1.
                    Case ("Spline")
                        Chart3.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Spline
                        Chart3.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Spline
                        Chart3.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart3.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        Chart3.Series("Series1").IsValueShownAsLabel = True
                        Chart3.ChartAreas("Default").AxisX.IsMarginVisible = True
                        Chart3.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Spline chart."
                    ' Area on Chart3 ends with ShowMarkerLines as the only custom property.
                    Case ("Area")
                        Chart3.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Area
                        Chart3.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Area
                        Chart3.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart3.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        ' Lost when the next CustomProperties assignment replaces the whole set.
                        Chart3.Series("Series1").Item("LineTension") = "0.6"
                        Chart3.ChartAreas("Default").AxisX.IsMarginVisible = False
                        Chart3.ChartAreas("Default").Area3DStyle.Enable3D = True
                        ' Drops every entry set through the indexer, including a DrawingStyle or
                        ' PieLabelStyle from an earlier selection on Chart3.
                        Chart3.Series("Series1").CustomProperties = "ShowMarkerLines=true"
                        title1.Text = "3D Area chart."
                    ' SplineArea on Chart3 keeps LineTension 0.6 by repeating it in the
                    ' replacement string.
                    Case ("SplineArea")
                        Chart3.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.SplineArea
                        Chart3.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.SplineArea
                        Chart3.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart3.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        ' Overwritten by the full string further down.
                        Chart3.Series("Series1").Item("LineTension") = "0.6"
                        Chart3.ChartAreas("Default").AxisX.IsMarginVisible = False
                        Chart3.ChartAreas("Default").Area3DStyle.Enable3D = True
                        ' Chart3's Series1 ends with exactly LineTension=0.6 and
                        ' ShowMarkerLines=true.
                        Chart3.Series("Series1").CustomProperties = "LineTension=0.6,ShowMarkerLines=true"
                        title1.Text = "3D SplineArea chart."
                    ' Doughnut on Chart3 reads the label style from lstLabelStyle and the hole
                    ' size from LstDoughNutRadius.
                    Case ("Doughnut")
                        Chart3.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Doughnut
                        Chart3.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Doughnut
                        Chart3.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart3.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        Dim xDoughXAxisLabel As String = lstLabelStyle.SelectedItem.ToString
                        Dim xDoughXAxisLabel1 As String = CType(xDoughXAxisLabel, String)
                        ' Stored as the list's text; it must be a PieLabelStyle value such as
                        ' Inside, Outside or Disabled.
                        Chart3.Series("Series1").Item("PieLabelStyle") = xDoughXAxisLabel1
                        Dim xDoughnutRadius As String = LstDoughNutRadius.SelectedItem.ToString
                        Dim xDoughnutRadius1 As String = CType(xDoughnutRadius, String)
                        ' For example, "70" makes the hole 70 percent of the outer radius.
                        Chart3.Series("Series1").Item("DoughnutRadius") = xDoughnutRadius1
                        Chart3.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Doughnut chart."
                    ' Pie on Chart3 checks the axis columns, then attaches Series1 to Chart3's own
                    ' Legend2.
                    Case ("Pie")
                        ' Compared as text, ignoring case, before any Pie setting is applied.
                        If CType(CboXAxis.SelectedItem.ToString, String) = CType(CboYAxis.SelectedItem.ToString, String) Then
                            MessageBox.Show("", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                        Chart3.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Pie
                        Chart3.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Pie
                        Chart3.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart3.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        Dim xPieXAxisLabel As String = lstLabelStyle.SelectedItem.ToString
                        Dim xPieXAxisLabel1 As String = CType(xPieXAxisLabel, String)
                        Chart3.Series("Series1").Item("PieLabelStyle") = xPieXAxisLabel1
                        Chart3.Series("Series1").IsValueShownAsLabel = True
                        ' Nothing is added on later Pie selections, because Legend2 then already
                        ' exists on Chart3.
                        If Chart3.Legends.FindByName("Legend2") Is Nothing Then
                            Chart3.Legends.Add(New Legend("Legend2"))
                        End If
                        ' The legend is drawn inside Chart3's "Default" chart area.
                        Chart3.Legends("Legend2").DockedToChartArea = "Default"
                        Chart3.Series("Series1").Legend = "Legend2"
                        Chart3.Series("Series1").IsVisibleInLegend = True
                        Chart3.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Pie chart."
                    ' Polar on Chart3 stores three list selections as custom properties without
                    ' parsing them.
                    Case ("Polar")
                        Chart3.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Polar
                        Chart3.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Polar
                        Chart3.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart3.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        Dim xPolarXAxisLabel As String = lstLabelStyle.SelectedItem.ToString
                        Dim xPolarXAxisLabel1 As String = CType(xPolarXAxisLabel, String)
                        ' For example, "Marker" draws only markers, with no connecting line.
                        Chart3.Series("Series1").Item("PolarDrawingStyle") = xPolarXAxisLabel1
                        Dim xPolarDoughnutRadius As String = LstDoughNutRadius.SelectedItem.ToString
                        Dim xPolarDoughnutRadius1 As String = CType(xPolarDoughnutRadius, String)
                        ' For example, "Circle" from LstDoughNutRadius keeps the round plotting
                        ' area.
                        Chart3.Series("Series1").Item("AreaDrawingStyle") = xPolarDoughnutRadius1
                        Dim xPolarDrawingStyle As String = lstDrawingStyle.SelectedItem.ToString
                        Dim xPolarDrawingStyle1 As String = CType(xPolarDrawingStyle, String)
                        Chart3.Series("Series1").Item("CircularLabelsStyle") = xPolarDrawingStyle1
                        Chart3.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Polar chart."
                    ' Radar on Chart3 uses lstLabelStyle, LstDoughNutRadius and lstDrawingStyle,
                    ' as Polar does.
                    Case ("Radar")
                        Chart3.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Radar
                        Chart3.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Radar
                        Chart3.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart3.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        Dim xRadarXAxisLabel As String = lstLabelStyle.SelectedItem.ToString
                        Dim xRadarXAxisLabel1 As String = CType(xRadarXAxisLabel, String)
                        Chart3.Series("Series1").Item("RadarDrawingStyle") = xRadarXAxisLabel1
                        Dim xRadarDoughnutRadius As String = LstDoughNutRadius.SelectedItem.ToString
                        Dim xRadarDoughnutRadius1 As String = CType(xRadarDoughnutRadius, String)
                        Chart3.Series("Series1").Item("AreaDrawingStyle") = xRadarDoughnutRadius1
                        Dim xRadarDrawingStyle As String = lstDrawingStyle.SelectedItem.ToString
                        Dim xRadarDrawingStyle1 As String = CType(xRadarDrawingStyle, String)
                        Chart3.Series("Series1").Item("CircularLabelsStyle") = xRadarDrawingStyle1
                        Chart3.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Radar chart."
                    ' Funnel on Chart3 combines four list selections with fixed placement, height
                    ' and rotation values.
                    Case ("Funnel")
                        Chart3.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Funnel
                        Chart3.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Funnel
                        Chart3.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart3.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        Chart3.Series("Series1").IsValueShownAsLabel = True
                        Dim xFunnelXAxisLabel As String = lstLabelStyle.SelectedItem.ToString
                        Dim xFunnelXAxisLabel1 As String = CType(xFunnelXAxisLabel, String)
                        Chart3.Series("Series1").Item("FunnelStyle") = xFunnelXAxisLabel1
                        Dim xFunnelDoughnutRadius As String = LstDoughNutRadius.SelectedItem.ToString
                        Dim xFunnelDoughnutRadius1 As String = CType(xFunnelDoughnutRadius, String)
                        Chart3.Series("Series1").Item("FunnelLabelStyle") = xFunnelDoughnutRadius1
                        Chart3.Series("Series1").Item("FunnelOutsideLabelPlacement") = "Left"
                        ' For example, 3.5 rounds to 4 and 4.5 rounds to 4, because halves go to
                        ' the even neighbour.
                        Dim ksv As Int32 = Convert.ToInt32(Funnel1.Value)
                        ' The integer becomes text, such as "4", because custom properties are
                        ' stored as strings.
                        Chart3.Series("Series1").Item("FunnelPointGap") = CType(ksv, String)

                        Chart3.Series("Series1").Item("FunnelMinPointHeight") = "1"
                        Chart3.ChartAreas("Default").Area3DStyle.Enable3D = True
                        ' A fixed tilt of 7 degrees.
                        Chart3.Series("Series1").Item("Funnel3DRotationAngle") = "7"
                        Dim xFunnel3DDrawingStyle As String = lstDrawingStyle.SelectedItem.ToString
                        Dim xFunnel3DDrawingStyle1 As String = CType(xFunnel3DDrawingStyle, String)
                        Chart3.Series("Series1").Item("Funnel3DDrawingStyle") = xFunnel3DDrawingStyle1
                        title1.Text = "3D Funnel chart."
                    ' Pyramid on Chart3 follows the Funnel layout with pyramid property names.
                    Case ("Pyramid")
                        Chart3.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Pyramid
                        Chart3.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Pyramid
                        Chart3.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart3.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        Chart3.Series("Series1").IsValueShownAsLabel = True
                        Chart3.Series("Series1").Item("PyramidStyle") = "YIsHeight"
                        Dim xPyramidXAxisLabel As String = lstLabelStyle.SelectedItem.ToString
                        Dim xPyramidXAxisLabel1 As String = CType(xPyramidXAxisLabel, String)
                        ' For example, "Linear" makes segment height proportional to Y.
                        Chart3.Series("Series1").Item("PyramidValueType") = xPyramidXAxisLabel1
                        Dim xPyramidDoughnutRadius As String = LstDoughNutRadius.SelectedItem.ToString
                        Dim xPyramidDoughnutRadius1 As String = CType(xPyramidDoughnutRadius, String)
                        Chart3.Series("Series1").Item("PyramidLabelStyle") = xPyramidDoughnutRadius1
                        Chart3.Series("Series1").Item("PyramidOutsideLabelPlacement") = "Left"
                        ' The same Funnel1 control as Funnel, rounded the same way.
                        Dim PZ As Int32 = Convert.ToInt32(Funnel1.Value)
                        Chart3.Series("Series1").Item("PyramidPointGap") = CType(PZ, String)

                        Chart3.Series("Series1").Item("PyramidMinPointHeight") = "1"
                        Chart3.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Chart3.Series("Series1").Item("Pyramid3DRotationAngle") = "7"

                        Dim xPyramidDrawingStyle As String = lstDrawingStyle.SelectedItem.ToString
                        Dim xPyramidDrawingStyle1 As String = CType(xPyramidDrawingStyle, String)
                        Chart3.Series("Series1").Item("Pyramid3DDrawingStyle") = xPyramidDrawingStyle1
                        title1.Text = "3D Pyramid chart."
                    ' Range on Chart3 adds perspective and simplistic lighting to Chart3's 3D
                    ' style.
                    Case ("Range")
                        Chart3.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Range
                        Chart3.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Range
                        Chart3.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart3.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        Chart3.Series("Series1").Item("LineTension") = "0.5"
                        Chart3.ChartAreas("Default").AxisX.IsMarginVisible = False
                        Chart3.Series("Series1").CustomProperties = "ShowMarkerLines = true"
                        Chart3.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Chart3.ChartAreas("Default").Area3DStyle.LightStyle = DataVisualization.Charting.LightStyle.Simplistic
                        ' A 10 percent perspective, effective only with IsRightAngleAxes False.
                        Chart3.ChartAreas("Default").Area3DStyle.Perspective = 10
                        Chart3.ChartAreas("Default").Area3DStyle.IsRightAngleAxes = False
                        title1.Text = "3D Range chart."
                    ' SplineRange on Chart3 keeps LineTension 0.5 inside the replacement string.
                    Case ("SplineRange")
                        Chart3.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.SplineRange
                        Chart3.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.SplineRange
                        Chart3.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart3.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        Chart3.Series("Series1").Item("LineTension") = "0.5"
                        Chart3.ChartAreas("Default").AxisX.IsMarginVisible = False
                        ' Series1 keeps only these two entries after this line.
                        Chart3.Series("Series1").CustomProperties = "LineTension=0.5,ShowMarkerLines = true"
                        Chart3.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Chart3.ChartAreas("Default").Area3DStyle.LightStyle = DataVisualization.Charting.LightStyle.Simplistic
                        Chart3.ChartAreas("Default").Area3DStyle.Perspective = 10
                        Chart3.ChartAreas("Default").Area3DStyle.IsRightAngleAxes = False
                        title1.Text = "3D SplineRange chart."
                    ' StepLine on Chart3 uses the same settings as Line.
                    Case ("StepLine")
                        Chart3.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.StepLine
                        Chart3.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.StepLine
                        Chart3.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart3.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        Chart3.Series("Series1").IsValueShownAsLabel = True
                        Chart3.ChartAreas("Default").AxisX.IsMarginVisible = True
                        Chart3.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D StepLine chart."
                    ' FastLine on Chart3 uses the same settings as Line.
                    Case ("FastLine")
                        Chart3.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.FastLine
                        Chart3.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.FastLine
                        Chart3.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart3.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        Chart3.Series("Series1").IsValueShownAsLabel = True
                        Chart3.ChartAreas("Default").AxisX.IsMarginVisible = True
                        Chart3.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D FastLine chart."
                    ' Column on Chart3 resets DrawingStyle and enables labels, margins and 3D.
                    Case ("Column")
                        Chart3.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Column
                        Chart3.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Column
                        Chart3.Series("Series1").Item("DrawingStyle") = "Default"
                        Chart3.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart3.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        Chart3.Series("Series1").IsValueShownAsLabel = True
                        Chart3.ChartAreas("Default").AxisX.IsMarginVisible = True
                        Chart3.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Column chart."
                End Select

                ' Implicitly converted to True; this applies to every type, not only Pie.
                Chart3.Series("Series1").IsVisibleInLegend = "true"

                ' Together with the sort, this makes Chart3's X positions follow ascending Y.
                Chart3.Series("Series1").IsXValueIndexed = True
                ' Only the first Y value is used as the key; Series2 keeps its own order.
                Chart3.DataManipulator.Sort(DataVisualization.Charting.PointSortOrder.Ascending, "Y", "Series1")

                '--------------------Chart scroll -----------------------------------
                Chart3.ChartAreas("Default").AxisX.ScrollBar.Size = 15
                ' The same styling as the other charts, applied to Chart3's X axis.
                Chart3.ChartAreas("Default").AxisX.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.SmallScroll
                Chart3.ChartAreas("Default").AxisX.ScrollBar.BackColor = Color.LightGray
                Chart3.ChartAreas("Default").AxisY.ScrollBar.Size = 15
                Chart3.ChartAreas("Default").AxisY.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.SmallScroll
                Chart3.ChartAreas("Default").AxisY.ScrollBar.BackColor = Color.LightGray
                '----------------------Chart scroll ------------------------------------------
            Catch ex As Exception
            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Quadrant-3" Then
            ' Quadrant-3 drives Chart4. An exception anywhere in this block is caught and
            ' discarded, and the cursor is still restored afterwards.
            Try
                Me.Cursor = Cursors.WaitCursor
                GlobalVariable1.STartProgressBar()
                ' One Select Case over the shared chart-type list, now applied to Chart4.
                Select Case lstChartType.Text
                    ' Bar on Chart4 leaves Enable3D as it was and sets right-angle axes.
                    Case ("Bar")
                        Chart4.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Bar
                        Chart4.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Bar
                        Chart4.Series("Series1").Item("DrawingStyle") = "Default"
                        Chart4.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem.ToString, String)
                        Chart4.Series("Series1").IsXValueIndexed = True
                        Chart4.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem.ToString, String)
                        title1.Text = "3D Bar chart."
                        Chart4.ChartAreas("Default").AxisX.IsMarginVisible = False
                        ' True right-angle axes disable perspective on Chart4 until a Range or
                        ' SplineRange selection sets IsRightAngleAxes back to False.
                        Chart4.ChartAreas("Default").Area3DStyle.IsRightAngleAxes = True
                    ' Cylinder on Chart4 is the Bar type with DrawingStyle "Cylinder".
                    Case ("Cylinder")
                        Chart4.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Bar
                        Chart4.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Bar
                        Chart4.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart4.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        title1.Text = "3D Cylinder chart."
                        Chart4.ChartAreas("Default").AxisX.IsMarginVisible = False
                        Chart4.ChartAreas("Default").Area3DStyle.IsRightAngleAxes = True
                        Chart4.Series("Series1").Item("DrawingStyle") = "Cylinder"
                    ' Point on Chart4 needs numeric text in LstDoughNutRadius for the marker size.
                    Case ("Point")
                        Chart4.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Point
                        Chart4.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Point
                        Chart4.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart4.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        Chart4.Series("Series1").IsValueShownAsLabel = True
                        Chart4.Series("Series1").Item("LabelStyle") = "Center"
                        Dim XVALL As New Int16
                        ' For example, "6.5" rounds to 6, because CInt sends halves to the even
                        ' neighbour.
                        XVALL = CInt(LstDoughNutRadius.SelectedItem.ToString)
                        Chart4.Series("Series1").MarkerSize() = XVALL
                        Dim marker18 As Int32
                        If lstLabelStyle.SelectedItem = ("MarkerStyle.Circle") Then
                            marker18 = DataVisualization.Charting.MarkerStyle.Circle
                        ElseIf lstLabelStyle.SelectedItem = ("MarkerStyle.Cross") Then
                            marker18 = DataVisualization.Charting.MarkerStyle.Cross
                        ElseIf lstLabelStyle.SelectedItem = ("MarkerStyle.Square") Then
                            marker18 = DataVisualization.Charting.MarkerStyle.Square
                        ElseIf lstLabelStyle.SelectedItem = ("MarkerStyle.Diamond") Then
                            marker18 = DataVisualization.Charting.MarkerStyle.Diamond
                        ElseIf lstLabelStyle.SelectedItem = ("MarkerStyle.Triangle") Then
                            marker18 = DataVisualization.Charting.MarkerStyle.Triangle
                        End If
                        ' The implicit conversion turns marker18 into the MarkerStyle value; 0
                        ' means no markers.
                        Chart4.Series("Series1").MarkerStyle() = marker18
                        Chart4.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Point chart."
                    ' Bubble on Chart4 parses LstDoughNutRadius to a number, just as Point does.
                    Case ("Bubble")
                        Chart4.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Bubble
                        Chart4.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Bubble
                        Chart4.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart4.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        Dim marker18 As Int32
                        If lstLabelStyle.SelectedItem = ("MarkerStyle.Circle") Then
                            marker18 = DataVisualization.Charting.MarkerStyle.Circle
                        ElseIf lstLabelStyle.SelectedItem = ("MarkerStyle.Cross") Then
                            marker18 = DataVisualization.Charting.MarkerStyle.Cross
                        ElseIf lstLabelStyle.SelectedItem = ("MarkerStyle.Square") Then
                            marker18 = DataVisualization.Charting.MarkerStyle.Square
                        ElseIf lstLabelStyle.SelectedItem = ("MarkerStyle.Diamond") Then
                            marker18 = DataVisualization.Charting.MarkerStyle.Diamond
                        ElseIf lstLabelStyle.SelectedItem = ("MarkerStyle.Triangle") Then
                            marker18 = DataVisualization.Charting.MarkerStyle.Triangle
                        End If
                        Chart4.Series("Series1").MarkerStyle() = marker18
                        Dim XVAL As New Int16
                        XVAL = CInt(LstDoughNutRadius.SelectedItem.ToString)
                        ' Stored as text; for example, 20 becomes "20", meaning 20 percent of the
                        ' chart area size.
                        Chart4.Series("Series1").Item("BubbleMaxSize") = CType(XVAL, Int32)
                        Chart4.Series("Series1").Item("BubbleUseSizeForLabel") = "true"
                        Chart4.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Bubble chart."
                    ' Line on Chart4 turns labels, margins and 3D on.
                    Case ("Line")
                        Chart4.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Line
                        Chart4.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Line
                        Chart4.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart4.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        Chart4.Series("Series1").IsValueShownAsLabel = True
                        Chart4.ChartAreas("Default").AxisX.IsMarginVisible = True
                        Chart4.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Line chart."
                    Case ("Spline")
                        Chart4.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Spline
                        Chart4.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Spline
                        Chart4.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart4.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        Chart4.Series("Series1").IsValueShownAsLabel = True
                        Chart4.ChartAreas("Default").AxisX.IsMarginVisible = True
                        Chart4.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Spline chart."
                    ' Area on Chart4 replaces all of Series1's custom properties.
                    Case ("Area")
                        Chart4.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Area
                        Chart4.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Area
                        Chart4.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart4.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        Chart4.Series("Series1").Item("LineTension") = "0.6"
                        Chart4.ChartAreas("Default").AxisX.IsMarginVisible = False
                        Chart4.ChartAreas("Default").Area3DStyle.Enable3D = True
                        ' For example, if Series1 held DrawingStyle=Cylinder and LineTension=0.6,
                        ' only ShowMarkerLines=true remains.
                        Chart4.Series("Series1").CustomProperties = "ShowMarkerLines=true"
                        title1.Text = "3D Area chart."
                    ' SplineArea on Chart4 keeps its tension by including it in the replacement
                    ' string.
                    Case ("SplineArea")
                        Chart4.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.SplineArea
                        Chart4.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.SplineArea
                        Chart4.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart4.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        Chart4.Series("Series1").Item("LineTension") = "0.6"
                        Chart4.ChartAreas("Default").AxisX.IsMarginVisible = False
                        Chart4.ChartAreas("Default").Area3DStyle.Enable3D = True
                        ' Chart4's Series1 ends with LineTension=0.6 and ShowMarkerLines=true.
                        Chart4.Series("Series1").CustomProperties = "LineTension=0.6,ShowMarkerLines=true"
                        title1.Text = "3D SplineArea chart."
                    ' Doughnut on Chart4 passes both list selections through unparsed.
                    Case ("Doughnut")
                        Chart4.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Doughnut
                        Chart4.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Doughnut
                        Chart4.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart4.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        Dim xDoughXAxisLabel As String = lstLabelStyle.SelectedItem.ToString
                        Dim xDoughXAxisLabel1 As String = CType(xDoughXAxisLabel, String)
                        Chart4.Series("Series1").Item("PieLabelStyle") = xDoughXAxisLabel1
                        Dim xDoughnutRadius As String = LstDoughNutRadius.SelectedItem.ToString
                        Dim xDoughnutRadius1 As String = CType(xDoughnutRadius, String)
                        ' For example, "40" makes the hole 40 percent of the outer radius.
                        Chart4.Series("Series1").Item("DoughnutRadius") = xDoughnutRadius1
                        Chart4.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Doughnut chart."
                    ' Pie on Chart4 checks the axis columns, sets the label style and attaches
                    ' Legend2.
                    Case ("Pie")
                        ' Only an information box follows when the columns match; the branch goes
                        ' on regardless.
                        If CType(CboXAxis.SelectedItem.ToString, String) = CType(CboYAxis.SelectedItem.ToString, String) Then
                            MessageBox.Show("", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                        Chart4.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Pie
                        Chart4.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Pie
                        Chart4.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart4.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        Dim xPieXAxisLabel As String = lstLabelStyle.SelectedItem.ToString
                        Dim xPieXAxisLabel1 As String = CType(xPieXAxisLabel, String)
                        Chart4.Series("Series1").Item("PieLabelStyle") = xPieXAxisLabel1
                        Chart4.Series("Series1").IsValueShownAsLabel = True
                        ' FindByName checks Chart4's own legends, so Chart4 gets its own Legend2
                        ' only once.
                        If Chart4.Legends.FindByName("Legend2") Is Nothing Then
                            Chart4.Legends.Add(New Legend("Legend2"))
                        End If
                        Chart4.Legends("Legend2").DockedToChartArea = "Default"
                        ' Series1 on Chart4 keeps Legend2 for the rest of the session unless other
                        ' code reassigns it.
                        Chart4.Series("Series1").Legend = "Legend2"
                        Chart4.Series("Series1").IsVisibleInLegend = True
                        Chart4.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Pie chart."
                    ' Polar on Chart4 reads three lists whose contents must be polar property
                    ' values.
                    Case ("Polar")
                        Chart4.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Polar
                        Chart4.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Polar
                        Chart4.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart4.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        Dim xPolarXAxisLabel As String = lstLabelStyle.SelectedItem.ToString
                        Dim xPolarXAxisLabel1 As String = CType(xPolarXAxisLabel, String)
                        ' For example, "Line" joins the points with lines.
                        Chart4.Series("Series1").Item("PolarDrawingStyle") = xPolarXAxisLabel1
                        Dim xPolarDoughnutRadius As String = LstDoughNutRadius.SelectedItem.ToString
                        Dim xPolarDoughnutRadius1 As String = CType(xPolarDoughnutRadius, String)
                        Chart4.Series("Series1").Item("AreaDrawingStyle") = xPolarDoughnutRadius1
                        Dim xPolarDrawingStyle As String = lstDrawingStyle.SelectedItem.ToString
                        Dim xPolarDrawingStyle1 As String = CType(xPolarDrawingStyle, String)
                        Chart4.Series("Series1").Item("CircularLabelsStyle") = xPolarDrawingStyle1
                        Chart4.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Polar chart."
                    ' Radar on Chart4 uses the same list layout as Polar.
                    Case ("Radar")
                        Chart4.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Radar
                        Chart4.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Radar
                        Chart4.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart4.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        Dim xRadarXAxisLabel As String = lstLabelStyle.SelectedItem.ToString
                        Dim xRadarXAxisLabel1 As String = CType(xRadarXAxisLabel, String)
                        ' For example, "Area" fills the radar polygon.
                        Chart4.Series("Series1").Item("RadarDrawingStyle") = xRadarXAxisLabel1
                        Dim xRadarDoughnutRadius As String = LstDoughNutRadius.SelectedItem.ToString
                        Dim xRadarDoughnutRadius1 As String = CType(xRadarDoughnutRadius, String)
                        Chart4.Series("Series1").Item("AreaDrawingStyle") = xRadarDoughnutRadius1
                        Dim xRadarDrawingStyle As String = lstDrawingStyle.SelectedItem.ToString
                        Dim xRadarDrawingStyle1 As String = CType(xRadarDrawingStyle, String)
                        Chart4.Series("Series1").Item("CircularLabelsStyle") = xRadarDrawingStyle1
                        Chart4.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Radar chart."
                    ' Funnel on Chart4 reads four controls and sets four fixed values.
                    Case ("Funnel")
                        Chart4.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Funnel
                        Chart4.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Funnel
                        Chart4.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart4.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        Chart4.Series("Series1").IsValueShownAsLabel = True
                        Dim xFunnelXAxisLabel As String = lstLabelStyle.SelectedItem.ToString
                        Dim xFunnelXAxisLabel1 As String = CType(xFunnelXAxisLabel, String)
                        ' For example, "YIsWidth" makes each segment's width follow its Y value.
                        Chart4.Series("Series1").Item("FunnelStyle") = xFunnelXAxisLabel1
                        Dim xFunnelDoughnutRadius As String = LstDoughNutRadius.SelectedItem.ToString
                        Dim xFunnelDoughnutRadius1 As String = CType(xFunnelDoughnutRadius, String)
                        Chart4.Series("Series1").Item("FunnelLabelStyle") = xFunnelDoughnutRadius1
                        Chart4.Series("Series1").Item("FunnelOutsideLabelPlacement") = "Left"
                        Dim ksv As Int32 = Convert.ToInt32(Funnel1.Value)
                        ' The rounded Funnel1 value, stored as text, sets the pixel gap between
                        ' segments.
                        Chart4.Series("Series1").Item("FunnelPointGap") = CType(ksv, String)

                        Chart4.Series("Series1").Item("FunnelMinPointHeight") = "1"
                        Chart4.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Chart4.Series("Series1").Item("Funnel3DRotationAngle") = "7"
                        Dim xFunnel3DDrawingStyle As String = lstDrawingStyle.SelectedItem.ToString
                        Dim xFunnel3DDrawingStyle1 As String = CType(xFunnel3DDrawingStyle, String)
                        ' For example, "SquareBase" draws the 3D funnel on a square base.
                        Chart4.Series("Series1").Item("Funnel3DDrawingStyle") = xFunnel3DDrawingStyle1
                        title1.Text = "3D Funnel chart."
                    ' Pyramid on Chart4 mirrors Funnel with pyramid property names.
                    Case ("Pyramid")
                        Chart4.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Pyramid
                        Chart4.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Pyramid
                        Chart4.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart4.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        Chart4.Series("Series1").IsValueShownAsLabel = True
                        Chart4.Series("Series1").Item("PyramidStyle") = "YIsHeight"
                        Dim xPyramidXAxisLabel As String = lstLabelStyle.SelectedItem.ToString
                        Dim xPyramidXAxisLabel1 As String = CType(xPyramidXAxisLabel, String)
                        ' Stored as text, for example "Linear" or "Surface".
                        Chart4.Series("Series1").Item("PyramidValueType") = xPyramidXAxisLabel1
                        Dim xPyramidDoughnutRadius As String = LstDoughNutRadius.SelectedItem.ToString
                        Dim xPyramidDoughnutRadius1 As String = CType(xPyramidDoughnutRadius, String)
                        Chart4.Series("Series1").Item("PyramidLabelStyle") = xPyramidDoughnutRadius1
                        Chart4.Series("Series1").Item("PyramidOutsideLabelPlacement") = "Left"
                        Dim PZ As Int32 = Convert.ToInt32(Funnel1.Value)
                        ' For example, a Funnel1 value of 2 stores "2".
                        Chart4.Series("Series1").Item("PyramidPointGap") = CType(PZ, String)

                        Chart4.Series("Series1").Item("PyramidMinPointHeight") = "1"
                        Chart4.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Chart4.Series("Series1").Item("Pyramid3DRotationAngle") = "7"

                        Dim xPyramidDrawingStyle As String = lstDrawingStyle.SelectedItem.ToString
                        Dim xPyramidDrawingStyle1 As String = CType(xPyramidDrawingStyle, String)
                        Chart4.Series("Series1").Item("Pyramid3DDrawingStyle") = xPyramidDrawingStyle1
                        title1.Text = "3D Pyramid chart."
                    ' Range on Chart4 sets perspective lighting that later selections keep.
                    Case ("Range")
                        Chart4.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Range
                        Chart4.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Range
                        Chart4.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart4.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        Chart4.Series("Series1").Item("LineTension") = "0.5"
                        Chart4.ChartAreas("Default").AxisX.IsMarginVisible = False
                        Chart4.Series("Series1").CustomProperties = "ShowMarkerLines = true"
                        Chart4.ChartAreas("Default").Area3DStyle.Enable3D = True
                        ' Simplistic lighting stays on Chart4's chart area, because no case resets
                        ' it.
                        Chart4.ChartAreas("Default").Area3DStyle.LightStyle = DataVisualization.Charting.LightStyle.Simplistic
                        Chart4.ChartAreas("Default").Area3DStyle.Perspective = 10
                        Chart4.ChartAreas("Default").Area3DStyle.IsRightAngleAxes = False
                        title1.Text = "3D Range chart."
                    ' SplineRange on Chart4 keeps LineTension 0.5 in the replacement string.
                    Case ("SplineRange")
                        Chart4.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.SplineRange
                        Chart4.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.SplineRange
                        Chart4.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart4.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        Chart4.Series("Series1").Item("LineTension") = "0.5"
                        Chart4.ChartAreas("Default").AxisX.IsMarginVisible = False
                        ' Chart4's Series1 ends with exactly LineTension=0.5 and ShowMarkerLines.
                        Chart4.Series("Series1").CustomProperties = "LineTension=0.5,ShowMarkerLines = true"
                        Chart4.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Chart4.ChartAreas("Default").Area3DStyle.LightStyle = DataVisualization.Charting.LightStyle.Simplistic
                        Chart4.ChartAreas("Default").Area3DStyle.Perspective = 10
                        Chart4.ChartAreas("Default").Area3DStyle.IsRightAngleAxes = False
                        title1.Text = "3D SplineRange chart."
                    ' StepLine on Chart4 uses the same settings as Line.
                    Case ("StepLine")
                        Chart4.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.StepLine
                        Chart4.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.StepLine
                        Chart4.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart4.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        Chart4.Series("Series1").IsValueShownAsLabel = True
                        Chart4.ChartAreas("Default").AxisX.IsMarginVisible = True
                        Chart4.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D StepLine chart."
                    ' FastLine on Chart4 uses the same settings as Line.
                    Case ("FastLine")
                        Chart4.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.FastLine
                        Chart4.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.FastLine
                        Chart4.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart4.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        Chart4.Series("Series1").IsValueShownAsLabel = True
                        Chart4.ChartAreas("Default").AxisX.IsMarginVisible = True
                        Chart4.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D FastLine chart."
                    ' Column on Chart4 resets DrawingStyle and enables 3D.
                    Case ("Column")
                        Chart4.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Column
                        Chart4.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Column
                        Chart4.Series("Series1").Item("DrawingStyle") = "Default"
                        Chart4.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart4.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        Chart4.Series("Series1").IsValueShownAsLabel = True
                        Chart4.ChartAreas("Default").AxisX.IsMarginVisible = True
                        Chart4.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Column chart."
                End Select

                ' Implicitly converted from "true"; it applies for every chart type.
                Chart4.Series("Series1").IsVisibleInLegend = "true"

                Chart4.Series("Series1").IsXValueIndexed = True
                ' Sorts Chart4's Series1 points in ascending order of their first Y value.
                Chart4.DataManipulator.Sort(DataVisualization.Charting.PointSortOrder.Ascending, "Y", "Series1")

                '--------------------Chart scroll -----------------------------------
                Chart4.ChartAreas("Default").AxisX.ScrollBar.Size = 15
                Chart4.ChartAreas("Default").AxisX.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.SmallScroll
                Chart4.ChartAreas("Default").AxisX.ScrollBar.BackColor = Color.LightGray
                ' A 15-pixel scroll bar on Chart4's Y axis, matching the X axis.
                Chart4.ChartAreas("Default").AxisY.ScrollBar.Size = 15
                Chart4.ChartAreas("Default").AxisY.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.SmallScroll
                Chart4.ChartAreas("Default").AxisY.ScrollBar.BackColor = Color.LightGray
                '----------------------Chart scroll ------------------------------------------
            Catch ex As Exception
            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Quadrant-4" Then
            ' Quadrant-4 drives Chart5. The empty Catch hides any failure, so Chart5 may end up
            ' with only part of the settings.
            Try
                Me.Cursor = Cursors.WaitCursor
                GlobalVariable1.STartProgressBar()
                ' The type name is taken from lstChartType.Text at the moment of the call.
                Select Case lstChartType.Text
                    ' Bar on Chart5 sets the DrawingStyle, the column names, margins and
                    ' right-angle axes.
                    Case ("Bar")
                        Chart5.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Bar
                        Chart5.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Bar
                        Chart5.Series("Series1").Item("DrawingStyle") = "Default"
                        Chart5.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem.ToString, String)
                        Chart5.Series("Series1").IsXValueIndexed = True
                        Chart5.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem.ToString, String)
                        title1.Text = "3D Bar chart."
                        ' Flush bars on Chart5; Line and Column turn the margins back on.
                        Chart5.ChartAreas("Default").AxisX.IsMarginVisible = False
                        Chart5.ChartAreas("Default").Area3DStyle.IsRightAngleAxes = True
                    ' Cylinder on Chart5 is the Bar type with a cylindrical DrawingStyle.
                    Case ("Cylinder")
                        Chart5.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Bar
                        Chart5.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Bar
                        Chart5.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart5.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        title1.Text = "3D Cylinder chart."
                        Chart5.ChartAreas("Default").AxisX.IsMarginVisible = False
                        Chart5.ChartAreas("Default").Area3DStyle.IsRightAngleAxes = True
                        Chart5.Series("Series1").Item("DrawingStyle") = "Cylinder"
                    ' Point on Chart5 sets centred value labels, the marker size and the marker
                    ' shape.
                    Case ("Point")
                        Chart5.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Point
                        Chart5.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Point
                        Chart5.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart5.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        Chart5.Series("Series1").IsValueShownAsLabel = True
                        Chart5.Series("Series1").Item("LabelStyle") = "Center"
                        Dim XVALL As New Int16
                        ' For example, "8" becomes 8, while a selection of Nothing throws before
                        ' CInt and ends in the Catch.
                        XVALL = CInt(LstDoughNutRadius.SelectedItem.ToString)
                        Chart5.Series("Series1").MarkerSize() = XVALL
                        Dim marker18 As Int32
                        ' Each check compares the selected object with a fixed "MarkerStyle."
                        ' string.
                        If lstLabelStyle.SelectedItem = ("MarkerStyle.Circle") Then
                            marker18 = DataVisualization.Charting.MarkerStyle.Circle
                        ElseIf lstLabelStyle.SelectedItem = ("MarkerStyle.Cross") Then
                            marker18 = DataVisualization.Charting.MarkerStyle.Cross
                        ElseIf lstLabelStyle.SelectedItem = ("MarkerStyle.Square") Then
                            marker18 = DataVisualization.Charting.MarkerStyle.Square
                        ElseIf lstLabelStyle.SelectedItem = ("MarkerStyle.Diamond") Then
                            marker18 = DataVisualization.Charting.MarkerStyle.Diamond
                        ElseIf lstLabelStyle.SelectedItem = ("MarkerStyle.Triangle") Then
                            marker18 = DataVisualization.Charting.MarkerStyle.Triangle
                        End If
                        ' For example, "MarkerStyle.Cross" gives cross markers.
                        Chart5.Series("Series1").MarkerStyle() = marker18
                        Chart5.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Point chart."
                    ' Bubble on Chart5 sets the bubble shape, the size cap and size labels.
                    Case ("Bubble")
                        Chart5.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Bubble
                        Chart5.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Bubble
                        Chart5.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart5.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        Dim marker18 As Int32
                        If lstLabelStyle.SelectedItem = ("MarkerStyle.Circle") Then
                            marker18 = DataVisualization.Charting.MarkerStyle.Circle
                        ElseIf lstLabelStyle.SelectedItem = ("MarkerStyle.Cross") Then
                            marker18 = DataVisualization.Charting.MarkerStyle.Cross
                        ElseIf lstLabelStyle.SelectedItem = ("MarkerStyle.Square") Then
                            marker18 = DataVisualization.Charting.MarkerStyle.Square
                        ElseIf lstLabelStyle.SelectedItem = ("MarkerStyle.Diamond") Then
                            marker18 = DataVisualization.Charting.MarkerStyle.Diamond
                        ElseIf lstLabelStyle.SelectedItem = ("MarkerStyle.Triangle") Then
                            marker18 = DataVisualization.Charting.MarkerStyle.Triangle
                        End If
                        Chart5.Series("Series1").MarkerStyle() = marker18
                        Dim XVAL As New Int16
                        XVAL = CInt(LstDoughNutRadius.SelectedItem.ToString)
                        ' For example, 30 caps the largest bubble at 30 percent of the chart area
                        ' size.
                        Chart5.Series("Series1").Item("BubbleMaxSize") = CType(XVAL, Int32)
                        ' With this set, labels show bubble sizes rather than Y values.
                        Chart5.Series("Series1").Item("BubbleUseSizeForLabel") = "true"
                        Chart5.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Bubble chart."
                    ' Line on Chart5 turns labels, margins and 3D on.
                    Case ("Line")
                        Chart5.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Line
                        Chart5.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Line
                        Chart5.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart5.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        Chart5.Series("Series1").IsValueShownAsLabel = True
                        Chart5.ChartAreas("Default").AxisX.IsMarginVisible = True
                        Chart5.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Line chart."
                    ' Spline on Chart5 uses the same settings as Line.
                    Case ("Spline")
                        Chart5.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Spline
                        Chart5.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Spline
                        Chart5.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart5.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        Chart5.Series("Series1").IsValueShownAsLabel = True
                        Chart5.ChartAreas("Default").AxisX.IsMarginVisible = True
                        Chart5.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Spline chart."
                    ' Area on Chart5 leaves ShowMarkerLines as the only custom property.
                    Case ("Area")
                        Chart5.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Area
                        Chart5.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Area
                        Chart5.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart5.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        ' Removed again by the CustomProperties replacement below.
                        Chart5.Series("Series1").Item("LineTension") = "0.6"
                        Chart5.ChartAreas("Default").AxisX.IsMarginVisible = False
                        Chart5.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Chart5.Series("Series1").CustomProperties = "ShowMarkerLines=true"
                        title1.Text = "3D Area chart."
                    ' SplineArea on Chart5 keeps LineTension 0.6.
                    Case ("SplineArea")
                        Chart5.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.SplineArea
                        Chart5.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.SplineArea
                        Chart5.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart5.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        Chart5.Series("Series1").Item("LineTension") = "0.6"
                        Chart5.ChartAreas("Default").AxisX.IsMarginVisible = False
                        Chart5.ChartAreas("Default").Area3DStyle.Enable3D = True
                        ' Chart5's Series1 ends with LineTension=0.6 and ShowMarkerLines=true.
                        Chart5.Series("Series1").CustomProperties = "LineTension=0.6,ShowMarkerLines=true"
                        title1.Text = "3D SplineArea chart."
                    ' Doughnut on Chart5 sets the label style and hole size from the lists.
                    Case ("Doughnut")
                        Chart5.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Doughnut
                        Chart5.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Doughnut
                        Chart5.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart5.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        Dim xDoughXAxisLabel As String = lstLabelStyle.SelectedItem.ToString
                        Dim xDoughXAxisLabel1 As String = CType(xDoughXAxisLabel, String)
                        Chart5.Series("Series1").Item("PieLabelStyle") = xDoughXAxisLabel1
                        Dim xDoughnutRadius As String = LstDoughNutRadius.SelectedItem.ToString
                        Dim xDoughnutRadius1 As String = CType(xDoughnutRadius, String)
                        ' For example, "30" gives a thick ring whose hole is 30 percent of the
                        ' radius.
                        Chart5.Series("Series1").Item("DoughnutRadius") = xDoughnutRadius1
                        Chart5.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Doughnut chart."
                    ' Pie on Chart5 checks the axis columns and attaches Legend2.
                    Case ("Pie")
                        ' "Sales" and "sales" count as equal under text comparison.
                        If CType(CboXAxis.SelectedItem.ToString, String) = CType(CboYAxis.SelectedItem.ToString, String) Then
                            MessageBox.Show("", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                        Chart5.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Pie
                        Chart5.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Pie
                        Chart5.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart5.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        Dim xPieXAxisLabel As String = lstLabelStyle.SelectedItem.ToString
                        Dim xPieXAxisLabel1 As String = CType(xPieXAxisLabel, String)
                        Chart5.Series("Series1").Item("PieLabelStyle") = xPieXAxisLabel1
                        Chart5.Series("Series1").IsValueShownAsLabel = True
                        If Chart5.Legends.FindByName("Legend2") Is Nothing Then
                            ' Runs only when Chart5 has no legend named Legend2.
                            Chart5.Legends.Add(New Legend("Legend2"))
                        End If
                        Chart5.Legends("Legend2").DockedToChartArea = "Default"
                        Chart5.Series("Series1").Legend = "Legend2"
                        Chart5.Series("Series1").IsVisibleInLegend = True
                        Chart5.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Pie chart."
                    ' Polar on Chart5 reads three style values from three lists.
                    Case ("Polar")
                        Chart5.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Polar
                        Chart5.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Polar
                        Chart5.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart5.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        Dim xPolarXAxisLabel As String = lstLabelStyle.SelectedItem.ToString
                        Dim xPolarXAxisLabel1 As String = CType(xPolarXAxisLabel, String)
                        Chart5.Series("Series1").Item("PolarDrawingStyle") = xPolarXAxisLabel1
                        Dim xPolarDoughnutRadius As String = LstDoughNutRadius.SelectedItem.ToString
                        Dim xPolarDoughnutRadius1 As String = CType(xPolarDoughnutRadius, String)
                        ' For example, "Polygon" draws a polygonal plotting area.
                        Chart5.Series("Series1").Item("AreaDrawingStyle") = xPolarDoughnutRadius1
                        Dim xPolarDrawingStyle As String = lstDrawingStyle.SelectedItem.ToString
                        Dim xPolarDrawingStyle1 As String = CType(xPolarDrawingStyle, String)
                        Chart5.Series("Series1").Item("CircularLabelsStyle") = xPolarDrawingStyle1
                        Chart5.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Polar chart."
                    ' Radar on Chart5 uses the same lists as Polar.
                    Case ("Radar")
                        Chart5.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Radar
                        Chart5.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Radar
                        Chart5.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart5.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        Dim xRadarXAxisLabel As String = lstLabelStyle.SelectedItem.ToString
                        Dim xRadarXAxisLabel1 As String = CType(xRadarXAxisLabel, String)
                        Chart5.Series("Series1").Item("RadarDrawingStyle") = xRadarXAxisLabel1
                        Dim xRadarDoughnutRadius As String = LstDoughNutRadius.SelectedItem.ToString
                        Dim xRadarDoughnutRadius1 As String = CType(xRadarDoughnutRadius, String)
                        ' The area shape is read from LstDoughNutRadius, as in Polar.
                        Chart5.Series("Series1").Item("AreaDrawingStyle") = xRadarDoughnutRadius1
                        Dim xRadarDrawingStyle As String = lstDrawingStyle.SelectedItem.ToString
                        Dim xRadarDrawingStyle1 As String = CType(xRadarDrawingStyle, String)
                        Chart5.Series("Series1").Item("CircularLabelsStyle") = xRadarDrawingStyle1
                        Chart5.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Radar chart."
                    ' Funnel on Chart5 combines list selections with fixed placement and rotation
                    ' values.
                    Case ("Funnel")
                        Chart5.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Funnel
                        Chart5.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Funnel
                        Chart5.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart5.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        Chart5.Series("Series1").IsValueShownAsLabel = True
                        Dim xFunnelXAxisLabel As String = lstLabelStyle.SelectedItem.ToString
                        Dim xFunnelXAxisLabel1 As String = CType(xFunnelXAxisLabel, String)
                        Chart5.Series("Series1").Item("FunnelStyle") = xFunnelXAxisLabel1
                        Dim xFunnelDoughnutRadius As String = LstDoughNutRadius.SelectedItem.ToString
                        Dim xFunnelDoughnutRadius1 As String = CType(xFunnelDoughnutRadius, String)
                        ' For example, "Outside" puts labels outside the funnel, on the left
                        ' because of the next setting.
                        Chart5.Series("Series1").Item("FunnelLabelStyle") = xFunnelDoughnutRadius1
                        Chart5.Series("Series1").Item("FunnelOutsideLabelPlacement") = "Left"
                        ' Rounded to an integer, with halves going to the even neighbour.
                        Dim ksv As Int32 = Convert.ToInt32(Funnel1.Value)
                        Chart5.Series("Series1").Item("FunnelPointGap") = CType(ksv, String)

                        Chart5.Series("Series1").Item("FunnelMinPointHeight") = "1"
                        Chart5.ChartAreas("Default").Area3DStyle.Enable3D = True
                        ' A fixed 7-degree rotation within the -10 to 10 range.
                        Chart5.Series("Series1").Item("Funnel3DRotationAngle") = "7"
                        Dim xFunnel3DDrawingStyle As String = lstDrawingStyle.SelectedItem.ToString
                        Dim xFunnel3DDrawingStyle1 As String = CType(xFunnel3DDrawingStyle, String)
                        Chart5.Series("Series1").Item("Funnel3DDrawingStyle") = xFunnel3DDrawingStyle1
                        title1.Text = "3D Funnel chart."
                    ' Pyramid on Chart5 follows the same layout as Funnel.
                    Case ("Pyramid")
                        Chart5.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Pyramid
                        Chart5.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Pyramid
                        Chart5.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart5.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        Chart5.Series("Series1").IsValueShownAsLabel = True
                        Chart5.Series("Series1").Item("PyramidStyle") = "YIsHeight"
                        Dim xPyramidXAxisLabel As String = lstLabelStyle.SelectedItem.ToString
                        Dim xPyramidXAxisLabel1 As String = CType(xPyramidXAxisLabel, String)
                        ' PyramidValueType is stored as the list's text.
                        Chart5.Series("Series1").Item("PyramidValueType") = xPyramidXAxisLabel1
                        Dim xPyramidDoughnutRadius As String = LstDoughNutRadius.SelectedItem.ToString
                        Dim xPyramidDoughnutRadius1 As String = CType(xPyramidDoughnutRadius, String)
                        Chart5.Series("Series1").Item("PyramidLabelStyle") = xPyramidDoughnutRadius1
                        Chart5.Series("Series1").Item("PyramidOutsideLabelPlacement") = "Left"
                        Dim PZ As Int32 = Convert.ToInt32(Funnel1.Value)
                        ' The pixel gap between pyramid segments comes from Funnel1.
                        Chart5.Series("Series1").Item("PyramidPointGap") = CType(PZ, String)

                        Chart5.Series("Series1").Item("PyramidMinPointHeight") = "1"
                        Chart5.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Chart5.Series("Series1").Item("Pyramid3DRotationAngle") = "7"

                        Dim xPyramidDrawingStyle As String = lstDrawingStyle.SelectedItem.ToString
                        Dim xPyramidDrawingStyle1 As String = CType(xPyramidDrawingStyle, String)
                        Chart5.Series("Series1").Item("Pyramid3DDrawingStyle") = xPyramidDrawingStyle1
                        title1.Text = "3D Pyramid chart."
                    ' Range on Chart5 adds perspective and simplistic lighting.
                    Case ("Range")
                        Chart5.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Range
                        Chart5.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Range
                        Chart5.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart5.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        Chart5.Series("Series1").Item("LineTension") = "0.5"
                        Chart5.ChartAreas("Default").AxisX.IsMarginVisible = False
                        Chart5.Series("Series1").CustomProperties = "ShowMarkerLines = true"
                        Chart5.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Chart5.ChartAreas("Default").Area3DStyle.LightStyle = DataVisualization.Charting.LightStyle.Simplistic
                        ' For example, 10 gives a 10 percent perspective depth.
                        Chart5.ChartAreas("Default").Area3DStyle.Perspective = 10
                        Chart5.ChartAreas("Default").Area3DStyle.IsRightAngleAxes = False
                        title1.Text = "3D Range chart."
                    ' SplineRange on Chart5 keeps LineTension 0.5.
                    Case ("SplineRange")
                        Chart5.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.SplineRange
                        Chart5.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.SplineRange
                        Chart5.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart5.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        Chart5.Series("Series1").Item("LineTension") = "0.5"
                        Chart5.ChartAreas("Default").AxisX.IsMarginVisible = False
                        ' Leaves exactly two custom properties on Chart5's Series1.
                        Chart5.Series("Series1").CustomProperties = "LineTension=0.5,ShowMarkerLines = true"
                        Chart5.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Chart5.ChartAreas("Default").Area3DStyle.LightStyle = DataVisualization.Charting.LightStyle.Simplistic
                        Chart5.ChartAreas("Default").Area3DStyle.Perspective = 10
                        Chart5.ChartAreas("Default").Area3DStyle.IsRightAngleAxes = False
                        title1.Text = "3D SplineRange chart."
                    ' StepLine on Chart5 uses the same settings as Line.
                    Case ("StepLine")
                        Chart5.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.StepLine
                        Chart5.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.StepLine
                        Chart5.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart5.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        Chart5.Series("Series1").IsValueShownAsLabel = True
                        Chart5.ChartAreas("Default").AxisX.IsMarginVisible = True
                        Chart5.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D StepLine chart."
                    ' FastLine on Chart5 uses the same settings as Line.
                    Case ("FastLine")
                        Chart5.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.FastLine
                        Chart5.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.FastLine
                        Chart5.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart5.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        Chart5.Series("Series1").IsValueShownAsLabel = True
                        Chart5.ChartAreas("Default").AxisX.IsMarginVisible = True
                        Chart5.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D FastLine chart."
                    ' Column on Chart5 resets DrawingStyle and turns margins on.
                    Case ("Column")
                        Chart5.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Column
                        Chart5.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Column
                        Chart5.Series("Series1").Item("DrawingStyle") = "Default"
                        Chart5.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart5.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        Chart5.Series("Series1").IsValueShownAsLabel = True
                        Chart5.ChartAreas("Default").AxisX.IsMarginVisible = True
                        Chart5.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Column chart."
                End Select

                ' "true" is converted implicitly; this runs for every chart type on Chart5.
                Chart5.Series("Series1").IsVisibleInLegend = "true"

                Chart5.Series("Series1").IsXValueIndexed = True
                ' Points in ascending Y order then take positions 1, 2, 3 because X is indexed.
                Chart5.DataManipulator.Sort(DataVisualization.Charting.PointSortOrder.Ascending, "Y", "Series1")

                '--------------------Chart scroll -----------------------------------
                Chart5.ChartAreas("Default").AxisX.ScrollBar.Size = 15
                Chart5.ChartAreas("Default").AxisX.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.SmallScroll
                Chart5.ChartAreas("Default").AxisX.ScrollBar.BackColor = Color.LightGray
                ' Chart5's Y axis scroll bar is 15 pixels, like its X axis scroll bar.
                Chart5.ChartAreas("Default").AxisY.ScrollBar.Size = 15
                Chart5.ChartAreas("Default").AxisY.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.SmallScroll
                Chart5.ChartAreas("Default").AxisY.ScrollBar.BackColor = Color.LightGray
                '----------------------Chart scroll ------------------------------------------
            Catch ex As Exception
            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Statistics" Then
            ' Statistics drives Chart6 with the same steps as the quadrant tabs. Any exception is
            ' swallowed before the common cleanup after End If.
            Try
                ' Restored after End If, together with the progress-bar call.
                Me.Cursor = Cursors.WaitCursor
                GlobalVariable1.STartProgressBar()
                ' The same chart-type names apply to Chart6.
                Select Case lstChartType.Text
                    ' Bar on Chart6 sets the DrawingStyle, the column names, margins and
                    ' right-angle axes.
                    Case ("Bar")
                        Chart6.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Bar
                        Chart6.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Bar
                        Chart6.Series("Series1").Item("DrawingStyle") = "Default"
                        Chart6.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem.ToString, String)
                        Chart6.Series("Series1").IsXValueIndexed = True
                        Chart6.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem.ToString, String)
                        title1.Text = "3D Bar chart."
                        Chart6.ChartAreas("Default").AxisX.IsMarginVisible = False
                        Chart6.ChartAreas("Default").Area3DStyle.IsRightAngleAxes = True
                    ' Cylinder on Chart6 is the Bar type with DrawingStyle "Cylinder".
                    Case ("Cylinder")
                        Chart6.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Bar
                        Chart6.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Bar
                        Chart6.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart6.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        title1.Text = "3D Cylinder chart."
                        Chart6.ChartAreas("Default").AxisX.IsMarginVisible = False
                        Chart6.ChartAreas("Default").Area3DStyle.IsRightAngleAxes = True
                        Chart6.Series("Series1").Item("DrawingStyle") = "Cylinder"
                    ' Point on Chart6 reads the marker size and shape from the shared lists.
                    Case ("Point")
                        Chart6.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Point
                        Chart6.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Point
                        Chart6.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart6.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        Chart6.Series("Series1").IsValueShownAsLabel = True
                        Chart6.Series("Series1").Item("LabelStyle") = "Center"
                        Dim XVALL As New Int16
                        ' For example, "9" becomes 9. Text outside the Int16 range or non-numeric
                        ' text ends in the Catch.
                        XVALL = CInt(LstDoughNutRadius.SelectedItem.ToString)
                        ' The Int16 is widened to the Integer MarkerSize in pixels.
                        Chart6.Series("Series1").MarkerSize() = XVALL
                        Dim marker18 As Int32
                        If lstLabelStyle.SelectedItem = ("MarkerStyle.Circle") Then
                            marker18 = DataVisualization.Charting.MarkerStyle.Circle
                        ElseIf lstLabelStyle.SelectedItem = ("MarkerStyle.Cross") Then
                            marker18 = DataVisualization.Charting.MarkerStyle.Cross
                        ElseIf lstLabelStyle.SelectedItem = ("MarkerStyle.Square") Then
                            marker18 = DataVisualization.Charting.MarkerStyle.Square
                        ElseIf lstLabelStyle.SelectedItem = ("MarkerStyle.Diamond") Then
                            marker18 = DataVisualization.Charting.MarkerStyle.Diamond
                        ElseIf lstLabelStyle.SelectedItem = ("MarkerStyle.Triangle") Then
                            marker18 = DataVisualization.Charting.MarkerStyle.Triangle
                        End If
                        ' marker18 is converted to MarkerStyle here; 0 hides the markers.
                        Chart6.Series("Series1").MarkerStyle() = marker18
                        Chart6.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Point chart."
                    ' Bubble on Chart6 sets the shape, the size cap and size labels.
                    Case ("Bubble")
                        Chart6.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Bubble
                        Chart6.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Bubble
                        Chart6.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart6.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        Dim marker18 As Int32
                        If lstLabelStyle.SelectedItem = ("MarkerStyle.Circle") Then
                            marker18 = DataVisualization.Charting.MarkerStyle.Circle
                        ElseIf lstLabelStyle.SelectedItem = ("MarkerStyle.Cross") Then
                            marker18 = DataVisualization.Charting.MarkerStyle.Cross
                        ElseIf lstLabelStyle.SelectedItem = ("MarkerStyle.Square") Then
                            marker18 = DataVisualization.Charting.MarkerStyle.Square
                        ElseIf lstLabelStyle.SelectedItem = ("MarkerStyle.Diamond") Then
                            marker18 = DataVisualization.Charting.MarkerStyle.Diamond
                        ElseIf lstLabelStyle.SelectedItem = ("MarkerStyle.Triangle") Then
                            marker18 = DataVisualization.Charting.MarkerStyle.Triangle
                        End If
                        Chart6.Series("Series1").MarkerStyle() = marker18
                        Dim XVAL As New Int16
                        ' Parsed with CInt and narrowed to Int16, as in Point.
                        XVAL = CInt(LstDoughNutRadius.SelectedItem.ToString)
                        ' For example, 12 becomes "12", a cap of 12 percent of the chart area
                        ' size.
                        Chart6.Series("Series1").Item("BubbleMaxSize") = CType(XVAL, Int32)
                        Chart6.Series("Series1").Item("BubbleUseSizeForLabel") = "true"
                        Chart6.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Bubble chart."
                    ' Line on Chart6 turns labels, margins and 3D on.
                    Case ("Line")
                        Chart6.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Line
                        Chart6.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Line
                        Chart6.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart6.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        Chart6.Series("Series1").IsValueShownAsLabel = True
                        Chart6.ChartAreas("Default").AxisX.IsMarginVisible = True
                        Chart6.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Line chart."
                    ' Spline on Chart6 uses the same settings as Line.
                    Case ("Spline")
                        Chart6.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Spline
                        Chart6.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Spline
                        Chart6.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart6.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        Chart6.Series("Series1").IsValueShownAsLabel = True
                        Chart6.ChartAreas("Default").AxisX.IsMarginVisible = True
                        Chart6.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Spline chart."
                    ' Area on Chart6 replaces the custom properties with ShowMarkerLines only.
                    Case ("Area")
                        Chart6.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Area
                        Chart6.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Area
                        Chart6.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart6.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        Chart6.Series("Series1").Item("LineTension") = "0.6"
                        Chart6.ChartAreas("Default").AxisX.IsMarginVisible = False
                        Chart6.ChartAreas("Default").Area3DStyle.Enable3D = True
                        ' Every entry set earlier through the indexer is dropped here.
                        Chart6.Series("Series1").CustomProperties = "ShowMarkerLines=true"
                        title1.Text = "3D Area chart."
                    ' SplineArea on Chart6 keeps LineTension 0.6.
                    Case ("SplineArea")
                        Chart6.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.SplineArea
                        Chart6.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.SplineArea
                        Chart6.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart6.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        Chart6.Series("Series1").Item("LineTension") = "0.6"
                        Chart6.ChartAreas("Default").AxisX.IsMarginVisible = False
                        Chart6.ChartAreas("Default").Area3DStyle.Enable3D = True
                        ' Chart6's Series1 ends with exactly LineTension=0.6 and
                        ' ShowMarkerLines=true.
                        Chart6.Series("Series1").CustomProperties = "LineTension=0.6,ShowMarkerLines=true"
                        title1.Text = "3D SplineArea chart."
                    ' Doughnut on Chart6 stores the label style and hole size unparsed.
                    Case ("Doughnut")
                        Chart6.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Doughnut
                        Chart6.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Doughnut
                        Chart6.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart6.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        Dim xDoughXAxisLabel As String = lstLabelStyle.SelectedItem.ToString
                        Dim xDoughXAxisLabel1 As String = CType(xDoughXAxisLabel, String)
                        ' For example, "Disabled" hides the slice labels.
                        Chart6.Series("Series1").Item("PieLabelStyle") = xDoughXAxisLabel1
                        Dim xDoughnutRadius As String = LstDoughNutRadius.SelectedItem.ToString
                        Dim xDoughnutRadius1 As String = CType(xDoughnutRadius, String)
                        ' For example, "60" gives a hole 60 percent of the outer radius.
                        Chart6.Series("Series1").Item("DoughnutRadius") = xDoughnutRadius1
                        Chart6.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Doughnut chart."
                    ' Pie on Chart6 checks the axis columns and attaches Legend2.
                    Case ("Pie")
                        ' Equal column names, in any letter case, show the information box first.
                        If CType(CboXAxis.SelectedItem.ToString, String) = CType(CboYAxis.SelectedItem.ToString, String) Then
                            MessageBox.Show("", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                        Chart6.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Pie
                        Chart6.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Pie
                        Chart6.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart6.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        Dim xPieXAxisLabel As String = lstLabelStyle.SelectedItem.ToString
                        Dim xPieXAxisLabel1 As String = CType(xPieXAxisLabel, String)
                        Chart6.Series("Series1").Item("PieLabelStyle") = xPieXAxisLabel1
                        Chart6.Series("Series1").IsValueShownAsLabel = True
                        If Chart6.Legends.FindByName("Legend2") Is Nothing Then
                            ' Added once per chart. Chart6 keeps its Legend2 after later type
                            ' changes.
                            Chart6.Legends.Add(New Legend("Legend2"))
                        End If
                        ' The legend is docked inside Chart6's "Default" chart area.
                        Chart6.Legends("Legend2").DockedToChartArea = "Default"
                        Chart6.Series("Series1").Legend = "Legend2"
                        Chart6.Series("Series1").IsVisibleInLegend = True
                        Chart6.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Pie chart."
                    ' Polar on Chart6 reads three style values from three lists.
                    Case ("Polar")
                        Chart6.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Polar
                        Chart6.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Polar
                        Chart6.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart6.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        Dim xPolarXAxisLabel As String = lstLabelStyle.SelectedItem.ToString
                        Dim xPolarXAxisLabel1 As String = CType(xPolarXAxisLabel, String)
                        ' For example, "Marker" shows markers only.
                        Chart6.Series("Series1").Item("PolarDrawingStyle") = xPolarXAxisLabel1
                        Dim xPolarDoughnutRadius As String = LstDoughNutRadius.SelectedItem.ToString
                        Dim xPolarDoughnutRadius1 As String = CType(xPolarDoughnutRadius, String)
                        Chart6.Series("Series1").Item("AreaDrawingStyle") = xPolarDoughnutRadius1
                        Dim xPolarDrawingStyle As String = lstDrawingStyle.SelectedItem.ToString
                        Dim xPolarDrawingStyle1 As String = CType(xPolarDrawingStyle, String)
                        Chart6.Series("Series1").Item("CircularLabelsStyle") = xPolarDrawingStyle1
                        Chart6.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Polar chart."
                    ' Radar on Chart6 uses the same lists as Polar.
                    Case ("Radar")
                        Chart6.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Radar
                        Chart6.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Radar
                        Chart6.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart6.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        Dim xRadarXAxisLabel As String = lstLabelStyle.SelectedItem.ToString
                        Dim xRadarXAxisLabel1 As String = CType(xRadarXAxisLabel, String)
                        ' For example, "Line" draws the radar as lines.
                        Chart6.Series("Series1").Item("RadarDrawingStyle") = xRadarXAxisLabel1
                        Dim xRadarDoughnutRadius As String = LstDoughNutRadius.SelectedItem.ToString
                        Dim xRadarDoughnutRadius1 As String = CType(xRadarDoughnutRadius, String)
                        Chart6.Series("Series1").Item("AreaDrawingStyle") = xRadarDoughnutRadius1
                        Dim xRadarDrawingStyle As String = lstDrawingStyle.SelectedItem.ToString
                        Dim xRadarDrawingStyle1 As String = CType(xRadarDrawingStyle, String)
                        Chart6.Series("Series1").Item("CircularLabelsStyle") = xRadarDrawingStyle1
                        Chart6.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Radar chart."
                    ' Funnel on Chart6 combines list selections with fixed values.
                    Case ("Funnel")
                        Chart6.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Funnel
                        Chart6.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Funnel
                        Chart6.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart6.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        Chart6.Series("Series1").IsValueShownAsLabel = True
                        Dim xFunnelXAxisLabel As String = lstLabelStyle.SelectedItem.ToString
                        Dim xFunnelXAxisLabel1 As String = CType(xFunnelXAxisLabel, String)
                        Chart6.Series("Series1").Item("FunnelStyle") = xFunnelXAxisLabel1
                        Dim xFunnelDoughnutRadius As String = LstDoughNutRadius.SelectedItem.ToString
                        Dim xFunnelDoughnutRadius1 As String = CType(xFunnelDoughnutRadius, String)
                        ' For example, "Inside" draws the labels on the segments.
                        Chart6.Series("Series1").Item("FunnelLabelStyle") = xFunnelDoughnutRadius1
                        Chart6.Series("Series1").Item("FunnelOutsideLabelPlacement") = "Left"
                        Dim ksv As Int32 = Convert.ToInt32(Funnel1.Value)
                        ' For example, a Funnel1 value of 1 stores "1", a one-pixel gap.
                        Chart6.Series("Series1").Item("FunnelPointGap") = CType(ksv, String)

                        Chart6.Series("Series1").Item("FunnelMinPointHeight") = "1"
                        Chart6.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Chart6.Series("Series1").Item("Funnel3DRotationAngle") = "7"
                        Dim xFunnel3DDrawingStyle As String = lstDrawingStyle.SelectedItem.ToString
                        Dim xFunnel3DDrawingStyle1 As String = CType(xFunnel3DDrawingStyle, String)
                        ' The base shape for Chart6's 3D funnel.
                        Chart6.Series("Series1").Item("Funnel3DDrawingStyle") = xFunnel3DDrawingStyle1
                        title1.Text = "3D Funnel chart."
                    ' Pyramid on Chart6 mirrors Funnel with pyramid property names.
                    Case ("Pyramid")
                        Chart6.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Pyramid
                        Chart6.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Pyramid
                        Chart6.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart6.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        Chart6.Series("Series1").IsValueShownAsLabel = True
                        Chart6.Series("Series1").Item("PyramidStyle") = "YIsHeight"
                        Dim xPyramidXAxisLabel As String = lstLabelStyle.SelectedItem.ToString
                        Dim xPyramidXAxisLabel1 As String = CType(xPyramidXAxisLabel, String)
                        ' For example, "Surface" makes segment area follow Y.
                        Chart6.Series("Series1").Item("PyramidValueType") = xPyramidXAxisLabel1
                        Dim xPyramidDoughnutRadius As String = LstDoughNutRadius.SelectedItem.ToString
                        Dim xPyramidDoughnutRadius1 As String = CType(xPyramidDoughnutRadius, String)
                        Chart6.Series("Series1").Item("PyramidLabelStyle") = xPyramidDoughnutRadius1
                        Chart6.Series("Series1").Item("PyramidOutsideLabelPlacement") = "Left"
                        Dim PZ As Int32 = Convert.ToInt32(Funnel1.Value)
                        ' The rounded Funnel1 value, stored as text.
                        Chart6.Series("Series1").Item("PyramidPointGap") = CType(PZ, String)

                        Chart6.Series("Series1").Item("PyramidMinPointHeight") = "1"
                        Chart6.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Chart6.Series("Series1").Item("Pyramid3DRotationAngle") = "7"

                        Dim xPyramidDrawingStyle As String = lstDrawingStyle.SelectedItem.ToString
                        Dim xPyramidDrawingStyle1 As String = CType(xPyramidDrawingStyle, String)
                        Chart6.Series("Series1").Item("Pyramid3DDrawingStyle") = xPyramidDrawingStyle1
                        title1.Text = "3D Pyramid chart."
                    ' Range on Chart6 adds perspective and simplistic lighting.
                    Case ("Range")
                        Chart6.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Range
                        Chart6.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Range
                        Chart6.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart6.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        Chart6.Series("Series1").Item("LineTension") = "0.5"
                        Chart6.ChartAreas("Default").AxisX.IsMarginVisible = False
                        Chart6.Series("Series1").CustomProperties = "ShowMarkerLines = true"
                        Chart6.ChartAreas("Default").Area3DStyle.Enable3D = True
                        ' Stays set on Chart6, because no case resets LightStyle.
                        Chart6.ChartAreas("Default").Area3DStyle.LightStyle = DataVisualization.Charting.LightStyle.Simplistic
                        Chart6.ChartAreas("Default").Area3DStyle.Perspective = 10
                        Chart6.ChartAreas("Default").Area3DStyle.IsRightAngleAxes = False
                        title1.Text = "3D Range chart."
                    ' SplineRange on Chart6 keeps LineTension 0.5.
                    Case ("SplineRange")
                        Chart6.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.SplineRange
                        Chart6.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.SplineRange
                        Chart6.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart6.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        Chart6.Series("Series1").Item("LineTension") = "0.5"
                        Chart6.ChartAreas("Default").AxisX.IsMarginVisible = False
                        ' Series1 keeps exactly these two entries.
                        Chart6.Series("Series1").CustomProperties = "LineTension=0.5,ShowMarkerLines = true"
                        Chart6.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Chart6.ChartAreas("Default").Area3DStyle.LightStyle = DataVisualization.Charting.LightStyle.Simplistic
                        Chart6.ChartAreas("Default").Area3DStyle.Perspective = 10
                        Chart6.ChartAreas("Default").Area3DStyle.IsRightAngleAxes = False
                        title1.Text = "3D SplineRange chart."
                    ' StepLine on Chart6 uses the same settings as Line.
                    Case ("StepLine")
                        Chart6.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.StepLine
                        Chart6.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.StepLine
                        Chart6.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart6.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        Chart6.Series("Series1").IsValueShownAsLabel = True
                        Chart6.ChartAreas("Default").AxisX.IsMarginVisible = True
                        Chart6.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D StepLine chart."
                    ' FastLine on Chart6 uses the same settings as Line.
                    Case ("FastLine")
                        Chart6.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.FastLine
                        Chart6.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.FastLine
                        Chart6.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart6.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        Chart6.Series("Series1").IsValueShownAsLabel = True
                        Chart6.ChartAreas("Default").AxisX.IsMarginVisible = True
                        Chart6.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D FastLine chart."
                    ' Column on Chart6 resets DrawingStyle and enables 3D.
                    Case ("Column")
                        Chart6.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Column
                        Chart6.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Column
                        ' Clears a Cylinder style left on Chart6's Series1.
                        Chart6.Series("Series1").Item("DrawingStyle") = "Default"
                        Chart6.Series("Series1").XValueMember = CType(CboXAxis.SelectedItem, String)
                        Chart6.Series("Series1").YValueMembers = CType(CboYAxis.SelectedItem, String)
                        Chart6.Series("Series1").IsValueShownAsLabel = True
                        Chart6.ChartAreas("Default").AxisX.IsMarginVisible = True
                        Chart6.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Column chart."
                End Select

                ' Implicitly converted to True; this applies to every type on Chart6.
                Chart6.Series("Series1").IsVisibleInLegend = "true"

                ' Indexed X makes Chart6's points take positions in their sorted order.
                Chart6.Series("Series1").IsXValueIndexed = True
                ' For example, Y values 7, 3, 5 are reordered to 3, 5, 7.
                Chart6.DataManipulator.Sort(DataVisualization.Charting.PointSortOrder.Ascending, "Y", "Series1")

                '--------------------Chart scroll -----------------------------------
                Chart6.ChartAreas("Default").AxisX.ScrollBar.Size = 15
                ' Small scroll buttons; the bar appears when Chart6's axis view is zoomed.
                Chart6.ChartAreas("Default").AxisX.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.SmallScroll
                Chart6.ChartAreas("Default").AxisX.ScrollBar.BackColor = Color.LightGray
                Chart6.ChartAreas("Default").AxisY.ScrollBar.Size = 15
                Chart6.ChartAreas("Default").AxisY.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.SmallScroll
                ' Chart6's Y axis scroll bar background matches its X axis.
                Chart6.ChartAreas("Default").AxisY.ScrollBar.BackColor = Color.LightGray
                '----------------------Chart scroll ------------------------------------------
            Catch ex As Exception
            End Try
        End If
        ' Runs after whichever branch ran, including one that ended in its empty Catch.
        GlobalVariable1.EndProgressBar()
        ' Puts back the default cursor set to WaitCursor inside the branch. If no tab name
        ' matched, the cursor was never changed.
        Me.Cursor = Cursors.Default
    End Sub

End Class

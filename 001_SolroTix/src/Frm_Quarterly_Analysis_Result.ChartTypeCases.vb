' Restyles the chart on the selected result tab to the chart type and style options picked on the
' form, by setting properties on System.Windows.Forms.DataVisualization.Charting series, chart
' areas and legends, without reloading any data. Option Compare Text makes every string test below
' case-insensitive, including each Select Case on lstChartType.Text and the marker-name If chains,
' so "pie" picks the same case as "Pie". Each tab branch starts a wait cursor and STartProgressBar
' inside its own Try. EndProgressBar and the default cursor are restored once, after the whole If
' chain, whichever branch ran. Within a branch, the type-specific Select Case runs first. A common
' tail then indexes, sorts and fits scrollbars to Series1, so the tail sees whatever the chosen
' case just wrote.
Option Compare Text

Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.FileIO
Imports WINCER_GRD
Imports System.Security.Cryptography
Imports WINCER_PF
Imports System.Drawing.Drawing2D
Imports ExpandableGridView

Partial Public Class Frm_Quarterly_Analysis_Result
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' ChartTypeCases restyles one chart, chosen by the text of Cbo_LoadTab. "All" maps to Chart1,
    ''' "Quarter-1" through "Quarter-4" map to Chart2 through Chart5, and "Statistics" maps to
    ''' Chart6. The chart type comes from lstChartType.Text. The axis columns and style values come
    ''' from CboXAxis, CboYAxis, lstLabelStyle, LstDoughNutRadius, lstDrawingStyle and Funnel1. The
    ''' six branches match line for line apart from the chart they touch, so a change made in one
    ''' branch has to be copied to the other five, or the tabs will draw the same selection
    ''' differently. Apart from Bar and Column resetting DrawingStyle, branches only set properties
    ''' and never clear them, so whatever an earlier chart type wrote to a chart stays on it after
    ''' the user picks another type.
    ''' </summary>
    Private Sub ChartTypeCases()
        ' Cbo_LoadTab must have a selection. This test and every ElseIf after it sit outside the
        ' Try blocks, so a Nothing SelectedItem makes ToString throw straight out of the method.
        ' That happens before the cursor or progress bar change, and EndProgressBar is not
        ' reached. A text that matches none of the six names changes no chart, and the method
        ' falls through to EndProgressBar at the end.
        If Me.Cbo_LoadTab.SelectedItem.ToString() = "All" Then
            ' Any exception raised from here to the last scrollbar setting is caught by the empty
            ' Catch below. That includes a failed number conversion, a Nothing list selection or a
            ' series or chart-area name the chart lacks. The rest of this branch is then skipped
            ' without notice, and every property already set before the failure stays set on
            ' Chart1.
            Try
                ' The wait cursor is put back only by the assignment at the very end of the
                ' method. Because that runs after the Try, the cursor is restored even when a step
                ' below throws.
                Me.Cursor = Cursors.WaitCursor
                ' Paired with the single EndProgressBar call after the whole If chain; if a branch
                ' is ever made to return early, the two calls must still be balanced.
                Call STartProgressBar()

                ' lstChartType.Text is matched case-insensitively against the case labels. There
                ' is no Case Else, so an unrecognised type changes nothing here, and execution
                ' goes straight to the common tail, which still re-indexes and sorts Series1.
                Select Case Me.lstChartType.Text
                    Case "Bar"
                        ' Both series take the new chart type, but in every case below only
                        ' Series1 receives binding members and style keys; Series2 keeps whatever
                        ' members and custom properties it already had.
                        Me.Chart1.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Bar
                        Me.Chart1.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Bar
                        ' Bar and Cylinder both use SeriesChartType.Bar, so without this reset a
                        ' Cylinder choice followed by Bar would keep drawing cylinders; "Default"
                        ' restores plain rectangular bars.
                        Me.Chart1.Series("Series1")("DrawingStyle") = "Default"
                        ' XValueMember and YValueMembers are String properties fed from the combo
                        ' boxes' SelectedItem objects through implicit conversion. Their texts
                        ' must name columns of the chart's data source for data binding to find
                        ' them.
                        Me.Chart1.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        ' With indexed X values, points sit at positions 1, 2, 3 in series order
                        ' rather than at their X values, which is what lets the ascending sort in
                        ' the tail decide the bar order.
                        Me.Chart1.Series("Series1").IsXValueIndexed = True
                        Me.Chart1.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        ' title1 is a single label shared by all six tabs, so the caption reflects
                        ' whichever tab was restyled last. It reads "3D" here even though this
                        ' case does not set Enable3D itself.
                        Me.title1.Text = "3D Bar chart."
                        ' With IsMarginVisible False, the first and last bars sit against the ends
                        ' of the axis. Line, Spline, StepLine, FastLine and Column set it back to
                        ' True. The other cases leave it alone, so they inherit the value from the
                        ' last choice that wrote it.
                        Me.Chart1.ChartAreas("Default").AxisX.IsMarginVisible = False
                        ' Right-angle axes cancel the Perspective that Range and SplineRange set,
                        ' since perspective is ignored while IsRightAngleAxes is True. Neither Bar
                        ' nor Cylinder sets Enable3D, so the chart is drawn in 3D only if an
                        ' earlier choice or the designer left it on.
                        Me.Chart1.ChartAreas("Default").Area3DStyle.IsRightAngleAxes = True

                    Case "Cylinder"
                        ' Cylinder reuses the Bar chart type for both series; only the
                        ' DrawingStyle key written at the end of this case makes it look different
                        ' from Bar.
                        Me.Chart1.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Bar
                        Me.Chart1.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Bar

                        ' Unlike the Bar case, this case does not set IsXValueIndexed itself; the
                        ' common tail turns it on for every type, so the result is the same.
                        Me.Chart1.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart1.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        Me.title1.Text = "3D Cylinder chart."
                        Me.Chart1.ChartAreas("Default").AxisX.IsMarginVisible = False
                        Me.Chart1.ChartAreas("Default").Area3DStyle.IsRightAngleAxes = True
                        ' Bar resets DrawingStyle, so switching straight from Cylinder to
                        ' Bar drops the cylinder look on Series1.
                        Me.Chart1.Series("Series1")("DrawingStyle") = "Cylinder"

                    Case "Point"
                        ' Point and Bubble are the only cases that set MarkerStyle, and they leave
                        ' it on Series1 for any later type that draws markers.
                        Me.Chart1.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Point
                        Me.Chart1.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Point

                        Me.Chart1.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart1.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        ' Point labels show each point's Y value. No case ever sets
                        ' IsValueShownAsLabel back to False, so once any case turns it on, labels
                        ' stay on Chart1 for every later type.
                        Me.Chart1.Series("Series1").IsValueShownAsLabel = True
                        ' Writing through the series indexer adds or replaces just this one key in
                        ' Series1's custom-property set. This differs from the Area and Range
                        ' cases, which replace the whole set at once.
                        Me.Chart1.Series("Series1")("LabelStyle") = "Center"
                        Dim lstSize As Short
                        ' lstSize is a Short. CInt parses the list text, and the Integer is then
                        ' narrowed on assignment, so "8" gives 8. Non-numeric text throws
                        ' InvalidCastException, and a value above 32767 throws OverflowException;
                        ' either one ends this branch in the Catch.
                        lstSize = CInt(Me.LstDoughNutRadius.SelectedItem.ToString())
                        ' MarkerSize is in pixels. The same list that supplies the hole size for
                        ' Doughnut and the label style for Funnel supplies the marker size here.
                        Me.Chart1.Series("Series1").MarkerSize = lstSize
                        ' The five marker names map to the integer values of the MarkerStyle
                        ' enumeration: Square 1, Circle 2, Diamond 3, Triangle 4 and Cross 5. The
                        ' Integer converts implicitly to the enum when it is assigned.
                        Dim LabelStyle As Integer
                        ' SelectedItem is compared as an Object using text comparison, so
                        ' "markerstyle.circle" also matches. A selection matching none of the five
                        ' names leaves LabelStyle at 0, which is MarkerStyle.None, so no markers
                        ' are drawn.
                        If Me.lstLabelStyle.SelectedItem = "MarkerStyle.Circle" Then
                            LabelStyle = 2
                        ElseIf Me.lstLabelStyle.SelectedItem = "MarkerStyle.Cross" Then
                            LabelStyle = 5
                        ElseIf Me.lstLabelStyle.SelectedItem = "MarkerStyle.Square" Then
                            LabelStyle = 1
                        ElseIf Me.lstLabelStyle.SelectedItem = "MarkerStyle.Diamond" Then
                            LabelStyle = 3
                        ElseIf Me.lstLabelStyle.SelectedItem = "MarkerStyle.Triangle" Then
                            LabelStyle = 4
                        End If
                        ' Assigning 0 here, when no name matched, removes any marker style an
                        ' earlier Point or Bubble choice set on Series1.
                        Me.Chart1.Series("Series1").MarkerStyle = LabelStyle
                        ' Enable3D turned on here stays on for later choices on Chart1, because no
                        ' case ever sets it back to False.
                        Me.Chart1.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Me.title1.Text = "3D Point chart."

                    Case "Bubble"

                        ' Bubble changes the type on both series, but only Series1 gets a marker
                        ' shape and a maximum bubble size below.
                        Me.Chart1.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Bubble
                        Me.Chart1.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Bubble
                        Me.Chart1.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart1.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        Dim LabelStyle1 As Integer
                        ' Same five-name mapping to MarkerStyle values as the Point case. Here it
                        ' shapes the bubbles of Series1, and an unmatched name again yields 0
                        ' (None).
                        If Me.lstLabelStyle.SelectedItem = "MarkerStyle.Circle" Then
                            LabelStyle1 = 2
                        ElseIf Me.lstLabelStyle.SelectedItem = "MarkerStyle.Cross" Then
                            LabelStyle1 = 5
                        ElseIf Me.lstLabelStyle.SelectedItem = "MarkerStyle.Square" Then
                            LabelStyle1 = 1
                        ElseIf Me.lstLabelStyle.SelectedItem = "MarkerStyle.Diamond" Then
                            LabelStyle1 = 3
                        ElseIf Me.lstLabelStyle.SelectedItem = "MarkerStyle.Triangle" Then
                            LabelStyle1 = 4
                        End If
                        Me.Chart1.Series("Series1").MarkerStyle = LabelStyle1

                        Dim lstSize As Short
                        ' Same Short narrowing as in Point: "12" becomes 12, while non-numeric
                        ' text or a value above 32767 throws and ends the branch.
                        lstSize = CInt(Me.LstDoughNutRadius.SelectedItem.ToString())
                        ' CInt widens the Short back to Integer, and the indexer stores it as text
                        ' because custom-property values are strings, so 12 is kept as "12".
                        ' BubbleMaxSize is read as the largest bubble's size in percent of the
                        ' chart area.
                        Me.Chart1.Series("Series1")("BubbleMaxSize") = CInt(lstSize)
                        ' With this key set, point labels show the bubble-size value instead of
                        ' the Y value, so it only shows in the labels if IsValueShownAsLabel is
                        ' already on from an earlier choice.
                        Me.Chart1.Series("Series1")("BubbleUseSizeForLabel") = "true"

                        Me.Chart1.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Me.title1.Text = "3D Bubble chart."

                    Case "Line"
                        ' The Line family (Line, Spline, StepLine, FastLine) differs only in chart
                        ' type and caption; each one turns labels and the axis margin on and
                        ' enables 3D.
                        Me.Chart1.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
                        Me.Chart1.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
                        Me.Chart1.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart1.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        Me.Chart1.Series("Series1").IsValueShownAsLabel = True
                        ' With the margin visible there is a gap before the first point and after
                        ' the last, so line ends and their value labels are not cut off at the
                        ' axis edges.
                        Me.Chart1.ChartAreas("Default").AxisX.IsMarginVisible = True
                        Me.Chart1.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Me.title1.Text = "3D Line chart."

                    Case "Spline"
                        ' Spline smooths the curve through the same points as Line; no LineTension
                        ' key is written here, so the series uses any tension already stored by an
                        ' earlier Area or SplineArea choice, or the library default.
                        Me.Chart1.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
                        Me.Chart1.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
                        Me.Chart1.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart1.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        Me.Chart1.Series("Series1").IsValueShownAsLabel = True
                        Me.Chart1.ChartAreas("Default").AxisX.IsMarginVisible = True
                        Me.Chart1.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Me.title1.Text = "3D Spline chart."

                    Case "Area"
                        ' Area writes a LineTension key, but the CustomProperties assignment
                        ' further down replaces the whole set, so that key does not outlast this
                        ' case.
                        Me.Chart1.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Area
                        Me.Chart1.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Area

                        Me.Chart1.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart1.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        ' This key is set through the indexer and then wiped three lines below
                        ' when CustomProperties is replaced with a string that does not include
                        ' it.
                        Me.Chart1.Series("Series1")("LineTension") = "0.6"
                        ' Area turns the axis margin off so the filled region runs from one axis
                        ' edge to the other.
                        Me.Chart1.ChartAreas("Default").AxisX.IsMarginVisible = False
                        Me.Chart1.ChartAreas("Default").Area3DStyle.Enable3D = True
                        ' Assigning CustomProperties replaces Series1's entire custom-property set
                        ' with this one string. Only ShowMarkerLines remains afterwards. The
                        ' LineTension written above is cleared, and so are any DrawingStyle,
                        ' PieLabelStyle, DoughnutRadius or other keys left by earlier choices.
                        Me.Chart1.Series("Series1").CustomProperties = "ShowMarkerLines=true"
                        Me.title1.Text = "3D Area chart."

                    Case "SplineArea"
                        ' SplineArea is the smoothed version of Area and follows the same sequence
                        ' of tension, margin, 3D and custom-property string.
                        Me.Chart1.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.SplineArea
                        Me.Chart1.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.SplineArea

                        Me.Chart1.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart1.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        Me.Chart1.Series("Series1")("LineTension") = "0.6"
                        Me.Chart1.ChartAreas("Default").AxisX.IsMarginVisible = False
                        Me.Chart1.ChartAreas("Default").Area3DStyle.Enable3D = True
                        ' This replacement string repeats LineTension=0.6, so the tension survives
                        ' even though every other key on Series1 is cleared, including those left
                        ' by earlier chart types.
                        Me.Chart1.Series("Series1").CustomProperties = "LineTension=0.6,ShowMarkerLines=true"
                        Me.title1.Text = "3D SplineArea chart."

                    Case "Doughnut"
                        ' Doughnut and Pie both read lstLabelStyle as a pie label style, so
                        ' switching between them keeps the same text meaningful.
                        Me.Chart1.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Doughnut
                        Me.Chart1.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Doughnut
                        Me.Chart1.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart1.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        Dim lstvalue As String
                        ' The list text is stored verbatim as PieLabelStyle. It must be one of the
                        ' names the charting library accepts for this key, because no check is
                        ' made here; a Nothing selection throws and ends the branch.
                        lstvalue = Me.lstLabelStyle.SelectedItem.ToString()
                        Me.Chart1.Series("Series1")("PieLabelStyle") = lstvalue
                        Dim lstSize As String
                        ' Kept as a String, not parsed, so any text in the list goes straight into
                        ' the property; the library reads DoughnutRadius as the hole size in
                        ' percent of the outer radius.
                        lstSize = Me.LstDoughNutRadius.SelectedItem.ToString()
                        Me.Chart1.Series("Series1")("DoughnutRadius") = lstSize
                        Me.Chart1.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Me.title1.Text = "3D Doughnut chart."

                    Case "Pie"

                        ' Pie shows an information box when the same column is chosen for both
                        ' axes, then carries on and builds the pie from that column anyway; the
                        ' box only warns and stops nothing.
                        If Me.CboXAxis.SelectedItem.ToString() = Me.CboYAxis.SelectedItem.ToString() Then
                            MessageBox.Show("", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                        Me.Chart1.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Pie
                        Me.Chart1.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Pie
                        Me.Chart1.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart1.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        Dim PieLabel As String
                        PieLabel = Me.lstLabelStyle.SelectedItem.ToString()
                        ' PieLabelStyle is the same key Doughnut writes, so switching between the
                        ' two with an unchanged list keeps the label placement.
                        Me.Chart1.Series("Series1")("PieLabelStyle") = PieLabel
                        Me.Chart1.Series("Series1").IsValueShownAsLabel = True
                        ' Legend names must be unique in the collection, so the IndexOf test lets
                        ' repeated Pie choices reuse Legend2 instead of adding a second legend
                        ' with the same name, which would throw.
                        If Me.Chart1.Legends.IndexOf("Legend2") < 0 Then Me.Chart1.Legends.Add(New Legend("Legend2"))
                        ' Legend2 is docked to the "Default" chart area, so it is laid out beside
                        ' or inside that area rather than at the chart edge.
                        Me.Chart1.Legends("Legend2").DockedToChartArea = "Default"
                        ' Series1 stays bound to Legend2 after the user moves on to any other
                        ' type, because no case assigns Legend back.
                        Me.Chart1.Series("Series1").Legend = "Legend2"
                        Me.Chart1.Series("Series1").IsVisibleInLegend = True
                        Me.Chart1.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Me.title1.Text = "3D Pie chart."

                    Case "Polar"

                        ' Polar and Radar give the three style lists new meanings. lstLabelStyle
                        ' feeds the drawing style, LstDoughNutRadius feeds AreaDrawingStyle and
                        ' lstDrawingStyle feeds CircularLabelsStyle. Their current texts must
                        ' therefore suit those keys.
                        Me.Chart1.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Polar
                        Me.Chart1.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Polar
                        Me.Chart1.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart1.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        Dim lstvalue As String
                        lstvalue = Me.lstLabelStyle.SelectedItem.ToString()
                        ' PolarDrawingStyle takes the list text verbatim; if it is not a name the
                        ' library accepts, rendering will not follow the selection, since nothing
                        ' is validated here.
                        Me.Chart1.Series("Series1")("PolarDrawingStyle") = lstvalue
                        Dim lstSize As String
                        lstSize = Me.LstDoughNutRadius.SelectedItem.ToString()
                        ' Despite the variable name, this value is a style name, not a size:
                        ' AreaDrawingStyle chooses how the plotting area outline is drawn.
                        Me.Chart1.Series("Series1")("AreaDrawingStyle") = lstSize
                        Dim lstCircularstyle As String
                        lstCircularstyle = Me.lstDrawingStyle.SelectedItem.ToString()
                        ' CircularLabelsStyle controls how the labels around the circle are
                        ' oriented; its value comes from the drawing-style list.
                        Me.Chart1.Series("Series1")("CircularLabelsStyle") = lstCircularstyle
                        Me.Chart1.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Me.title1.Text = "3D Polar chart."

                    Case "Radar"

                        ' Radar repeats the Polar sequence key for key; only the drawing-style key
                        ' name differs, RadarDrawingStyle instead of PolarDrawingStyle.
                        Me.Chart1.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Radar
                        Me.Chart1.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Radar
                        Me.Chart1.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart1.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        Dim lstvalue As String
                        lstvalue = Me.lstLabelStyle.SelectedItem.ToString()
                        Me.Chart1.Series("Series1")("RadarDrawingStyle") = lstvalue
                        Dim lstSize As String
                        lstSize = Me.LstDoughNutRadius.SelectedItem.ToString()
                        ' Both Polar and Radar write AreaDrawingStyle, so switching between them
                        ' with the list unchanged keeps the same area outline.
                        Me.Chart1.Series("Series1")("AreaDrawingStyle") = lstSize
                        Dim lstCircularstyle As String
                        lstCircularstyle = Me.lstDrawingStyle.SelectedItem.ToString()
                        Me.Chart1.Series("Series1")("CircularLabelsStyle") = lstCircularstyle
                        Me.Chart1.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Me.title1.Text = "3D Radar chart."

                    Case "Funnel"
                        ' Funnel and Pyramid read four controls: lstLabelStyle, LstDoughNutRadius,
                        ' Funnel1 and lstDrawingStyle. Each control's text or value is written to
                        ' a different key for these two types than for the others.
                        Me.Chart1.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Funnel
                        Me.Chart1.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Funnel
                        Me.Chart1.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart1.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        Me.Chart1.Series("Series1").IsValueShownAsLabel = True
                        Dim lstvalue As String
                        lstvalue = Me.lstLabelStyle.SelectedItem.ToString()
                        ' FunnelStyle takes the label-style list text verbatim, so the list must
                        ' currently hold funnel style names for this to have effect.
                        Me.Chart1.Series("Series1")("FunnelStyle") = lstvalue
                        Dim lstSize As String
                        lstSize = Me.LstDoughNutRadius.SelectedItem.ToString()
                        ' The "size" list here supplies FunnelLabelStyle, a placement name rather
                        ' than a number.
                        Me.Chart1.Series("Series1")("FunnelLabelStyle") = lstSize
                        ' Fixed to Left, this key only matters when the label style above places
                        ' labels outside the funnel.
                        Me.Chart1.Series("Series1")("FunnelOutsideLabelPlacement") = "Left"
                        ' Convert.ToInt32 rounds a fractional numeric Value half to even, so 2.5
                        ' becomes 2 and 3.5 becomes 4. The gap between funnel segments is then
                        ' written as the text of that whole number.
                        Dim pd As Integer = Convert.ToInt32(Funnel1.Value)
                        Me.Chart1.Series("Series1")("FunnelPointGap") = CStr(pd)
                        ' A minimum point height of 1 keeps even the smallest Y value visible as a
                        ' thin segment.
                        Me.Chart1.Series("Series1")("FunnelMinPointHeight") = "1"
                        Me.Chart1.ChartAreas("Default").Area3DStyle.Enable3D = True
                        ' The 7-degree rotation only affects the drawing while Enable3D is True,
                        ' which the line just above ensures.
                        Me.Chart1.Series("Series1")("Funnel3DRotationAngle") = "7"
                        Dim lstCircularstyle As String
                        lstCircularstyle = Me.lstDrawingStyle.SelectedItem.ToString()
                        ' Funnel3DDrawingStyle uses the drawing-style list, the same list Polar
                        ' and Radar use for their circular labels.
                        Me.Chart1.Series("Series1")("Funnel3DDrawingStyle") = lstCircularstyle
                        Me.title1.Text = "3D Funnel chart."

                    Case "Pyramid"

                        Me.Chart1.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Pyramid
                        ' Pyramid is the Funnel sequence with Pyramid key names, plus a fixed
                        ' PyramidStyle written first.
                        Me.Chart1.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Pyramid
                        Me.Chart1.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart1.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        Me.Chart1.Series("Series1").IsValueShownAsLabel = True
                        ' PyramidStyle is fixed to this text regardless of any list selection; a
                        ' later choice can overwrite it only through the CustomProperties
                        ' replacements in Area, SplineArea, Range and SplineRange.
                        Me.Chart1.Series("Series1")("PyramidStyle") = "YIsHeight"
                        Dim lstvalue As String
                        lstvalue = Me.lstLabelStyle.SelectedItem.ToString()
                        ' PyramidValueType comes verbatim from the label-style list, so that list
                        ' must hold pyramid value-type names while Pyramid is chosen.
                        Me.Chart1.Series("Series1")("PyramidValueType") = lstvalue
                        Dim lstSize As String
                        lstSize = Me.LstDoughNutRadius.SelectedItem.ToString()
                        Me.Chart1.Series("Series1")("PyramidLabelStyle") = lstSize
                        Me.Chart1.Series("Series1")("PyramidOutsideLabelPlacement") = "Left"
                        ' Same half-to-even rounding as Funnel: a Funnel1 value of 4.5 gives a gap
                        ' of 4.
                        Dim pd As Integer = Convert.ToInt32(Funnel1.Value)
                        Me.Chart1.Series("Series1")("PyramidPointGap") = CStr(pd)
                        Me.Chart1.Series("Series1")("PyramidMinPointHeight") = "1"
                        Me.Chart1.ChartAreas("Default").Area3DStyle.Enable3D = True
                        ' Applied only in 3D; Enable3D is turned on just above, so the rotation
                        ' takes effect on this pick.
                        Me.Chart1.Series("Series1")("Pyramid3DRotationAngle") = "7"
                        Dim lstCircularstyle As String
                        lstCircularstyle = Me.lstDrawingStyle.SelectedItem.ToString()
                        Me.Chart1.Series("Series1")("Pyramid3DDrawingStyle") = lstCircularstyle
                        Me.title1.Text = "3D Pyramid chart."

                    Case "Range"
                        ' Range and SplineRange are the only cases that change Area3DStyle
                        ' lighting and perspective. Those settings then stay on Chart1 for every
                        ' later type until Bar or Cylinder restores right-angle axes.
                        Me.Chart1.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Range
                        Me.Chart1.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Range
                        Me.Chart1.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart1.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        ' This LineTension is cleared by the CustomProperties replacement two
                        ' lines below, exactly as in Area.
                        Me.Chart1.Series("Series1")("LineTension") = "0.5"
                        Me.Chart1.ChartAreas("Default").AxisX.IsMarginVisible = False
                        ' Replaces the whole custom-property set, so only ShowMarkerLines remains.
                        ' Style keys left by any earlier type, such as DrawingStyle, PieLabelStyle
                        ' or PyramidStyle, are removed from Series1.
                        Me.Chart1.Series("Series1").CustomProperties = "ShowMarkerLines = true"
                        Me.Chart1.ChartAreas("Default").Area3DStyle.Enable3D = True
                        ' Simplistic lighting shades 3D surfaces with fixed tones instead of
                        ' light-dependent gradients; no case sets LightStyle back.
                        Me.Chart1.ChartAreas("Default").Area3DStyle.LightStyle = LightStyle.Simplistic
                        ' Perspective is a percentage, 0 to 100, so 10 gives a mild depth effect.
                        ' It only shows because IsRightAngleAxes is turned off on the next line.
                        Me.Chart1.ChartAreas("Default").Area3DStyle.Perspective = 10
                        ' With right-angle axes off, the perspective and rotation settings take
                        ' effect. This stays False for later types except Bar and Cylinder, which
                        ' set it to True again.
                        Me.Chart1.ChartAreas("Default").Area3DStyle.IsRightAngleAxes = False
                        Me.title1.Text = "3D Range chart."

                    Case "SplineRange"
                        ' SplineRange mirrors Range step for step; only the chart type, caption
                        ' and custom-property string differ.
                        Me.Chart1.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.SplineRange
                        Me.Chart1.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.SplineRange
                        Me.Chart1.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart1.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        Me.Chart1.Series("Series1")("LineTension") = "0.5"
                        Me.Chart1.ChartAreas("Default").AxisX.IsMarginVisible = False
                        ' Unlike Range, this string carries LineTension=0.5, so the smoothing
                        ' survives the replacement that removes every other custom key from
                        ' Series1.
                        Me.Chart1.Series("Series1").CustomProperties = "LineTension=0.5,ShowMarkerLines = true"
                        Me.Chart1.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Me.Chart1.ChartAreas("Default").Area3DStyle.LightStyle = LightStyle.Simplistic
                        Me.Chart1.ChartAreas("Default").Area3DStyle.Perspective = 10
                        Me.Chart1.ChartAreas("Default").Area3DStyle.IsRightAngleAxes = False
                        Me.title1.Text = "3D SplineRange chart."

                    Case "StepLine"
                        ' StepLine follows the Line pattern; only the chart type and caption
                        ' differ.
                        Me.Chart1.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.StepLine
                        Me.Chart1.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.StepLine
                        Me.Chart1.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart1.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        Me.Chart1.Series("Series1").IsValueShownAsLabel = True
                        Me.Chart1.ChartAreas("Default").AxisX.IsMarginVisible = True
                        Me.Chart1.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Me.title1.Text = "3D StepLine chart."

                    Case "FastLine"
                        ' FastLine follows the Line pattern as well; label, margin and 3D settings
                        ' are written even if this fast-drawing type does not use them.
                        Me.Chart1.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.FastLine
                        Me.Chart1.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.FastLine
                        Me.Chart1.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart1.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        Me.Chart1.Series("Series1").IsValueShownAsLabel = True
                        Me.Chart1.ChartAreas("Default").AxisX.IsMarginVisible = True
                        Me.Chart1.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Me.title1.Text = "3D FastLine chart."

                    Case "Column"
                        ' Column is the only vertical-bar case and the second, after Bar, that
                        ' resets DrawingStyle.
                        Me.Chart1.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Column
                        Me.Chart1.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Column
                        ' Column also reads DrawingStyle, so without this reset a Cylinder choice
                        ' followed by Column would draw cylindrical columns.
                        Me.Chart1.Series("Series1")("DrawingStyle") = "Default"
                        Me.Chart1.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart1.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        Me.Chart1.Series("Series1").IsValueShownAsLabel = True
                        Me.Chart1.ChartAreas("Default").AxisX.IsMarginVisible = True
                        Me.Chart1.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Me.title1.Text = "3D Column chart."
                End Select

                ' The string "true" converts implicitly to Boolean True. Series1 is listed in its
                ' legend for every chart type, including types whose case set nothing
                ' legend-related.
                Me.Chart1.Series("Series1").IsVisibleInLegend = ("true")
                ' Indexing is forced here for every type, so Series1 points are placed at
                ' positions 1, 2, 3 in series order. This makes the sort below change what is
                ' drawn, not just the internal order.
                Me.Chart1.Series("Series1").IsXValueIndexed = True
                ' DataManipulator.Sort reorders Series1's points by their first Y value, smallest
                ' first. For example, Y values 40, 10, 25 end up as 10, 25, 40 at index positions
                ' 1, 2, 3. Series2 is neither sorted nor indexed here.
                Me.Chart1.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")

                ' Size is in pixels. These lines only style the X scrollbar and do not zoom the
                ' axis, so the bar appears only while the axis view is zoomed.
                Me.Chart1.ChartAreas("Default").AxisX.ScrollBar.Size = 15
                Me.Chart1.ChartAreas("Default").AxisX.ScrollBar.ButtonStyle = ScrollBarButtonStyles.SmallScroll
                Me.Chart1.ChartAreas("Default").AxisX.ScrollBar.BackColor = System.Drawing.Color.LightGray

                ' The Y-axis scrollbar gets the same 15-pixel size, small-scroll buttons and light
                ' grey background, so both bars match when the view is zoomed.
                Me.Chart1.ChartAreas("Default").AxisY.ScrollBar.Size = 15
                Me.Chart1.ChartAreas("Default").AxisY.ScrollBar.ButtonStyle = ScrollBarButtonStyles.SmallScroll
                Me.Chart1.ChartAreas("Default").AxisY.ScrollBar.BackColor = System.Drawing.Color.LightGray

            Catch ex As Exception

            End Try

        ElseIf Me.Cbo_LoadTab.SelectedItem.ToString() = "Quarter-1" Then

            ' The Quarter-1 branch repeats the All branch against Chart2; the cursor, progress bar
            ' and swallowed exceptions behave the same way, but only Chart2 is changed.
            Try
                Me.Cursor = Cursors.WaitCursor
                Call STartProgressBar()

                ' Chart2's restyle is driven by the same lstChartType text; any case label added
                ' to one tab's Select Case is missing from the other five until it is copied
                ' there.
                Select Case Me.lstChartType.Text
                    Case "Bar"
                        Me.Chart2.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Bar
                        Me.Chart2.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Bar
                        ' Clears a Cylinder style that an earlier choice may have left on Chart2's
                        ' Series1, since both choices share the Bar chart type.
                        Me.Chart2.Series("Series1")("DrawingStyle") = "Default"
                        Me.Chart2.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        ' Indexed placement lets the tail's sort fix the bar order on Chart2; the
                        ' tail sets this again for all types.
                        Me.Chart2.Series("Series1").IsXValueIndexed = True
                        Me.Chart2.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        ' Writing the caption from the Quarter-1 branch overwrites whatever
                        ' caption another tab set, because all tabs share title1.
                        Me.title1.Text = "3D Bar chart."
                        Me.Chart2.ChartAreas("Default").AxisX.IsMarginVisible = False
                        ' Forces right-angle axes on Chart2, undoing perspective set by Range or
                        ' SplineRange; 3D is drawn only if Enable3D was already on.
                        Me.Chart2.ChartAreas("Default").Area3DStyle.IsRightAngleAxes = True

                    Case "Cylinder"
                        ' Cylinder on Chart2 keeps SeriesChartType.Bar; the look change comes only
                        ' from the DrawingStyle key written last in this case.
                        Me.Chart2.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Bar
                        Me.Chart2.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Bar


                        Me.Chart2.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart2.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        Me.title1.Text = "3D Cylinder chart."
                        Me.Chart2.ChartAreas("Default").AxisX.IsMarginVisible = False
                        Me.Chart2.ChartAreas("Default").Area3DStyle.IsRightAngleAxes = True
                        ' Written after the axis settings but before the tail, so the tail's sort
                        ' and indexing apply to the cylindrical bars too.
                        Me.Chart2.Series("Series1")("DrawingStyle") = "Cylinder"

                    Case "Point"
                        ' Point on Chart2 sets marker size and shape on Series1 only; Series2
                        ' keeps its default markers.
                        Me.Chart2.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Point
                        Me.Chart2.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Point

                        Me.Chart2.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart2.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        Me.Chart2.Series("Series1").IsValueShownAsLabel = True
                        ' Adds or replaces only the LabelStyle key, leaving other custom keys on
                        ' Chart2's Series1 in place.
                        Me.Chart2.Series("Series1")("LabelStyle") = "Center"
                        Dim lstSize As Short
                        ' "6" from the list becomes marker size 6. Text that is not a number, or a
                        ' number above 32767 once narrowed to Short, throws and skips the rest of
                        ' the Chart2 branch.
                        lstSize = CInt(Me.LstDoughNutRadius.SelectedItem.ToString())
                        Me.Chart2.Series("Series1").MarkerSize = lstSize
                        Dim LabelStyle As Integer
                        ' Case-insensitive match of the selected marker name. Circle 2, Cross 5,
                        ' Square 1, Diamond 3 and Triangle 4 are the MarkerStyle enumeration
                        ' values; an unmatched name leaves 0 (None).
                        If Me.lstLabelStyle.SelectedItem = "MarkerStyle.Circle" Then
                            LabelStyle = 2
                        ElseIf Me.lstLabelStyle.SelectedItem = "MarkerStyle.Cross" Then
                            LabelStyle = 5
                        ElseIf Me.lstLabelStyle.SelectedItem = "MarkerStyle.Square" Then
                            LabelStyle = 1
                        ElseIf Me.lstLabelStyle.SelectedItem = "MarkerStyle.Diamond" Then
                            LabelStyle = 3
                        ElseIf Me.lstLabelStyle.SelectedItem = "MarkerStyle.Triangle" Then
                            LabelStyle = 4
                        End If
                        Me.Chart2.Series("Series1").MarkerStyle = LabelStyle
                        ' Enables 3D on Chart2's Default area for this and every later choice,
                        ' since no case turns it off.
                        Me.Chart2.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Me.title1.Text = "3D Point chart."

                    Case "Bubble"

                        ' Bubble on Chart2 uses the same marker mapping and size list as Point,
                        ' but the size goes into BubbleMaxSize instead of MarkerSize.
                        Me.Chart2.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Bubble
                        Me.Chart2.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Bubble

                        Me.Chart2.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart2.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                        Dim LabelStyle1 As Integer
                        ' Same five-name mapping as Point; "MarkerStyle.Diamond" yields 3, and any
                        ' other text yields 0.
                        If Me.lstLabelStyle.SelectedItem = "MarkerStyle.Circle" Then
                            LabelStyle1 = 2
                        ElseIf Me.lstLabelStyle.SelectedItem = "MarkerStyle.Cross" Then
                            LabelStyle1 = 5
                        ElseIf Me.lstLabelStyle.SelectedItem = "MarkerStyle.Square" Then
                            LabelStyle1 = 1
                        ElseIf Me.lstLabelStyle.SelectedItem = "MarkerStyle.Diamond" Then
                            LabelStyle1 = 3
                        ElseIf Me.lstLabelStyle.SelectedItem = "MarkerStyle.Triangle" Then
                            LabelStyle1 = 4
                        End If
                        Me.Chart2.Series("Series1").MarkerStyle = LabelStyle1

                        Dim lstSize As Short
                        ' The list text is parsed and narrowed to Short before being stored as
                        ' text again below; for example, "20" goes to 20 and is stored as "20".
                        lstSize = CInt(Me.LstDoughNutRadius.SelectedItem.ToString())
                        ' BubbleMaxSize caps the largest bubble at this percentage of the chart
                        ' area; values outside what the library accepts are not checked here.
                        Me.Chart2.Series("Series1")("BubbleMaxSize") = CInt(lstSize)
                        ' Labels, when shown, display bubble sizes instead of Y values on Chart2.
                        Me.Chart2.Series("Series1")("BubbleUseSizeForLabel") = "true"

                        Me.Chart2.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Me.title1.Text = "3D Bubble chart."

                    Case "Line"
                        ' Line on Chart2 turns point labels on; they stay on for every later type,
                        ' because no case turns them off.
                        Me.Chart2.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
                        Me.Chart2.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
                        Me.Chart2.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart2.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        Me.Chart2.Series("Series1").IsValueShownAsLabel = True
                        ' A visible margin keeps the first and last line points and their labels
                        ' inside Chart2's plot area.
                        Me.Chart2.ChartAreas("Default").AxisX.IsMarginVisible = True
                        Me.Chart2.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Me.title1.Text = "3D Line chart."

                    Case "Spline"
                        ' Spline on Chart2 writes no tension key, so it uses any tension left by a
                        ' previous SplineArea or SplineRange choice, or the library default.
                        Me.Chart2.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
                        Me.Chart2.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
                        Me.Chart2.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart2.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        Me.Chart2.Series("Series1").IsValueShownAsLabel = True
                        Me.Chart2.ChartAreas("Default").AxisX.IsMarginVisible = True
                        Me.Chart2.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Me.title1.Text = "3D Spline chart."

                    Case "Area"
                        ' Area on Chart2 sets LineTension and then replaces the custom-property
                        ' set below, leaving only ShowMarkerLines.
                        Me.Chart2.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Area
                        Me.Chart2.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Area

                        Me.Chart2.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart2.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        ' Cleared by the CustomProperties assignment three lines down, since that
                        ' string does not include LineTension.
                        Me.Chart2.Series("Series1")("LineTension") = "0.6"
                        Me.Chart2.ChartAreas("Default").AxisX.IsMarginVisible = False
                        Me.Chart2.ChartAreas("Default").Area3DStyle.Enable3D = True
                        ' Replacing the whole string removes every custom key on Chart2's Series1,
                        ' such as DrawingStyle or PieLabelStyle from earlier choices, except
                        ' ShowMarkerLines.
                        Me.Chart2.Series("Series1").CustomProperties = "ShowMarkerLines=true"
                        Me.title1.Text = "3D Area chart."

                    Case "SplineArea"
                        Me.Chart2.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.SplineArea
                        Me.Chart2.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.SplineArea

                        Me.Chart2.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart2.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        Me.Chart2.Series("Series1")("LineTension") = "0.6"
                        Me.Chart2.ChartAreas("Default").AxisX.IsMarginVisible = False
                        Me.Chart2.ChartAreas("Default").Area3DStyle.Enable3D = True
                        ' Including LineTension=0.6 in the replacement string is what keeps the
                        ' smoothing on Chart2; all other earlier keys are dropped.
                        Me.Chart2.Series("Series1").CustomProperties = "LineTension=0.6,ShowMarkerLines=true"
                        Me.title1.Text = "3D SplineArea chart."

                    Case "Doughnut"
                        ' Doughnut on Chart2 writes the label style and hole size as raw list
                        ' text; neither is validated.
                        Me.Chart2.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Doughnut
                        Me.Chart2.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Doughnut
                        Me.Chart2.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart2.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        Dim lstvalue As String
                        ' lstLabelStyle must hold pie label style names while Doughnut or Pie is
                        ' chosen, because its text is stored directly.
                        lstvalue = Me.lstLabelStyle.SelectedItem.ToString()
                        Me.Chart2.Series("Series1")("PieLabelStyle") = lstvalue
                        Dim lstSize As String
                        ' The radius list text is stored unparsed, so "60" is written as "60" and
                        ' read by the library as a 60 percent hole.
                        lstSize = Me.LstDoughNutRadius.SelectedItem.ToString()
                        Me.Chart2.Series("Series1")("DoughnutRadius") = lstSize
                        Me.Chart2.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Me.title1.Text = "3D Doughnut chart."

                    Case "Pie"

                        ' Same-column warning for Chart2: the box is shown, and the pie is still
                        ' built from that column.
                        If Me.CboXAxis.SelectedItem.ToString() = Me.CboYAxis.SelectedItem.ToString() Then
                            MessageBox.Show("", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                        Me.Chart2.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Pie
                        Me.Chart2.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Pie
                        Me.Chart2.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart2.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        Dim PieLabel As String
                        PieLabel = Me.lstLabelStyle.SelectedItem.ToString()
                        ' Pie reuses the PieLabelStyle key that Doughnut writes, so the same
                        ' label-style text applies to both.
                        Me.Chart2.Series("Series1")("PieLabelStyle") = PieLabel
                        Me.Chart2.Series("Series1").IsValueShownAsLabel = True
                        ' Legend2 is created on Chart2 only the first time Pie is chosen for this
                        ' tab; later Pie choices find it by name and reuse it.
                        If Me.Chart2.Legends.IndexOf("Legend2") < 0 Then Me.Chart2.Legends.Add(New Legend("Legend2"))
                        Me.Chart2.Legends("Legend2").DockedToChartArea = "Default"
                        ' Chart2's Series1 stays attached to Legend2 after any later type change,
                        ' since nothing reassigns Legend.
                        Me.Chart2.Series("Series1").Legend = "Legend2"
                        Me.Chart2.Series("Series1").IsVisibleInLegend = True
                        Me.Chart2.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Me.title1.Text = "3D Pie chart."

                    Case "Polar"

                        ' Polar on Chart2 maps the three lists to PolarDrawingStyle,
                        ' AreaDrawingStyle and CircularLabelsStyle, in that order.
                        Me.Chart2.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Polar
                        Me.Chart2.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Polar
                        Me.Chart2.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart2.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        Dim lstvalue As String
                        lstvalue = Me.lstLabelStyle.SelectedItem.ToString()
                        ' Stored verbatim; a name the library does not recognise for this key is
                        ' not rejected here.
                        Me.Chart2.Series("Series1")("PolarDrawingStyle") = lstvalue
                        Dim lstSize As String
                        lstSize = Me.LstDoughNutRadius.SelectedItem.ToString()
                        ' A style name taken from the list usually used for sizes; it sets how the
                        ' circular plot area outline is drawn.
                        Me.Chart2.Series("Series1")("AreaDrawingStyle") = lstSize
                        Dim lstCircularstyle As String
                        lstCircularstyle = Me.lstDrawingStyle.SelectedItem.ToString()
                        ' The drawing-style list chooses the circular label orientation on Chart2.
                        Me.Chart2.Series("Series1")("CircularLabelsStyle") = lstCircularstyle
                        Me.Chart2.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Me.title1.Text = "3D Polar chart."

                    Case "Radar"

                        ' Radar on Chart2 differs from Polar only in the key name used for the
                        ' drawing style.
                        Me.Chart2.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Radar
                        Me.Chart2.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Radar
                        Me.Chart2.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart2.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        Dim lstvalue As String
                        lstvalue = Me.lstLabelStyle.SelectedItem.ToString()
                        Me.Chart2.Series("Series1")("RadarDrawingStyle") = lstvalue
                        Dim lstSize As String
                        lstSize = Me.LstDoughNutRadius.SelectedItem.ToString()
                        ' Shared key with Polar, so switching Polar to Radar on Chart2 keeps the
                        ' same area outline style.
                        Me.Chart2.Series("Series1")("AreaDrawingStyle") = lstSize
                        Dim lstCircularstyle As String
                        lstCircularstyle = Me.lstDrawingStyle.SelectedItem.ToString()
                        Me.Chart2.Series("Series1")("CircularLabelsStyle") = lstCircularstyle
                        Me.Chart2.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Me.title1.Text = "3D Radar chart."

                    Case "Funnel"
                        ' Funnel on Chart2 reads the label-style list, the radius list, Funnel1
                        ' and the drawing-style list, each for a funnel-specific key.
                        Me.Chart2.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Funnel
                        Me.Chart2.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Funnel
                        Me.Chart2.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart2.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        Me.Chart2.Series("Series1").IsValueShownAsLabel = True
                        Dim lstvalue As String
                        lstvalue = Me.lstLabelStyle.SelectedItem.ToString()
                        ' FunnelStyle comes straight from the label-style list text.
                        Me.Chart2.Series("Series1")("FunnelStyle") = lstvalue
                        Dim lstSize As String
                        lstSize = Me.LstDoughNutRadius.SelectedItem.ToString()
                        ' FunnelLabelStyle takes its placement name from the list that other types
                        ' read as a size.
                        Me.Chart2.Series("Series1")("FunnelLabelStyle") = lstSize
                        Me.Chart2.Series("Series1")("FunnelOutsideLabelPlacement") = "Left"
                        ' Half-to-even rounding applies: a Funnel1 value of 1.5 becomes 2, while
                        ' 0.5 becomes 0.
                        Dim pd As Integer = Convert.ToInt32(Funnel1.Value)
                        Me.Chart2.Series("Series1")("FunnelPointGap") = CStr(pd)
                        ' Each segment is kept at least 1 high, so tiny Y values still show in
                        ' Chart2's funnel.
                        Me.Chart2.Series("Series1")("FunnelMinPointHeight") = "1"
                        Me.Chart2.ChartAreas("Default").Area3DStyle.Enable3D = True
                        ' The rotation angle matters only in 3D; Enable3D is switched on just
                        ' before.
                        Me.Chart2.Series("Series1")("Funnel3DRotationAngle") = "7"
                        Dim lstCircularstyle As String
                        lstCircularstyle = Me.lstDrawingStyle.SelectedItem.ToString()
                        ' The drawing-style list decides Funnel3DDrawingStyle for Chart2.
                        Me.Chart2.Series("Series1")("Funnel3DDrawingStyle") = lstCircularstyle
                        Me.title1.Text = "3D Funnel chart."

                    Case "Pyramid"

                        ' Pyramid on Chart2 follows the Funnel sequence with Pyramid key names and
                        ' a fixed PyramidStyle.
                        Me.Chart2.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Pyramid
                        Me.Chart2.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Pyramid
                        Me.Chart2.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart2.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        Me.Chart2.Series("Series1").IsValueShownAsLabel = True
                        ' This fixed text is written on every Pyramid choice and survives later
                        ' type changes until a CustomProperties replacement clears it.
                        Me.Chart2.Series("Series1")("PyramidStyle") = "YIsHeight"
                        Dim lstvalue As String
                        lstvalue = Me.lstLabelStyle.SelectedItem.ToString()
                        ' PyramidValueType is taken from the label-style list without validation.
                        Me.Chart2.Series("Series1")("PyramidValueType") = lstvalue
                        Dim lstSize As String
                        lstSize = Me.LstDoughNutRadius.SelectedItem.ToString()
                        Me.Chart2.Series("Series1")("PyramidLabelStyle") = lstSize
                        Me.Chart2.Series("Series1")("PyramidOutsideLabelPlacement") = "Left"
                        ' Rounded with Convert.ToInt32 and written as text; for example, 3.0 gives
                        ' "3".
                        Dim pd As Integer = Convert.ToInt32(Funnel1.Value)
                        Me.Chart2.Series("Series1")("PyramidPointGap") = CStr(pd)
                        Me.Chart2.Series("Series1")("PyramidMinPointHeight") = "1"
                        Me.Chart2.ChartAreas("Default").Area3DStyle.Enable3D = True
                        ' Rotation of 7 degrees for Chart2's 3D pyramid; it has no visible effect
                        ' while 3D is off, but 3D is turned on just above.
                        Me.Chart2.Series("Series1")("Pyramid3DRotationAngle") = "7"
                        Dim lstCircularstyle As String
                        lstCircularstyle = Me.lstDrawingStyle.SelectedItem.ToString()
                        Me.Chart2.Series("Series1")("Pyramid3DDrawingStyle") = lstCircularstyle
                        Me.title1.Text = "3D Pyramid chart."

                    Case "Range"
                        ' Range on Chart2 changes lighting, perspective and axis angles that
                        ' persist after the user picks another type.
                        Me.Chart2.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Range
                        Me.Chart2.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Range
                        Me.Chart2.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart2.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        ' Cleared by the CustomProperties replacement below, because that string
                        ' lacks LineTension.
                        Me.Chart2.Series("Series1")("LineTension") = "0.5"
                        Me.Chart2.ChartAreas("Default").AxisX.IsMarginVisible = False
                        ' Only ShowMarkerLines survives on Chart2's Series1 after this
                        ' replacement; every other custom key is dropped.
                        Me.Chart2.Series("Series1").CustomProperties = "ShowMarkerLines = true"
                        Me.Chart2.ChartAreas("Default").Area3DStyle.Enable3D = True
                        ' Simplistic lighting stays on Chart2's Default area for all later
                        ' choices, since no case sets LightStyle again.
                        Me.Chart2.ChartAreas("Default").Area3DStyle.LightStyle = LightStyle.Simplistic
                        ' A 10 percent perspective applies only because right-angle axes are
                        ' turned off on the next line.
                        Me.Chart2.ChartAreas("Default").Area3DStyle.Perspective = 10
                        ' Left False after this choice until Bar or Cylinder sets it True on
                        ' Chart2.
                        Me.Chart2.ChartAreas("Default").Area3DStyle.IsRightAngleAxes = False
                        Me.title1.Text = "3D Range chart."

                    Case "SplineRange"
                        ' SplineRange on Chart2 mirrors Range with a smoothing-aware
                        ' custom-property string.
                        Me.Chart2.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.SplineRange
                        Me.Chart2.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.SplineRange
                        Me.Chart2.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart2.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        Me.Chart2.Series("Series1")("LineTension") = "0.5"
                        Me.Chart2.ChartAreas("Default").AxisX.IsMarginVisible = False
                        ' Keeps LineTension=0.5 through the replacement; all other custom keys on
                        ' Chart2's Series1 are removed.
                        Me.Chart2.Series("Series1").CustomProperties = "LineTension=0.5,ShowMarkerLines = true"
                        Me.Chart2.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Me.Chart2.ChartAreas("Default").Area3DStyle.LightStyle = LightStyle.Simplistic
                        Me.Chart2.ChartAreas("Default").Area3DStyle.Perspective = 10
                        Me.Chart2.ChartAreas("Default").Area3DStyle.IsRightAngleAxes = False
                        Me.title1.Text = "3D SplineRange chart."

                    Case "StepLine"
                        ' StepLine on Chart2 sets only type, labels, margin and 3D, like Line.
                        Me.Chart2.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.StepLine
                        Me.Chart2.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.StepLine
                        Me.Chart2.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart2.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        Me.Chart2.Series("Series1").IsValueShownAsLabel = True
                        Me.Chart2.ChartAreas("Default").AxisX.IsMarginVisible = True
                        Me.Chart2.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Me.title1.Text = "3D StepLine chart."

                    Case "FastLine"
                        ' FastLine on Chart2 follows the Line pattern with its own caption.
                        Me.Chart2.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.FastLine
                        Me.Chart2.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.FastLine
                        Me.Chart2.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart2.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        Me.Chart2.Series("Series1").IsValueShownAsLabel = True
                        Me.Chart2.ChartAreas("Default").AxisX.IsMarginVisible = True
                        Me.Chart2.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Me.title1.Text = "3D FastLine chart."

                    Case "Column"
                        ' Column on Chart2 resets DrawingStyle so an earlier Cylinder style does
                        ' not carry over to the columns.
                        Me.Chart2.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Column
                        Me.Chart2.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Column
                        ' Without this reset, Cylinder followed by Column on Chart2 would keep
                        ' cylindrical columns.
                        Me.Chart2.Series("Series1")("DrawingStyle") = "Default"
                        Me.Chart2.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart2.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        Me.Chart2.Series("Series1").IsValueShownAsLabel = True
                        Me.Chart2.ChartAreas("Default").AxisX.IsMarginVisible = True
                        Me.Chart2.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Me.title1.Text = "3D Column chart."
                End Select

                ' Converts "true" to True and lists Chart2's Series1 in its legend whichever type
                ' ran.
                Me.Chart2.Series("Series1").IsVisibleInLegend = ("true")
                ' Forces index-based X placement on Chart2 so the sort below sets the visual
                ' order.
                Me.Chart2.Series("Series1").IsXValueIndexed = True
                ' Sorts Chart2's Series1 by Y ascending; Y values 7, 3, 5 are drawn as 3, 5, 7 at
                ' positions 1, 2, 3. Series2 is left unsorted.
                Me.Chart2.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")

                ' Styles Chart2's X scrollbar only; it becomes visible only while the axis view is
                ' zoomed.
                Me.Chart2.ChartAreas("Default").AxisX.ScrollBar.Size = 15
                Me.Chart2.ChartAreas("Default").AxisX.ScrollBar.ButtonStyle = ScrollBarButtonStyles.SmallScroll
                Me.Chart2.ChartAreas("Default").AxisX.ScrollBar.BackColor = System.Drawing.Color.LightGray

                ' Gives Chart2's Y scrollbar the same size, button style and colour as the X
                ' scrollbar.
                Me.Chart2.ChartAreas("Default").AxisY.ScrollBar.Size = 15
                Me.Chart2.ChartAreas("Default").AxisY.ScrollBar.ButtonStyle = ScrollBarButtonStyles.SmallScroll
                Me.Chart2.ChartAreas("Default").AxisY.ScrollBar.BackColor = System.Drawing.Color.LightGray

            Catch ex As Exception

            End Try

        ElseIf Me.Cbo_LoadTab.SelectedItem.ToString() = "Quarter-2" Then

            ' The Quarter-2 branch applies the same sequence to Chart3, with the same swallowed
            ' exceptions and the cursor restored at the end of the method.
            Try
                Me.Cursor = Cursors.WaitCursor
                Call STartProgressBar()

                ' The type choice is matched case-insensitively with no Case Else; an unknown text
                ' leaves Chart3's type unchanged but still runs the tail.
                Select Case Me.lstChartType.Text
                    Case "Bar"
                        Me.Chart3.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Bar
                        Me.Chart3.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Bar
                        ' Resets a Cylinder DrawingStyle on Chart3's Series1 so Bar draws
                        ' rectangular bars.
                        Me.Chart3.Series("Series1")("DrawingStyle") = "Default"
                        Me.Chart3.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        ' Indexed X lets the ascending sort in the tail order Chart3's bars by
                        ' value.
                        Me.Chart3.Series("Series1").IsXValueIndexed = True
                        Me.Chart3.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        ' title1 is shared, so restyling Chart3 replaces any caption another tab
                        ' set.
                        Me.title1.Text = "3D Bar chart."
                        Me.Chart3.ChartAreas("Default").AxisX.IsMarginVisible = False
                        ' Right-angle axes on Chart3 cancel any perspective from Range or
                        ' SplineRange; 3D depends on Enable3D already being on.
                        Me.Chart3.ChartAreas("Default").Area3DStyle.IsRightAngleAxes = True

                    Case "Cylinder"
                        ' Cylinder on Chart3 is the Bar type plus a cylinder DrawingStyle.
                        Me.Chart3.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Bar
                        Me.Chart3.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Bar


                        ' Bound columns come from the combo selections; Chart3's Series2 gets no
                        ' members here.
                        Me.Chart3.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart3.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        Me.title1.Text = "3D Cylinder chart."
                        Me.Chart3.ChartAreas("Default").AxisX.IsMarginVisible = False
                        Me.Chart3.ChartAreas("Default").Area3DStyle.IsRightAngleAxes = True
                        ' Bar chosen later on Chart3 resets this cylinder DrawingStyle.
                        Me.Chart3.Series("Series1")("DrawingStyle") = "Cylinder"

                    Case "Point"
                        ' Point on Chart3 derives marker size from the radius list and marker
                        ' shape from the label-style list.
                        Me.Chart3.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Point
                        Me.Chart3.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Point

                        Me.Chart3.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart3.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        Me.Chart3.Series("Series1").IsValueShownAsLabel = True
                        ' Only the LabelStyle key changes; other custom keys on Chart3's Series1
                        ' stay.
                        Me.Chart3.Series("Series1")("LabelStyle") = "Center"
                        Dim lstSize As Short
                        ' "10" becomes 10 after the Short narrowing; non-numeric or over-range
                        ' text throws into the Catch and skips the rest of this branch.
                        lstSize = CInt(Me.LstDoughNutRadius.SelectedItem.ToString())
                        Me.Chart3.Series("Series1").MarkerSize = lstSize
                        Dim LabelStyle As Integer
                        ' Marker names match MarkerStyle values (Square 1 through Cross 5); an
                        ' unknown name gives 0, MarkerStyle.None, which hides the markers.
                        If Me.lstLabelStyle.SelectedItem = "MarkerStyle.Circle" Then
                            LabelStyle = 2
                        ElseIf Me.lstLabelStyle.SelectedItem = "MarkerStyle.Cross" Then
                            LabelStyle = 5
                        ElseIf Me.lstLabelStyle.SelectedItem = "MarkerStyle.Square" Then
                            LabelStyle = 1
                        ElseIf Me.lstLabelStyle.SelectedItem = "MarkerStyle.Diamond" Then
                            LabelStyle = 3
                        ElseIf Me.lstLabelStyle.SelectedItem = "MarkerStyle.Triangle" Then
                            LabelStyle = 4
                        End If
                        Me.Chart3.Series("Series1").MarkerStyle = LabelStyle
                        ' Turns 3D on for Chart3, and it stays on afterwards.
                        Me.Chart3.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Me.title1.Text = "3D Point chart."

                    Case "Bubble"

                        ' Bubble on Chart3 shares Point's marker mapping but stores the list
                        ' number as BubbleMaxSize.
                        Me.Chart3.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Bubble
                        Me.Chart3.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Bubble

                        Me.Chart3.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart3.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                        Dim LabelStyle1 As Integer
                        ' "MarkerStyle.Triangle" maps to 4; no match leaves 0.
                        If Me.lstLabelStyle.SelectedItem = "MarkerStyle.Circle" Then
                            LabelStyle1 = 2
                        ElseIf Me.lstLabelStyle.SelectedItem = "MarkerStyle.Cross" Then
                            LabelStyle1 = 5
                        ElseIf Me.lstLabelStyle.SelectedItem = "MarkerStyle.Square" Then
                            LabelStyle1 = 1
                        ElseIf Me.lstLabelStyle.SelectedItem = "MarkerStyle.Diamond" Then
                            LabelStyle1 = 3
                        ElseIf Me.lstLabelStyle.SelectedItem = "MarkerStyle.Triangle" Then
                            LabelStyle1 = 4
                        End If
                        Me.Chart3.Series("Series1").MarkerStyle = LabelStyle1

                        Dim lstSize As Short
                        ' Parsed and narrowed to Short; "15" gives 15, stored below as "15".
                        lstSize = CInt(Me.LstDoughNutRadius.SelectedItem.ToString())
                        ' Sets the largest bubble on Chart3 to that percentage of the chart area.
                        Me.Chart3.Series("Series1")("BubbleMaxSize") = CInt(lstSize)
                        ' Bubble-size values replace Y values in Chart3's point labels.
                        Me.Chart3.Series("Series1")("BubbleUseSizeForLabel") = "true"

                        Me.Chart3.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Me.title1.Text = "3D Bubble chart."

                    Case "Line"
                        ' Line on Chart3 turns labels and margin on and enables 3D; none of these
                        ' are undone by later choices except the margin.
                        Me.Chart3.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
                        Me.Chart3.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
                        Me.Chart3.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart3.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        Me.Chart3.Series("Series1").IsValueShownAsLabel = True
                        ' The margin keeps line ends and their labels inside Chart3's plot area.
                        Me.Chart3.ChartAreas("Default").AxisX.IsMarginVisible = True
                        Me.Chart3.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Me.title1.Text = "3D Line chart."

                    Case "Spline"
                        ' No tension key is set, so any LineTension left on Chart3's Series1 by an
                        ' earlier choice still applies.
                        Me.Chart3.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
                        Me.Chart3.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
                        Me.Chart3.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart3.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        Me.Chart3.Series("Series1").IsValueShownAsLabel = True
                        Me.Chart3.ChartAreas("Default").AxisX.IsMarginVisible = True
                        Me.Chart3.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Me.title1.Text = "3D Spline chart."

                    Case "Area"
                        ' Area on Chart3 writes a tension key that the following CustomProperties
                        ' replacement removes.
                        Me.Chart3.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Area
                        Me.Chart3.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Area

                        Me.Chart3.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart3.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        ' Removed again when CustomProperties is replaced below.
                        Me.Chart3.Series("Series1")("LineTension") = "0.6"
                        Me.Chart3.ChartAreas("Default").AxisX.IsMarginVisible = False
                        Me.Chart3.ChartAreas("Default").Area3DStyle.Enable3D = True
                        ' The whole custom set on Chart3's Series1 becomes just ShowMarkerLines,
                        ' so keys from earlier chart types are cleared.
                        Me.Chart3.Series("Series1").CustomProperties = "ShowMarkerLines=true"
                        Me.title1.Text = "3D Area chart."

                    Case "SplineArea"
                        Me.Chart3.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.SplineArea
                        Me.Chart3.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.SplineArea

                        Me.Chart3.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart3.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        Me.Chart3.Series("Series1")("LineTension") = "0.6"
                        Me.Chart3.ChartAreas("Default").AxisX.IsMarginVisible = False
                        Me.Chart3.ChartAreas("Default").Area3DStyle.Enable3D = True
                        ' Carries LineTension=0.6 inside the replacement so Chart3's spline area
                        ' stays smoothed.
                        Me.Chart3.Series("Series1").CustomProperties = "LineTension=0.6,ShowMarkerLines=true"
                        Me.title1.Text = "3D SplineArea chart."

                    Case "Doughnut"
                        ' Doughnut on Chart3 stores the label-style text and the radius text
                        ' without checking them.
                        Me.Chart3.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Doughnut
                        Me.Chart3.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Doughnut
                        Me.Chart3.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart3.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        Dim lstvalue As String
                        ' Label-style text goes straight into PieLabelStyle; a Nothing selection
                        ' throws and ends the branch.
                        lstvalue = Me.lstLabelStyle.SelectedItem.ToString()
                        Me.Chart3.Series("Series1")("PieLabelStyle") = lstvalue
                        Dim lstSize As String
                        ' Stored as given, so "40" becomes a 40 percent hole in Chart3's doughnut.
                        lstSize = Me.LstDoughNutRadius.SelectedItem.ToString()
                        Me.Chart3.Series("Series1")("DoughnutRadius") = lstSize
                        Me.Chart3.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Me.title1.Text = "3D Doughnut chart."

                    Case "Pie"

                        ' For Chart3, matching X and Y columns produce a notice and the pie is
                        ' still drawn from that column.
                        If Me.CboXAxis.SelectedItem.ToString() = Me.CboYAxis.SelectedItem.ToString() Then
                            MessageBox.Show("", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                        Me.Chart3.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Pie
                        Me.Chart3.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Pie
                        Me.Chart3.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart3.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        Dim PieLabel As String
                        PieLabel = Me.lstLabelStyle.SelectedItem.ToString()
                        ' Writes the same PieLabelStyle key as Doughnut.
                        Me.Chart3.Series("Series1")("PieLabelStyle") = PieLabel
                        Me.Chart3.Series("Series1").IsValueShownAsLabel = True
                        ' Legend2 is added to Chart3 once; later Pie choices skip the Add because
                        ' IndexOf finds it.
                        If Me.Chart3.Legends.IndexOf("Legend2") < 0 Then Me.Chart3.Legends.Add(New Legend("Legend2"))
                        Me.Chart3.Legends("Legend2").DockedToChartArea = "Default"
                        ' Chart3's Series1 keeps pointing at Legend2 from here on, whatever type
                        ' is chosen next.
                        Me.Chart3.Series("Series1").Legend = "Legend2"
                        Me.Chart3.Series("Series1").IsVisibleInLegend = True
                        Me.Chart3.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Me.title1.Text = "3D Pie chart."

                    Case "Polar"

                        ' Polar on Chart3 turns the three lists into drawing style, area style and
                        ' circular label style.
                        Me.Chart3.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Polar
                        Me.Chart3.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Polar
                        Me.Chart3.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart3.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        Dim lstvalue As String
                        lstvalue = Me.lstLabelStyle.SelectedItem.ToString()
                        ' The label-style text becomes PolarDrawingStyle verbatim.
                        Me.Chart3.Series("Series1")("PolarDrawingStyle") = lstvalue
                        Dim lstSize As String
                        lstSize = Me.LstDoughNutRadius.SelectedItem.ToString()
                        ' A style name, despite the list's use elsewhere as a size source.
                        Me.Chart3.Series("Series1")("AreaDrawingStyle") = lstSize
                        Dim lstCircularstyle As String
                        lstCircularstyle = Me.lstDrawingStyle.SelectedItem.ToString()
                        ' The drawing-style list sets the circular label orientation on Chart3.
                        Me.Chart3.Series("Series1")("CircularLabelsStyle") = lstCircularstyle
                        Me.Chart3.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Me.title1.Text = "3D Polar chart."

                    Case "Radar"

                        ' Radar on Chart3 is Polar with RadarDrawingStyle as the drawing-style
                        ' key.
                        Me.Chart3.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Radar
                        Me.Chart3.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Radar
                        Me.Chart3.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart3.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        Dim lstvalue As String
                        lstvalue = Me.lstLabelStyle.SelectedItem.ToString()
                        Me.Chart3.Series("Series1")("RadarDrawingStyle") = lstvalue
                        Dim lstSize As String
                        lstSize = Me.LstDoughNutRadius.SelectedItem.ToString()
                        ' AreaDrawingStyle is shared with Polar, so switching between the two
                        ' keeps the outline.
                        Me.Chart3.Series("Series1")("AreaDrawingStyle") = lstSize
                        Dim lstCircularstyle As String
                        lstCircularstyle = Me.lstDrawingStyle.SelectedItem.ToString()
                        Me.Chart3.Series("Series1")("CircularLabelsStyle") = lstCircularstyle
                        Me.Chart3.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Me.title1.Text = "3D Radar chart."

                    Case "Funnel"
                        ' Funnel on Chart3 builds its style from four controls and several fixed
                        ' values.
                        Me.Chart3.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Funnel
                        Me.Chart3.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Funnel
                        Me.Chart3.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart3.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        Me.Chart3.Series("Series1").IsValueShownAsLabel = True
                        Dim lstvalue As String
                        lstvalue = Me.lstLabelStyle.SelectedItem.ToString()
                        ' FunnelStyle is the label-style list text, unvalidated.
                        Me.Chart3.Series("Series1")("FunnelStyle") = lstvalue
                        Dim lstSize As String
                        lstSize = Me.LstDoughNutRadius.SelectedItem.ToString()
                        ' The radius list text supplies the funnel label placement.
                        Me.Chart3.Series("Series1")("FunnelLabelStyle") = lstSize
                        Me.Chart3.Series("Series1")("FunnelOutsideLabelPlacement") = "Left"
                        ' Funnel1's value is rounded to a whole number, half to even, before being
                        ' written as the point gap.
                        Dim pd As Integer = Convert.ToInt32(Funnel1.Value)
                        Me.Chart3.Series("Series1")("FunnelPointGap") = CStr(pd)
                        ' Keeps the smallest segment on Chart3's funnel at least 1 high.
                        Me.Chart3.Series("Series1")("FunnelMinPointHeight") = "1"
                        Me.Chart3.ChartAreas("Default").Area3DStyle.Enable3D = True
                        ' Rotation takes effect because Enable3D was set to True just above.
                        Me.Chart3.Series("Series1")("Funnel3DRotationAngle") = "7"
                        Dim lstCircularstyle As String
                        lstCircularstyle = Me.lstDrawingStyle.SelectedItem.ToString()
                        ' The drawing-style list chooses Chart3's 3D funnel drawing style.
                        Me.Chart3.Series("Series1")("Funnel3DDrawingStyle") = lstCircularstyle
                        Me.title1.Text = "3D Funnel chart."

                    Case "Pyramid"

                        ' Pyramid on Chart3 repeats the Funnel steps with Pyramid keys.
                        Me.Chart3.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Pyramid
                        Me.Chart3.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Pyramid
                        Me.Chart3.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart3.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        Me.Chart3.Series("Series1").IsValueShownAsLabel = True
                        ' Fixed pyramid style text, written on every Pyramid choice.
                        Me.Chart3.Series("Series1")("PyramidStyle") = "YIsHeight"
                        Dim lstvalue As String
                        lstvalue = Me.lstLabelStyle.SelectedItem.ToString()
                        ' PyramidValueType comes from the label-style list.
                        Me.Chart3.Series("Series1")("PyramidValueType") = lstvalue
                        Dim lstSize As String
                        lstSize = Me.LstDoughNutRadius.SelectedItem.ToString()
                        Me.Chart3.Series("Series1")("PyramidLabelStyle") = lstSize
                        Me.Chart3.Series("Series1")("PyramidOutsideLabelPlacement") = "Left"
                        ' Rounded half to even: 6.5 gives 6, 7.5 gives 8.
                        Dim pd As Integer = Convert.ToInt32(Funnel1.Value)
                        Me.Chart3.Series("Series1")("PyramidPointGap") = CStr(pd)
                        Me.Chart3.Series("Series1")("PyramidMinPointHeight") = "1"
                        Me.Chart3.ChartAreas("Default").Area3DStyle.Enable3D = True
                        ' A 7-degree rotation applies in 3D only, which is on.
                        Me.Chart3.Series("Series1")("Pyramid3DRotationAngle") = "7"
                        Dim lstCircularstyle As String
                        lstCircularstyle = Me.lstDrawingStyle.SelectedItem.ToString()
                        Me.Chart3.Series("Series1")("Pyramid3DDrawingStyle") = lstCircularstyle
                        Me.title1.Text = "3D Pyramid chart."

                    Case "Range"
                        ' Range on Chart3 sets lighting and perspective that remain after later
                        ' type changes.
                        Me.Chart3.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Range
                        Me.Chart3.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Range
                        Me.Chart3.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart3.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        ' Cleared by the CustomProperties replacement that follows.
                        Me.Chart3.Series("Series1")("LineTension") = "0.5"
                        Me.Chart3.ChartAreas("Default").AxisX.IsMarginVisible = False
                        ' Leaves only ShowMarkerLines on Chart3's Series1.
                        Me.Chart3.Series("Series1").CustomProperties = "ShowMarkerLines = true"
                        Me.Chart3.ChartAreas("Default").Area3DStyle.Enable3D = True
                        ' Simplistic lighting persists on Chart3 after this choice.
                        Me.Chart3.ChartAreas("Default").Area3DStyle.LightStyle = LightStyle.Simplistic
                        ' A 10 percent perspective becomes visible once right-angle axes are off.
                        Me.Chart3.ChartAreas("Default").Area3DStyle.Perspective = 10
                        ' Stays False until Bar or Cylinder sets it back on Chart3.
                        Me.Chart3.ChartAreas("Default").Area3DStyle.IsRightAngleAxes = False
                        Me.title1.Text = "3D Range chart."

                    Case "SplineRange"
                        ' SplineRange on Chart3 matches Range, except that tension is kept in the
                        ' replacement string.
                        Me.Chart3.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.SplineRange
                        Me.Chart3.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.SplineRange
                        Me.Chart3.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart3.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        Me.Chart3.Series("Series1")("LineTension") = "0.5"
                        Me.Chart3.ChartAreas("Default").AxisX.IsMarginVisible = False
                        ' LineTension=0.5 survives here; every other custom key is dropped.
                        Me.Chart3.Series("Series1").CustomProperties = "LineTension=0.5,ShowMarkerLines = true"
                        Me.Chart3.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Me.Chart3.ChartAreas("Default").Area3DStyle.LightStyle = LightStyle.Simplistic
                        Me.Chart3.ChartAreas("Default").Area3DStyle.Perspective = 10
                        Me.Chart3.ChartAreas("Default").Area3DStyle.IsRightAngleAxes = False
                        Me.title1.Text = "3D SplineRange chart."

                    Case "StepLine"
                        ' StepLine on Chart3 follows the Line settings.
                        Me.Chart3.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.StepLine
                        Me.Chart3.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.StepLine
                        Me.Chart3.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart3.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        Me.Chart3.Series("Series1").IsValueShownAsLabel = True
                        Me.Chart3.ChartAreas("Default").AxisX.IsMarginVisible = True
                        Me.Chart3.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Me.title1.Text = "3D StepLine chart."

                    Case "FastLine"
                        ' FastLine on Chart3 follows the Line settings.
                        Me.Chart3.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.FastLine
                        Me.Chart3.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.FastLine
                        Me.Chart3.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart3.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        Me.Chart3.Series("Series1").IsValueShownAsLabel = True
                        Me.Chart3.ChartAreas("Default").AxisX.IsMarginVisible = True
                        Me.Chart3.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Me.title1.Text = "3D FastLine chart."

                    Case "Column"
                        ' Column on Chart3 resets DrawingStyle so columns are rectangular.
                        Me.Chart3.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Column
                        Me.Chart3.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Column
                        ' Without this, a Cylinder style left on Series1 would make Chart3's
                        ' columns cylindrical.
                        Me.Chart3.Series("Series1")("DrawingStyle") = "Default"
                        Me.Chart3.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart3.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        Me.Chart3.Series("Series1").IsValueShownAsLabel = True
                        Me.Chart3.ChartAreas("Default").AxisX.IsMarginVisible = True
                        Me.Chart3.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Me.title1.Text = "3D Column chart."
                End Select

                ' Lists Chart3's Series1 in its legend for every type; "true" converts to True.
                Me.Chart3.Series("Series1").IsVisibleInLegend = ("true")
                ' Index-based placement is forced on Chart3 so sorted order is what gets drawn.
                Me.Chart3.Series("Series1").IsXValueIndexed = True
                ' Ascending Y sort of Chart3's Series1; for example, 9, 2, 4 become 2, 4, 9.
                ' Series2 is untouched.
                Me.Chart3.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")

                ' X scrollbar styling on Chart3; it shows only while the axis is zoomed.
                Me.Chart3.ChartAreas("Default").AxisX.ScrollBar.Size = 15
                Me.Chart3.ChartAreas("Default").AxisX.ScrollBar.ButtonStyle = ScrollBarButtonStyles.SmallScroll
                Me.Chart3.ChartAreas("Default").AxisX.ScrollBar.BackColor = System.Drawing.Color.LightGray

                ' Y scrollbar styling on Chart3 matches the X bar.
                Me.Chart3.ChartAreas("Default").AxisY.ScrollBar.Size = 15
                Me.Chart3.ChartAreas("Default").AxisY.ScrollBar.ButtonStyle = ScrollBarButtonStyles.SmallScroll
                Me.Chart3.ChartAreas("Default").AxisY.ScrollBar.BackColor = System.Drawing.Color.LightGray

            Catch ex As Exception

            End Try

        ElseIf Me.Cbo_LoadTab.SelectedItem.ToString() = "Quarter-3" Then

            ' The Quarter-3 branch performs the same restyle on Chart4, inside its own Try.
            Try
                Me.Cursor = Cursors.WaitCursor
                Call STartProgressBar()

                ' An unmatched chart type skips straight to Chart4's common tail.
                Select Case Me.lstChartType.Text
                    Case "Bar"
                        Me.Chart4.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Bar
                        Me.Chart4.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Bar
                        ' Resets DrawingStyle on Chart4's Series1 so a prior Cylinder does not
                        ' persist under Bar.
                        Me.Chart4.Series("Series1")("DrawingStyle") = "Default"
                        Me.Chart4.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        ' Indexed X on Chart4 lets the tail's sort order the bars.
                        Me.Chart4.Series("Series1").IsXValueIndexed = True
                        Me.Chart4.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        ' Shared caption; the last tab restyled decides the text.
                        Me.title1.Text = "3D Bar chart."
                        Me.Chart4.ChartAreas("Default").AxisX.IsMarginVisible = False
                        ' Right-angle axes on Chart4 cancel earlier perspective; 3D is not turned
                        ' on here.
                        Me.Chart4.ChartAreas("Default").Area3DStyle.IsRightAngleAxes = True

                    Case "Cylinder"
                        ' Cylinder on Chart4 shares the Bar chart type and differs only in
                        ' DrawingStyle.
                        Me.Chart4.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Bar
                        Me.Chart4.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Bar


                        ' Only Series1 on Chart4 is bound to the chosen columns.
                        Me.Chart4.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart4.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        Me.title1.Text = "3D Cylinder chart."
                        Me.Chart4.ChartAreas("Default").AxisX.IsMarginVisible = False
                        Me.Chart4.ChartAreas("Default").Area3DStyle.IsRightAngleAxes = True
                        ' Chart4 drops this cylinder style if the user moves straight on to Bar.
                        Me.Chart4.Series("Series1")("DrawingStyle") = "Cylinder"

                    Case "Point"
                        ' Point on Chart4 takes marker size and shape from the lists.
                        Me.Chart4.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Point
                        Me.Chart4.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Point

                        Me.Chart4.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart4.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        Me.Chart4.Series("Series1").IsValueShownAsLabel = True
                        ' Replaces only the LabelStyle key on Chart4's Series1.
                        Me.Chart4.Series("Series1")("LabelStyle") = "Center"
                        Dim lstSize As Short
                        ' A list text of "5" gives marker size 5; invalid or over-range text ends
                        ' the branch in the Catch.
                        lstSize = CInt(Me.LstDoughNutRadius.SelectedItem.ToString())
                        Me.Chart4.Series("Series1").MarkerSize = lstSize
                        Dim LabelStyle As Integer
                        ' Text comparison of the marker name; the result is a MarkerStyle value,
                        ' or 0 (None) when nothing matches.
                        If Me.lstLabelStyle.SelectedItem = "MarkerStyle.Circle" Then
                            LabelStyle = 2
                        ElseIf Me.lstLabelStyle.SelectedItem = "MarkerStyle.Cross" Then
                            LabelStyle = 5
                        ElseIf Me.lstLabelStyle.SelectedItem = "MarkerStyle.Square" Then
                            LabelStyle = 1
                        ElseIf Me.lstLabelStyle.SelectedItem = "MarkerStyle.Diamond" Then
                            LabelStyle = 3
                        ElseIf Me.lstLabelStyle.SelectedItem = "MarkerStyle.Triangle" Then
                            LabelStyle = 4
                        End If
                        Me.Chart4.Series("Series1").MarkerStyle = LabelStyle
                        ' 3D on Chart4 is turned on and stays on.
                        Me.Chart4.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Me.title1.Text = "3D Point chart."

                    Case "Bubble"

                        ' Bubble on Chart4 reuses the Point mapping and writes the size as
                        ' BubbleMaxSize.
                        Me.Chart4.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Bubble
                        Me.Chart4.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Bubble

                        Me.Chart4.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart4.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                        Dim LabelStyle1 As Integer
                        ' "MarkerStyle.Square" gives 1; unmatched text gives 0.
                        If Me.lstLabelStyle.SelectedItem = "MarkerStyle.Circle" Then
                            LabelStyle1 = 2
                        ElseIf Me.lstLabelStyle.SelectedItem = "MarkerStyle.Cross" Then
                            LabelStyle1 = 5
                        ElseIf Me.lstLabelStyle.SelectedItem = "MarkerStyle.Square" Then
                            LabelStyle1 = 1
                        ElseIf Me.lstLabelStyle.SelectedItem = "MarkerStyle.Diamond" Then
                            LabelStyle1 = 3
                        ElseIf Me.lstLabelStyle.SelectedItem = "MarkerStyle.Triangle" Then
                            LabelStyle1 = 4
                        End If
                        Me.Chart4.Series("Series1").MarkerStyle = LabelStyle1

                        Dim lstSize As Short
                        ' Parsed and narrowed to Short; over-range values throw before anything is
                        ' stored.
                        lstSize = CInt(Me.LstDoughNutRadius.SelectedItem.ToString())
                        ' Stored as text; a value of 25 caps Chart4's largest bubble at 25 percent
                        ' of the chart area.
                        Me.Chart4.Series("Series1")("BubbleMaxSize") = CInt(lstSize)
                        ' Chart4's labels show bubble sizes instead of Y values.
                        Me.Chart4.Series("Series1")("BubbleUseSizeForLabel") = "true"

                        Me.Chart4.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Me.title1.Text = "3D Bubble chart."

                    Case "Line"
                        ' Line on Chart4 enables labels, the margin and 3D.
                        Me.Chart4.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
                        Me.Chart4.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
                        Me.Chart4.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart4.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        Me.Chart4.Series("Series1").IsValueShownAsLabel = True
                        ' The margin keeps Chart4's line ends off the axis edges.
                        Me.Chart4.ChartAreas("Default").AxisX.IsMarginVisible = True
                        Me.Chart4.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Me.title1.Text = "3D Line chart."

                    Case "Spline"
                        ' Spline on Chart4 relies on any tension already stored, since it writes
                        ' none.
                        Me.Chart4.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
                        Me.Chart4.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
                        Me.Chart4.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart4.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        Me.Chart4.Series("Series1").IsValueShownAsLabel = True
                        Me.Chart4.ChartAreas("Default").AxisX.IsMarginVisible = True
                        Me.Chart4.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Me.title1.Text = "3D Spline chart."

                    Case "Area"
                        ' Area on Chart4 ends up with ShowMarkerLines as its only custom key.
                        Me.Chart4.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Area
                        Me.Chart4.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Area

                        Me.Chart4.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart4.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        ' Overwritten by the CustomProperties string a few lines down.
                        Me.Chart4.Series("Series1")("LineTension") = "0.6"
                        Me.Chart4.ChartAreas("Default").AxisX.IsMarginVisible = False
                        Me.Chart4.ChartAreas("Default").Area3DStyle.Enable3D = True
                        ' Replaces all custom keys on Chart4's Series1, clearing styles left by
                        ' earlier chart types.
                        Me.Chart4.Series("Series1").CustomProperties = "ShowMarkerLines=true"
                        Me.title1.Text = "3D Area chart."

                    Case "SplineArea"
                        Me.Chart4.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.SplineArea
                        Me.Chart4.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.SplineArea

                        Me.Chart4.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart4.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        Me.Chart4.Series("Series1")("LineTension") = "0.6"
                        Me.Chart4.ChartAreas("Default").AxisX.IsMarginVisible = False
                        Me.Chart4.ChartAreas("Default").Area3DStyle.Enable3D = True
                        ' Keeps LineTension=0.6 through the replacement on Chart4.
                        Me.Chart4.Series("Series1").CustomProperties = "LineTension=0.6,ShowMarkerLines=true"
                        Me.title1.Text = "3D SplineArea chart."

                    Case "Doughnut"
                        ' Doughnut on Chart4 passes list texts straight through as label style and
                        ' hole size.
                        Me.Chart4.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Doughnut
                        Me.Chart4.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Doughnut
                        Me.Chart4.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart4.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        Dim lstvalue As String
                        ' The label-style text is written unvalidated.
                        lstvalue = Me.lstLabelStyle.SelectedItem.ToString()
                        Me.Chart4.Series("Series1")("PieLabelStyle") = lstvalue
                        Dim lstSize As String
                        ' The hole size is taken as text, so "50" gives a 50 percent hole.
                        lstSize = Me.LstDoughNutRadius.SelectedItem.ToString()
                        Me.Chart4.Series("Series1")("DoughnutRadius") = lstSize
                        Me.Chart4.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Me.title1.Text = "3D Doughnut chart."

                    Case "Pie"

                        ' The same-column notice for Chart4 does not stop the pie from being
                        ' built.
                        If Me.CboXAxis.SelectedItem.ToString() = Me.CboYAxis.SelectedItem.ToString() Then
                            MessageBox.Show("", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                        Me.Chart4.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Pie
                        Me.Chart4.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Pie
                        Me.Chart4.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart4.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        Dim PieLabel As String
                        PieLabel = Me.lstLabelStyle.SelectedItem.ToString()
                        ' Shares PieLabelStyle with Doughnut.
                        Me.Chart4.Series("Series1")("PieLabelStyle") = PieLabel
                        Me.Chart4.Series("Series1").IsValueShownAsLabel = True
                        ' Legend2 is created once on Chart4 and reused afterwards.
                        If Me.Chart4.Legends.IndexOf("Legend2") < 0 Then Me.Chart4.Legends.Add(New Legend("Legend2"))
                        Me.Chart4.Legends("Legend2").DockedToChartArea = "Default"
                        ' Chart4's Series1 stays bound to Legend2 after later type changes.
                        Me.Chart4.Series("Series1").Legend = "Legend2"
                        Me.Chart4.Series("Series1").IsVisibleInLegend = True
                        Me.Chart4.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Me.title1.Text = "3D Pie chart."

                    Case "Polar"

                        ' Polar on Chart4 assigns the three lists to its three style keys.
                        Me.Chart4.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Polar
                        Me.Chart4.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Polar
                        Me.Chart4.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart4.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        Dim lstvalue As String
                        lstvalue = Me.lstLabelStyle.SelectedItem.ToString()
                        ' Drawing style is taken verbatim from the label-style list.
                        Me.Chart4.Series("Series1")("PolarDrawingStyle") = lstvalue
                        Dim lstSize As String
                        lstSize = Me.LstDoughNutRadius.SelectedItem.ToString()
                        ' Area outline style is taken from the radius list's text.
                        Me.Chart4.Series("Series1")("AreaDrawingStyle") = lstSize
                        Dim lstCircularstyle As String
                        lstCircularstyle = Me.lstDrawingStyle.SelectedItem.ToString()
                        ' The drawing-style list sets circular label orientation.
                        Me.Chart4.Series("Series1")("CircularLabelsStyle") = lstCircularstyle
                        Me.Chart4.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Me.title1.Text = "3D Polar chart."

                    Case "Radar"

                        ' Radar on Chart4 is Polar with the Radar key name.
                        Me.Chart4.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Radar
                        Me.Chart4.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Radar
                        Me.Chart4.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart4.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        Dim lstvalue As String
                        lstvalue = Me.lstLabelStyle.SelectedItem.ToString()
                        Me.Chart4.Series("Series1")("RadarDrawingStyle") = lstvalue
                        Dim lstSize As String
                        lstSize = Me.LstDoughNutRadius.SelectedItem.ToString()
                        ' Shared AreaDrawingStyle key with Polar.
                        Me.Chart4.Series("Series1")("AreaDrawingStyle") = lstSize
                        Dim lstCircularstyle As String
                        lstCircularstyle = Me.lstDrawingStyle.SelectedItem.ToString()
                        Me.Chart4.Series("Series1")("CircularLabelsStyle") = lstCircularstyle
                        Me.Chart4.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Me.title1.Text = "3D Radar chart."

                    Case "Funnel"
                        ' Funnel on Chart4 combines four control values with fixed placement,
                        ' height and rotation.
                        Me.Chart4.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Funnel
                        Me.Chart4.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Funnel
                        Me.Chart4.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart4.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        Me.Chart4.Series("Series1").IsValueShownAsLabel = True
                        Dim lstvalue As String
                        lstvalue = Me.lstLabelStyle.SelectedItem.ToString()
                        ' Funnel style from the label-style list.
                        Me.Chart4.Series("Series1")("FunnelStyle") = lstvalue
                        Dim lstSize As String
                        lstSize = Me.LstDoughNutRadius.SelectedItem.ToString()
                        ' Label placement from the radius list.
                        Me.Chart4.Series("Series1")("FunnelLabelStyle") = lstSize
                        Me.Chart4.Series("Series1")("FunnelOutsideLabelPlacement") = "Left"
                        ' Convert.ToInt32 rounds half to even before the gap is stored.
                        Dim pd As Integer = Convert.ToInt32(Funnel1.Value)
                        Me.Chart4.Series("Series1")("FunnelPointGap") = CStr(pd)
                        ' Minimum segment height of 1 on Chart4.
                        Me.Chart4.Series("Series1")("FunnelMinPointHeight") = "1"
                        Me.Chart4.ChartAreas("Default").Area3DStyle.Enable3D = True
                        ' Rotation used because 3D was enabled just above.
                        Me.Chart4.Series("Series1")("Funnel3DRotationAngle") = "7"
                        Dim lstCircularstyle As String
                        lstCircularstyle = Me.lstDrawingStyle.SelectedItem.ToString()
                        ' 3D funnel drawing style from the drawing-style list.
                        Me.Chart4.Series("Series1")("Funnel3DDrawingStyle") = lstCircularstyle
                        Me.title1.Text = "3D Funnel chart."

                    Case "Pyramid"

                        ' Pyramid on Chart4 mirrors Funnel with Pyramid keys.
                        Me.Chart4.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Pyramid
                        Me.Chart4.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Pyramid
                        Me.Chart4.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart4.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        Me.Chart4.Series("Series1").IsValueShownAsLabel = True
                        ' Fixed pyramid style, kept until a CustomProperties replacement clears
                        ' it.
                        Me.Chart4.Series("Series1")("PyramidStyle") = "YIsHeight"
                        Dim lstvalue As String
                        lstvalue = Me.lstLabelStyle.SelectedItem.ToString()
                        ' Value type from the label-style list.
                        Me.Chart4.Series("Series1")("PyramidValueType") = lstvalue
                        Dim lstSize As String
                        lstSize = Me.LstDoughNutRadius.SelectedItem.ToString()
                        Me.Chart4.Series("Series1")("PyramidLabelStyle") = lstSize
                        Me.Chart4.Series("Series1")("PyramidOutsideLabelPlacement") = "Left"
                        ' Gap rounded half to even and written as text.
                        Dim pd As Integer = Convert.ToInt32(Funnel1.Value)
                        Me.Chart4.Series("Series1")("PyramidPointGap") = CStr(pd)
                        Me.Chart4.Series("Series1")("PyramidMinPointHeight") = "1"
                        Me.Chart4.ChartAreas("Default").Area3DStyle.Enable3D = True
                        ' A 7-degree 3D rotation, active because Enable3D is on.
                        Me.Chart4.Series("Series1")("Pyramid3DRotationAngle") = "7"
                        Dim lstCircularstyle As String
                        lstCircularstyle = Me.lstDrawingStyle.SelectedItem.ToString()
                        Me.Chart4.Series("Series1")("Pyramid3DDrawingStyle") = lstCircularstyle
                        Me.title1.Text = "3D Pyramid chart."

                    Case "Range"
                        ' Range on Chart4 changes lighting, perspective and axis angles
                        ' persistently.
                        Me.Chart4.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Range
                        Me.Chart4.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Range
                        Me.Chart4.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart4.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        ' Cleared by the replacement string below.
                        Me.Chart4.Series("Series1")("LineTension") = "0.5"
                        Me.Chart4.ChartAreas("Default").AxisX.IsMarginVisible = False
                        ' Only ShowMarkerLines is left on Chart4's Series1.
                        Me.Chart4.Series("Series1").CustomProperties = "ShowMarkerLines = true"
                        Me.Chart4.ChartAreas("Default").Area3DStyle.Enable3D = True
                        ' Simplistic lighting remains after later type changes.
                        Me.Chart4.ChartAreas("Default").Area3DStyle.LightStyle = LightStyle.Simplistic
                        ' Perspective shows because right-angle axes are turned off next.
                        Me.Chart4.ChartAreas("Default").Area3DStyle.Perspective = 10
                        ' Stays False until Bar or Cylinder is chosen on Chart4.
                        Me.Chart4.ChartAreas("Default").Area3DStyle.IsRightAngleAxes = False
                        Me.title1.Text = "3D Range chart."

                    Case "SplineRange"
                        ' SplineRange on Chart4 keeps tension in its replacement string.
                        Me.Chart4.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.SplineRange
                        Me.Chart4.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.SplineRange
                        Me.Chart4.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart4.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        Me.Chart4.Series("Series1")("LineTension") = "0.5"
                        Me.Chart4.ChartAreas("Default").AxisX.IsMarginVisible = False
                        ' LineTension=0.5 survives; other keys are removed.
                        Me.Chart4.Series("Series1").CustomProperties = "LineTension=0.5,ShowMarkerLines = true"
                        Me.Chart4.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Me.Chart4.ChartAreas("Default").Area3DStyle.LightStyle = LightStyle.Simplistic
                        Me.Chart4.ChartAreas("Default").Area3DStyle.Perspective = 10
                        Me.Chart4.ChartAreas("Default").Area3DStyle.IsRightAngleAxes = False
                        Me.title1.Text = "3D SplineRange chart."

                    Case "StepLine"
                        ' StepLine on Chart4 uses the Line settings.
                        Me.Chart4.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.StepLine
                        Me.Chart4.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.StepLine
                        Me.Chart4.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart4.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        Me.Chart4.Series("Series1").IsValueShownAsLabel = True
                        Me.Chart4.ChartAreas("Default").AxisX.IsMarginVisible = True
                        Me.Chart4.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Me.title1.Text = "3D StepLine chart."

                    Case "FastLine"
                        ' FastLine on Chart4 uses the Line settings.
                        Me.Chart4.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.FastLine
                        Me.Chart4.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.FastLine
                        Me.Chart4.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart4.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        Me.Chart4.Series("Series1").IsValueShownAsLabel = True
                        Me.Chart4.ChartAreas("Default").AxisX.IsMarginVisible = True
                        Me.Chart4.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Me.title1.Text = "3D FastLine chart."

                    Case "Column"
                        ' Column on Chart4 resets DrawingStyle to avoid carrying over cylinders.
                        Me.Chart4.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Column
                        Me.Chart4.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Column
                        ' Without this reset, a Cylinder choice would leave Chart4's columns
                        ' cylindrical.
                        Me.Chart4.Series("Series1")("DrawingStyle") = "Default"
                        Me.Chart4.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart4.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        Me.Chart4.Series("Series1").IsValueShownAsLabel = True
                        Me.Chart4.ChartAreas("Default").AxisX.IsMarginVisible = True
                        Me.Chart4.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Me.title1.Text = "3D Column chart."
                End Select

                ' Chart4's Series1 is shown in its legend for every type.
                Me.Chart4.Series("Series1").IsVisibleInLegend = ("true")
                ' Indexed X so the sort below sets Chart4's drawn order.
                Me.Chart4.Series("Series1").IsXValueIndexed = True
                ' Ascending Y sort on Chart4's Series1 only; for example, 3, 1, 2 become 1, 2, 3.
                Me.Chart4.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")

                ' X scrollbar styling on Chart4, visible while zoomed.
                Me.Chart4.ChartAreas("Default").AxisX.ScrollBar.Size = 15
                Me.Chart4.ChartAreas("Default").AxisX.ScrollBar.ButtonStyle = ScrollBarButtonStyles.SmallScroll
                Me.Chart4.ChartAreas("Default").AxisX.ScrollBar.BackColor = System.Drawing.Color.LightGray

                ' Y scrollbar styling on Chart4 to match.
                Me.Chart4.ChartAreas("Default").AxisY.ScrollBar.Size = 15
                Me.Chart4.ChartAreas("Default").AxisY.ScrollBar.ButtonStyle = ScrollBarButtonStyles.SmallScroll
                Me.Chart4.ChartAreas("Default").AxisY.ScrollBar.BackColor = System.Drawing.Color.LightGray

            Catch ex As Exception

            End Try

        ElseIf Me.Cbo_LoadTab.SelectedItem.ToString() = "Quarter-4" Then

            ' The Quarter-4 branch restyles Chart5 with the same sequence.
            Try
                Me.Cursor = Cursors.WaitCursor
                Call STartProgressBar()

                ' No Case Else; unknown texts leave Chart5's type unchanged but still run its
                ' tail.
                Select Case Me.lstChartType.Text
                    Case "Bar"
                        Me.Chart5.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Bar
                        Me.Chart5.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Bar
                        ' Clears a Cylinder style on Chart5's Series1 for plain bars.
                        Me.Chart5.Series("Series1")("DrawingStyle") = "Default"
                        Me.Chart5.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        ' Index placement so the tail's sort orders Chart5's bars.
                        Me.Chart5.Series("Series1").IsXValueIndexed = True
                        Me.Chart5.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        ' Overwrites the shared caption.
                        Me.title1.Text = "3D Bar chart."
                        Me.Chart5.ChartAreas("Default").AxisX.IsMarginVisible = False
                        ' Right-angle axes cancel perspective on Chart5; 3D is left as it was.
                        Me.Chart5.ChartAreas("Default").Area3DStyle.IsRightAngleAxes = True

                    Case "Cylinder"
                        ' Cylinder on Chart5 uses the Bar type and a cylinder DrawingStyle.
                        Me.Chart5.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Bar
                        Me.Chart5.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Bar


                        ' Bound members come from the combo selections; Series2 keeps its own.
                        Me.Chart5.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart5.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        Me.title1.Text = "3D Cylinder chart."
                        Me.Chart5.ChartAreas("Default").AxisX.IsMarginVisible = False
                        Me.Chart5.ChartAreas("Default").Area3DStyle.IsRightAngleAxes = True
                        ' The cylinder DrawingStyle on Chart5 is reset by a direct switch back to
                        ' Bar.
                        Me.Chart5.Series("Series1")("DrawingStyle") = "Cylinder"

                    Case "Point"
                        ' Point on Chart5 sets marker size and shape from the lists.
                        Me.Chart5.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Point
                        Me.Chart5.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Point

                        Me.Chart5.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart5.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        Me.Chart5.Series("Series1").IsValueShownAsLabel = True
                        ' Only the LabelStyle key changes on Chart5's Series1.
                        Me.Chart5.Series("Series1")("LabelStyle") = "Center"
                        Dim lstSize As Short
                        ' "4" gives size 4; text that does not parse or fit in a Short throws into
                        ' the Catch.
                        lstSize = CInt(Me.LstDoughNutRadius.SelectedItem.ToString())
                        Me.Chart5.Series("Series1").MarkerSize = lstSize
                        Dim LabelStyle As Integer
                        ' Case-insensitive name match to MarkerStyle values; no match gives 0
                        ' (None).
                        If Me.lstLabelStyle.SelectedItem = "MarkerStyle.Circle" Then
                            LabelStyle = 2
                        ElseIf Me.lstLabelStyle.SelectedItem = "MarkerStyle.Cross" Then
                            LabelStyle = 5
                        ElseIf Me.lstLabelStyle.SelectedItem = "MarkerStyle.Square" Then
                            LabelStyle = 1
                        ElseIf Me.lstLabelStyle.SelectedItem = "MarkerStyle.Diamond" Then
                            LabelStyle = 3
                        ElseIf Me.lstLabelStyle.SelectedItem = "MarkerStyle.Triangle" Then
                            LabelStyle = 4
                        End If
                        Me.Chart5.Series("Series1").MarkerStyle = LabelStyle
                        ' 3D enabled on Chart5 for this and later choices.
                        Me.Chart5.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Me.title1.Text = "3D Point chart."

                    Case "Bubble"

                        ' Bubble on Chart5 shares the marker mapping and writes BubbleMaxSize.
                        Me.Chart5.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Bubble
                        Me.Chart5.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Bubble

                        Me.Chart5.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart5.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                        Dim LabelStyle1 As Integer
                        ' "MarkerStyle.Cross" gives 5; unmatched text gives 0.
                        If Me.lstLabelStyle.SelectedItem = "MarkerStyle.Circle" Then
                            LabelStyle1 = 2
                        ElseIf Me.lstLabelStyle.SelectedItem = "MarkerStyle.Cross" Then
                            LabelStyle1 = 5
                        ElseIf Me.lstLabelStyle.SelectedItem = "MarkerStyle.Square" Then
                            LabelStyle1 = 1
                        ElseIf Me.lstLabelStyle.SelectedItem = "MarkerStyle.Diamond" Then
                            LabelStyle1 = 3
                        ElseIf Me.lstLabelStyle.SelectedItem = "MarkerStyle.Triangle" Then
                            LabelStyle1 = 4
                        End If
                        Me.Chart5.Series("Series1").MarkerStyle = LabelStyle1

                        Dim lstSize As Short
                        ' The size text is narrowed to Short before being stored as text.
                        lstSize = CInt(Me.LstDoughNutRadius.SelectedItem.ToString())
                        ' Caps Chart5's largest bubble at that percentage of the chart area.
                        Me.Chart5.Series("Series1")("BubbleMaxSize") = CInt(lstSize)
                        ' Chart5's labels show bubble sizes instead of Y values.
                        Me.Chart5.Series("Series1")("BubbleUseSizeForLabel") = "true"

                        Me.Chart5.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Me.title1.Text = "3D Bubble chart."

                    Case "Line"
                        ' Line on Chart5 enables labels, the margin and 3D.
                        Me.Chart5.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
                        Me.Chart5.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
                        Me.Chart5.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart5.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        Me.Chart5.Series("Series1").IsValueShownAsLabel = True
                        ' The margin keeps Chart5's line ends and labels inside the plot.
                        Me.Chart5.ChartAreas("Default").AxisX.IsMarginVisible = True
                        Me.Chart5.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Me.title1.Text = "3D Line chart."

                    Case "Spline"
                        ' Spline on Chart5 inherits any stored tension, since it writes none.
                        Me.Chart5.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
                        Me.Chart5.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
                        Me.Chart5.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart5.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        Me.Chart5.Series("Series1").IsValueShownAsLabel = True
                        Me.Chart5.ChartAreas("Default").AxisX.IsMarginVisible = True
                        Me.Chart5.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Me.title1.Text = "3D Spline chart."

                    Case "Area"
                        ' Area on Chart5 leaves only ShowMarkerLines after the replacement below.
                        Me.Chart5.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Area
                        Me.Chart5.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Area

                        Me.Chart5.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart5.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        ' Removed by the CustomProperties assignment that follows.
                        Me.Chart5.Series("Series1")("LineTension") = "0.6"
                        Me.Chart5.ChartAreas("Default").AxisX.IsMarginVisible = False
                        Me.Chart5.ChartAreas("Default").Area3DStyle.Enable3D = True
                        ' Clears all other custom keys on Chart5's Series1.
                        Me.Chart5.Series("Series1").CustomProperties = "ShowMarkerLines=true"
                        Me.title1.Text = "3D Area chart."

                    Case "SplineArea"
                        Me.Chart5.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.SplineArea
                        Me.Chart5.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.SplineArea

                        Me.Chart5.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart5.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        Me.Chart5.Series("Series1")("LineTension") = "0.6"
                        Me.Chart5.ChartAreas("Default").AxisX.IsMarginVisible = False
                        Me.Chart5.ChartAreas("Default").Area3DStyle.Enable3D = True
                        ' LineTension=0.6 survives the replacement on Chart5.
                        Me.Chart5.Series("Series1").CustomProperties = "LineTension=0.6,ShowMarkerLines=true"
                        Me.title1.Text = "3D SplineArea chart."

                    Case "Doughnut"
                        ' Doughnut on Chart5 uses raw list texts for label style and hole size.
                        Me.Chart5.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Doughnut
                        Me.Chart5.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Doughnut
                        Me.Chart5.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart5.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        Dim lstvalue As String
                        ' The label-style text is stored without checks.
                        lstvalue = Me.lstLabelStyle.SelectedItem.ToString()
                        Me.Chart5.Series("Series1")("PieLabelStyle") = lstvalue
                        Dim lstSize As String
                        ' Hole size stored as text, read as a percentage.
                        lstSize = Me.LstDoughNutRadius.SelectedItem.ToString()
                        Me.Chart5.Series("Series1")("DoughnutRadius") = lstSize
                        Me.Chart5.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Me.title1.Text = "3D Doughnut chart."

                    Case "Pie"

                        ' The same-column notice on Chart5 does not prevent building the pie.
                        If Me.CboXAxis.SelectedItem.ToString() = Me.CboYAxis.SelectedItem.ToString() Then
                            MessageBox.Show("", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                        Me.Chart5.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Pie
                        Me.Chart5.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Pie
                        Me.Chart5.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart5.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        Dim PieLabel As String
                        PieLabel = Me.lstLabelStyle.SelectedItem.ToString()
                        ' The same label-style key as Doughnut.
                        Me.Chart5.Series("Series1")("PieLabelStyle") = PieLabel
                        Me.Chart5.Series("Series1").IsValueShownAsLabel = True
                        ' Legend2 is added to Chart5 only once.
                        If Me.Chart5.Legends.IndexOf("Legend2") < 0 Then Me.Chart5.Legends.Add(New Legend("Legend2"))
                        Me.Chart5.Legends("Legend2").DockedToChartArea = "Default"
                        ' Chart5's Series1 stays attached to Legend2 afterwards.
                        Me.Chart5.Series("Series1").Legend = "Legend2"
                        Me.Chart5.Series("Series1").IsVisibleInLegend = True
                        Me.Chart5.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Me.title1.Text = "3D Pie chart."

                    Case "Polar"

                        ' Polar on Chart5 maps the lists to the three polar style keys.
                        Me.Chart5.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Polar
                        Me.Chart5.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Polar
                        Me.Chart5.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart5.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        Dim lstvalue As String
                        lstvalue = Me.lstLabelStyle.SelectedItem.ToString()
                        ' Drawing style comes verbatim from the label-style list.
                        Me.Chart5.Series("Series1")("PolarDrawingStyle") = lstvalue
                        Dim lstSize As String
                        lstSize = Me.LstDoughNutRadius.SelectedItem.ToString()
                        ' Area outline style comes from the radius list.
                        Me.Chart5.Series("Series1")("AreaDrawingStyle") = lstSize
                        Dim lstCircularstyle As String
                        lstCircularstyle = Me.lstDrawingStyle.SelectedItem.ToString()
                        ' Circular label orientation comes from the drawing-style list.
                        Me.Chart5.Series("Series1")("CircularLabelsStyle") = lstCircularstyle
                        Me.Chart5.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Me.title1.Text = "3D Polar chart."

                    Case "Radar"

                        ' Radar on Chart5 is Polar with the Radar key name.
                        Me.Chart5.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Radar
                        Me.Chart5.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Radar
                        Me.Chart5.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart5.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        Dim lstvalue As String
                        lstvalue = Me.lstLabelStyle.SelectedItem.ToString()
                        Me.Chart5.Series("Series1")("RadarDrawingStyle") = lstvalue
                        Dim lstSize As String
                        lstSize = Me.LstDoughNutRadius.SelectedItem.ToString()
                        ' AreaDrawingStyle is shared with Polar.
                        Me.Chart5.Series("Series1")("AreaDrawingStyle") = lstSize
                        Dim lstCircularstyle As String
                        lstCircularstyle = Me.lstDrawingStyle.SelectedItem.ToString()
                        Me.Chart5.Series("Series1")("CircularLabelsStyle") = lstCircularstyle
                        Me.Chart5.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Me.title1.Text = "3D Radar chart."

                    Case "Funnel"
                        ' Funnel on Chart5 reads four controls for funnel-specific keys.
                        Me.Chart5.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Funnel
                        Me.Chart5.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Funnel
                        Me.Chart5.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart5.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        Me.Chart5.Series("Series1").IsValueShownAsLabel = True
                        Dim lstvalue As String
                        lstvalue = Me.lstLabelStyle.SelectedItem.ToString()
                        ' Funnel style from the label-style list.
                        Me.Chart5.Series("Series1")("FunnelStyle") = lstvalue
                        Dim lstSize As String
                        lstSize = Me.LstDoughNutRadius.SelectedItem.ToString()
                        ' Label placement from the radius list.
                        Me.Chart5.Series("Series1")("FunnelLabelStyle") = lstSize
                        Me.Chart5.Series("Series1")("FunnelOutsideLabelPlacement") = "Left"
                        ' Funnel1 rounded half to even, then written as the gap.
                        Dim pd As Integer = Convert.ToInt32(Funnel1.Value)
                        Me.Chart5.Series("Series1")("FunnelPointGap") = CStr(pd)
                        ' Minimum segment height of 1.
                        Me.Chart5.Series("Series1")("FunnelMinPointHeight") = "1"
                        Me.Chart5.ChartAreas("Default").Area3DStyle.Enable3D = True
                        ' 3D rotation, active because Enable3D is on.
                        Me.Chart5.Series("Series1")("Funnel3DRotationAngle") = "7"
                        Dim lstCircularstyle As String
                        lstCircularstyle = Me.lstDrawingStyle.SelectedItem.ToString()
                        ' 3D drawing style from the drawing-style list.
                        Me.Chart5.Series("Series1")("Funnel3DDrawingStyle") = lstCircularstyle
                        Me.title1.Text = "3D Funnel chart."

                    Case "Pyramid"

                        ' Pyramid on Chart5 follows the Funnel steps with Pyramid keys.
                        Me.Chart5.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Pyramid
                        Me.Chart5.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Pyramid
                        Me.Chart5.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart5.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        Me.Chart5.Series("Series1").IsValueShownAsLabel = True
                        ' Fixed pyramid style text written on each Pyramid choice.
                        Me.Chart5.Series("Series1")("PyramidStyle") = "YIsHeight"
                        Dim lstvalue As String
                        lstvalue = Me.lstLabelStyle.SelectedItem.ToString()
                        ' Value type from the label-style list.
                        Me.Chart5.Series("Series1")("PyramidValueType") = lstvalue
                        Dim lstSize As String
                        lstSize = Me.LstDoughNutRadius.SelectedItem.ToString()
                        Me.Chart5.Series("Series1")("PyramidLabelStyle") = lstSize
                        Me.Chart5.Series("Series1")("PyramidOutsideLabelPlacement") = "Left"
                        ' Gap rounded half to even.
                        Dim pd As Integer = Convert.ToInt32(Funnel1.Value)
                        Me.Chart5.Series("Series1")("PyramidPointGap") = CStr(pd)
                        Me.Chart5.Series("Series1")("PyramidMinPointHeight") = "1"
                        Me.Chart5.ChartAreas("Default").Area3DStyle.Enable3D = True
                        ' Rotation applies in 3D only.
                        Me.Chart5.Series("Series1")("Pyramid3DRotationAngle") = "7"
                        Dim lstCircularstyle As String
                        lstCircularstyle = Me.lstDrawingStyle.SelectedItem.ToString()
                        Me.Chart5.Series("Series1")("Pyramid3DDrawingStyle") = lstCircularstyle
                        Me.title1.Text = "3D Pyramid chart."

                    Case "Range"
                        ' Range on Chart5 changes lighting and perspective persistently.
                        Me.Chart5.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Range
                        Me.Chart5.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Range
                        Me.Chart5.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart5.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        ' Removed by the replacement string below.
                        Me.Chart5.Series("Series1")("LineTension") = "0.5"
                        Me.Chart5.ChartAreas("Default").AxisX.IsMarginVisible = False
                        ' Only ShowMarkerLines remains on Chart5's Series1.
                        Me.Chart5.Series("Series1").CustomProperties = "ShowMarkerLines = true"
                        Me.Chart5.ChartAreas("Default").Area3DStyle.Enable3D = True
                        ' Simplistic lighting persists on Chart5.
                        Me.Chart5.ChartAreas("Default").Area3DStyle.LightStyle = LightStyle.Simplistic
                        ' A 10 percent perspective, visible once right-angle axes are off.
                        Me.Chart5.ChartAreas("Default").Area3DStyle.Perspective = 10
                        ' Stays False until Bar or Cylinder sets it again.
                        Me.Chart5.ChartAreas("Default").Area3DStyle.IsRightAngleAxes = False
                        Me.title1.Text = "3D Range chart."

                    Case "SplineRange"
                        ' SplineRange on Chart5 keeps tension through its replacement string.
                        Me.Chart5.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.SplineRange
                        Me.Chart5.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.SplineRange
                        Me.Chart5.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart5.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        Me.Chart5.Series("Series1")("LineTension") = "0.5"
                        Me.Chart5.ChartAreas("Default").AxisX.IsMarginVisible = False
                        ' LineTension=0.5 kept; other keys dropped.
                        Me.Chart5.Series("Series1").CustomProperties = "LineTension=0.5,ShowMarkerLines = true"
                        Me.Chart5.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Me.Chart5.ChartAreas("Default").Area3DStyle.LightStyle = LightStyle.Simplistic
                        Me.Chart5.ChartAreas("Default").Area3DStyle.Perspective = 10
                        Me.Chart5.ChartAreas("Default").Area3DStyle.IsRightAngleAxes = False
                        Me.title1.Text = "3D SplineRange chart."

                    Case "StepLine"
                        ' StepLine on Chart5 follows the Line settings.
                        Me.Chart5.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.StepLine
                        Me.Chart5.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.StepLine
                        Me.Chart5.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart5.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        Me.Chart5.Series("Series1").IsValueShownAsLabel = True
                        Me.Chart5.ChartAreas("Default").AxisX.IsMarginVisible = True
                        Me.Chart5.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Me.title1.Text = "3D StepLine chart."

                    Case "FastLine"
                        ' FastLine on Chart5 follows the Line settings.
                        Me.Chart5.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.FastLine
                        Me.Chart5.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.FastLine
                        Me.Chart5.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart5.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        Me.Chart5.Series("Series1").IsValueShownAsLabel = True
                        Me.Chart5.ChartAreas("Default").AxisX.IsMarginVisible = True
                        Me.Chart5.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Me.title1.Text = "3D FastLine chart."

                    Case "Column"
                        ' Column on Chart5 resets DrawingStyle.
                        Me.Chart5.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Column
                        Me.Chart5.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Column
                        ' Prevents a prior Cylinder style from shaping Chart5's columns.
                        Me.Chart5.Series("Series1")("DrawingStyle") = "Default"
                        Me.Chart5.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart5.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        Me.Chart5.Series("Series1").IsValueShownAsLabel = True
                        Me.Chart5.ChartAreas("Default").AxisX.IsMarginVisible = True
                        Me.Chart5.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Me.title1.Text = "3D Column chart."
                End Select

                ' Chart5's Series1 is listed in its legend for all types.
                Me.Chart5.Series("Series1").IsVisibleInLegend = ("true")
                ' Indexed X on Chart5 so the sorted order is the drawn order.
                Me.Chart5.Series("Series1").IsXValueIndexed = True
                ' Ascending Y sort of Chart5's Series1; Series2 keeps its order.
                Me.Chart5.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")

                ' X scrollbar styling on Chart5.
                Me.Chart5.ChartAreas("Default").AxisX.ScrollBar.Size = 15
                Me.Chart5.ChartAreas("Default").AxisX.ScrollBar.ButtonStyle = ScrollBarButtonStyles.SmallScroll
                Me.Chart5.ChartAreas("Default").AxisX.ScrollBar.BackColor = System.Drawing.Color.LightGray

                ' Y scrollbar styling on Chart5.
                Me.Chart5.ChartAreas("Default").AxisY.ScrollBar.Size = 15
                Me.Chart5.ChartAreas("Default").AxisY.ScrollBar.ButtonStyle = ScrollBarButtonStyles.SmallScroll
                Me.Chart5.ChartAreas("Default").AxisY.ScrollBar.BackColor = System.Drawing.Color.LightGray

            Catch ex As Exception

            End Try

        ElseIf Me.Cbo_LoadTab.SelectedItem.ToString() = "Statistics" Then

            ' The Statistics branch applies the same restyle to Chart6.
            Try
                Me.Cursor = Cursors.WaitCursor
                Call STartProgressBar()

                ' An unknown type text skips to Chart6's tail.
                Select Case Me.lstChartType.Text
                    Case "Bar"
                        Me.Chart6.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Bar
                        Me.Chart6.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Bar
                        ' Resets Cylinder styling on Chart6's Series1 for Bar.
                        Me.Chart6.Series("Series1")("DrawingStyle") = "Default"
                        Me.Chart6.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        ' Indexed X so the tail's sort orders Chart6's bars.
                        Me.Chart6.Series("Series1").IsXValueIndexed = True
                        Me.Chart6.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        ' Overwrites the caption shared by all tabs.
                        Me.title1.Text = "3D Bar chart."
                        Me.Chart6.ChartAreas("Default").AxisX.IsMarginVisible = False
                        ' Right-angle axes on Chart6 cancel perspective; 3D is not set here.
                        Me.Chart6.ChartAreas("Default").Area3DStyle.IsRightAngleAxes = True

                    Case "Cylinder"
                        ' Cylinder on Chart6 shares the Bar type and differs only in DrawingStyle.
                        Me.Chart6.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Bar
                        Me.Chart6.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Bar


                        ' Only Series1 on Chart6 is bound to the chosen columns.
                        Me.Chart6.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart6.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        Me.title1.Text = "3D Cylinder chart."
                        Me.Chart6.ChartAreas("Default").AxisX.IsMarginVisible = False
                        Me.Chart6.ChartAreas("Default").Area3DStyle.IsRightAngleAxes = True
                        ' Chart6 drops this cylinder style if the user then picks Bar.
                        Me.Chart6.Series("Series1")("DrawingStyle") = "Cylinder"

                    Case "Point"
                        ' Point on Chart6 sets marker size and shape from the lists.
                        Me.Chart6.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Point
                        Me.Chart6.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Point

                        Me.Chart6.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart6.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        Me.Chart6.Series("Series1").IsValueShownAsLabel = True
                        ' Only the LabelStyle key changes.
                        Me.Chart6.Series("Series1")("LabelStyle") = "Center"
                        Dim lstSize As Short
                        ' "7" gives size 7; bad or over-range text ends the branch in the Catch.
                        lstSize = CInt(Me.LstDoughNutRadius.SelectedItem.ToString())
                        Me.Chart6.Series("Series1").MarkerSize = lstSize
                        Dim LabelStyle As Integer
                        ' Name matched case-insensitively to a MarkerStyle value, or 0 (None) when
                        ' nothing matches.
                        If Me.lstLabelStyle.SelectedItem = "MarkerStyle.Circle" Then
                            LabelStyle = 2
                        ElseIf Me.lstLabelStyle.SelectedItem = "MarkerStyle.Cross" Then
                            LabelStyle = 5
                        ElseIf Me.lstLabelStyle.SelectedItem = "MarkerStyle.Square" Then
                            LabelStyle = 1
                        ElseIf Me.lstLabelStyle.SelectedItem = "MarkerStyle.Diamond" Then
                            LabelStyle = 3
                        ElseIf Me.lstLabelStyle.SelectedItem = "MarkerStyle.Triangle" Then
                            LabelStyle = 4
                        End If
                        Me.Chart6.Series("Series1").MarkerStyle = LabelStyle
                        ' 3D turned on for Chart6 and left on.
                        Me.Chart6.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Me.title1.Text = "3D Point chart."

                    Case "Bubble"

                        ' Bubble on Chart6 reuses the marker mapping and sets BubbleMaxSize.
                        Me.Chart6.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Bubble
                        Me.Chart6.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Bubble

                        Me.Chart6.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart6.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem

                        Dim LabelStyle1 As Integer
                        ' Circle maps to 2; unmatched text gives 0.
                        If Me.lstLabelStyle.SelectedItem = "MarkerStyle.Circle" Then
                            LabelStyle1 = 2
                        ElseIf Me.lstLabelStyle.SelectedItem = "MarkerStyle.Cross" Then
                            LabelStyle1 = 5
                        ElseIf Me.lstLabelStyle.SelectedItem = "MarkerStyle.Square" Then
                            LabelStyle1 = 1
                        ElseIf Me.lstLabelStyle.SelectedItem = "MarkerStyle.Diamond" Then
                            LabelStyle1 = 3
                        ElseIf Me.lstLabelStyle.SelectedItem = "MarkerStyle.Triangle" Then
                            LabelStyle1 = 4
                        End If
                        Me.Chart6.Series("Series1").MarkerStyle = LabelStyle1

                        Dim lstSize As Short
                        ' Size text narrowed to Short, then stored as text.
                        lstSize = CInt(Me.LstDoughNutRadius.SelectedItem.ToString())
                        ' The largest bubble on Chart6 is capped at that percentage of the chart
                        ' area.
                        Me.Chart6.Series("Series1")("BubbleMaxSize") = CInt(lstSize)
                        ' Chart6's labels show bubble sizes instead of Y values.
                        Me.Chart6.Series("Series1")("BubbleUseSizeForLabel") = "true"

                        Me.Chart6.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Me.title1.Text = "3D Bubble chart."

                    Case "Line"
                        ' Line on Chart6 turns labels, the margin and 3D on.
                        Me.Chart6.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
                        Me.Chart6.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
                        Me.Chart6.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart6.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        Me.Chart6.Series("Series1").IsValueShownAsLabel = True
                        ' The margin keeps Chart6's line ends inside the plot.
                        Me.Chart6.ChartAreas("Default").AxisX.IsMarginVisible = True
                        Me.Chart6.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Me.title1.Text = "3D Line chart."

                    Case "Spline"
                        ' Spline on Chart6 inherits any stored tension.
                        Me.Chart6.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
                        Me.Chart6.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
                        Me.Chart6.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart6.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        Me.Chart6.Series("Series1").IsValueShownAsLabel = True
                        Me.Chart6.ChartAreas("Default").AxisX.IsMarginVisible = True
                        Me.Chart6.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Me.title1.Text = "3D Spline chart."

                    Case "Area"
                        ' Area on Chart6 keeps only ShowMarkerLines after the replacement below.
                        Me.Chart6.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Area
                        Me.Chart6.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Area

                        Me.Chart6.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart6.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        ' Removed by the following CustomProperties assignment.
                        Me.Chart6.Series("Series1")("LineTension") = "0.6"
                        Me.Chart6.ChartAreas("Default").AxisX.IsMarginVisible = False
                        Me.Chart6.ChartAreas("Default").Area3DStyle.Enable3D = True
                        ' All other custom keys on Chart6's Series1 are cleared.
                        Me.Chart6.Series("Series1").CustomProperties = "ShowMarkerLines=true"
                        Me.title1.Text = "3D Area chart."

                    Case "SplineArea"
                        Me.Chart6.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.SplineArea
                        Me.Chart6.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.SplineArea

                        Me.Chart6.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart6.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        Me.Chart6.Series("Series1")("LineTension") = "0.6"
                        Me.Chart6.ChartAreas("Default").AxisX.IsMarginVisible = False
                        Me.Chart6.ChartAreas("Default").Area3DStyle.Enable3D = True
                        ' LineTension=0.6 survives the replacement on Chart6.
                        Me.Chart6.Series("Series1").CustomProperties = "LineTension=0.6,ShowMarkerLines=true"
                        Me.title1.Text = "3D SplineArea chart."

                    Case "Doughnut"
                        ' Doughnut on Chart6 passes list texts through unchanged.
                        Me.Chart6.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Doughnut
                        Me.Chart6.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Doughnut
                        Me.Chart6.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart6.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        Dim lstvalue As String
                        ' The label-style text is stored without validation.
                        lstvalue = Me.lstLabelStyle.SelectedItem.ToString()
                        Me.Chart6.Series("Series1")("PieLabelStyle") = lstvalue
                        Dim lstSize As String
                        ' Hole size stored as text, read as a percentage.
                        lstSize = Me.LstDoughNutRadius.SelectedItem.ToString()
                        Me.Chart6.Series("Series1")("DoughnutRadius") = lstSize
                        Me.Chart6.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Me.title1.Text = "3D Doughnut chart."

                    Case "Pie"

                        ' The same-column notice on Chart6 does not stop the pie.
                        If Me.CboXAxis.SelectedItem.ToString() = Me.CboYAxis.SelectedItem.ToString() Then
                            MessageBox.Show("", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                        Me.Chart6.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Pie
                        Me.Chart6.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Pie
                        Me.Chart6.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart6.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        Dim PieLabel As String
                        PieLabel = Me.lstLabelStyle.SelectedItem.ToString()
                        ' The same label-style key as Doughnut.
                        Me.Chart6.Series("Series1")("PieLabelStyle") = PieLabel
                        Me.Chart6.Series("Series1").IsValueShownAsLabel = True
                        ' Legend2 is created once on Chart6 and reused.
                        If Me.Chart6.Legends.IndexOf("Legend2") < 0 Then Me.Chart6.Legends.Add(New Legend("Legend2"))
                        Me.Chart6.Legends("Legend2").DockedToChartArea = "Default"
                        ' Chart6's Series1 stays bound to Legend2 afterwards.
                        Me.Chart6.Series("Series1").Legend = "Legend2"
                        Me.Chart6.Series("Series1").IsVisibleInLegend = True
                        Me.Chart6.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Me.title1.Text = "3D Pie chart."

                    Case "Polar"

                        ' Polar on Chart6 maps the three lists to the polar style keys.
                        Me.Chart6.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Polar
                        Me.Chart6.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Polar
                        Me.Chart6.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart6.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        Dim lstvalue As String
                        lstvalue = Me.lstLabelStyle.SelectedItem.ToString()
                        ' Drawing style from the label-style list.
                        Me.Chart6.Series("Series1")("PolarDrawingStyle") = lstvalue
                        Dim lstSize As String
                        lstSize = Me.LstDoughNutRadius.SelectedItem.ToString()
                        ' Area outline style from the radius list.
                        Me.Chart6.Series("Series1")("AreaDrawingStyle") = lstSize
                        Dim lstCircularstyle As String
                        lstCircularstyle = Me.lstDrawingStyle.SelectedItem.ToString()
                        ' Circular label orientation from the drawing-style list.
                        Me.Chart6.Series("Series1")("CircularLabelsStyle") = lstCircularstyle
                        Me.Chart6.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Me.title1.Text = "3D Polar chart."

                    Case "Radar"

                        ' Radar on Chart6 is Polar with the Radar key name.
                        Me.Chart6.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Radar
                        Me.Chart6.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Radar
                        Me.Chart6.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart6.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        Dim lstvalue As String
                        lstvalue = Me.lstLabelStyle.SelectedItem.ToString()
                        Me.Chart6.Series("Series1")("RadarDrawingStyle") = lstvalue
                        Dim lstSize As String
                        lstSize = Me.LstDoughNutRadius.SelectedItem.ToString()
                        ' AreaDrawingStyle shared with Polar.
                        Me.Chart6.Series("Series1")("AreaDrawingStyle") = lstSize
                        Dim lstCircularstyle As String
                        lstCircularstyle = Me.lstDrawingStyle.SelectedItem.ToString()
                        Me.Chart6.Series("Series1")("CircularLabelsStyle") = lstCircularstyle
                        Me.Chart6.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Me.title1.Text = "3D Radar chart."

                    Case "Funnel"
                        ' Funnel on Chart6 reads four controls for funnel keys.
                        Me.Chart6.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Funnel
                        Me.Chart6.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Funnel
                        Me.Chart6.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart6.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        Me.Chart6.Series("Series1").IsValueShownAsLabel = True
                        Dim lstvalue As String
                        lstvalue = Me.lstLabelStyle.SelectedItem.ToString()
                        ' Funnel style from the label-style list.
                        Me.Chart6.Series("Series1")("FunnelStyle") = lstvalue
                        Dim lstSize As String
                        lstSize = Me.LstDoughNutRadius.SelectedItem.ToString()
                        ' Label placement from the radius list.
                        Me.Chart6.Series("Series1")("FunnelLabelStyle") = lstSize
                        Me.Chart6.Series("Series1")("FunnelOutsideLabelPlacement") = "Left"
                        ' Funnel1 rounded half to even before use as the gap.
                        Dim pd As Integer = Convert.ToInt32(Funnel1.Value)
                        Me.Chart6.Series("Series1")("FunnelPointGap") = CStr(pd)
                        ' Minimum segment height of 1.
                        Me.Chart6.Series("Series1")("FunnelMinPointHeight") = "1"
                        Me.Chart6.ChartAreas("Default").Area3DStyle.Enable3D = True
                        ' 3D rotation, applied because 3D is on.
                        Me.Chart6.Series("Series1")("Funnel3DRotationAngle") = "7"
                        Dim lstCircularstyle As String
                        lstCircularstyle = Me.lstDrawingStyle.SelectedItem.ToString()
                        ' 3D drawing style from the drawing-style list.
                        Me.Chart6.Series("Series1")("Funnel3DDrawingStyle") = lstCircularstyle
                        Me.title1.Text = "3D Funnel chart."

                    Case "Pyramid"

                        ' Pyramid on Chart6 follows the Funnel steps with Pyramid keys.
                        Me.Chart6.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Pyramid
                        Me.Chart6.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Pyramid
                        Me.Chart6.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart6.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        Me.Chart6.Series("Series1").IsValueShownAsLabel = True
                        ' Fixed pyramid style text.
                        Me.Chart6.Series("Series1")("PyramidStyle") = "YIsHeight"
                        Dim lstvalue As String
                        lstvalue = Me.lstLabelStyle.SelectedItem.ToString()
                        ' Value type from the label-style list.
                        Me.Chart6.Series("Series1")("PyramidValueType") = lstvalue
                        Dim lstSize As String
                        lstSize = Me.LstDoughNutRadius.SelectedItem.ToString()
                        Me.Chart6.Series("Series1")("PyramidLabelStyle") = lstSize
                        Me.Chart6.Series("Series1")("PyramidOutsideLabelPlacement") = "Left"
                        ' Gap rounded half to even.
                        Dim pd As Integer = Convert.ToInt32(Funnel1.Value)
                        Me.Chart6.Series("Series1")("PyramidPointGap") = CStr(pd)
                        Me.Chart6.Series("Series1")("PyramidMinPointHeight") = "1"
                        Me.Chart6.ChartAreas("Default").Area3DStyle.Enable3D = True
                        ' Rotation applies in 3D.
                        Me.Chart6.Series("Series1")("Pyramid3DRotationAngle") = "7"
                        Dim lstCircularstyle As String
                        lstCircularstyle = Me.lstDrawingStyle.SelectedItem.ToString()
                        Me.Chart6.Series("Series1")("Pyramid3DDrawingStyle") = lstCircularstyle
                        Me.title1.Text = "3D Pyramid chart."

                    Case "Range"
                        ' Range on Chart6 changes lighting and perspective persistently.
                        Me.Chart6.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Range
                        Me.Chart6.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Range
                        Me.Chart6.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart6.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        ' Removed by the replacement string below.
                        Me.Chart6.Series("Series1")("LineTension") = "0.5"
                        Me.Chart6.ChartAreas("Default").AxisX.IsMarginVisible = False
                        ' Only ShowMarkerLines remains on Chart6's Series1.
                        Me.Chart6.Series("Series1").CustomProperties = "ShowMarkerLines = true"
                        Me.Chart6.ChartAreas("Default").Area3DStyle.Enable3D = True
                        ' Simplistic lighting persists on Chart6.
                        Me.Chart6.ChartAreas("Default").Area3DStyle.LightStyle = LightStyle.Simplistic
                        ' Perspective shows once right-angle axes are off.
                        Me.Chart6.ChartAreas("Default").Area3DStyle.Perspective = 10
                        ' Stays False until Bar or Cylinder sets it again.
                        Me.Chart6.ChartAreas("Default").Area3DStyle.IsRightAngleAxes = False
                        Me.title1.Text = "3D Range chart."

                    Case "SplineRange"
                        ' SplineRange on Chart6 keeps tension in its replacement string.
                        Me.Chart6.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.SplineRange
                        Me.Chart6.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.SplineRange
                        Me.Chart6.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart6.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        Me.Chart6.Series("Series1")("LineTension") = "0.5"
                        Me.Chart6.ChartAreas("Default").AxisX.IsMarginVisible = False
                        ' LineTension=0.5 kept; other custom keys dropped.
                        Me.Chart6.Series("Series1").CustomProperties = "LineTension=0.5,ShowMarkerLines = true"
                        Me.Chart6.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Me.Chart6.ChartAreas("Default").Area3DStyle.LightStyle = LightStyle.Simplistic
                        Me.Chart6.ChartAreas("Default").Area3DStyle.Perspective = 10
                        Me.Chart6.ChartAreas("Default").Area3DStyle.IsRightAngleAxes = False
                        Me.title1.Text = "3D SplineRange chart."

                    Case "StepLine"
                        ' StepLine on Chart6 follows the Line settings.
                        Me.Chart6.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.StepLine
                        Me.Chart6.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.StepLine
                        Me.Chart6.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart6.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        Me.Chart6.Series("Series1").IsValueShownAsLabel = True
                        Me.Chart6.ChartAreas("Default").AxisX.IsMarginVisible = True
                        Me.Chart6.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Me.title1.Text = "3D StepLine chart."

                    Case "FastLine"
                        ' FastLine on Chart6 follows the Line settings.
                        Me.Chart6.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.FastLine
                        Me.Chart6.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.FastLine
                        Me.Chart6.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart6.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        Me.Chart6.Series("Series1").IsValueShownAsLabel = True
                        Me.Chart6.ChartAreas("Default").AxisX.IsMarginVisible = True
                        Me.Chart6.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Me.title1.Text = "3D FastLine chart."

                    Case "Column"
                        ' Column on Chart6 resets DrawingStyle.
                        Me.Chart6.Series("Series1").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Column
                        Me.Chart6.Series("Series2").ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Column
                        ' Stops a prior Cylinder style from shaping Chart6's columns.
                        Me.Chart6.Series("Series1")("DrawingStyle") = "Default"
                        Me.Chart6.Series("Series1").XValueMember = Me.CboXAxis.SelectedItem
                        Me.Chart6.Series("Series1").YValueMembers = Me.CboYAxis.SelectedItem
                        Me.Chart6.Series("Series1").IsValueShownAsLabel = True
                        Me.Chart6.ChartAreas("Default").AxisX.IsMarginVisible = True
                        Me.Chart6.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Me.title1.Text = "3D Column chart."
                End Select

                ' Chart6's Series1 is listed in its legend for every type.
                Me.Chart6.Series("Series1").IsVisibleInLegend = ("true")
                ' Indexed X on Chart6 so sorting changes the drawn order.
                Me.Chart6.Series("Series1").IsXValueIndexed = True
                ' Ascending Y sort on Chart6's Series1; for example, 12, 8, 10 become 8, 10, 12 at
                ' positions 1, 2, 3.
                Me.Chart6.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")

                ' X scrollbar styling on Chart6, visible while zoomed.
                Me.Chart6.ChartAreas("Default").AxisX.ScrollBar.Size = 15
                Me.Chart6.ChartAreas("Default").AxisX.ScrollBar.ButtonStyle = ScrollBarButtonStyles.SmallScroll
                Me.Chart6.ChartAreas("Default").AxisX.ScrollBar.BackColor = System.Drawing.Color.LightGray

                ' Y scrollbar styling on Chart6 to match.
                Me.Chart6.ChartAreas("Default").AxisY.ScrollBar.Size = 15
                Me.Chart6.ChartAreas("Default").AxisY.ScrollBar.ButtonStyle = ScrollBarButtonStyles.SmallScroll
                Me.Chart6.ChartAreas("Default").AxisY.ScrollBar.BackColor = System.Drawing.Color.LightGray

            Catch ex As Exception

            End Try

        End If

        ' Runs once for every call that gets past the tab tests, whether a branch completed,
        ' failed into its Catch, or no tab name matched and STartProgressBar was never called.
        Call EndProgressBar()
        ' Restores the normal cursor after the wait cursor set by whichever branch ran; when no
        ' tab matched, it simply reassigns the default.
        Me.Cursor = Cursors.Default
    End Sub

End Class

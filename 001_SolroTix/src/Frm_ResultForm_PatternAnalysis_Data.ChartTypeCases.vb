' Applies the chart type picked in lstChartType, with its style options, to one of six charts,
' chosen by the tab named in Cbo_LoadTab: Quadrant-All drives Chart1, Quadrant-1 to Quadrant-4
' drive Chart2 to Chart5, and Statistics drives Chart6. Each branch sets the type on Series1 and
' Series2 and binds Series1 to the columns chosen in CboXAxis and CboYAxis. It then copies the
' option lists and Funnel1 into custom properties whose meaning depends on the type, writes the
' caption into the shared title1, sorts Series1 by Y and styles both scroll bars. Option Compare
' Text makes every string test here ignore letter case.
Option Compare Text

Imports System.Data.OleDb
Imports WINCER_GRD
Imports WINCER_GRD.Grd
Imports WINCER_PF.U_Class
Imports WINCER_Tab


Partial Public Class Frm_ResultForm_PatternAnalysis_Data
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Each branch shows the wait cursor and starts the progress bar inside its own Try. The two
    ''' closing lines after the If undo both, and they run on every path because each Catch discards
    ''' its exception. Cbo_LoadTab must have a selection before the call: its SelectedItem.ToString
    ''' is evaluated outside every Try, so an empty selection raises an exception to the caller
    ''' before anything is changed. A tab name matching no branch configures nothing, but
    ''' EndProgressBar and the cursor reset still run. Only the final two lines then take effect.
    ''' </summary>
    Private Sub ChartTypeCases()


        'Quadrant-All
        If Cbo_LoadTab.SelectedItem.ToString = "Quadrant-All" Then
            ' Any exception inside this Try is caught and dropped with no message. Settings
            ' already made by the chosen case stay on the chart. The shared tail after End Select
            ' is skipped, so Series1 is then neither sorted nor given the scroll-bar styling on
            ' that call. Control then falls through to the progress-bar end and cursor reset below
            ' the If.
            Try
                ' The form's cursor, not the chart's, is switched to the wait cursor. It stays so
                ' through any message box shown by the Pie case and is reset only after the whole
                ' If has finished.
                Cursor = Cursors.WaitCursor
                ' The progress bar is started only when a branch matches. The matching
                ' EndProgressBar call sits once, after the If, rather than in each branch.
                GlobalVariable1.STartProgressBar()
                ' The chart type is read from lstChartType.Text, not from a selected item, and
                ' matched case-insensitively. There is no Case Else, so an unknown text changes
                ' neither type nor options. Only the tail below runs, and the chart keeps its
                ' previous type. Each case sets just the properties it names. Anything left by an
                ' earlier type, such as 3D on, labels shown, LineTension or a legend link, carries
                ' over into the next type unless that case overwrites it.
                Select Case lstChartType.Text
                    Case "Bar"
                        ' Only Series1 is bound and styled by any case. Series2 gets nothing but
                        ' the matching ChartType, so both series render with the same chart type.
                        Chart1.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Bar
                        Chart1.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Bar
                        ' Bar and Column set DrawingStyle back to "Default". This clears the
                        ' "Cylinder" value that the Cylinder case leaves on Series1, which
                        ' otherwise would persist into a later Bar chart.
                        Chart1.Series("Series1")("DrawingStyle") = "Default"
                        ' This case, like Bar in every branch, calls ToString on the selection.
                        ' With no X column selected, that throws and the Catch ends the case here.
                        ' The other cases hand SelectedItem straight to the String property
                        ' through Visual Basic's implicit conversion. This method does not call
                        ' DataBind; these members name the data-source columns used when the chart
                        ' is bound.
                        Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem.ToString
                        ' This case sets IsXValueIndexed early, and the tail sets it again for
                        ' every type. Points are then spaced by their position, and the X column
                        ' only supplies their labels.
                        Chart1.Series("Series1").IsXValueIndexed = True
                        Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem.ToString
                        ' title1 is one control shared by all six branches, so the caption always
                        ' shows the type last applied, whichever chart received it. Every caption
                        ' starts with "3D" even where the case leaves Enable3D as it was.
                        title1.Text = "3D Bar chart."

                        ' Bar and Cylinder never touch Enable3D. The chart is drawn in 3D only if
                        ' an earlier selection or the designer turned it on. Right-angle axes are
                        ' switched back on here, undoing the Range and SplineRange cases, which
                        ' turn them off.
                        Chart1.ChartAreas("Default").AxisX.IsMarginVisible = False
                        Chart1.ChartAreas("Default").Area3DStyle.IsRightAngleAxes = True
                    Case "Cylinder"
                        ' Cylinder is not a chart type of its own: it is a Bar chart whose Series1
                        ' carries the DrawingStyle custom property "Cylinder", set at the end of
                        ' this case. That value stays on Series1 until Bar or Column reset it.
                        Chart1.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Bar
                        Chart1.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Bar
                        ' SelectedItem is an Object. Assigning it to the String-typed member
                        ' relies on implicit conversion, so an item that is not a string is
                        ' converted through its string form. An empty selection leaves the member
                        ' unset rather than throwing.
                        Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        title1.Text = "3D Cylinder chart."

                        Chart1.ChartAreas("Default").AxisX.IsMarginVisible = False
                        Chart1.ChartAreas("Default").Area3DStyle.IsRightAngleAxes = True
                        Chart1.Series("Series1")("DrawingStyle") = "Cylinder"
                    ' Point takes the marker size from LstDoughNutRadius and the marker shape from
                    ' lstLabelStyle. The same two lists feed different properties in other cases,
                    ' so their items must suit whichever type is chosen.
                    Case "Point"
                        Chart1.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Point
                        Chart1.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Point
                        Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Chart1.Series("Series1").IsValueShownAsLabel = True
                        Chart1.Series("Series1")("LabelStyle") = "Center"
                        ' The item text goes through CInt and is then narrowed to Short before
                        ' reaching MarkerSize. An item "8" gives 8 and an 8-pixel marker. A text
                        ' that is not a number throws InvalidCastException. One that parses but
                        ' exceeds 32767, such as "40000", throws OverflowException on the
                        ' narrowing. Both are swallowed by the Catch, leaving the marker style and
                        ' the 3D flag of this case unapplied.
                        Dim ptsize As Short = CInt(LstDoughNutRadius.SelectedItem.ToString())
                        Chart1.Series("Series1").MarkerSize = ptsize

                        ' The labels map onto the integer values of the MarkerStyle enumeration
                        ' with the same names: Square 1, Circle 2, Diamond 3, Triangle 4, Cross 5.
                        ' Selecting "MarkerStyle.Circle" gives 2, which becomes
                        ' MarkerStyle.Circle. The tests ignore case. An item matching none of the
                        ' five leaves the variable at 0, which is MarkerStyle.None, so the points
                        ' draw with no marker.
                        Dim pMStyle As Integer
                        If lstLabelStyle.SelectedItem = "MarkerStyle.Circle" Then
                            pMStyle = 2
                        ElseIf lstLabelStyle.SelectedItem = "MarkerStyle.Cross" Then
                            pMStyle = 5
                        ElseIf lstLabelStyle.SelectedItem = "MarkerStyle.Square" Then
                            pMStyle = 1
                        ElseIf lstLabelStyle.SelectedItem = "MarkerStyle.Diamond" Then
                            pMStyle = 3
                        ElseIf lstLabelStyle.SelectedItem = "MarkerStyle.Triangle" Then
                            pMStyle = 4
                        End If
                        ' The Integer is assigned to the enum-typed MarkerStyle property through
                        ' an implicit conversion. Only the values produced above, 0 to 5, are ever
                        ' assigned.
                        Chart1.Series("Series1").MarkerStyle = pMStyle
                        Chart1.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Point chart."
                    ' Bubble reuses the Point marker mapping and reads LstDoughNutRadius as a
                    ' number again. Here the number feeds BubbleMaxSize instead of MarkerSize. A
                    ' non-numeric item fails the same way as in Point, after the marker style has
                    ' already been applied.
                    Case "Bubble"
                        Chart1.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Bubble
                        Chart1.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Bubble
                        Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Dim bMstyle1 As Integer
                        If lstLabelStyle.SelectedItem = "MarkerStyle.Circle" Then
                            bMstyle1 = 2
                        ElseIf lstLabelStyle.SelectedItem = "MarkerStyle.Cross" Then
                            bMstyle1 = 5
                        ElseIf lstLabelStyle.SelectedItem = "MarkerStyle.Square" Then
                            bMstyle1 = 1
                        ElseIf lstLabelStyle.SelectedItem = "MarkerStyle.Diamond" Then
                            bMstyle1 = 3
                        ElseIf lstLabelStyle.SelectedItem = "MarkerStyle.Triangle" Then
                            bMstyle1 = 4
                        End If

                        Chart1.Series("Series1").MarkerStyle = bMstyle1

                        Dim blSize As Short = CInt(LstDoughNutRadius.SelectedItem.ToString())
                        ' The Short is widened back with CInt, and the custom-property indexer
                        ' receives it as text, so an item "15" is stored as "15". Numbers with a
                        ' fraction cannot arrive here, because CInt has already rounded the list
                        ' text to a whole number.
                        Chart1.Series("Series1")("BubbleMaxSize") = CInt(blSize)
                        ' BubbleUseSizeForLabel is given as the literal "true". Like every custom
                        ' property written through the series indexer, it stays on Series1 after
                        ' another type is chosen, where other chart types do not use it.
                        Chart1.Series("Series1")("BubbleUseSizeForLabel") = "true"

                        Chart1.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Bubble chart."
                    ' Line, Spline, StepLine and FastLine all turn on value labels, show the axis
                    ' margin and enable 3D, differing only in ChartType. Labels switched on here
                    ' stay on for any later type that does not set IsValueShownAsLabel itself,
                    ' such as Bar.
                    Case "Line"
                        Chart1.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Line
                        Chart1.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Line
                        Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        ' IsValueShownAsLabel prints each point's Y value next to it.
                        Chart1.Series("Series1").IsValueShownAsLabel = True
                        ' IsMarginVisible True keeps a gap between the first and last points and
                        ' the ends of the X axis. The Area, Range and Bar families set it False so
                        ' the data runs to the edges.
                        Chart1.ChartAreas("Default").AxisX.IsMarginVisible = True
                        Chart1.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Line chart."
                    Case "Spline"
                        Chart1.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Spline
                        Chart1.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Spline
                        Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Chart1.Series("Series1").IsValueShownAsLabel = True
                        Chart1.ChartAreas("Default").AxisX.IsMarginVisible = True
                        Chart1.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Spline chart."
                    ' Area sets LineTension through the indexer and then assigns the whole
                    ' CustomProperties string. The string form replaces the series' custom
                    ' properties with the ones it lists, so only ShowMarkerLines survives that
                    ' assignment.
                    Case "Area"
                        Chart1.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Area
                        Chart1.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Area
                        Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Chart1.Series("Series1")("LineTension") = "0.6"
                        Chart1.ChartAreas("Default").AxisX.IsMarginVisible = False
                        Chart1.ChartAreas("Default").Area3DStyle.Enable3D = True
                        ' The CustomProperties string is a comma-separated list of Name=Value
                        ' pairs. Assigning it also removes DrawingStyle, PieLabelStyle and any
                        ' other custom property left on Series1 by an earlier type.
                        Chart1.Series("Series1").CustomProperties = "ShowMarkerLines=true"
                        title1.Text = "3D Area chart."
                    ' SplineArea lists LineTension=0.6 again inside its CustomProperties string,
                    ' so the tension value survives the replacement that the string assignment
                    ' makes.
                    Case "SplineArea"
                        Chart1.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.SplineArea
                        Chart1.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.SplineArea
                        Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Chart1.Series("Series1")("LineTension") = "0.6"
                        Chart1.ChartAreas("Default").AxisX.IsMarginVisible = False
                        Chart1.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Chart1.Series("Series1").CustomProperties = "LineTension=0.6,ShowMarkerLines=true"
                        title1.Text = "3D SplineArea chart."
                    ' Doughnut copies both list texts verbatim: lstLabelStyle becomes
                    ' PieLabelStyle and LstDoughNutRadius becomes DoughnutRadius. Neither is
                    ' parsed or range-checked here. A null selection throws on ToString and is
                    ' caught before the 3D flag and caption are set.
                    Case "Doughnut"
                        Chart1.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Doughnut
                        Chart1.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Doughnut
                        Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Dim PLS1 As String = lstLabelStyle.SelectedItem.ToString
                        Chart1.Series("Series1")("PieLabelStyle") = PLS1
                        Dim DONR1 As String = LstDoughNutRadius.SelectedItem.ToString
                        Chart1.Series("Series1")("DoughnutRadius") = DONR1
                        Chart1.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Doughnut chart."
                    ' When the same column is chosen for X and Y, an information box appears. The
                    ' method then carries on and builds the Pie chart anyway, because nothing
                    ' after the box stops it. The box is modal, so the chart is only configured
                    ' once the user dismisses it.
                    Case "Pie"
                        If CboXAxis.SelectedItem.ToString = CboYAxis.SelectedItem.ToString Then
                            MessageBox.Show("", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                        ' Pie shares PieLabelStyle with Doughnut. Unlike Doughnut it turns on
                        ' value labels and routes Series1 to a legend of its own.
                        Chart1.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Pie
                        Chart1.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Pie
                        Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Dim PLS1 As String = lstLabelStyle.SelectedItem.ToString
                        Chart1.Series("Series1")("PieLabelStyle") = PLS1
                        Chart1.Series("Series1").IsValueShownAsLabel = True
                        ' A legend named "Legend2" is added the first time Pie is chosen; a later Pie
                        ' choice keeps it.
                        If Chart1.Legends.IndexOf("Legend2") < 0 Then Chart1.Legends.Add(New DataVisualization.Charting.Legend("Legend2"))
                        ' The name "Default" must match the chart area addressed by the ChartAreas
                        ' lookups in this method, or the legend has no area to dock into. The
                        ' docking is set again on every Pie choice, including when the legend
                        ' already existed.
                        Chart1.Legends("Legend2").DockedToChartArea = "Default"
                        ' Series1 stays linked to Legend2 after the user switches to another type,
                        ' because no other case reassigns Series1.Legend.
                        Chart1.Series("Series1").Legend = "Legend2"
                        Chart1.Series("Series1").IsVisibleInLegend = True

                        Chart1.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Pie chart."
                    ' Polar reads all three option lists: lstLabelStyle as PolarDrawingStyle,
                    ' LstDoughNutRadius as AreaDrawingStyle and lstDrawingStyle as
                    ' CircularLabelsStyle. Each text is stored as given, so the lists must hold
                    ' names those properties accept when Polar is chosen.
                    Case "Polar"
                        Chart1.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Polar
                        Chart1.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Polar
                        Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Dim PDS1 As String = lstLabelStyle.SelectedItem.ToString
                        Chart1.Series("Series1")("PolarDrawingStyle") = PDS1
                        Dim CDS2 As String = LstDoughNutRadius.SelectedItem.ToString
                        Chart1.Series("Series1")("AreaDrawingStyle") = CDS2
                        Dim CDS As String = lstDrawingStyle.SelectedItem.ToString
                        Chart1.Series("Series1")("CircularLabelsStyle") = CDS

                        Chart1.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Polar chart."
                    ' Radar mirrors Polar, except that lstLabelStyle feeds RadarDrawingStyle.
                    ' AreaDrawingStyle and CircularLabelsStyle come from the same two lists as in
                    ' Polar.
                    Case "Radar"
                        Chart1.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Radar
                        Chart1.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Radar
                        Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Dim RLS1 As String = lstLabelStyle.SelectedItem.ToString
                        Chart1.Series("Series1")("RadarDrawingStyle") = RLS1
                        Dim CDS2 As String = LstDoughNutRadius.SelectedItem.ToString
                        Chart1.Series("Series1")("AreaDrawingStyle") = CDS2
                        Dim CDS As String = lstDrawingStyle.SelectedItem.ToString
                        Chart1.Series("Series1")("CircularLabelsStyle") = CDS

                        Chart1.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Radar chart."
                    ' Funnel turns on value labels and takes FunnelStyle from lstLabelStyle and
                    ' FunnelLabelStyle from LstDoughNutRadius. Labels placed outside go on the
                    ' left, and the gap between segments comes from Funnel1. The minimum segment
                    ' height, 3D rotation angle and 3D drawing style are set next, the last from
                    ' lstDrawingStyle.
                    Case "Funnel"

                        Chart1.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Funnel
                        Chart1.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Funnel
                        Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Chart1.Series("Series1").IsValueShownAsLabel = True
                        Dim FS As String = lstLabelStyle.SelectedItem.ToString
                        Chart1.Series("Series1")("FunnelStyle") = FS
                        Dim FLS As String = LstDoughNutRadius.SelectedItem.ToString
                        Chart1.Series("Series1")("FunnelLabelStyle") = FLS

                        Chart1.Series("Series1")("FunnelOutsideLabelPlacement") = "Left"

                        ' Convert.ToInt32 rounds any fraction in Funnel1.Value to the nearest
                        ' whole number, halves going to the even one, so 2.5 gives 2 and 3.5 gives
                        ' 4. CStr then turns 3 into "3" for the gap property.
                        Dim POPV As Integer = Convert.ToInt32(Funnel1.Value)
                        Chart1.Series("Series1")("FunnelPointGap") = CStr(POPV)

                        ' FunnelMinPointHeight and Funnel3DRotationAngle are fixed texts, written
                        ' the same on every Funnel choice. They are not read from any control.
                        Chart1.Series("Series1")("FunnelMinPointHeight") = "1"
                        Chart1.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Chart1.Series("Series1")("Funnel3DRotationAngle") = "7"
                        Dim CDS As String = lstDrawingStyle.SelectedItem.ToString
                        Chart1.Series("Series1")("Funnel3DDrawingStyle") = CDS
                        title1.Text = "3D Funnel chart."
                    ' Pyramid copies the Funnel layout under Pyramid property names. The value
                    ' type comes from lstLabelStyle, the label style from LstDoughNutRadius and
                    ' the 3D drawing style from lstDrawingStyle. Funnel1 supplies the point gap
                    ' for both Funnel and Pyramid.
                    Case "Pyramid"
                        Chart1.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Pyramid
                        Chart1.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Pyramid
                        Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Chart1.Series("Series1").IsValueShownAsLabel = True
                        ' The "PyramidStyle" custom property is set to the fixed text "YIsHeight".
                        ' The value type read from the list follows.
                        Chart1.Series("Series1")("PyramidStyle") = "YIsHeight"
                        Dim FS As String = lstLabelStyle.SelectedItem.ToString
                        Chart1.Series("Series1")("PyramidValueType") = FS
                        Dim FLS As String = LstDoughNutRadius.SelectedItem.ToString
                        Chart1.Series("Series1")("PyramidLabelStyle") = FLS

                        Chart1.Series("Series1")("PyramidOutsideLabelPlacement") = "Left"

                        ' Same rounding as in Funnel: a Funnel1 value of 4.5 becomes 4 and is
                        ' stored as "4".
                        Dim POPV As Integer = Convert.ToInt32(Funnel1.Value)
                        Chart1.Series("Series1")("PyramidPointGap") = CStr(POPV)

                        Chart1.Series("Series1")("PyramidMinPointHeight") = "1"
                        Chart1.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Chart1.Series("Series1")("Pyramid3DRotationAngle") = "7"

                        Dim CDS As String = lstDrawingStyle.SelectedItem.ToString
                        Chart1.Series("Series1")("Pyramid3DDrawingStyle") = CDS
                        title1.Text = "3D Pyramid chart."
                    ' Range and SplineRange set LineTension to 0.5. They then switch the 3D area
                    ' to simplistic lighting, a perspective of 10 and non-right-angle axes. These
                    ' three area settings stay on the chart for later Line, Area, Pie and other
                    ' choices that do not set them. Only Bar and Cylinder switch right-angle axes
                    ' back on.
                    Case "Range"
                        Chart1.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Range
                        Chart1.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Range
                        Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Chart1.Series("Series1")("LineTension") = "0.5"
                        Chart1.ChartAreas("Default").AxisX.IsMarginVisible = False
                        ' This string replaces the custom properties just like the Area case, so
                        ' the LineTension set two lines earlier is dropped. The SplineRange case
                        ' keeps it by listing it in the string.
                        Chart1.Series("Series1").CustomProperties = "ShowMarkerLines = true"
                        Chart1.ChartAreas("Default").Area3DStyle.Enable3D = True

                        Chart1.ChartAreas("Default").Area3DStyle.LightStyle = DataVisualization.Charting.LightStyle.Simplistic
                        ' Perspective takes effect only while IsRightAngleAxes is False, which the
                        ' next line ensures. Bar and Cylinder set right angles back to True,
                        ' making the perspective value inert until Range or SplineRange is chosen
                        ' again.
                        Chart1.ChartAreas("Default").Area3DStyle.Perspective = 10
                        Chart1.ChartAreas("Default").Area3DStyle.IsRightAngleAxes = False
                        title1.Text = "3D Range chart."
                    Case "SplineRange"
                        Chart1.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.SplineRange
                        Chart1.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.SplineRange
                        Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Chart1.Series("Series1")("LineTension") = "0.5"
                        Chart1.ChartAreas("Default").AxisX.IsMarginVisible = False
                        Chart1.Series("Series1").CustomProperties = "LineTension=0.5,ShowMarkerLines = true"
                        Chart1.ChartAreas("Default").Area3DStyle.Enable3D = True

                        Chart1.ChartAreas("Default").Area3DStyle.LightStyle = DataVisualization.Charting.LightStyle.Simplistic
                        Chart1.ChartAreas("Default").Area3DStyle.Perspective = 10
                        Chart1.ChartAreas("Default").Area3DStyle.IsRightAngleAxes = False
                        title1.Text = "3D SplineRange chart."
                    ' StepLine differs from Line only in its ChartType. The label, margin and 3D
                    ' settings are the same.
                    Case "StepLine"
                        Chart1.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.StepLine
                        Chart1.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.StepLine
                        Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Chart1.Series("Series1").IsValueShownAsLabel = True
                        Chart1.ChartAreas("Default").AxisX.IsMarginVisible = True
                        Chart1.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D StepLine chart."
                    ' FastLine uses the same settings as Line. Marker-related options from earlier
                    ' Point or Bubble choices stay on Series1 unchanged.
                    Case "FastLine"
                        Chart1.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.FastLine
                        Chart1.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.FastLine
                        Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Chart1.Series("Series1").IsValueShownAsLabel = True
                        Chart1.ChartAreas("Default").AxisX.IsMarginVisible = True
                        Chart1.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D FastLine chart."
                    ' Column resets DrawingStyle to "Default" like Bar. Unlike Bar, it turns on
                    ' labels, the X margin and 3D.
                    Case "Column"
                        Chart1.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Column
                        Chart1.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Column
                        Chart1.Series("Series1")("DrawingStyle") = "Default"
                        Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Chart1.Series("Series1").IsValueShownAsLabel = True
                        Chart1.ChartAreas("Default").AxisX.IsMarginVisible = True
                        Chart1.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Column chart."
                End Select
                ' The text "true" is converted to the Boolean True through Visual Basic's implicit
                ' string-to-Boolean conversion. This step runs for every type, including Pie,
                ' which already set it.
                Chart1.Series("Series1").IsVisibleInLegend = "true"
                Chart1.Series("Series1").IsXValueIndexed = True
                ' The sort reorders the points Series1 holds at this moment, ascending by their
                ' first Y value. Together with index-based X placement, Y values 5, 2 and 9 are
                ' drawn left to right as 2, 5, 9, each keeping its own X label. Points added later
                ' by binding are not covered by this call.
                Chart1.DataManipulator.Sort(DataVisualization.Charting.PointSortOrder.Ascending, "Y", "Series1")
                ' Both axes get a 15-pixel scroll bar with small-scroll buttons on a light gray
                ' background. The styling is repeated on every call and is independent of the
                ' chosen type.
                Chart1.ChartAreas("Default").AxisX.ScrollBar.Size = 15
                Chart1.ChartAreas("Default").AxisX.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.SmallScroll
                Chart1.ChartAreas("Default").AxisX.ScrollBar.BackColor = Color.LightGray
                Chart1.ChartAreas("Default").AxisY.ScrollBar.Size = 15
                Chart1.ChartAreas("Default").AxisY.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.SmallScroll
                Chart1.ChartAreas("Default").AxisY.ScrollBar.BackColor = Color.LightGray
            Catch ex As Exception

            End Try
            'Quadrant-1
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Quadrant-1" Then
            ' Quadrant-1 applies the same per-type settings to Chart2. Only Chart2 and the shared
            ' title1 change. An exception here is swallowed just as for Chart1, and the sort and
            ' scroll-bar steps are then skipped.
            Try
                Cursor = Cursors.WaitCursor
                GlobalVariable1.STartProgressBar()
                ' The lstChartType text is compared case-insensitively. An unmatched type leaves
                ' Chart2's previous type in place and runs only the tail.
                Select Case lstChartType.Text
                    ' The Bar case leaves Enable3D untouched on Chart2 as well. Whether this Bar
                    ' is drawn in 3D depends on what was applied to Chart2 before.
                    Case "Bar"
                        Chart2.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Bar
                        Chart2.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Bar
                        Chart2.Series("Series1")("DrawingStyle") = "Default"
                        Chart2.Series("Series1").XValueMember = CboXAxis.SelectedItem.ToString
                        Chart2.Series("Series1").IsXValueIndexed = True
                        Chart2.Series("Series1").YValueMembers = CboYAxis.SelectedItem.ToString
                        title1.Text = "3D Bar chart."

                        Chart2.ChartAreas("Default").AxisX.IsMarginVisible = False
                        Chart2.ChartAreas("Default").Area3DStyle.IsRightAngleAxes = True
                    ' Chart2 becomes a cylinder chart only through the DrawingStyle custom
                    ' property on a Bar series. Choosing Bar or Column later resets it.
                    Case "Cylinder"
                        Chart2.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Bar
                        Chart2.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Bar
                        Chart2.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart2.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        title1.Text = "3D Cylinder chart."

                        Chart2.ChartAreas("Default").AxisX.IsMarginVisible = False
                        Chart2.ChartAreas("Default").Area3DStyle.IsRightAngleAxes = True
                        Chart2.Series("Series1")("DrawingStyle") = "Cylinder"
                    ' The marker size and shape come from LstDoughNutRadius and lstLabelStyle, the
                    ' same lists Chart1 uses. The controls are shared by all six charts rather
                    ' than held per chart.
                    Case "Point"
                        Chart2.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Point
                        Chart2.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Point
                        Chart2.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart2.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Chart2.Series("Series1").IsValueShownAsLabel = True
                        Chart2.Series("Series1")("LabelStyle") = "Center"
                        ' The size text must parse as a number that fits a Short. "12" gives a
                        ' 12-pixel marker, while "abc" or "50000" throws and is caught, so the
                        ' case stops before the marker style is set.
                        Dim ptsize As Short = CInt(LstDoughNutRadius.SelectedItem.ToString())
                        Chart2.Series("Series1").MarkerSize = ptsize

                        Dim pMStyle As Integer
                        ' An unrecognised label leaves the style at 0, MarkerStyle.None.
                        ' "marker.circle" does not match, since only case is ignored, not
                        ' spelling.
                        If lstLabelStyle.SelectedItem = "MarkerStyle.Circle" Then
                            pMStyle = 2
                        ElseIf lstLabelStyle.SelectedItem = "MarkerStyle.Cross" Then
                            pMStyle = 5
                        ElseIf lstLabelStyle.SelectedItem = "MarkerStyle.Square" Then
                            pMStyle = 1
                        ElseIf lstLabelStyle.SelectedItem = "MarkerStyle.Diamond" Then
                            pMStyle = 3
                        ElseIf lstLabelStyle.SelectedItem = "MarkerStyle.Triangle" Then
                            pMStyle = 4
                        End If
                        Chart2.Series("Series1").MarkerStyle = pMStyle
                        Chart2.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Point chart."
                    ' Bubble applies the same marker mapping to Chart2. It then stores the parsed
                    ' size as BubbleMaxSize, again requiring a numeric list item.
                    Case "Bubble"
                        Chart2.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Bubble
                        Chart2.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Bubble
                        Chart2.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart2.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Dim bMstyle1 As Integer
                        If lstLabelStyle.SelectedItem = "MarkerStyle.Circle" Then
                            bMstyle1 = 2
                        ElseIf lstLabelStyle.SelectedItem = "MarkerStyle.Cross" Then
                            bMstyle1 = 5
                        ElseIf lstLabelStyle.SelectedItem = "MarkerStyle.Square" Then
                            bMstyle1 = 1
                        ElseIf lstLabelStyle.SelectedItem = "MarkerStyle.Diamond" Then
                            bMstyle1 = 3
                        ElseIf lstLabelStyle.SelectedItem = "MarkerStyle.Triangle" Then
                            bMstyle1 = 4
                        End If

                        Chart2.Series("Series1").MarkerStyle = bMstyle1

                        ' The size text goes through CInt, is narrowed to Short and widened back,
                        ' so "20" arrives at the property as "20".
                        Dim blSize As Short = CInt(LstDoughNutRadius.SelectedItem.ToString())
                        Chart2.Series("Series1")("BubbleMaxSize") = CInt(blSize)
                        Chart2.Series("Series1")("BubbleUseSizeForLabel") = "true"

                        Chart2.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Bubble chart."
                    ' Line, like the other line types, leaves IsValueShownAsLabel True on Chart2's
                    ' Series1 for later types that don't set it.
                    Case "Line"
                        Chart2.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Line
                        Chart2.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Line
                        Chart2.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart2.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Chart2.Series("Series1").IsValueShownAsLabel = True
                        Chart2.ChartAreas("Default").AxisX.IsMarginVisible = True
                        Chart2.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Line chart."
                    Case "Spline"
                        Chart2.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Spline
                        Chart2.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Spline
                        Chart2.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart2.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Chart2.Series("Series1").IsValueShownAsLabel = True
                        Chart2.ChartAreas("Default").AxisX.IsMarginVisible = True
                        Chart2.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Spline chart."
                    ' Area on Chart2 sets LineTension through the indexer, then the
                    ' CustomProperties string assignment replaces the custom properties and keeps
                    ' only ShowMarkerLines.
                    Case "Area"
                        Chart2.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Area
                        Chart2.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Area
                        Chart2.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart2.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Chart2.Series("Series1")("LineTension") = "0.6"
                        Chart2.ChartAreas("Default").AxisX.IsMarginVisible = False
                        Chart2.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Chart2.Series("Series1").CustomProperties = "ShowMarkerLines=true"
                        title1.Text = "3D Area chart."
                    ' SplineArea keeps a tension of 0.6 because it repeats it inside the
                    ' CustomProperties string.
                    Case "SplineArea"
                        Chart2.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.SplineArea
                        Chart2.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.SplineArea
                        Chart2.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart2.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Chart2.Series("Series1")("LineTension") = "0.6"
                        Chart2.ChartAreas("Default").AxisX.IsMarginVisible = False
                        Chart2.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Chart2.Series("Series1").CustomProperties = "LineTension=0.6,ShowMarkerLines=true"
                        title1.Text = "3D SplineArea chart."
                    ' Doughnut stores the two list texts on Chart2 without checking them. An item
                    ' the property does not accept is passed on as written.
                    Case "Doughnut"
                        Chart2.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Doughnut
                        Chart2.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Doughnut
                        Chart2.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart2.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Dim PLS1 As String = lstLabelStyle.SelectedItem.ToString
                        Chart2.Series("Series1")("PieLabelStyle") = PLS1
                        Dim DONR1 As String = LstDoughNutRadius.SelectedItem.ToString
                        Chart2.Series("Series1")("DoughnutRadius") = DONR1
                        Chart2.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Doughnut chart."
                    ' Selecting the same column for both axes triggers the information box. Chart2
                    ' is still switched to Pie afterwards.
                    Case "Pie"
                        If CboXAxis.SelectedItem.ToString = CboYAxis.SelectedItem.ToString Then
                            MessageBox.Show("", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                        Chart2.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Pie
                        Chart2.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Pie
                        Chart2.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart2.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Dim PLS1 As String = lstLabelStyle.SelectedItem.ToString
                        Chart2.Series("Series1")("PieLabelStyle") = PLS1
                        Chart2.Series("Series1").IsValueShownAsLabel = True
                        ' A legend named "Legend2" is added the first time Pie is chosen; a later Pie
                        ' choice keeps it.
                        If Chart2.Legends.IndexOf("Legend2") < 0 Then Chart2.Legends.Add(New DataVisualization.Charting.Legend("Legend2"))
                        ' Legend2 is created on Chart2 only the first time Pie is chosen for it.
                        ' It stays in Chart2's legend collection afterwards, docked to the
                        ' "Default" area.
                        Chart2.Legends("Legend2").DockedToChartArea = "Default"
                        Chart2.Series("Series1").Legend = "Legend2"
                        Chart2.Series("Series1").IsVisibleInLegend = True

                        Chart2.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Pie chart."
                    ' Polar on Chart2 reads lstLabelStyle, LstDoughNutRadius and lstDrawingStyle
                    ' as three drawing and label properties, each stored as typed.
                    Case "Polar"
                        Chart2.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Polar
                        Chart2.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Polar
                        Chart2.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart2.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Dim PDS1 As String = lstLabelStyle.SelectedItem.ToString
                        Chart2.Series("Series1")("PolarDrawingStyle") = PDS1
                        Dim CDS2 As String = LstDoughNutRadius.SelectedItem.ToString
                        Chart2.Series("Series1")("AreaDrawingStyle") = CDS2
                        Dim CDS As String = lstDrawingStyle.SelectedItem.ToString
                        Chart2.Series("Series1")("CircularLabelsStyle") = CDS

                        Chart2.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Polar chart."
                    ' Radar on Chart2 differs from Polar only in writing lstLabelStyle to
                    ' RadarDrawingStyle.
                    Case "Radar"
                        Chart2.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Radar
                        Chart2.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Radar
                        Chart2.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart2.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Dim RLS1 As String = lstLabelStyle.SelectedItem.ToString
                        Chart2.Series("Series1")("RadarDrawingStyle") = RLS1
                        Dim CDS2 As String = LstDoughNutRadius.SelectedItem.ToString
                        Chart2.Series("Series1")("AreaDrawingStyle") = CDS2
                        Dim CDS As String = lstDrawingStyle.SelectedItem.ToString
                        Chart2.Series("Series1")("CircularLabelsStyle") = CDS

                        Chart2.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Radar chart."
                    ' The Funnel options for Chart2 come from the same shared lists and from
                    ' Funnel1. Changing those controls affects whichever chart is next configured,
                    ' not Chart2 alone.
                    Case "Funnel"

                        Chart2.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Funnel
                        Chart2.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Funnel
                        Chart2.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart2.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Chart2.Series("Series1").IsValueShownAsLabel = True
                        Dim FS As String = lstLabelStyle.SelectedItem.ToString
                        Chart2.Series("Series1")("FunnelStyle") = FS
                        Dim FLS As String = LstDoughNutRadius.SelectedItem.ToString
                        Chart2.Series("Series1")("FunnelLabelStyle") = FLS

                        Chart2.Series("Series1")("FunnelOutsideLabelPlacement") = "Left"

                        ' A Funnel1 value of 6 becomes the gap text "6". Fractions are rounded by
                        ' Convert.ToInt32 first.
                        Dim POPV As Integer = Convert.ToInt32(Funnel1.Value)
                        Chart2.Series("Series1")("FunnelPointGap") = CStr(POPV)

                        Chart2.Series("Series1")("FunnelMinPointHeight") = "1"
                        Chart2.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Chart2.Series("Series1")("Funnel3DRotationAngle") = "7"
                        Dim CDS As String = lstDrawingStyle.SelectedItem.ToString
                        Chart2.Series("Series1")("Funnel3DDrawingStyle") = CDS
                        title1.Text = "3D Funnel chart."
                    ' Pyramid on Chart2 mirrors Funnel, with the fixed "YIsHeight" style and the
                    ' value type taken from lstLabelStyle.
                    Case "Pyramid"
                        Chart2.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Pyramid
                        Chart2.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Pyramid
                        Chart2.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart2.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Chart2.Series("Series1").IsValueShownAsLabel = True
                        Chart2.Series("Series1")("PyramidStyle") = "YIsHeight"
                        Dim FS As String = lstLabelStyle.SelectedItem.ToString
                        Chart2.Series("Series1")("PyramidValueType") = FS
                        Dim FLS As String = LstDoughNutRadius.SelectedItem.ToString
                        Chart2.Series("Series1")("PyramidLabelStyle") = FLS

                        Chart2.Series("Series1")("PyramidOutsideLabelPlacement") = "Left"

                        ' The point gap is read from Funnel1 here too, so Funnel and Pyramid share
                        ' one gap setting.
                        Dim POPV As Integer = Convert.ToInt32(Funnel1.Value)
                        Chart2.Series("Series1")("PyramidPointGap") = CStr(POPV)

                        Chart2.Series("Series1")("PyramidMinPointHeight") = "1"
                        Chart2.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Chart2.Series("Series1")("Pyramid3DRotationAngle") = "7"

                        Dim CDS As String = lstDrawingStyle.SelectedItem.ToString
                        Chart2.Series("Series1")("Pyramid3DDrawingStyle") = CDS
                        title1.Text = "3D Pyramid chart."
                    ' Range on Chart2 loses its LineTension when the CustomProperties string is
                    ' assigned two lines later, since the string lists only ShowMarkerLines.
                    Case "Range"
                        Chart2.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Range
                        Chart2.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Range
                        Chart2.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart2.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Chart2.Series("Series1")("LineTension") = "0.5"
                        Chart2.ChartAreas("Default").AxisX.IsMarginVisible = False
                        Chart2.Series("Series1").CustomProperties = "ShowMarkerLines = true"
                        Chart2.ChartAreas("Default").Area3DStyle.Enable3D = True

                        ' Simplistic lighting, perspective 10 and non-right-angle axes remain on
                        ' Chart2's chart area until Bar or Cylinder restore right angles. The
                        ' lighting and perspective are never reset by any case.
                        Chart2.ChartAreas("Default").Area3DStyle.LightStyle = DataVisualization.Charting.LightStyle.Simplistic
                        Chart2.ChartAreas("Default").Area3DStyle.Perspective = 10
                        Chart2.ChartAreas("Default").Area3DStyle.IsRightAngleAxes = False
                        title1.Text = "3D Range chart."
                    ' SplineRange keeps LineTension=0.5 because its CustomProperties string
                    ' repeats the value.
                    Case "SplineRange"
                        Chart2.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.SplineRange
                        Chart2.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.SplineRange
                        Chart2.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart2.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Chart2.Series("Series1")("LineTension") = "0.5"
                        Chart2.ChartAreas("Default").AxisX.IsMarginVisible = False
                        Chart2.Series("Series1").CustomProperties = "LineTension=0.5,ShowMarkerLines = true"
                        Chart2.ChartAreas("Default").Area3DStyle.Enable3D = True

                        Chart2.ChartAreas("Default").Area3DStyle.LightStyle = DataVisualization.Charting.LightStyle.Simplistic
                        Chart2.ChartAreas("Default").Area3DStyle.Perspective = 10
                        Chart2.ChartAreas("Default").Area3DStyle.IsRightAngleAxes = False
                        title1.Text = "3D SplineRange chart."
                    ' StepLine on Chart2 uses the same label, margin and 3D settings as Line.
                    Case "StepLine"
                        Chart2.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.StepLine
                        Chart2.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.StepLine
                        Chart2.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart2.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Chart2.Series("Series1").IsValueShownAsLabel = True
                        Chart2.ChartAreas("Default").AxisX.IsMarginVisible = True
                        Chart2.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D StepLine chart."
                    ' FastLine on Chart2 sets the same flags as Line.
                    Case "FastLine"
                        Chart2.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.FastLine
                        Chart2.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.FastLine
                        Chart2.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart2.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Chart2.Series("Series1").IsValueShownAsLabel = True
                        Chart2.ChartAreas("Default").AxisX.IsMarginVisible = True
                        Chart2.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D FastLine chart."
                    ' Column resets Chart2's DrawingStyle to "Default", undoing a previous
                    ' Cylinder choice.
                    Case "Column"
                        Chart2.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Column
                        Chart2.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Column
                        Chart2.Series("Series1")("DrawingStyle") = "Default"
                        Chart2.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart2.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Chart2.Series("Series1").IsValueShownAsLabel = True
                        Chart2.ChartAreas("Default").AxisX.IsMarginVisible = True
                        Chart2.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Column chart."
                End Select
                ' This tail runs only if the chosen case finished without an exception. It then
                ' makes Series1 visible in the legend and indexes X again.
                Chart2.Series("Series1").IsVisibleInLegend = "true"
                Chart2.Series("Series1").IsXValueIndexed = True
                ' Sorting by "Y" orders Chart2's current Series1 points ascending by their first Y
                ' value, so 30, 10, 20 display as 10, 20, 30.
                Chart2.DataManipulator.Sort(DataVisualization.Charting.PointSortOrder.Ascending, "Y", "Series1")
                ' The X and Y scroll bars of Chart2's "Default" area get the same size, buttons
                ' and colour as Chart1's.
                Chart2.ChartAreas("Default").AxisX.ScrollBar.Size = 15
                Chart2.ChartAreas("Default").AxisX.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.SmallScroll
                Chart2.ChartAreas("Default").AxisX.ScrollBar.BackColor = Color.LightGray
                Chart2.ChartAreas("Default").AxisY.ScrollBar.Size = 15
                Chart2.ChartAreas("Default").AxisY.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.SmallScroll
                Chart2.ChartAreas("Default").AxisY.ScrollBar.BackColor = Color.LightGray
            Catch ex As Exception

            End Try
            'Quadrant-2
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Quadrant-2" Then
            ' Quadrant-2 drives Chart3 through the same case list. As in the other branches, a
            ' failure part-way leaves Chart3 half-configured and skips the tail.
            Try
                Cursor = Cursors.WaitCursor
                GlobalVariable1.STartProgressBar()
                ' An empty or unmatched lstChartType text reaches no case. Chart3 then only gets
                ' the legend, indexing, sort and scroll-bar steps.
                Select Case lstChartType.Text
                    ' The Bar case on Chart3 sets the DrawingStyle reset, index-based X, margins
                    ' off and right-angle 3D axes, and nothing else.
                    Case "Bar"
                        Chart3.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Bar
                        Chart3.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Bar
                        Chart3.Series("Series1")("DrawingStyle") = "Default"
                        Chart3.Series("Series1").XValueMember = CboXAxis.SelectedItem.ToString
                        Chart3.Series("Series1").IsXValueIndexed = True
                        Chart3.Series("Series1").YValueMembers = CboYAxis.SelectedItem.ToString
                        title1.Text = "3D Bar chart."

                        Chart3.ChartAreas("Default").AxisX.IsMarginVisible = False
                        Chart3.ChartAreas("Default").Area3DStyle.IsRightAngleAxes = True
                    ' Cylinder on Chart3 sets its DrawingStyle last, after the axis settings. An
                    ' exception earlier in the case leaves Chart3 as a plain Bar chart.
                    Case "Cylinder"
                        Chart3.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Bar
                        Chart3.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Bar
                        Chart3.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart3.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        title1.Text = "3D Cylinder chart."

                        Chart3.ChartAreas("Default").AxisX.IsMarginVisible = False
                        Chart3.ChartAreas("Default").Area3DStyle.IsRightAngleAxes = True
                        Chart3.Series("Series1")("DrawingStyle") = "Cylinder"
                    ' Point on Chart3 centres the value labels on the markers through the
                    ' LabelStyle custom property. That property stays on Series1 after switching
                    ' type.
                    Case "Point"
                        Chart3.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Point
                        Chart3.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Point
                        Chart3.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart3.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Chart3.Series("Series1").IsValueShownAsLabel = True
                        Chart3.Series("Series1")("LabelStyle") = "Center"
                        ' This parses LstDoughNutRadius as a whole number and narrows it to Short.
                        ' "10.6" becomes 11 through CInt's rounding, while a blank item throws and
                        ' is caught.
                        Dim ptsize As Short = CInt(LstDoughNutRadius.SelectedItem.ToString())
                        Chart3.Series("Series1").MarkerSize = ptsize

                        Dim pMStyle As Integer
                        ' Each test compares the selected item with a label, ignoring case. The
                        ' first matching label decides the style, and no match gives
                        ' MarkerStyle.None.
                        If lstLabelStyle.SelectedItem = "MarkerStyle.Circle" Then
                            pMStyle = 2
                        ElseIf lstLabelStyle.SelectedItem = "MarkerStyle.Cross" Then
                            pMStyle = 5
                        ElseIf lstLabelStyle.SelectedItem = "MarkerStyle.Square" Then
                            pMStyle = 1
                        ElseIf lstLabelStyle.SelectedItem = "MarkerStyle.Diamond" Then
                            pMStyle = 3
                        ElseIf lstLabelStyle.SelectedItem = "MarkerStyle.Triangle" Then
                            pMStyle = 4
                        End If
                        Chart3.Series("Series1").MarkerStyle = pMStyle
                        Chart3.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Point chart."
                    ' Bubble on Chart3 applies the marker style before the size. A bad size text
                    ' therefore still leaves the new marker style in place.
                    Case "Bubble"
                        Chart3.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Bubble
                        Chart3.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Bubble
                        Chart3.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart3.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Dim bMstyle1 As Integer
                        If lstLabelStyle.SelectedItem = "MarkerStyle.Circle" Then
                            bMstyle1 = 2
                        ElseIf lstLabelStyle.SelectedItem = "MarkerStyle.Cross" Then
                            bMstyle1 = 5
                        ElseIf lstLabelStyle.SelectedItem = "MarkerStyle.Square" Then
                            bMstyle1 = 1
                        ElseIf lstLabelStyle.SelectedItem = "MarkerStyle.Diamond" Then
                            bMstyle1 = 3
                        ElseIf lstLabelStyle.SelectedItem = "MarkerStyle.Triangle" Then
                            bMstyle1 = 4
                        End If

                        Chart3.Series("Series1").MarkerStyle = bMstyle1

                        ' "25" in LstDoughNutRadius becomes BubbleMaxSize "25" on Chart3. A value
                        ' above the Short range throws before the property is written.
                        Dim blSize As Short = CInt(LstDoughNutRadius.SelectedItem.ToString())
                        Chart3.Series("Series1")("BubbleMaxSize") = CInt(blSize)
                        Chart3.Series("Series1")("BubbleUseSizeForLabel") = "true"

                        Chart3.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Bubble chart."
                    Case "Line"
                        Chart3.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Line
                        Chart3.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Line
                        Chart3.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart3.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Chart3.Series("Series1").IsValueShownAsLabel = True
                        Chart3.ChartAreas("Default").AxisX.IsMarginVisible = True
                        Chart3.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Line chart."
                    Case "Spline"
                        Chart3.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Spline
                        Chart3.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Spline
                        Chart3.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart3.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Chart3.Series("Series1").IsValueShownAsLabel = True
                        Chart3.ChartAreas("Default").AxisX.IsMarginVisible = True
                        Chart3.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Spline chart."
                    ' Area on Chart3: the CustomProperties string assignment replaces the custom
                    ' properties, including the LineTension just set and any PieLabelStyle or
                    ' DoughnutRadius from an earlier choice.
                    Case "Area"
                        Chart3.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Area
                        Chart3.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Area
                        Chart3.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart3.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Chart3.Series("Series1")("LineTension") = "0.6"
                        Chart3.ChartAreas("Default").AxisX.IsMarginVisible = False
                        Chart3.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Chart3.Series("Series1").CustomProperties = "ShowMarkerLines=true"
                        title1.Text = "3D Area chart."
                    Case "SplineArea"
                        Chart3.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.SplineArea
                        Chart3.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.SplineArea
                        Chart3.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart3.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Chart3.Series("Series1")("LineTension") = "0.6"
                        Chart3.ChartAreas("Default").AxisX.IsMarginVisible = False
                        Chart3.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Chart3.Series("Series1").CustomProperties = "LineTension=0.6,ShowMarkerLines=true"
                        title1.Text = "3D SplineArea chart."
                    ' Doughnut on Chart3 passes PieLabelStyle and DoughnutRadius as the raw list
                    ' texts.
                    Case "Doughnut"
                        Chart3.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Doughnut
                        Chart3.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Doughnut
                        Chart3.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart3.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Dim PLS1 As String = lstLabelStyle.SelectedItem.ToString
                        Chart3.Series("Series1")("PieLabelStyle") = PLS1
                        Dim DONR1 As String = LstDoughNutRadius.SelectedItem.ToString
                        Chart3.Series("Series1")("DoughnutRadius") = DONR1
                        Chart3.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Doughnut chart."
                    ' The equal-columns check only informs the user. Chart3 is switched to Pie
                    ' regardless, using the same column for labels and values.
                    Case "Pie"
                        If CboXAxis.SelectedItem.ToString = CboYAxis.SelectedItem.ToString Then
                            MessageBox.Show("", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                        Chart3.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Pie
                        Chart3.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Pie
                        Chart3.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart3.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Dim PLS1 As String = lstLabelStyle.SelectedItem.ToString
                        Chart3.Series("Series1")("PieLabelStyle") = PLS1
                        Chart3.Series("Series1").IsValueShownAsLabel = True
                        ' A legend named "Legend2" is added the first time Pie is chosen; a later Pie
                        ' choice keeps it.
                        If Chart3.Legends.IndexOf("Legend2") < 0 Then Chart3.Legends.Add(New DataVisualization.Charting.Legend("Legend2"))
                        ' Legend2 on Chart3 is found by name. Because the If above creates it when
                        ' missing, this lookup always finds it.
                        Chart3.Legends("Legend2").DockedToChartArea = "Default"
                        Chart3.Series("Series1").Legend = "Legend2"
                        Chart3.Series("Series1").IsVisibleInLegend = True

                        Chart3.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Pie chart."
                    ' Polar on Chart3 uses the three shared lists as its drawing and label styles.
                    Case "Polar"
                        Chart3.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Polar
                        Chart3.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Polar
                        Chart3.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart3.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Dim PDS1 As String = lstLabelStyle.SelectedItem.ToString
                        Chart3.Series("Series1")("PolarDrawingStyle") = PDS1
                        Dim CDS2 As String = LstDoughNutRadius.SelectedItem.ToString
                        Chart3.Series("Series1")("AreaDrawingStyle") = CDS2
                        Dim CDS As String = lstDrawingStyle.SelectedItem.ToString
                        Chart3.Series("Series1")("CircularLabelsStyle") = CDS

                        Chart3.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Polar chart."
                    ' Radar on Chart3 writes the same three lists, with RadarDrawingStyle in place
                    ' of PolarDrawingStyle.
                    Case "Radar"
                        Chart3.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Radar
                        Chart3.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Radar
                        Chart3.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart3.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Dim RLS1 As String = lstLabelStyle.SelectedItem.ToString
                        Chart3.Series("Series1")("RadarDrawingStyle") = RLS1
                        Dim CDS2 As String = LstDoughNutRadius.SelectedItem.ToString
                        Chart3.Series("Series1")("AreaDrawingStyle") = CDS2
                        Dim CDS As String = lstDrawingStyle.SelectedItem.ToString
                        Chart3.Series("Series1")("CircularLabelsStyle") = CDS

                        Chart3.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Radar chart."
                    ' Funnel on Chart3 writes eight custom properties: two from the option lists,
                    ' one from lstDrawingStyle, one from Funnel1 and four fixed texts.
                    Case "Funnel"

                        Chart3.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Funnel
                        Chart3.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Funnel
                        Chart3.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart3.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Chart3.Series("Series1").IsValueShownAsLabel = True
                        Dim FS As String = lstLabelStyle.SelectedItem.ToString
                        Chart3.Series("Series1")("FunnelStyle") = FS
                        Dim FLS As String = LstDoughNutRadius.SelectedItem.ToString
                        Chart3.Series("Series1")("FunnelLabelStyle") = FLS

                        Chart3.Series("Series1")("FunnelOutsideLabelPlacement") = "Left"

                        ' The gap is rounded from Funnel1, then stored as text, for example 2.5 →
                        ' 2 → "2".
                        Dim POPV As Integer = Convert.ToInt32(Funnel1.Value)
                        Chart3.Series("Series1")("FunnelPointGap") = CStr(POPV)

                        Chart3.Series("Series1")("FunnelMinPointHeight") = "1"
                        Chart3.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Chart3.Series("Series1")("Funnel3DRotationAngle") = "7"
                        Dim CDS As String = lstDrawingStyle.SelectedItem.ToString
                        Chart3.Series("Series1")("Funnel3DDrawingStyle") = CDS
                        title1.Text = "3D Funnel chart."
                    ' Pyramid on Chart3 uses the same controls and fixed values as Funnel, written
                    ' under the Pyramid property names.
                    Case "Pyramid"
                        Chart3.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Pyramid
                        Chart3.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Pyramid
                        Chart3.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart3.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Chart3.Series("Series1").IsValueShownAsLabel = True
                        Chart3.Series("Series1")("PyramidStyle") = "YIsHeight"
                        Dim FS As String = lstLabelStyle.SelectedItem.ToString
                        Chart3.Series("Series1")("PyramidValueType") = FS
                        Dim FLS As String = LstDoughNutRadius.SelectedItem.ToString
                        Chart3.Series("Series1")("PyramidLabelStyle") = FLS

                        Chart3.Series("Series1")("PyramidOutsideLabelPlacement") = "Left"

                        ' The Pyramid point gap on Chart3 also comes from Funnel1.
                        Dim POPV As Integer = Convert.ToInt32(Funnel1.Value)
                        Chart3.Series("Series1")("PyramidPointGap") = CStr(POPV)

                        Chart3.Series("Series1")("PyramidMinPointHeight") = "1"
                        Chart3.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Chart3.Series("Series1")("Pyramid3DRotationAngle") = "7"

                        Dim CDS As String = lstDrawingStyle.SelectedItem.ToString
                        Chart3.Series("Series1")("Pyramid3DDrawingStyle") = CDS
                        title1.Text = "3D Pyramid chart."
                    ' Range on Chart3 sets margins off and enables 3D. It then fixes lighting,
                    ' perspective and axis angles, which later types keep.
                    Case "Range"
                        Chart3.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Range
                        Chart3.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Range
                        Chart3.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart3.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Chart3.Series("Series1")("LineTension") = "0.5"
                        Chart3.ChartAreas("Default").AxisX.IsMarginVisible = False
                        Chart3.Series("Series1").CustomProperties = "ShowMarkerLines = true"
                        Chart3.ChartAreas("Default").Area3DStyle.Enable3D = True

                        ' These three chart-area settings are applied only by Range and
                        ' SplineRange. Apart from the right-angle flag that Bar and Cylinder
                        ' restore, no other case undoes them on Chart3.
                        Chart3.ChartAreas("Default").Area3DStyle.LightStyle = DataVisualization.Charting.LightStyle.Simplistic
                        Chart3.ChartAreas("Default").Area3DStyle.Perspective = 10
                        Chart3.ChartAreas("Default").Area3DStyle.IsRightAngleAxes = False
                        title1.Text = "3D Range chart."
                    ' SplineRange on Chart3 keeps its 0.5 tension through the CustomProperties
                    ' string.
                    Case "SplineRange"
                        Chart3.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.SplineRange
                        Chart3.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.SplineRange
                        Chart3.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart3.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Chart3.Series("Series1")("LineTension") = "0.5"
                        Chart3.ChartAreas("Default").AxisX.IsMarginVisible = False
                        Chart3.Series("Series1").CustomProperties = "LineTension=0.5,ShowMarkerLines = true"
                        Chart3.ChartAreas("Default").Area3DStyle.Enable3D = True

                        Chart3.ChartAreas("Default").Area3DStyle.LightStyle = DataVisualization.Charting.LightStyle.Simplistic
                        Chart3.ChartAreas("Default").Area3DStyle.Perspective = 10
                        Chart3.ChartAreas("Default").Area3DStyle.IsRightAngleAxes = False
                        title1.Text = "3D SplineRange chart."
                    ' StepLine on Chart3 takes the Line settings with a stepped series type.
                    Case "StepLine"
                        Chart3.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.StepLine
                        Chart3.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.StepLine
                        Chart3.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart3.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Chart3.Series("Series1").IsValueShownAsLabel = True
                        Chart3.ChartAreas("Default").AxisX.IsMarginVisible = True
                        Chart3.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D StepLine chart."
                    ' FastLine on Chart3 turns on value labels for every point, as Line does.
                    Case "FastLine"
                        Chart3.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.FastLine
                        Chart3.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.FastLine
                        Chart3.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart3.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Chart3.Series("Series1").IsValueShownAsLabel = True
                        Chart3.ChartAreas("Default").AxisX.IsMarginVisible = True
                        Chart3.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D FastLine chart."
                    ' Column on Chart3 resets DrawingStyle, then turns on labels, margins and 3D.
                    Case "Column"
                        Chart3.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Column
                        Chart3.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Column
                        Chart3.Series("Series1")("DrawingStyle") = "Default"
                        Chart3.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart3.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Chart3.Series("Series1").IsValueShownAsLabel = True
                        Chart3.ChartAreas("Default").AxisX.IsMarginVisible = True
                        Chart3.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Column chart."
                End Select
                ' The string "true" becomes True by implicit conversion, so Series1 of Chart3 is
                ' always listed in its legend after a completed case.
                Chart3.Series("Series1").IsVisibleInLegend = "true"
                Chart3.Series("Series1").IsXValueIndexed = True
                ' The ascending Y sort on Chart3 reorders existing points only. Together with
                ' IsXValueIndexed, the bars or points appear in rising value order.
                Chart3.DataManipulator.Sort(DataVisualization.Charting.PointSortOrder.Ascending, "Y", "Series1")
                ' The scroll-bar styling of Chart3 is reapplied on every successful call.
                Chart3.ChartAreas("Default").AxisX.ScrollBar.Size = 15
                Chart3.ChartAreas("Default").AxisX.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.SmallScroll
                Chart3.ChartAreas("Default").AxisX.ScrollBar.BackColor = Color.LightGray
                Chart3.ChartAreas("Default").AxisY.ScrollBar.Size = 15
                Chart3.ChartAreas("Default").AxisY.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.SmallScroll
                Chart3.ChartAreas("Default").AxisY.ScrollBar.BackColor = Color.LightGray
            Catch ex As Exception

            End Try

            'Quadrant-3
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Quadrant-3" Then
            ' Quadrant-3 drives Chart4. The cursor and progress bar are set first inside the Try,
            ' so they change even if the chosen case then fails.
            Try
                Cursor = Cursors.WaitCursor
                GlobalVariable1.STartProgressBar()
                ' The case labels are matched without regard to case, so "pie" or "PIE" in
                ' lstChartType both select the Pie case for Chart4.
                Select Case lstChartType.Text
                    ' Bar on Chart4 uses ToString on both axis selections. An empty selection
                    ' throws and is caught before the axis settings.
                    Case "Bar"
                        Chart4.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Bar
                        Chart4.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Bar
                        Chart4.Series("Series1")("DrawingStyle") = "Default"
                        Chart4.Series("Series1").XValueMember = CboXAxis.SelectedItem.ToString
                        Chart4.Series("Series1").IsXValueIndexed = True
                        Chart4.Series("Series1").YValueMembers = CboYAxis.SelectedItem.ToString
                        title1.Text = "3D Bar chart."

                        Chart4.ChartAreas("Default").AxisX.IsMarginVisible = False
                        Chart4.ChartAreas("Default").Area3DStyle.IsRightAngleAxes = True
                    ' Cylinder on Chart4 is a Bar series plus the "Cylinder" DrawingStyle custom
                    ' property.
                    Case "Cylinder"
                        Chart4.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Bar
                        Chart4.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Bar
                        Chart4.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart4.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        title1.Text = "3D Cylinder chart."

                        Chart4.ChartAreas("Default").AxisX.IsMarginVisible = False
                        Chart4.ChartAreas("Default").Area3DStyle.IsRightAngleAxes = True
                        Chart4.Series("Series1")("DrawingStyle") = "Cylinder"
                    ' Point on Chart4 sizes markers from LstDoughNutRadius and shapes them from
                    ' lstLabelStyle.
                    Case "Point"
                        Chart4.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Point
                        Chart4.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Point
                        Chart4.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart4.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Chart4.Series("Series1").IsValueShownAsLabel = True
                        Chart4.Series("Series1")("LabelStyle") = "Center"
                        ' A LstDoughNutRadius text of "7" gives a 7-pixel marker on Chart4. Texts
                        ' that do not convert to a Short stop the case through the Catch.
                        Dim ptsize As Short = CInt(LstDoughNutRadius.SelectedItem.ToString())
                        Chart4.Series("Series1").MarkerSize = ptsize

                        Dim pMStyle As Integer
                        ' The five labels map onto MarkerStyle values 1 to 5. Anything else leaves
                        ' 0, MarkerStyle.None.
                        If lstLabelStyle.SelectedItem = "MarkerStyle.Circle" Then
                            pMStyle = 2
                        ElseIf lstLabelStyle.SelectedItem = "MarkerStyle.Cross" Then
                            pMStyle = 5
                        ElseIf lstLabelStyle.SelectedItem = "MarkerStyle.Square" Then
                            pMStyle = 1
                        ElseIf lstLabelStyle.SelectedItem = "MarkerStyle.Diamond" Then
                            pMStyle = 3
                        ElseIf lstLabelStyle.SelectedItem = "MarkerStyle.Triangle" Then
                            pMStyle = 4
                        End If
                        Chart4.Series("Series1").MarkerStyle = pMStyle
                        Chart4.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Point chart."
                    ' Bubble on Chart4 shares the marker mapping with Point and reads the maximum
                    ' bubble size from the same list as the point size.
                    Case "Bubble"
                        Chart4.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Bubble
                        Chart4.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Bubble
                        Chart4.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart4.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Dim bMstyle1 As Integer
                        If lstLabelStyle.SelectedItem = "MarkerStyle.Circle" Then
                            bMstyle1 = 2
                        ElseIf lstLabelStyle.SelectedItem = "MarkerStyle.Cross" Then
                            bMstyle1 = 5
                        ElseIf lstLabelStyle.SelectedItem = "MarkerStyle.Square" Then
                            bMstyle1 = 1
                        ElseIf lstLabelStyle.SelectedItem = "MarkerStyle.Diamond" Then
                            bMstyle1 = 3
                        ElseIf lstLabelStyle.SelectedItem = "MarkerStyle.Triangle" Then
                            bMstyle1 = 4
                        End If

                        Chart4.Series("Series1").MarkerStyle = bMstyle1

                        ' CInt parses the text, the Short holds it and CInt widens it again for
                        ' BubbleMaxSize. "30" is stored as "30".
                        Dim blSize As Short = CInt(LstDoughNutRadius.SelectedItem.ToString())
                        Chart4.Series("Series1")("BubbleMaxSize") = CInt(blSize)
                        Chart4.Series("Series1")("BubbleUseSizeForLabel") = "true"

                        Chart4.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Bubble chart."
                    Case "Line"
                        Chart4.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Line
                        Chart4.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Line
                        Chart4.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart4.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Chart4.Series("Series1").IsValueShownAsLabel = True
                        Chart4.ChartAreas("Default").AxisX.IsMarginVisible = True
                        Chart4.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Line chart."
                    Case "Spline"
                        Chart4.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Spline
                        Chart4.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Spline
                        Chart4.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart4.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Chart4.Series("Series1").IsValueShownAsLabel = True
                        Chart4.ChartAreas("Default").AxisX.IsMarginVisible = True
                        Chart4.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Spline chart."
                    ' Area on Chart4 ends with only ShowMarkerLines among the custom properties
                    ' set through the string.
                    Case "Area"
                        Chart4.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Area
                        Chart4.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Area
                        Chart4.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart4.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Chart4.Series("Series1")("LineTension") = "0.6"
                        Chart4.ChartAreas("Default").AxisX.IsMarginVisible = False
                        Chart4.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Chart4.Series("Series1").CustomProperties = "ShowMarkerLines=true"
                        title1.Text = "3D Area chart."
                    ' SplineArea on Chart4 includes LineTension=0.6 in the CustomProperties
                    ' string, so the tension survives the replacement.
                    Case "SplineArea"
                        Chart4.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.SplineArea
                        Chart4.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.SplineArea
                        Chart4.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart4.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Chart4.Series("Series1")("LineTension") = "0.6"
                        Chart4.ChartAreas("Default").AxisX.IsMarginVisible = False
                        Chart4.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Chart4.Series("Series1").CustomProperties = "LineTension=0.6,ShowMarkerLines=true"
                        title1.Text = "3D SplineArea chart."
                    ' Doughnut on Chart4 takes its label style and radius straight from the two
                    ' lists.
                    Case "Doughnut"
                        Chart4.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Doughnut
                        Chart4.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Doughnut
                        Chart4.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart4.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Dim PLS1 As String = lstLabelStyle.SelectedItem.ToString
                        Chart4.Series("Series1")("PieLabelStyle") = PLS1
                        Dim DONR1 As String = LstDoughNutRadius.SelectedItem.ToString
                        Chart4.Series("Series1")("DoughnutRadius") = DONR1
                        Chart4.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Doughnut chart."
                    ' For Chart4, choosing one column for both axes raises the information box.
                    ' Pie setup continues once it is closed.
                    Case "Pie"
                        If CboXAxis.SelectedItem.ToString = CboYAxis.SelectedItem.ToString Then
                            MessageBox.Show("", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                        Chart4.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Pie
                        Chart4.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Pie
                        Chart4.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart4.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Dim PLS1 As String = lstLabelStyle.SelectedItem.ToString
                        Chart4.Series("Series1")("PieLabelStyle") = PLS1
                        Chart4.Series("Series1").IsValueShownAsLabel = True
                        ' A legend named "Legend2" is added the first time Pie is chosen; a later Pie
                        ' choice keeps it.
                        If Chart4.Legends.IndexOf("Legend2") < 0 Then Chart4.Legends.Add(New DataVisualization.Charting.Legend("Legend2"))
                        ' Chart4's Legend2 docks in the "Default" chart area, the same area name
                        ' used for all of Chart4's axis settings.
                        Chart4.Legends("Legend2").DockedToChartArea = "Default"
                        Chart4.Series("Series1").Legend = "Legend2"
                        Chart4.Series("Series1").IsVisibleInLegend = True

                        Chart4.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Pie chart."
                    ' Polar on Chart4 maps lstLabelStyle, LstDoughNutRadius and lstDrawingStyle to
                    ' three Polar-related properties as typed.
                    Case "Polar"
                        Chart4.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Polar
                        Chart4.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Polar
                        Chart4.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart4.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Dim PDS1 As String = lstLabelStyle.SelectedItem.ToString
                        Chart4.Series("Series1")("PolarDrawingStyle") = PDS1
                        Dim CDS2 As String = LstDoughNutRadius.SelectedItem.ToString
                        Chart4.Series("Series1")("AreaDrawingStyle") = CDS2
                        Dim CDS As String = lstDrawingStyle.SelectedItem.ToString
                        Chart4.Series("Series1")("CircularLabelsStyle") = CDS

                        Chart4.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Polar chart."
                    ' Radar on Chart4 uses the same three lists, with RadarDrawingStyle first.
                    Case "Radar"
                        Chart4.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Radar
                        Chart4.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Radar
                        Chart4.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart4.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Dim RLS1 As String = lstLabelStyle.SelectedItem.ToString
                        Chart4.Series("Series1")("RadarDrawingStyle") = RLS1
                        Dim CDS2 As String = LstDoughNutRadius.SelectedItem.ToString
                        Chart4.Series("Series1")("AreaDrawingStyle") = CDS2
                        Dim CDS As String = lstDrawingStyle.SelectedItem.ToString
                        Chart4.Series("Series1")("CircularLabelsStyle") = CDS

                        Chart4.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Radar chart."
                    ' Funnel on Chart4 sets labels outside on the left and a fixed minimum segment
                    ' height and rotation.
                    Case "Funnel"

                        Chart4.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Funnel
                        Chart4.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Funnel
                        Chart4.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart4.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Chart4.Series("Series1").IsValueShownAsLabel = True
                        Dim FS As String = lstLabelStyle.SelectedItem.ToString
                        Chart4.Series("Series1")("FunnelStyle") = FS
                        Dim FLS As String = LstDoughNutRadius.SelectedItem.ToString
                        Chart4.Series("Series1")("FunnelLabelStyle") = FLS

                        Chart4.Series("Series1")("FunnelOutsideLabelPlacement") = "Left"

                        ' Funnel1's value is rounded and stored as the Funnel gap on Chart4, for
                        ' example 5 → "5".
                        Dim POPV As Integer = Convert.ToInt32(Funnel1.Value)
                        Chart4.Series("Series1")("FunnelPointGap") = CStr(POPV)

                        Chart4.Series("Series1")("FunnelMinPointHeight") = "1"
                        Chart4.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Chart4.Series("Series1")("Funnel3DRotationAngle") = "7"
                        Dim CDS As String = lstDrawingStyle.SelectedItem.ToString
                        Chart4.Series("Series1")("Funnel3DDrawingStyle") = CDS
                        title1.Text = "3D Funnel chart."
                    ' Pyramid on Chart4 reads the same controls as Funnel.
                    Case "Pyramid"
                        Chart4.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Pyramid
                        Chart4.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Pyramid
                        Chart4.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart4.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Chart4.Series("Series1").IsValueShownAsLabel = True
                        Chart4.Series("Series1")("PyramidStyle") = "YIsHeight"
                        Dim FS As String = lstLabelStyle.SelectedItem.ToString
                        Chart4.Series("Series1")("PyramidValueType") = FS
                        Dim FLS As String = LstDoughNutRadius.SelectedItem.ToString
                        Chart4.Series("Series1")("PyramidLabelStyle") = FLS

                        Chart4.Series("Series1")("PyramidOutsideLabelPlacement") = "Left"

                        ' The Pyramid point gap on Chart4 again comes from Funnel1, rounded by
                        ' Convert.ToInt32.
                        Dim POPV As Integer = Convert.ToInt32(Funnel1.Value)
                        Chart4.Series("Series1")("PyramidPointGap") = CStr(POPV)

                        Chart4.Series("Series1")("PyramidMinPointHeight") = "1"
                        Chart4.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Chart4.Series("Series1")("Pyramid3DRotationAngle") = "7"

                        Dim CDS As String = lstDrawingStyle.SelectedItem.ToString
                        Chart4.Series("Series1")("Pyramid3DDrawingStyle") = CDS
                        title1.Text = "3D Pyramid chart."
                    ' Range on Chart4: the CustomProperties string assigned two lines on replaces
                    ' the LineTension set here.
                    Case "Range"
                        Chart4.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Range
                        Chart4.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Range
                        Chart4.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart4.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Chart4.Series("Series1")("LineTension") = "0.5"
                        Chart4.ChartAreas("Default").AxisX.IsMarginVisible = False
                        Chart4.Series("Series1").CustomProperties = "ShowMarkerLines = true"
                        Chart4.ChartAreas("Default").Area3DStyle.Enable3D = True

                        ' The simplistic lighting and perspective 10 set here stay on Chart4 after
                        ' later type changes.
                        Chart4.ChartAreas("Default").Area3DStyle.LightStyle = DataVisualization.Charting.LightStyle.Simplistic
                        Chart4.ChartAreas("Default").Area3DStyle.Perspective = 10
                        Chart4.ChartAreas("Default").Area3DStyle.IsRightAngleAxes = False
                        title1.Text = "3D Range chart."
                    ' SplineRange on Chart4 lists LineTension inside its CustomProperties string,
                    ' so 0.5 survives the replacement.
                    Case "SplineRange"
                        Chart4.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.SplineRange
                        Chart4.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.SplineRange
                        Chart4.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart4.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Chart4.Series("Series1")("LineTension") = "0.5"
                        Chart4.ChartAreas("Default").AxisX.IsMarginVisible = False
                        Chart4.Series("Series1").CustomProperties = "LineTension=0.5,ShowMarkerLines = true"
                        Chart4.ChartAreas("Default").Area3DStyle.Enable3D = True

                        Chart4.ChartAreas("Default").Area3DStyle.LightStyle = DataVisualization.Charting.LightStyle.Simplistic
                        Chart4.ChartAreas("Default").Area3DStyle.Perspective = 10
                        Chart4.ChartAreas("Default").Area3DStyle.IsRightAngleAxes = False
                        title1.Text = "3D SplineRange chart."
                    ' StepLine on Chart4 shares the Line case's settings.
                    Case "StepLine"
                        Chart4.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.StepLine
                        Chart4.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.StepLine
                        Chart4.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart4.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Chart4.Series("Series1").IsValueShownAsLabel = True
                        Chart4.ChartAreas("Default").AxisX.IsMarginVisible = True
                        Chart4.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D StepLine chart."
                    ' FastLine on Chart4 shares the Line case's settings.
                    Case "FastLine"
                        Chart4.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.FastLine
                        Chart4.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.FastLine
                        Chart4.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart4.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Chart4.Series("Series1").IsValueShownAsLabel = True
                        Chart4.ChartAreas("Default").AxisX.IsMarginVisible = True
                        Chart4.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D FastLine chart."
                    ' Column on Chart4 resets DrawingStyle and enables labels, margins and 3D.
                    Case "Column"
                        Chart4.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Column
                        Chart4.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Column
                        Chart4.Series("Series1")("DrawingStyle") = "Default"
                        Chart4.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart4.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Chart4.Series("Series1").IsValueShownAsLabel = True
                        Chart4.ChartAreas("Default").AxisX.IsMarginVisible = True
                        Chart4.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Column chart."
                End Select
                ' Chart4's Series1 is listed in the legend after any completed case, because
                ' "true" converts to True.
                Chart4.Series("Series1").IsVisibleInLegend = "true"
                Chart4.Series("Series1").IsXValueIndexed = True
                ' Chart4's Series1 points are sorted by ascending first Y value, so Y values 4, 1,
                ' 3 show as 1, 3, 4 from left to right.
                Chart4.DataManipulator.Sort(DataVisualization.Charting.PointSortOrder.Ascending, "Y", "Series1")
                ' Both of Chart4's scroll bars receive the fixed size, button style and colour.
                Chart4.ChartAreas("Default").AxisX.ScrollBar.Size = 15
                Chart4.ChartAreas("Default").AxisX.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.SmallScroll
                Chart4.ChartAreas("Default").AxisX.ScrollBar.BackColor = Color.LightGray
                Chart4.ChartAreas("Default").AxisY.ScrollBar.Size = 15
                Chart4.ChartAreas("Default").AxisY.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.SmallScroll
                Chart4.ChartAreas("Default").AxisY.ScrollBar.BackColor = Color.LightGray
            Catch ex As Exception

            End Try
            'Quadrant-4
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Quadrant-4" Then
            ' Quadrant-4 drives Chart5 through the same cases. Only Chart5 and the shared title1
            ' change.
            Try
                Cursor = Cursors.WaitCursor
                GlobalVariable1.STartProgressBar()
                ' With no Case Else, an unrecognised chart-type text leaves Chart5's type
                ' unchanged and only runs the tail.
                Select Case lstChartType.Text
                    ' Bar on Chart5 leaves Enable3D as it was, so its 3D look depends on earlier
                    ' choices for Chart5.
                    Case "Bar"
                        Chart5.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Bar
                        Chart5.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Bar
                        Chart5.Series("Series1")("DrawingStyle") = "Default"
                        Chart5.Series("Series1").XValueMember = CboXAxis.SelectedItem.ToString
                        Chart5.Series("Series1").IsXValueIndexed = True
                        Chart5.Series("Series1").YValueMembers = CboYAxis.SelectedItem.ToString
                        title1.Text = "3D Bar chart."

                        Chart5.ChartAreas("Default").AxisX.IsMarginVisible = False
                        Chart5.ChartAreas("Default").Area3DStyle.IsRightAngleAxes = True
                    ' Cylinder on Chart5 adds the "Cylinder" DrawingStyle to a Bar series as its
                    ' last step.
                    Case "Cylinder"
                        Chart5.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Bar
                        Chart5.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Bar
                        Chart5.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart5.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        title1.Text = "3D Cylinder chart."

                        Chart5.ChartAreas("Default").AxisX.IsMarginVisible = False
                        Chart5.ChartAreas("Default").Area3DStyle.IsRightAngleAxes = True
                        Chart5.Series("Series1")("DrawingStyle") = "Cylinder"
                    ' Point on Chart5 centres the value labels on the markers and takes the size
                    ' and shape from the shared lists.
                    Case "Point"
                        Chart5.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Point
                        Chart5.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Point
                        Chart5.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart5.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Chart5.Series("Series1").IsValueShownAsLabel = True
                        Chart5.Series("Series1")("LabelStyle") = "Center"
                        ' A size text such as "9" gives MarkerSize 9. A fraction is rounded by
                        ' CInt, and too large a value throws on the narrowing to Short.
                        Dim ptsize As Short = CInt(LstDoughNutRadius.SelectedItem.ToString())
                        Chart5.Series("Series1").MarkerSize = ptsize

                        Dim pMStyle As Integer
                        ' The label tests ignore case, so "markerstyle.square" still yields 1,
                        ' MarkerStyle.Square.
                        If lstLabelStyle.SelectedItem = "MarkerStyle.Circle" Then
                            pMStyle = 2
                        ElseIf lstLabelStyle.SelectedItem = "MarkerStyle.Cross" Then
                            pMStyle = 5
                        ElseIf lstLabelStyle.SelectedItem = "MarkerStyle.Square" Then
                            pMStyle = 1
                        ElseIf lstLabelStyle.SelectedItem = "MarkerStyle.Diamond" Then
                            pMStyle = 3
                        ElseIf lstLabelStyle.SelectedItem = "MarkerStyle.Triangle" Then
                            pMStyle = 4
                        End If
                        Chart5.Series("Series1").MarkerStyle = pMStyle
                        Chart5.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Point chart."
                    ' Bubble on Chart5 sets the marker style, then the maximum size and size-based
                    ' labels.
                    Case "Bubble"
                        Chart5.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Bubble
                        Chart5.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Bubble
                        Chart5.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart5.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Dim bMstyle1 As Integer
                        If lstLabelStyle.SelectedItem = "MarkerStyle.Circle" Then
                            bMstyle1 = 2
                        ElseIf lstLabelStyle.SelectedItem = "MarkerStyle.Cross" Then
                            bMstyle1 = 5
                        ElseIf lstLabelStyle.SelectedItem = "MarkerStyle.Square" Then
                            bMstyle1 = 1
                        ElseIf lstLabelStyle.SelectedItem = "MarkerStyle.Diamond" Then
                            bMstyle1 = 3
                        ElseIf lstLabelStyle.SelectedItem = "MarkerStyle.Triangle" Then
                            bMstyle1 = 4
                        End If

                        Chart5.Series("Series1").MarkerStyle = bMstyle1

                        ' The bubble size must be a whole-number text within the Short range, for
                        ' example "18".
                        Dim blSize As Short = CInt(LstDoughNutRadius.SelectedItem.ToString())
                        Chart5.Series("Series1")("BubbleMaxSize") = CInt(blSize)
                        Chart5.Series("Series1")("BubbleUseSizeForLabel") = "true"

                        Chart5.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Bubble chart."
                    Case "Line"
                        Chart5.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Line
                        Chart5.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Line
                        Chart5.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart5.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Chart5.Series("Series1").IsValueShownAsLabel = True
                        Chart5.ChartAreas("Default").AxisX.IsMarginVisible = True
                        Chart5.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Line chart."
                    Case "Spline"
                        Chart5.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Spline
                        Chart5.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Spline
                        Chart5.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart5.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Chart5.Series("Series1").IsValueShownAsLabel = True
                        Chart5.ChartAreas("Default").AxisX.IsMarginVisible = True
                        Chart5.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Spline chart."
                    ' Area on Chart5 keeps only ShowMarkerLines after the CustomProperties string
                    ' is assigned.
                    Case "Area"
                        Chart5.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Area
                        Chart5.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Area
                        Chart5.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart5.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Chart5.Series("Series1")("LineTension") = "0.6"
                        Chart5.ChartAreas("Default").AxisX.IsMarginVisible = False
                        Chart5.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Chart5.Series("Series1").CustomProperties = "ShowMarkerLines=true"
                        title1.Text = "3D Area chart."
                    ' SplineArea on Chart5 restates LineTension inside the CustomProperties
                    ' string, so the value is kept.
                    Case "SplineArea"
                        Chart5.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.SplineArea
                        Chart5.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.SplineArea
                        Chart5.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart5.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Chart5.Series("Series1")("LineTension") = "0.6"
                        Chart5.ChartAreas("Default").AxisX.IsMarginVisible = False
                        Chart5.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Chart5.Series("Series1").CustomProperties = "LineTension=0.6,ShowMarkerLines=true"
                        title1.Text = "3D SplineArea chart."
                    ' Doughnut on Chart5 stores the list texts unchanged as label style and
                    ' radius.
                    Case "Doughnut"
                        Chart5.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Doughnut
                        Chart5.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Doughnut
                        Chart5.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart5.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Dim PLS1 As String = lstLabelStyle.SelectedItem.ToString
                        Chart5.Series("Series1")("PieLabelStyle") = PLS1
                        Dim DONR1 As String = LstDoughNutRadius.SelectedItem.ToString
                        Chart5.Series("Series1")("DoughnutRadius") = DONR1
                        Chart5.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Doughnut chart."
                    ' The same-column warning for Chart5 doesn't stop the Pie setup that follows.
                    Case "Pie"
                        If CboXAxis.SelectedItem.ToString = CboYAxis.SelectedItem.ToString Then
                            MessageBox.Show("", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                        Chart5.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Pie
                        Chart5.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Pie
                        Chart5.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart5.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Dim PLS1 As String = lstLabelStyle.SelectedItem.ToString
                        Chart5.Series("Series1")("PieLabelStyle") = PLS1
                        Chart5.Series("Series1").IsValueShownAsLabel = True
                        ' A legend named "Legend2" is added the first time Pie is chosen; a later Pie
                        ' choice keeps it.
                        If Chart5.Legends.IndexOf("Legend2") < 0 Then Chart5.Legends.Add(New DataVisualization.Charting.Legend("Legend2"))
                        ' Chart5 gets its own Legend2 the first time Pie is applied to it. Later
                        ' Pie choices reuse that legend.
                        Chart5.Legends("Legend2").DockedToChartArea = "Default"
                        Chart5.Series("Series1").Legend = "Legend2"
                        Chart5.Series("Series1").IsVisibleInLegend = True

                        Chart5.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Pie chart."
                    ' Polar on Chart5 writes the three shared list texts to Polar's properties.
                    Case "Polar"
                        Chart5.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Polar
                        Chart5.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Polar
                        Chart5.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart5.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Dim PDS1 As String = lstLabelStyle.SelectedItem.ToString
                        Chart5.Series("Series1")("PolarDrawingStyle") = PDS1
                        Dim CDS2 As String = LstDoughNutRadius.SelectedItem.ToString
                        Chart5.Series("Series1")("AreaDrawingStyle") = CDS2
                        Dim CDS As String = lstDrawingStyle.SelectedItem.ToString
                        Chart5.Series("Series1")("CircularLabelsStyle") = CDS

                        Chart5.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Polar chart."
                    ' Radar on Chart5 writes the three shared list texts to Radar's properties.
                    Case "Radar"
                        Chart5.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Radar
                        Chart5.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Radar
                        Chart5.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart5.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Dim RLS1 As String = lstLabelStyle.SelectedItem.ToString
                        Chart5.Series("Series1")("RadarDrawingStyle") = RLS1
                        Dim CDS2 As String = LstDoughNutRadius.SelectedItem.ToString
                        Chart5.Series("Series1")("AreaDrawingStyle") = CDS2
                        Dim CDS As String = lstDrawingStyle.SelectedItem.ToString
                        Chart5.Series("Series1")("CircularLabelsStyle") = CDS

                        Chart5.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Radar chart."
                    ' Funnel on Chart5 combines the list-driven styles with the fixed placement,
                    ' height and rotation texts.
                    Case "Funnel"

                        Chart5.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Funnel
                        Chart5.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Funnel
                        Chart5.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart5.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Chart5.Series("Series1").IsValueShownAsLabel = True
                        Dim FS As String = lstLabelStyle.SelectedItem.ToString
                        Chart5.Series("Series1")("FunnelStyle") = FS
                        Dim FLS As String = LstDoughNutRadius.SelectedItem.ToString
                        Chart5.Series("Series1")("FunnelLabelStyle") = FLS

                        Chart5.Series("Series1")("FunnelOutsideLabelPlacement") = "Left"

                        ' Funnel1 is rounded to an Integer and written as text, so 3.5 becomes
                        ' "4".
                        Dim POPV As Integer = Convert.ToInt32(Funnel1.Value)
                        Chart5.Series("Series1")("FunnelPointGap") = CStr(POPV)

                        Chart5.Series("Series1")("FunnelMinPointHeight") = "1"
                        Chart5.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Chart5.Series("Series1")("Funnel3DRotationAngle") = "7"
                        Dim CDS As String = lstDrawingStyle.SelectedItem.ToString
                        Chart5.Series("Series1")("Funnel3DDrawingStyle") = CDS
                        title1.Text = "3D Funnel chart."
                    ' Pyramid on Chart5 mirrors Funnel with Pyramid property names.
                    Case "Pyramid"
                        Chart5.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Pyramid
                        Chart5.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Pyramid
                        Chart5.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart5.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Chart5.Series("Series1").IsValueShownAsLabel = True
                        Chart5.Series("Series1")("PyramidStyle") = "YIsHeight"
                        Dim FS As String = lstLabelStyle.SelectedItem.ToString
                        Chart5.Series("Series1")("PyramidValueType") = FS
                        Dim FLS As String = LstDoughNutRadius.SelectedItem.ToString
                        Chart5.Series("Series1")("PyramidLabelStyle") = FLS

                        Chart5.Series("Series1")("PyramidOutsideLabelPlacement") = "Left"

                        ' The Pyramid gap on Chart5 is taken from Funnel1, the same control as the
                        ' Funnel gap.
                        Dim POPV As Integer = Convert.ToInt32(Funnel1.Value)
                        Chart5.Series("Series1")("PyramidPointGap") = CStr(POPV)

                        Chart5.Series("Series1")("PyramidMinPointHeight") = "1"
                        Chart5.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Chart5.Series("Series1")("Pyramid3DRotationAngle") = "7"

                        Dim CDS As String = lstDrawingStyle.SelectedItem.ToString
                        Chart5.Series("Series1")("Pyramid3DDrawingStyle") = CDS
                        title1.Text = "3D Pyramid chart."
                    ' Range on Chart5 loses its LineTension to the CustomProperties string
                    ' assignment that follows.
                    Case "Range"
                        Chart5.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Range
                        Chart5.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Range
                        Chart5.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart5.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Chart5.Series("Series1")("LineTension") = "0.5"
                        Chart5.ChartAreas("Default").AxisX.IsMarginVisible = False
                        Chart5.Series("Series1").CustomProperties = "ShowMarkerLines = true"
                        Chart5.ChartAreas("Default").Area3DStyle.Enable3D = True

                        ' These Range lighting and perspective settings persist on Chart5.
                        Chart5.ChartAreas("Default").Area3DStyle.LightStyle = DataVisualization.Charting.LightStyle.Simplistic
                        Chart5.ChartAreas("Default").Area3DStyle.Perspective = 10
                        Chart5.ChartAreas("Default").Area3DStyle.IsRightAngleAxes = False
                        title1.Text = "3D Range chart."
                    ' SplineRange on Chart5 repeats the tension inside its CustomProperties
                    ' string.
                    Case "SplineRange"
                        Chart5.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.SplineRange
                        Chart5.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.SplineRange
                        Chart5.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart5.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Chart5.Series("Series1")("LineTension") = "0.5"
                        Chart5.ChartAreas("Default").AxisX.IsMarginVisible = False
                        Chart5.Series("Series1").CustomProperties = "LineTension=0.5,ShowMarkerLines = true"
                        Chart5.ChartAreas("Default").Area3DStyle.Enable3D = True

                        Chart5.ChartAreas("Default").Area3DStyle.LightStyle = DataVisualization.Charting.LightStyle.Simplistic
                        Chart5.ChartAreas("Default").Area3DStyle.Perspective = 10
                        Chart5.ChartAreas("Default").Area3DStyle.IsRightAngleAxes = False
                        title1.Text = "3D SplineRange chart."
                    ' StepLine on Chart5 uses the Line flags.
                    Case "StepLine"
                        Chart5.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.StepLine
                        Chart5.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.StepLine
                        Chart5.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart5.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Chart5.Series("Series1").IsValueShownAsLabel = True
                        Chart5.ChartAreas("Default").AxisX.IsMarginVisible = True
                        Chart5.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D StepLine chart."
                    ' FastLine on Chart5 uses the Line flags.
                    Case "FastLine"
                        Chart5.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.FastLine
                        Chart5.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.FastLine
                        Chart5.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart5.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Chart5.Series("Series1").IsValueShownAsLabel = True
                        Chart5.ChartAreas("Default").AxisX.IsMarginVisible = True
                        Chart5.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D FastLine chart."
                    ' Column on Chart5 clears any Cylinder drawing style.
                    Case "Column"
                        Chart5.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Column
                        Chart5.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Column
                        Chart5.Series("Series1")("DrawingStyle") = "Default"
                        Chart5.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart5.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Chart5.Series("Series1").IsValueShownAsLabel = True
                        Chart5.ChartAreas("Default").AxisX.IsMarginVisible = True
                        Chart5.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Column chart."
                End Select
                ' After a completed case, Chart5's Series1 is shown in the legend through the
                ' string-to-Boolean conversion.
                Chart5.Series("Series1").IsVisibleInLegend = "true"
                Chart5.Series("Series1").IsXValueIndexed = True
                ' The ascending Y sort reorders Chart5's Series1 points already loaded.
                Chart5.DataManipulator.Sort(DataVisualization.Charting.PointSortOrder.Ascending, "Y", "Series1")
                ' Chart5's scroll bars are styled like those of the other charts.
                Chart5.ChartAreas("Default").AxisX.ScrollBar.Size = 15
                Chart5.ChartAreas("Default").AxisX.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.SmallScroll
                Chart5.ChartAreas("Default").AxisX.ScrollBar.BackColor = Color.LightGray
                Chart5.ChartAreas("Default").AxisY.ScrollBar.Size = 15
                Chart5.ChartAreas("Default").AxisY.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.SmallScroll
                Chart5.ChartAreas("Default").AxisY.ScrollBar.BackColor = Color.LightGray
            Catch ex As Exception

            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Statistics" Then
            ' Statistics drives Chart6, the last branch tested. Any other tab name falls past the
            ' If and configures no chart.
            Try
                Cursor = Cursors.WaitCursor
                GlobalVariable1.STartProgressBar()
                ' Chart6 reaches the same case list. Unknown type texts change only what the tail
                ' sets.
                Select Case lstChartType.Text
                    ' Bar on Chart6 requires both axis selections to be present, because it calls
                    ' ToString on them.
                    Case "Bar"
                        Chart6.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Bar
                        Chart6.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Bar
                        Chart6.Series("Series1")("DrawingStyle") = "Default"
                        Chart6.Series("Series1").XValueMember = CboXAxis.SelectedItem.ToString
                        Chart6.Series("Series1").IsXValueIndexed = True
                        Chart6.Series("Series1").YValueMembers = CboYAxis.SelectedItem.ToString
                        title1.Text = "3D Bar chart."

                        Chart6.ChartAreas("Default").AxisX.IsMarginVisible = False
                        Chart6.ChartAreas("Default").Area3DStyle.IsRightAngleAxes = True
                    ' Cylinder on Chart6 is a Bar series with the "Cylinder" DrawingStyle.
                    Case "Cylinder"
                        Chart6.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Bar
                        Chart6.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Bar
                        Chart6.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart6.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        title1.Text = "3D Cylinder chart."

                        Chart6.ChartAreas("Default").AxisX.IsMarginVisible = False
                        Chart6.ChartAreas("Default").Area3DStyle.IsRightAngleAxes = True
                        Chart6.Series("Series1")("DrawingStyle") = "Cylinder"
                    ' Point on Chart6 uses LstDoughNutRadius as the marker size and lstLabelStyle
                    ' as the marker shape.
                    Case "Point"
                        Chart6.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Point
                        Chart6.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Point
                        Chart6.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart6.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Chart6.Series("Series1").IsValueShownAsLabel = True
                        Chart6.Series("Series1")("LabelStyle") = "Center"
                        ' "14" gives MarkerSize 14. Any text that CInt cannot convert, or that
                        ' exceeds a Short, ends the case in the Catch.
                        Dim ptsize As Short = CInt(LstDoughNutRadius.SelectedItem.ToString())
                        Chart6.Series("Series1").MarkerSize = ptsize

                        Dim pMStyle As Integer
                        ' Unmatched label texts fall through all five tests and leave
                        ' MarkerStyle.None.
                        If lstLabelStyle.SelectedItem = "MarkerStyle.Circle" Then
                            pMStyle = 2
                        ElseIf lstLabelStyle.SelectedItem = "MarkerStyle.Cross" Then
                            pMStyle = 5
                        ElseIf lstLabelStyle.SelectedItem = "MarkerStyle.Square" Then
                            pMStyle = 1
                        ElseIf lstLabelStyle.SelectedItem = "MarkerStyle.Diamond" Then
                            pMStyle = 3
                        ElseIf lstLabelStyle.SelectedItem = "MarkerStyle.Triangle" Then
                            pMStyle = 4
                        End If
                        Chart6.Series("Series1").MarkerStyle = pMStyle
                        Chart6.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Point chart."
                    ' Bubble on Chart6 takes the marker shape from lstLabelStyle and the maximum
                    ' size from LstDoughNutRadius.
                    Case "Bubble"
                        Chart6.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Bubble
                        Chart6.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Bubble
                        Chart6.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart6.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Dim bMstyle1 As Integer
                        If lstLabelStyle.SelectedItem = "MarkerStyle.Circle" Then
                            bMstyle1 = 2
                        ElseIf lstLabelStyle.SelectedItem = "MarkerStyle.Cross" Then
                            bMstyle1 = 5
                        ElseIf lstLabelStyle.SelectedItem = "MarkerStyle.Square" Then
                            bMstyle1 = 1
                        ElseIf lstLabelStyle.SelectedItem = "MarkerStyle.Diamond" Then
                            bMstyle1 = 3
                        ElseIf lstLabelStyle.SelectedItem = "MarkerStyle.Triangle" Then
                            bMstyle1 = 4
                        End If

                        Chart6.Series("Series1").MarkerStyle = bMstyle1

                        ' The maximum bubble size on Chart6 passes through CInt, Short and CInt
                        ' before being stored as text.
                        Dim blSize As Short = CInt(LstDoughNutRadius.SelectedItem.ToString())
                        Chart6.Series("Series1")("BubbleMaxSize") = CInt(blSize)
                        Chart6.Series("Series1")("BubbleUseSizeForLabel") = "true"

                        Chart6.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Bubble chart."
                    Case "Line"
                        Chart6.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Line
                        Chart6.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Line
                        Chart6.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart6.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Chart6.Series("Series1").IsValueShownAsLabel = True
                        Chart6.ChartAreas("Default").AxisX.IsMarginVisible = True
                        Chart6.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Line chart."
                    Case "Spline"
                        Chart6.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Spline
                        Chart6.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Spline
                        Chart6.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart6.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Chart6.Series("Series1").IsValueShownAsLabel = True
                        Chart6.ChartAreas("Default").AxisX.IsMarginVisible = True
                        Chart6.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Spline chart."
                    ' Area on Chart6 keeps only ShowMarkerLines from the CustomProperties string.
                    Case "Area"
                        Chart6.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Area
                        Chart6.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Area
                        Chart6.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart6.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Chart6.Series("Series1")("LineTension") = "0.6"
                        Chart6.ChartAreas("Default").AxisX.IsMarginVisible = False
                        Chart6.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Chart6.Series("Series1").CustomProperties = "ShowMarkerLines=true"
                        title1.Text = "3D Area chart."
                    ' SplineArea on Chart6 lists LineTension in the CustomProperties string, so it
                    ' is kept.
                    Case "SplineArea"
                        Chart6.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.SplineArea
                        Chart6.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.SplineArea
                        Chart6.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart6.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Chart6.Series("Series1")("LineTension") = "0.6"
                        Chart6.ChartAreas("Default").AxisX.IsMarginVisible = False
                        Chart6.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Chart6.Series("Series1").CustomProperties = "LineTension=0.6,ShowMarkerLines=true"
                        title1.Text = "3D SplineArea chart."
                    ' Doughnut on Chart6 passes the label style and radius through as text.
                    Case "Doughnut"
                        Chart6.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Doughnut
                        Chart6.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Doughnut
                        Chart6.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart6.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Dim PLS1 As String = lstLabelStyle.SelectedItem.ToString
                        Chart6.Series("Series1")("PieLabelStyle") = PLS1
                        Dim DONR1 As String = LstDoughNutRadius.SelectedItem.ToString
                        Chart6.Series("Series1")("DoughnutRadius") = DONR1
                        Chart6.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Doughnut chart."
                    ' For Chart6, the same X and Y column triggers only an information box.
                    Case "Pie"
                        If CboXAxis.SelectedItem.ToString = CboYAxis.SelectedItem.ToString Then
                            MessageBox.Show("", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                        Chart6.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Pie
                        Chart6.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Pie
                        Chart6.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart6.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Dim PLS1 As String = lstLabelStyle.SelectedItem.ToString
                        Chart6.Series("Series1")("PieLabelStyle") = PLS1
                        Chart6.Series("Series1").IsValueShownAsLabel = True
                        ' A legend named "Legend2" is added the first time Pie is chosen; a later Pie
                        ' choice keeps it.
                        If Chart6.Legends.IndexOf("Legend2") < 0 Then Chart6.Legends.Add(New DataVisualization.Charting.Legend("Legend2"))
                        ' Legend2 on Chart6 is docked to "Default" each time Pie is chosen.
                        Chart6.Legends("Legend2").DockedToChartArea = "Default"
                        Chart6.Series("Series1").Legend = "Legend2"
                        Chart6.Series("Series1").IsVisibleInLegend = True

                        Chart6.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Pie chart."
                    ' Polar on Chart6 reads three lists into drawing and label styles.
                    Case "Polar"
                        Chart6.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Polar
                        Chart6.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Polar
                        Chart6.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart6.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Dim PDS1 As String = lstLabelStyle.SelectedItem.ToString
                        Chart6.Series("Series1")("PolarDrawingStyle") = PDS1
                        Dim CDS2 As String = LstDoughNutRadius.SelectedItem.ToString
                        Chart6.Series("Series1")("AreaDrawingStyle") = CDS2
                        Dim CDS As String = lstDrawingStyle.SelectedItem.ToString
                        Chart6.Series("Series1")("CircularLabelsStyle") = CDS

                        Chart6.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Polar chart."
                    ' Radar on Chart6 reads the same three lists as Polar.
                    Case "Radar"
                        Chart6.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Radar
                        Chart6.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Radar
                        Chart6.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart6.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Dim RLS1 As String = lstLabelStyle.SelectedItem.ToString
                        Chart6.Series("Series1")("RadarDrawingStyle") = RLS1
                        Dim CDS2 As String = LstDoughNutRadius.SelectedItem.ToString
                        Chart6.Series("Series1")("AreaDrawingStyle") = CDS2
                        Dim CDS As String = lstDrawingStyle.SelectedItem.ToString
                        Chart6.Series("Series1")("CircularLabelsStyle") = CDS

                        Chart6.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Radar chart."
                    ' Funnel on Chart6 takes its styles from the lists and its gap from Funnel1.
                    Case "Funnel"

                        Chart6.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Funnel
                        Chart6.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Funnel
                        Chart6.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart6.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Chart6.Series("Series1").IsValueShownAsLabel = True
                        Dim FS As String = lstLabelStyle.SelectedItem.ToString
                        Chart6.Series("Series1")("FunnelStyle") = FS
                        Dim FLS As String = LstDoughNutRadius.SelectedItem.ToString
                        Chart6.Series("Series1")("FunnelLabelStyle") = FLS

                        Chart6.Series("Series1")("FunnelOutsideLabelPlacement") = "Left"

                        ' Rounded Funnel1 value, stored as text, for example 1 → "1".
                        Dim POPV As Integer = Convert.ToInt32(Funnel1.Value)
                        Chart6.Series("Series1")("FunnelPointGap") = CStr(POPV)

                        Chart6.Series("Series1")("FunnelMinPointHeight") = "1"
                        Chart6.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Chart6.Series("Series1")("Funnel3DRotationAngle") = "7"
                        Dim CDS As String = lstDrawingStyle.SelectedItem.ToString
                        Chart6.Series("Series1")("Funnel3DDrawingStyle") = CDS
                        title1.Text = "3D Funnel chart."
                    ' Pyramid on Chart6 uses the same controls as Funnel.
                    Case "Pyramid"
                        Chart6.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Pyramid
                        Chart6.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Pyramid
                        Chart6.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart6.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Chart6.Series("Series1").IsValueShownAsLabel = True
                        Chart6.Series("Series1")("PyramidStyle") = "YIsHeight"
                        Dim FS As String = lstLabelStyle.SelectedItem.ToString
                        Chart6.Series("Series1")("PyramidValueType") = FS
                        Dim FLS As String = LstDoughNutRadius.SelectedItem.ToString
                        Chart6.Series("Series1")("PyramidLabelStyle") = FLS

                        Chart6.Series("Series1")("PyramidOutsideLabelPlacement") = "Left"

                        ' The Pyramid gap on Chart6 also comes from Funnel1.
                        Dim POPV As Integer = Convert.ToInt32(Funnel1.Value)
                        Chart6.Series("Series1")("PyramidPointGap") = CStr(POPV)

                        Chart6.Series("Series1")("PyramidMinPointHeight") = "1"
                        Chart6.ChartAreas("Default").Area3DStyle.Enable3D = True
                        Chart6.Series("Series1")("Pyramid3DRotationAngle") = "7"

                        Dim CDS As String = lstDrawingStyle.SelectedItem.ToString
                        Chart6.Series("Series1")("Pyramid3DDrawingStyle") = CDS
                        title1.Text = "3D Pyramid chart."
                    ' Range on Chart6 loses LineTension to the CustomProperties string assignment.
                    Case "Range"
                        Chart6.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Range
                        Chart6.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Range
                        Chart6.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart6.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Chart6.Series("Series1")("LineTension") = "0.5"
                        Chart6.ChartAreas("Default").AxisX.IsMarginVisible = False
                        Chart6.Series("Series1").CustomProperties = "ShowMarkerLines = true"
                        Chart6.ChartAreas("Default").Area3DStyle.Enable3D = True

                        ' Lighting and perspective set here persist on Chart6 after later type
                        ' changes.
                        Chart6.ChartAreas("Default").Area3DStyle.LightStyle = DataVisualization.Charting.LightStyle.Simplistic
                        Chart6.ChartAreas("Default").Area3DStyle.Perspective = 10
                        Chart6.ChartAreas("Default").Area3DStyle.IsRightAngleAxes = False
                        title1.Text = "3D Range chart."
                    ' SplineRange on Chart6 keeps its tension through the CustomProperties string.
                    Case "SplineRange"
                        Chart6.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.SplineRange
                        Chart6.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.SplineRange
                        Chart6.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart6.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Chart6.Series("Series1")("LineTension") = "0.5"
                        Chart6.ChartAreas("Default").AxisX.IsMarginVisible = False
                        Chart6.Series("Series1").CustomProperties = "LineTension=0.5,ShowMarkerLines = true"
                        Chart6.ChartAreas("Default").Area3DStyle.Enable3D = True

                        Chart6.ChartAreas("Default").Area3DStyle.LightStyle = DataVisualization.Charting.LightStyle.Simplistic
                        Chart6.ChartAreas("Default").Area3DStyle.Perspective = 10
                        Chart6.ChartAreas("Default").Area3DStyle.IsRightAngleAxes = False
                        title1.Text = "3D SplineRange chart."
                    ' StepLine on Chart6 uses the Line flags.
                    Case "StepLine"
                        Chart6.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.StepLine
                        Chart6.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.StepLine
                        Chart6.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart6.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Chart6.Series("Series1").IsValueShownAsLabel = True
                        Chart6.ChartAreas("Default").AxisX.IsMarginVisible = True
                        Chart6.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D StepLine chart."
                    ' FastLine on Chart6 uses the Line flags.
                    Case "FastLine"
                        Chart6.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.FastLine
                        Chart6.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.FastLine
                        Chart6.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart6.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Chart6.Series("Series1").IsValueShownAsLabel = True
                        Chart6.ChartAreas("Default").AxisX.IsMarginVisible = True
                        Chart6.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D FastLine chart."
                    ' Column on Chart6 resets DrawingStyle to "Default".
                    Case "Column"
                        Chart6.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Column
                        Chart6.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Column
                        Chart6.Series("Series1")("DrawingStyle") = "Default"
                        Chart6.Series("Series1").XValueMember = CboXAxis.SelectedItem
                        Chart6.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                        Chart6.Series("Series1").IsValueShownAsLabel = True
                        Chart6.ChartAreas("Default").AxisX.IsMarginVisible = True
                        Chart6.ChartAreas("Default").Area3DStyle.Enable3D = True
                        title1.Text = "3D Column chart."
                End Select
                ' Chart6's Series1 is shown in the legend once the case has completed.
                Chart6.Series("Series1").IsVisibleInLegend = "true"
                Chart6.Series("Series1").IsXValueIndexed = True
                ' Chart6's Series1 points are sorted ascending by first Y value.
                Chart6.DataManipulator.Sort(DataVisualization.Charting.PointSortOrder.Ascending, "Y", "Series1")
                ' Chart6's scroll bars get the same styling as the other charts.
                Chart6.ChartAreas("Default").AxisX.ScrollBar.Size = 15
                Chart6.ChartAreas("Default").AxisX.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.SmallScroll
                Chart6.ChartAreas("Default").AxisX.ScrollBar.BackColor = Color.LightGray
                Chart6.ChartAreas("Default").AxisY.ScrollBar.Size = 15
                Chart6.ChartAreas("Default").AxisY.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.SmallScroll
                Chart6.ChartAreas("Default").AxisY.ScrollBar.BackColor = Color.LightGray
            Catch ex As Exception

            End Try
        End If
        ' This runs after every path through the If, including a tab name that matched no branch,
        ' in which case no progress bar was started by this call.
        GlobalVariable1.EndProgressBar()
        ' The cursor reset comes last, so the wait cursor covers the whole configuration,
        ' including any message box from the Pie case.
        Cursor = Cursors.Default

    End Sub

End Class

' Switches Chart1 between chart types picked in lstChartType. It runs one Select Case branch per
' type name and then applies a block of settings that every successful run shares. Option Compare
' Text makes the type-name match and the marker-name tests case-insensitive, so "pie" or "PIE"
' selects the Pie branch. Three lists, lstLabelStyle, LstDoughNutRadius and lstDrawingStyle, plus
' the Funnel1 control, feed different chart properties depending on the branch. Their items must
' therefore hold text that suits the chosen type when the method runs. STartProgressBar and
' EndProgressBar bracket the work.
Option Compare Text

Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Windows.Forms.DataVisualization.Charting
Imports Microsoft.Win32
Imports Newtonsoft.Json

Partial Public Class FrmNavigate
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Applies the chart type named in lstChartType to both Series1 and Series2, binds only Series1
    ''' to the fields chosen in CboXAxis and CboYAxis, and sets options for that type. Apart from
    ''' DrawingStyle, which Bar and Column set back to Default, nothing is reset between calls, so
    ''' settings made for one type stay in place when another type is chosen later. These include
    ''' Legend2, LightStyle, Perspective and IsRightAngleAxes.
    ''' </summary>
    Private Sub ChartTypeCases()

        Dim tChartType As String
        ' iradius is a Short, so the Integer that CInt returns is narrowed when it is assigned,
        ' and the narrowed value becomes Series1's marker size.
        Dim iradius As Short
        ' LabelStyle holds a MarkerStyle number, not a label setting. It starts at 0 on each call
        ' and stays 0 when lstLabelStyle's text is none of the five names tested. That 0 is
        ' MarkerStyle.None, so the points then get no marker.
        Dim LabelStyle As Integer

        ' Every exception is caught and its message shown. A blank selection (SelectedItem is
        ' Nothing) or non-numeric text stops the remaining settings at that line, including the
        ' shared ones after End Select. The progress bar and cursor are reset after End Try, so
        ' they are restored either way.
        Try
            Me.Cursor = Cursors.WaitCursor
            STartProgressBar()
            ' Text that matches no Case, including an empty list, skips every branch and goes
            ' straight to the shared settings after End Select, which still run.
            tChartType = lstChartType.Text
            Select Case tChartType
                Case "Bar"
                    ' Every branch sets both series to the same chart type, but only Series1 gets
                    ' axis fields. Series2's points are not rebound here and keep whatever data
                    ' the series already holds.
                    Chart1.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Bar
                    Chart1.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Bar
                    ' The field names come from the combo boxes' selected items, converted from
                    ' Object to String, so they must match columns of the chart's data source.
                    Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series("Series1").IsXValueIndexed = True
                    Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Chart1.Series("Series1")("DrawingStyle") = "Default"
                    title1.Text = "3D Bar chart."
                    ' Neither Bar nor Cylinder touches Enable3D. Whether these types draw in 3D
                    ' depends on the value left by an earlier call or by the designer.
                    Chart1.ChartAreas("Default").AxisX.IsMarginVisible = False
                    Chart1.ChartAreas("Default").Area3DStyle.IsRightAngleAxes = True
                Case "Cylinder"
                    Chart1.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Bar
                    Chart1.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Bar
                    Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    title1.Text = "3D Cylinder chart."
                    'hide margin from left vertical axis
                    Chart1.ChartAreas("Default").AxisX.IsMarginVisible = False
                    Chart1.ChartAreas("Default").Area3DStyle.IsRightAngleAxes = True
                    ' DrawingStyle stays on Series1 after another type is chosen, until Bar or
                    ' Column sets it back to Default.
                    Chart1.Series("Series1")("DrawingStyle") = "Cylinder"
                Case "Point"
                    ' From here on the three option lists change meaning with the branch. For
                    ' Point, lstLabelStyle picks the marker shape and LstDoughNutRadius the marker
                    ' size.
                    Chart1.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Point
                    Chart1.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Point
                    Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Chart1.Series("Series1").IsValueShownAsLabel = True
                    Chart1.Series("Series1")("LabelStyle") = "Center"
                    ' The list text is converted to a whole number here. Non-numeric text throws
                    ' and is shown by the Catch, and a value above 32767 overflows Short.
                    iradius = CInt(LstDoughNutRadius.SelectedItem.ToString)
                    ' For example, "12" gives markers 12 pixels across. "7.5" becomes 8 and "6.5"
                    ' becomes 6, because CInt rounds halves to the even number.
                    Chart1.Series("Series1").MarkerSize = iradius
                    ' Each number equals the MarkerStyle enumeration value of the same name. With
                    ' Option Compare Text, "markerstyle.circle" also matches. Bubble repeats this
                    ' exact chain, so any new marker name must be added in both places.
                    If lstLabelStyle.SelectedItem = "MarkerStyle.Circle" Then
                        LabelStyle = 2
                    ElseIf lstLabelStyle.SelectedItem = "MarkerStyle.Cross" Then
                        LabelStyle = 5
                    ElseIf lstLabelStyle.SelectedItem = "MarkerStyle.Square" Then
                        LabelStyle = 1
                    ElseIf lstLabelStyle.SelectedItem = "MarkerStyle.Diamond" Then
                        LabelStyle = 3
                    ElseIf lstLabelStyle.SelectedItem = "MarkerStyle.Triangle" Then
                        LabelStyle = 4
                    End If
                    Chart1.Series("Series1").MarkerStyle = LabelStyle
                    ' Point sets IsValueShownAsLabel and LabelStyle on Series1, and no branch
                    ' turns them off. The labels therefore stay on after another type is chosen.
                    Chart1.ChartAreas("Default").Area3DStyle.Enable3D = True
                    title1.Text = "3D Point chart."

                Case "Bubble"

                    Chart1.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Bubble
                    Chart1.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Bubble
                    Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    If lstLabelStyle.SelectedItem = "MarkerStyle.Circle" Then
                        LabelStyle = 2
                    ElseIf lstLabelStyle.SelectedItem = "MarkerStyle.Cross" Then
                        LabelStyle = 5
                    ElseIf lstLabelStyle.SelectedItem = "MarkerStyle.Square" Then
                        LabelStyle = 1
                    ElseIf lstLabelStyle.SelectedItem = "MarkerStyle.Diamond" Then
                        LabelStyle = 3
                    ElseIf lstLabelStyle.SelectedItem = "MarkerStyle.Triangle" Then
                        LabelStyle = 4
                    End If
                    ' The marker style is applied before the radius text is converted. If the
                    ' conversion below throws, the new marker style is already in place but no
                    ' bubble options are.
                    Chart1.Series("Series1").MarkerStyle = LabelStyle
                    ' The value goes from string to Integer to Short and back to string. For
                    ' example, "30.6" becomes 31 and then "31", so BubbleMaxSize always gets a
                    ' whole number even when the list shows a decimal.
                    Dim lRadius As Short = CInt(LstDoughNutRadius.SelectedItem.ToString)
                    Chart1.Series("Series1")("BubbleMaxSize") = CStr(lRadius)
                    ' The bubble-size labelling option is turned on here and never turned off in
                    ' this method.
                    Chart1.Series("Series1")("BubbleUseSizeForLabel") = "true"
                    Chart1.ChartAreas("Default").Area3DStyle.Enable3D = True
                    title1.Text = "3D Bubble chart."

                Case "Line"

                    Chart1.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Line
                    Chart1.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Line
                    Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    ' No branch sets IsValueShownAsLabel back to False. Once Line, Spline, Point,
                    ' Pie, Funnel, Pyramid, StepLine, FastLine or Column has run, Series1 keeps
                    ' its value labels under every later type.
                    Chart1.Series("Series1").IsValueShownAsLabel = True

                    ' The line-style branches (Line, Spline, StepLine, FastLine) and Column turn
                    ' the X-axis margin back on. Bar, Cylinder, Area, SplineArea, Range and
                    ' SplineRange turn it off, and the remaining types leave it as it was.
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
                Case "Area"

                    Chart1.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Area
                    Chart1.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Area
                    Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    ' LineTension and ShowMarkerLines stay on Series1 as custom properties after
                    ' another type is chosen. Only Area, SplineArea, Range and SplineRange write
                    ' them, at 0.6 or 0.5.
                    Chart1.Series("Series1")("LineTension") = "0.6"
                    Chart1.ChartAreas("Default").AxisX.IsMarginVisible = False
                    Chart1.ChartAreas("Default").Area3DStyle.Enable3D = True
                    Chart1.Series("Series1")("ShowMarkerLines") = "true"
                    title1.Text = "3D Area chart."
                Case "SplineArea"

                    ' SplineArea repeats the Area settings exactly; only the chart type and the
                    ' title differ.
                    Chart1.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.SplineArea
                    Chart1.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.SplineArea
                    Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Chart1.Series("Series1")("LineTension") = "0.6"
                    Chart1.ChartAreas("Default").AxisX.IsMarginVisible = False
                    Chart1.ChartAreas("Default").Area3DStyle.Enable3D = True
                    Chart1.Series("Series1")("ShowMarkerLines") = "true"
                    title1.Text = "3D SplineArea chart."
                Case "Doughnut"
                    Chart1.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Doughnut
                    Chart1.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Doughnut
                    Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    ' Both values are copied as raw list text, with no number conversion, unlike
                    ' Point and Bubble. DoughnutRadius receives exactly what the list shows, for
                    ' example "60".
                    Chart1.Series("Series1")("PieLabelStyle") = lstLabelStyle.SelectedItem.ToString
                    'number between 0 to 100 is doughnut with 100 le to solid
                    Chart1.Series("Series1")("DoughnutRadius") = LstDoughNutRadius.SelectedItem.ToString

                    Chart1.ChartAreas("Default").Area3DStyle.Enable3D = True
                    title1.Text = "3D Doughnut chart."
                Case "Pie"
                    ' When both combo boxes name the same field, compared case-insensitively, an
                    ' information box is shown. The method then carries on and binds X and Y to
                    ' that one field.
                    If CboXAxis.SelectedItem.ToString = CboYAxis.SelectedItem.ToString Then MessageBox.Show("", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Chart1.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Pie
                    Chart1.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Pie
                    Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem

                    Chart1.Series("Series1")("PieLabelStyle") = lstLabelStyle.SelectedItem.ToString

                    Chart1.Series("Series1").IsValueShownAsLabel = True

                    ' Legend2 is created only on the first Pie selection and reused afterwards, so
                    ' repeated Pie selections never add a second legend of that name.
                    If Chart1.Legends.FindByName("Legend2") Is Nothing Then Chart1.Legends.Add(New DataVisualization.Charting.Legend("Legend2"))
                    ' Docking to "Default" draws the legend inside that chart area rather than
                    ' beside the whole chart. Series1 stays attached to Legend2 under later types.
                    Chart1.Legends("Legend2").DockedToChartArea = "Default"
                    Chart1.Series("Series1").Legend = "Legend2"
                    Chart1.Series("Series1").IsVisibleInLegend = True
                    Chart1.ChartAreas("Default").Area3DStyle.Enable3D = True
                    title1.Text = "3D Pie chart."
                Case "Polar"
                    Chart1.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Polar
                    Chart1.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Polar
                    Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem

                    ' Polar and Radar read all three lists as strings. lstLabelStyle gives the
                    ' drawing style, LstDoughNutRadius the AreaDrawingStyle and lstDrawingStyle
                    ' the CircularLabelsStyle. Radar differs only in the name of the first
                    ' property.
                    Chart1.Series("Series1")("PolarDrawingStyle") = lstLabelStyle.SelectedItem.ToString
                    Chart1.Series("Series1")("AreaDrawingStyle") = LstDoughNutRadius.SelectedItem.ToString
                    Chart1.Series("Series1")("CircularLabelsStyle") = lstDrawingStyle.SelectedItem.ToString

                    Chart1.ChartAreas("Default").Area3DStyle.Enable3D = True
                    title1.Text = "3D Polar chart."

                Case "Radar"
                    Chart1.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Radar
                    Chart1.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Radar
                    Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Chart1.Series("Series1")("RadarDrawingStyle") = lstLabelStyle.SelectedItem.ToString
                    Chart1.Series("Series1")("AreaDrawingStyle") = LstDoughNutRadius.SelectedItem.ToString
                    Chart1.Series("Series1")("CircularLabelsStyle") = lstDrawingStyle.SelectedItem.ToString
                    Chart1.ChartAreas("Default").Area3DStyle.Enable3D = True
                    title1.Text = "3D Radar chart."
                Case "Funnel"
                    Chart1.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Funnel
                    Chart1.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Funnel
                    Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Chart1.Series("Series1").IsValueShownAsLabel = True
                    ' In Funnel, lstLabelStyle gives the funnel style and LstDoughNutRadius gives
                    ' the label style. Outside labels are fixed to the left.
                    Chart1.Series("Series1")("FunnelStyle") = lstLabelStyle.SelectedItem.ToString
                    Chart1.Series("Series1")("FunnelLabelStyle") = LstDoughNutRadius.SelectedItem.ToString
                    Chart1.Series("Series1")("FunnelOutsideLabelPlacement") = "Left"
                    'pointgap rang is 0 -%100
                    Chart1.Series("Series1")("FunnelPointGap") = Convert.ToInt32(Funnel1.Value)
                    Chart1.Series("Series1")("FunnelMinPointHeight") = "1"
                    Chart1.ChartAreas("Default").Area3DStyle.Enable3D = True
                    ' The 3D rotation angle and the minimum point height are fixed, at "7" and
                    ' "1". Only the gap, the styles and the 3D drawing style come from the form's
                    ' controls.
                    Chart1.Series("Series1")("Funnel3DRotationAngle") = "7"
                    Chart1.Series("Series1")("Funnel3DDrawingStyle") = lstDrawingStyle.SelectedItem.ToString
                    title1.Text = "3D Funnel chart."
                Case "Pyramid"
                    Chart1.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Pyramid
                    Chart1.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Pyramid
                    Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Chart1.Series("Series1").IsValueShownAsLabel = True

                    Chart1.Series("Series1")("PyramidStyle") = "YIsHeight" 'required
                    ' Pyramid mirrors Funnel with Pyramid-prefixed properties. It reads the gap
                    ' from the same Funnel1 control, and lstLabelStyle here gives the value type
                    ' rather than a style.
                    Chart1.Series("Series1")("PyramidValueType") = lstLabelStyle.SelectedItem.ToString
                    Chart1.Series("Series1")("PyramidLabelStyle") = LstDoughNutRadius.SelectedItem.ToString
                    Chart1.Series("Series1")("PyramidOutsideLabelPlacement") = "Left"
                    Chart1.Series("Series1")("PyramidPointGap") = Convert.ToInt32(Funnel1.Value)
                    Chart1.Series("Series1")("PyramidMinPointHeight") = "1"
                    Chart1.ChartAreas("Default").Area3DStyle.Enable3D = True
                    Chart1.Series("Series1")("Pyramid3DRotationAngle") = "7"
                    Chart1.Series("Series1")("Pyramid3DDrawingStyle") = lstDrawingStyle.SelectedItem.ToString
                    title1.Text = "3D Pyramid chart."
                Case "Range"
                    Chart1.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Range
                    Chart1.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Range
                    Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Chart1.Series("Series1")("LineTension") = "0.5"
                    Chart1.ChartAreas("Default").AxisX.IsMarginVisible = False
                    Chart1.Series("Series1")("ShowMarkerLines") = "true"
                    Chart1.ChartAreas("Default").Area3DStyle.Enable3D = True

                    ' Only Range and SplineRange change the 3D lighting and perspective.
                    ' IsRightAngleAxes is set False alongside Perspective 10, because with
                    ' right-angle axes the perspective setting has no effect. All three settings
                    ' stay after another type is chosen, until Bar or Cylinder sets
                    ' IsRightAngleAxes back to True.
                    Chart1.ChartAreas("Default").Area3DStyle.LightStyle = LightStyle.Simplistic
                    Chart1.ChartAreas("Default").Area3DStyle.Perspective = 10
                    Chart1.ChartAreas("Default").Area3DStyle.IsRightAngleAxes = False
                    title1.Text = "3D Range chart."
                Case "SplineRange"
                    Chart1.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.SplineRange
                    Chart1.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.SplineRange
                    Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    ' SplineRange repeats the Range settings exactly, apart from the chart type
                    ' and the title.
                    Chart1.Series("Series1")("LineTension") = "0.5"
                    Chart1.ChartAreas("Default").AxisX.IsMarginVisible = False
                    Chart1.Series("Series1")("ShowMarkerLines") = "true"
                    Chart1.ChartAreas("Default").Area3DStyle.Enable3D = True
                    Chart1.ChartAreas("Default").Area3DStyle.LightStyle = LightStyle.Simplistic
                    Chart1.ChartAreas("Default").Area3DStyle.Perspective = 10
                    Chart1.ChartAreas("Default").Area3DStyle.IsRightAngleAxes = False
                    title1.Text = "3D SplineRange chart."
                Case "StepLine"
                    ' StepLine and FastLine repeat the Line settings, differing only in chart type
                    ' and title.
                    Chart1.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.StepLine
                    Chart1.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.StepLine
                    Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Chart1.Series("Series1").IsValueShownAsLabel = True
                    Chart1.ChartAreas("Default").AxisX.IsMarginVisible = True
                    Chart1.ChartAreas("Default").Area3DStyle.Enable3D = True
                    title1.Text = "3D StepLine chart."
                Case "FastLine"
                    Chart1.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.FastLine
                    Chart1.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.FastLine
                    Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Chart1.Series("Series1").IsValueShownAsLabel = True
                    Chart1.ChartAreas("Default").AxisX.IsMarginVisible = True
                    Chart1.ChartAreas("Default").Area3DStyle.Enable3D = True
                    title1.Text = "3D FastLine chart."
                Case "Column"
                    Chart1.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Column
                    Chart1.Series("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Column
                    Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                    Chart1.Series("Series1").IsValueShownAsLabel = True
                    ' Column resets DrawingStyle to "Default", as Bar does, so a cylinder look
                    ' left by an earlier Cylinder selection is cleared.
                    Chart1.Series("Series1")("DrawingStyle") = "Default"
                    Chart1.ChartAreas("Default").AxisX.IsMarginVisible = True
                    Chart1.ChartAreas("Default").Area3DStyle.Enable3D = True
                    title1.Text = "3D Column chart."
            End Select
            ' CBool("true") evaluates to True, so Series1 is always listed in whichever legend it
            ' is attached to.
            Chart1.Series("Series1").IsVisibleInLegend = CBool("true")
            ' Every type gets indexed X values, so points are spaced evenly by their position
            ' rather than by their X values, whatever the X field holds.
            Chart1.Series("Series1").IsXValueIndexed = True
            ' This sorts the points that Series1 holds at this moment by their first Y value. For
            ' example, Y values 5, 2, 9 become 2, 5, 9, with each point's X value moving with it.
            ' Series2 is not sorted.
            Chart1.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")
            Chart1.ChartAreas.Item("Default").AxisX.ScrollBar.Size = 15.0 'Make the scroll bar bigger
            ' The same size, button style and colour are applied to both axes' scroll bars. A
            ' scroll bar only appears when its axis is zoomed or scaled so that not all data fits.
            Chart1.ChartAreas.Item("Default").AxisX.ScrollBar.ButtonStyle = ScrollBarButtonStyles.SmallScroll
            Chart1.ChartAreas("Default").AxisX.ScrollBar.BackColor = Color.LightGray

            Chart1.ChartAreas.Item("Default").AxisY.ScrollBar.Size = 15.0 'Make the scroll bar bigger
            Chart1.ChartAreas.Item("Default").AxisY.ScrollBar.ButtonStyle = ScrollBarButtonStyles.SmallScroll
            Chart1.ChartAreas("Default").AxisY.ScrollBar.BackColor = Color.LightGray
        Catch ex As Exception
            ' The error is only shown, not rethrown. The caller carries on with whatever settings
            ' were applied before the failing line, and nothing is rolled back.
            MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' These run after End Try whether or not an exception occurred, so the progress bar is
        ' always ended and the cursor restored.
        EndProgressBar()
        Me.Cursor = Cursors.Default
    End Sub

End Class

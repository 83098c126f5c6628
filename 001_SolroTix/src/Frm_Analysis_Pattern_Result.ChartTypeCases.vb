' Applies the chart type named in lstChartType to Chart1, binding Series1 to the columns picked in
' CboXAxis and CboYAxis. It also sets type-specific custom properties from lstLabelStyle,
' LstDoughNutRadius, lstDrawingStyle and Funnel1. ChartTypeCases is one pass: it shows the wait
' cursor and calls STartProgressBar, runs a single Select Case branch, then applies settings
' shared by every type (legend visibility, indexed X, an ascending sort by Y, scroll bar look),
' and finally calls EndProgressBar and restores the cursor. Chart1 keeps its properties between
' calls, so anything a branch does not set keeps the value left by an earlier branch. Option
' Compare Text makes the string comparisons here ignore case, so "bar" still selects the Bar
' branch.
Option Compare Text

Imports System.Math
Imports WINCER_GRD
Imports System.Data.OleDb
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Windows.Forms
Imports WINCER_HtmlTextEditor.HTMLEditor
Imports Microsoft.Office.Interop
Imports System.Data.SqlClient

Partial Public Class Frm_Analysis_Pattern_Result
    Inherits System.Windows.Forms.Form

#Region "ChartDesigning"
    ''' <summary>
    ''' Takes no arguments and reads every input from the form's controls at call time. Any
    ''' exception in the Try block is swallowed by the empty Catch. An invalid or missing selection
    ''' therefore stops the branch part-way and skips the shared settings below the Select.
    ''' EndProgressBar and the cursor reset still run, because they sit after End Try.
    ''' </summary>
    Private Sub ChartTypeCases()
        Try
            Me.Cursor = Cursors.WaitCursor
            STartProgressBar()
            ' Declared inside the method, so every call starts it at 0. In the Point branch, if
            ' lstLabelStyle matches none of the five texts, that 0 reaches MarkerStyle, and 0 is
            ' MarkerStyle.None.
            Dim initialSelected As Integer
            ' Used only by the Bubble branch, with the same 0 fallback when no marker text
            ' matches.
            Dim initialSelected1 As Integer
            ' Text that matches no Case leaves both series' types unchanged, but the shared
            ' settings after End Select still run.
            Dim chart = lstChartType.Text
            Select Case chart
                Case "Bar"
                    ' Every branch gives Series1 and Series2 the same chart type, so the two
                    ' series never differ in type. Only Series1 receives the column bindings and
                    ' the custom properties.
                    Chart1.Series.Item("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Bar
                    Chart1.Series.Item("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Bar
                    ' With no X item selected, SelectedItem is Nothing and ToString throws, so the
                    ' Try skips the rest of the method. The other branches assign SelectedItem
                    ' directly and rely on implicit conversion to String instead.
                    Chart1.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem.ToString()
                    Chart1.Series.Item("Series1").IsXValueIndexed = True
                    Chart1.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem.ToString()
                    Chart1.Series.Item("Series1")("DrawingStyle") = "Default"
                    title1.Text = "3D Bar chart."
                    ' Bar and Cylinder never touch Area3DStyle.Enable3D, so these charts are 3D
                    ' only if an earlier choice turned it on. The IsRightAngleAxes value of True
                    ' set here stays for later types until Range or SplineRange sets it to False.
                    Chart1.ChartAreas("Default").AxisX.IsMarginVisible = False
                    Chart1.ChartAreas("Default").Area3DStyle.IsRightAngleAxes = True
                Case "Cylinder"
                    Chart1.Series.Item("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Bar
                    Chart1.Series.Item("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Bar
                    Chart1.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    title1.Text = "3D Cylinder chart."
                    Chart1.ChartAreas("Default").AxisX.IsMarginVisible = False
                    Chart1.ChartAreas("Default").Area3DStyle.IsRightAngleAxes = True
                    ' DrawingStyle is the only setting that tells this case apart from Bar. It is
                    ' set only on Series1, and Bar and Column set it back to Default.
                    Chart1.Series.Item("Series1")("DrawingStyle") = "Cylinder"
                Case "Point"
                    Chart1.Series.Item("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Point
                    Chart1.Series.Item("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Point
                    Chart1.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Chart1.Series.Item("Series1").IsValueShownAsLabel = True
                    Chart1.Series.Item("Series1")("LabelStyle") = "Center"
                    ' LstDoughNutRadius is reused here as a marker size, so its item must read as
                    ' a number. For example, "8" gives a MarkerSize of 8 and "8.6" rounds to 9.
                    ' Text such as a style name makes CInt throw, and the Try then ends the branch
                    ' before the marker style and 3D are set. The Int16 local also throws for
                    ' values above 32767.
                    Dim runSize As Int16 = CInt(LstDoughNutRadius.SelectedItem.ToString())
                    Chart1.Series.Item("Series1").MarkerSize = runSize
                    ' The selected item must read exactly like "MarkerStyle.Circle", prefix
                    ' included, to match. Under Option Compare Text only letter case may differ.
                    If lstLabelStyle.SelectedItem = "MarkerStyle.Circle" Then
                        initialSelected = DataVisualization.Charting.MarkerStyle.Circle
                    ElseIf lstLabelStyle.SelectedItem = "MarkerStyle.Cross" Then
                        initialSelected = DataVisualization.Charting.MarkerStyle.Cross
                    ElseIf lstLabelStyle.SelectedItem = "MarkerStyle.Square" Then
                        initialSelected = DataVisualization.Charting.MarkerStyle.Square
                    ElseIf lstLabelStyle.SelectedItem = "MarkerStyle.Diamond" Then
                        initialSelected = DataVisualization.Charting.MarkerStyle.Diamond
                    ElseIf lstLabelStyle.SelectedItem = "MarkerStyle.Triangle" Then
                        initialSelected = DataVisualization.Charting.MarkerStyle.Triangle
                    End If
                    ' The Integer goes back into the MarkerStyle property through implicit
                    ' conversion, so the Circle match yields MarkerStyle.Circle again.
                    Chart1.Series.Item("Series1").MarkerStyle = initialSelected
                    ' From Point onward, every branch turns Enable3D on, and none of them turns it
                    ' off.
                    Chart1.ChartAreas("Default").Area3DStyle.Enable3D = True
                    title1.Text = "3D Point chart."
                Case "Bubble"
                    Chart1.Series.Item("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Bubble
                    Chart1.Series.Item("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Bubble
                    Chart1.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    If lstLabelStyle.SelectedItem = "MarkerStyle.Circle" Then
                        initialSelected1 = DataVisualization.Charting.MarkerStyle.Circle
                    ElseIf lstLabelStyle.SelectedItem = "MarkerStyle.Cross" Then
                        initialSelected1 = DataVisualization.Charting.MarkerStyle.Cross
                    ElseIf lstLabelStyle.SelectedItem = "MarkerStyle.Square" Then
                        initialSelected1 = DataVisualization.Charting.MarkerStyle.Square
                    ElseIf lstLabelStyle.SelectedItem = "MarkerStyle.Diamond" Then
                        initialSelected1 = DataVisualization.Charting.MarkerStyle.Diamond
                    ElseIf lstLabelStyle.SelectedItem = "MarkerStyle.Triangle" Then
                        initialSelected1 = DataVisualization.Charting.MarkerStyle.Triangle
                    End If
                    Chart1.Series.Item("Series1").MarkerStyle = initialSelected1
                    ' Same numeric rule as in the Point branch: the LstDoughNutRadius item must be
                    ' a whole-number text that fits Int16, or the branch stops here. When stored
                    ' as a custom property, the number is converted to text, so 15 becomes "15".
                    Dim runSize As Int16 = CInt(LstDoughNutRadius.SelectedItem.ToString())
                    Chart1.Series.Item("Series1")("BubbleMaxSize") = runSize
                    ' Makes the bubble labels show the size value rather than the Y value.
                    Chart1.Series.Item("Series1")("BubbleUseSizeForLabel") = "true"
                    Chart1.ChartAreas("Default").Area3DStyle.Enable3D = True
                    title1.Text = "3D Bubble chart."
                Case "Line"
                    Chart1.Series.Item("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Line
                    Chart1.Series.Item("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Line
                    Chart1.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    ' IsValueShownAsLabel is set to True by several branches and never back to
                    ' False. Once one of them has run, value labels stay on for later types such
                    ' as Bar.
                    Chart1.Series.Item("Series1").IsValueShownAsLabel = True
                    ' Line-style types keep a margin on the X axis, while the area and range types
                    ' below remove it.
                    Chart1.ChartAreas("Default").AxisX.IsMarginVisible = True
                    Chart1.ChartAreas("Default").Area3DStyle.Enable3D = True
                    title1.Text = "3D Line chart."
                Case "Spline"
                    Chart1.Series.Item("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Spline
                    Chart1.Series.Item("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Spline
                    Chart1.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Chart1.Series.Item("Series1").IsValueShownAsLabel = True
                    Chart1.ChartAreas("Default").AxisX.IsMarginVisible = True
                    Chart1.ChartAreas("Default").Area3DStyle.Enable3D = True
                    title1.Text = "3D Spline chart."
                Case "Area"
                    Chart1.Series.Item("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Area
                    Chart1.Series.Item("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Area
                    Chart1.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    ' Custom properties are stored as text. Area and SplineArea both use a tension
                    ' of 0.6, and the two range types use 0.5.
                    Chart1.Series.Item("Series1")("LineTension") = "0.6"
                    Chart1.ChartAreas("Default").AxisX.IsMarginVisible = False
                    Chart1.ChartAreas("Default").Area3DStyle.Enable3D = True
                    Chart1.Series.Item("Series1")("ShowMarkerLines") = "true"
                    title1.Text = "3D Area chart."
                Case "SplineArea"
                    Chart1.Series.Item("Series1").ChartType = DataVisualization.Charting.SeriesChartType.SplineArea
                    Chart1.Series.Item("Series2").ChartType = DataVisualization.Charting.SeriesChartType.SplineArea
                    Chart1.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Chart1.Series.Item("Series1")("LineTension") = "0.6"
                    Chart1.ChartAreas("Default").AxisX.IsMarginVisible = False
                    Chart1.ChartAreas("Default").Area3DStyle.Enable3D = True
                    Chart1.Series.Item("Series1")("ShowMarkerLines") = "true"
                    title1.Text = "3D SplineArea chart."
                Case "Doughnut"
                    Chart1.Series.Item("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Doughnut
                    Chart1.Series.Item("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Doughnut
                    Chart1.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    ' lstLabelStyle changes meaning with the type: marker names for Point and
                    ' Bubble, label styles here and for Pie, and drawing styles for Polar, Radar,
                    ' Funnel and Pyramid. Its items must therefore suit whichever chart is chosen,
                    ' and an empty selection throws at ToString.
                    Chart1.Series.Item("Series1")("PieLabelStyle") = lstLabelStyle.SelectedItem.ToString()
                    ' The radius goes in as the list's text unchanged. Unlike the Point and Bubble
                    ' branches, no numeric conversion happens here, so nothing is checked at this
                    ' point.
                    Chart1.Series.Item("Series1")("DoughnutRadius") = LstDoughNutRadius.SelectedItem.ToString()
                    Chart1.ChartAreas("Default").Area3DStyle.Enable3D = True
                    title1.Text = "3D Doughnut chart."
                Case "Pie"
                    ' Compares the two chosen column names, ignoring case. When they match, an
                    ' information box is shown, but the Pie is still built with the same column on
                    ' both axes.
                    If CboXAxis.SelectedItem.ToString() = CboYAxis.SelectedItem.ToString() Then
                        MessageBox.Show("", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                    Chart1.Series.Item("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Pie
                    Chart1.Series.Item("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Pie
                    Chart1.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Chart1.Series.Item("Series1")("PieLabelStyle") = lstLabelStyle.SelectedItem.ToString()
                    Chart1.Series.Item("Series1").IsValueShownAsLabel = True
                    ' Legend names in a chart must be unique, so Legend2 is added only the first
                    ' time Pie is picked.
                    If Chart1.Legends.FindByName("Legend2") Is Nothing Then Chart1.Legends.Add(New Legend("Legend2"))
                    ' Docks the legend inside the Default chart area. No other branch moves
                    ' Series1 off Legend2, so the series keeps using it after a later switch to
                    ' another type.
                    Chart1.Legends("Legend2").DockedToChartArea = "Default"
                    Chart1.Series("Series1").Legend = "Legend2"
                    Chart1.Series("Series1").IsVisibleInLegend = True
                    Chart1.ChartAreas("Default").Area3DStyle.Enable3D = True
                    title1.Text = "3D Pie chart."
                Case "Polar"
                    Chart1.Series.Item("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Polar
                    Chart1.Series.Item("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Polar
                    Chart1.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    ' Three lists feed Polar: lstLabelStyle, LstDoughNutRadius and
                    ' lstDrawingStyle. If any of them has no selection, ToString throws and the
                    ' remaining lines of the branch are skipped.
                    Chart1.Series.Item("Series1")("PolarDrawingStyle") = lstLabelStyle.SelectedItem.ToString()
                    Chart1.Series.Item("Series1")("AreaDrawingStyle") = LstDoughNutRadius.SelectedItem.ToString()
                    Chart1.Series.Item("Series1")("CircularLabelsStyle") = lstDrawingStyle.SelectedItem.ToString()
                    Chart1.ChartAreas("Default").Area3DStyle.Enable3D = True
                    title1.Text = "3D Polar chart."
                Case "Radar"
                    Chart1.Series.Item("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Radar
                    Chart1.Series.Item("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Radar
                    Chart1.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    ' Radar reads the same three lists in the same roles as Polar, so the same
                    ' selection rules apply.
                    Chart1.Series.Item("Series1")("RadarDrawingStyle") = lstLabelStyle.SelectedItem.ToString()
                    Chart1.Series.Item("Series1")("AreaDrawingStyle") = LstDoughNutRadius.SelectedItem.ToString()
                    Chart1.Series.Item("Series1")("CircularLabelsStyle") = lstDrawingStyle.SelectedItem.ToString()
                    Chart1.ChartAreas("Default").Area3DStyle.Enable3D = True
                    title1.Text = "3D Radar chart."
                Case "Funnel"
                    Chart1.Series.Item("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Funnel
                    Chart1.Series.Item("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Funnel
                    Chart1.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Chart1.Series.Item("Series1").IsValueShownAsLabel = True
                    Chart1.Series.Item("Series1")("FunnelStyle") = lstLabelStyle.SelectedItem.ToString()
                    Chart1.Series.Item("Series1")("FunnelLabelStyle") = LstDoughNutRadius.SelectedItem.ToString()
                    Chart1.Series.Item("Series1")("FunnelOutsideLabelPlacement") = "Left"
                    ' If Funnel1.Value is a Decimal or Double, Convert.ToInt32 rounds a fraction
                    ' to the nearest whole number, with halves going to even: 2.5 gives 2 and 3.5
                    ' gives 4. The resulting Integer is then stored as text in FunnelPointGap.
                    Dim s1 As Integer = Convert.ToInt32(Funnel1.Value)
                    Chart1.Series.Item("Series1")("FunnelPointGap") = s1
                    ' The fixed minimum height of "1" and rotation of "7" are applied whatever the
                    ' lists hold. Only the style, label style, gap and 3D drawing style vary.
                    Chart1.Series.Item("Series1")("FunnelMinPointHeight") = "1"
                    Chart1.ChartAreas("Default").Area3DStyle.Enable3D = True
                    Chart1.Series.Item("Series1")("Funnel3DRotationAngle") = "7"
                    Chart1.Series.Item("Series1")("Funnel3DDrawingStyle") = lstDrawingStyle.SelectedItem.ToString()
                    title1.Text = "3D Funnel chart."
                Case "Pyramid"
                    Chart1.Series.Item("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Pyramid
                    Chart1.Series.Item("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Pyramid
                    Chart1.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Chart1.Series.Item("Series1").IsValueShownAsLabel = True
                    ' The pyramid style is fixed, while the value type comes from lstLabelStyle
                    ' and the label style from LstDoughNutRadius.
                    Chart1.Series.Item("Series1")("PyramidStyle") = "YIsHeight"
                    Chart1.Series.Item("Series1")("PyramidValueType") = lstLabelStyle.SelectedItem.ToString()
                    Chart1.Series.Item("Series1")("PyramidLabelStyle") = LstDoughNutRadius.SelectedItem.ToString()
                    Chart1.Series.Item("Series1")("PyramidOutsideLabelPlacement") = "Left"
                    ' Pyramid reads its point gap from the same Funnel1 control as the Funnel
                    ' branch, with the same rounding.
                    Dim s1 As Integer = Convert.ToInt32(Funnel1.Value)
                    Chart1.Series.Item("Series1")("PyramidPointGap") = s1
                    Chart1.Series.Item("Series1")("PyramidMinPointHeight") = "1"
                    Chart1.ChartAreas("Default").Area3DStyle.Enable3D = True
                    Chart1.Series.Item("Series1")("Pyramid3DRotationAngle") = "7"
                    Chart1.Series.Item("Series1")("Pyramid3DDrawingStyle") = lstDrawingStyle.SelectedItem.ToString()
                    title1.Text = "3D Pyramid chart."
                Case "Range"
                    Chart1.Series.Item("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Range
                    Chart1.Series.Item("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Range
                    Chart1.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Chart1.Series.Item("Series1")("LineTension") = "0.5"
                    Chart1.ChartAreas("Default").AxisX.IsMarginVisible = False
                    Chart1.Series.Item("Series1")("ShowMarkerLines") = "true"
                    Chart1.ChartAreas("Default").Area3DStyle.Enable3D = True
                    ' LightStyle and Perspective are set only by Range and SplineRange, and no
                    ' branch resets them. Later types therefore keep simplistic lighting and a
                    ' perspective of 10. Perspective only has a visible effect when
                    ' IsRightAngleAxes is False, which is why these branches clear it.
                    Chart1.ChartAreas("Default").Area3DStyle.LightStyle = LightStyle.Simplistic
                    Chart1.ChartAreas("Default").Area3DStyle.Perspective = 10
                    Chart1.ChartAreas("Default").Area3DStyle.IsRightAngleAxes = False
                    title1.Text = "3D Range chart."
                Case "SplineRange"
                    Chart1.Series.Item("Series1").ChartType = DataVisualization.Charting.SeriesChartType.SplineRange
                    Chart1.Series.Item("Series2").ChartType = DataVisualization.Charting.SeriesChartType.SplineRange
                    Chart1.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Chart1.Series.Item("Series1")("LineTension") = "0.5"
                    Chart1.ChartAreas("Default").AxisX.IsMarginVisible = False
                    Chart1.Series.Item("Series1")("ShowMarkerLines") = "true"
                    Chart1.ChartAreas("Default").Area3DStyle.Enable3D = True
                    ' Same 3D look as the Range branch, so switching between the two range types
                    ' changes only the series type and the title.
                    Chart1.ChartAreas("Default").Area3DStyle.LightStyle = LightStyle.Simplistic
                    Chart1.ChartAreas("Default").Area3DStyle.Perspective = 10
                    Chart1.ChartAreas("Default").Area3DStyle.IsRightAngleAxes = False
                    title1.Text = "3D SplineRange chart."
                Case "StepLine"
                    Chart1.Series.Item("Series1").ChartType = DataVisualization.Charting.SeriesChartType.StepLine
                    Chart1.Series.Item("Series2").ChartType = DataVisualization.Charting.SeriesChartType.StepLine
                    Chart1.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Chart1.Series.Item("Series1").IsValueShownAsLabel = True
                    ' StepLine, FastLine and Column turn the X margin back on, undoing the False
                    ' left by Bar, Cylinder, the area types or the range types.
                    Chart1.ChartAreas("Default").AxisX.IsMarginVisible = True
                    Chart1.ChartAreas("Default").Area3DStyle.Enable3D = True
                    title1.Text = "3D StepLine chart."
                Case "FastLine"
                    Chart1.Series.Item("Series1").ChartType = DataVisualization.Charting.SeriesChartType.FastLine
                    Chart1.Series.Item("Series2").ChartType = DataVisualization.Charting.SeriesChartType.FastLine
                    Chart1.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    Chart1.Series.Item("Series1").IsValueShownAsLabel = True
                    Chart1.ChartAreas("Default").AxisX.IsMarginVisible = True
                    Chart1.ChartAreas("Default").Area3DStyle.Enable3D = True
                    title1.Text = "3D FastLine chart."
                Case "Column"
                    Chart1.Series.Item("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Column
                    Chart1.Series.Item("Series2").ChartType = DataVisualization.Charting.SeriesChartType.Column
                    Chart1.Series.Item("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series.Item("Series1").YValueMembers = CboYAxis.SelectedItem
                    ' Column sets value labels and 3D explicitly, while Bar, with the same bar
                    ' shape, leaves both as earlier branches set them.
                    Chart1.Series.Item("Series1").IsValueShownAsLabel = True
                    Chart1.Series.Item("Series1")("DrawingStyle") = "Default"
                    Chart1.ChartAreas("Default").AxisX.IsMarginVisible = True
                    Chart1.ChartAreas("Default").Area3DStyle.Enable3D = True
                    title1.Text = "3D Column chart."
            End Select
            ' Runs after whichever branch ran, and also when no Case matched. The text "true" is
            ' implicitly converted to the Boolean True.
            Chart1.Series.Item("Series1").IsVisibleInLegend = "true"
            ' With indexed X values, points are placed at consecutive positions in series order,
            ' not at their X values. The Y sort on the next line therefore decides the
            ' left-to-right order of the categories.
            Chart1.Series.Item("Series1").IsXValueIndexed = True
            ' Sorts Series1's points by their first Y value, smallest first. For example, Y values
            ' 40, 10, 25 are drawn as 10, 25, 40, and each point's X label moves with it. Series2
            ' is not sorted.
            Chart1.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")
            ' These lines style both axis scroll bars the same way: 15 pixels thick, small-scroll
            ' buttons and a light gray background. They are applied on every call, whatever type
            ' was chosen.
            Chart1.ChartAreas("Default").AxisX.ScrollBar.Size = 15
            Chart1.ChartAreas("Default").AxisX.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.SmallScroll
            Chart1.ChartAreas("Default").AxisX.ScrollBar.BackColor = Color.LightGray
            Chart1.ChartAreas("Default").AxisY.ScrollBar.Size = 15
            Chart1.ChartAreas("Default").AxisY.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.SmallScroll
            Chart1.ChartAreas("Default").AxisY.ScrollBar.BackColor = Color.LightGray
        Catch
        End Try
        ' Reached both on success and after the Catch, so the progress bar is always ended and the
        ' cursor restored.
        EndProgressBar()
        Me.Cursor = Cursors.Default
    End Sub

#End Region
#Region "Chart_Import"


#End Region


End Class

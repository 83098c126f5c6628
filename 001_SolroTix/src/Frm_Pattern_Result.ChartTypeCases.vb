' Switches a two-series chart between nineteen chart types chosen by name in lstChartType, reading
' the axis columns from CboXAxis and CboYAxis and per-type options from the other list controls.
' The method dispatches with a chain of name tests and GoTo jumps rather than Select Case, so
' every branch ends at the shared LBL_EndCase block. That block sets legend visibility, X
' indexing, a Y sort and scroll bars. The wait cursor and progress bar are started first and
' always stopped afterwards, so the method must not be left by an early Return. Option Compare
' Text makes every string equality below case-insensitive.
Option Compare Text

Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class Frm_Pattern_Result
    Inherits Form

    ''' <summary>
    ''' Rebuilds the chart for the type named in lstChartType. Each chart-type label sets that
    ''' type's options and then jumps to LBL_EndCase, where settings shared by every type are
    ''' applied. Any exception is caught and shown, and the remaining steps of the current pass
    ''' are skipped.
    ''' </summary>
    Private Sub ChartTypeCases()
        ' Holds the chart-type name as read once from lstChartType, so every test below compares
        ' against the same value.
        Dim currchart As String
        Dim bResult As Boolean
        ' Int16 rather than Integer, so the narrowing from CInt is checked at run time and a
        ' marker size above 32767 raises an OverflowException, which the Catch reports.
        Dim k As Int16
        Dim j As Integer
        Dim n As Integer
        Try


            Me.Cursor = Cursors.WaitCursor

            STartProgressBar()

            ' An empty or unknown name matches no test and jumps straight to LBL_EndCase, so the
            ' chart keeps its current type and only the shared settings are reapplied.
            currchart = lstChartType.Text

            ' Under Option Compare Text, "bar" or "BAR" also selects this branch. The names are
            ' exact otherwise, so "Spline Area" with a space reaches none of them.
            bResult = (currchart = "Bar")
            If bResult Then GoTo LBL_Bar

            bResult = (currchart = "Cylinder")
            If bResult Then GoTo LBL_Cylinder

            bResult = (currchart = "Point")
            If bResult Then GoTo LBL_Point

            bResult = (currchart = "Bubble")
            If bResult Then GoTo LBL_Bubble

            bResult = (currchart = "Line")
            If bResult Then GoTo LBL_Line

            bResult = (currchart = "Spline")
            If bResult Then GoTo LBL_Spline

            bResult = (currchart = "Area")
            If bResult Then GoTo LBL_Area

            bResult = (currchart = "SplineArea")
            If bResult Then GoTo LBL_SplineArea

            bResult = (currchart = "Doughnut")
            If bResult Then GoTo LBL_Doughnut

            bResult = (currchart = "Pie")
            If bResult Then GoTo LBL_Pie

            bResult = (currchart = "Polar")
            If bResult Then GoTo LBL_Polar

            bResult = (currchart = "Radar")
            If bResult Then GoTo LBL_Radar

            bResult = (currchart = "Funnel")
            If bResult Then GoTo LBL_Funnel

            bResult = (currchart = "Pyramid")
            If bResult Then GoTo LBL_Pyramid

            bResult = (currchart = "Range")
            If bResult Then GoTo LBL_Range

            bResult = (currchart = "SplineRange")
            If bResult Then GoTo LBL_SplineRange

            bResult = (currchart = "StepLine")
            If bResult Then GoTo LBL_StepLine

            bResult = (currchart = "FastLine")
            If bResult Then GoTo LBL_FastLine


            bResult = (currchart = "Column")
            If bResult Then GoTo LBL_Column

            GoTo LBL_EndCase

' Settings carry over between calls, because nothing resets them. Bar and Cylinder never set
' Enable3D, so 3D stays as the previous choice left it. Custom properties already on Series1 also
' remain: each branch sets its own properties one by one and replaces none of the others.
LBL_Bar:

            ' Only the chart type is set on Series2, in every branch. The axis members, labels,
            ' markers and custom properties below apply to Series1 alone.
            Chart1.Series("Series1").ChartType = SeriesChartType.Bar
            Chart1.Series("Series2").ChartType = SeriesChartType.Bar
            ' Resets any "Cylinder" DrawingStyle left on Series1 by an earlier Cylinder pass,
            ' because custom properties persist between calls.
            Chart1.Series("Series1")("DrawingStyle") = "Default"

            Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
            ' LBL_EndCase sets IsXValueIndexed again for every type, so the chart ends up the same
            ' with or without this line.
            Chart1.Series("Series1").IsXValueIndexed = True
            Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem

            title1.Text = "3D Bar chart."

            Chart1.ChartAreas("Default").AxisX.IsMarginVisible = False

            ' Restores right-angle axes, which a Range or SplineRange pass turns off. The other
            ' branches leave whatever value is already there.
            Chart1.ChartAreas("Default").Area3DStyle.IsRightAngleAxes = True

            GoTo LBL_EndCase

LBL_Cylinder:

            Chart1.Series("Series1").ChartType = SeriesChartType.Bar
            Chart1.Series("Series2").ChartType = SeriesChartType.Bar

            Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
            Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem

            title1.Text = "3D Cylinder chart."

            Chart1.ChartAreas("Default").AxisX.IsMarginVisible = False

            Chart1.ChartAreas("Default").Area3DStyle.IsRightAngleAxes = True

            ' Uses the Bar chart type as well. Only this DrawingStyle custom property and the
            ' title distinguish it from the Bar branch.
            Chart1.Series("Series1")("DrawingStyle") = "Cylinder"


            GoTo LBL_EndCase

LBL_Point:

            Chart1.Series("Series1").ChartType = SeriesChartType.Point
            Chart1.Series("Series2").ChartType = SeriesChartType.Point

            Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
            Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem

            Chart1.Series("Series1").IsValueShownAsLabel = True

            Chart1.Series("Series1")("LabelStyle") = "Center"

            ' The radius list doubles as the marker size here. For example, the item "12" becomes
            ' MarkerSize 12. A missing selection or non-numeric text throws, and the Catch reports
            ' it.
            k = CInt(LstDoughNutRadius.SelectedItem.ToString)

            Chart1.Series("Series1").MarkerSize = k


            ' SelectedItem is an Object, so this is a late-bound comparison that still follows
            ' Option Compare Text. If no text matches, j stays 0, which the MarkerStyle enum
            ' defines as None, so markers are hidden.
            If lstLabelStyle.SelectedItem = "MarkerStyle.Circle" Then

                j = MarkerStyle.Circle

            ElseIf lstLabelStyle.SelectedItem = "MarkerStyle.Cross" Then

                j = MarkerStyle.Cross

            ElseIf lstLabelStyle.SelectedItem = "MarkerStyle.Square" Then

                j = MarkerStyle.Square

            ElseIf lstLabelStyle.SelectedItem = "MarkerStyle.Diamond" Then

                j = MarkerStyle.Diamond


            ElseIf lstLabelStyle.SelectedItem = "MarkerStyle.Triangle" Then

                j = MarkerStyle.Triangle

            End If


            ' The enum value is held in an Integer and converted back to MarkerStyle on
            ' assignment, which relies on implicit conversion being allowed.
            Chart1.Series("Series1").MarkerStyle = j

            Chart1.ChartAreas("Default").Area3DStyle.Enable3D = True

            title1.Text = "3D Point chart."

            GoTo LBL_EndCase

LBL_Bubble:


            Chart1.Series("Series1").ChartType = SeriesChartType.Bubble
            Chart1.Series("Series2").ChartType = SeriesChartType.Bubble

            Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
            Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem

            If lstLabelStyle.SelectedItem = "MarkerStyle.Circle" Then

                n = MarkerStyle.Circle

            ElseIf lstLabelStyle.SelectedItem = "MarkerStyle.Cross" Then

                n = MarkerStyle.Cross

            ElseIf lstLabelStyle.SelectedItem = "MarkerStyle.Square" Then

                n = MarkerStyle.Square

            ElseIf lstLabelStyle.SelectedItem = "MarkerStyle.Diamond" Then

                n = MarkerStyle.Diamond


            ElseIf lstLabelStyle.SelectedItem = "MarkerStyle.Triangle" Then

                n = MarkerStyle.Triangle


            End If


            ' Uses its own variable n but follows the same rule as the Point branch: an unmatched
            ' label style leaves n at 0, which is MarkerStyle.None.
            Chart1.Series("Series1").MarkerStyle = n

            Dim radius As Int16

            ' Reads the same list as the Point marker size, so a value above the Int16 range fails
            ' here in the same way.
            radius = CInt(LstDoughNutRadius.SelectedItem.ToString)

            ' Custom properties are stored as strings, so the integer is converted back to text.
            ' For example, radius 20 is stored as "20".
            Chart1.Series("Series1")("BubbleMaxSize") = CInt(radius)

            Chart1.Series("Series1")("BubbleUseSizeForLabel") = "true"

            Chart1.ChartAreas("Default").Area3DStyle.Enable3D = True

            title1.Text = "3D Bubble chart."

            GoTo LBL_EndCase

LBL_Line:

            Chart1.Series("Series1").ChartType = SeriesChartType.Line
            Chart1.Series("Series2").ChartType = SeriesChartType.Line

            Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
            Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
            Chart1.Series("Series1").IsValueShownAsLabel = True


            Chart1.ChartAreas("Default").AxisX.IsMarginVisible = True


            Chart1.ChartAreas("Default").Area3DStyle.Enable3D = True
            title1.Text = "3D Line chart."

            GoTo LBL_EndCase


LBL_Spline:

            Chart1.Series("Series1").ChartType = SeriesChartType.Spline


            Chart1.Series("Series2").ChartType = SeriesChartType.Spline
            Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
            Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem

            Chart1.Series("Series1").IsValueShownAsLabel = True

            Chart1.ChartAreas("Default").AxisX.IsMarginVisible = True


            Chart1.ChartAreas("Default").Area3DStyle.Enable3D = True
            title1.Text = "3D Spline chart."


            GoTo LBL_EndCase

LBL_Area:

            Chart1.Series("Series1").ChartType = SeriesChartType.Area

            Chart1.Series("Series2").ChartType = SeriesChartType.Area

            Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
            Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem

            ' Area and SplineArea use 0.6 here, while Range and SplineRange use 0.5. The property
            ' is a string and stays on Series1 after the type changes.
            Chart1.Series("Series1")("LineTension") = "0.6"

            Chart1.ChartAreas("Default").AxisX.IsMarginVisible = False

            Chart1.ChartAreas("Default").Area3DStyle.Enable3D = True

            Chart1.Series("Series1")("ShowMarkerLines") = "true"

            title1.Text = "3D Area chart."


            GoTo LBL_EndCase

LBL_SplineArea:

            Chart1.Series("Series1").ChartType = SeriesChartType.SplineArea
            Chart1.Series("Series2").ChartType = SeriesChartType.SplineArea

            Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
            Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem

            Chart1.Series("Series1")("LineTension") = "0.6"

            Chart1.ChartAreas("Default").AxisX.IsMarginVisible = False
            Chart1.ChartAreas("Default").Area3DStyle.Enable3D = True
            Chart1.Series("Series1")("ShowMarkerLines") = "true"


            title1.Text = "3D SplineArea chart."


            GoTo LBL_EndCase

LBL_Doughnut:

            Chart1.Series("Series1").ChartType = SeriesChartType.Doughnut
            Chart1.Series("Series2").ChartType = SeriesChartType.Doughnut

            Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
            Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem

            ' Both list items are passed verbatim as custom property values, so their text must be
            ' a value the chart accepts for PieLabelStyle and DoughnutRadius.
            Chart1.Series("Series1")("PieLabelStyle") = lstLabelStyle.SelectedItem.ToString
            Chart1.Series("Series1")("DoughnutRadius") = LstDoughNutRadius.SelectedItem.ToString
            Chart1.ChartAreas("Default").Area3DStyle.Enable3D = True
            title1.Text = "3D Doughnut chart."


            GoTo LBL_EndCase


LBL_Pie:

            ' The notice only informs: execution carries on and builds the pie with the same
            ' column on both axes.
            If CboXAxis.SelectedItem.ToString = CboYAxis.SelectedItem.ToString Then
                MessageBox.Show("", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

            Chart1.Series("Series1").ChartType = SeriesChartType.Pie
            Chart1.Series("Series2").ChartType = SeriesChartType.Pie
            Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
            Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
            Chart1.Series("Series1")("PieLabelStyle") = lstLabelStyle.SelectedItem.ToString
            Chart1.Series("Series1").IsValueShownAsLabel = True
            ' The FindByName check keeps a second Pie pass from adding a legend with a duplicate
            ' name, which the legend collection rejects. Series1 stays bound to Legend2 after
            ' switching to another type.
            If Chart1.Legends.FindByName("Legend2") Is Nothing Then Chart1.Legends.Add(New Legend("Legend2"))
            Chart1.Legends("Legend2").DockedToChartArea = "Default"
            Chart1.Series("Series1").Legend = "Legend2"

            Chart1.Series("Series1").IsVisibleInLegend = True
            Chart1.ChartAreas("Default").Area3DStyle.Enable3D = True
            title1.Text = "3D Pie chart."


            GoTo LBL_EndCase


LBL_Polar:
            Chart1.Series("Series1").ChartType = SeriesChartType.Polar
            Chart1.Series("Series2").ChartType = SeriesChartType.Polar

            Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
            Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem

            ' The same three list controls are reused with different meanings per type. Here
            ' lstLabelStyle gives the drawing style, LstDoughNutRadius the area style and
            ' lstDrawingStyle the circular label style. The Radar branch repeats this mapping.
            Chart1.Series("Series1")("PolarDrawingStyle") = lstLabelStyle.SelectedItem.ToString
            Chart1.Series("Series1")("AreaDrawingStyle") = LstDoughNutRadius.SelectedItem.ToString
            Chart1.Series("Series1")("CircularLabelsStyle") = lstDrawingStyle.SelectedItem.ToString

            Chart1.ChartAreas("Default").Area3DStyle.Enable3D = True

            title1.Text = "3D Polar chart."


            GoTo LBL_EndCase


LBL_Radar:

            Chart1.Series("Series1").ChartType = SeriesChartType.Radar
            Chart1.Series("Series2").ChartType = SeriesChartType.Radar

            Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
            Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem

            Chart1.Series("Series1")("RadarDrawingStyle") = lstLabelStyle.SelectedItem.ToString
            Chart1.Series("Series1")("AreaDrawingStyle") = LstDoughNutRadius.SelectedItem.ToString
            Chart1.Series("Series1")("CircularLabelsStyle") = lstDrawingStyle.SelectedItem.ToString


            Chart1.ChartAreas("Default").Area3DStyle.Enable3D = True

            title1.Text = "3D Radar chart."

            GoTo LBL_EndCase

LBL_Funnel:

            Chart1.Series("Series1").ChartType = SeriesChartType.Funnel
            Chart1.Series("Series2").ChartType = SeriesChartType.Funnel

            Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
            Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
            Chart1.Series("Series1").IsValueShownAsLabel = True
            ' The Funnel and Pyramid branches map lstLabelStyle, LstDoughNutRadius and
            ' lstDrawingStyle to style, label style and 3D drawing style, so those lists must hold
            ' values valid for these properties.
            Chart1.Series("Series1")("FunnelStyle") = lstLabelStyle.SelectedItem.ToString
            Chart1.Series("Series1")("FunnelLabelStyle") = LstDoughNutRadius.SelectedItem.ToString
            Chart1.Series("Series1")("FunnelOutsideLabelPlacement") = "Left"
            ' The value of Funnel1 is converted to an integer and then stored as text. For
            ' example, 3 is stored as "3". The Pyramid branch reads the same control for its point
            ' gap.
            Chart1.Series("Series1")("FunnelPointGap") = CInt(Funnel1.Value)
            Chart1.Series("Series1")("FunnelMinPointHeight") = "1"

            Chart1.ChartAreas("Default").Area3DStyle.Enable3D = True
            Chart1.Series("Series1")("Funnel3DRotationAngle") = "7"

            Chart1.Series("Series1")("Funnel3DDrawingStyle") = lstDrawingStyle.SelectedItem.ToString

            title1.Text = "3D Funnel chart."


            GoTo LBL_EndCase

LBL_Pyramid:

            Chart1.Series("Series1").ChartType = SeriesChartType.Pyramid
            Chart1.Series("Series2").ChartType = SeriesChartType.Pyramid

            Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
            Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
            Chart1.Series("Series1").IsValueShownAsLabel = True
            ' Fixed to "YIsHeight", while the value type comes from lstLabelStyle. The label
            ' placement, minimum point height and rotation angle are the same fixed values the
            ' Funnel branch uses.
            Chart1.Series("Series1")("PyramidStyle") = "YIsHeight"
            Chart1.Series("Series1")("PyramidValueType") = lstLabelStyle.SelectedItem.ToString
            Chart1.Series("Series1")("PyramidLabelStyle") = LstDoughNutRadius.SelectedItem.ToString
            Chart1.Series("Series1")("PyramidOutsideLabelPlacement") = "Left"
            Chart1.Series("Series1")("PyramidPointGap") = CInt(Funnel1.Value)
            Chart1.Series("Series1")("PyramidMinPointHeight") = "1"

            Chart1.ChartAreas("Default").Area3DStyle.Enable3D = True
            Chart1.Series("Series1")("Pyramid3DRotationAngle") = "7"

            Chart1.Series("Series1")("Pyramid3DDrawingStyle") = lstDrawingStyle.SelectedItem.ToString
            title1.Text = "3D Pyramid chart."

            GoTo LBL_EndCase

LBL_Range:

            Chart1.Series("Series1").ChartType = SeriesChartType.Range
            Chart1.Series("Series2").ChartType = SeriesChartType.Range

            Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
            Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
            Chart1.Series("Series1")("LineTension") = "0.5"

            Chart1.ChartAreas("Default").AxisX.IsMarginVisible = False

            Chart1.Series("Series1")("ShowMarkerLines") = "true"

            Chart1.ChartAreas("Default").Area3DStyle.Enable3D = True

            ' The simplistic lighting, a perspective of 10 and non-right-angle axes set here
            ' persist into later passes. Only Bar and Cylinder turn right-angle axes back on, and
            ' no branch resets the lighting or perspective.
            Chart1.ChartAreas("Default").Area3DStyle.LightStyle = LightStyle.Simplistic

            Chart1.ChartAreas("Default").Area3DStyle.Perspective = 10

            Chart1.ChartAreas("Default").Area3DStyle.IsRightAngleAxes = False

            title1.Text = "3D Range chart."


            GoTo LBL_EndCase

LBL_SplineRange:

            Chart1.Series("Series1").ChartType = SeriesChartType.SplineRange
            Chart1.Series("Series2").ChartType = SeriesChartType.SplineRange

            Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
            Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
            Chart1.Series("Series1")("LineTension") = "0.5"

            Chart1.ChartAreas("Default").AxisX.IsMarginVisible = False

            Chart1.Series("Series1")("ShowMarkerLines") = "true"

            Chart1.ChartAreas("Default").Area3DStyle.Enable3D = True

            Chart1.ChartAreas("Default").Area3DStyle.LightStyle = LightStyle.Simplistic

            Chart1.ChartAreas("Default").Area3DStyle.Perspective = 10

            Chart1.ChartAreas("Default").Area3DStyle.IsRightAngleAxes = False

            title1.Text = "3D SplineRange chart."


            GoTo LBL_EndCase

LBL_StepLine:

            Chart1.Series("Series1").ChartType = SeriesChartType.StepLine
            Chart1.Series("Series2").ChartType = SeriesChartType.StepLine
            Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
            Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
            Chart1.Series("Series1").IsValueShownAsLabel = True


            Chart1.ChartAreas("Default").AxisX.IsMarginVisible = True

            Chart1.ChartAreas("Default").Area3DStyle.Enable3D = True

            title1.Text = "3D StepLine chart."

            GoTo LBL_EndCase

LBL_FastLine:

            Chart1.Series("Series1").ChartType = SeriesChartType.FastLine
            Chart1.Series("Series2").ChartType = SeriesChartType.FastLine
            Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
            Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
            Chart1.Series("Series1").IsValueShownAsLabel = True

            Chart1.ChartAreas("Default").AxisX.IsMarginVisible = True
            Chart1.ChartAreas("Default").Area3DStyle.Enable3D = True

            title1.Text = "3D FastLine chart."


            GoTo LBL_EndCase


' Column is the last branch, so it has no GoTo and simply runs on into LBL_EndCase.
LBL_Column:
            Chart1.Series("Series1").ChartType = SeriesChartType.Column
            Chart1.Series("Series2").ChartType = SeriesChartType.Column
            Chart1.Series("Series1")("DrawingStyle") = "Default"
            Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
            Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
            Chart1.Series("Series1").IsValueShownAsLabel = True
            Chart1.ChartAreas("Default").AxisX.IsMarginVisible = True
            Chart1.ChartAreas("Default").Area3DStyle.Enable3D = True

            title1.Text = "3D Column chart."

' Reached by every branch and by an unmatched name. Anything set here overrides what a branch set,
' and here it applies to Series1 and the "Default" area only.
LBL_EndCase:

            ' The string "true" is converted to Boolean True on assignment.
            Chart1.Series("Series1").IsVisibleInLegend = "true"

            ' With indexed X values, points are placed by position, one slot apiece, not by their
            ' X value, so the sort below decides the left-to-right order.
            Chart1.Series("Series1").IsXValueIndexed = True

            ' Reorders only the points already in Series1 by their first Y value. For example, Y
            ' values 5, 2, 9 are drawn as 2, 5, 9, with each X label moving with its point.
            ' Series2 keeps its order.
            Chart1.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")

            ' Both axes get identical scroll bars, 15 pixels thick with small-scroll buttons on a
            ' light-gray background, reapplied on every pass.
            Chart1.ChartAreas("Default").AxisX.ScrollBar.Size = 15

            Chart1.ChartAreas("Default").AxisX.ScrollBar.ButtonStyle = ScrollBarButtonStyles.SmallScroll

            Chart1.ChartAreas("Default").AxisX.ScrollBar.BackColor = Color.LightGray

            Chart1.ChartAreas("Default").AxisY.ScrollBar.Size = 15

            Chart1.ChartAreas("Default").AxisY.ScrollBar.ButtonStyle = ScrollBarButtonStyles.SmallScroll

            Chart1.ChartAreas("Default").AxisY.ScrollBar.BackColor = Color.LightGray


        Catch Excp As Exception
            ' Settings made before the failing line stay on the chart. For example, a non-numeric
            ' radius in the Point branch fails after the type and label style have changed but
            ' before the marker size and title are set.
            MessageBox.Show(Excp.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        ' These two steps run on every path, because the Catch never rethrows.
        EndProgressBar()

        ' Pairs with the wait cursor set at the start of the Try.
        Me.Cursor = Cursors.Default

    End Sub

End Class

' Builds and shows one 3D chart in the right-hand panel of SplitContainer1, picked by the text of
' the item selected in Cbo_LoadTab: "All", a three-letter month name, or "Statistics". Option
' Compare Text makes those string tests case-insensitive, so "jan" picks the same branch as "Jan".
' Each branch creates a new Chart and stores it in its own field: Chart1 for All, Chart2 to
' Chart13 for Jan to Dec, Chart14 for Statistics. It binds that chart to the default view of the
' first table in the matching DataSet on GlobalVariable1, calls RemovePanel2Charts on Panel2, and
' docks the chart there. It then adds a chart area, a hidden legend, two series and the shared
' title1. Every branch catches and discards its own exceptions, so a failure partway leaves
' whatever was built up to that point.
Option Compare Text

Partial Public Class Frm_Monthly_Analysis_Result
    Inherits Form

    ''' <summary>
    ''' Runs at most one branch per call, and an item whose text matches none of the fourteen
    ''' strings leaves the panel and every chart field untouched. All branches apply the same
    ''' styling. Only the target field and the DataSet change, and they are offset by one: for
    ''' example, "Mar" fills Chart4 from Month3_cDs.
    ''' </summary>
    Public Sub ChartInitialize()
        ' SelectedItem is read outside any Try. With no selection it is Nothing, so ToString
        ' raises NullReferenceException and that exception reaches the caller. The same read is
        ' repeated in each ElseIf until a branch matches.
        If Cbo_LoadTab.SelectedItem.ToString = "All" Then
            Try
                ' The chart that Chart1 held before is only replaced here, not removed from
                ' anywhere. The new instance is the one every later line in this branch
                ' configures.
                Chart1 = New System.Windows.Forms.DataVisualization.Charting.Chart()
                ' These Clear calls act on the chart just constructed. Unlike the month and
                ' Statistics branches, this branch does not clear ChartAreas before "Default" is
                ' added below.
                Chart1.Legends.Clear()
                Chart1.Series.Clear()
                ' This line runs before RemovePanel2Charts. If MonthA_cDs is Nothing or has no
                ' tables, the exception goes to the empty Catch and the panel keeps the chart it
                ' already showed. Because the source is DefaultView, any sort or row filter on
                ' that table's default view is what the chart is bound to.
                Chart1.DataSource = GlobalVariable1.MonthA_cDs.Tables(0).DefaultView

                ' Runs on Panel2 before the new chart is parented there, so whatever it does to
                ' that panel's controls happens while the new chart is not yet among them.
                RemovePanel2Charts(SplitContainer1.Panel2)
                ' Setting Parent adds the chart to Panel2's Controls collection. Dock Fill then
                ' sizes it to the whole panel and keeps it sized as the splitter moves.
                Chart1.Parent = SplitContainer1.Panel2
                Chart1.Dock = System.Windows.Forms.DockStyle.Fill

                Dim textChartArea As New DataVisualization.Charting.ChartArea
                Dim textLegend As New DataVisualization.Charting.Legend
                Dim Series2_Sales As New DataVisualization.Charting.Series
                Dim Series3_UniqueVisitors As New DataVisualization.Charting.Series

                ' Turns the area into 3D. Inclination tilts the view by 15 degrees and Rotation
                ' turns it by 10 degrees. Perspective 10 is a percentage and takes effect only
                ' because IsRightAngleAxes is False. IsClustered True puts the two series side by
                ' side on one depth row. WallWidth 0 draws the walls with no thickness.
                textChartArea.Area3DStyle.Enable3D = True
                textChartArea.Area3DStyle.Inclination = 15
                textChartArea.Area3DStyle.IsClustered = True
                textChartArea.Area3DStyle.IsRightAngleAxes = False
                textChartArea.Area3DStyle.Perspective = 10
                textChartArea.Area3DStyle.Rotation = 10
                textChartArea.Area3DStyle.WallWidth = 0

                ' Both series below point to this area by the string "Default". If this name
                ' changes without changing their ChartArea values, they refer to an area the chart
                ' does not have.
                textChartArea.Name = "Default"
                '3. Add the Chart Area collection to Chart.
                Chart1.ChartAreas.Add(textChartArea)

                ' Customize the Legend
                textLegend.BackColor = Color.Transparent
                ' The legend is added but not drawn. The series still name it, so setting Enabled
                ' to True is enough to list them.
                textLegend.Enabled = False
                ' 8.25! is a Single literal in points. IsTextAutoFit lets the chart shrink legend
                ' text so that it fits.
                textLegend.Font = New Font("Trebuchet MS", 8.25!, FontStyle.Bold)
                textLegend.IsTextAutoFit = True
                ' This must equal the Legend value given to each series for them to belong to this
                ' legend.
                textLegend.Name = "Default"
                '4. Add the  Legend ( defined above ) to Legends Collection
                Chart1.Legends.Add(textLegend)

                ' Customize the Data Series
                Series2_Sales.BorderColor = Color.FromArgb(180, 26, 59, 105)
                ' Four-argument FromArgb takes alpha first. Fill alpha 220 of 255 is about 86
                ' percent opaque and border alpha 180 is about 71 percent, so overlapping 3D faces
                ' partly show through.
                Series2_Sales.ChartArea = "Default"
                Series2_Sales.Color = Color.FromArgb(220, 102, 0, 102)
                Series2_Sales.Legend = "Default"
                ' The Name strings are separate from the variable names, so code that looks up a
                ' series by name must use "Series1" or "Series2". No chart type or value members
                ' are set, so both series keep the library defaults for those.
                Series2_Sales.Name = "Series1"

                ' This series uses the same border and area settings as the first. Only its fill
                ' differs, and that fill is the one thing that tells the two apart while the
                ' legend is hidden.
                Series3_UniqueVisitors.BorderColor = Color.FromArgb(180, 26, 59, 105)
                Series3_UniqueVisitors.ChartArea = "Default"
                Series3_UniqueVisitors.Color = Color.FromArgb(220, 65, 140, 240)
                Series3_UniqueVisitors.Legend = "Default"
                Series3_UniqueVisitors.Name = "Series2"


                '5. Add the Data Series to Chart
                Chart1.Series.Add(Series2_Sales)
                ' The series are added after the area and legend they name, and in this order.
                ' Series1 is therefore index 0 and Series2 is index 1 in Chart1.Series.
                Chart1.Series.Add(Series3_UniqueVisitors)


                ' Customize the Title
                title1.Font = New Font("Trebuchet MS", 14.25!, FontStyle.Bold)
                ' Three-argument FromArgb gives a fully opaque color. The shadow's alpha of 32 is
                ' about 12.5 percent opaque, drawn at an offset of 3.
                title1.ForeColor = Color.FromArgb(26, 59, 105)
                title1.Name = "Title1"
                title1.ShadowColor = Color.FromArgb(32, 0, 0, 0)
                title1.ShadowOffset = 3
                '6. Add the Title to titles Collection
                Chart1.Titles.Add(title1)


            Catch ex As Exception
            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Jan" Then
            ' Jan repeats the All build for Chart2 and Month1_cDs. The fourteen branches share no
            ' helper, so a styling change made in one branch must be copied to the others to keep
            ' the charts alike.
            Try
                Chart2 = New System.Windows.Forms.DataVisualization.Charting.Chart()
                Chart2.Legends.Clear()
                Chart2.Series.Clear()
                ' The month branches also clear ChartAreas, so after the Add below, "Default" is
                ' the only area in Chart2.
                Chart2.ChartAreas.Clear()

                ' Jan reads Month1_cDs, and each month's DataSet number is one lower than its
                ' chart number. A failure on this line happens before the panel is touched.
                Chart2.DataSource = GlobalVariable1.Month1_cDs.Tables(0).DefaultView

                RemovePanel2Charts(SplitContainer1.Panel2)
                ' Only Chart2 is reassigned in this branch. Chart1 and the other fields keep
                ' referring to the charts they held before.
                Chart2.Parent = SplitContainer1.Panel2
                Chart2.Dock = System.Windows.Forms.DockStyle.Fill

                Dim textChartArea As New DataVisualization.Charting.ChartArea
                Dim textLegend As New DataVisualization.Charting.Legend
                Dim Series2_Sales As New DataVisualization.Charting.Series
                Dim Series3_UniqueVisitors As New DataVisualization.Charting.Series

                ' The 3D view is identical to All, so switching between All and Jan changes the
                ' data but not the viewing angle.
                textChartArea.Area3DStyle.Enable3D = True
                textChartArea.Area3DStyle.Inclination = 15
                textChartArea.Area3DStyle.IsClustered = True
                textChartArea.Area3DStyle.IsRightAngleAxes = False
                textChartArea.Area3DStyle.Perspective = 10
                textChartArea.Area3DStyle.Rotation = 10
                textChartArea.Area3DStyle.WallWidth = 0

                textChartArea.Name = "Default"
                '3. Add the Chart Area collection to Chart.
                Chart2.ChartAreas.Add(textChartArea)

                ' Customize the Legend
                textLegend.BackColor = Color.Transparent
                textLegend.Enabled = False
                textLegend.Font = New Font("Trebuchet MS", 8.25!, FontStyle.Bold)
                textLegend.IsTextAutoFit = True
                textLegend.Name = "Default"
                '4. Add the  Legend ( defined above ) to Legends Collection
                Chart2.Legends.Add(textLegend)

                ' Customize the Data Series
                Series2_Sales.BorderColor = Color.FromArgb(180, 26, 59, 105)
                Series2_Sales.ChartArea = "Default"
                ' This is the same fill as Series1 in All, so a given fill color marks the first
                ' series in every chart.
                Series2_Sales.Color = Color.FromArgb(220, 102, 0, 102)
                Series2_Sales.Legend = "Default"
                Series2_Sales.Name = "Series1"

                Series3_UniqueVisitors.BorderColor = Color.FromArgb(180, 26, 59, 105)
                Series3_UniqueVisitors.ChartArea = "Default"
                Series3_UniqueVisitors.Color = Color.FromArgb(220, 65, 140, 240)
                Series3_UniqueVisitors.Legend = "Default"
                Series3_UniqueVisitors.Name = "Series2"


                '5. Add the Data Series to Chart
                Chart2.Series.Add(Series2_Sales)
                Chart2.Series.Add(Series3_UniqueVisitors)


                ' Customize the Title
                title1.Font = New Font("Trebuchet MS", 14.25!, FontStyle.Bold)
                title1.ForeColor = Color.FromArgb(26, 59, 105)
                title1.Name = "Title1"
                title1.ShadowColor = Color.FromArgb(32, 0, 0, 0)
                title1.ShadowOffset = 3
                '6. Add the Title to titles Collection
                Chart2.Titles.Add(title1)


            Catch ex As Exception
            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Feb" Then
            Try
                ' Feb builds Chart3 from Month2_cDs. For example, choosing "Jan" and then "Feb"
                ' leaves Chart2 still holding the Jan chart, while Chart3 is the one docked in
                ' Panel2.
                Chart3 = New System.Windows.Forms.DataVisualization.Charting.Chart()
                Chart3.Legends.Clear()
                Chart3.Series.Clear()
                Chart3.ChartAreas.Clear()

                ' Any exception here, such as a DataSet with no tables, jumps to the empty Catch
                ' before RemovePanel2Charts runs. Whatever chart was shown before stays visible.
                Chart3.DataSource = GlobalVariable1.Month2_cDs.Tables(0).DefaultView

                RemovePanel2Charts(SplitContainer1.Panel2)
                Chart3.Parent = SplitContainer1.Panel2
                Chart3.Dock = System.Windows.Forms.DockStyle.Fill

                Dim textChartArea As New DataVisualization.Charting.ChartArea
                Dim textLegend As New DataVisualization.Charting.Legend
                Dim Series2_Sales As New DataVisualization.Charting.Series
                Dim Series3_UniqueVisitors As New DataVisualization.Charting.Series

                textChartArea.Area3DStyle.Enable3D = True
                textChartArea.Area3DStyle.Inclination = 15
                textChartArea.Area3DStyle.IsClustered = True
                textChartArea.Area3DStyle.IsRightAngleAxes = False
                textChartArea.Area3DStyle.Perspective = 10
                textChartArea.Area3DStyle.Rotation = 10
                textChartArea.Area3DStyle.WallWidth = 0

                ' Lookups are by string, so "Default" here must match the ChartArea value of both
                ' series in Chart3.
                textChartArea.Name = "Default"
                '3. Add the Chart Area collection to Chart.
                Chart3.ChartAreas.Add(textChartArea)

                ' Customize the Legend
                textLegend.BackColor = Color.Transparent
                textLegend.Enabled = False
                textLegend.Font = New Font("Trebuchet MS", 8.25!, FontStyle.Bold)
                textLegend.IsTextAutoFit = True
                textLegend.Name = "Default"
                '4. Add the  Legend ( defined above ) to Legends Collection
                Chart3.Legends.Add(textLegend)

                ' Customize the Data Series
                Series2_Sales.BorderColor = Color.FromArgb(180, 26, 59, 105)
                Series2_Sales.ChartArea = "Default"
                Series2_Sales.Color = Color.FromArgb(220, 102, 0, 102)
                Series2_Sales.Legend = "Default"
                Series2_Sales.Name = "Series1"

                Series3_UniqueVisitors.BorderColor = Color.FromArgb(180, 26, 59, 105)
                Series3_UniqueVisitors.ChartArea = "Default"
                Series3_UniqueVisitors.Color = Color.FromArgb(220, 65, 140, 240)
                Series3_UniqueVisitors.Legend = "Default"
                Series3_UniqueVisitors.Name = "Series2"


                '5. Add the Data Series to Chart
                Chart3.Series.Add(Series2_Sales)
                ' The order of the Add calls sets the series index: Series1 at 0 and Series2 at 1
                ' in Chart3.
                Chart3.Series.Add(Series3_UniqueVisitors)


                ' Customize the Title
                title1.Font = New Font("Trebuchet MS", 14.25!, FontStyle.Bold)
                title1.ForeColor = Color.FromArgb(26, 59, 105)
                title1.Name = "Title1"
                title1.ShadowColor = Color.FromArgb(32, 0, 0, 0)
                title1.ShadowOffset = 3
                '6. Add the Title to titles Collection
                Chart3.Titles.Add(title1)


            Catch ex As Exception
            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Mar" Then
            Try
                ' Mar fills Chart4 from Month3_cDs. Because Option Compare Text is in force, an
                ' item reading "MAR" or "mar" also reaches this branch.
                Chart4 = New System.Windows.Forms.DataVisualization.Charting.Chart()
                Chart4.Legends.Clear()
                Chart4.Series.Clear()
                Chart4.ChartAreas.Clear()

                ' A sort or row filter set on this table's DefaultView applies to what Chart4 is
                ' bound to.
                Chart4.DataSource = GlobalVariable1.Month3_cDs.Tables(0).DefaultView

                ' If the lines before this one fail, this call is skipped and Panel2 keeps its
                ' previous contents.
                RemovePanel2Charts(SplitContainer1.Panel2)
                Chart4.Parent = SplitContainer1.Panel2
                Chart4.Dock = System.Windows.Forms.DockStyle.Fill

                Dim textChartArea As New DataVisualization.Charting.ChartArea
                Dim textLegend As New DataVisualization.Charting.Legend
                Dim Series2_Sales As New DataVisualization.Charting.Series
                Dim Series3_UniqueVisitors As New DataVisualization.Charting.Series

                textChartArea.Area3DStyle.Enable3D = True
                textChartArea.Area3DStyle.Inclination = 15
                textChartArea.Area3DStyle.IsClustered = True
                textChartArea.Area3DStyle.IsRightAngleAxes = False
                ' Perspective 10 applies only while IsRightAngleAxes, set just above, stays False.
                ' With True, the chart uses right-angle axes and ignores the perspective value.
                textChartArea.Area3DStyle.Perspective = 10
                textChartArea.Area3DStyle.Rotation = 10
                textChartArea.Area3DStyle.WallWidth = 0

                textChartArea.Name = "Default"
                '3. Add the Chart Area collection to Chart.
                Chart4.ChartAreas.Add(textChartArea)

                ' Customize the Legend
                textLegend.BackColor = Color.Transparent
                textLegend.Enabled = False
                textLegend.Font = New Font("Trebuchet MS", 8.25!, FontStyle.Bold)
                textLegend.IsTextAutoFit = True
                textLegend.Name = "Default"
                '4. Add the  Legend ( defined above ) to Legends Collection
                Chart4.Legends.Add(textLegend)

                ' Customize the Data Series
                Series2_Sales.BorderColor = Color.FromArgb(180, 26, 59, 105)
                Series2_Sales.ChartArea = "Default"
                Series2_Sales.Color = Color.FromArgb(220, 102, 0, 102)
                Series2_Sales.Legend = "Default"
                Series2_Sales.Name = "Series1"

                ' Both series share the same border color, so only the fill marks which series is
                ' which.
                Series3_UniqueVisitors.BorderColor = Color.FromArgb(180, 26, 59, 105)
                Series3_UniqueVisitors.ChartArea = "Default"
                Series3_UniqueVisitors.Color = Color.FromArgb(220, 65, 140, 240)
                Series3_UniqueVisitors.Legend = "Default"
                Series3_UniqueVisitors.Name = "Series2"


                '5. Add the Data Series to Chart
                Chart4.Series.Add(Series2_Sales)
                Chart4.Series.Add(Series3_UniqueVisitors)


                ' Customize the Title
                title1.Font = New Font("Trebuchet MS", 14.25!, FontStyle.Bold)
                title1.ForeColor = Color.FromArgb(26, 59, 105)
                title1.Name = "Title1"
                title1.ShadowColor = Color.FromArgb(32, 0, 0, 0)
                title1.ShadowOffset = 3
                '6. Add the Title to titles Collection
                Chart4.Titles.Add(title1)


            Catch ex As Exception
            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Apr" Then
            Try
                ' Apr fills Chart5 from Month4_cDs. As in every branch, the chart is new on each
                ' call, so styling applied to an earlier Chart5 does not carry over.
                Chart5 = New System.Windows.Forms.DataVisualization.Charting.Chart()
                Chart5.Legends.Clear()
                Chart5.Series.Clear()
                Chart5.ChartAreas.Clear()

                Chart5.DataSource = GlobalVariable1.Month4_cDs.Tables(0).DefaultView

                RemovePanel2Charts(SplitContainer1.Panel2)
                ' Parenting happens before the area and series are added, so the chart is already
                ' in Panel2 while the remaining lines configure it.
                Chart5.Parent = SplitContainer1.Panel2
                Chart5.Dock = System.Windows.Forms.DockStyle.Fill

                Dim textChartArea As New DataVisualization.Charting.ChartArea
                Dim textLegend As New DataVisualization.Charting.Legend
                Dim Series2_Sales As New DataVisualization.Charting.Series
                Dim Series3_UniqueVisitors As New DataVisualization.Charting.Series

                textChartArea.Area3DStyle.Enable3D = True
                textChartArea.Area3DStyle.Inclination = 15
                textChartArea.Area3DStyle.IsClustered = True
                textChartArea.Area3DStyle.IsRightAngleAxes = False
                textChartArea.Area3DStyle.Perspective = 10
                textChartArea.Area3DStyle.Rotation = 10
                ' WallWidth 0 gives the 3D walls of Chart5 no thickness.
                textChartArea.Area3DStyle.WallWidth = 0

                textChartArea.Name = "Default"
                '3. Add the Chart Area collection to Chart.
                Chart5.ChartAreas.Add(textChartArea)

                ' Customize the Legend
                textLegend.BackColor = Color.Transparent
                textLegend.Enabled = False
                ' The legend font is the same 8.25-point bold as in the other branches, and a new
                ' Font object is made on every call.
                textLegend.Font = New Font("Trebuchet MS", 8.25!, FontStyle.Bold)
                textLegend.IsTextAutoFit = True
                textLegend.Name = "Default"
                '4. Add the  Legend ( defined above ) to Legends Collection
                Chart5.Legends.Add(textLegend)

                ' Customize the Data Series
                Series2_Sales.BorderColor = Color.FromArgb(180, 26, 59, 105)
                Series2_Sales.ChartArea = "Default"
                Series2_Sales.Color = Color.FromArgb(220, 102, 0, 102)
                Series2_Sales.Legend = "Default"
                ' "Series1" is the name other code must use to find this series in Chart5.Series.
                Series2_Sales.Name = "Series1"

                Series3_UniqueVisitors.BorderColor = Color.FromArgb(180, 26, 59, 105)
                Series3_UniqueVisitors.ChartArea = "Default"
                Series3_UniqueVisitors.Color = Color.FromArgb(220, 65, 140, 240)
                Series3_UniqueVisitors.Legend = "Default"
                Series3_UniqueVisitors.Name = "Series2"


                '5. Add the Data Series to Chart
                Chart5.Series.Add(Series2_Sales)
                Chart5.Series.Add(Series3_UniqueVisitors)


                ' Customize the Title
                title1.Font = New Font("Trebuchet MS", 14.25!, FontStyle.Bold)
                title1.ForeColor = Color.FromArgb(26, 59, 105)
                title1.Name = "Title1"
                title1.ShadowColor = Color.FromArgb(32, 0, 0, 0)
                title1.ShadowOffset = 3
                '6. Add the Title to titles Collection
                Chart5.Titles.Add(title1)


            Catch ex As Exception
            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "May" Then
            Try
                ' May fills Chart6 from Month5_cDs. An item such as "May " with a trailing space
                ' matches no branch, because Option Compare Text ignores case but not spaces.
                Chart6 = New System.Windows.Forms.DataVisualization.Charting.Chart()
                Chart6.Legends.Clear()
                Chart6.Series.Clear()
                Chart6.ChartAreas.Clear()

                Chart6.DataSource = GlobalVariable1.Month5_cDs.Tables(0).DefaultView

                RemovePanel2Charts(SplitContainer1.Panel2)
                Chart6.Parent = SplitContainer1.Panel2
                Chart6.Dock = System.Windows.Forms.DockStyle.Fill

                Dim textChartArea As New DataVisualization.Charting.ChartArea
                Dim textLegend As New DataVisualization.Charting.Legend
                Dim Series2_Sales As New DataVisualization.Charting.Series
                Dim Series3_UniqueVisitors As New DataVisualization.Charting.Series

                textChartArea.Area3DStyle.Enable3D = True
                textChartArea.Area3DStyle.Inclination = 15
                ' IsClustered True keeps Series1 and Series2 on one depth row. False would give
                ' each series its own row along the depth axis.
                textChartArea.Area3DStyle.IsClustered = True
                textChartArea.Area3DStyle.IsRightAngleAxes = False
                textChartArea.Area3DStyle.Perspective = 10
                textChartArea.Area3DStyle.Rotation = 10
                textChartArea.Area3DStyle.WallWidth = 0

                textChartArea.Name = "Default"
                '3. Add the Chart Area collection to Chart.
                Chart6.ChartAreas.Add(textChartArea)

                ' Customize the Legend
                textLegend.BackColor = Color.Transparent
                textLegend.Enabled = False
                textLegend.Font = New Font("Trebuchet MS", 8.25!, FontStyle.Bold)
                textLegend.IsTextAutoFit = True
                textLegend.Name = "Default"
                '4. Add the  Legend ( defined above ) to Legends Collection
                Chart6.Legends.Add(textLegend)

                ' Customize the Data Series
                Series2_Sales.BorderColor = Color.FromArgb(180, 26, 59, 105)
                Series2_Sales.ChartArea = "Default"
                Series2_Sales.Color = Color.FromArgb(220, 102, 0, 102)
                Series2_Sales.Legend = "Default"
                Series2_Sales.Name = "Series1"

                Series3_UniqueVisitors.BorderColor = Color.FromArgb(180, 26, 59, 105)
                Series3_UniqueVisitors.ChartArea = "Default"
                Series3_UniqueVisitors.Color = Color.FromArgb(220, 65, 140, 240)
                Series3_UniqueVisitors.Legend = "Default"
                Series3_UniqueVisitors.Name = "Series2"


                '5. Add the Data Series to Chart
                Chart6.Series.Add(Series2_Sales)
                ' Every chart gets exactly these two series, and nothing in this method adds
                ' points to them.
                Chart6.Series.Add(Series3_UniqueVisitors)


                ' Customize the Title
                title1.Font = New Font("Trebuchet MS", 14.25!, FontStyle.Bold)
                title1.ForeColor = Color.FromArgb(26, 59, 105)
                title1.Name = "Title1"
                title1.ShadowColor = Color.FromArgb(32, 0, 0, 0)
                ' The shadow is offset by 3 behind the title text, using the nearly transparent
                ' ShadowColor set just above.
                title1.ShadowOffset = 3
                '6. Add the Title to titles Collection
                Chart6.Titles.Add(title1)


            Catch ex As Exception
            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Jun" Then
            Try
                ' Jun fills Chart7 from Month6_cDs. The Try covers creation, binding, parenting
                ' and styling alike, so a failure in any of them is discarded.
                Chart7 = New System.Windows.Forms.DataVisualization.Charting.Chart()
                Chart7.Legends.Clear()
                Chart7.Series.Clear()
                Chart7.ChartAreas.Clear()

                ' If Month6_cDs itself is Nothing, the access to Tables raises
                ' NullReferenceException. The Catch below handles it with no message shown.
                Chart7.DataSource = GlobalVariable1.Month6_cDs.Tables(0).DefaultView

                RemovePanel2Charts(SplitContainer1.Panel2)
                Chart7.Parent = SplitContainer1.Panel2
                Chart7.Dock = System.Windows.Forms.DockStyle.Fill

                Dim textChartArea As New DataVisualization.Charting.ChartArea
                Dim textLegend As New DataVisualization.Charting.Legend
                Dim Series2_Sales As New DataVisualization.Charting.Series
                Dim Series3_UniqueVisitors As New DataVisualization.Charting.Series

                textChartArea.Area3DStyle.Enable3D = True
                textChartArea.Area3DStyle.Inclination = 15
                textChartArea.Area3DStyle.IsClustered = True
                textChartArea.Area3DStyle.IsRightAngleAxes = False
                textChartArea.Area3DStyle.Perspective = 10
                textChartArea.Area3DStyle.Rotation = 10
                textChartArea.Area3DStyle.WallWidth = 0

                textChartArea.Name = "Default"
                '3. Add the Chart Area collection to Chart.
                Chart7.ChartAreas.Add(textChartArea)

                ' Customize the Legend
                textLegend.BackColor = Color.Transparent
                ' Enabled False hides the legend on Chart7 even though its font and fit settings
                ' are applied.
                textLegend.Enabled = False
                textLegend.Font = New Font("Trebuchet MS", 8.25!, FontStyle.Bold)
                textLegend.IsTextAutoFit = True
                textLegend.Name = "Default"
                '4. Add the  Legend ( defined above ) to Legends Collection
                Chart7.Legends.Add(textLegend)

                ' Customize the Data Series
                Series2_Sales.BorderColor = Color.FromArgb(180, 26, 59, 105)
                Series2_Sales.ChartArea = "Default"
                Series2_Sales.Color = Color.FromArgb(220, 102, 0, 102)
                Series2_Sales.Legend = "Default"
                Series2_Sales.Name = "Series1"

                Series3_UniqueVisitors.BorderColor = Color.FromArgb(180, 26, 59, 105)
                Series3_UniqueVisitors.ChartArea = "Default"
                Series3_UniqueVisitors.Color = Color.FromArgb(220, 65, 140, 240)
                Series3_UniqueVisitors.Legend = "Default"
                Series3_UniqueVisitors.Name = "Series2"


                '5. Add the Data Series to Chart
                Chart7.Series.Add(Series2_Sales)
                ' Series2 goes in second, so it is index 1 in Chart7.Series.
                Chart7.Series.Add(Series3_UniqueVisitors)


                ' Customize the Title
                title1.Font = New Font("Trebuchet MS", 14.25!, FontStyle.Bold)
                title1.ForeColor = Color.FromArgb(26, 59, 105)
                title1.Name = "Title1"
                title1.ShadowColor = Color.FromArgb(32, 0, 0, 0)
                title1.ShadowOffset = 3
                '6. Add the Title to titles Collection
                Chart7.Titles.Add(title1)


            Catch ex As Exception
            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Jul" Then
            Try
                ' Jul fills Chart8 from Month7_cDs. Choosing "Jul" twice builds two separate
                ' Chart8 instances, and the second replaces the first in the field.
                Chart8 = New System.Windows.Forms.DataVisualization.Charting.Chart()
                Chart8.Legends.Clear()
                Chart8.Series.Clear()
                Chart8.ChartAreas.Clear()

                Chart8.DataSource = GlobalVariable1.Month7_cDs.Tables(0).DefaultView

                RemovePanel2Charts(SplitContainer1.Panel2)
                Chart8.Parent = SplitContainer1.Panel2
                Chart8.Dock = System.Windows.Forms.DockStyle.Fill

                Dim textChartArea As New DataVisualization.Charting.ChartArea
                Dim textLegend As New DataVisualization.Charting.Legend
                Dim Series2_Sales As New DataVisualization.Charting.Series
                Dim Series3_UniqueVisitors As New DataVisualization.Charting.Series

                textChartArea.Area3DStyle.Enable3D = True
                textChartArea.Area3DStyle.Inclination = 15
                textChartArea.Area3DStyle.IsClustered = True
                textChartArea.Area3DStyle.IsRightAngleAxes = False
                textChartArea.Area3DStyle.Perspective = 10
                textChartArea.Area3DStyle.Rotation = 10
                textChartArea.Area3DStyle.WallWidth = 0

                textChartArea.Name = "Default"
                '3. Add the Chart Area collection to Chart.
                Chart8.ChartAreas.Add(textChartArea)

                ' Customize the Legend
                textLegend.BackColor = Color.Transparent
                textLegend.Enabled = False
                textLegend.Font = New Font("Trebuchet MS", 8.25!, FontStyle.Bold)
                textLegend.IsTextAutoFit = True
                textLegend.Name = "Default"
                '4. Add the  Legend ( defined above ) to Legends Collection
                Chart8.Legends.Add(textLegend)

                ' Customize the Data Series
                Series2_Sales.BorderColor = Color.FromArgb(180, 26, 59, 105)
                Series2_Sales.ChartArea = "Default"
                Series2_Sales.Color = Color.FromArgb(220, 102, 0, 102)
                Series2_Sales.Legend = "Default"
                Series2_Sales.Name = "Series1"

                Series3_UniqueVisitors.BorderColor = Color.FromArgb(180, 26, 59, 105)
                Series3_UniqueVisitors.ChartArea = "Default"
                Series3_UniqueVisitors.Color = Color.FromArgb(220, 65, 140, 240)
                Series3_UniqueVisitors.Legend = "Default"
                ' Series2 of Chart8 keeps the same partly transparent fill, alpha 220 of 255, as
                ' in every other branch.
                Series3_UniqueVisitors.Name = "Series2"


                '5. Add the Data Series to Chart
                Chart8.Series.Add(Series2_Sales)
                Chart8.Series.Add(Series3_UniqueVisitors)


                ' Customize the Title
                title1.Font = New Font("Trebuchet MS", 14.25!, FontStyle.Bold)
                ' The title color is the same opaque color in every branch.
                title1.ForeColor = Color.FromArgb(26, 59, 105)
                title1.Name = "Title1"
                title1.ShadowColor = Color.FromArgb(32, 0, 0, 0)
                title1.ShadowOffset = 3
                '6. Add the Title to titles Collection
                Chart8.Titles.Add(title1)


            Catch ex As Exception
            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Aug" Then
            Try
                ' Aug fills Chart9 from Month8_cDs.
                Chart9 = New System.Windows.Forms.DataVisualization.Charting.Chart()
                Chart9.Legends.Clear()
                Chart9.Series.Clear()
                Chart9.ChartAreas.Clear()

                Chart9.DataSource = GlobalVariable1.Month8_cDs.Tables(0).DefaultView

                ' This line is reached only if Month8_cDs and its first table were read without
                ' error.
                RemovePanel2Charts(SplitContainer1.Panel2)
                Chart9.Parent = SplitContainer1.Panel2
                Chart9.Dock = System.Windows.Forms.DockStyle.Fill

                Dim textChartArea As New DataVisualization.Charting.ChartArea
                Dim textLegend As New DataVisualization.Charting.Legend
                Dim Series2_Sales As New DataVisualization.Charting.Series
                Dim Series3_UniqueVisitors As New DataVisualization.Charting.Series

                textChartArea.Area3DStyle.Enable3D = True
                textChartArea.Area3DStyle.Inclination = 15
                textChartArea.Area3DStyle.IsClustered = True
                textChartArea.Area3DStyle.IsRightAngleAxes = False
                textChartArea.Area3DStyle.Perspective = 10
                textChartArea.Area3DStyle.Rotation = 10
                textChartArea.Area3DStyle.WallWidth = 0

                ' The area, the legend and both series' references all use the one name "Default"
                ' in Chart9 too.
                textChartArea.Name = "Default"
                '3. Add the Chart Area collection to Chart.
                Chart9.ChartAreas.Add(textChartArea)

                ' Customize the Legend
                textLegend.BackColor = Color.Transparent
                textLegend.Enabled = False
                textLegend.Font = New Font("Trebuchet MS", 8.25!, FontStyle.Bold)
                textLegend.IsTextAutoFit = True
                textLegend.Name = "Default"
                '4. Add the  Legend ( defined above ) to Legends Collection
                Chart9.Legends.Add(textLegend)

                ' Customize the Data Series
                Series2_Sales.BorderColor = Color.FromArgb(180, 26, 59, 105)
                Series2_Sales.ChartArea = "Default"
                Series2_Sales.Color = Color.FromArgb(220, 102, 0, 102)
                Series2_Sales.Legend = "Default"
                Series2_Sales.Name = "Series1"

                Series3_UniqueVisitors.BorderColor = Color.FromArgb(180, 26, 59, 105)
                Series3_UniqueVisitors.ChartArea = "Default"
                Series3_UniqueVisitors.Color = Color.FromArgb(220, 65, 140, 240)
                Series3_UniqueVisitors.Legend = "Default"
                Series3_UniqueVisitors.Name = "Series2"


                '5. Add the Data Series to Chart
                Chart9.Series.Add(Series2_Sales)
                Chart9.Series.Add(Series3_UniqueVisitors)


                ' Customize the Title
                title1.Font = New Font("Trebuchet MS", 14.25!, FontStyle.Bold)
                ' title1 is shared, so after this line it is the same object that earlier branches
                ' and calls added to other charts.
                title1.ForeColor = Color.FromArgb(26, 59, 105)
                title1.Name = "Title1"
                title1.ShadowColor = Color.FromArgb(32, 0, 0, 0)
                title1.ShadowOffset = 3
                '6. Add the Title to titles Collection
                Chart9.Titles.Add(title1)


            Catch ex As Exception
            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Sep" Then
            Try
                ' Sep fills Chart10 from Month9_cDs.
                Chart10 = New System.Windows.Forms.DataVisualization.Charting.Chart()
                Chart10.Legends.Clear()
                Chart10.Series.Clear()
                Chart10.ChartAreas.Clear()

                ' The first table, index 0, is the only one read from Month9_cDs.
                Chart10.DataSource = GlobalVariable1.Month9_cDs.Tables(0).DefaultView

                RemovePanel2Charts(SplitContainer1.Panel2)
                Chart10.Parent = SplitContainer1.Panel2
                Chart10.Dock = System.Windows.Forms.DockStyle.Fill

                Dim textChartArea As New DataVisualization.Charting.ChartArea
                Dim textLegend As New DataVisualization.Charting.Legend
                Dim Series2_Sales As New DataVisualization.Charting.Series
                Dim Series3_UniqueVisitors As New DataVisualization.Charting.Series

                textChartArea.Area3DStyle.Enable3D = True
                textChartArea.Area3DStyle.Inclination = 15
                textChartArea.Area3DStyle.IsClustered = True
                textChartArea.Area3DStyle.IsRightAngleAxes = False
                textChartArea.Area3DStyle.Perspective = 10
                textChartArea.Area3DStyle.Rotation = 10
                textChartArea.Area3DStyle.WallWidth = 0

                textChartArea.Name = "Default"
                '3. Add the Chart Area collection to Chart.
                Chart10.ChartAreas.Add(textChartArea)

                ' Customize the Legend
                textLegend.BackColor = Color.Transparent
                ' The legend on Chart10 is hidden as in every branch.
                textLegend.Enabled = False
                textLegend.Font = New Font("Trebuchet MS", 8.25!, FontStyle.Bold)
                textLegend.IsTextAutoFit = True
                textLegend.Name = "Default"
                '4. Add the  Legend ( defined above ) to Legends Collection
                Chart10.Legends.Add(textLegend)

                ' Customize the Data Series
                Series2_Sales.BorderColor = Color.FromArgb(180, 26, 59, 105)
                Series2_Sales.ChartArea = "Default"
                Series2_Sales.Color = Color.FromArgb(220, 102, 0, 102)
                Series2_Sales.Legend = "Default"
                Series2_Sales.Name = "Series1"

                Series3_UniqueVisitors.BorderColor = Color.FromArgb(180, 26, 59, 105)
                Series3_UniqueVisitors.ChartArea = "Default"
                Series3_UniqueVisitors.Color = Color.FromArgb(220, 65, 140, 240)
                Series3_UniqueVisitors.Legend = "Default"
                Series3_UniqueVisitors.Name = "Series2"


                '5. Add the Data Series to Chart
                Chart10.Series.Add(Series2_Sales)
                ' Chart10's series collection now holds Series1 and Series2, in that order.
                Chart10.Series.Add(Series3_UniqueVisitors)


                ' Customize the Title
                title1.Font = New Font("Trebuchet MS", 14.25!, FontStyle.Bold)
                title1.ForeColor = Color.FromArgb(26, 59, 105)
                title1.Name = "Title1"
                title1.ShadowColor = Color.FromArgb(32, 0, 0, 0)
                title1.ShadowOffset = 3
                '6. Add the Title to titles Collection
                Chart10.Titles.Add(title1)


            Catch ex As Exception
            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Oct" Then
            Try
                ' Oct fills Chart11 from Month10_cDs, where the DataSet number has two digits
                ' while the item text stays a three-letter abbreviation.
                Chart11 = New System.Windows.Forms.DataVisualization.Charting.Chart()
                Chart11.Legends.Clear()
                Chart11.Series.Clear()
                Chart11.ChartAreas.Clear()

                Chart11.DataSource = GlobalVariable1.Month10_cDs.Tables(0).DefaultView

                RemovePanel2Charts(SplitContainer1.Panel2)
                ' After this line Chart11 is the chart shown in Panel2, unless a later line
                ' throws. Even then, it stays parented with whatever settings were applied up to
                ' that point.
                Chart11.Parent = SplitContainer1.Panel2
                Chart11.Dock = System.Windows.Forms.DockStyle.Fill

                Dim textChartArea As New DataVisualization.Charting.ChartArea
                Dim textLegend As New DataVisualization.Charting.Legend
                Dim Series2_Sales As New DataVisualization.Charting.Series
                Dim Series3_UniqueVisitors As New DataVisualization.Charting.Series

                textChartArea.Area3DStyle.Enable3D = True
                textChartArea.Area3DStyle.Inclination = 15
                textChartArea.Area3DStyle.IsClustered = True
                textChartArea.Area3DStyle.IsRightAngleAxes = False
                textChartArea.Area3DStyle.Perspective = 10
                textChartArea.Area3DStyle.Rotation = 10
                textChartArea.Area3DStyle.WallWidth = 0

                textChartArea.Name = "Default"
                '3. Add the Chart Area collection to Chart.
                Chart11.ChartAreas.Add(textChartArea)

                ' Customize the Legend
                textLegend.BackColor = Color.Transparent
                ' Because the legend is disabled, the series fills are the only way to tell the
                ' two series apart in Chart11.
                textLegend.Enabled = False
                textLegend.Font = New Font("Trebuchet MS", 8.25!, FontStyle.Bold)
                textLegend.IsTextAutoFit = True
                textLegend.Name = "Default"
                '4. Add the  Legend ( defined above ) to Legends Collection
                Chart11.Legends.Add(textLegend)

                ' Customize the Data Series
                Series2_Sales.BorderColor = Color.FromArgb(180, 26, 59, 105)
                Series2_Sales.ChartArea = "Default"
                Series2_Sales.Color = Color.FromArgb(220, 102, 0, 102)
                Series2_Sales.Legend = "Default"
                Series2_Sales.Name = "Series1"

                Series3_UniqueVisitors.BorderColor = Color.FromArgb(180, 26, 59, 105)
                Series3_UniqueVisitors.ChartArea = "Default"
                Series3_UniqueVisitors.Color = Color.FromArgb(220, 65, 140, 240)
                Series3_UniqueVisitors.Legend = "Default"
                Series3_UniqueVisitors.Name = "Series2"


                '5. Add the Data Series to Chart
                Chart11.Series.Add(Series2_Sales)
                Chart11.Series.Add(Series3_UniqueVisitors)


                ' Customize the Title
                title1.Font = New Font("Trebuchet MS", 14.25!, FontStyle.Bold)
                title1.ForeColor = Color.FromArgb(26, 59, 105)
                title1.Name = "Title1"
                title1.ShadowColor = Color.FromArgb(32, 0, 0, 0)
                title1.ShadowOffset = 3
                '6. Add the Title to titles Collection
                Chart11.Titles.Add(title1)


            Catch ex As Exception
            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Nov" Then
            Try
                ' Nov fills Chart12 from Month11_cDs.
                Chart12 = New System.Windows.Forms.DataVisualization.Charting.Chart()
                Chart12.Legends.Clear()
                Chart12.Series.Clear()
                Chart12.ChartAreas.Clear()

                Chart12.DataSource = GlobalVariable1.Month11_cDs.Tables(0).DefaultView

                ' Handles Panel2 before Chart12 is attached, in the same order as every branch.
                RemovePanel2Charts(SplitContainer1.Panel2)
                Chart12.Parent = SplitContainer1.Panel2
                Chart12.Dock = System.Windows.Forms.DockStyle.Fill

                Dim textChartArea As New DataVisualization.Charting.ChartArea
                Dim textLegend As New DataVisualization.Charting.Legend
                Dim Series2_Sales As New DataVisualization.Charting.Series
                Dim Series3_UniqueVisitors As New DataVisualization.Charting.Series

                textChartArea.Area3DStyle.Enable3D = True
                textChartArea.Area3DStyle.Inclination = 15
                textChartArea.Area3DStyle.IsClustered = True
                textChartArea.Area3DStyle.IsRightAngleAxes = False
                textChartArea.Area3DStyle.Perspective = 10
                textChartArea.Area3DStyle.Rotation = 10
                textChartArea.Area3DStyle.WallWidth = 0

                textChartArea.Name = "Default"
                '3. Add the Chart Area collection to Chart.
                Chart12.ChartAreas.Add(textChartArea)

                ' Customize the Legend
                textLegend.BackColor = Color.Transparent
                textLegend.Enabled = False
                textLegend.Font = New Font("Trebuchet MS", 8.25!, FontStyle.Bold)
                textLegend.IsTextAutoFit = True
                textLegend.Name = "Default"
                '4. Add the  Legend ( defined above ) to Legends Collection
                Chart12.Legends.Add(textLegend)

                ' Customize the Data Series
                Series2_Sales.BorderColor = Color.FromArgb(180, 26, 59, 105)
                Series2_Sales.ChartArea = "Default"
                Series2_Sales.Color = Color.FromArgb(220, 102, 0, 102)
                Series2_Sales.Legend = "Default"
                Series2_Sales.Name = "Series1"

                Series3_UniqueVisitors.BorderColor = Color.FromArgb(180, 26, 59, 105)
                Series3_UniqueVisitors.ChartArea = "Default"
                Series3_UniqueVisitors.Color = Color.FromArgb(220, 65, 140, 240)
                Series3_UniqueVisitors.Legend = "Default"
                Series3_UniqueVisitors.Name = "Series2"


                '5. Add the Data Series to Chart
                Chart12.Series.Add(Series2_Sales)
                ' Two series are added, as in every branch.
                Chart12.Series.Add(Series3_UniqueVisitors)


                ' Customize the Title
                title1.Font = New Font("Trebuchet MS", 14.25!, FontStyle.Bold)
                title1.ForeColor = Color.FromArgb(26, 59, 105)
                title1.Name = "Title1"
                title1.ShadowColor = Color.FromArgb(32, 0, 0, 0)
                title1.ShadowOffset = 3
                '6. Add the Title to titles Collection
                Chart12.Titles.Add(title1)


            Catch ex As Exception
            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Dec" Then
            Try
                ' Dec fills Chart13 from Month12_cDs and is the last month branch.
                Chart13 = New System.Windows.Forms.DataVisualization.Charting.Chart()
                Chart13.Legends.Clear()
                Chart13.Series.Clear()
                Chart13.ChartAreas.Clear()

                ' Month12_cDs is the last of the numbered DataSets this method reads.
                Chart13.DataSource = GlobalVariable1.Month12_cDs.Tables(0).DefaultView

                RemovePanel2Charts(SplitContainer1.Panel2)
                Chart13.Parent = SplitContainer1.Panel2
                Chart13.Dock = System.Windows.Forms.DockStyle.Fill

                Dim textChartArea As New DataVisualization.Charting.ChartArea
                Dim textLegend As New DataVisualization.Charting.Legend
                Dim Series2_Sales As New DataVisualization.Charting.Series
                Dim Series3_UniqueVisitors As New DataVisualization.Charting.Series

                textChartArea.Area3DStyle.Enable3D = True
                textChartArea.Area3DStyle.Inclination = 15
                textChartArea.Area3DStyle.IsClustered = True
                textChartArea.Area3DStyle.IsRightAngleAxes = False
                textChartArea.Area3DStyle.Perspective = 10
                textChartArea.Area3DStyle.Rotation = 10
                textChartArea.Area3DStyle.WallWidth = 0

                textChartArea.Name = "Default"
                '3. Add the Chart Area collection to Chart.
                Chart13.ChartAreas.Add(textChartArea)

                ' Customize the Legend
                textLegend.BackColor = Color.Transparent
                textLegend.Enabled = False
                textLegend.Font = New Font("Trebuchet MS", 8.25!, FontStyle.Bold)
                textLegend.IsTextAutoFit = True
                textLegend.Name = "Default"
                '4. Add the  Legend ( defined above ) to Legends Collection
                Chart13.Legends.Add(textLegend)

                ' Customize the Data Series
                Series2_Sales.BorderColor = Color.FromArgb(180, 26, 59, 105)
                Series2_Sales.ChartArea = "Default"
                Series2_Sales.Color = Color.FromArgb(220, 102, 0, 102)
                Series2_Sales.Legend = "Default"
                Series2_Sales.Name = "Series1"

                Series3_UniqueVisitors.BorderColor = Color.FromArgb(180, 26, 59, 105)
                Series3_UniqueVisitors.ChartArea = "Default"
                Series3_UniqueVisitors.Color = Color.FromArgb(220, 65, 140, 240)
                Series3_UniqueVisitors.Legend = "Default"
                Series3_UniqueVisitors.Name = "Series2"


                '5. Add the Data Series to Chart
                Chart13.Series.Add(Series2_Sales)
                Chart13.Series.Add(Series3_UniqueVisitors)


                ' Customize the Title
                title1.Font = New Font("Trebuchet MS", 14.25!, FontStyle.Bold)
                title1.ForeColor = Color.FromArgb(26, 59, 105)
                title1.Name = "Title1"
                title1.ShadowColor = Color.FromArgb(32, 0, 0, 0)
                ' Adds the shared title to Chart13.
                title1.ShadowOffset = 3
                '6. Add the Title to titles Collection
                Chart13.Titles.Add(title1)


            Catch ex As Exception
            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Statistics" Then
            Try
                ' Statistics fills Chart14 from MonthS_cDs. It is the final test, and with no Else
                ' after it, any other item text falls through and does nothing.
                Chart14 = New System.Windows.Forms.DataVisualization.Charting.Chart()
                Chart14.Legends.Clear()
                Chart14.Series.Clear()
                Chart14.ChartAreas.Clear()

                ' MonthS_cDs is read the same way as the month DataSets: its first table's
                ' DefaultView becomes the source.
                Chart14.DataSource = GlobalVariable1.MonthS_cDs.Tables(0).DefaultView

                RemovePanel2Charts(SplitContainer1.Panel2)
                ' Chart14 takes Panel2 the same way every other chart does, docked to fill it.
                Chart14.Parent = SplitContainer1.Panel2
                Chart14.Dock = System.Windows.Forms.DockStyle.Fill

                Dim textChartArea As New DataVisualization.Charting.ChartArea
                Dim textLegend As New DataVisualization.Charting.Legend
                Dim Series2_Sales As New DataVisualization.Charting.Series
                Dim Series3_UniqueVisitors As New DataVisualization.Charting.Series

                textChartArea.Area3DStyle.Enable3D = True
                textChartArea.Area3DStyle.Inclination = 15
                textChartArea.Area3DStyle.IsClustered = True
                textChartArea.Area3DStyle.IsRightAngleAxes = False
                textChartArea.Area3DStyle.Perspective = 10
                textChartArea.Area3DStyle.Rotation = 10
                textChartArea.Area3DStyle.WallWidth = 0

                textChartArea.Name = "Default"
                '3. Add the Chart Area collection to Chart.
                Chart14.ChartAreas.Add(textChartArea)

                ' Customize the Legend
                textLegend.BackColor = Color.Transparent
                textLegend.Enabled = False
                textLegend.Font = New Font("Trebuchet MS", 8.25!, FontStyle.Bold)
                textLegend.IsTextAutoFit = True
                textLegend.Name = "Default"
                '4. Add the  Legend ( defined above ) to Legends Collection
                Chart14.Legends.Add(textLegend)

                ' Customize the Data Series
                Series2_Sales.BorderColor = Color.FromArgb(180, 26, 59, 105)
                Series2_Sales.ChartArea = "Default"
                Series2_Sales.Color = Color.FromArgb(220, 102, 0, 102)
                Series2_Sales.Legend = "Default"
                Series2_Sales.Name = "Series1"

                Series3_UniqueVisitors.BorderColor = Color.FromArgb(180, 26, 59, 105)
                Series3_UniqueVisitors.ChartArea = "Default"
                Series3_UniqueVisitors.Color = Color.FromArgb(220, 65, 140, 240)
                Series3_UniqueVisitors.Legend = "Default"
                Series3_UniqueVisitors.Name = "Series2"


                '5. Add the Data Series to Chart
                Chart14.Series.Add(Series2_Sales)
                ' Chart14 ends with the same two series and indices as all the others.
                Chart14.Series.Add(Series3_UniqueVisitors)


                ' Customize the Title
                title1.Font = New Font("Trebuchet MS", 14.25!, FontStyle.Bold)
                title1.ForeColor = Color.FromArgb(26, 59, 105)
                title1.Name = "Title1"
                title1.ShadowColor = Color.FromArgb(32, 0, 0, 0)
                title1.ShadowOffset = 3
                '6. Add the Title to titles Collection
                Chart14.Titles.Add(title1)


            Catch ex As Exception
            End Try
        End If
    End Sub

End Class

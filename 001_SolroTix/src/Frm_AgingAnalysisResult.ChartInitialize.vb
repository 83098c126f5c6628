' Builds and shows a 3D chart for whichever entry is selected in Cbo_LoadTab, with eleven
' branches: AgingRule-All, AgingRule-1 through AgingRule-9, and Statistics. Each branch creates a
' fresh Chart in its own form field and binds it to the DefaultView of the first table in the
' matching GlobalVariable1 dataset. It then calls RemovePanel2Charts on Panel2 and docks the new
' chart there. Next it adds one chart area, a hidden legend and two styled series, which find the
' area and legend by the name Default, and last it adds the shared title1 field. Each dataset
' needs at least one table before its branch runs; a failure inside a branch is shown in a message
' box instead of being thrown.
Option Compare Text

Imports System.Runtime.InteropServices.ComTypes
Imports System.Windows.Forms.DataVisualization.Charting
Imports Microsoft.Office.Tools

Partial Public Class Frm_AgingAnalysisResult
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Each call builds a new chart and puts it in Panel2 instead of updating the one already
    ''' shown. Cbo_LoadTab.SelectedItem must not be Nothing: its ToString is read in every If and
    ''' ElseIf test, and those tests sit outside all the Try blocks. A Nothing selection therefore
    ''' throws straight to the caller instead of reaching a message box. An item whose text matches
    ''' no branch leaves the panel exactly as it was.
    ''' </summary>
    Public Sub ChartInitialize()
        ' Under Option Compare Text these = tests ignore case, so an item reading agingrule-all
        ' still takes this branch. The tests run top to bottom and the first match wins. Each
        ' branch has its own Try, so one call builds at most one chart.
        If Me.Cbo_LoadTab.SelectedItem.ToString = "AgingRule-All" Then
            ' The Catch reports any failure in this branch in a message box. The steps after the
            ' failing line are skipped, so Chart1 can be left partly built.
            Try
                ' Each call assigns a new Chart to Chart1. The charts of earlier calls are taken out
                ' of Panel2 just before it is parented.
                Chart1 = New Chart

                Chart1.Legends.Clear()
                Chart1.Series.Clear()
                ' Only the first table's DefaultView is bound, so any RowFilter or Sort set on
                ' that view also applies to the chart. If AA_cDs holds no table, Tables(0) throws
                ' here, before RemovePanel2Charts runs. The Catch then reports it, and the chart
                ' already in the panel stays there.
                Chart1.DataSource = GlobalVariable1.AA_cDs.Tables(0).DefaultView
                RemovePanel2Charts(SplitContainer1.Panel2)
                Chart1.Parent = Me.SplitContainer1.Panel2
                ' Dock is set after Parent, so the chart fills the whole client area of Panel2 and
                ' resizes with it when the splitter moves.
                Chart1.Dock = DockStyle.Fill

                ' A new Chart has no chart area, legend or series of its own. These four are built
                ' as locals, so each chart gets its own set, and each object is attached only
                ' after its properties are set.
                Dim chartAreaXX As New ChartArea
                Dim legendXX As New Legend
                Dim seriesXX1 As New Series
                Dim seriesXX2 As New Series

                ' Inclination and Rotation are in degrees, so the plot is tilted 15 and turned 10.
                ' Perspective 10 has an effect only because IsRightAngleAxes is False; with
                ' right-angle axes the chart ignores the perspective value. IsClustered puts the
                ' two series side by side in one depth row instead of one behind the other.
                chartAreaXX.Area3DStyle.Enable3D = True
                chartAreaXX.Area3DStyle.Inclination = 15
                chartAreaXX.Area3DStyle.IsClustered = True
                chartAreaXX.Area3DStyle.IsRightAngleAxes = False
                chartAreaXX.Area3DStyle.Perspective = 10
                chartAreaXX.Area3DStyle.Rotation = 10
                chartAreaXX.Area3DStyle.WallWidth = 0
                ' Both series find this area by the name Default. Renaming it without also
                ' changing each series' ChartArea leaves the series pointing at an area the chart
                ' does not have.
                chartAreaXX.Name = "Default"
                Chart1.ChartAreas.Add(chartAreaXX)

                legendXX.BackColor = System.Drawing.Color.Transparent
                ' The legend is added but switched off, so nothing is drawn for it, yet the
                ' series' Legend name still resolves to it. If it were enabled, it would list
                ' Series1 and Series2 by those names, because no LegendText is set.
                legendXX.Enabled = False
                ' 8.25! is a Single literal, matching the Font constructor, which takes its size
                ' in points as Single. If the Trebuchet MS family is not installed, the
                ' constructor falls back to a default font instead of failing.
                legendXX.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Bold)
                legendXX.IsTextAutoFit = True
                legendXX.Name = "Default"
                Chart1.Legends.Add(legendXX)


                ' The four-argument FromArgb takes alpha first, so this border is RGB 26, 59, 105
                ' at alpha 180, about 71 percent opaque. Each part passes through a Byte
                ' conversion, so a constant outside 0 to 255 is a compile error rather than a
                ' wrapped value.
                seriesXX1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                seriesXX1.ChartArea = "Default"
                ' Series1 fills with RGB 102, 0, 102 at alpha 220, about 86 percent opaque, so
                ' what lies behind its bars shows through slightly.
                seriesXX1.Color = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer))
                seriesXX1.Legend = "Default"
                ' The two series names must differ. A chart's Series collection refuses to add a
                ' second series with a name it already holds, and that exception would land in the
                ' Catch below.
                seriesXX1.Name = "Series1"

                seriesXX2.BorderColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                seriesXX2.ChartArea = "Default"
                ' Series2 shares Series1's border and alpha but fills with RGB 65, 140, 240. With
                ' the legend hidden, the fill colour is the only visible thing that tells the two
                ' series apart.
                seriesXX2.Color = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(240, Byte), Integer))
                seriesXX2.Legend = "Default"
                seriesXX2.Name = "Series2"

                ' Series1 is added first, so Chart1.Series(0) is the purple-filled one. This
                ' method gives neither series any points or value members; it sets only their look
                ' and the names they link by.
                Chart1.Series.Add(seriesXX1)
                Chart1.Series.Add(seriesXX2)

                ' title1 is a form field, not a local, so every branch restyles and adds the same
                ' Title object. Its Text is not assigned in this method, so the heading shows
                ' whatever text title1 already holds.
                title1.Font = New System.Drawing.Font("Trebuchet MS", 14.25!, System.Drawing.FontStyle.Bold)
                ' The three-argument FromArgb gives a fully opaque colour. RGB 26, 59, 105 is the
                ' same colour as the series border, without its alpha of 180.
                title1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                title1.Name = "Title1"
                ' The shadow is black at alpha 32, about 12 percent opaque. ShadowOffset draws it
                ' 3 pixels away from the title text.
                title1.ShadowColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
                title1.ShadowOffset = 3
                Chart1.Titles.Add(title1)
            Catch ex As Exception
                ' Only the message text is shown. Nothing built so far is undone, and the method
                ' then returns normally, so the caller cannot tell that the build failed.
                MessageBox.Show(ex.Message)
            End Try

        ElseIf Me.Cbo_LoadTab.SelectedItem.ToString = "AgingRule-1" Then
            ' The Catch below reports a failure here just as in the first branch, though Chart2
            ' can still be left partly built.
            Try
                ' AgingRule-1 builds Chart2 from A1_cDs. Rule number N maps to field Chart(N+1)
                ' and dataset AN_cDs; for example AgingRule-7 uses Chart8 and A7_cDs.
                Chart2 = New Chart

                Chart2.Legends.Clear()
                Chart2.Series.Clear()
                Chart2.ChartAreas.Clear()
                ' Here too the binding comes before RemovePanel2Charts. An A1_cDs without a first
                ' table is therefore reported before anything in Panel2 changes.
                Chart2.DataSource = GlobalVariable1.A1_cDs.Tables(0).DefaultView
                RemovePanel2Charts(SplitContainer1.Panel2)
                Chart2.Parent = Me.SplitContainer1.Panel2
                Chart2.Dock = DockStyle.Fill

                Dim chartArea As New ChartArea
                Dim legend As New Legend
                Dim series1 As New Series
                Dim series2 As New Series

                ' These 3D values match those of every other branch. A change made here alters
                ' only the AgingRule-1 chart, because each branch sets its own copy.
                chartArea.Area3DStyle.Enable3D = True
                chartArea.Area3DStyle.Inclination = 15
                chartArea.Area3DStyle.IsClustered = True
                chartArea.Area3DStyle.IsRightAngleAxes = False
                chartArea.Area3DStyle.Perspective = 10
                chartArea.Area3DStyle.Rotation = 10
                chartArea.Area3DStyle.WallWidth = 0
                chartArea.Name = "Default"
                Chart2.ChartAreas.Add(chartArea)

                legend.BackColor = System.Drawing.Color.Transparent
                ' Whether this legend is drawn depends on Enabled alone, so switching it on here
                ' affects only Chart2.
                legend.Enabled = False
                legend.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Bold)
                legend.IsTextAutoFit = True
                legend.Name = "Default"
                Chart2.Legends.Add(legend)


                series1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                series1.ChartArea = "Default"
                ' The series colours repeat those of the first branch exactly, so each aging rule
                ' shows its two series in the same purple and blue.
                series1.Color = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer))
                series1.Legend = "Default"
                series1.Name = "Series1"

                series2.BorderColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                series2.ChartArea = "Default"
                ' Series2 links to the area and legend by the same Default names. Changing one
                ' name in this branch without changing its partner breaks only Chart2.
                series2.Color = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(240, Byte), Integer))
                series2.Legend = "Default"
                series2.Name = "Series2"

                ' The add order fixes the indexes: Series(0) is Series1 and Series(1) is Series2,
                ' whatever names they are later given.
                Chart2.Series.Add(series1)
                Chart2.Series.Add(series2)

                title1.Font = New System.Drawing.Font("Trebuchet MS", 14.25!, System.Drawing.FontStyle.Bold)
                title1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                title1.Name = "Title1"
                title1.ShadowColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
                title1.ShadowOffset = 3
                ' The title is added last, after both series. An exception on any earlier line
                ' therefore leaves Chart2 in the panel without a title.
                Chart2.Titles.Add(title1)
            Catch ex As Exception
                ' As in every branch, the message box is the only sign of failure. The Chart2
                ' field still refers to the partly built chart.
                MessageBox.Show(ex.Message)
            End Try

        ElseIf Me.Cbo_LoadTab.SelectedItem.ToString = "AgingRule-2" Then
            Try
                ' AgingRule-2 builds Chart3 from A2_cDs. Chart3 keeps referring to this chart
                ' until the next AgingRule-2 call, since other entries assign other fields.
                Chart3 = New Chart

                Chart3.Legends.Clear()
                Chart3.Series.Clear()
                Chart3.ChartAreas.Clear()
                ' If A2_cDs has no first table, this line throws before the chart is parented, and
                ' the Catch reports it and the panel stays unchanged.
                Chart3.DataSource = GlobalVariable1.A2_cDs.Tables(0).DefaultView
                RemovePanel2Charts(SplitContainer1.Panel2)
                Chart3.Parent = Me.SplitContainer1.Panel2
                Chart3.Dock = DockStyle.Fill

                Dim chartAreaX As New ChartArea
                Dim legendX As New Legend
                Dim seriesX1 As New Series
                Dim seriesX2 As New Series

                ' Inclination 15 tilts the plot so the viewer looks slightly down onto the bars.
                ' Raising it shows more of their tops, and 0 shows them edge-on.
                chartAreaX.Area3DStyle.Enable3D = True
                chartAreaX.Area3DStyle.Inclination = 15
                chartAreaX.Area3DStyle.IsClustered = True
                chartAreaX.Area3DStyle.IsRightAngleAxes = False
                chartAreaX.Area3DStyle.Perspective = 10
                chartAreaX.Area3DStyle.Rotation = 10
                chartAreaX.Area3DStyle.WallWidth = 0
                ' The area is named before it is added, so by the time the series are attached
                ' later in this Try, the chart already holds an area under the name they use.
                chartAreaX.Name = "Default"
                Chart3.ChartAreas.Add(chartAreaX)

                legendX.BackColor = System.Drawing.Color.Transparent
                legendX.Enabled = False
                legendX.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Bold)
                legendX.IsTextAutoFit = True
                legendX.Name = "Default"
                Chart3.Legends.Add(legendX)


                seriesX1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                ' A series with an empty ChartArea would go to the chart's first area. Naming
                ' Default ties it explicitly to the one area added above.
                seriesX1.ChartArea = "Default"
                seriesX1.Color = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer))
                seriesX1.Legend = "Default"
                seriesX1.Name = "Series1"

                seriesX2.BorderColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                seriesX2.ChartArea = "Default"
                ' Fill alpha 220 sits above border alpha 180, so the edges are fainter than the
                ' bars they outline.
                seriesX2.Color = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(240, Byte), Integer))
                seriesX2.Legend = "Default"
                seriesX2.Name = "Series2"

                Chart3.Series.Add(seriesX1)
                Chart3.Series.Add(seriesX2)

                ' Restyling title1 here also changes how it looks on any earlier chart that still
                ' holds it, because the same object is modified.
                title1.Font = New System.Drawing.Font("Trebuchet MS", 14.25!, System.Drawing.FontStyle.Bold)
                title1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                title1.Name = "Title1"
                title1.ShadowColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
                title1.ShadowOffset = 3
                Chart3.Titles.Add(title1)
            Catch ex As Exception
                ' Because this failure is caught, the caller carries on with Chart3 as it stood
                ' when the exception occurred.
                MessageBox.Show(ex.Message)
            End Try

        ElseIf Me.Cbo_LoadTab.SelectedItem.ToString = "AgingRule-3" Then
            Try
                ' AgingRule-3 builds Chart4 from A3_cDs, following the same layout as the branches
                ' above it.
                Chart4 = New Chart

                Chart4.Legends.Clear()
                Chart4.Series.Clear()
                Chart4.ChartAreas.Clear()
                ' If A3_cDs itself is Nothing rather than empty, this line throws a
                ' NullReferenceException. Either way the Catch shows the message and the earlier
                ' chart stays in Panel2.
                Chart4.DataSource = GlobalVariable1.A3_cDs.Tables(0).DefaultView
                RemovePanel2Charts(SplitContainer1.Panel2)
                Chart4.Parent = Me.SplitContainer1.Panel2
                ' After this line Chart4 is visible in the panel, so any exception from here on
                ' leaves a partly styled chart on screen.
                Chart4.Dock = DockStyle.Fill

                Dim chartAreaX As New ChartArea
                Dim legendX As New Legend
                Dim seriesX1 As New Series
                Dim seriesX2 As New Series

                chartAreaX.Area3DStyle.Enable3D = True
                chartAreaX.Area3DStyle.Inclination = 15
                ' With IsClustered True, the two series stand next to each other along the depth
                ' axis. With False, each series would get its own row, one behind the other.
                chartAreaX.Area3DStyle.IsClustered = True
                chartAreaX.Area3DStyle.IsRightAngleAxes = False
                chartAreaX.Area3DStyle.Perspective = 10
                chartAreaX.Area3DStyle.Rotation = 10
                chartAreaX.Area3DStyle.WallWidth = 0
                chartAreaX.Name = "Default"
                Chart4.ChartAreas.Add(chartAreaX)

                legendX.BackColor = System.Drawing.Color.Transparent
                legendX.Enabled = False
                ' Only Bold is applied, so the legend font is regular-width bold text at 8.25
                ' points.
                legendX.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Bold)
                legendX.IsTextAutoFit = True
                legendX.Name = "Default"
                Chart4.Legends.Add(legendX)


                seriesX1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                seriesX1.ChartArea = "Default"
                seriesX1.Color = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer))
                seriesX1.Legend = "Default"
                seriesX1.Name = "Series1"

                seriesX2.BorderColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                seriesX2.ChartArea = "Default"
                ' Both series share one border colour, so only the fills set them apart.
                seriesX2.Color = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(240, Byte), Integer))
                seriesX2.Legend = "Default"
                seriesX2.Name = "Series2"

                Chart4.Series.Add(seriesX1)
                Chart4.Series.Add(seriesX2)

                title1.Font = New System.Drawing.Font("Trebuchet MS", 14.25!, System.Drawing.FontStyle.Bold)
                title1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                title1.Name = "Title1"
                title1.ShadowColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
                title1.ShadowOffset = 3
                ' Chart4's Titles collection is new and empty, so adding title1 once gives it a
                ' single title named Title1 with no name clash.
                Chart4.Titles.Add(title1)
            Catch ex As Exception
                ' The message box is modal, so the form waits here until the user closes it.
                MessageBox.Show(ex.Message)
            End Try
        ElseIf Me.Cbo_LoadTab.SelectedItem.ToString = "AgingRule-4" Then
            Try
                ' AgingRule-4 builds Chart5 from A4_cDs.
                Chart5 = New Chart

                Chart5.Legends.Clear()
                Chart5.Series.Clear()
                Chart5.ChartAreas.Clear()
                ' The chart is bound to the DefaultView object itself, not to a copy of its rows.
                ' Rows seen through the view are read from A4_cDs's first table whenever the chart
                ' binds.
                Chart5.DataSource = GlobalVariable1.A4_cDs.Tables(0).DefaultView
                RemovePanel2Charts(SplitContainer1.Panel2)
                Chart5.Parent = Me.SplitContainer1.Panel2
                ' Docking to Fill makes Panel2's size decide the chart's size, so the plot area
                ' changes when the form or splitter is resized.
                Chart5.Dock = DockStyle.Fill

                Dim chartAreaX As New ChartArea
                Dim legendX As New Legend
                Dim seriesX1 As New Series
                Dim seriesX2 As New Series

                chartAreaX.Area3DStyle.Enable3D = True
                chartAreaX.Area3DStyle.Inclination = 15
                chartAreaX.Area3DStyle.IsClustered = True
                chartAreaX.Area3DStyle.IsRightAngleAxes = False
                ' Perspective is a percentage from 0 to 100. The value 10 gives a mild depth
                ' effect, and 0 would draw the 3D scene with parallel lines.
                chartAreaX.Area3DStyle.Perspective = 10
                chartAreaX.Area3DStyle.Rotation = 10
                chartAreaX.Area3DStyle.WallWidth = 0
                chartAreaX.Name = "Default"
                Chart5.ChartAreas.Add(chartAreaX)

                legendX.BackColor = System.Drawing.Color.Transparent
                legendX.Enabled = False
                legendX.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Bold)
                ' IsTextAutoFit lets the chart shrink legend text to fit the space, which matters
                ' only once the legend is enabled.
                legendX.IsTextAutoFit = True
                legendX.Name = "Default"
                Chart5.Legends.Add(legendX)


                seriesX1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                seriesX1.ChartArea = "Default"
                seriesX1.Color = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer))
                seriesX1.Legend = "Default"
                seriesX1.Name = "Series1"

                seriesX2.BorderColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                seriesX2.ChartArea = "Default"
                seriesX2.Color = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(240, Byte), Integer))
                seriesX2.Legend = "Default"
                seriesX2.Name = "Series2"

                ' After both adds, Chart5 has exactly two series, because the new chart started
                ' with none.
                Chart5.Series.Add(seriesX1)
                Chart5.Series.Add(seriesX2)

                title1.Font = New System.Drawing.Font("Trebuchet MS", 14.25!, System.Drawing.FontStyle.Bold)
                title1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                title1.Name = "Title1"
                title1.ShadowColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
                title1.ShadowOffset = 3
                ' Adding title1 is the last step. When it succeeds, Chart5 is complete and the
                ' Catch is skipped.
                Chart5.Titles.Add(title1)
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try

        ElseIf Me.Cbo_LoadTab.SelectedItem.ToString = "AgingRule-5" Then
            Try
                ' AgingRule-5 builds Chart6 from A5_cDs.
                Chart6 = New Chart

                Chart6.Legends.Clear()
                Chart6.Series.Clear()
                Chart6.ChartAreas.Clear()
                Chart6.DataSource = GlobalVariable1.A5_cDs.Tables(0).DefaultView
                RemovePanel2Charts(SplitContainer1.Panel2)
                Chart6.Parent = Me.SplitContainer1.Panel2
                ' The chart is parented only after binding and removal, so Panel2 never holds
                ' Chart6 with no data source set.
                Chart6.Dock = DockStyle.Fill

                Dim chartAreaX As New ChartArea
                Dim legendX As New Legend
                Dim seriesX1 As New Series
                Dim seriesX2 As New Series

                chartAreaX.Area3DStyle.Enable3D = True
                chartAreaX.Area3DStyle.Inclination = 15
                chartAreaX.Area3DStyle.IsClustered = True
                ' IsRightAngleAxes must stay False for the Perspective value below it to show any
                ' effect.
                chartAreaX.Area3DStyle.IsRightAngleAxes = False
                chartAreaX.Area3DStyle.Perspective = 10
                chartAreaX.Area3DStyle.Rotation = 10
                chartAreaX.Area3DStyle.WallWidth = 0
                chartAreaX.Name = "Default"
                Chart6.ChartAreas.Add(chartAreaX)

                legendX.BackColor = System.Drawing.Color.Transparent
                ' A transparent legend background lets the chart area show behind the legend text
                ' if the legend is ever enabled.
                legendX.Enabled = False
                legendX.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Bold)
                legendX.IsTextAutoFit = True
                legendX.Name = "Default"
                Chart6.Legends.Add(legendX)


                seriesX1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                seriesX1.ChartArea = "Default"
                ' The fill colour is partly transparent, so where the two series overlap in 3D
                ' their colours blend.
                seriesX1.Color = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer))
                seriesX1.Legend = "Default"
                seriesX1.Name = "Series1"

                seriesX2.BorderColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                seriesX2.ChartArea = "Default"
                seriesX2.Color = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(240, Byte), Integer))
                seriesX2.Legend = "Default"
                seriesX2.Name = "Series2"

                Chart6.Series.Add(seriesX1)
                Chart6.Series.Add(seriesX2)

                ' The title font is 14.25 points bold, larger than the legend's 8.25, so the
                ' heading stands out from any legend text.
                title1.Font = New System.Drawing.Font("Trebuchet MS", 14.25!, System.Drawing.FontStyle.Bold)
                title1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                title1.Name = "Title1"
                title1.ShadowColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
                title1.ShadowOffset = 3
                Chart6.Titles.Add(title1)
            Catch ex As Exception
                ' A failure in this branch does not stop the form; the user can pick another entry
                ' and call this method again.
                MessageBox.Show(ex.Message)
            End Try

        ElseIf Me.Cbo_LoadTab.SelectedItem.ToString = "AgingRule-6" Then
            Try
                ' AgingRule-6 builds Chart7 from A6_cDs.
                Chart7 = New Chart

                Chart7.Legends.Clear()
                Chart7.Series.Clear()
                Chart7.ChartAreas.Clear()
                ' A6_cDs must already hold at least one table when this runs, or Tables(0) throws
                ' and the message box appears.
                Chart7.DataSource = GlobalVariable1.A6_cDs.Tables(0).DefaultView
                RemovePanel2Charts(SplitContainer1.Panel2)
                Chart7.Parent = Me.SplitContainer1.Panel2
                Chart7.Dock = DockStyle.Fill

                Dim chartAreaX As New ChartArea
                Dim legendX As New Legend
                Dim seriesX1 As New Series
                Dim seriesX2 As New Series

                chartAreaX.Area3DStyle.Enable3D = True
                chartAreaX.Area3DStyle.Inclination = 15
                chartAreaX.Area3DStyle.IsClustered = True
                chartAreaX.Area3DStyle.IsRightAngleAxes = False
                chartAreaX.Area3DStyle.Perspective = 10
                ' WallWidth 0 draws the back and side walls of the 3D area with no thickness.
                chartAreaX.Area3DStyle.Rotation = 10
                chartAreaX.Area3DStyle.WallWidth = 0
                chartAreaX.Name = "Default"
                Chart7.ChartAreas.Add(chartAreaX)

                legendX.BackColor = System.Drawing.Color.Transparent
                legendX.Enabled = False
                legendX.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Bold)
                legendX.IsTextAutoFit = True
                legendX.Name = "Default"
                Chart7.Legends.Add(legendX)


                seriesX1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                seriesX1.ChartArea = "Default"
                seriesX1.Color = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer))
                ' Legend names the legend that would list this series. The name must match the
                ' legend added above for the link to hold.
                seriesX1.Legend = "Default"
                seriesX1.Name = "Series1"

                seriesX2.BorderColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                seriesX2.ChartArea = "Default"
                seriesX2.Color = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(240, Byte), Integer))
                seriesX2.Legend = "Default"
                seriesX2.Name = "Series2"

                Chart7.Series.Add(seriesX1)
                Chart7.Series.Add(seriesX2)

                title1.Font = New System.Drawing.Font("Trebuchet MS", 14.25!, System.Drawing.FontStyle.Bold)
                title1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                title1.Name = "Title1"
                title1.ShadowColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
                ' Chart7 receives the same title1 object as every other chart this method builds.
                title1.ShadowOffset = 3
                Chart7.Titles.Add(title1)
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try

        ElseIf Me.Cbo_LoadTab.SelectedItem.ToString = "AgingRule-7" Then
            Try
                ' AgingRule-7 builds Chart8 from A7_cDs, the example given in the AgingRule-1
                ' branch.
                Chart8 = New Chart

                Chart8.Legends.Clear()
                Chart8.Series.Clear()
                Chart8.ChartAreas.Clear()
                ' Tables(0) picks the table by position, so A7_cDs's table order decides which
                ' data the chart is bound to.
                Chart8.DataSource = GlobalVariable1.A7_cDs.Tables(0).DefaultView
                RemovePanel2Charts(SplitContainer1.Panel2)
                Chart8.Parent = Me.SplitContainer1.Panel2
                Chart8.Dock = DockStyle.Fill

                Dim chartAreaX As New ChartArea
                Dim legendX As New Legend
                Dim seriesX1 As New Series
                Dim seriesX2 As New Series

                chartAreaX.Area3DStyle.Enable3D = True
                chartAreaX.Area3DStyle.Inclination = 15
                chartAreaX.Area3DStyle.IsClustered = True
                chartAreaX.Area3DStyle.IsRightAngleAxes = False
                chartAreaX.Area3DStyle.Perspective = 10
                chartAreaX.Area3DStyle.Rotation = 10
                ' Rotation 10 turns the scene 10 degrees about its vertical axis, so the side of
                ' each bar shows beside its face.
                chartAreaX.Area3DStyle.WallWidth = 0
                chartAreaX.Name = "Default"
                Chart8.ChartAreas.Add(chartAreaX)

                legendX.BackColor = System.Drawing.Color.Transparent
                legendX.Enabled = False
                legendX.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Bold)
                legendX.IsTextAutoFit = True
                legendX.Name = "Default"
                Chart8.Legends.Add(legendX)


                seriesX1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                seriesX1.ChartArea = "Default"
                seriesX1.Color = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer))
                seriesX1.Legend = "Default"
                seriesX1.Name = "Series1"

                seriesX2.BorderColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                seriesX2.ChartArea = "Default"
                seriesX2.Color = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(240, Byte), Integer))
                seriesX2.Legend = "Default"
                seriesX2.Name = "Series2"

                ' Series are attached after their properties are set, so each series enters the
                ' chart already linked to Default.
                Chart8.Series.Add(seriesX1)
                Chart8.Series.Add(seriesX2)

                title1.Font = New System.Drawing.Font("Trebuchet MS", 14.25!, System.Drawing.FontStyle.Bold)
                title1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                title1.Name = "Title1"
                title1.ShadowColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
                title1.ShadowOffset = 3
                ' Chart8 ends with one area, one legend, two series and one title.
                Chart8.Titles.Add(title1)
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try

        ElseIf Me.Cbo_LoadTab.SelectedItem.ToString = "AgingRule-8" Then
            Try
                ' AgingRule-8 builds Chart9 from A8_cDs.
                Chart9 = New Chart

                Chart9.Legends.Clear()
                Chart9.Series.Clear()
                Chart9.ChartAreas.Clear()
                ' Binding to A8_cDs here ties Chart9 to that dataset only. The other datasets are
                ' not read in this branch.
                Chart9.DataSource = GlobalVariable1.A8_cDs.Tables(0).DefaultView
                RemovePanel2Charts(SplitContainer1.Panel2)
                Chart9.Parent = Me.SplitContainer1.Panel2
                Chart9.Dock = DockStyle.Fill

                Dim chartAreaX As New ChartArea
                Dim legendX As New Legend
                Dim seriesX1 As New Series
                Dim seriesX2 As New Series

                chartAreaX.Area3DStyle.Enable3D = True
                chartAreaX.Area3DStyle.Inclination = 15
                chartAreaX.Area3DStyle.IsClustered = True
                chartAreaX.Area3DStyle.IsRightAngleAxes = False
                chartAreaX.Area3DStyle.Perspective = 10
                chartAreaX.Area3DStyle.Rotation = 10
                chartAreaX.Area3DStyle.WallWidth = 0
                ' The name Default is used only inside Chart9; the other charts each hold their
                ' own area with the same name, without conflict.
                chartAreaX.Name = "Default"
                Chart9.ChartAreas.Add(chartAreaX)

                legendX.BackColor = System.Drawing.Color.Transparent
                legendX.Enabled = False
                legendX.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Bold)
                legendX.IsTextAutoFit = True
                legendX.Name = "Default"
                Chart9.Legends.Add(legendX)


                seriesX1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                seriesX1.ChartArea = "Default"
                seriesX1.Color = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer))
                seriesX1.Legend = "Default"
                seriesX1.Name = "Series1"

                seriesX2.BorderColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                seriesX2.ChartArea = "Default"
                seriesX2.Color = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(240, Byte), Integer))
                seriesX2.Legend = "Default"
                seriesX2.Name = "Series2"

                Chart9.Series.Add(seriesX1)
                ' Both series are added to Chart9 only. Their locals go out of scope when the Try
                ' ends, and the chart keeps them.
                Chart9.Series.Add(seriesX2)

                title1.Font = New System.Drawing.Font("Trebuchet MS", 14.25!, System.Drawing.FontStyle.Bold)
                title1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                title1.Name = "Title1"
                title1.ShadowColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
                title1.ShadowOffset = 3
                Chart9.Titles.Add(title1)
            Catch ex As Exception
                ' The exception message goes to the user unchanged; nothing is logged in this
                ' method.
                MessageBox.Show(ex.Message)
            End Try

        ElseIf Me.Cbo_LoadTab.SelectedItem.ToString = "AgingRule-9" Then
            Try
                ' AgingRule-9 builds Chart10 from A9_cDs. It is the highest rule number with a
                ' branch, so an item such as AgingRule-10 matches nothing here.
                Chart10 = New Chart

                Chart10.Legends.Clear()
                Chart10.Series.Clear()
                Chart10.ChartAreas.Clear()
                ' As with every AgingRule branch, the rule number in the item text picks the
                ' dataset: 9 picks A9_cDs.
                Chart10.DataSource = GlobalVariable1.A9_cDs.Tables(0).DefaultView
                RemovePanel2Charts(SplitContainer1.Panel2)
                Chart10.Parent = Me.SplitContainer1.Panel2
                Chart10.Dock = DockStyle.Fill

                Dim chartAreaX As New ChartArea
                Dim legendX As New Legend
                Dim seriesX1 As New Series
                Dim seriesX2 As New Series

                chartAreaX.Area3DStyle.Enable3D = True
                chartAreaX.Area3DStyle.Inclination = 15
                chartAreaX.Area3DStyle.IsClustered = True
                chartAreaX.Area3DStyle.IsRightAngleAxes = False
                chartAreaX.Area3DStyle.Perspective = 10
                chartAreaX.Area3DStyle.Rotation = 10
                chartAreaX.Area3DStyle.WallWidth = 0
                chartAreaX.Name = "Default"
                Chart10.ChartAreas.Add(chartAreaX)

                legendX.BackColor = System.Drawing.Color.Transparent
                legendX.Enabled = False
                legendX.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Bold)
                legendX.IsTextAutoFit = True
                ' The legend is named before it is added, so the series names set below resolve to
                ' it.
                legendX.Name = "Default"
                Chart10.Legends.Add(legendX)


                seriesX1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                seriesX1.ChartArea = "Default"
                seriesX1.Color = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer))
                seriesX1.Legend = "Default"
                seriesX1.Name = "Series1"

                seriesX2.BorderColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                seriesX2.ChartArea = "Default"
                seriesX2.Color = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(240, Byte), Integer))
                seriesX2.Legend = "Default"
                seriesX2.Name = "Series2"

                Chart10.Series.Add(seriesX1)
                ' Chart10 follows the same series order as every other branch, so index-based code
                ' works the same on any of the eleven charts.
                Chart10.Series.Add(seriesX2)

                title1.Font = New System.Drawing.Font("Trebuchet MS", 14.25!, System.Drawing.FontStyle.Bold)
                title1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                title1.Name = "Title1"
                title1.ShadowColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
                title1.ShadowOffset = 3
                Chart10.Titles.Add(title1)
            Catch ex As Exception
                ' After this Catch the If chain ends, because this branch has already matched.
                MessageBox.Show(ex.Message)
            End Try

        ElseIf Me.Cbo_LoadTab.SelectedItem.ToString = "Statistics" Then
            Try
                ' Statistics is the only entry not named after an aging rule. It builds Chart11
                ' from AS_cDs and is the last test, so a selection that matches none of the eleven
                ' texts ends the method with Panel2 untouched.
                Chart11 = New Chart

                Chart11.Legends.Clear()
                Chart11.Series.Clear()
                Chart11.ChartAreas.Clear()
                ' AS_cDs needs at least one table. Its first table's DefaultView feeds Chart11 the
                ' same way the aging datasets feed the other charts.
                Chart11.DataSource = GlobalVariable1.AS_cDs.Tables(0).DefaultView
                RemovePanel2Charts(SplitContainer1.Panel2)
                Chart11.Parent = Me.SplitContainer1.Panel2
                Chart11.Dock = DockStyle.Fill

                Dim chartAreaX As New ChartArea
                Dim legendX As New Legend
                Dim seriesX1 As New Series
                Dim seriesX2 As New Series

                chartAreaX.Area3DStyle.Enable3D = True
                chartAreaX.Area3DStyle.Inclination = 15
                chartAreaX.Area3DStyle.IsClustered = True
                chartAreaX.Area3DStyle.IsRightAngleAxes = False
                chartAreaX.Area3DStyle.Perspective = 10
                chartAreaX.Area3DStyle.Rotation = 10
                chartAreaX.Area3DStyle.WallWidth = 0
                chartAreaX.Name = "Default"
                ' The Statistics chart uses the same 3D area settings as the aging charts, so
                ' switching entries does not change the viewing angle.
                Chart11.ChartAreas.Add(chartAreaX)

                legendX.BackColor = System.Drawing.Color.Transparent
                legendX.Enabled = False
                legendX.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Bold)
                legendX.IsTextAutoFit = True
                legendX.Name = "Default"
                Chart11.Legends.Add(legendX)


                seriesX1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                seriesX1.ChartArea = "Default"
                seriesX1.Color = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer))
                seriesX1.Legend = "Default"
                seriesX1.Name = "Series1"

                seriesX2.BorderColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                seriesX2.ChartArea = "Default"
                seriesX2.Color = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(240, Byte), Integer))
                seriesX2.Legend = "Default"
                seriesX2.Name = "Series2"

                Chart11.Series.Add(seriesX1)
                ' The two series take the same colours here as in every aging branch.
                Chart11.Series.Add(seriesX2)

                title1.Font = New System.Drawing.Font("Trebuchet MS", 14.25!, System.Drawing.FontStyle.Bold)
                title1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                title1.Name = "Title1"
                title1.ShadowColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
                title1.ShadowOffset = 3
                ' Chart11 gets title1 last, with the styling set just above.
                Chart11.Titles.Add(title1)
            Catch ex As Exception
                ' A failure in the Statistics branch is reported the same way as in the others,
                ' and the method returns normally afterwards.
                MessageBox.Show(ex.Message)
            End Try


        End If
    End Sub

End Class

' Builds the chart shown in Panel2 of SplitContainer1 for whichever result view is named in
' Cbo_LoadTab. ChartInitialize matches the selected text against fixed labels and the titles of
' TabControl1's tabs, then picks one chart field and one data set: "Percentile-All" uses Chart1
' with cDs, the ten percentile ranges use Chart2 to Chart11 with P1_cDs to P10_cDs, and
' "Statistics" uses Chart12 with PercS_cDs. Each branch creates a fresh chart bound to its data
' set's first table, clears Panel2 through RemovePanel2Charts, docks the chart there and adds one
' 3D area, a hidden legend, two series and the shared title1. Option Compare Text makes all these
' string matches case-insensitive.
Option Compare Text

Imports System.Data.SqlClient
Imports WINCER_PF
Imports System.Windows.Forms.DataVisualization.Charting
Imports Newtonsoft.Json

Partial Public Class Frm_PercAnalysisResult
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Cbo_LoadTab.SelectedItem is read outside every Try, so with no selection ToString throws
    ''' NullReferenceException to the caller instead of being swallowed. The ElseIf tests use Or,
    ''' which evaluates both sides, so reaching the test for tab index k reads TabPages(0) through
    ''' TabPages(k). Reaching "Statistics" or the final Else reads TabPages(0) to TabPages(9), so
    ''' TabControl1 needs at least ten pages, or an ArgumentOutOfRangeException escapes from a
    ''' condition.
    ''' </summary>
    Public Sub ChartInitialize()
        ' Tests run top to bottom and the first match wins. If a tab title equalled a fixed label,
        ' say TabPages(1).Text set to "Percentile: 1-10", picking it would match the 1-10 test
        ' first and build Chart2, so the Chart3 branch would never be reached for that text.
        If Cbo_LoadTab.SelectedItem.ToString = "Percentile-All" Then
            ' The empty Catch swallows every exception in this block. If cDs is Nothing or has no
            ' tables, the DataSource assignment throws before RemovePanel2Charts runs, so Panel2
            ' keeps showing its previous chart while Chart1 already refers to the new chart, which
            ' has no parent.
            Try
                ' Every call puts a new chart object in Chart1; the earlier charts are taken out of
                ' Panel2 just before it is parented.
                Chart1 = New DataVisualization.Charting.Chart
                ' The three clears ensure the chart ends up holding only the one area, the legend
                ' and the two series added below. Titles is not cleared.
                Chart1.Legends.Clear()
                Chart1.Series.Clear()
                Chart1.ChartAreas.Clear()

                ' The chart reads rows through the table's DefaultView, so any Sort or RowFilter
                ' set on that view changes what the chart receives.
                Chart1.DataSource = cDs.Tables(0).DefaultView
                RemovePanel2Charts(SplitContainer1.Panel2)
                Chart1.Parent = SplitContainer1.Panel2
                ' Fill docking makes the chart cover Panel2's client area and resize with it when
                ' the splitter moves.
                Chart1.Dock = DockStyle.Fill

                ' These objects are locals. Once added to the chart's collections the chart holds
                ' them, and every call builds a new set.
                Dim Chart1Area As New DataVisualization.Charting.ChartArea
                Dim chart1Legend As New DataVisualization.Charting.Legend
                Dim Series001 As New DataVisualization.Charting.Series
                Dim Series002 As New DataVisualization.Charting.Series

                ' Inclination 15 and Rotation 10 tilt and turn the plot by that many degrees, and
                ' Perspective 10 is a percentage. IsRightAngleAxes False is needed for Perspective
                ' to have any effect, because right-angle axes ignore it.
                Chart1Area.Area3DStyle.Enable3D = True
                Chart1Area.Area3DStyle.Inclination = 15
                ' IsClustered only changes how bar and column chart types are laid out in 3D.
                Chart1Area.Area3DStyle.IsClustered = True
                Chart1Area.Area3DStyle.IsRightAngleAxes = False
                Chart1Area.Area3DStyle.Perspective = 10
                Chart1Area.Area3DStyle.Rotation = 10
                ' A WallWidth of 0 draws the 3D walls with no thickness.
                Chart1Area.Area3DStyle.WallWidth = 0
                ' "Default" is the key both series use in their ChartArea property, so it must
                ' stay identical to the strings set on Series001 and Series002.
                Chart1Area.Name = "Default"

                Chart1.ChartAreas.Add(Chart1Area)

                chart1Legend.BackColor = Color.Transparent
                ' The legend is disabled, so nothing is drawn for it. It stays in Legends under
                ' the name "Default" that both series give as their Legend.
                chart1Legend.Enabled = False
                chart1Legend.Font = New Font("Trebuchet MS", 8.25!, FontStyle.Bold)
                ' IsTextAutoFit and the 8.25-point bold font only matter if Enabled is later set
                ' to True.
                chart1Legend.IsTextAutoFit = True
                chart1Legend.Name = "Default"

                Chart1.Legends.Add(chart1Legend)

                ' With four arguments FromArgb takes alpha first, so the border is alpha 180 over
                ' RGB 26, 59, 105. The inner CType to Byte turns any constant outside 0 to 255
                ' into a compile-time error.
                Series001.BorderColor = Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                Series001.ChartArea = "Default"
                ' Series1 fills with alpha 220 over RGB 102, 0, 102, which is about 86 percent
                ' opaque (220 / 255 ≈ 0.86).
                Series001.Color = Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer))
                Series001.Legend = "Default"
                ' Series names must be unique within one chart's Series collection, and a
                ' duplicate would make Series.Add throw. "Series1" and "Series2" are the keys a
                ' lookup by name would use.
                Series001.Name = "Series1"

                Series002.BorderColor = Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                Series002.ChartArea = "Default"
                ' Series2 has the same border as Series1 but fills with alpha 220 over RGB 65,
                ' 140, 240. With the legend hidden, fill colour is the only thing that tells the
                ' two apart.
                Series002.Color = Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(240, Byte), Integer))
                Series002.Legend = "Default"
                Series002.Name = "Series2"

                ' The order of adding sets the indexes: Series1 is 0 and Series2 is 1. This method
                ' sets no ChartType, XValueMember or YValueMembers on either series, so they keep
                ' the library defaults here.
                Chart1.Series.Add(Series001)
                Chart1.Series.Add(Series002)

                ' title1 is a field, not a local. Every branch restyles and adds this same Title
                ' object, and its Text is never assigned in this method.
                title1.Font = New Font("Trebuchet MS", 14.25!, FontStyle.Bold)
                ' The three-argument FromArgb gives an opaque title colour, RGB 26, 59, 105. This
                ' is the RGB of the series borders, without their alpha of 180.
                title1.ForeColor = Color.FromArgb(CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                title1.Name = "Title1"
                ' The shadow is alpha 32 over black, a faint shade drawn 3 pixels from the text
                ' because ShadowOffset is 3.
                title1.ShadowColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
                title1.ShadowOffset = 3

                ' The chart is new on every call, so title1 goes into a fresh Titles collection
                ' each time rather than accumulating in one chart.
                Chart1.Titles.Add(title1)


            Catch ex As Exception
            End Try

        ElseIf (Cbo_LoadTab.SelectedItem.ToString = "Percentile: 1-10" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(0).Text) Then

            ' Chosen by the fixed label "Percentile: 1-10" or by the title of the first tab,
            ' TabPages(0), this branch builds Chart2 over P1_cDs. As above, a failure such as
            ' P1_cDs having no tables is hidden by the empty Catch. Chart2 is then already
            ' replaced but not placed in Panel2.
            Try

                ' The setup below repeats the Percentile-All branch step for step, and only the
                ' chart field and data set differ. Any style change has to be made in all twelve
                ' branches for the charts to stay alike.
                Chart2 = New DataVisualization.Charting.Chart
                Chart2.Legends.Clear()
                Chart2.Series.Clear()
                Chart2.ChartAreas.Clear()

                ' P1_cDs.Tables(0).DefaultView is read before RemovePanel2Charts, so if P1_cDs is
                ' Nothing the exception comes while the earlier chart is still showing in Panel2.
                Chart2.DataSource = P1_cDs.Tables(0).DefaultView
                RemovePanel2Charts(SplitContainer1.Panel2)
                Chart2.Parent = SplitContainer1.Panel2
                Chart2.Dock = DockStyle.Fill

                Dim Chart1Area As New DataVisualization.Charting.ChartArea
                Dim chart1Legend As New DataVisualization.Charting.Legend
                Dim Series001 As New DataVisualization.Charting.Series
                Dim Series002 As New DataVisualization.Charting.Series

                Chart1Area.Area3DStyle.Enable3D = True
                Chart1Area.Area3DStyle.Inclination = 15
                Chart1Area.Area3DStyle.IsClustered = True
                Chart1Area.Area3DStyle.IsRightAngleAxes = False
                Chart1Area.Area3DStyle.Perspective = 10
                Chart1Area.Area3DStyle.Rotation = 10
                Chart1Area.Area3DStyle.WallWidth = 0
                Chart1Area.Name = "Default"

                Chart2.ChartAreas.Add(Chart1Area)

                chart1Legend.BackColor = Color.Transparent
                chart1Legend.Enabled = False
                chart1Legend.Font = New Font("Trebuchet MS", 8.25!, FontStyle.Bold)
                chart1Legend.IsTextAutoFit = True
                chart1Legend.Name = "Default"

                Chart2.Legends.Add(chart1Legend)

                Series001.BorderColor = Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                Series001.ChartArea = "Default"
                Series001.Color = Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer))
                Series001.Legend = "Default"
                Series001.Name = "Series1"

                Series002.BorderColor = Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                Series002.ChartArea = "Default"
                Series002.Color = Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(240, Byte), Integer))
                Series002.Legend = "Default"
                Series002.Name = "Series2"

                Chart2.Series.Add(Series001)
                Chart2.Series.Add(Series002)

                ' title1 may already have been styled by another branch. The values are the same
                ' in every branch, so the order in which views are chosen doesn't change how the
                ' title looks.
                title1.Font = New Font("Trebuchet MS", 14.25!, FontStyle.Bold)
                title1.ForeColor = Color.FromArgb(CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                title1.Name = "Title1"
                title1.ShadowColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
                title1.ShadowOffset = 3

                Chart2.Titles.Add(title1)


            Catch ex As Exception
            End Try

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 11-20" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(1).Text Then

            ' Matches "Percentile: 11-20" or TabPages(1).Text and builds Chart3 over P2_cDs. The
            ' numbering follows one rule: tab index k pairs with Chart(k+2) and P(k+1)_cDs, so
            ' index 1 gives Chart3 and P2_cDs.
            Try

                Chart3 = New DataVisualization.Charting.Chart
                Chart3.Legends.Clear()
                Chart3.Series.Clear()
                Chart3.ChartAreas.Clear()

                ' Only the first table of P2_cDs is charted, and any further tables in that data
                ' set are ignored here.
                Chart3.DataSource = P2_cDs.Tables(0).DefaultView
                RemovePanel2Charts(SplitContainer1.Panel2)
                Chart3.Parent = SplitContainer1.Panel2
                Chart3.Dock = DockStyle.Fill

                Dim Chart1Area As New DataVisualization.Charting.ChartArea
                Dim chart1Legend As New DataVisualization.Charting.Legend
                Dim Series001 As New DataVisualization.Charting.Series
                Dim Series002 As New DataVisualization.Charting.Series

                Chart1Area.Area3DStyle.Enable3D = True
                Chart1Area.Area3DStyle.Inclination = 15
                Chart1Area.Area3DStyle.IsClustered = True
                Chart1Area.Area3DStyle.IsRightAngleAxes = False
                Chart1Area.Area3DStyle.Perspective = 10
                Chart1Area.Area3DStyle.Rotation = 10
                Chart1Area.Area3DStyle.WallWidth = 0
                Chart1Area.Name = "Default"

                Chart3.ChartAreas.Add(Chart1Area)

                chart1Legend.BackColor = Color.Transparent
                chart1Legend.Enabled = False
                chart1Legend.Font = New Font("Trebuchet MS", 8.25!, FontStyle.Bold)
                chart1Legend.IsTextAutoFit = True
                chart1Legend.Name = "Default"

                Chart3.Legends.Add(chart1Legend)

                Series001.BorderColor = Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                Series001.ChartArea = "Default"
                Series001.Color = Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer))
                Series001.Legend = "Default"
                Series001.Name = "Series1"

                Series002.BorderColor = Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                Series002.ChartArea = "Default"
                Series002.Color = Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(240, Byte), Integer))
                Series002.Legend = "Default"
                Series002.Name = "Series2"

                Chart3.Series.Add(Series001)
                Chart3.Series.Add(Series002)

                title1.Font = New Font("Trebuchet MS", 14.25!, FontStyle.Bold)
                title1.ForeColor = Color.FromArgb(CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                title1.Name = "Title1"
                title1.ShadowColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
                title1.ShadowOffset = 3

                Chart3.Titles.Add(title1)


            Catch ex As Exception
            End Try

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 21-30" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(2).Text Then

            ' Matches "Percentile: 21-30" or TabPages(2).Text, and by the k rule index 2 pairs
            ' with Chart4 and P3_cDs. By the time this test finishes, TabPages(0), TabPages(1) and
            ' TabPages(2) have all been read through the Or conditions.
            Try

                Chart4 = New DataVisualization.Charting.Chart
                Chart4.Legends.Clear()
                Chart4.Series.Clear()
                Chart4.ChartAreas.Clear()

                Chart4.DataSource = P3_cDs.Tables(0).DefaultView
                RemovePanel2Charts(SplitContainer1.Panel2)
                Chart4.Parent = SplitContainer1.Panel2
                ' Chart4 fills Panel2 and follows its size as the splitter of SplitContainer1
                ' moves.
                Chart4.Dock = DockStyle.Fill

                Dim Chart1Area As New DataVisualization.Charting.ChartArea
                Dim chart1Legend As New DataVisualization.Charting.Legend
                Dim Series001 As New DataVisualization.Charting.Series
                Dim Series002 As New DataVisualization.Charting.Series

                Chart1Area.Area3DStyle.Enable3D = True
                Chart1Area.Area3DStyle.Inclination = 15
                Chart1Area.Area3DStyle.IsClustered = True
                Chart1Area.Area3DStyle.IsRightAngleAxes = False
                Chart1Area.Area3DStyle.Perspective = 10
                Chart1Area.Area3DStyle.Rotation = 10
                Chart1Area.Area3DStyle.WallWidth = 0
                Chart1Area.Name = "Default"

                Chart4.ChartAreas.Add(Chart1Area)

                chart1Legend.BackColor = Color.Transparent
                chart1Legend.Enabled = False
                chart1Legend.Font = New Font("Trebuchet MS", 8.25!, FontStyle.Bold)
                chart1Legend.IsTextAutoFit = True
                chart1Legend.Name = "Default"

                Chart4.Legends.Add(chart1Legend)

                Series001.BorderColor = Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                Series001.ChartArea = "Default"
                Series001.Color = Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer))
                Series001.Legend = "Default"
                Series001.Name = "Series1"

                Series002.BorderColor = Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                Series002.ChartArea = "Default"
                Series002.Color = Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(240, Byte), Integer))
                Series002.Legend = "Default"
                Series002.Name = "Series2"

                Chart4.Series.Add(Series001)
                Chart4.Series.Add(Series002)

                title1.Font = New Font("Trebuchet MS", 14.25!, FontStyle.Bold)
                title1.ForeColor = Color.FromArgb(CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                title1.Name = "Title1"
                title1.ShadowColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
                title1.ShadowOffset = 3

                Chart4.Titles.Add(title1)


            Catch ex As Exception
            End Try

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 31-40" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(3).Text Then

            ' "Percentile: 31-40" or the title of TabPages(3) selects this branch, which builds
            ' Chart5 over P4_cDs (k = 3, so Chart(3+2) and P(3+1)_cDs).
            Try

                ' The field's reference to any Chart5 from an earlier call is dropped here. The
                ' old control is only taken off screen by RemovePanel2Charts further down.
                Chart5 = New DataVisualization.Charting.Chart
                Chart5.Legends.Clear()
                Chart5.Series.Clear()
                Chart5.ChartAreas.Clear()

                Chart5.DataSource = P4_cDs.Tables(0).DefaultView
                RemovePanel2Charts(SplitContainer1.Panel2)
                ' Setting Parent adds Chart5 to Panel2's Controls collection, the same as calling
                ' Panel2.Controls.Add with it.
                Chart5.Parent = SplitContainer1.Panel2
                Chart5.Dock = DockStyle.Fill

                Dim Chart1Area As New DataVisualization.Charting.ChartArea
                Dim chart1Legend As New DataVisualization.Charting.Legend
                Dim Series001 As New DataVisualization.Charting.Series
                Dim Series002 As New DataVisualization.Charting.Series

                Chart1Area.Area3DStyle.Enable3D = True
                Chart1Area.Area3DStyle.Inclination = 15
                Chart1Area.Area3DStyle.IsClustered = True
                Chart1Area.Area3DStyle.IsRightAngleAxes = False
                Chart1Area.Area3DStyle.Perspective = 10
                Chart1Area.Area3DStyle.Rotation = 10
                Chart1Area.Area3DStyle.WallWidth = 0
                Chart1Area.Name = "Default"

                Chart5.ChartAreas.Add(Chart1Area)

                chart1Legend.BackColor = Color.Transparent
                chart1Legend.Enabled = False
                chart1Legend.Font = New Font("Trebuchet MS", 8.25!, FontStyle.Bold)
                chart1Legend.IsTextAutoFit = True
                chart1Legend.Name = "Default"

                Chart5.Legends.Add(chart1Legend)

                Series001.BorderColor = Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                Series001.ChartArea = "Default"
                Series001.Color = Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer))
                Series001.Legend = "Default"
                Series001.Name = "Series1"

                Series002.BorderColor = Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                Series002.ChartArea = "Default"
                Series002.Color = Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(240, Byte), Integer))
                Series002.Legend = "Default"
                Series002.Name = "Series2"

                Chart5.Series.Add(Series001)
                Chart5.Series.Add(Series002)

                title1.Font = New Font("Trebuchet MS", 14.25!, FontStyle.Bold)
                title1.ForeColor = Color.FromArgb(CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                title1.Name = "Title1"
                title1.ShadowColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
                title1.ShadowOffset = 3

                Chart5.Titles.Add(title1)


            Catch ex As Exception
            End Try

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 41-50" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(4).Text Then

            ' Matches "Percentile: 41-50" or TabPages(4).Text, and with k = 4 it builds Chart6
            ' over P5_cDs.
            Try

                Chart6 = New DataVisualization.Charting.Chart
                Chart6.Legends.Clear()
                Chart6.Series.Clear()
                Chart6.ChartAreas.Clear()

                ' If P5_cDs.Tables(0) exists but has no rows, nothing throws here. The chart is
                ' still built, docked and titled, with an empty view as its source.
                Chart6.DataSource = P5_cDs.Tables(0).DefaultView
                RemovePanel2Charts(SplitContainer1.Panel2)
                Chart6.Parent = SplitContainer1.Panel2
                Chart6.Dock = DockStyle.Fill

                Dim Chart1Area As New DataVisualization.Charting.ChartArea
                Dim chart1Legend As New DataVisualization.Charting.Legend
                Dim Series001 As New DataVisualization.Charting.Series
                Dim Series002 As New DataVisualization.Charting.Series

                Chart1Area.Area3DStyle.Enable3D = True
                Chart1Area.Area3DStyle.Inclination = 15
                Chart1Area.Area3DStyle.IsClustered = True
                Chart1Area.Area3DStyle.IsRightAngleAxes = False
                Chart1Area.Area3DStyle.Perspective = 10
                Chart1Area.Area3DStyle.Rotation = 10
                Chart1Area.Area3DStyle.WallWidth = 0
                Chart1Area.Name = "Default"

                Chart6.ChartAreas.Add(Chart1Area)

                chart1Legend.BackColor = Color.Transparent
                chart1Legend.Enabled = False
                chart1Legend.Font = New Font("Trebuchet MS", 8.25!, FontStyle.Bold)
                chart1Legend.IsTextAutoFit = True
                chart1Legend.Name = "Default"

                Chart6.Legends.Add(chart1Legend)

                Series001.BorderColor = Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                Series001.ChartArea = "Default"
                Series001.Color = Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer))
                Series001.Legend = "Default"
                Series001.Name = "Series1"

                Series002.BorderColor = Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                Series002.ChartArea = "Default"
                Series002.Color = Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(240, Byte), Integer))
                Series002.Legend = "Default"
                Series002.Name = "Series2"

                Chart6.Series.Add(Series001)
                Chart6.Series.Add(Series002)

                title1.Font = New Font("Trebuchet MS", 14.25!, FontStyle.Bold)
                title1.ForeColor = Color.FromArgb(CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                title1.Name = "Title1"
                title1.ShadowColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
                title1.ShadowOffset = 3

                Chart6.Titles.Add(title1)


            Catch ex As Exception
            End Try

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 51-60" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(5).Text Then

            ' Matches "Percentile: 51-60" or TabPages(5).Text, and k = 5 gives Chart7 and P6_cDs.
            ' Under Option Compare Text a combo item reading "percentile: 51-60" matches as well.
            Try

                Chart7 = New DataVisualization.Charting.Chart
                Chart7.Legends.Clear()
                Chart7.Series.Clear()
                Chart7.ChartAreas.Clear()

                Chart7.DataSource = P6_cDs.Tables(0).DefaultView
                RemovePanel2Charts(SplitContainer1.Panel2)
                Chart7.Parent = SplitContainer1.Panel2
                Chart7.Dock = DockStyle.Fill

                Dim Chart1Area As New DataVisualization.Charting.ChartArea
                Dim chart1Legend As New DataVisualization.Charting.Legend
                Dim Series001 As New DataVisualization.Charting.Series
                Dim Series002 As New DataVisualization.Charting.Series

                Chart1Area.Area3DStyle.Enable3D = True
                Chart1Area.Area3DStyle.Inclination = 15
                Chart1Area.Area3DStyle.IsClustered = True
                Chart1Area.Area3DStyle.IsRightAngleAxes = False
                Chart1Area.Area3DStyle.Perspective = 10
                Chart1Area.Area3DStyle.Rotation = 10
                Chart1Area.Area3DStyle.WallWidth = 0
                Chart1Area.Name = "Default"

                Chart7.ChartAreas.Add(Chart1Area)

                chart1Legend.BackColor = Color.Transparent
                chart1Legend.Enabled = False
                chart1Legend.Font = New Font("Trebuchet MS", 8.25!, FontStyle.Bold)
                chart1Legend.IsTextAutoFit = True
                chart1Legend.Name = "Default"

                Chart7.Legends.Add(chart1Legend)

                Series001.BorderColor = Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                Series001.ChartArea = "Default"
                Series001.Color = Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer))
                Series001.Legend = "Default"
                Series001.Name = "Series1"

                Series002.BorderColor = Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                Series002.ChartArea = "Default"
                Series002.Color = Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(240, Byte), Integer))
                Series002.Legend = "Default"
                Series002.Name = "Series2"

                Chart7.Series.Add(Series001)
                Chart7.Series.Add(Series002)

                title1.Font = New Font("Trebuchet MS", 14.25!, FontStyle.Bold)
                title1.ForeColor = Color.FromArgb(CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                title1.Name = "Title1"
                title1.ShadowColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
                title1.ShadowOffset = 3

                Chart7.Titles.Add(title1)


            Catch ex As Exception
            End Try

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 61-70" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(6).Text Then

            ' Matches "Percentile: 61-70" or TabPages(6).Text, and k = 6 gives Chart8 and P7_cDs.
            Try

                Chart8 = New DataVisualization.Charting.Chart
                Chart8.Legends.Clear()
                Chart8.Series.Clear()
                ' All three collections are cleared before any Add, so Chart8 ends with exactly
                ' one area, one legend and two series.
                Chart8.ChartAreas.Clear()

                Chart8.DataSource = P7_cDs.Tables(0).DefaultView
                RemovePanel2Charts(SplitContainer1.Panel2)
                Chart8.Parent = SplitContainer1.Panel2
                Chart8.Dock = DockStyle.Fill

                Dim Chart1Area As New DataVisualization.Charting.ChartArea
                Dim chart1Legend As New DataVisualization.Charting.Legend
                Dim Series001 As New DataVisualization.Charting.Series
                Dim Series002 As New DataVisualization.Charting.Series

                Chart1Area.Area3DStyle.Enable3D = True
                Chart1Area.Area3DStyle.Inclination = 15
                Chart1Area.Area3DStyle.IsClustered = True
                Chart1Area.Area3DStyle.IsRightAngleAxes = False
                Chart1Area.Area3DStyle.Perspective = 10
                Chart1Area.Area3DStyle.Rotation = 10
                Chart1Area.Area3DStyle.WallWidth = 0
                Chart1Area.Name = "Default"

                Chart8.ChartAreas.Add(Chart1Area)

                chart1Legend.BackColor = Color.Transparent
                chart1Legend.Enabled = False
                chart1Legend.Font = New Font("Trebuchet MS", 8.25!, FontStyle.Bold)
                chart1Legend.IsTextAutoFit = True
                chart1Legend.Name = "Default"

                Chart8.Legends.Add(chart1Legend)

                Series001.BorderColor = Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                Series001.ChartArea = "Default"
                Series001.Color = Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer))
                Series001.Legend = "Default"
                Series001.Name = "Series1"

                Series002.BorderColor = Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                Series002.ChartArea = "Default"
                Series002.Color = Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(240, Byte), Integer))
                Series002.Legend = "Default"
                Series002.Name = "Series2"

                Chart8.Series.Add(Series001)
                Chart8.Series.Add(Series002)

                title1.Font = New Font("Trebuchet MS", 14.25!, FontStyle.Bold)
                title1.ForeColor = Color.FromArgb(CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                title1.Name = "Title1"
                title1.ShadowColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
                title1.ShadowOffset = 3

                Chart8.Titles.Add(title1)


            Catch ex As Exception
            End Try

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 71-80" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(7).Text Then

            ' Matches "Percentile: 71-80" or TabPages(7).Text, and k = 7 gives Chart9 and P8_cDs.
            ' Reaching this test has read eight tab titles, TabPages(0) to TabPages(7).
            Try

                Chart9 = New DataVisualization.Charting.Chart
                Chart9.Legends.Clear()
                Chart9.Series.Clear()
                Chart9.ChartAreas.Clear()

                Chart9.DataSource = P8_cDs.Tables(0).DefaultView
                RemovePanel2Charts(SplitContainer1.Panel2)
                Chart9.Parent = SplitContainer1.Panel2
                Chart9.Dock = DockStyle.Fill

                Dim Chart1Area As New DataVisualization.Charting.ChartArea
                Dim chart1Legend As New DataVisualization.Charting.Legend
                Dim Series001 As New DataVisualization.Charting.Series
                Dim Series002 As New DataVisualization.Charting.Series

                Chart1Area.Area3DStyle.Enable3D = True
                Chart1Area.Area3DStyle.Inclination = 15
                Chart1Area.Area3DStyle.IsClustered = True
                Chart1Area.Area3DStyle.IsRightAngleAxes = False
                Chart1Area.Area3DStyle.Perspective = 10
                Chart1Area.Area3DStyle.Rotation = 10
                Chart1Area.Area3DStyle.WallWidth = 0
                Chart1Area.Name = "Default"

                Chart9.ChartAreas.Add(Chart1Area)

                chart1Legend.BackColor = Color.Transparent
                chart1Legend.Enabled = False
                chart1Legend.Font = New Font("Trebuchet MS", 8.25!, FontStyle.Bold)
                chart1Legend.IsTextAutoFit = True
                chart1Legend.Name = "Default"

                Chart9.Legends.Add(chart1Legend)

                Series001.BorderColor = Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                Series001.ChartArea = "Default"
                Series001.Color = Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer))
                Series001.Legend = "Default"
                Series001.Name = "Series1"

                Series002.BorderColor = Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                Series002.ChartArea = "Default"
                Series002.Color = Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(240, Byte), Integer))
                Series002.Legend = "Default"
                Series002.Name = "Series2"

                Chart9.Series.Add(Series001)
                Chart9.Series.Add(Series002)

                title1.Font = New Font("Trebuchet MS", 14.25!, FontStyle.Bold)
                title1.ForeColor = Color.FromArgb(CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                title1.Name = "Title1"
                title1.ShadowColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
                title1.ShadowOffset = 3

                ' If any step above threw, this Add is skipped with the rest of the block, so
                ' Chart9 can be left without a title.
                Chart9.Titles.Add(title1)


            Catch ex As Exception
            End Try

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 81-90" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(8).Text Then

            ' Matches "Percentile: 81-90" or TabPages(8).Text, and k = 8 gives Chart10 and P9_cDs.
            Try

                Chart10 = New DataVisualization.Charting.Chart
                Chart10.Legends.Clear()
                Chart10.Series.Clear()
                Chart10.ChartAreas.Clear()

                ' Here P9_cDs feeds Chart10, so the chart and data-set numbers are one apart. A
                ' copy of this block for another range must change both names together.
                Chart10.DataSource = P9_cDs.Tables(0).DefaultView
                RemovePanel2Charts(SplitContainer1.Panel2)
                Chart10.Parent = SplitContainer1.Panel2
                Chart10.Dock = DockStyle.Fill

                Dim Chart1Area As New DataVisualization.Charting.ChartArea
                Dim chart1Legend As New DataVisualization.Charting.Legend
                Dim Series001 As New DataVisualization.Charting.Series
                Dim Series002 As New DataVisualization.Charting.Series

                Chart1Area.Area3DStyle.Enable3D = True
                Chart1Area.Area3DStyle.Inclination = 15
                Chart1Area.Area3DStyle.IsClustered = True
                Chart1Area.Area3DStyle.IsRightAngleAxes = False
                Chart1Area.Area3DStyle.Perspective = 10
                Chart1Area.Area3DStyle.Rotation = 10
                Chart1Area.Area3DStyle.WallWidth = 0
                Chart1Area.Name = "Default"

                Chart10.ChartAreas.Add(Chart1Area)

                chart1Legend.BackColor = Color.Transparent
                chart1Legend.Enabled = False
                chart1Legend.Font = New Font("Trebuchet MS", 8.25!, FontStyle.Bold)
                chart1Legend.IsTextAutoFit = True
                chart1Legend.Name = "Default"

                Chart10.Legends.Add(chart1Legend)

                Series001.BorderColor = Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                Series001.ChartArea = "Default"
                Series001.Color = Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer))
                Series001.Legend = "Default"
                Series001.Name = "Series1"

                Series002.BorderColor = Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                Series002.ChartArea = "Default"
                Series002.Color = Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(240, Byte), Integer))
                Series002.Legend = "Default"
                Series002.Name = "Series2"

                Chart10.Series.Add(Series001)
                Chart10.Series.Add(Series002)

                title1.Font = New Font("Trebuchet MS", 14.25!, FontStyle.Bold)
                title1.ForeColor = Color.FromArgb(CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                title1.Name = "Title1"
                title1.ShadowColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
                title1.ShadowOffset = 3

                Chart10.Titles.Add(title1)


            Catch ex As Exception
            End Try

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 91-100" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(9).Text Then

            ' This is the last test against a tab title: "Percentile: 91-100" or TabPages(9).Text.
            ' With k = 9 it gives Chart11 and P10_cDs, and evaluating it needs TabControl1 to have
            ' at least ten pages.
            Try

                Chart11 = New DataVisualization.Charting.Chart
                Chart11.Legends.Clear()
                Chart11.Series.Clear()
                Chart11.ChartAreas.Clear()

                Chart11.DataSource = P10_cDs.Tables(0).DefaultView
                RemovePanel2Charts(SplitContainer1.Panel2)
                Chart11.Parent = SplitContainer1.Panel2
                Chart11.Dock = DockStyle.Fill

                Dim Chart1Area As New DataVisualization.Charting.ChartArea
                Dim chart1Legend As New DataVisualization.Charting.Legend
                Dim Series001 As New DataVisualization.Charting.Series
                Dim Series002 As New DataVisualization.Charting.Series

                Chart1Area.Area3DStyle.Enable3D = True
                Chart1Area.Area3DStyle.Inclination = 15
                Chart1Area.Area3DStyle.IsClustered = True
                Chart1Area.Area3DStyle.IsRightAngleAxes = False
                Chart1Area.Area3DStyle.Perspective = 10
                Chart1Area.Area3DStyle.Rotation = 10
                Chart1Area.Area3DStyle.WallWidth = 0
                Chart1Area.Name = "Default"

                Chart11.ChartAreas.Add(Chart1Area)

                chart1Legend.BackColor = Color.Transparent
                chart1Legend.Enabled = False
                chart1Legend.Font = New Font("Trebuchet MS", 8.25!, FontStyle.Bold)
                chart1Legend.IsTextAutoFit = True
                chart1Legend.Name = "Default"

                Chart11.Legends.Add(chart1Legend)

                Series001.BorderColor = Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                Series001.ChartArea = "Default"
                Series001.Color = Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer))
                Series001.Legend = "Default"
                Series001.Name = "Series1"

                Series002.BorderColor = Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                Series002.ChartArea = "Default"
                Series002.Color = Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(240, Byte), Integer))
                Series002.Legend = "Default"
                Series002.Name = "Series2"

                Chart11.Series.Add(Series001)
                Chart11.Series.Add(Series002)

                title1.Font = New Font("Trebuchet MS", 14.25!, FontStyle.Bold)
                title1.ForeColor = Color.FromArgb(CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                title1.Name = "Title1"
                title1.ShadowColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
                title1.ShadowOffset = 3

                Chart11.Titles.Add(title1)


            Catch ex As Exception
            End Try

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Statistics" Then

            ' Only the fixed text "Statistics" selects this branch, and no tab title is compared.
            ' Renaming a tab therefore cannot reach Chart12, which is built over PercS_cDs.
            Try

                Chart12 = New DataVisualization.Charting.Chart
                Chart12.Legends.Clear()
                Chart12.Series.Clear()
                Chart12.ChartAreas.Clear()

                ' PercS_cDs is bound like the other data sets, through its first table's
                ' DefaultView, and gets the same 3D area, hidden legend and two series.
                Chart12.DataSource = PercS_cDs.Tables(0).DefaultView
                RemovePanel2Charts(SplitContainer1.Panel2)
                Chart12.Parent = SplitContainer1.Panel2
                Chart12.Dock = DockStyle.Fill

                Dim Chart1Area As New DataVisualization.Charting.ChartArea
                Dim chart1Legend As New DataVisualization.Charting.Legend
                Dim Series001 As New DataVisualization.Charting.Series
                Dim Series002 As New DataVisualization.Charting.Series

                Chart1Area.Area3DStyle.Enable3D = True
                Chart1Area.Area3DStyle.Inclination = 15
                Chart1Area.Area3DStyle.IsClustered = True
                Chart1Area.Area3DStyle.IsRightAngleAxes = False
                Chart1Area.Area3DStyle.Perspective = 10
                Chart1Area.Area3DStyle.Rotation = 10
                Chart1Area.Area3DStyle.WallWidth = 0
                Chart1Area.Name = "Default"

                Chart12.ChartAreas.Add(Chart1Area)

                chart1Legend.BackColor = Color.Transparent
                chart1Legend.Enabled = False
                chart1Legend.Font = New Font("Trebuchet MS", 8.25!, FontStyle.Bold)
                chart1Legend.IsTextAutoFit = True
                chart1Legend.Name = "Default"

                Chart12.Legends.Add(chart1Legend)

                Series001.BorderColor = Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                Series001.ChartArea = "Default"
                Series001.Color = Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer))
                Series001.Legend = "Default"
                Series001.Name = "Series1"

                Series002.BorderColor = Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                Series002.ChartArea = "Default"
                Series002.Color = Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(240, Byte), Integer))
                Series002.Legend = "Default"
                Series002.Name = "Series2"

                Chart12.Series.Add(Series001)
                Chart12.Series.Add(Series002)

                title1.Font = New Font("Trebuchet MS", 14.25!, FontStyle.Bold)
                title1.ForeColor = Color.FromArgb(CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                title1.Name = "Title1"
                title1.ShadowColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
                title1.ShadowOffset = 3

                Chart12.Titles.Add(title1)


            Catch ex As Exception
            End Try

        Else
            ' Any other selection returns without touching Panel2. The chart already shown stays
            ' in place and no chart field is replaced.
            Exit Sub

        End If

    End Sub

End Class

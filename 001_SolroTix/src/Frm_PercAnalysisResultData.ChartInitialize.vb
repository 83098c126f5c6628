' Builds a styled 3D chart for whichever result view is chosen in Cbo_LoadTab and docks it in the
' right panel of SplitContainer1. The chosen text is compared with fixed captions, or with the
' caption of a TabControl1 page, and the first branch that matches wins. Option Compare Text makes
' each comparison ignore case. Every branch follows the same steps: it replaces one form-level
' chart field with a new Chart and binds it to the default view of the first table of a dataset
' held in GlobalVariable1. It then calls RemovePanel2Charts on Panel2 and parents the chart there,
' and adds one area, one hidden legend, two series and the shared title1. Any exception inside a
' branch is swallowed, so a failure leaves the panel in whatever state it had reached at that
' moment.
Option Compare Text

Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports System.Drawing
Imports Wincer_Tab.CustomTabControl
Imports System.Drawing.Drawing2D
Imports System.Data.Common
Imports Microsoft.Office.Interop.Word
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop.Excel
Imports System.Globalization.CultureInfo
Imports Microsoft.Win32.TaskScheduler
Imports System.Windows.Forms.DataVisualization.Charting

Imports System.Security.Cryptography

Partial Public Class Frm_PercAnalysisResultData
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Takes no arguments and returns nothing; its effect is the new contents of
    ''' SplitContainer1.Panel2 and the chart field that the selection maps to. Each ElseIf condition
    ''' reads Cbo_LoadTab.SelectedItem outside every Try, so when nothing is selected the
    ''' NullReferenceException reaches the caller instead of being swallowed. Call this only after
    ''' the combo has a selection.
    ''' </summary>
    Sub ChartInitialize()

        ' The overall view has no tab-page alternative, so only this caption selects it. Because
        ' Option Compare Text is on, "percentile-all" in any case also matches. This branch feeds
        ' Chart1 from cDs.
        If Cbo_LoadTab.SelectedItem.ToString = "Percentile-All" Then
            Try
                ' Each call assigns a brand-new Chart to Chart1. Any other code that still holds
                ' the earlier instance no longer refers to the same object as the field after this
                ' line.
                Chart1 = New System.Windows.Forms.DataVisualization.Charting.Chart
                ' The collections are emptied before anything is added, so the names used below
                ' ("Default", "Series1", "Series2") cannot clash with existing entries. The
                ' charting library raises an exception when a second element with a name already
                ' in use is added.
                Chart1.Legends.Clear()
                Chart1.Series.Clear()
                Chart1.ChartAreas.Clear()

                ' Binding comes before the panel is touched. If cDs is Nothing or has no tables,
                ' this line throws and the Catch swallows it, so RemovePanel2Charts never runs.
                ' The chart previously shown in Panel2 then stays visible, while Chart1 already
                ' points at the new, unparented chart.
                Chart1.DataSource = GlobalVariable1.cDs.Tables(0).DefaultView
                ' At this point the new chart is not yet a child of Panel2, so nothing this call
                ' does to the panel's controls can reach Chart1. Moving the call below the Parent
                ' assignment would expose the new chart to it as well.
                RemovePanel2Charts(SplitContainer1.Panel2)
                ' Setting Parent adds the chart to Panel2.Controls. From here on, an exception
                ' leaves a visible chart that is only partly configured, for example one with no
                ' chart area yet.
                Chart1.Parent = SplitContainer1.Panel2
                ' Fill stretches the chart over all of Panel2, and it resizes with the panel when
                ' the splitter moves.
                Chart1.Dock = DockStyle.Fill

                ' These four objects are local and are created fresh in every branch; only the
                ' title further down is an object shared between calls and branches.
                Dim ChartArea1 As New System.Windows.Forms.DataVisualization.Charting.ChartArea
                Dim Legend1 As New System.Windows.Forms.DataVisualization.Charting.Legend
                Dim Series1 As New System.Windows.Forms.DataVisualization.Charting.Series
                Dim Series2 As New System.Windows.Forms.DataVisualization.Charting.Series
                'ChartArea1
                ChartArea1.Area3DStyle.Enable3D = True
                ' With Enable3D on, the area tilts 15 degrees about the horizontal axis, and the
                ' Rotation below turns it 10 degrees about the vertical axis. The library limits
                ' inclination to -90..90 and rotation to -180..180, and its setters reject values
                ' outside those ranges.
                ChartArea1.Area3DStyle.Inclination = 15
                ' Clustering draws Series1 and Series2 side by side in a single depth row, instead
                ' of placing one series behind the other along the depth axis.
                ChartArea1.Area3DStyle.IsClustered = True
                ' Perspective is applied only while right-angle axes are off. Setting this to True
                ' would make the Perspective value of 10 on the next line have no visible effect.
                ChartArea1.Area3DStyle.IsRightAngleAxes = False
                ' Perspective is a percentage from 0 to 100, so 10 gives a mild foreshortening of
                ' the far side of the area.
                ChartArea1.Area3DStyle.Perspective = 10
                ChartArea1.Area3DStyle.Rotation = 10
                ' A wall width of 0 draws the back, side and floor walls as flat planes with no
                ' thickness.
                ChartArea1.Area3DStyle.WallWidth = 0
                ' "Default" is the key that both series use to find this area. The legend below
                ' carries the same name, and the series look it up by that name too. If the names
                ' diverge, each series refers to an element that does not exist in the chart.
                ChartArea1.Name = "Default"
                Chart1.ChartAreas.Add(ChartArea1)
                'Legend1
                Legend1.BackColor = System.Drawing.Color.Transparent
                ' The legend is hidden but still added, because both series name "Default" as
                ' their legend. Its font and auto-fit settings take effect only if Enabled is
                ' switched on later.
                Legend1.Enabled = False
                Legend1.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Bold)
                ' With auto-fit on, the library may shrink the 8.25-point text when the legend
                ' entries do not fit its space. This matters only once the legend is visible.
                Legend1.IsTextAutoFit = True
                Legend1.Name = "Default"
                Chart1.Legends.Add(Legend1)
                'Series1
                Series1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                Series1.ChartArea = "Default"
                ' FromArgb takes alpha first. An alpha of 220 out of 255 is about 86 percent
                ' opaque, so gridlines behind the bars show faintly. The nested CType to Byte
                ' confines each literal to 0..255, and a constant outside that range does not
                ' compile.
                Series1.Color = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer))
                Series1.Legend = "Default"
                ' Series names must be unique within one chart. "Series1" and "Series2" are reused
                ' in every branch only because each branch builds a different Chart instance.
                Series1.Name = "Series1"
                'Series2
                Series2.BorderColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                Series2.ChartArea = "Default"
                ' Series2 uses the same alpha of 220 as Series1 with a different RGB (65, 140,
                ' 240). The two series therefore look equally opaque and differ only in hue, and
                ' both share the border colour above.
                Series2.Color = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(240, Byte), Integer))
                Series2.Legend = "Default"
                Series2.Name = "Series2"
                ' Both series are added after they are fully configured, and the Add order sets
                ' the drawing order, with Series1 first. This method assigns no chart type and no
                ' value members to either series, so both keep the library defaults unless other
                ' code sets them.
                Chart1.Series.Add(Series1)
                Chart1.Series.Add(Series2)

                ' title1 is a form-level Title rather than a local, so every branch restyles and
                ' adds that one object. No branch sets its Text, so whatever text was assigned to
                ' title1 before this call is what the new chart shows.
                title1.Font = New System.Drawing.Font("Trebuchet MS", 14.25!, System.Drawing.FontStyle.Bold)
                ' The three-argument FromArgb is fully opaque. The RGB 26, 59, 105 matches the
                ' series borders, whose alpha of 180 makes them about 71 percent opaque.
                title1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                title1.Name = "Title1"
                ' A shadow alpha of 32 out of 255 is roughly 13 percent black. The offset of 3
                ' draws it three pixels right and down from the title text.
                title1.ShadowColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
                title1.ShadowOffset = 3
                ' The title is added last, after the area and series. An exception raised while
                ' styling the title still leaves a chart whose area and series are in place.
                Chart1.Titles.Add(title1)

            Catch ex As Exception

            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 1-10" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(0).Text Then
            ' This branch is reached for "Percentile: 1-10" or for the caption of
            ' TabControl1.TabPages(0). The condition uses Or, which evaluates both sides, so
            ' TabPages(0) is read even when the first comparison already matched. With no pages in
            ' TabControl1, the condition throws ArgumentOutOfRangeException outside this Try, and
            ' the exception propagates to the caller.
            Try
                ' This branch maps to tab index 0, dataset P1_cDs and field Chart2. The same
                ' pattern holds in every percentile branch: the range starting at 10k+1 uses
                ' TabPages(k), P(k+1)_cDs and Chart(k+2). For 41-50, k = 4 gives TabPages(4),
                ' P5_cDs and Chart6.
                Chart2 = New System.Windows.Forms.DataVisualization.Charting.Chart
                Chart2.Legends.Clear()
                Chart2.Series.Clear()
                Chart2.ChartAreas.Clear()

                ' If P1_cDs has not been filled when the 1-10 view is chosen, this line throws
                ' before the panel is changed. The chart already on screen stays, and Chart2 is
                ' left pointing at a chart that was never shown.
                Chart2.DataSource = GlobalVariable1.P1_cDs.Tables(0).DefaultView
                RemovePanel2Charts(SplitContainer1.Panel2)
                Chart2.Parent = SplitContainer1.Panel2
                Chart2.Dock = DockStyle.Fill

                Dim ChartArea1 As New System.Windows.Forms.DataVisualization.Charting.ChartArea
                Dim Legend1 As New System.Windows.Forms.DataVisualization.Charting.Legend
                Dim Series1 As New System.Windows.Forms.DataVisualization.Charting.Series
                Dim Series2 As New System.Windows.Forms.DataVisualization.Charting.Series
                'ChartArea1
                ChartArea1.Area3DStyle.Enable3D = True
                ChartArea1.Area3DStyle.Inclination = 15
                ChartArea1.Area3DStyle.IsClustered = True
                ChartArea1.Area3DStyle.IsRightAngleAxes = False
                ChartArea1.Area3DStyle.Perspective = 10
                ChartArea1.Area3DStyle.Rotation = 10
                ChartArea1.Area3DStyle.WallWidth = 0
                ChartArea1.Name = "Default"
                Chart2.ChartAreas.Add(ChartArea1)
                'Legend1
                Legend1.BackColor = System.Drawing.Color.Transparent
                Legend1.Enabled = False
                Legend1.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Bold)
                Legend1.IsTextAutoFit = True
                Legend1.Name = "Default"
                Chart2.Legends.Add(Legend1)
                'Series1
                Series1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                Series1.ChartArea = "Default"
                Series1.Color = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer))
                Series1.Legend = "Default"
                Series1.Name = "Series1"
                'Series2
                Series2.BorderColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                Series2.ChartArea = "Default"
                Series2.Color = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(240, Byte), Integer))
                Series2.Legend = "Default"
                Series2.Name = "Series2"
                Chart2.Series.Add(Series1)
                Chart2.Series.Add(Series2)

                title1.Font = New System.Drawing.Font("Trebuchet MS", 14.25!, System.Drawing.FontStyle.Bold)
                title1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                title1.Name = "Title1"
                title1.ShadowColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
                title1.ShadowOffset = 3
                Chart2.Titles.Add(title1)

            Catch ex As Exception

            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 11-20" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(1).Text Then
            ' Trace for "Percentile: 11-20": the first condition fails, and the second fails too
            ' unless TabPages(0) happens to carry this caption. This branch then matches.
            ' Conditions are tested in order, so if two pages ever share a caption, only the
            ' earlier branch can be reached for that text.
            Try
                Chart3 = New System.Windows.Forms.DataVisualization.Charting.Chart
                Chart3.Legends.Clear()
                Chart3.Series.Clear()
                Chart3.ChartAreas.Clear()

                ' The dataset number is one higher than the tab index in the condition
                ' (TabPages(1) maps to P2_cDs) and one lower than the chart number (Chart3).
                ' Keeping all three in step is what ties a tab to its data and its chart.
                Chart3.DataSource = GlobalVariable1.P2_cDs.Tables(0).DefaultView
                RemovePanel2Charts(SplitContainer1.Panel2)
                Chart3.Parent = SplitContainer1.Panel2
                Chart3.Dock = DockStyle.Fill

                Dim ChartArea1 As New System.Windows.Forms.DataVisualization.Charting.ChartArea
                Dim Legend1 As New System.Windows.Forms.DataVisualization.Charting.Legend
                Dim Series1 As New System.Windows.Forms.DataVisualization.Charting.Series
                Dim Series2 As New System.Windows.Forms.DataVisualization.Charting.Series
                'ChartArea1
                ChartArea1.Area3DStyle.Enable3D = True
                ChartArea1.Area3DStyle.Inclination = 15
                ChartArea1.Area3DStyle.IsClustered = True
                ChartArea1.Area3DStyle.IsRightAngleAxes = False
                ChartArea1.Area3DStyle.Perspective = 10
                ChartArea1.Area3DStyle.Rotation = 10
                ChartArea1.Area3DStyle.WallWidth = 0
                ChartArea1.Name = "Default"
                Chart3.ChartAreas.Add(ChartArea1)
                'Legend1
                Legend1.BackColor = System.Drawing.Color.Transparent
                Legend1.Enabled = False
                Legend1.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Bold)
                Legend1.IsTextAutoFit = True
                Legend1.Name = "Default"
                Chart3.Legends.Add(Legend1)
                'Series1
                Series1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                Series1.ChartArea = "Default"
                Series1.Color = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer))
                Series1.Legend = "Default"
                Series1.Name = "Series1"
                'Series2
                Series2.BorderColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                Series2.ChartArea = "Default"
                Series2.Color = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(240, Byte), Integer))
                Series2.Legend = "Default"
                Series2.Name = "Series2"
                Chart3.Series.Add(Series1)
                Chart3.Series.Add(Series2)

                title1.Font = New System.Drawing.Font("Trebuchet MS", 14.25!, System.Drawing.FontStyle.Bold)
                title1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                title1.Name = "Title1"
                title1.ShadowColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
                title1.ShadowOffset = 3
                Chart3.Titles.Add(title1)

            Catch ex As Exception

            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 21-30" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(2).Text Then
            ' Comparisons here are text comparisons under Option Compare Text. A page captioned
            ' "percentile: 21-30" and the combo entry "Percentile: 21-30" therefore both select
            ' this branch.
            Try
                ' This branch uses Chart4 for the page at index 2, fed from P3_cDs.
                Chart4 = New System.Windows.Forms.DataVisualization.Charting.Chart
                Chart4.Legends.Clear()
                Chart4.Series.Clear()
                Chart4.ChartAreas.Clear()

                Chart4.DataSource = GlobalVariable1.P3_cDs.Tables(0).DefaultView
                RemovePanel2Charts(SplitContainer1.Panel2)
                Chart4.Parent = SplitContainer1.Panel2
                Chart4.Dock = DockStyle.Fill

                Dim ChartArea1 As New System.Windows.Forms.DataVisualization.Charting.ChartArea
                Dim Legend1 As New System.Windows.Forms.DataVisualization.Charting.Legend
                Dim Series1 As New System.Windows.Forms.DataVisualization.Charting.Series
                Dim Series2 As New System.Windows.Forms.DataVisualization.Charting.Series
                'ChartArea1
                ChartArea1.Area3DStyle.Enable3D = True
                ChartArea1.Area3DStyle.Inclination = 15
                ChartArea1.Area3DStyle.IsClustered = True
                ChartArea1.Area3DStyle.IsRightAngleAxes = False
                ChartArea1.Area3DStyle.Perspective = 10
                ChartArea1.Area3DStyle.Rotation = 10
                ChartArea1.Area3DStyle.WallWidth = 0
                ChartArea1.Name = "Default"
                Chart4.ChartAreas.Add(ChartArea1)
                'Legend1
                Legend1.BackColor = System.Drawing.Color.Transparent
                Legend1.Enabled = False
                Legend1.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Bold)
                Legend1.IsTextAutoFit = True
                Legend1.Name = "Default"
                Chart4.Legends.Add(Legend1)
                'Series1
                Series1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                Series1.ChartArea = "Default"
                Series1.Color = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer))
                Series1.Legend = "Default"
                Series1.Name = "Series1"
                'Series2
                Series2.BorderColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                Series2.ChartArea = "Default"
                Series2.Color = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(240, Byte), Integer))
                Series2.Legend = "Default"
                Series2.Name = "Series2"
                Chart4.Series.Add(Series1)
                Chart4.Series.Add(Series2)

                title1.Font = New System.Drawing.Font("Trebuchet MS", 14.25!, System.Drawing.FontStyle.Bold)
                title1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                title1.Name = "Title1"
                title1.ShadowColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
                title1.ShadowOffset = 3
                Chart4.Titles.Add(title1)

            Catch ex As Exception

            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 31-40" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(3).Text Then
            ' This branch uses Chart5 with P4_cDs for the page at index 3. Choosing the same entry
            ' twice rebuilds the chart from scratch: a new Chart5 replaces the old one, so view
            ' state such as axis zoom on the earlier instance does not carry over.
            Try
                Chart5 = New System.Windows.Forms.DataVisualization.Charting.Chart
                Chart5.Legends.Clear()
                Chart5.Series.Clear()
                Chart5.ChartAreas.Clear()

                Chart5.DataSource = GlobalVariable1.P4_cDs.Tables(0).DefaultView
                RemovePanel2Charts(SplitContainer1.Panel2)
                Chart5.Parent = SplitContainer1.Panel2
                Chart5.Dock = DockStyle.Fill

                Dim ChartArea1 As New System.Windows.Forms.DataVisualization.Charting.ChartArea
                Dim Legend1 As New System.Windows.Forms.DataVisualization.Charting.Legend
                Dim Series1 As New System.Windows.Forms.DataVisualization.Charting.Series
                Dim Series2 As New System.Windows.Forms.DataVisualization.Charting.Series
                'ChartArea1
                ChartArea1.Area3DStyle.Enable3D = True
                ChartArea1.Area3DStyle.Inclination = 15
                ChartArea1.Area3DStyle.IsClustered = True
                ChartArea1.Area3DStyle.IsRightAngleAxes = False
                ChartArea1.Area3DStyle.Perspective = 10
                ChartArea1.Area3DStyle.Rotation = 10
                ChartArea1.Area3DStyle.WallWidth = 0
                ChartArea1.Name = "Default"
                Chart5.ChartAreas.Add(ChartArea1)
                'Legend1
                Legend1.BackColor = System.Drawing.Color.Transparent
                Legend1.Enabled = False
                Legend1.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Bold)
                Legend1.IsTextAutoFit = True
                Legend1.Name = "Default"
                Chart5.Legends.Add(Legend1)
                'Series1
                Series1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                Series1.ChartArea = "Default"
                Series1.Color = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer))
                Series1.Legend = "Default"
                Series1.Name = "Series1"
                'Series2
                Series2.BorderColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                Series2.ChartArea = "Default"
                Series2.Color = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(240, Byte), Integer))
                Series2.Legend = "Default"
                Series2.Name = "Series2"
                Chart5.Series.Add(Series1)
                Chart5.Series.Add(Series2)

                title1.Font = New System.Drawing.Font("Trebuchet MS", 14.25!, System.Drawing.FontStyle.Bold)
                title1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                title1.Name = "Title1"
                title1.ShadowColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
                title1.ShadowOffset = 3
                Chart5.Titles.Add(title1)

            Catch ex As Exception

            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 41-50" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(4).Text Then
            ' This branch uses Chart6 with P5_cDs for the page at index 4, which is the mapping
            ' traced in the worked example for the 1-10 branch.
            Try
                Chart6 = New System.Windows.Forms.DataVisualization.Charting.Chart
                Chart6.Legends.Clear()
                Chart6.Series.Clear()
                Chart6.ChartAreas.Clear()

                Chart6.DataSource = GlobalVariable1.P5_cDs.Tables(0).DefaultView
                RemovePanel2Charts(SplitContainer1.Panel2)
                Chart6.Parent = SplitContainer1.Panel2
                Chart6.Dock = DockStyle.Fill

                Dim ChartArea1 As New System.Windows.Forms.DataVisualization.Charting.ChartArea
                Dim Legend1 As New System.Windows.Forms.DataVisualization.Charting.Legend
                Dim Series1 As New System.Windows.Forms.DataVisualization.Charting.Series
                Dim Series2 As New System.Windows.Forms.DataVisualization.Charting.Series
                'ChartArea1
                ChartArea1.Area3DStyle.Enable3D = True
                ChartArea1.Area3DStyle.Inclination = 15
                ChartArea1.Area3DStyle.IsClustered = True
                ChartArea1.Area3DStyle.IsRightAngleAxes = False
                ChartArea1.Area3DStyle.Perspective = 10
                ChartArea1.Area3DStyle.Rotation = 10
                ChartArea1.Area3DStyle.WallWidth = 0
                ChartArea1.Name = "Default"
                Chart6.ChartAreas.Add(ChartArea1)
                'Legend1
                Legend1.BackColor = System.Drawing.Color.Transparent
                Legend1.Enabled = False
                Legend1.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Bold)
                Legend1.IsTextAutoFit = True
                Legend1.Name = "Default"
                Chart6.Legends.Add(Legend1)
                'Series1
                Series1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                Series1.ChartArea = "Default"
                Series1.Color = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer))
                Series1.Legend = "Default"
                Series1.Name = "Series1"
                'Series2
                Series2.BorderColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                Series2.ChartArea = "Default"
                Series2.Color = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(240, Byte), Integer))
                Series2.Legend = "Default"
                Series2.Name = "Series2"
                Chart6.Series.Add(Series1)
                Chart6.Series.Add(Series2)

                title1.Font = New System.Drawing.Font("Trebuchet MS", 14.25!, System.Drawing.FontStyle.Bold)
                title1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                title1.Name = "Title1"
                title1.ShadowColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
                title1.ShadowOffset = 3
                Chart6.Titles.Add(title1)

            Catch ex As Exception

            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 51-60" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(5).Text Then
            ' Either the fixed caption or the current caption of page 5 selects Chart7 with
            ' P6_cDs. Renaming that page changes which tab text reaches this branch, while
            ' "Percentile: 51-60" keeps working regardless.
            Try
                Chart7 = New System.Windows.Forms.DataVisualization.Charting.Chart
                Chart7.Legends.Clear()
                Chart7.Series.Clear()
                Chart7.ChartAreas.Clear()

                Chart7.DataSource = GlobalVariable1.P6_cDs.Tables(0).DefaultView
                RemovePanel2Charts(SplitContainer1.Panel2)
                Chart7.Parent = SplitContainer1.Panel2
                Chart7.Dock = DockStyle.Fill

                Dim ChartArea1 As New System.Windows.Forms.DataVisualization.Charting.ChartArea
                Dim Legend1 As New System.Windows.Forms.DataVisualization.Charting.Legend
                Dim Series1 As New System.Windows.Forms.DataVisualization.Charting.Series
                Dim Series2 As New System.Windows.Forms.DataVisualization.Charting.Series
                'ChartArea1
                ChartArea1.Area3DStyle.Enable3D = True
                ChartArea1.Area3DStyle.Inclination = 15
                ChartArea1.Area3DStyle.IsClustered = True
                ChartArea1.Area3DStyle.IsRightAngleAxes = False
                ChartArea1.Area3DStyle.Perspective = 10
                ChartArea1.Area3DStyle.Rotation = 10
                ChartArea1.Area3DStyle.WallWidth = 0
                ChartArea1.Name = "Default"
                Chart7.ChartAreas.Add(ChartArea1)
                'Legend1
                Legend1.BackColor = System.Drawing.Color.Transparent
                Legend1.Enabled = False
                Legend1.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Bold)
                Legend1.IsTextAutoFit = True
                Legend1.Name = "Default"
                Chart7.Legends.Add(Legend1)
                'Series1
                Series1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                Series1.ChartArea = "Default"
                Series1.Color = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer))
                Series1.Legend = "Default"
                Series1.Name = "Series1"
                'Series2
                Series2.BorderColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                Series2.ChartArea = "Default"
                Series2.Color = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(240, Byte), Integer))
                Series2.Legend = "Default"
                Series2.Name = "Series2"
                Chart7.Series.Add(Series1)
                Chart7.Series.Add(Series2)

                title1.Font = New System.Drawing.Font("Trebuchet MS", 14.25!, System.Drawing.FontStyle.Bold)
                title1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                title1.Name = "Title1"
                title1.ShadowColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
                title1.ShadowOffset = 3
                Chart7.Titles.Add(title1)

            Catch ex As Exception

            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 61-70" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(6).Text Then
            ' This branch uses Chart8 with P7_cDs for the page at index 6. The Catch below
            ' discards the exception, so a failure here shows up only as an unchanged or partly
            ' built chart in the panel.
            Try
                Chart8 = New System.Windows.Forms.DataVisualization.Charting.Chart
                Chart8.Legends.Clear()
                Chart8.Series.Clear()
                Chart8.ChartAreas.Clear()

                Chart8.DataSource = GlobalVariable1.P7_cDs.Tables(0).DefaultView
                RemovePanel2Charts(SplitContainer1.Panel2)
                Chart8.Parent = SplitContainer1.Panel2
                Chart8.Dock = DockStyle.Fill

                Dim ChartArea1 As New System.Windows.Forms.DataVisualization.Charting.ChartArea
                Dim Legend1 As New System.Windows.Forms.DataVisualization.Charting.Legend
                Dim Series1 As New System.Windows.Forms.DataVisualization.Charting.Series
                Dim Series2 As New System.Windows.Forms.DataVisualization.Charting.Series
                'ChartArea1
                ChartArea1.Area3DStyle.Enable3D = True
                ChartArea1.Area3DStyle.Inclination = 15
                ChartArea1.Area3DStyle.IsClustered = True
                ChartArea1.Area3DStyle.IsRightAngleAxes = False
                ChartArea1.Area3DStyle.Perspective = 10
                ChartArea1.Area3DStyle.Rotation = 10
                ChartArea1.Area3DStyle.WallWidth = 0
                ChartArea1.Name = "Default"
                Chart8.ChartAreas.Add(ChartArea1)
                'Legend1
                Legend1.BackColor = System.Drawing.Color.Transparent
                Legend1.Enabled = False
                Legend1.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Bold)
                Legend1.IsTextAutoFit = True
                Legend1.Name = "Default"
                Chart8.Legends.Add(Legend1)
                'Series1
                Series1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                Series1.ChartArea = "Default"
                Series1.Color = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer))
                Series1.Legend = "Default"
                Series1.Name = "Series1"
                'Series2
                Series2.BorderColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                Series2.ChartArea = "Default"
                Series2.Color = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(240, Byte), Integer))
                Series2.Legend = "Default"
                Series2.Name = "Series2"
                Chart8.Series.Add(Series1)
                Chart8.Series.Add(Series2)

                title1.Font = New System.Drawing.Font("Trebuchet MS", 14.25!, System.Drawing.FontStyle.Bold)
                title1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                title1.Name = "Title1"
                title1.ShadowColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
                title1.ShadowOffset = 3
                Chart8.Titles.Add(title1)

            Catch ex As Exception

            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 71-80" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(7).Text Then
            ' This branch uses Chart9 with P8_cDs for the page at index 7.
            Try
                Chart9 = New System.Windows.Forms.DataVisualization.Charting.Chart
                Chart9.Legends.Clear()
                Chart9.Series.Clear()
                Chart9.ChartAreas.Clear()

                Chart9.DataSource = GlobalVariable1.P8_cDs.Tables(0).DefaultView
                RemovePanel2Charts(SplitContainer1.Panel2)
                Chart9.Parent = SplitContainer1.Panel2
                Chart9.Dock = DockStyle.Fill

                Dim ChartArea1 As New System.Windows.Forms.DataVisualization.Charting.ChartArea
                Dim Legend1 As New System.Windows.Forms.DataVisualization.Charting.Legend
                Dim Series1 As New System.Windows.Forms.DataVisualization.Charting.Series
                Dim Series2 As New System.Windows.Forms.DataVisualization.Charting.Series
                'ChartArea1
                ChartArea1.Area3DStyle.Enable3D = True
                ChartArea1.Area3DStyle.Inclination = 15
                ChartArea1.Area3DStyle.IsClustered = True
                ChartArea1.Area3DStyle.IsRightAngleAxes = False
                ChartArea1.Area3DStyle.Perspective = 10
                ChartArea1.Area3DStyle.Rotation = 10
                ChartArea1.Area3DStyle.WallWidth = 0
                ChartArea1.Name = "Default"
                Chart9.ChartAreas.Add(ChartArea1)
                'Legend1
                Legend1.BackColor = System.Drawing.Color.Transparent
                Legend1.Enabled = False
                Legend1.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Bold)
                Legend1.IsTextAutoFit = True
                Legend1.Name = "Default"
                Chart9.Legends.Add(Legend1)
                'Series1
                Series1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                Series1.ChartArea = "Default"
                Series1.Color = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer))
                Series1.Legend = "Default"
                Series1.Name = "Series1"
                'Series2
                Series2.BorderColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                Series2.ChartArea = "Default"
                Series2.Color = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(240, Byte), Integer))
                Series2.Legend = "Default"
                Series2.Name = "Series2"
                Chart9.Series.Add(Series1)
                Chart9.Series.Add(Series2)

                title1.Font = New System.Drawing.Font("Trebuchet MS", 14.25!, System.Drawing.FontStyle.Bold)
                title1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                title1.Name = "Title1"
                title1.ShadowColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
                title1.ShadowOffset = 3
                Chart9.Titles.Add(title1)

            Catch ex As Exception

            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 81-90" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(8).Text Then
            ' This branch uses Chart10 with P9_cDs for the page at index 8. Reaching this
            ' condition means that pages 0 through 7 have already been read by the earlier
            ' conditions.
            Try
                Chart10 = New System.Windows.Forms.DataVisualization.Charting.Chart
                Chart10.Legends.Clear()
                Chart10.Series.Clear()
                Chart10.ChartAreas.Clear()

                Chart10.DataSource = GlobalVariable1.P9_cDs.Tables(0).DefaultView
                RemovePanel2Charts(SplitContainer1.Panel2)
                Chart10.Parent = SplitContainer1.Panel2
                Chart10.Dock = DockStyle.Fill

                Dim ChartArea1 As New System.Windows.Forms.DataVisualization.Charting.ChartArea
                Dim Legend1 As New System.Windows.Forms.DataVisualization.Charting.Legend
                Dim Series1 As New System.Windows.Forms.DataVisualization.Charting.Series
                Dim Series2 As New System.Windows.Forms.DataVisualization.Charting.Series
                'ChartArea1
                ChartArea1.Area3DStyle.Enable3D = True
                ChartArea1.Area3DStyle.Inclination = 15
                ChartArea1.Area3DStyle.IsClustered = True
                ChartArea1.Area3DStyle.IsRightAngleAxes = False
                ChartArea1.Area3DStyle.Perspective = 10
                ChartArea1.Area3DStyle.Rotation = 10
                ChartArea1.Area3DStyle.WallWidth = 0
                ChartArea1.Name = "Default"
                Chart10.ChartAreas.Add(ChartArea1)
                'Legend1
                Legend1.BackColor = System.Drawing.Color.Transparent
                Legend1.Enabled = False
                Legend1.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Bold)
                Legend1.IsTextAutoFit = True
                Legend1.Name = "Default"
                Chart10.Legends.Add(Legend1)
                'Series1
                Series1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                Series1.ChartArea = "Default"
                Series1.Color = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer))
                Series1.Legend = "Default"
                Series1.Name = "Series1"
                'Series2
                Series2.BorderColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                Series2.ChartArea = "Default"
                Series2.Color = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(240, Byte), Integer))
                Series2.Legend = "Default"
                Series2.Name = "Series2"
                Chart10.Series.Add(Series1)
                Chart10.Series.Add(Series2)

                title1.Font = New System.Drawing.Font("Trebuchet MS", 14.25!, System.Drawing.FontStyle.Bold)
                title1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                title1.Name = "Title1"
                title1.ShadowColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
                title1.ShadowOffset = 3
                Chart10.Titles.Add(title1)

            Catch ex As Exception

            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 91-100" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(9).Text Then
            ' This branch uses Chart11 for the page at index 9, so TabControl1 needs at least ten
            ' pages. With fewer pages, this condition throws for any selection that gets this far,
            ' including "Percentile: 91-100" itself.
            Try
                Chart11 = New System.Windows.Forms.DataVisualization.Charting.Chart
                Chart11.Legends.Clear()
                Chart11.Series.Clear()
                Chart11.ChartAreas.Clear()

                ' P10_cDs follows the same pattern as the other percentile datasets: 91 = 10 x 9 +
                ' 1 gives k = 9, so the chart is Chart11 and the dataset is P(k+1).
                Chart11.DataSource = GlobalVariable1.P10_cDs.Tables(0).DefaultView
                RemovePanel2Charts(SplitContainer1.Panel2)
                Chart11.Parent = SplitContainer1.Panel2
                Chart11.Dock = DockStyle.Fill

                Dim ChartArea1 As New System.Windows.Forms.DataVisualization.Charting.ChartArea
                Dim Legend1 As New System.Windows.Forms.DataVisualization.Charting.Legend
                Dim Series1 As New System.Windows.Forms.DataVisualization.Charting.Series
                Dim Series2 As New System.Windows.Forms.DataVisualization.Charting.Series
                'ChartArea1
                ChartArea1.Area3DStyle.Enable3D = True
                ChartArea1.Area3DStyle.Inclination = 15
                ChartArea1.Area3DStyle.IsClustered = True
                ChartArea1.Area3DStyle.IsRightAngleAxes = False
                ChartArea1.Area3DStyle.Perspective = 10
                ChartArea1.Area3DStyle.Rotation = 10
                ChartArea1.Area3DStyle.WallWidth = 0
                ChartArea1.Name = "Default"
                Chart11.ChartAreas.Add(ChartArea1)
                'Legend1
                Legend1.BackColor = System.Drawing.Color.Transparent
                Legend1.Enabled = False
                Legend1.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Bold)
                Legend1.IsTextAutoFit = True
                Legend1.Name = "Default"
                Chart11.Legends.Add(Legend1)
                'Series1
                Series1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                Series1.ChartArea = "Default"
                Series1.Color = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer))
                Series1.Legend = "Default"
                Series1.Name = "Series1"
                'Series2
                Series2.BorderColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                Series2.ChartArea = "Default"
                Series2.Color = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(240, Byte), Integer))
                Series2.Legend = "Default"
                Series2.Name = "Series2"
                Chart11.Series.Add(Series1)
                Chart11.Series.Add(Series2)

                title1.Font = New System.Drawing.Font("Trebuchet MS", 14.25!, System.Drawing.FontStyle.Bold)
                title1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                title1.Name = "Title1"
                title1.ShadowColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
                title1.ShadowOffset = 3
                Chart11.Titles.Add(title1)

            Catch ex As Exception

            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Statistics" Then
            ' Statistics has no tab-page alternative and is tested last. Reaching it means every
            ' earlier condition has been evaluated, including the reads of TabPages(0) through
            ' TabPages(9). With fewer than ten pages, one of those reads throws before this branch
            ' is ever considered.
            Try
                ' This branch uses Chart12 bound to PercS_cDs. The styling below is identical to
                ' the percentile charts, so the statistics view differs from them only in its
                ' data.
                Chart12 = New System.Windows.Forms.DataVisualization.Charting.Chart
                Chart12.Legends.Clear()
                Chart12.Series.Clear()
                Chart12.ChartAreas.Clear()

                Chart12.DataSource = GlobalVariable1.PercS_cDs.Tables(0).DefaultView
                RemovePanel2Charts(SplitContainer1.Panel2)
                Chart12.Parent = SplitContainer1.Panel2
                Chart12.Dock = DockStyle.Fill

                Dim ChartArea1 As New System.Windows.Forms.DataVisualization.Charting.ChartArea
                Dim Legend1 As New System.Windows.Forms.DataVisualization.Charting.Legend
                Dim Series1 As New System.Windows.Forms.DataVisualization.Charting.Series
                Dim Series2 As New System.Windows.Forms.DataVisualization.Charting.Series
                'ChartArea1
                ChartArea1.Area3DStyle.Enable3D = True
                ChartArea1.Area3DStyle.Inclination = 15
                ChartArea1.Area3DStyle.IsClustered = True
                ChartArea1.Area3DStyle.IsRightAngleAxes = False
                ChartArea1.Area3DStyle.Perspective = 10
                ChartArea1.Area3DStyle.Rotation = 10
                ChartArea1.Area3DStyle.WallWidth = 0
                ChartArea1.Name = "Default"
                Chart12.ChartAreas.Add(ChartArea1)
                'Legend1
                Legend1.BackColor = System.Drawing.Color.Transparent
                Legend1.Enabled = False
                Legend1.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Bold)
                Legend1.IsTextAutoFit = True
                Legend1.Name = "Default"
                Chart12.Legends.Add(Legend1)
                'Series1
                Series1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                Series1.ChartArea = "Default"
                Series1.Color = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer))
                Series1.Legend = "Default"
                Series1.Name = "Series1"
                'Series2
                Series2.BorderColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                Series2.ChartArea = "Default"
                Series2.Color = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(240, Byte), Integer))
                Series2.Legend = "Default"
                Series2.Name = "Series2"
                Chart12.Series.Add(Series1)
                Chart12.Series.Add(Series2)

                title1.Font = New System.Drawing.Font("Trebuchet MS", 14.25!, System.Drawing.FontStyle.Bold)
                title1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                title1.Name = "Title1"
                title1.ShadowColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
                title1.ShadowOffset = 3
                ' This is the last branch. When no condition matches the selected text, the method
                ' ends without touching the panel, and the chart from the previous call stays
                ' displayed.
                Chart12.Titles.Add(title1)

            Catch ex As Exception

            End Try
        End If

    End Sub


End Class

' Builds a fresh 3D chart for the view chosen in Cbo_LoadTab and docks it so it fills the second
' panel of SplitContainer1. ChartInitialize compares the selected item's text against six labels.
' Each match creates a new chart in its own form field and binds it to the first table of a
' matching DataSet on GlobalVariable1. It then calls RemovePanel2Charts on the panel, attaches the
' chart, and adds one chart area, one hidden legend, two styled series and the form's shared
' title1. Option Compare Text makes these label comparisons ignore case, so "quarter-1" selects
' the same branch as "Quarter-1".
Option Compare Text

Partial Public Class Frm_Quarterly_Analysis_Result
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes no arguments and returns nothing; its only effects are on the form's chart fields, the
    ''' panel and title1. Cbo_LoadTab must have a selected item, because SelectedItem.ToString() is
    ''' evaluated outside every Try, and a Nothing selection raises NullReferenceException to the
    ''' caller. A label that matches none of the six cases falls through every branch and leaves the
    ''' panel as it was. The six branches repeat the same styling line for line, so a change to
    ''' sizes, colours or element names has to be made in each of them.
    ''' </summary>
    Public Sub ChartInitialize()

        ' SelectedItem.ToString() is evaluated again for each ElseIf test, so a selection such as
        ' "Statistics" is read six times before its branch runs.
        If Cbo_LoadTab.SelectedItem.ToString() = "All" Then
            ' The Catch shows the message of any exception in this branch in a message box. Steps
            ' already done stay in effect, so a chart can be left half built, for example attached
            ' to the panel with no series or title.
            Try
                ' Each run of this branch puts a new Chart in the Chart1 field, and the field no
                ' longer refers to any earlier chart.
                Me.Chart1 = New DataVisualization.Charting.Chart
                ' Clearing legends and series on the new chart leaves only the elements added
                ' further down.
                Me.Chart1.Legends.Clear()
                Me.Chart1.Series.Clear()
                ' The chart is bound to the default view of the first table in Qty5_cDs. If that
                ' DataSet is Nothing or has no tables, the exception is raised here, before
                ' RemovePanel2Charts runs. The chart already in the panel therefore stays on
                ' screen, and the Catch shows the message.
                Chart1.DataSource = GlobalVariable1.Qty5_cDs.Tables(0).DefaultView
                ' RemovePanel2Charts gets the panel before the new chart is given that panel as
                ' parent, so anything it does to the panel's controls happens before this chart
                ' joins them.
                RemovePanel2Charts(SplitContainer1.Panel2)
                ' Setting Parent adds the chart to the panel's controls. Dock Fill then sizes it
                ' to the whole panel and keeps it that size when the splitter or the form is
                ' resized.
                Chart1.Parent = Me.SplitContainer1.Panel2
                Chart1.Dock = DockStyle.Fill
                Dim ChartArea1 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea
                Dim Legend1 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend
                Dim Series1 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series
                Dim Series2 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series
                ' Inclination 15 tilts the 3D view by that many degrees and Rotation 10 turns it
                ' by that many. IsClustered True draws the two series side by side in one row
                ' rather than one behind the other.
                ChartArea1.Area3DStyle.Enable3D = True
                ChartArea1.Area3DStyle.Inclination = 15
                ChartArea1.Area3DStyle.IsClustered = True
                ' Perspective only takes effect when IsRightAngleAxes is False, so this line and
                ' the Perspective of 10 below go together; setting this True would flatten the
                ' view to right-angle axes.
                ChartArea1.Area3DStyle.IsRightAngleAxes = False
                ChartArea1.Area3DStyle.Perspective = 10
                ChartArea1.Area3DStyle.Rotation = 10
                ChartArea1.Area3DStyle.WallWidth = 0
                ' Series1.ChartArea and Series2.ChartArea refer to the area by this name. Renaming
                ' it without renaming those references leaves the series pointing at an area that
                ' is not in the chart.
                ChartArea1.Name = "Default"
                Chart1.ChartAreas.Add(ChartArea1)
                Legend1.BackColor = System.Drawing.Color.Transparent
                ' Both series name this legend, but Enabled False keeps it from being drawn. Its
                ' font, transparency and auto-fit settings only show once it is enabled.
                Legend1.Enabled = False
                ' The ! suffix makes 8.25 a Single, the type the Font constructor takes for its
                ' size, which is measured here in points.
                Legend1.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Bold)
                Legend1.IsTextAutoFit = True
                ' Series1.Legend and Series2.Legend match this name, just as their ChartArea
                ' matches the area's name.
                Legend1.Name = "Default"
                Chart1.Legends.Add(Legend1)
                ' FromArgb with four values takes alpha, red, green, blue, each 0 to 255. The
                ' inner CType to Byte raises OverflowException for anything outside that range.
                ' Inside this Try, that exception would end the branch with a message. Alpha 180 gives a border
                ' about 71% opaque (180 / 255).
                Series1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                Series1.ChartArea = "Default"
                ' Alpha 220 makes the fill about 86% opaque (220 / 255), a little more solid than
                ' the 180 border set just above.
                Series1.Color = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer))
                Series1.Legend = "Default"
                Series1.Name = "Series1"
                ' Series2 takes the same border as Series1, and only its fill colour differs.
                Series2.BorderColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                Series2.ChartArea = "Default"
                Series2.Color = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(240, Byte), Integer))
                Series2.Legend = "Default"
                Series2.Name = "Series2"
                ' Series are added in this order, so Series1 sits at index 0 and Series2 at index
                ' 1 of Chart1.Series.
                Chart1.Series.Add(Series1)
                Chart1.Series.Add(Series2)
                ' title1 is not declared in this method. It is a member of the form, so the same
                ' Title object is restyled on every call and added to whichever chart the branch
                ' builds. Its Text is not set anywhere in this method.
                title1.Font = New System.Drawing.Font("Trebuchet MS", 14.25!, System.Drawing.FontStyle.Bold)
                ' FromArgb with three values gives a fully opaque colour with alpha 255, unlike
                ' the four-value calls above, which set alpha themselves.
                title1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                title1.Name = "Title1"
                ' Alpha 32 gives a faint shadow, about 13% opaque (32 / 255). ShadowOffset 3 moves
                ' it 3 pixels away from the text.
                title1.ShadowColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
                title1.ShadowOffset = 3
                Chart1.Titles.Add(title1)
            Catch ex As Exception
                ' Only ex.Message is shown, without the exception type or stack, and the method
                ' then returns normally to its caller.
                MessageBox.Show(ex.Message)
            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Quarter-1" Then
            ' This branch builds Chart2, not Chart1, because each label maps to the next chart
            ' field: "Quarter-1" uses Chart2 with Qty1_cDs, and "Quarter-2" uses Chart3 with
            ' Qty2_cDs. The Catch below handles a failure the same way as in the first branch.
            Try
                Me.Chart2 = New DataVisualization.Charting.Chart
                Me.Chart2.Legends.Clear()
                Me.Chart2.Series.Clear()
                ' This branch also clears ChartAreas before adding the area named "Default", so
                ' the chart ends up with exactly one area.
                Me.Chart2.ChartAreas.Clear()
                ' Qty1_cDs is read the same way as Qty5_cDs in the first branch. A missing DataSet
                ' or one with no tables fails here, before the panel is touched.
                Chart2.DataSource = GlobalVariable1.Qty1_cDs.Tables(0).DefaultView
                RemovePanel2Charts(SplitContainer1.Panel2)
                ' Chart2 is parented only after RemovePanel2Charts has run, the same order as the
                ' first branch.
                Chart2.Parent = Me.SplitContainer1.Panel2
                Chart2.Dock = DockStyle.Fill
                Dim ChartArea1 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea
                Dim Legend1 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend
                Dim Series1 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series
                Dim Series2 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series
                ChartArea1.Area3DStyle.Enable3D = True
                ChartArea1.Area3DStyle.Inclination = 15
                ChartArea1.Area3DStyle.IsClustered = True
                ChartArea1.Area3DStyle.IsRightAngleAxes = False
                ChartArea1.Area3DStyle.Perspective = 10
                ChartArea1.Area3DStyle.Rotation = 10
                ChartArea1.Area3DStyle.WallWidth = 0
                ChartArea1.Name = "Default"
                ' Only one area is ever added, and every series in this chart is drawn in it.
                Chart2.ChartAreas.Add(ChartArea1)
                Legend1.BackColor = System.Drawing.Color.Transparent
                Legend1.Enabled = False
                Legend1.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Bold)
                Legend1.IsTextAutoFit = True
                Legend1.Name = "Default"
                Chart2.Legends.Add(Legend1)
                ' The border and fill colours match the first branch, so every label gets the same
                ' look; only the chart field and the data source change.
                Series1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                Series1.ChartArea = "Default"
                Series1.Color = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer))
                Series1.Legend = "Default"
                Series1.Name = "Series1"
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
                ' Chart2.Titles receives the same title1 object that the other branches add to
                ' their charts.
                Chart2.Titles.Add(title1)
            Catch ex As Exception
                ' Failure handling matches the other branches: the message box is shown and
                ' whatever was built before the failing step stays as it is.
                MessageBox.Show(ex.Message)
            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Quarter-2" Then
            ' "Quarter-2" builds Chart3 from Qty2_cDs, with the same steps in the same order as
            ' the Quarter-1 branch.
            Try
                Me.Chart3 = New DataVisualization.Charting.Chart
                Me.Chart3.Legends.Clear()
                Me.Chart3.Series.Clear()
                Me.Chart3.ChartAreas.Clear()
                ' If Qty2_cDs is Nothing or holds no tables, this line throws first, and the chart
                ' already in the panel is left in place.
                Chart3.DataSource = GlobalVariable1.Qty2_cDs.Tables(0).DefaultView
                RemovePanel2Charts(SplitContainer1.Panel2)
                ' Parenting and Dock Fill make Chart3 cover the whole panel, as in the branches
                ' above.
                Chart3.Parent = Me.SplitContainer1.Panel2
                Chart3.Dock = DockStyle.Fill
                Dim ChartArea1 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea
                Dim Legend1 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend
                Dim Series1 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series
                Dim Series2 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series
                ChartArea1.Area3DStyle.Enable3D = True
                ChartArea1.Area3DStyle.Inclination = 15
                ChartArea1.Area3DStyle.IsClustered = True
                ChartArea1.Area3DStyle.IsRightAngleAxes = False
                ChartArea1.Area3DStyle.Perspective = 10
                ChartArea1.Area3DStyle.Rotation = 10
                ChartArea1.Area3DStyle.WallWidth = 0
                ChartArea1.Name = "Default"
                Chart3.ChartAreas.Add(ChartArea1)
                Legend1.BackColor = System.Drawing.Color.Transparent
                Legend1.Enabled = False
                Legend1.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Bold)
                Legend1.IsTextAutoFit = True
                Legend1.Name = "Default"
                Chart3.Legends.Add(Legend1)
                Series1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                Series1.ChartArea = "Default"
                Series1.Color = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer))
                Series1.Legend = "Default"
                Series1.Name = "Series1"
                Series2.BorderColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                Series2.ChartArea = "Default"
                Series2.Color = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(240, Byte), Integer))
                Series2.Legend = "Default"
                Series2.Name = "Series2"
                ' Series order again gives Series1 index 0 and Series2 index 1.
                Chart3.Series.Add(Series1)
                Chart3.Series.Add(Series2)
                title1.Font = New System.Drawing.Font("Trebuchet MS", 14.25!, System.Drawing.FontStyle.Bold)
                title1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                title1.Name = "Title1"
                title1.ShadowColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
                title1.ShadowOffset = 3
                ' The shared title1 is added here too, carrying the style just set on it.
                Chart3.Titles.Add(title1)
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Quarter-3" Then
            ' "Quarter-3" builds Chart4 from Qty3_cDs, one chart number above the quarter number,
            ' as in the two branches before it.
            Try
                Me.Chart4 = New DataVisualization.Charting.Chart
                Me.Chart4.Legends.Clear()
                Me.Chart4.Series.Clear()
                Me.Chart4.ChartAreas.Clear()
                ' The data binding comes before RemovePanel2Charts, so a failing DataSet leaves
                ' the previous chart showing.
                Chart4.DataSource = GlobalVariable1.Qty3_cDs.Tables(0).DefaultView
                RemovePanel2Charts(SplitContainer1.Panel2)
                Chart4.Parent = Me.SplitContainer1.Panel2
                ' Dock Fill keeps Chart4 matched to the panel's size.
                Chart4.Dock = DockStyle.Fill
                Dim ChartArea1 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea
                Dim Legend1 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend
                Dim Series1 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series
                Dim Series2 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series
                ChartArea1.Area3DStyle.Enable3D = True
                ChartArea1.Area3DStyle.Inclination = 15
                ChartArea1.Area3DStyle.IsClustered = True
                ChartArea1.Area3DStyle.IsRightAngleAxes = False
                ChartArea1.Area3DStyle.Perspective = 10
                ChartArea1.Area3DStyle.Rotation = 10
                ChartArea1.Area3DStyle.WallWidth = 0
                ' "Default" here must stay equal to the ChartArea names given to both series
                ' below.
                ChartArea1.Name = "Default"
                Chart4.ChartAreas.Add(ChartArea1)
                Legend1.BackColor = System.Drawing.Color.Transparent
                Legend1.Enabled = False
                Legend1.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Bold)
                Legend1.IsTextAutoFit = True
                Legend1.Name = "Default"
                Chart4.Legends.Add(Legend1)
                Series1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                Series1.ChartArea = "Default"
                Series1.Color = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer))
                Series1.Legend = "Default"
                Series1.Name = "Series1"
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
                ' title1 is added to Chart4 as it was to the earlier charts.
                Chart4.Titles.Add(title1)
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Quarter-4" Then
            ' "Quarter-4" builds Chart5 from Qty4_cDs, following the same sequence as the other
            ' quarter branches.
            Try
                Me.Chart5 = New DataVisualization.Charting.Chart
                Me.Chart5.Legends.Clear()
                Me.Chart5.Series.Clear()
                Me.Chart5.ChartAreas.Clear()
                ' A missing or table-less Qty4_cDs throws here, and the Catch reports it before
                ' the panel changes.
                Chart5.DataSource = GlobalVariable1.Qty4_cDs.Tables(0).DefaultView
                RemovePanel2Charts(SplitContainer1.Panel2)
                Chart5.Parent = Me.SplitContainer1.Panel2
                Chart5.Dock = DockStyle.Fill
                Dim ChartArea1 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea
                Dim Legend1 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend
                Dim Series1 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series
                Dim Series2 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series
                ChartArea1.Area3DStyle.Enable3D = True
                ChartArea1.Area3DStyle.Inclination = 15
                ChartArea1.Area3DStyle.IsClustered = True
                ChartArea1.Area3DStyle.IsRightAngleAxes = False
                ChartArea1.Area3DStyle.Perspective = 10
                ChartArea1.Area3DStyle.Rotation = 10
                ChartArea1.Area3DStyle.WallWidth = 0
                ChartArea1.Name = "Default"
                ' The single area named "Default" is where both series below are drawn.
                Chart5.ChartAreas.Add(ChartArea1)
                Legend1.BackColor = System.Drawing.Color.Transparent
                Legend1.Enabled = False
                Legend1.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Bold)
                Legend1.IsTextAutoFit = True
                Legend1.Name = "Default"
                Chart5.Legends.Add(Legend1)
                Series1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                Series1.ChartArea = "Default"
                Series1.Color = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer))
                Series1.Legend = "Default"
                Series1.Name = "Series1"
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
                ' The shared title1 is added to Chart5, restyled with the same values as in every
                ' branch.
                Chart5.Titles.Add(title1)
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Statistics" Then
            ' "Statistics" builds Chart6 from QtyS_cDs and is the last label tested, so any other
            ' selection runs none of these branches.
            Try
                Me.Chart6 = New DataVisualization.Charting.Chart
                Me.Chart6.Legends.Clear()
                Me.Chart6.Series.Clear()
                Me.Chart6.ChartAreas.Clear()
                ' QtyS_cDs is bound like the other DataSets, through the default view of its first
                ' table.
                Chart6.DataSource = GlobalVariable1.QtyS_cDs.Tables(0).DefaultView
                ' The panel is passed to RemovePanel2Charts only after the binding has succeeded.
                RemovePanel2Charts(SplitContainer1.Panel2)
                Chart6.Parent = Me.SplitContainer1.Panel2
                Chart6.Dock = DockStyle.Fill
                Dim ChartArea1 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea
                Dim Legend1 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend
                Dim Series1 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series
                Dim Series2 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series
                ChartArea1.Area3DStyle.Enable3D = True
                ChartArea1.Area3DStyle.Inclination = 15
                ChartArea1.Area3DStyle.IsClustered = True
                ChartArea1.Area3DStyle.IsRightAngleAxes = False
                ChartArea1.Area3DStyle.Perspective = 10
                ChartArea1.Area3DStyle.Rotation = 10
                ChartArea1.Area3DStyle.WallWidth = 0
                ChartArea1.Name = "Default"
                Chart6.ChartAreas.Add(ChartArea1)
                Legend1.BackColor = System.Drawing.Color.Transparent
                Legend1.Enabled = False
                Legend1.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Bold)
                Legend1.IsTextAutoFit = True
                Legend1.Name = "Default"
                Chart6.Legends.Add(Legend1)
                Series1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                Series1.ChartArea = "Default"
                Series1.Color = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer))
                Series1.Legend = "Default"
                Series1.Name = "Series1"
                Series2.BorderColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                Series2.ChartArea = "Default"
                Series2.Color = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(240, Byte), Integer))
                Series2.Legend = "Default"
                Series2.Name = "Series2"
                Chart6.Series.Add(Series1)
                ' Series1 is added before Series2, giving the same index order as in every other
                ' chart.
                Chart6.Series.Add(Series2)
                title1.Font = New System.Drawing.Font("Trebuchet MS", 14.25!, System.Drawing.FontStyle.Bold)
                title1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                title1.Name = "Title1"
                title1.ShadowColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
                title1.ShadowOffset = 3
                ' title1 goes onto Chart6, so the same Title object has now been added by
                ' whichever branch ran most recently.
                Chart6.Titles.Add(title1)
            Catch ex As Exception
                ' As in the other branches, only ex.Message is shown, and steps already done
                ' remain in effect.
                MessageBox.Show(ex.Message)
            End Try
        End If
    End Sub

End Class

' Builds a 3D chart for the entry selected in Cbo_LoadTab and shows it in the right-hand panel of
' SplitContainer1. The selected text picks one chart field and one data set: Cluster-All uses
' Chart1 with Ds, Cluster-1 to Cluster-9 use Chart2 to Chart10 with C1_cDs to C9_cDs, and
' Statistics uses Chart11 with CS_cDs. Each branch creates a new chart, binds it to the first
' table's default view, calls RemovePanel2Charts on the panel and docks the chart into it. It then
' adds one area, one hidden legend, two series and the shared title1 object.
Option Compare Text
Imports System.Data.SqlClient
Imports WINCER_TA
Imports WINCER_STV
Imports WINCER_PF.CppTable
Imports System.Windows.Forms.DataVisualization
Imports System.Windows.Forms.DataVisualization.Charting
Partial Public Class Frm_ClusterAnalysisResult

#Region "ChartInitialize"
    '========================================
    'Initialize chart
    '========================================
    Public Sub ChartInitialize()
        ' An item must be selected, because SelectedItem.ToString runs before any Try in this
        ' method. Option Compare Text makes these tests ignore letter case, so "cluster-all" also
        ' matches. Only the first matching branch runs. Text that matches none of the eleven
        ' leaves the panel and every chart field as they were. Example: selecting Cluster-3 fails
        ' the first three tests and builds Chart4 from C3_cDs.
        If Cbo_LoadTab.SelectedItem.ToString = "Cluster-All" Then
            ' Any exception below goes to the Catch, which shows its message and ends the branch. A failure
            ' before Parent is set leaves nothing on screen. A later failure leaves a chart that
            ' has only the steps done so far, filling the panel.
            Try
                ' A new Chart is made on every call and stored in Chart1, replacing the object
                ' Chart1 referred to, so no area, series or title from an earlier build carries
                ' over.
                Chart1 = New Chart
                Chart1.Legends.Clear()
                Chart1.Series.Clear()
                ' Only the default view of the first table is bound. If Ds holds no tables, the
                ' Tables(0) lookup throws here. Neither series sets X or Y value members below, so
                ' this binding alone puts no points on the chart.
                Chart1.DataSource = Ds.Tables(0).DefaultView
                ' This call comes before the new chart gets its parent, so whatever it does to the
                ' panel's controls happens while Chart1 is not yet one of them.
                RemovePanel2Charts(SplitContainer1.Panel2)
                Chart1.Parent = Me.SplitContainer1.Panel2
                ' Fill docking sizes the chart to the panel and keeps it matched to the panel when
                ' the splitter moves or the form is resized.
                Chart1.Dock = DockStyle.Fill
                ' These four objects are local, so once they are added the chart holds the only
                ' references to them.
                Dim SelfChartArea As New ChartArea()
                Dim SelfLegend As New Legend()
                Dim SelfSeriesTotal As New Series()
                Dim SelfSeriesKLTN As New Series()
                ' Inclination and Rotation are angles in degrees, so the plot is tilted 15 degrees
                ' and turned 10 degrees from a flat front view.
                SelfChartArea.Area3DStyle.[Enable3D] = True
                SelfChartArea.Area3DStyle.Inclination = 15
                SelfChartArea.Area3DStyle.IsClustered = True
                ' The Perspective value below takes effect only because IsRightAngleAxes is False.
                ' With right-angle axes the library ignores Perspective.
                SelfChartArea.Area3DStyle.IsRightAngleAxes = False
                SelfChartArea.Area3DStyle.Perspective = 10
                SelfChartArea.Area3DStyle.Rotation = 10
                ' A wall width of 0 draws the back and side walls of the 3D area with no
                ' thickness.
                SelfChartArea.Area3DStyle.WallWidth = 0
                ' Both series find this area by the string "Default". Renaming the area means
                ' changing their ChartArea values to match.
                SelfChartArea.Name = "Default"
                Chart1.ChartAreas.Add(SelfChartArea)
                SelfLegend.BackColor = Color.Transparent
                ' The legend is added but not drawn. It still carries the name "Default" that both
                ' series name through their Legend property, so adding it keeps that name
                ' resolvable in the chart.
                SelfLegend.Enabled = False
                SelfLegend.Font = New Font("Trebuchet MS", 8.25!, FontStyle.Bold)
                SelfLegend.IsTextAutoFit = True
                SelfLegend.Name = "Default"
                Chart1.Legends.Add(SelfLegend)
                ' Colours here are alpha, red, green, blue. An alpha of 180 out of 255 makes the
                ' border about 71 percent opaque, and the fill alpha of 220 makes the fill about
                ' 86 percent opaque.
                SelfSeriesTotal.BorderColor = Color.FromArgb(180, 26, 59, 105)
                SelfSeriesTotal.ChartArea = "Default"
                SelfSeriesTotal.Color = Color.FromArgb(220, 102, 0, 102)
                SelfSeriesTotal.Legend = "Default"
                ' Series names must be unique within one chart. Adding a second series with the
                ' same name throws, and the Catch would end the branch before the title is
                ' added.
                SelfSeriesTotal.Name = "Series1"
                ' The second series uses the same border colour, area and legend as the first but
                ' a different fill. Neither series sets ChartType, so both use the library's
                ' default column type.
                SelfSeriesKLTN.BorderColor = Color.FromArgb(180, 26, 59, 105)
                SelfSeriesKLTN.ChartArea = "Default"
                SelfSeriesKLTN.Color = Color.FromArgb(220, 65, 140, 240)
                SelfSeriesKLTN.Legend = "Default"
                SelfSeriesKLTN.Name = "Series2"
                ' Series are added in this order, so Series1 sits at index 0 and Series2 at index
                ' 1 of Chart1.Series.
                Chart1.Series.Add(SelfSeriesTotal)
                Chart1.Series.Add(SelfSeriesKLTN)
                ' title1 is a field and is not created here. Every branch restyles this same
                ' object and adds it to its own new chart. Its Text is not set in this method, so
                ' any title text comes from outside it.
                title1.Font = New System.Drawing.Font("Trebuchet MS", 14.25!, System.Drawing.FontStyle.Bold)
                ' The nested CType calls only convert each number to Byte and back to Integer, so
                ' the colour is opaque RGB 26, 59, 105. These are the same RGB values the series
                ' borders use, but without their alpha.
                title1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                title1.Name = "Title1"
                ' With four arguments the first is alpha, so the shadow is black at alpha 32. It
                ' is faint and drawn 3 pixels away from the title text.
                title1.ShadowColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
                title1.ShadowOffset = 3
                ' The title is added last, so a failure at any earlier step leaves Chart1 on
                ' screen without it.
                Chart1.Titles.Add(title1)
            Catch ex As Exception
                ' The exception stops here. The message is shown and ChartInitialize returns
                ' normally, so a caller cannot tell from the call itself that the build failed.
                MessageBox.Show(ex.Message)
            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Cluster-1" Then
            ' Cluster-1 builds into Chart2, bound to C1_cDs. The Catch below handles a failure the
            ' same way as in the Cluster-All branch.
            Try
                Chart2 = New Chart
                Chart2.Legends.Clear()
                Chart2.Series.Clear()
                ' This branch also empties ChartAreas before adding its area, so the collection
                ' holds only the area named "Default" when the series look it up.
                Chart2.ChartAreas.Clear()
                ' Only the first table of C1_cDs is used. If that data set has no tables, the
                ' lookup throws before the chart is given a parent.
                Chart2.DataSource = C1_cDs.Tables(0).DefaultView
                RemovePanel2Charts(SplitContainer1.Panel2)
                ' From here Chart2 is a child of Panel2. A later exception leaves it visible with
                ' only the area, legend or series added so far.
                Chart2.Parent = Me.SplitContainer1.Panel2
                Chart2.Dock = DockStyle.Fill
                Dim SelfChartArea As New ChartArea()
                Dim SelfLegend As New Legend()
                Dim SelfSeriesTotal As New Series()
                Dim SelfSeriesKLTN As New Series()

                SelfChartArea.Area3DStyle.[Enable3D] = True
                SelfChartArea.Area3DStyle.Inclination = 15
                SelfChartArea.Area3DStyle.IsClustered = True
                SelfChartArea.Area3DStyle.IsRightAngleAxes = False
                SelfChartArea.Area3DStyle.Perspective = 10
                SelfChartArea.Area3DStyle.Rotation = 10
                SelfChartArea.Area3DStyle.WallWidth = 0
                SelfChartArea.Name = "Default"
                Chart2.ChartAreas.Add(SelfChartArea)
                SelfLegend.BackColor = Color.Transparent
                SelfLegend.Enabled = False
                SelfLegend.Font = New Font("Trebuchet MS", 8.25!, FontStyle.Bold)
                SelfLegend.IsTextAutoFit = True
                SelfLegend.Name = "Default"
                Chart2.Legends.Add(SelfLegend)
                SelfSeriesTotal.BorderColor = Color.FromArgb(180, 26, 59, 105)
                SelfSeriesTotal.ChartArea = "Default"
                SelfSeriesTotal.Color = Color.FromArgb(220, 102, 0, 102)
                SelfSeriesTotal.Legend = "Default"
                SelfSeriesTotal.Name = "Series1"
                SelfSeriesKLTN.BorderColor = Color.FromArgb(180, 26, 59, 105)
                SelfSeriesKLTN.ChartArea = "Default"
                SelfSeriesKLTN.Color = Color.FromArgb(220, 65, 140, 240)
                SelfSeriesKLTN.Legend = "Default"
                SelfSeriesKLTN.Name = "Series2"
                Chart2.Series.Add(SelfSeriesTotal)
                Chart2.Series.Add(SelfSeriesKLTN)
                ' These lines reapply the same font, colours and shadow to the shared title1 in
                ' every branch, so its look does not depend on which branch styled it before.
                title1.Font = New System.Drawing.Font("Trebuchet MS", 14.25!, System.Drawing.FontStyle.Bold)
                title1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                title1.Name = "Title1"
                title1.ShadowColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
                title1.ShadowOffset = 3
                ' Chart2 receives the shared title1 object with the styling just set above.
                Chart2.Titles.Add(title1)
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Cluster-2" Then
            Try
                ' Cluster-2 uses Chart3 and C2_cDs. Assigning the field does not by itself take
                ' the old chart off the panel; only the RemovePanel2Charts call and the Parent
                ' assignment below change the panel's controls.
                Chart3 = New Chart
                Chart3.Legends.Clear()
                Chart3.Series.Clear()
                Chart3.ChartAreas.Clear()
                ' The pairing follows one pattern across the cluster branches: Cluster-k binds
                ' Ck_cDs to Chart(k+1). Here k is 2, so C2_cDs feeds Chart3.
                Chart3.DataSource = C2_cDs.Tables(0).DefaultView
                RemovePanel2Charts(SplitContainer1.Panel2)
                Chart3.Parent = Me.SplitContainer1.Panel2
                Chart3.Dock = DockStyle.Fill
                Dim SelfChartArea As New ChartArea()
                Dim SelfLegend As New Legend()
                Dim SelfSeriesTotal As New Series()
                Dim SelfSeriesKLTN As New Series()

                SelfChartArea.Area3DStyle.[Enable3D] = True
                SelfChartArea.Area3DStyle.Inclination = 15
                SelfChartArea.Area3DStyle.IsClustered = True
                SelfChartArea.Area3DStyle.IsRightAngleAxes = False
                ' Perspective is a percentage from 0 to 100, so 10 gives a mild depth effect.
                SelfChartArea.Area3DStyle.Perspective = 10
                SelfChartArea.Area3DStyle.Rotation = 10
                SelfChartArea.Area3DStyle.WallWidth = 0
                SelfChartArea.Name = "Default"
                Chart3.ChartAreas.Add(SelfChartArea)
                SelfLegend.BackColor = Color.Transparent
                SelfLegend.Enabled = False
                SelfLegend.Font = New Font("Trebuchet MS", 8.25!, FontStyle.Bold)
                SelfLegend.IsTextAutoFit = True
                SelfLegend.Name = "Default"
                Chart3.Legends.Add(SelfLegend)
                SelfSeriesTotal.BorderColor = Color.FromArgb(180, 26, 59, 105)
                SelfSeriesTotal.ChartArea = "Default"
                SelfSeriesTotal.Color = Color.FromArgb(220, 102, 0, 102)
                SelfSeriesTotal.Legend = "Default"
                SelfSeriesTotal.Name = "Series1"
                SelfSeriesKLTN.BorderColor = Color.FromArgb(180, 26, 59, 105)
                SelfSeriesKLTN.ChartArea = "Default"
                SelfSeriesKLTN.Color = Color.FromArgb(220, 65, 140, 240)
                SelfSeriesKLTN.Legend = "Default"
                SelfSeriesKLTN.Name = "Series2"
                Chart3.Series.Add(SelfSeriesTotal)
                Chart3.Series.Add(SelfSeriesKLTN)
                title1.Font = New System.Drawing.Font("Trebuchet MS", 14.25!, System.Drawing.FontStyle.Bold)
                title1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                title1.Name = "Title1"
                title1.ShadowColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
                title1.ShadowOffset = 3
                Chart3.Titles.Add(title1)
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Cluster-3" Then
            Try
                ' Cluster-3 builds into Chart4 from C3_cDs.
                Chart4 = New Chart
                Chart4.Legends.Clear()
                Chart4.Series.Clear()
                Chart4.ChartAreas.Clear()
                Chart4.DataSource = C3_cDs.Tables(0).DefaultView
                ' Every branch calls RemovePanel2Charts before setting Parent. Switching from one
                ' selection to another therefore always makes this call before the next chart
                ' joins Panel2.
                RemovePanel2Charts(SplitContainer1.Panel2)
                Chart4.Parent = Me.SplitContainer1.Panel2
                Chart4.Dock = DockStyle.Fill
                Dim SelfChartArea As New ChartArea()
                Dim SelfLegend As New Legend()
                Dim SelfSeriesTotal As New Series()
                Dim SelfSeriesKLTN As New Series()

                SelfChartArea.Area3DStyle.[Enable3D] = True
                SelfChartArea.Area3DStyle.Inclination = 15
                SelfChartArea.Area3DStyle.IsClustered = True
                SelfChartArea.Area3DStyle.IsRightAngleAxes = False
                SelfChartArea.Area3DStyle.Perspective = 10
                SelfChartArea.Area3DStyle.Rotation = 10
                SelfChartArea.Area3DStyle.WallWidth = 0
                SelfChartArea.Name = "Default"
                Chart4.ChartAreas.Add(SelfChartArea)
                SelfLegend.BackColor = Color.Transparent
                SelfLegend.Enabled = False
                ' 8.25! is a Single literal. The font is set even though the legend is disabled,
                ' so setting Enabled to True would show it in bold 8.25-point Trebuchet MS.
                SelfLegend.Font = New Font("Trebuchet MS", 8.25!, FontStyle.Bold)
                SelfLegend.IsTextAutoFit = True
                SelfLegend.Name = "Default"
                Chart4.Legends.Add(SelfLegend)
                SelfSeriesTotal.BorderColor = Color.FromArgb(180, 26, 59, 105)
                SelfSeriesTotal.ChartArea = "Default"
                SelfSeriesTotal.Color = Color.FromArgb(220, 102, 0, 102)
                SelfSeriesTotal.Legend = "Default"
                SelfSeriesTotal.Name = "Series1"
                SelfSeriesKLTN.BorderColor = Color.FromArgb(180, 26, 59, 105)
                SelfSeriesKLTN.ChartArea = "Default"
                SelfSeriesKLTN.Color = Color.FromArgb(220, 65, 140, 240)
                SelfSeriesKLTN.Legend = "Default"
                SelfSeriesKLTN.Name = "Series2"
                Chart4.Series.Add(SelfSeriesTotal)
                Chart4.Series.Add(SelfSeriesKLTN)
                title1.Font = New System.Drawing.Font("Trebuchet MS", 14.25!, System.Drawing.FontStyle.Bold)
                title1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                title1.Name = "Title1"
                title1.ShadowColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
                title1.ShadowOffset = 3
                Chart4.Titles.Add(title1)
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Cluster-4" Then
            Try
                ' Cluster-4 builds into Chart5 from C4_cDs.
                Chart5 = New Chart
                Chart5.Legends.Clear()
                Chart5.Series.Clear()
                Chart5.ChartAreas.Clear()
                ' If C4_cDs has no tables, this line throws. The Catch shows the message, and
                ' Chart5 already refers to a new chart that was never placed on the panel.
                Chart5.DataSource = C4_cDs.Tables(0).DefaultView
                RemovePanel2Charts(SplitContainer1.Panel2)
                Chart5.Parent = Me.SplitContainer1.Panel2
                Chart5.Dock = DockStyle.Fill
                Dim SelfChartArea As New ChartArea()
                Dim SelfLegend As New Legend()
                Dim SelfSeriesTotal As New Series()
                Dim SelfSeriesKLTN As New Series()

                SelfChartArea.Area3DStyle.[Enable3D] = True
                SelfChartArea.Area3DStyle.Inclination = 15
                SelfChartArea.Area3DStyle.IsClustered = True
                SelfChartArea.Area3DStyle.IsRightAngleAxes = False
                SelfChartArea.Area3DStyle.Perspective = 10
                SelfChartArea.Area3DStyle.Rotation = 10
                SelfChartArea.Area3DStyle.WallWidth = 0
                SelfChartArea.Name = "Default"
                Chart5.ChartAreas.Add(SelfChartArea)
                SelfLegend.BackColor = Color.Transparent
                SelfLegend.Enabled = False
                SelfLegend.Font = New Font("Trebuchet MS", 8.25!, FontStyle.Bold)
                SelfLegend.IsTextAutoFit = True
                SelfLegend.Name = "Default"
                Chart5.Legends.Add(SelfLegend)
                SelfSeriesTotal.BorderColor = Color.FromArgb(180, 26, 59, 105)
                SelfSeriesTotal.ChartArea = "Default"
                ' The two fills differ in RGB but share alpha 220, so both series are equally
                ' translucent.
                SelfSeriesTotal.Color = Color.FromArgb(220, 102, 0, 102)
                SelfSeriesTotal.Legend = "Default"
                SelfSeriesTotal.Name = "Series1"
                SelfSeriesKLTN.BorderColor = Color.FromArgb(180, 26, 59, 105)
                SelfSeriesKLTN.ChartArea = "Default"
                SelfSeriesKLTN.Color = Color.FromArgb(220, 65, 140, 240)
                SelfSeriesKLTN.Legend = "Default"
                SelfSeriesKLTN.Name = "Series2"
                Chart5.Series.Add(SelfSeriesTotal)
                Chart5.Series.Add(SelfSeriesKLTN)
                title1.Font = New System.Drawing.Font("Trebuchet MS", 14.25!, System.Drawing.FontStyle.Bold)
                title1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                title1.Name = "Title1"
                title1.ShadowColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
                title1.ShadowOffset = 3
                Chart5.Titles.Add(title1)
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Cluster-5" Then
            Try
                ' Cluster-5 builds into Chart6 from C5_cDs.
                Chart6 = New Chart
                Chart6.Legends.Clear()
                Chart6.Series.Clear()
                Chart6.ChartAreas.Clear()
                Chart6.DataSource = C5_cDs.Tables(0).DefaultView
                RemovePanel2Charts(SplitContainer1.Panel2)
                Chart6.Parent = Me.SplitContainer1.Panel2
                Chart6.Dock = DockStyle.Fill
                Dim SelfChartArea As New ChartArea()
                Dim SelfLegend As New Legend()
                Dim SelfSeriesTotal As New Series()
                Dim SelfSeriesKLTN As New Series()

                SelfChartArea.Area3DStyle.[Enable3D] = True
                SelfChartArea.Area3DStyle.Inclination = 15
                SelfChartArea.Area3DStyle.IsClustered = True
                SelfChartArea.Area3DStyle.IsRightAngleAxes = False
                SelfChartArea.Area3DStyle.Perspective = 10
                SelfChartArea.Area3DStyle.Rotation = 10
                SelfChartArea.Area3DStyle.WallWidth = 0
                SelfChartArea.Name = "Default"
                Chart6.ChartAreas.Add(SelfChartArea)
                SelfLegend.BackColor = Color.Transparent
                SelfLegend.Enabled = False
                SelfLegend.Font = New Font("Trebuchet MS", 8.25!, FontStyle.Bold)
                SelfLegend.IsTextAutoFit = True
                SelfLegend.Name = "Default"
                ' The legend must be in Legends for the name "Default", which both series use, to
                ' resolve when the chart is drawn.
                Chart6.Legends.Add(SelfLegend)
                SelfSeriesTotal.BorderColor = Color.FromArgb(180, 26, 59, 105)
                SelfSeriesTotal.ChartArea = "Default"
                SelfSeriesTotal.Color = Color.FromArgb(220, 102, 0, 102)
                SelfSeriesTotal.Legend = "Default"
                SelfSeriesTotal.Name = "Series1"
                SelfSeriesKLTN.BorderColor = Color.FromArgb(180, 26, 59, 105)
                SelfSeriesKLTN.ChartArea = "Default"
                SelfSeriesKLTN.Color = Color.FromArgb(220, 65, 140, 240)
                SelfSeriesKLTN.Legend = "Default"
                SelfSeriesKLTN.Name = "Series2"
                Chart6.Series.Add(SelfSeriesTotal)
                Chart6.Series.Add(SelfSeriesKLTN)
                title1.Font = New System.Drawing.Font("Trebuchet MS", 14.25!, System.Drawing.FontStyle.Bold)
                title1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                title1.Name = "Title1"
                title1.ShadowColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
                title1.ShadowOffset = 3
                ' As in each branch, the title is the last step. A failure at any earlier step
                ' leaves Chart6 without a title.
                Chart6.Titles.Add(title1)
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Cluster-6" Then
            Try
                ' Cluster-6 builds into Chart7 from C6_cDs.
                Chart7 = New Chart
                Chart7.Legends.Clear()
                Chart7.Series.Clear()
                Chart7.ChartAreas.Clear()
                Chart7.DataSource = C6_cDs.Tables(0).DefaultView
                RemovePanel2Charts(SplitContainer1.Panel2)
                Chart7.Parent = Me.SplitContainer1.Panel2
                Chart7.Dock = DockStyle.Fill
                Dim SelfChartArea As New ChartArea()
                Dim SelfLegend As New Legend()
                Dim SelfSeriesTotal As New Series()
                Dim SelfSeriesKLTN As New Series()

                SelfChartArea.Area3DStyle.[Enable3D] = True
                SelfChartArea.Area3DStyle.Inclination = 15
                SelfChartArea.Area3DStyle.IsClustered = True
                SelfChartArea.Area3DStyle.IsRightAngleAxes = False
                SelfChartArea.Area3DStyle.Perspective = 10
                SelfChartArea.Area3DStyle.Rotation = 10
                SelfChartArea.Area3DStyle.WallWidth = 0
                ' The area name must equal the ChartArea string both series set below. Otherwise
                ' the series point at an area this chart does not have.
                SelfChartArea.Name = "Default"
                Chart7.ChartAreas.Add(SelfChartArea)
                SelfLegend.BackColor = Color.Transparent
                SelfLegend.Enabled = False
                SelfLegend.Font = New Font("Trebuchet MS", 8.25!, FontStyle.Bold)
                SelfLegend.IsTextAutoFit = True
                SelfLegend.Name = "Default"
                Chart7.Legends.Add(SelfLegend)
                SelfSeriesTotal.BorderColor = Color.FromArgb(180, 26, 59, 105)
                SelfSeriesTotal.ChartArea = "Default"
                SelfSeriesTotal.Color = Color.FromArgb(220, 102, 0, 102)
                SelfSeriesTotal.Legend = "Default"
                SelfSeriesTotal.Name = "Series1"
                SelfSeriesKLTN.BorderColor = Color.FromArgb(180, 26, 59, 105)
                SelfSeriesKLTN.ChartArea = "Default"
                SelfSeriesKLTN.Color = Color.FromArgb(220, 65, 140, 240)
                SelfSeriesKLTN.Legend = "Default"
                SelfSeriesKLTN.Name = "Series2"
                Chart7.Series.Add(SelfSeriesTotal)
                Chart7.Series.Add(SelfSeriesKLTN)
                title1.Font = New System.Drawing.Font("Trebuchet MS", 14.25!, System.Drawing.FontStyle.Bold)
                title1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                title1.Name = "Title1"
                title1.ShadowColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
                title1.ShadowOffset = 3
                Chart7.Titles.Add(title1)
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Cluster-7" Then
            Try
                ' Cluster-7 builds into Chart8 from C7_cDs.
                Chart8 = New Chart
                Chart8.Legends.Clear()
                Chart8.Series.Clear()
                Chart8.ChartAreas.Clear()
                Chart8.DataSource = C7_cDs.Tables(0).DefaultView
                RemovePanel2Charts(SplitContainer1.Panel2)
                Chart8.Parent = Me.SplitContainer1.Panel2
                Chart8.Dock = DockStyle.Fill
                Dim SelfChartArea As New ChartArea()
                Dim SelfLegend As New Legend()
                Dim SelfSeriesTotal As New Series()
                Dim SelfSeriesKLTN As New Series()

                SelfChartArea.Area3DStyle.[Enable3D] = True
                SelfChartArea.Area3DStyle.Inclination = 15
                SelfChartArea.Area3DStyle.IsClustered = True
                SelfChartArea.Area3DStyle.IsRightAngleAxes = False
                SelfChartArea.Area3DStyle.Perspective = 10
                SelfChartArea.Area3DStyle.Rotation = 10
                SelfChartArea.Area3DStyle.WallWidth = 0
                SelfChartArea.Name = "Default"
                Chart8.ChartAreas.Add(SelfChartArea)
                SelfLegend.BackColor = Color.Transparent
                SelfLegend.Enabled = False
                SelfLegend.Font = New Font("Trebuchet MS", 8.25!, FontStyle.Bold)
                SelfLegend.IsTextAutoFit = True
                SelfLegend.Name = "Default"
                Chart8.Legends.Add(SelfLegend)
                SelfSeriesTotal.BorderColor = Color.FromArgb(180, 26, 59, 105)
                SelfSeriesTotal.ChartArea = "Default"
                SelfSeriesTotal.Color = Color.FromArgb(220, 102, 0, 102)
                SelfSeriesTotal.Legend = "Default"
                SelfSeriesTotal.Name = "Series1"
                SelfSeriesKLTN.BorderColor = Color.FromArgb(180, 26, 59, 105)
                SelfSeriesKLTN.ChartArea = "Default"
                SelfSeriesKLTN.Color = Color.FromArgb(220, 65, 140, 240)
                SelfSeriesKLTN.Legend = "Default"
                ' Inside one chart the two series names must differ. Each branch builds a separate
                ' chart, so every branch can reuse "Series1" and "Series2".
                SelfSeriesKLTN.Name = "Series2"
                Chart8.Series.Add(SelfSeriesTotal)
                Chart8.Series.Add(SelfSeriesKLTN)
                title1.Font = New System.Drawing.Font("Trebuchet MS", 14.25!, System.Drawing.FontStyle.Bold)
                title1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                title1.Name = "Title1"
                title1.ShadowColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
                title1.ShadowOffset = 3
                Chart8.Titles.Add(title1)
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Cluster-8" Then
            Try
                ' Cluster-8 builds into Chart9 from C8_cDs.
                Chart9 = New Chart
                Chart9.Legends.Clear()
                Chart9.Series.Clear()
                Chart9.ChartAreas.Clear()
                Chart9.DataSource = C8_cDs.Tables(0).DefaultView
                RemovePanel2Charts(SplitContainer1.Panel2)
                Chart9.Parent = Me.SplitContainer1.Panel2
                Chart9.Dock = DockStyle.Fill
                Dim SelfChartArea As New ChartArea()
                Dim SelfLegend As New Legend()
                Dim SelfSeriesTotal As New Series()
                Dim SelfSeriesKLTN As New Series()

                SelfChartArea.Area3DStyle.[Enable3D] = True
                SelfChartArea.Area3DStyle.Inclination = 15
                SelfChartArea.Area3DStyle.IsClustered = True
                SelfChartArea.Area3DStyle.IsRightAngleAxes = False
                SelfChartArea.Area3DStyle.Perspective = 10
                SelfChartArea.Area3DStyle.Rotation = 10
                SelfChartArea.Area3DStyle.WallWidth = 0
                SelfChartArea.Name = "Default"
                ' The area is added before the series that name it, so the name "Default" already
                ' exists in Chart9 when they are added.
                Chart9.ChartAreas.Add(SelfChartArea)
                SelfLegend.BackColor = Color.Transparent
                SelfLegend.Enabled = False
                SelfLegend.Font = New Font("Trebuchet MS", 8.25!, FontStyle.Bold)
                SelfLegend.IsTextAutoFit = True
                SelfLegend.Name = "Default"
                Chart9.Legends.Add(SelfLegend)
                SelfSeriesTotal.BorderColor = Color.FromArgb(180, 26, 59, 105)
                SelfSeriesTotal.ChartArea = "Default"
                SelfSeriesTotal.Color = Color.FromArgb(220, 102, 0, 102)
                SelfSeriesTotal.Legend = "Default"
                SelfSeriesTotal.Name = "Series1"
                SelfSeriesKLTN.BorderColor = Color.FromArgb(180, 26, 59, 105)
                SelfSeriesKLTN.ChartArea = "Default"
                SelfSeriesKLTN.Color = Color.FromArgb(220, 65, 140, 240)
                SelfSeriesKLTN.Legend = "Default"
                SelfSeriesKLTN.Name = "Series2"
                Chart9.Series.Add(SelfSeriesTotal)
                Chart9.Series.Add(SelfSeriesKLTN)
                title1.Font = New System.Drawing.Font("Trebuchet MS", 14.25!, System.Drawing.FontStyle.Bold)
                title1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                title1.Name = "Title1"
                title1.ShadowColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
                title1.ShadowOffset = 3
                Chart9.Titles.Add(title1)
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Cluster-9" Then
            Try
                ' Cluster-9 is the last cluster branch and builds into Chart10 from C9_cDs.
                Chart10 = New Chart
                Chart10.Legends.Clear()
                Chart10.Series.Clear()
                Chart10.ChartAreas.Clear()
                Chart10.DataSource = C9_cDs.Tables(0).DefaultView
                RemovePanel2Charts(SplitContainer1.Panel2)
                Chart10.Parent = Me.SplitContainer1.Panel2
                Chart10.Dock = DockStyle.Fill
                Dim SelfChartArea As New ChartArea()
                Dim SelfLegend As New Legend()
                Dim SelfSeriesTotal As New Series()
                Dim SelfSeriesKLTN As New Series()

                SelfChartArea.Area3DStyle.[Enable3D] = True
                SelfChartArea.Area3DStyle.Inclination = 15
                SelfChartArea.Area3DStyle.IsClustered = True
                SelfChartArea.Area3DStyle.IsRightAngleAxes = False
                SelfChartArea.Area3DStyle.Perspective = 10
                SelfChartArea.Area3DStyle.Rotation = 10
                SelfChartArea.Area3DStyle.WallWidth = 0
                SelfChartArea.Name = "Default"
                Chart10.ChartAreas.Add(SelfChartArea)
                SelfLegend.BackColor = Color.Transparent
                SelfLegend.Enabled = False
                SelfLegend.Font = New Font("Trebuchet MS", 8.25!, FontStyle.Bold)
                SelfLegend.IsTextAutoFit = True
                SelfLegend.Name = "Default"
                Chart10.Legends.Add(SelfLegend)
                SelfSeriesTotal.BorderColor = Color.FromArgb(180, 26, 59, 105)
                SelfSeriesTotal.ChartArea = "Default"
                SelfSeriesTotal.Color = Color.FromArgb(220, 102, 0, 102)
                SelfSeriesTotal.Legend = "Default"
                SelfSeriesTotal.Name = "Series1"
                SelfSeriesKLTN.BorderColor = Color.FromArgb(180, 26, 59, 105)
                SelfSeriesKLTN.ChartArea = "Default"
                SelfSeriesKLTN.Color = Color.FromArgb(220, 65, 140, 240)
                SelfSeriesKLTN.Legend = "Default"
                SelfSeriesKLTN.Name = "Series2"
                Chart10.Series.Add(SelfSeriesTotal)
                Chart10.Series.Add(SelfSeriesKLTN)
                title1.Font = New System.Drawing.Font("Trebuchet MS", 14.25!, System.Drawing.FontStyle.Bold)
                title1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                title1.Name = "Title1"
                title1.ShadowColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
                title1.ShadowOffset = 3
                ' Chart10 gets the same shared title1 object as every other branch.
                Chart10.Titles.Add(title1)
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Statistics" Then
            Try
                ' Statistics is the last test in the chain and builds into Chart11 from CS_cDs.
                ' There is no Else after it, so unmatched text does nothing.
                Chart11 = New Chart
                Chart11.Legends.Clear()
                Chart11.Series.Clear()
                Chart11.ChartAreas.Clear()
                ' This branch uses CS_cDs rather than a numbered cluster set. Like the others, it
                ' binds only that set's first table.
                Chart11.DataSource = CS_cDs.Tables(0).DefaultView
                RemovePanel2Charts(SplitContainer1.Panel2)
                Chart11.Parent = Me.SplitContainer1.Panel2
                Chart11.Dock = DockStyle.Fill
                Dim SelfChartArea As New ChartArea()
                Dim SelfLegend As New Legend()
                Dim SelfSeriesTotal As New Series()
                Dim SelfSeriesKLTN As New Series()

                SelfChartArea.Area3DStyle.[Enable3D] = True
                SelfChartArea.Area3DStyle.Inclination = 15
                SelfChartArea.Area3DStyle.IsClustered = True
                SelfChartArea.Area3DStyle.IsRightAngleAxes = False
                SelfChartArea.Area3DStyle.Perspective = 10
                SelfChartArea.Area3DStyle.Rotation = 10
                SelfChartArea.Area3DStyle.WallWidth = 0
                SelfChartArea.Name = "Default"
                Chart11.ChartAreas.Add(SelfChartArea)
                SelfLegend.BackColor = Color.Transparent
                SelfLegend.Enabled = False
                SelfLegend.Font = New Font("Trebuchet MS", 8.25!, FontStyle.Bold)
                SelfLegend.IsTextAutoFit = True
                SelfLegend.Name = "Default"
                Chart11.Legends.Add(SelfLegend)
                SelfSeriesTotal.BorderColor = Color.FromArgb(180, 26, 59, 105)
                SelfSeriesTotal.ChartArea = "Default"
                SelfSeriesTotal.Color = Color.FromArgb(220, 102, 0, 102)
                SelfSeriesTotal.Legend = "Default"
                SelfSeriesTotal.Name = "Series1"
                SelfSeriesKLTN.BorderColor = Color.FromArgb(180, 26, 59, 105)
                SelfSeriesKLTN.ChartArea = "Default"
                SelfSeriesKLTN.Color = Color.FromArgb(220, 65, 140, 240)
                SelfSeriesKLTN.Legend = "Default"
                SelfSeriesKLTN.Name = "Series2"
                Chart11.Series.Add(SelfSeriesTotal)
                Chart11.Series.Add(SelfSeriesKLTN)
                title1.Font = New System.Drawing.Font("Trebuchet MS", 14.25!, System.Drawing.FontStyle.Bold)
                title1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                title1.Name = "Title1"
                title1.ShadowColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
                title1.ShadowOffset = 3
                ' The Statistics chart receives the shared title1 object last, with the styling
                ' just reapplied above.
                Chart11.Titles.Add(title1)
            Catch ex As Exception
                ' As in every branch, the message is shown and the method returns normally with
                ' Chart11 in whatever state the failing step left it.
                MessageBox.Show(ex.Message)
            End Try
        End If
    End Sub
#End Region

End Class

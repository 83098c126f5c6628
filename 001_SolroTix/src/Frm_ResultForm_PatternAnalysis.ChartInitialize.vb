' Builds a 3-D chart in the right-hand pane of SplitContainer1 for whichever result set is
' selected in Cbo_LoadTab. There are six branches: Quadrant-All, Quadrant-1 to Quadrant-4, and
' Statistics. Each runs the same steps: create a new chart in its own form field, bind it to the
' first table's default view of the matching GlobalVariable1 data set, clear earlier charts out of
' Panel2, dock the new chart, then add one area, a hidden legend, two series and the shared title.
' The area, legend and series find each other only by the names "Default", "Series1" and
' "Series2", so those names must stay in step. A selection matching none of the six texts runs no
' branch, and a failure inside a branch goes to a message box instead of to the caller.
Option Compare Text

Imports Newtonsoft.Json
Imports System.Net.Http
Imports System.Data.OleDb
Imports WinCER.WINCER_GRD
Imports WinCER
Imports System.Math
Imports ExpandableGridView
Imports System.Drawing.Imaging
Imports System.Data.Sql
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Tab

Partial Public Class Frm_ResultForm_PatternAnalysis
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes no arguments and reads the current combo box selection. It therefore needs a selected
    ''' item and the matching data set in GlobalVariable1 to already hold at least one table. Its
    ''' only results are the chart left docked in Panel2 and the Chart1 to Chart6 field set for that
    ''' selection.
    ''' </summary>
    Public Sub ChartInitialize()
        ' Option Compare Text makes these string tests case-insensitive, so "quadrant-all" also
        ' matches. An item must be selected: SelectedItem is read outside every Try, so a null
        ' selection throws to the caller instead of being caught.
        If Cbo_LoadTab.SelectedItem.ToString = "Quadrant-All" Then
            ' Any exception in the setup below is caught and its message shown, which leaves the chart as
            ' far as it got.
            Try
                ' Each call creates a new chart and overwrites the field. Charts added to Panel2
                ' by earlier calls are taken out just before this one is parented.
                Chart1 = New System.Windows.Forms.DataVisualization.Charting.Chart
                ' Clearing the three collections before anything is added keeps the names added
                ' below unique within this chart. The charting collections reject a second item
                ' whose name is already present.
                Chart1.Legends.Clear()
                Chart1.Series.Clear()
                Chart1.ChartAreas.Clear()
                ' Binding comes before parenting. If the data set has no table, Tables(0) throws,
                ' the Catch shows it, and the chart is never added to the panel.
                Chart1.DataSource = GlobalVariable1.QA_cDs.Tables(0).DefaultView

                ' Removal runs while the chart being built is not yet a child of Panel2, so only
                ' charts from earlier calls are there when it runs.
                RemovePanel2Charts(SplitContainer1.Panel2)
                Chart1.Parent = Me.SplitContainer1.Panel2
                ' Fill docking stretches the chart over Panel2's client area and resizes it with
                ' the splitter. The earlier charts were removed just above, so no other chart
                ' competes for that space.
                Chart1.Dock = DockStyle.Fill

                ' The area, legend and both series are locals created on every call, so no chart
                ' shares them with another. Only title1 is shared.
                Dim ca As New System.Windows.Forms.DataVisualization.Charting.ChartArea
                Dim Legend As New System.Windows.Forms.DataVisualization.Charting.Legend
                Dim Series1 As New System.Windows.Forms.DataVisualization.Charting.Series
                Dim Series2 As New System.Windows.Forms.DataVisualization.Charting.Series

                ' The view is tilted 15 degrees and turned 10 degrees, and Perspective 10 is a
                ' percentage. IsClustered places both series side by side in one depth row instead
                ' of one behind the other.
                ca.Area3DStyle.Enable3D = True
                ca.Area3DStyle.Inclination = 15
                ca.Area3DStyle.IsClustered = True
                ' Perspective only takes effect while IsRightAngleAxes is False; with right-angle
                ' axes it is ignored.
                ca.Area3DStyle.IsRightAngleAxes = False
                ca.Area3DStyle.Perspective = 10
                ca.Area3DStyle.Rotation = 10
                ' A WallWidth of 0 draws the back and side walls with no thickness.
                ca.Area3DStyle.WallWidth = 0
                ' Both series point to this area by the name "Default". If it is renamed, their
                ' ChartArea values must change to match, or they have no area to draw in.
                ca.Name = "Default"
                Chart1.ChartAreas.Add(ca)

                Legend.BackColor = System.Drawing.Color.Transparent
                ' The legend is added even though it is hidden, because both series name it
                ' through their Legend property.
                Legend.Enabled = False
                Legend.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Bold)
                Legend.IsTextAutoFit = True
                Legend.Name = "Default"
                Chart1.Legends.Add(Legend)
                'First Data series 
                Series1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                ' The border color just above uses FromArgb(alpha, red, green, blue). Alpha 180 of
                ' 255 makes the outline about 71% opaque, and the fill below uses alpha 220, about
                ' 86% opaque.
                Series1.ChartArea = "Default"
                ' The inner CType makes each literal a Byte, so a constant outside 0 to 255 is
                ' rejected at compile time. The outer CType then widens it to the Integer that
                ' FromArgb takes.
                Series1.Color = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer))
                Series1.Legend = "Default"
                ' No ChartType is set, so both series keep the charting library's default, Column,
                ' drawn in the 3-D area.
                Series1.Name = "Series1"
                ' Series2 has the same border, area and legend as Series1 and differs only in its
                ' fill color, which is also alpha 220.
                Series2.BorderColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                Series2.ChartArea = "Default"
                Series2.Color = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(240, Byte), Integer))
                Series2.Legend = "Default"
                Series2.Name = "Series2"

                ' Series1 is added first, so it sits at index 0 of the Series collection and comes
                ' first in each cluster.
                Chart1.Series.Add(Series1)
                Chart1.Series.Add(Series2)

                ' title1 is a form field, not a local, so every branch and every call restyles and
                ' adds this same Title object. Its Text is not set here, so the caption shown is
                ' whatever the field already holds.
                title1.Font = New System.Drawing.Font("Trebuchet MS", 14.25!, System.Drawing.FontStyle.Bold)
                ' This FromArgb takes only red, green and blue, so the title color is fully
                ' opaque.
                title1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                title1.Name = "Title1"
                ' Black at alpha 32 of 255 gives a faint shadow about 13% opaque, drawn offset by
                ' the 3 set on the next line.
                title1.ShadowColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
                title1.ShadowOffset = 3
                Chart1.Titles.Add(title1)
            Catch ex As Exception
                ' Only the message text is shown and nothing is rethrown, so the caller cannot
                ' tell that setup failed. Chart1 still refers to the new chart, even when the
                ' failure came before it was parented.
                MessageBox.Show(ex.Message)
            End Try

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Quadrant-1" Then
            Try
                ' Same setup as Quadrant-All, bound to Q1_cDs. A missing Tables(0) again leaves
                ' the chart out of the panel, and the failure is shown.
                Chart2 = New System.Windows.Forms.DataVisualization.Charting.Chart
                ' Chart2 is a separate field from Chart1, so each selection keeps its own
                ' last-built chart object after it leaves the panel. Switching back to a selection
                ' builds a new chart instead of reusing the old one.
                Chart2.Legends.Clear()
                Chart2.Series.Clear()
                Chart2.ChartAreas.Clear()
                ' If Q1_cDs itself is Nothing, reading Tables throws a NullReferenceException,
                ' which reaches the Catch the same way a missing table does.
                Chart2.DataSource = GlobalVariable1.Q1_cDs.Tables(0).DefaultView

                RemovePanel2Charts(SplitContainer1.Panel2)
                Chart2.Parent = Me.SplitContainer1.Panel2
                Chart2.Dock = DockStyle.Fill

                Dim ca As New System.Windows.Forms.DataVisualization.Charting.ChartArea
                Dim Legend As New System.Windows.Forms.DataVisualization.Charting.Legend
                Dim Series1 As New System.Windows.Forms.DataVisualization.Charting.Series
                Dim Series2 As New System.Windows.Forms.DataVisualization.Charting.Series

                ca.Area3DStyle.Enable3D = True
                ca.Area3DStyle.Inclination = 15
                ca.Area3DStyle.IsClustered = True
                ca.Area3DStyle.IsRightAngleAxes = False
                ca.Area3DStyle.Perspective = 10
                ca.Area3DStyle.Rotation = 10
                ca.Area3DStyle.WallWidth = 0
                ca.Name = "Default"
                Chart2.ChartAreas.Add(ca)

                Legend.BackColor = System.Drawing.Color.Transparent
                Legend.Enabled = False
                Legend.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Bold)
                Legend.IsTextAutoFit = True
                Legend.Name = "Default"
                Chart2.Legends.Add(Legend)
                'First Data series 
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
                Chart2.Titles.Add(title1)
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Quadrant-2" Then
            Try
                ' Same setup as Quadrant-All, bound to Q2_cDs. A missing Tables(0) again leaves
                ' the chart out of the panel, and the failure is shown.
                Chart3 = New System.Windows.Forms.DataVisualization.Charting.Chart
                Chart3.Legends.Clear()
                Chart3.Series.Clear()
                Chart3.ChartAreas.Clear()
                ' DefaultView is the table's own view, so any sort or row filter set on it
                ' elsewhere also shapes what this chart is bound to.
                Chart3.DataSource = GlobalVariable1.Q2_cDs.Tables(0).DefaultView

                RemovePanel2Charts(SplitContainer1.Panel2)
                Chart3.Parent = Me.SplitContainer1.Panel2
                Chart3.Dock = DockStyle.Fill

                Dim ca As New System.Windows.Forms.DataVisualization.Charting.ChartArea
                Dim Legend As New System.Windows.Forms.DataVisualization.Charting.Legend
                Dim Series1 As New System.Windows.Forms.DataVisualization.Charting.Series
                Dim Series2 As New System.Windows.Forms.DataVisualization.Charting.Series

                ' These 3-D values are repeated in all six branches, and no shared helper builds
                ' the area. Changing the look for one selection means editing that branch's own
                ' block.
                ca.Area3DStyle.Enable3D = True
                ca.Area3DStyle.Inclination = 15
                ca.Area3DStyle.IsClustered = True
                ca.Area3DStyle.IsRightAngleAxes = False
                ca.Area3DStyle.Perspective = 10
                ca.Area3DStyle.Rotation = 10
                ca.Area3DStyle.WallWidth = 0
                ca.Name = "Default"
                Chart3.ChartAreas.Add(ca)

                Legend.BackColor = System.Drawing.Color.Transparent
                Legend.Enabled = False
                Legend.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Bold)
                Legend.IsTextAutoFit = True
                Legend.Name = "Default"
                Chart3.Legends.Add(Legend)
                'First Data series 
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

                Chart3.Series.Add(Series1)
                Chart3.Series.Add(Series2)

                title1.Font = New System.Drawing.Font("Trebuchet MS", 14.25!, System.Drawing.FontStyle.Bold)
                title1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                title1.Name = "Title1"
                title1.ShadowColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
                title1.ShadowOffset = 3
                Chart3.Titles.Add(title1)
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Quadrant-3" Then
            Try
                ' Same setup as Quadrant-All, bound to Q3_cDs. A missing Tables(0) again leaves
                ' the chart out of the panel, and the failure is shown.
                Chart4 = New System.Windows.Forms.DataVisualization.Charting.Chart
                Chart4.Legends.Clear()
                Chart4.Series.Clear()
                Chart4.ChartAreas.Clear()
                Chart4.DataSource = GlobalVariable1.Q3_cDs.Tables(0).DefaultView

                ' Example: with the Quadrant-1 chart showing, choosing Quadrant-3 clears Chart2
                ' out of Panel2 before Chart4 becomes its child and fills it. Chart2 itself stays
                ' assigned.
                RemovePanel2Charts(SplitContainer1.Panel2)
                Chart4.Parent = Me.SplitContainer1.Panel2
                Chart4.Dock = DockStyle.Fill

                Dim ca As New System.Windows.Forms.DataVisualization.Charting.ChartArea
                Dim Legend As New System.Windows.Forms.DataVisualization.Charting.Legend
                Dim Series1 As New System.Windows.Forms.DataVisualization.Charting.Series
                Dim Series2 As New System.Windows.Forms.DataVisualization.Charting.Series

                ca.Area3DStyle.Enable3D = True
                ca.Area3DStyle.Inclination = 15
                ca.Area3DStyle.IsClustered = True
                ca.Area3DStyle.IsRightAngleAxes = False
                ca.Area3DStyle.Perspective = 10
                ca.Area3DStyle.Rotation = 10
                ca.Area3DStyle.WallWidth = 0
                ca.Name = "Default"
                Chart4.ChartAreas.Add(ca)

                Legend.BackColor = System.Drawing.Color.Transparent
                Legend.Enabled = False
                Legend.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Bold)
                Legend.IsTextAutoFit = True
                Legend.Name = "Default"
                Chart4.Legends.Add(Legend)
                'First Data series 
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
                Chart4.Titles.Add(title1)
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Quadrant-4" Then
            Try
                ' Same setup as Quadrant-All, bound to Q4_cDs. A missing Tables(0) again leaves
                ' the chart out of the panel, and the failure is shown.
                Chart5 = New System.Windows.Forms.DataVisualization.Charting.Chart
                Chart5.Legends.Clear()
                Chart5.Series.Clear()
                Chart5.ChartAreas.Clear()
                ' Only the first table of Q4_cDs feeds this chart; any further tables in that data
                ' set are not used here.
                Chart5.DataSource = GlobalVariable1.Q4_cDs.Tables(0).DefaultView

                RemovePanel2Charts(SplitContainer1.Panel2)
                Chart5.Parent = Me.SplitContainer1.Panel2
                Chart5.Dock = DockStyle.Fill

                Dim ca As New System.Windows.Forms.DataVisualization.Charting.ChartArea
                Dim Legend As New System.Windows.Forms.DataVisualization.Charting.Legend
                Dim Series1 As New System.Windows.Forms.DataVisualization.Charting.Series
                Dim Series2 As New System.Windows.Forms.DataVisualization.Charting.Series

                ca.Area3DStyle.Enable3D = True
                ca.Area3DStyle.Inclination = 15
                ca.Area3DStyle.IsClustered = True
                ca.Area3DStyle.IsRightAngleAxes = False
                ca.Area3DStyle.Perspective = 10
                ca.Area3DStyle.Rotation = 10
                ca.Area3DStyle.WallWidth = 0
                ca.Name = "Default"
                Chart5.ChartAreas.Add(ca)

                Legend.BackColor = System.Drawing.Color.Transparent
                Legend.Enabled = False
                Legend.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Bold)
                Legend.IsTextAutoFit = True
                Legend.Name = "Default"
                Chart5.Legends.Add(Legend)
                'First Data series 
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
                Chart5.Titles.Add(title1)
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Statistics" Then
            ' The last case. Statistics gets the same two-series 3-D chart as the quadrant
            ' branches, and nothing here adapts the area or series to that data set.
            Try
                ' Same setup as Quadrant-All, bound to QS_cDs. A missing Tables(0) again leaves
                ' the chart out of the panel, and the failure is shown.
                Chart6 = New System.Windows.Forms.DataVisualization.Charting.Chart
                Chart6.Legends.Clear()
                Chart6.Series.Clear()
                Chart6.ChartAreas.Clear()
                Chart6.DataSource = GlobalVariable1.QS_cDs.Tables(0).DefaultView

                RemovePanel2Charts(SplitContainer1.Panel2)
                Chart6.Parent = Me.SplitContainer1.Panel2
                Chart6.Dock = DockStyle.Fill

                Dim ca As New System.Windows.Forms.DataVisualization.Charting.ChartArea
                Dim Legend As New System.Windows.Forms.DataVisualization.Charting.Legend
                Dim Series1 As New System.Windows.Forms.DataVisualization.Charting.Series
                Dim Series2 As New System.Windows.Forms.DataVisualization.Charting.Series

                ca.Area3DStyle.Enable3D = True
                ca.Area3DStyle.Inclination = 15
                ca.Area3DStyle.IsClustered = True
                ca.Area3DStyle.IsRightAngleAxes = False
                ca.Area3DStyle.Perspective = 10
                ca.Area3DStyle.Rotation = 10
                ca.Area3DStyle.WallWidth = 0
                ca.Name = "Default"
                Chart6.ChartAreas.Add(ca)

                Legend.BackColor = System.Drawing.Color.Transparent
                Legend.Enabled = False
                Legend.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Bold)
                Legend.IsTextAutoFit = True
                Legend.Name = "Default"
                Chart6.Legends.Add(Legend)
                'First Data series 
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
                Chart6.Series.Add(Series2)

                ' title1 gets the same style values on every call, so this restyling has an effect
                ' only on the first call or after other code has changed the field's style.
                title1.Font = New System.Drawing.Font("Trebuchet MS", 14.25!, System.Drawing.FontStyle.Bold)
                title1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                title1.Name = "Title1"
                title1.ShadowColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
                title1.ShadowOffset = 3
                Chart6.Titles.Add(title1)
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End If
    End Sub

End Class

' Shows one of six result views as a 3D chart in the right-hand panel of a split container, picked
' by the combo box text. Each branch follows the same path: it makes a new chart in its own form
' field, binds it to the first table of that view's dataset, clears the panel, attaches and docks
' the chart, then adds one chart area, one hidden legend, two styled series and a title. The
' datasets must already hold at least one table before the call, or the branch stops at binding.
' Every branch restyles and reuses the same title1 field rather than creating a new title.
Option Compare Text

Imports System.Data.SqlClient
Imports System.Security.Cryptography.X509Certificates
Imports System.Math


Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Drawing.Imaging
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Drawing.Text
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq


Imports Microsoft.Office.Tools


Partial Public Class Frm_ResultForm_PatternAnalysis_Data
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the chart for the view picked in Cbo_LoadTab and adds it to SplitContainer1.Panel2.
    ''' Option Compare Text makes the name tests ignore case, so "quadrant-1" picks the same branch
    ''' as "Quadrant-1". SelectedItem is read outside every Try, so an empty selection raises to the
    ''' caller. Text that matches none of the six names builds nothing. Each call creates a new
    ''' Chart and takes the charts of earlier calls out of Panel2.
    ''' </summary>
    Public Sub ChartInitialize()


        ' Add Chart
        If Cbo_LoadTab.SelectedItem.ToString = "Quadrant-All" Then
            ' The Catch shows every exception in this branch in a message box. Steps that ran before the
            ' failure stay in effect, so what the user sees depends on where it stopped (see the
            ' DataSource and Parent lines).
            Try
                ' The field Chart1 now points at the new instance, so the earlier Chart1 is no
                ' longer reachable through it and is left for RemovePanel2Charts to take off the
                ' panel.
                Me.Chart1 = New System.Windows.Forms.DataVisualization.Charting.Chart()
                ' Clearing the three collections means the one "Default" area, the one "Default"
                ' legend and the two series added below are the only ones on the chart; Titles is
                ' not cleared here.
                Chart1.Legends.Clear()
                Chart1.Series.Clear()
                Chart1.ChartAreas.Clear()


                ' Binds to the DefaultView of table 0, so any sort or filter set on that view
                ' reaches the chart. If QA_cDs is Nothing or has no tables, this throws before the
                ' panel is touched, and the chart shown before the call stays visible.
                Chart1.DataSource = QA_cDs.Tables(0).DefaultView
                ' Runs while the new chart still has no parent, so the new chart cannot be among
                ' the controls this call removes from Panel2.
                RemovePanel2Charts(SplitContainer1.Panel2)
                ' Setting Parent adds the chart to Panel2.Controls. From here on, a failure leaves
                ' the new chart on screen with only the areas, series and title added before it.
                Chart1.Parent = SplitContainer1.Panel2
                ' Fill sizes the chart to all of Panel2 and keeps it sized when the splitter
                ' moves.
                Chart1.Dock = DockStyle.Fill
                ' These four objects are locals; once added, they are reachable only through
                ' Chart1's ChartAreas, Legends and Series.
                Dim chrtArea As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
                Dim legend1 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
                Dim series1 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
                Dim series2 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()

                chrtArea.Area3DStyle.Enable3D = True
                chrtArea.Area3DStyle.Inclination = 15
                ' IsClustered set to True draws both series side by side in one row along the
                ' depth axis, not one behind the other.
                chrtArea.Area3DStyle.IsClustered = True
                ' Perspective is applied only when IsRightAngleAxes is False, so this line is what
                ' makes the Perspective value of 10 below take effect.
                chrtArea.Area3DStyle.IsRightAngleAxes = False
                chrtArea.Area3DStyle.Perspective = 10
                ' Inclination 15 tilts the view and Rotation 10 turns it, both in degrees;
                ' WallWidth 0 draws the back and side walls with no thickness.
                chrtArea.Area3DStyle.Rotation = 10
                chrtArea.Area3DStyle.WallWidth = 0
                ' "Default" is the key the series and legend lines refer to; renaming it here
                ' without changing series1.ChartArea and series2.ChartArea breaks that link.
                chrtArea.Name = "Default"
                ' The area is added before the series that name it, so the name already resolves
                ' when they are added.
                Chart1.ChartAreas.Add(chrtArea)
                legend1.BackColor = System.Drawing.Color.Transparent
                ' The legend is added but hidden, so nothing is drawn for it; it only gives the
                ' series' Legend = "Default" a legend to resolve to.
                legend1.Enabled = False
                legend1.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Bold)
                legend1.IsTextAutoFit = True
                legend1.Name = "Default"
                Chart1.Legends.Add(legend1)
                ' Color.FromArgb takes alpha first: an alpha of 180 out of 255 makes the border
                ' about 71 percent opaque.
                series1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                series1.ChartArea = "Default"
                ' Alpha 220 out of 255 gives a fill about 86 percent opaque; series2 uses the same
                ' alpha with a different colour, so the two series differ only in hue.
                series1.Color = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer))
                series1.Legend = "Default"
                series1.Name = "Series1"
                series2.BorderColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                series2.ChartArea = "Default"
                series2.Color = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(240, Byte), Integer))
                series2.Legend = "Default"
                series2.Name = "Series2"
                ' series1 goes in at index 0 and series2 at index 1. ChartType is not set, so both
                ' keep the library default of Column.
                Chart1.Series.Add(series1)
                Chart1.Series.Add(series2)
                ' title1 is a form field, not a local: the same Title object is restyled and added
                ' by every branch on every call. If it is Nothing, the exception is caught only
                ' after the chart is already showing in Panel2.
                title1.Font = New System.Drawing.Font("Trebuchet MS", 14.25!, System.Drawing.FontStyle.Bold)
                ' The three-argument FromArgb has no alpha, so the title text is fully opaque
                ' (alpha 255).
                title1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                title1.Name = "Title1"
                ' An alpha of 32 out of 255 (about 13 percent) gives a faint black shadow, drawn 3
                ' pixels from the text by ShadowOffset.
                title1.ShadowColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
                title1.ShadowOffset = 3
                ' The chart is new and Titles was never cleared, so after this line Titles holds
                ' just this one title.
                Chart1.Titles.Add(title1)
            Catch ex As Exception
                ' Only the message text is shown. The method then returns normally, so the caller
                ' cannot tell that the chart build failed.
                MessageBox.Show(ex.Message)
            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Quadrant-1" Then
            Try
                ' Same steps as the Quadrant-All branch, but it writes Chart2 and reads Q1_cDs.
                ' Each branch owns a different chart field, so building one view leaves the other
                ' branches' fields pointing at their last charts.
                Me.Chart2 = New System.Windows.Forms.DataVisualization.Charting.Chart()
                Chart2.Legends.Clear()
                Chart2.Series.Clear()
                Chart2.ChartAreas.Clear()

                ' An empty or missing Q1_cDs fails here, before the panel is cleared, leaving the
                ' previous chart on screen.
                Chart2.DataSource = Q1_cDs.Tables(0).DefaultView
                RemovePanel2Charts(SplitContainer1.Panel2)
                ' After this line the new Chart2 is visible, so any later failure shows a partly
                ' built chart.
                Chart2.Parent = SplitContainer1.Panel2
                Chart2.Dock = DockStyle.Fill
                Dim chrtArea As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
                Dim legend1 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
                Dim series1 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
                Dim series2 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()

                chrtArea.Area3DStyle.Enable3D = True
                chrtArea.Area3DStyle.Inclination = 15
                chrtArea.Area3DStyle.IsClustered = True
                chrtArea.Area3DStyle.IsRightAngleAxes = False
                chrtArea.Area3DStyle.Perspective = 10
                chrtArea.Area3DStyle.Rotation = 10
                chrtArea.Area3DStyle.WallWidth = 0
                chrtArea.Name = "Default"
                ' The series below refer to this area by the name "Default", so it must be added
                ' under that name.
                Chart2.ChartAreas.Add(chrtArea)
                legend1.BackColor = System.Drawing.Color.Transparent
                legend1.Enabled = False
                legend1.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Bold)
                legend1.IsTextAutoFit = True
                legend1.Name = "Default"
                Chart2.Legends.Add(legend1)
                series1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                series1.ChartArea = "Default"
                series1.Color = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer))
                series1.Legend = "Default"
                series1.Name = "Series1"
                series2.BorderColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                series2.ChartArea = "Default"
                series2.Color = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(240, Byte), Integer))
                series2.Legend = "Default"
                series2.Name = "Series2"
                ' Chart2 ends with two series in this order; ChartType stays at its default.
                Chart2.Series.Add(series1)
                Chart2.Series.Add(series2)
                title1.Font = New System.Drawing.Font("Trebuchet MS", 14.25!, System.Drawing.FontStyle.Bold)
                title1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                title1.Name = "Title1"
                title1.ShadowColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
                title1.ShadowOffset = 3
                ' The shared title1 object is added here, after its settings were reapplied by
                ' this branch.
                Chart2.Titles.Add(title1)
            Catch ex As Exception
                ' Failures in this branch are reported the same way, and the method then returns
                ' normally.
                MessageBox.Show(ex.Message)
            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Quadrant-2" Then
            Try
                ' The Quadrant-2 view writes Chart3 and reads Q2_cDs; the rest of the build
                ' matches the other branches step for step.
                Me.Chart3 = New System.Windows.Forms.DataVisualization.Charting.Chart()
                Chart3.Legends.Clear()
                Chart3.Series.Clear()
                Chart3.ChartAreas.Clear()

                ' If Q2_cDs has no table 0, binding throws and nothing below runs, so the panel
                ' keeps the chart it had.
                Chart3.DataSource = Q2_cDs.Tables(0).DefaultView
                ' This call comes before Chart3 is parented, so the new chart survives the panel
                ' clearing.
                RemovePanel2Charts(SplitContainer1.Panel2)
                Chart3.Parent = SplitContainer1.Panel2
                Chart3.Dock = DockStyle.Fill
                Dim chrtArea As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
                Dim legend1 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
                Dim series1 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
                Dim series2 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()

                chrtArea.Area3DStyle.Enable3D = True
                chrtArea.Area3DStyle.Inclination = 15
                chrtArea.Area3DStyle.IsClustered = True
                chrtArea.Area3DStyle.IsRightAngleAxes = False
                chrtArea.Area3DStyle.Perspective = 10
                chrtArea.Area3DStyle.Rotation = 10
                chrtArea.Area3DStyle.WallWidth = 0
                chrtArea.Name = "Default"
                ' The series rely on this area's "Default" name being in the collection.
                Chart3.ChartAreas.Add(chrtArea)
                legend1.BackColor = System.Drawing.Color.Transparent
                legend1.Enabled = False
                legend1.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Bold)
                legend1.IsTextAutoFit = True
                legend1.Name = "Default"
                Chart3.Legends.Add(legend1)
                series1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                series1.ChartArea = "Default"
                series1.Color = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer))
                series1.Legend = "Default"
                series1.Name = "Series1"
                series2.BorderColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                series2.ChartArea = "Default"
                series2.Color = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(240, Byte), Integer))
                series2.Legend = "Default"
                series2.Name = "Series2"
                ' Both series are added after the area and legend they name.
                Chart3.Series.Add(series1)
                Chart3.Series.Add(series2)
                title1.Font = New System.Drawing.Font("Trebuchet MS", 14.25!, System.Drawing.FontStyle.Bold)
                title1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                title1.Name = "Title1"
                title1.ShadowColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
                title1.ShadowOffset = 3
                ' The chart already sits in Panel2 when the shared title is added.
                Chart3.Titles.Add(title1)
            Catch ex As Exception
                ' The message box reports the error and the method returns normally.
                MessageBox.Show(ex.Message)
            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Quadrant-3" Then
            Try
                ' The Quadrant-3 view writes Chart4 and reads Q3_cDs.
                Me.Chart4 = New System.Windows.Forms.DataVisualization.Charting.Chart()
                Chart4.Legends.Clear()
                Chart4.Series.Clear()
                Chart4.ChartAreas.Clear()

                ' Binding is the first step that can fail for lack of data; a failure here leaves
                ' Panel2 unchanged.
                Chart4.DataSource = Q3_cDs.Tables(0).DefaultView
                RemovePanel2Charts(SplitContainer1.Panel2)
                Chart4.Parent = SplitContainer1.Panel2
                Chart4.Dock = DockStyle.Fill
                Dim chrtArea As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
                Dim legend1 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
                Dim series1 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
                Dim series2 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()

                chrtArea.Area3DStyle.Enable3D = True
                chrtArea.Area3DStyle.Inclination = 15
                chrtArea.Area3DStyle.IsClustered = True
                chrtArea.Area3DStyle.IsRightAngleAxes = False
                chrtArea.Area3DStyle.Perspective = 10
                chrtArea.Area3DStyle.Rotation = 10
                chrtArea.Area3DStyle.WallWidth = 0
                chrtArea.Name = "Default"
                ' Adds the single chart area named "Default" that every element of Chart4 refers
                ' to.
                Chart4.ChartAreas.Add(chrtArea)
                legend1.BackColor = System.Drawing.Color.Transparent
                legend1.Enabled = False
                legend1.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Bold)
                legend1.IsTextAutoFit = True
                legend1.Name = "Default"
                Chart4.Legends.Add(legend1)
                series1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                series1.ChartArea = "Default"
                series1.Color = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer))
                series1.Legend = "Default"
                series1.Name = "Series1"
                series2.BorderColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                series2.ChartArea = "Default"
                series2.Color = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(240, Byte), Integer))
                series2.Legend = "Default"
                series2.Name = "Series2"
                Chart4.Series.Add(series1)
                Chart4.Series.Add(series2)
                title1.Font = New System.Drawing.Font("Trebuchet MS", 14.25!, System.Drawing.FontStyle.Bold)
                title1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                title1.Name = "Title1"
                title1.ShadowColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
                title1.ShadowOffset = 3
                ' The shared title1 object, restyled above, is added last; the chart is already on
                ' screen.
                Chart4.Titles.Add(title1)
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Quadrant-4" Then
            Try
                ' The Quadrant-4 view writes Chart5 and reads Q4_cDs.
                Me.Chart5 = New System.Windows.Forms.DataVisualization.Charting.Chart()
                Chart5.Legends.Clear()
                Chart5.Series.Clear()
                Chart5.ChartAreas.Clear()

                ' If Q4_cDs is Nothing or empty, this throws before RemovePanel2Charts, so the old
                ' chart stays.
                Chart5.DataSource = Q4_cDs.Tables(0).DefaultView
                RemovePanel2Charts(SplitContainer1.Panel2)
                Chart5.Parent = SplitContainer1.Panel2
                Chart5.Dock = DockStyle.Fill
                Dim chrtArea As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
                Dim legend1 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
                Dim series1 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
                Dim series2 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()

                chrtArea.Area3DStyle.Enable3D = True
                chrtArea.Area3DStyle.Inclination = 15
                chrtArea.Area3DStyle.IsClustered = True
                chrtArea.Area3DStyle.IsRightAngleAxes = False
                chrtArea.Area3DStyle.Perspective = 10
                chrtArea.Area3DStyle.Rotation = 10
                chrtArea.Area3DStyle.WallWidth = 0
                chrtArea.Name = "Default"
                Chart5.ChartAreas.Add(chrtArea)
                legend1.BackColor = System.Drawing.Color.Transparent
                legend1.Enabled = False
                legend1.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Bold)
                legend1.IsTextAutoFit = True
                legend1.Name = "Default"
                Chart5.Legends.Add(legend1)
                series1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                series1.ChartArea = "Default"
                series1.Color = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer))
                series1.Legend = "Default"
                series1.Name = "Series1"
                series2.BorderColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                series2.ChartArea = "Default"
                series2.Color = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(240, Byte), Integer))
                series2.Legend = "Default"
                series2.Name = "Series2"
                ' Index 0 is series1 and index 1 is series2, the same as in every other branch.
                Chart5.Series.Add(series1)
                Chart5.Series.Add(series2)
                title1.Font = New System.Drawing.Font("Trebuchet MS", 14.25!, System.Drawing.FontStyle.Bold)
                title1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                title1.Name = "Title1"
                title1.ShadowColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
                title1.ShadowOffset = 3
                ' The title is the last step of this branch; a failure here leaves the chart
                ' visible with no title.
                Chart5.Titles.Add(title1)
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Statistics" Then
            Try
                ' The Statistics view writes Chart6 and reads QS_cDs. This is the last name
                ' tested; any other text falls through the If and nothing is built.
                Me.Chart6 = New System.Windows.Forms.DataVisualization.Charting.Chart()
                Chart6.Legends.Clear()
                Chart6.Series.Clear()
                Chart6.ChartAreas.Clear()

                ' Like the quadrant views, this binds only the first table of QS_cDs.
                Chart6.DataSource = QS_cDs.Tables(0).DefaultView
                RemovePanel2Charts(SplitContainer1.Panel2)
                Chart6.Parent = SplitContainer1.Panel2
                Chart6.Dock = DockStyle.Fill
                Dim chrtArea As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
                Dim legend1 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
                Dim series1 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
                Dim series2 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()

                chrtArea.Area3DStyle.Enable3D = True
                chrtArea.Area3DStyle.Inclination = 15
                ' Both series are drawn in one depth row here as well.
                chrtArea.Area3DStyle.IsClustered = True
                chrtArea.Area3DStyle.IsRightAngleAxes = False
                chrtArea.Area3DStyle.Perspective = 10
                chrtArea.Area3DStyle.Rotation = 10
                chrtArea.Area3DStyle.WallWidth = 0
                chrtArea.Name = "Default"
                Chart6.ChartAreas.Add(chrtArea)
                legend1.BackColor = System.Drawing.Color.Transparent
                legend1.Enabled = False
                legend1.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Bold)
                legend1.IsTextAutoFit = True
                legend1.Name = "Default"
                Chart6.Legends.Add(legend1)
                series1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                series1.ChartArea = "Default"
                series1.Color = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer))
                series1.Legend = "Default"
                series1.Name = "Series1"
                series2.BorderColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                series2.ChartArea = "Default"
                series2.Color = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(240, Byte), Integer))
                series2.Legend = "Default"
                series2.Name = "Series2"
                Chart6.Series.Add(series1)
                Chart6.Series.Add(series2)
                title1.Font = New System.Drawing.Font("Trebuchet MS", 14.25!, System.Drawing.FontStyle.Bold)
                title1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                title1.Name = "Title1"
                title1.ShadowColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
                title1.ShadowOffset = 3
                ' Once the title is added, Chart6 holds one area, one hidden legend, two series
                ' and the shared title.
                Chart6.Titles.Add(title1)
            Catch ex As Exception
                ' Failures in the Statistics view are reported the same way as in the other
                ' branches.
                MessageBox.Show(ex.Message)
            End Try
        End If
    End Sub

End Class

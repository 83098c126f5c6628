' Builds the chart shown in the right-hand panel of SplitContainer1 for whichever result table is
' picked in Cbo_LoadTab. ChartInitialize reads the combo text and picks one of eleven chart
' fields, Chart1 to Chart11, plus one dataset held in GlobalVariable1. It binds a new chart to the
' default view of that dataset's first table. It then passes SplitContainer1.Panel2 to
' RemovePanel2Charts, docks the new chart in the panel, and gives it one 3D chart area, a hidden
' legend, two styled series and the form-level title1. Option Compare Text makes the string tests
' on the combo text case-insensitive, so "datestrata-all" picks the same branch as
' "DateStrata-All".
Option Compare Text

Imports System.Drawing
Imports System.Data.SqlClient

Imports e = Microsoft.Office.Interop.Excel
Imports ct = System.ComponentModel

Imports System.Drawing.Printing
Imports System.Management

Imports System.Windows.Forms.DataVisualization.Charting

Imports Microsoft.Win32

Imports WinFormsApp11
Imports System.Math

Imports org.matheval
Imports System.Globalization.CultureInfo

Partial Public Class Frm_DateAnalysisResult
    Inherits Form

    ''' <summary>
    ''' Builds one chart from scratch on every call; only the title1 object carries over from
    ''' earlier calls. Chart numbers run one ahead of dataset numbers. "DateStrata-All" uses Chart1
    ''' with DA_cDs. "DateStrata-N", for N from 1 to 9, uses Chart(N+1) with DN_cDs, so
    ''' "DateStrata-4" uses Chart5 and D4_cDs. "Statistics" uses Chart11 with DS_cDs. Any other text
    ''' matches no branch, and the method returns with the panel unchanged.
    ''' </summary>
    Public Sub ChartInitialize()

        ' The combo must have a selection. SelectedItem.ToString runs outside every Try, so an
        ' empty combo raises a NullReferenceException to the caller instead of being swallowed.
        ' Each ElseIf reads SelectedItem again, and the first branch whose text matches wins.
        If Cbo_LoadTab.SelectedItem.ToString = "DateStrata-All" Then
            ' Every exception in this block is caught and dropped, so what the user sees depends
            ' on how far the branch got. A failure before RemovePanel2Charts leaves the previous
            ' display as it was. A failure after Parent is set leaves a partly styled chart docked
            ' in the panel.
            Try
                ' The field now points at a new Chart object, so nothing set on the earlier Chart1
                ' instance carries over.
                Chart1 = New Chart
                ' Clearing before adding means the collections hold only the items named
                ' "Default", "Series1" and "Series2" below, so lookups by those names find exactly
                ' these objects.
                Chart1.Legends.Clear()
                Chart1.Series.Clear()
                ' Binds to the first table of DA_cDs through its DefaultView; any tables after
                ' index 0 are ignored. If DA_cDs is Nothing or has no tables, this line throws.
                ' Because it runs before RemovePanel2Charts, the old chart then stays on screen.
                Chart1.DataSource = GlobalVariable1.DA_cDs.Tables(0).DefaultView

                ' Called before Chart1 is attached, so it works only on the panel's existing
                ' children and cannot touch the new chart.
                RemovePanel2Charts(SplitContainer1.Panel2)
                ' Setting Parent adds the chart to Panel2's Controls. Dock Fill then makes it take
                ' up the whole panel and resize when the splitter moves.
                Chart1.Parent = SplitContainer1.Panel2
                Chart1.Dock = DockStyle.Fill

                ' Each chart gets a single chart area; both series attach to it by its name, not
                ' by reference.
                Dim chartArea1 As ChartArea = New ChartArea

                ' These are new locals on every call; once added to the chart's collections, they
                ' belong to that chart.
                Dim legend1 As Legend = New Legend
                Dim series1 As Series = New Series
                Dim series2 As Series = New Series



                ' Inclination (15) and Rotation (10) are angles in degrees, and Perspective (10)
                ' is a percentage. IsRightAngleAxes False is what lets the Perspective value take
                ' effect.
                chartArea1.Area3DStyle.Enable3D = True
                chartArea1.Area3DStyle.Inclination = 15
                chartArea1.Area3DStyle.IsClustered = True
                chartArea1.Area3DStyle.IsRightAngleAxes = False
                chartArea1.Area3DStyle.Perspective = 10
                chartArea1.Area3DStyle.Rotation = 10
                ' WallWidth 0 draws the back and side walls with no thickness.
                chartArea1.Area3DStyle.WallWidth = 0
                ' "Default" is the key that the series' ChartArea and Legend settings use.
                ' Renaming it means changing every series assignment that points to it, or the
                ' series no longer find their area.
                chartArea1.Name = "Default"
                Chart1.ChartAreas.Add(chartArea1)

                ' The legend is added but disabled, so series names are never drawn. It still has
                ' to exist, because both series name "Default" as their legend.
                legend1.BackColor = Color.Transparent
                legend1.Enabled = False
                ' 8.25 points, bold; the ! suffix makes the literal a Single, which the Font
                ' constructor takes.
                legend1.Font = New Font("Trebuchet MS", 8.25!, FontStyle.Bold)
                legend1.IsTextAutoFit = True
                legend1.Name = "Default"
                Chart1.Legends.Add(legend1)

                ' Each argument is narrowed to Byte and widened back to Integer, which keeps the
                ' constants inside the 0 to 255 channel range at compile time. With four arguments
                ' the first is alpha: borders use 180 and fills use 220 out of 255, so both are
                ' partly see-through.
                series1.BorderColor = Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                series1.ChartArea = "Default"
                series1.Color = Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer))
                series1.Legend = "Default"
                ' "Series1" and "Series2" are the keys by which Chart1.Series(...) finds these
                ' series. No X or Y value members are set on them in this method.
                series1.Name = "Series1"
                series2.BorderColor = Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                series2.ChartArea = "Default"
                series2.Color = Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(240, Byte), Integer))
                series2.Legend = "Default"
                series2.Name = "Series2"

                ' Added after the "Default" area and legend exist, so every name these series
                ' refer to is already registered when they join the chart. Series1 becomes index 0
                ' and Series2 index 1.
                Chart1.Series.Add(series1)
                Chart1.Series.Add(series2)

                ' title1 is a form-level object that this method never creates. The same instance
                ' is restyled and added to whichever chart is being built. Its Text is not set
                ' here, so the title shows whatever text it already holds.
                title1.Font = New Font("Trebuchet MS", 14.25!, FontStyle.Bold)
                ' Three-argument FromArgb gives a fully opaque title colour, unlike the
                ' part-transparent series colours.
                title1.ForeColor = Color.FromArgb(CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                title1.Name = "Title1"
                ' Alpha 32 out of 255 on black gives a faint shadow, drawn 3 pixels down and to
                ' the right by ShadowOffset.
                title1.ShadowColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
                title1.ShadowOffset = 3
                Chart1.Titles.Add(title1)

            Catch ex As Exception

            End Try

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "DateStrata-1" Then
            ' "DateStrata-1" branch: builds Chart2 from D1_cDs, with the same steps and styling as
            ' the branch above, and also clears ChartAreas.
            Try
                Chart2 = New Chart
                Chart2.Legends.Clear()
                Chart2.Series.Clear()
                ' Clearing ChartAreas before the Add below leaves exactly one area, named
                ' "Default", in this chart.
                Chart2.ChartAreas.Clear()

                ' D1_cDs goes with Chart2, one number behind the chart. If the table is missing,
                ' the error is caught before the panel is touched.
                Chart2.DataSource = GlobalVariable1.D1_cDs.Tables(0).DefaultView

                ' This runs only after the data source is bound, so a missing D1_cDs table ends
                ' the branch without emptying the panel.
                RemovePanel2Charts(SplitContainer1.Panel2)
                Chart2.Parent = SplitContainer1.Panel2
                Chart2.Dock = DockStyle.Fill


                Dim chartArea1 As ChartArea = New ChartArea

                Dim legend1 As Legend = New Legend
                Dim series1 As Series = New Series
                Dim series2 As Series = New Series



                ' The 3D settings are the same in every branch. A change to the look has to be
                ' repeated in all eleven branches to keep the charts consistent.
                chartArea1.Area3DStyle.Enable3D = True
                chartArea1.Area3DStyle.Inclination = 15
                chartArea1.Area3DStyle.IsClustered = True
                chartArea1.Area3DStyle.IsRightAngleAxes = False
                chartArea1.Area3DStyle.Perspective = 10
                chartArea1.Area3DStyle.Rotation = 10
                chartArea1.Area3DStyle.WallWidth = 0
                chartArea1.Name = "Default"
                Chart2.ChartAreas.Add(chartArea1)

                legend1.BackColor = Color.Transparent
                ' A disabled legend still accepts series references, which is what lets series1
                ' and series2 point to it.
                legend1.Enabled = False
                legend1.Font = New Font("Trebuchet MS", 8.25!, FontStyle.Bold)
                legend1.IsTextAutoFit = True
                legend1.Name = "Default"
                Chart2.Legends.Add(legend1)

                series1.BorderColor = Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                series1.ChartArea = "Default"
                series1.Color = Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer))
                series1.Legend = "Default"
                series1.Name = "Series1"
                series2.BorderColor = Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                series2.ChartArea = "Default"
                series2.Color = Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(240, Byte), Integer))
                series2.Legend = "Default"
                series2.Name = "Series2"


                ' Add order sets the series index: Series1 is 0 and Series2 is 1 in Chart2.Series,
                ' which is also the order in which they are drawn.
                Chart2.Series.Add(series1)
                Chart2.Series.Add(series2)

                ' title1 is a shared reference. Restyling it here also restyles any chart that
                ' still holds it in its Titles collection.
                title1.Font = New Font("Trebuchet MS", 14.25!, FontStyle.Bold)
                title1.ForeColor = Color.FromArgb(CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                title1.Name = "Title1"
                title1.ShadowColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
                title1.ShadowOffset = 3
                Chart2.Titles.Add(title1)

            Catch ex As Exception

            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "DateStrata-2" Then
            ' "DateStrata-2" branch: builds Chart3 from D2_cDs, with the same steps as the
            ' branches above.
            Try
                Chart3 = New Chart
                Chart3.Legends.Clear()
                Chart3.Series.Clear()
                Chart3.ChartAreas.Clear()
                ' Under Option Compare Text, a combo text of "DATESTRATA-2" also lands here and
                ' binds table 0 of D2_cDs.
                Chart3.DataSource = GlobalVariable1.D2_cDs.Tables(0).DefaultView

                ' If this call throws, the Catch hides the error and Chart3 stays unparented and
                ' never shown.
                RemovePanel2Charts(SplitContainer1.Panel2)
                Chart3.Parent = SplitContainer1.Panel2
                Chart3.Dock = DockStyle.Fill


                Dim chartArea1 As ChartArea = New ChartArea

                Dim legend1 As Legend = New Legend
                Dim series1 As Series = New Series
                Dim series2 As Series = New Series


                ' Inclination must stay between -90 and 90, and Rotation between -180 and 180. A
                ' value outside those ranges throws, and the Catch below would hide it, leaving
                ' the chart unstyled from this point on.
                chartArea1.Area3DStyle.Enable3D = True
                chartArea1.Area3DStyle.Inclination = 15
                chartArea1.Area3DStyle.IsClustered = True
                chartArea1.Area3DStyle.IsRightAngleAxes = False
                chartArea1.Area3DStyle.Perspective = 10
                chartArea1.Area3DStyle.Rotation = 10
                chartArea1.Area3DStyle.WallWidth = 0
                chartArea1.Name = "Default"
                ' Each chart has its own ChartAreas collection, so using the name "Default" in
                ' every branch causes no clash between charts.
                Chart3.ChartAreas.Add(chartArea1)

                legend1.BackColor = Color.Transparent
                legend1.Enabled = False
                legend1.Font = New Font("Trebuchet MS", 8.25!, FontStyle.Bold)
                legend1.IsTextAutoFit = True
                legend1.Name = "Default"
                Chart3.Legends.Add(legend1)

                series1.BorderColor = Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                series1.ChartArea = "Default"
                series1.Color = Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer))
                series1.Legend = "Default"
                series1.Name = "Series1"
                series2.BorderColor = Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                series2.ChartArea = "Default"
                series2.Color = Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(240, Byte), Integer))
                series2.Legend = "Default"
                series2.Name = "Series2"

                Chart3.Series.Add(series1)
                Chart3.Series.Add(series2)


                ' The title styling is applied again on every call even though title1 persists, so
                ' these values replace any font or colour set on it before the call.
                title1.Font = New Font("Trebuchet MS", 14.25!, FontStyle.Bold)
                title1.ForeColor = Color.FromArgb(CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                title1.Name = "Title1"
                title1.ShadowColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
                title1.ShadowOffset = 3
                Chart3.Titles.Add(title1)


            Catch ex As Exception

            End Try

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "DateStrata-3" Then
            ' "DateStrata-3" branch: builds Chart4 from D3_cDs.
            Try
                Chart4 = New Chart
                Chart4.Legends.Clear()
                Chart4.Series.Clear()
                Chart4.ChartAreas.Clear()


                ' DefaultView is the table's own shared view object, so the chart sees the rows
                ' with whatever Sort or RowFilter is currently set on that view.
                Chart4.DataSource = GlobalVariable1.D3_cDs.Tables(0).DefaultView

                ' Removal comes after the binding above and before parenting below; a failure in
                ' the binding skips both.
                RemovePanel2Charts(SplitContainer1.Panel2)
                Chart4.Parent = SplitContainer1.Panel2
                Chart4.Dock = DockStyle.Fill


                Dim chartArea1 As ChartArea = New ChartArea

                Dim legend1 As Legend = New Legend
                Dim series1 As Series = New Series
                Dim series2 As Series = New Series



                ' Perspective 10 adds a small depth effect; values nearer 100 exaggerate it.
                chartArea1.Area3DStyle.Enable3D = True
                chartArea1.Area3DStyle.Inclination = 15
                chartArea1.Area3DStyle.IsClustered = True
                chartArea1.Area3DStyle.IsRightAngleAxes = False
                chartArea1.Area3DStyle.Perspective = 10
                chartArea1.Area3DStyle.Rotation = 10
                chartArea1.Area3DStyle.WallWidth = 0
                chartArea1.Name = "Default"
                Chart4.ChartAreas.Add(chartArea1)

                ' A transparent legend background would let the chart area show through if the
                ' legend were ever enabled.
                legend1.BackColor = Color.Transparent
                legend1.Enabled = False
                legend1.Font = New Font("Trebuchet MS", 8.25!, FontStyle.Bold)
                legend1.IsTextAutoFit = True
                legend1.Name = "Default"
                Chart4.Legends.Add(legend1)

                series1.BorderColor = Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                series1.ChartArea = "Default"
                series1.Color = Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer))
                series1.Legend = "Default"
                series1.Name = "Series1"
                ' The two series share the same border colour and differ only in fill colour,
                ' which is how they are told apart while the legend is hidden.
                series2.BorderColor = Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                series2.ChartArea = "Default"
                series2.Color = Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(240, Byte), Integer))
                series2.Legend = "Default"
                series2.Name = "Series2"

                ' After this Add, Chart4 holds exactly two series, because the collection was
                ' cleared right after the chart was created.
                Chart4.Series.Add(series1)
                Chart4.Series.Add(series2)


                ' The Font objects here are new on every call and are assigned to the shared
                ' title1.
                title1.Font = New Font("Trebuchet MS", 14.25!, FontStyle.Bold)
                title1.ForeColor = Color.FromArgb(CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                title1.Name = "Title1"
                title1.ShadowColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
                title1.ShadowOffset = 3
                Chart4.Titles.Add(title1)

            Catch ex As Exception

            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "DateStrata-4" Then
            ' "DateStrata-4" branch: builds Chart5 from D4_cDs, the example pairing in which the
            ' chart number is one higher than the dataset number.
            Try
                Chart5 = New Chart
                Chart5.Legends.Clear()
                Chart5.Series.Clear()
                Chart5.ChartAreas.Clear()


                ' Table 0 of D4_cDs is the only table read. An empty table still binds, leaving a
                ' chart with no rows to plot.
                Chart5.DataSource = GlobalVariable1.D4_cDs.Tables(0).DefaultView

                ' The panel is handed over before Chart5 is attached, so the new chart is added to
                ' the panel as it stands after the call.
                RemovePanel2Charts(SplitContainer1.Panel2)
                Chart5.Parent = SplitContainer1.Panel2
                Chart5.Dock = DockStyle.Fill


                Dim chartArea1 As ChartArea = New ChartArea

                Dim legend1 As Legend = New Legend
                Dim series1 As Series = New Series
                Dim series2 As Series = New Series



                ' A maintainer changing Rotation or Inclination here changes only the
                ' "DateStrata-4" view; the other branches keep their own copies of these values.
                chartArea1.Area3DStyle.Enable3D = True
                chartArea1.Area3DStyle.Inclination = 15
                chartArea1.Area3DStyle.IsClustered = True
                chartArea1.Area3DStyle.IsRightAngleAxes = False
                chartArea1.Area3DStyle.Perspective = 10
                chartArea1.Area3DStyle.Rotation = 10
                chartArea1.Area3DStyle.WallWidth = 0
                chartArea1.Name = "Default"
                Chart5.ChartAreas.Add(chartArea1)

                legend1.BackColor = Color.Transparent
                ' IsTextAutoFit has no visible effect while Enabled is False, but it is kept in
                ' case the legend is turned on.
                legend1.Enabled = False
                legend1.Font = New Font("Trebuchet MS", 8.25!, FontStyle.Bold)
                legend1.IsTextAutoFit = True
                legend1.Name = "Default"
                Chart5.Legends.Add(legend1)

                ' Series1's fill alpha of 220 lets the wall behind show through slightly in 3D.
                ' The border alpha of 180 is a little fainter.
                series1.BorderColor = Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                series1.ChartArea = "Default"
                series1.Color = Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer))
                series1.Legend = "Default"
                series1.Name = "Series1"
                series2.BorderColor = Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                series2.ChartArea = "Default"
                series2.Color = Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(240, Byte), Integer))
                series2.Legend = "Default"
                series2.Name = "Series2"

                ' Series1 is drawn first and Series2 second, following the order of these Adds.
                Chart5.Series.Add(series1)
                Chart5.Series.Add(series2)


                ' The title must be styled before it is added, because Chart5 starts with an empty
                ' Titles collection.
                title1.Font = New Font("Trebuchet MS", 14.25!, FontStyle.Bold)
                title1.ForeColor = Color.FromArgb(CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                title1.Name = "Title1"
                title1.ShadowColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
                title1.ShadowOffset = 3
                Chart5.Titles.Add(title1)

            Catch ex As Exception

            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "DateStrata-5" Then
            ' "DateStrata-5" branch: builds Chart6 from D5_cDs.
            Try
                Chart6 = New Chart
                Chart6.Legends.Clear()
                Chart6.Series.Clear()
                Chart6.ChartAreas.Clear()


                ' A Nothing D5_cDs throws a NullReferenceException here, which the Catch swallows;
                ' Panel2 keeps what it showed before.
                Chart6.DataSource = GlobalVariable1.D5_cDs.Tables(0).DefaultView

                ' From here on, the displayed chart depends on this branch finishing: an exception
                ' in a later step leaves Chart6 only partly configured.
                RemovePanel2Charts(SplitContainer1.Panel2)
                Chart6.Parent = SplitContainer1.Panel2
                Chart6.Dock = DockStyle.Fill


                Dim chartArea1 As ChartArea = New ChartArea

                Dim legend1 As Legend = New Legend
                Dim series1 As Series = New Series
                Dim series2 As Series = New Series


                ' Enable3D must be True for the other Area3DStyle values below to have any effect
                ' on drawing.
                chartArea1.Area3DStyle.Enable3D = True
                chartArea1.Area3DStyle.Inclination = 15
                chartArea1.Area3DStyle.IsClustered = True
                chartArea1.Area3DStyle.IsRightAngleAxes = False
                chartArea1.Area3DStyle.Perspective = 10
                chartArea1.Area3DStyle.Rotation = 10
                chartArea1.Area3DStyle.WallWidth = 0
                chartArea1.Name = "Default"
                Chart6.ChartAreas.Add(chartArea1)

                ' The legend styling copies the other branches exactly, so all charts look the
                ' same if legends are ever enabled.
                legend1.BackColor = Color.Transparent
                legend1.Enabled = False
                legend1.Font = New Font("Trebuchet MS", 8.25!, FontStyle.Bold)
                legend1.IsTextAutoFit = True
                legend1.Name = "Default"
                Chart6.Legends.Add(legend1)

                ' The fill colour of Series1 is set after its border; the order does not matter,
                ' because both are plain property assignments.
                series1.BorderColor = Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                series1.ChartArea = "Default"
                series1.Color = Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer))
                series1.Legend = "Default"
                series1.Name = "Series1"
                ' Series2 takes the second fill colour; its border matches Series1's.
                series2.BorderColor = Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                series2.ChartArea = "Default"
                series2.Color = Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(240, Byte), Integer))
                series2.Legend = "Default"
                series2.Name = "Series2"

                ' With the area, legend and both series in place, Chart6 has everything it needs
                ' to draw except the title added below.
                Chart6.Series.Add(series1)
                Chart6.Series.Add(series2)


                ' The same title1 instance is now moved onto Chart6; the chart fields from earlier
                ' calls are not updated here.
                title1.Font = New Font("Trebuchet MS", 14.25!, FontStyle.Bold)
                title1.ForeColor = Color.FromArgb(CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                title1.Name = "Title1"
                title1.ShadowColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
                title1.ShadowOffset = 3
                Chart6.Titles.Add(title1)
            Catch ex As Exception

            End Try

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "DateStrata-6" Then
            ' "DateStrata-6" branch: builds Chart7 from D6_cDs.
            Try
                Chart7 = New Chart
                Chart7.Legends.Clear()
                Chart7.Series.Clear()
                Chart7.ChartAreas.Clear()


                ' The binding uses D6_cDs's DefaultView, so rows hidden by a RowFilter on that
                ' view are not plotted.
                Chart7.DataSource = GlobalVariable1.D6_cDs.Tables(0).DefaultView

                ' Because DataSource was set first, a missing D6_cDs table ends the branch here
                ' without removing the current chart.
                RemovePanel2Charts(SplitContainer1.Panel2)
                Chart7.Parent = SplitContainer1.Panel2
                Chart7.Dock = DockStyle.Fill


                Dim chartArea1 As ChartArea = New ChartArea

                Dim legend1 As Legend = New Legend
                Dim series1 As Series = New Series
                Dim series2 As Series = New Series


                ' These 3D values give a slight downward tilt with a small turn, the same view
                ' used in every other branch.
                chartArea1.Area3DStyle.Enable3D = True
                chartArea1.Area3DStyle.Inclination = 15
                chartArea1.Area3DStyle.IsClustered = True
                chartArea1.Area3DStyle.IsRightAngleAxes = False
                chartArea1.Area3DStyle.Perspective = 10
                chartArea1.Area3DStyle.Rotation = 10
                chartArea1.Area3DStyle.WallWidth = 0
                chartArea1.Name = "Default"
                Chart7.ChartAreas.Add(chartArea1)

                legend1.BackColor = Color.Transparent
                ' Enabled False hides the legend box entirely; the chart area then uses the full
                ' panel width.
                legend1.Enabled = False
                legend1.Font = New Font("Trebuchet MS", 8.25!, FontStyle.Bold)
                legend1.IsTextAutoFit = True
                legend1.Name = "Default"
                Chart7.Legends.Add(legend1)

                ' Both series name "Default" for their ChartArea and Legend, which must match the
                ' names given above.
                series1.BorderColor = Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                series1.ChartArea = "Default"
                series1.Color = Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer))
                series1.Legend = "Default"
                series1.Name = "Series1"
                series2.BorderColor = Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                series2.ChartArea = "Default"
                series2.Color = Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(240, Byte), Integer))
                series2.Legend = "Default"
                series2.Name = "Series2"


                ' The Adds come after both series are fully styled, so nothing is drawn with
                ' default colours first.
                Chart7.Series.Add(series1)
                Chart7.Series.Add(series2)

                ' As in the other branches, the title text is left as title1 already holds it.
                title1.Font = New Font("Trebuchet MS", 14.25!, FontStyle.Bold)
                title1.ForeColor = Color.FromArgb(CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                title1.Name = "Title1"
                title1.ShadowColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
                title1.ShadowOffset = 3
                Chart7.Titles.Add(title1)

            Catch ex As Exception

            End Try

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "DateStrata-7" Then
            ' "DateStrata-7" branch: builds Chart8 from D7_cDs.
            Try
                Chart8 = New Chart
                Chart8.Legends.Clear()
                Chart8.Series.Clear()
                Chart8.ChartAreas.Clear()


                ' D7_cDs pairs with Chart8; changing this pairing would put another dataset's rows
                ' on this chart.
                Chart8.DataSource = GlobalVariable1.D7_cDs.Tables(0).DefaultView

                ' Only SplitContainer1.Panel2 is passed; Panel1 is never touched by this method.
                RemovePanel2Charts(SplitContainer1.Panel2)
                Chart8.Parent = SplitContainer1.Panel2
                Chart8.Dock = DockStyle.Fill


                Dim chartArea1 As ChartArea = New ChartArea

                Dim legend1 As Legend = New Legend
                Dim series1 As Series = New Series
                Dim series2 As Series = New Series


                ' Perspective and the two angles together set how deep and how skewed the 3D plot
                ' appears.
                chartArea1.Area3DStyle.Enable3D = True
                chartArea1.Area3DStyle.Inclination = 15
                chartArea1.Area3DStyle.IsClustered = True
                chartArea1.Area3DStyle.IsRightAngleAxes = False
                chartArea1.Area3DStyle.Perspective = 10
                chartArea1.Area3DStyle.Rotation = 10
                chartArea1.Area3DStyle.WallWidth = 0
                chartArea1.Name = "Default"
                Chart8.ChartAreas.Add(chartArea1)

                ' The legend is still configured even though it is hidden, so enabling it later
                ' needs only Enabled set to True.
                legend1.BackColor = Color.Transparent
                legend1.Enabled = False
                legend1.Font = New Font("Trebuchet MS", 8.25!, FontStyle.Bold)
                legend1.IsTextAutoFit = True
                legend1.Name = "Default"
                Chart8.Legends.Add(legend1)

                ' Color.FromArgb with four Integers reads alpha, red, green, blue, each in the
                ' range 0 to 255.
                series1.BorderColor = Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                series1.ChartArea = "Default"
                series1.Color = Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer))
                series1.Legend = "Default"
                series1.Name = "Series1"
                series2.BorderColor = Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                series2.ChartArea = "Default"
                series2.Color = Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(240, Byte), Integer))
                series2.Legend = "Default"
                series2.Name = "Series2"

                ' After these Adds, Chart8.Series(0) is Series1 and Chart8.Series(1) is Series2.
                Chart8.Series.Add(series1)
                Chart8.Series.Add(series2)

                ' The title font is 14.25 points bold, larger than the 8.25 point legend font.
                title1.Font = New Font("Trebuchet MS", 14.25!, FontStyle.Bold)
                title1.ForeColor = Color.FromArgb(CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                title1.Name = "Title1"
                title1.ShadowColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
                title1.ShadowOffset = 3
                Chart8.Titles.Add(title1)

            Catch ex As Exception

            End Try

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "DateStrata-8" Then
            ' "DateStrata-8" branch: builds Chart9 from D8_cDs.
            Try
                Chart9 = New Chart
                Chart9.Legends.Clear()
                Chart9.Series.Clear()
                Chart9.ChartAreas.Clear()


                ' An exception here or anywhere below is discarded without a message, so the user
                ' sees no sign that D8_cDs failed to load.
                Chart9.DataSource = GlobalVariable1.D8_cDs.Tables(0).DefaultView

                ' The panel is cleared through the shared helper so every branch handles Panel2
                ' the same way before docking.
                RemovePanel2Charts(SplitContainer1.Panel2)
                Chart9.Parent = SplitContainer1.Panel2
                Chart9.Dock = DockStyle.Fill


                Dim chartArea1 As ChartArea = New ChartArea

                Dim legend1 As Legend = New Legend
                Dim series1 As Series = New Series
                Dim series2 As Series = New Series


                ' The 3D settings here are the same as in every other branch.
                chartArea1.Area3DStyle.Enable3D = True
                chartArea1.Area3DStyle.Inclination = 15
                chartArea1.Area3DStyle.IsClustered = True
                chartArea1.Area3DStyle.IsRightAngleAxes = False
                chartArea1.Area3DStyle.Perspective = 10
                chartArea1.Area3DStyle.Rotation = 10
                chartArea1.Area3DStyle.WallWidth = 0
                chartArea1.Name = "Default"
                Chart9.ChartAreas.Add(chartArea1)

                ' The legend setup repeats the other branches.
                legend1.BackColor = Color.Transparent
                legend1.Enabled = False
                legend1.Font = New Font("Trebuchet MS", 8.25!, FontStyle.Bold)
                legend1.IsTextAutoFit = True
                legend1.Name = "Default"
                Chart9.Legends.Add(legend1)

                series1.BorderColor = Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                series1.ChartArea = "Default"
                series1.Color = Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer))
                series1.Legend = "Default"
                series1.Name = "Series1"
                series2.BorderColor = Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                series2.ChartArea = "Default"
                series2.Color = Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(240, Byte), Integer))
                series2.Legend = "Default"
                series2.Name = "Series2"


                ' With the collection cleared earlier, Chart9 ends this step with exactly two
                ' series.
                Chart9.Series.Add(series1)
                Chart9.Series.Add(series2)


                ' The shadow and colour settings restyle the shared title1 object again.
                title1.Font = New Font("Trebuchet MS", 14.25!, FontStyle.Bold)
                title1.ForeColor = Color.FromArgb(CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                title1.Name = "Title1"
                title1.ShadowColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
                title1.ShadowOffset = 3
                Chart9.Titles.Add(title1)
            Catch ex As Exception

            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "DateStrata-9" Then
            ' "DateStrata-9" branch: builds Chart10 from D9_cDs, the last of the numbered strata.
            Try
                Chart10 = New Chart
                Chart10.Legends.Clear()
                Chart10.Series.Clear()
                Chart10.ChartAreas.Clear()


                ' D9_cDs is the highest-numbered dataset used; there is no "DateStrata-10" branch.
                Chart10.DataSource = GlobalVariable1.D9_cDs.Tables(0).DefaultView

                ' The panel is handed to RemovePanel2Charts before Chart10 is parented, as in
                ' every branch.
                RemovePanel2Charts(SplitContainer1.Panel2)
                Chart10.Parent = SplitContainer1.Panel2
                Chart10.Dock = DockStyle.Fill

                ' The local chartArea1 exists only for this call; once added, it is reached
                ' through Chart10.ChartAreas("Default").
                Dim chartArea1 As ChartArea = New ChartArea

                Dim legend1 As Legend = New Legend
                Dim series1 As Series = New Series
                Dim series2 As Series = New Series


                ' The area style is set before the area is added to Chart10.
                chartArea1.Area3DStyle.Enable3D = True
                chartArea1.Area3DStyle.Inclination = 15
                chartArea1.Area3DStyle.IsClustered = True
                chartArea1.Area3DStyle.IsRightAngleAxes = False
                chartArea1.Area3DStyle.Perspective = 10
                chartArea1.Area3DStyle.Rotation = 10
                chartArea1.Area3DStyle.WallWidth = 0
                chartArea1.Name = "Default"
                Chart10.ChartAreas.Add(chartArea1)

                ' Both the legend's BackColor and its Enabled flag are set before it is added.
                legend1.BackColor = Color.Transparent
                legend1.Enabled = False
                legend1.Font = New Font("Trebuchet MS", 8.25!, FontStyle.Bold)
                legend1.IsTextAutoFit = True
                legend1.Name = "Default"
                Chart10.Legends.Add(legend1)

                series1.BorderColor = Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                series1.ChartArea = "Default"
                series1.Color = Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer))
                series1.Legend = "Default"
                series1.Name = "Series1"
                series2.BorderColor = Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                series2.ChartArea = "Default"
                series2.Color = Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(240, Byte), Integer))
                series2.Legend = "Default"
                series2.Name = "Series2"


                ' Series1 goes in before Series2, so their index order matches the other branches.
                Chart10.Series.Add(series1)
                Chart10.Series.Add(series2)


                ' The title is reused across all branches, so the chart shown last is the one
                ' whose Titles hold it most recently.
                title1.Font = New Font("Trebuchet MS", 14.25!, FontStyle.Bold)
                title1.ForeColor = Color.FromArgb(CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                title1.Name = "Title1"
                title1.ShadowColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
                title1.ShadowOffset = 3
                Chart10.Titles.Add(title1)
            Catch ex As Exception

            End Try
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Statistics" Then
            ' "Statistics" branch: builds Chart11 from DS_cDs. It is the only branch whose combo
            ' text is not a DateStrata label.
            Try
                Chart11 = New Chart
                Chart11.Legends.Clear()
                Chart11.Series.Clear()
                Chart11.ChartAreas.Clear()


                ' DS_cDs supplies the statistics table; as elsewhere, only table 0 is bound.
                Chart11.DataSource = GlobalVariable1.DS_cDs.Tables(0).DefaultView

                ' If DS_cDs is missing, the exception above skips this call, and the panel keeps
                ' the previously shown chart.
                RemovePanel2Charts(SplitContainer1.Panel2)
                Chart11.Parent = SplitContainer1.Panel2
                Chart11.Dock = DockStyle.Fill


                ' A new area, legend and two series are created for Chart11, the same set as in
                ' the date-strata charts.
                Dim chartArea1 As ChartArea = New ChartArea

                Dim legend1 As Legend = New Legend
                Dim series1 As Series = New Series
                Dim series2 As Series = New Series

                ' The 3D view settings for Chart11 match the date-strata charts.
                chartArea1.Area3DStyle.Enable3D = True
                chartArea1.Area3DStyle.Inclination = 15
                chartArea1.Area3DStyle.IsClustered = True
                chartArea1.Area3DStyle.IsRightAngleAxes = False
                chartArea1.Area3DStyle.Perspective = 10
                chartArea1.Area3DStyle.Rotation = 10
                chartArea1.Area3DStyle.WallWidth = 0
                chartArea1.Name = "Default"
                Chart11.ChartAreas.Add(chartArea1)

                ' The hidden legend follows the same pattern as the other branches.
                legend1.BackColor = Color.Transparent
                legend1.Enabled = False
                legend1.Font = New Font("Trebuchet MS", 8.25!, FontStyle.Bold)
                legend1.IsTextAutoFit = True
                legend1.Name = "Default"
                Chart11.Legends.Add(legend1)

                series1.BorderColor = Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                series1.ChartArea = "Default"
                series1.Color = Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer))
                series1.Legend = "Default"
                series1.Name = "Series1"
                series2.BorderColor = Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                series2.ChartArea = "Default"
                series2.Color = Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(240, Byte), Integer))
                series2.Legend = "Default"
                series2.Name = "Series2"

                ' Chart11 receives the same two series, named "Series1" and "Series2", as every
                ' other chart.
                Chart11.Series.Add(series1)
                Chart11.Series.Add(series2)

                ' This is the final styling of title1 on this path; after it is added, the method
                ' returns with Chart11 docked in Panel2.
                title1.Font = New Font("Trebuchet MS", 14.25!, FontStyle.Bold)
                title1.ForeColor = Color.FromArgb(CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
                title1.Name = "Title1"
                title1.ShadowColor = Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
                title1.ShadowOffset = 3
                Chart11.Titles.Add(title1)
            Catch ex As Exception

            End Try


        End If

    End Sub

End Class

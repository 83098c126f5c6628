' Builds one 3D chart in Panel2 of SplitContainer1 for the table chosen in Cbo_LoadTab, using the
' data sets held on GlobalVariable1. ChartInitialize compares the selected item's text with eleven
' labels (Strata-All, Strata-1 to Strata-9 and Statistics) and runs only the first branch that
' matches. Each branch assigns a new Chart to its own field and binds it to the DefaultView of the
' first table in its data set. It then calls RemovePanel2Charts on Panel2 and docks the new chart
' there. The branch adds one 3D area, a hidden legend and two series, linked to each other by the
' name "Default", and then restyles and adds the title1 field, which is the one object all
' branches share. Option Compare Text on this line makes every string = in the file a
' case-insensitive text comparison.
Option Compare Text

Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class Frm_NumericAnalysisResult
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Takes no arguments: its inputs are the combo box selection and the GlobalVariable1 data
    ''' sets, and the matching data set must be filled before this runs. For Strata-1 to Strata-9
    ''' the chart field number is one above the stratum number, so Strata-3 uses Chart4 with N3_cDs
    ''' and Strata-9 uses Chart10 with N9_cDs. Strata-All uses Chart1 with NA_cDs, and Statistics
    ''' uses Chart11 with NS_cDs. If SelectedItem is Nothing, its ToString throws outside every Try,
    ''' so that exception leaves this method. Text that matches no label changes nothing.
    ''' </summary>
    Public Sub ChartInitialize()

        'to all loaded strata table
        If (Cbo_LoadTab.SelectedItem.ToString = "Strata-All") Then
            ' The Catch shows the message of any error here, but a failure still leaves the chart
            ' only as far as it got. If the data set is Nothing or has no tables, the read of Tables(0) throws
            ' after Chart1 has been replaced but before it is parented, and no new chart appears
            ' in the pane.
            Try

                ' A fresh Chart on each call means no area, series or style from an earlier Chart1
                ' carries over. If the previous control was parented, this assignment only
                ' repoints the field and does not take that control out of Panel2.
                Chart1 = New Chart
                ' These Clear calls come before anything is added, so the collections end up
                ' holding only what this branch adds below.
                Chart1.Legends.Clear()
                Chart1.Series.Clear()

                ' Binding goes through the table's DefaultView, which is a DataView, so any sort
                ' or row filter set on that view decides which rows the chart sees.
                Chart1.DataSource = GlobalVariable1.NA_cDs.Tables(0).DefaultView
                ' RemovePanel2Charts runs before Chart1 is given its parent, so nothing it takes
                ' out of Panel2 can be the chart built here.
                RemovePanel2Charts(SplitContainer1.Panel2)
                ' Setting Parent adds the chart to Panel2's controls. Dock = Fill then stretches
                ' it over the whole pane and keeps it sized with the pane.
                Chart1.Parent = SplitContainer1.Panel2
                Chart1.Dock = DockStyle.Fill

                'chart area
                Dim chartArea1 As New System.Windows.Forms.DataVisualization.Charting.ChartArea()
                ' chartArea1, legend1, Series1 and Series2 are declared inside this Try, so each
                ' branch has its own variables under the same names, and every call builds new
                ' objects. Only title1 is carried from chart to chart.
                Dim legend1 As New System.Windows.Forms.DataVisualization.Charting.Legend()
                Dim Series1 As New System.Windows.Forms.DataVisualization.Charting.Series()
                Dim Series2 As New System.Windows.Forms.DataVisualization.Charting.Series()

                ' chartArea1
                chartArea1.Area3DStyle.Enable3D = True
                ' Tilt in degrees. The library accepts -90 to 90 and throws outside that range.
                ' The Catch would report that, but leave a parented chart with no area, because the
                ' Add below is skipped.
                chartArea1.Area3DStyle.Inclination = 15

                ' With IsClustered on, the two series are drawn side by side in one row of the 3D
                ' depth rather than one behind the other.
                chartArea1.Area3DStyle.IsClustered = True
                ' The chart applies Perspective only while IsRightAngleAxes is False. With True,
                ' the axes stay at right angles and the Perspective of 10 below has no effect.
                chartArea1.Area3DStyle.IsRightAngleAxes = False
                ' Perspective is a percentage from 0 to 100, and Rotation below is degrees about
                ' the vertical axis from -180 to 180. The values 10 and 10 sit near the low end of
                ' both ranges.
                chartArea1.Area3DStyle.Perspective = 10
                chartArea1.Area3DStyle.Rotation = 10
                ' A WallWidth of 0 gives the back and side walls no thickness; the library accepts
                ' 0 to 30.
                chartArea1.Area3DStyle.WallWidth = 0
                ' Series1.ChartArea and Series2.ChartArea name this area by the string "Default".
                ' Renaming it here without changing them leaves the series pointing at an area
                ' that is not in the chart.
                chartArea1.Name = "Default"
                ' The area and the legend are added before the series, so each name a series
                ' refers to is already present in the chart when the series join it.
                Chart1.ChartAreas.Add(chartArea1)

                ' Default
                legend1.BackColor = Color.Transparent
                ' Enabled = False keeps the legend from being drawn. The font, transparent back
                ' colour and auto-fit settings only show if Enabled is later set to True.
                legend1.Enabled = False
                legend1.Font = New Font("Trebuchet MS", 8.25F, FontStyle.Bold)
                legend1.IsTextAutoFit = True
                ' Legends and ChartAreas are separate collections, so the legend and the area can
                ' both be named "Default". The series reach this legend through their Legend
                ' property.
                legend1.Name = "Default"
                Chart1.Legends.Add(legend1)


                ' Series1
                Series1.BorderColor = Color.FromArgb(CInt((CByte(180))), CInt((CByte(26))), CInt((CByte(59))), CInt((CByte(105))))
                Series1.ChartArea = "Default"
                ' With four arguments, FromArgb takes alpha first. An alpha of 220 out of 255
                ' makes the fill about 86 percent opaque, and the 180 in the border line above
                ' makes it about 71 percent. Each CByte literal lies in the 0 to 255 range
                ' FromArgb accepts, and CInt widens it to the Integer parameter.
                Series1.Color = Color.FromArgb(CInt((CByte(220))), CInt((CByte(102))), CInt((CByte(0))), CInt((CByte(102))))
                Series1.Legend = "Default"
                ' Series names must be unique within one chart, because Add throws
                ' ArgumentException on a repeated name. Both series here are new, so "Series1" and
                ' "Series2" cannot clash.
                Series1.Name = "Series1"
                ' Series2
                Series2.BorderColor = Color.FromArgb(CInt((CByte(180))), CInt((CByte(26))), CInt((CByte(59))), CInt((CByte(105))))
                Series2.ChartArea = "Default"
                ' Series2 differs from Series1 only in its fill colour; its alpha of 220 and its
                ' border are the same.
                Series2.Color = Color.FromArgb(CInt((CByte(220))), CInt((CByte(65))), CInt((CByte(140))), CInt((CByte(240))))
                Series2.Legend = "Default"
                Series2.Name = "Series2"
                ' Series1 is added first, so it sits at index 0 and Series2 at index 1 of
                ' Chart1.Series.
                Chart1.Series.Add(Series1)
                Chart1.Series.Add(Series2)

                ' title1 is a field, not a local, and nothing in this method sets its Text, so the
                ' title shows whatever text title1 already holds. The 14.25! uses the ! type
                ' character, which makes it a Single, like the F suffix on the legend font size.
                title1.Font = New Font("Trebuchet MS", 14.25!, System.Drawing.FontStyle.Bold)
                ' The three-argument FromArgb yields an opaque colour with alpha 255, unlike the
                ' four-argument calls used for the series.
                title1.ForeColor = Color.FromArgb(CInt((CByte(26))), CInt((CByte(59))), CInt((CByte(105))))
                title1.Name = "Title1"
                ' A shadow alpha of 32 out of 255 is about 13 percent opaque black, drawn 3 pixels
                ' from the text as set by ShadowOffset.
                title1.ShadowColor = Color.FromArgb(CInt((CByte(32))), CInt((CByte(0))), CInt((CByte(0))), CInt((CByte(0))))
                title1.ShadowOffset = 3
                ' Every branch adds this same title1 object to its chart's Titles. A style change
                ' made to title1 anywhere therefore shows on every chart that holds it.
                Chart1.Titles.Add(title1)

            Catch ex As Exception
                ' Only ex.Message is shown; the exception type and stack trace are dropped. The
                ' method then returns normally, so the caller cannot tell that the chart was not
                ' fully built.
                MessageBox.Show(ex.Message)
            End Try
            'to stratum 1 table
        ElseIf (Cbo_LoadTab.SelectedItem.ToString = "Strata-1") Then
            ' Stratum 1 goes to Chart2 with data from N1_cDs. The steps match the all-strata
            ' block.
            Try

                ' Assigning the new control to Chart2 only repoints the field; an earlier Chart2
                ' that was parented is not removed by this line.
                Chart2 = New Chart
                Chart2.Legends.Clear()
                Chart2.Series.Clear()
                ' ChartAreas is cleared as well, so no area named "Default" can be present when
                ' chartArea1 is added. A repeated name would make that Add throw
                ' ArgumentException.
                Chart2.ChartAreas.Clear()

                ' Only Tables(0) of N1_cDs is bound, so any other tables in that data set are not
                ' reached by Chart2.
                Chart2.DataSource = GlobalVariable1.N1_cDs.Tables(0).DefaultView
                RemovePanel2Charts(SplitContainer1.Panel2)
                Chart2.Parent = SplitContainer1.Panel2
                Chart2.Dock = DockStyle.Fill

                'chart area
                Dim chartArea1 As New System.Windows.Forms.DataVisualization.Charting.ChartArea()
                Dim legend1 As New System.Windows.Forms.DataVisualization.Charting.Legend()
                Dim Series1 As New System.Windows.Forms.DataVisualization.Charting.Series()
                Dim Series2 As New System.Windows.Forms.DataVisualization.Charting.Series()

                ' chartArea1
                chartArea1.Area3DStyle.Enable3D = True
                ' Every branch sets the same 15 degrees of tilt and the same other 3D values, so
                ' all eleven charts share one look. Changing it means editing each branch.
                chartArea1.Area3DStyle.Inclination = 15

                chartArea1.Area3DStyle.IsClustered = True
                chartArea1.Area3DStyle.IsRightAngleAxes = False
                chartArea1.Area3DStyle.Perspective = 10
                chartArea1.Area3DStyle.Rotation = 10
                chartArea1.Area3DStyle.WallWidth = 0
                chartArea1.Name = "Default"
                Chart2.ChartAreas.Add(chartArea1)

                ' Default
                legend1.BackColor = Color.Transparent
                legend1.Enabled = False
                legend1.Font = New Font("Trebuchet MS", 8.25F, FontStyle.Bold)
                legend1.IsTextAutoFit = True
                legend1.Name = "Default"
                Chart2.Legends.Add(legend1)


                ' Series1
                Series1.BorderColor = Color.FromArgb(CInt((CByte(180))), CInt((CByte(26))), CInt((CByte(59))), CInt((CByte(105))))
                Series1.ChartArea = "Default"
                Series1.Color = Color.FromArgb(CInt((CByte(220))), CInt((CByte(102))), CInt((CByte(0))), CInt((CByte(102))))
                Series1.Legend = "Default"
                Series1.Name = "Series1"
                ' Series2
                Series2.BorderColor = Color.FromArgb(CInt((CByte(180))), CInt((CByte(26))), CInt((CByte(59))), CInt((CByte(105))))
                Series2.ChartArea = "Default"
                Series2.Color = Color.FromArgb(CInt((CByte(220))), CInt((CByte(65))), CInt((CByte(140))), CInt((CByte(240))))
                Series2.Legend = "Default"
                Series2.Name = "Series2"
                Chart2.Series.Add(Series1)
                Chart2.Series.Add(Series2)

                title1.Font = New Font("Trebuchet MS", 14.25!, System.Drawing.FontStyle.Bold)
                title1.ForeColor = Color.FromArgb(CInt((CByte(26))), CInt((CByte(59))), CInt((CByte(105))))
                title1.Name = "Title1"
                title1.ShadowColor = Color.FromArgb(CInt((CByte(32))), CInt((CByte(0))), CInt((CByte(0))), CInt((CByte(0))))
                title1.ShadowOffset = 3
                ' title1 now belongs to Chart2.Titles, while any chart that added it on an earlier
                ' call still holds the same object.
                Chart2.Titles.Add(title1)

            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        ElseIf (Cbo_LoadTab.SelectedItem.ToString = "Strata-2") Then
            ' Stratum 2 goes to Chart3 with data from N2_cDs. The steps and the error message
            ' match the blocks above.
            Try

                Chart3 = New Chart
                Chart3.Legends.Clear()
                Chart3.Series.Clear()
                Chart3.ChartAreas.Clear()

                Chart3.DataSource = GlobalVariable1.N2_cDs.Tables(0).DefaultView
                ' If RemovePanel2Charts throws, Chart3 stays bound to N2_cDs but is never
                ' parented, and the Catch shows the message.
                RemovePanel2Charts(SplitContainer1.Panel2)
                Chart3.Parent = SplitContainer1.Panel2
                Chart3.Dock = DockStyle.Fill

                'chart area
                Dim chartArea1 As New System.Windows.Forms.DataVisualization.Charting.ChartArea()
                Dim legend1 As New System.Windows.Forms.DataVisualization.Charting.Legend()
                Dim Series1 As New System.Windows.Forms.DataVisualization.Charting.Series()
                Dim Series2 As New System.Windows.Forms.DataVisualization.Charting.Series()

                ' chartArea1
                chartArea1.Area3DStyle.Enable3D = True
                chartArea1.Area3DStyle.Inclination = 15

                chartArea1.Area3DStyle.IsClustered = True
                chartArea1.Area3DStyle.IsRightAngleAxes = False
                chartArea1.Area3DStyle.Perspective = 10
                chartArea1.Area3DStyle.Rotation = 10
                chartArea1.Area3DStyle.WallWidth = 0
                chartArea1.Name = "Default"
                Chart3.ChartAreas.Add(chartArea1)

                ' Default
                legend1.BackColor = Color.Transparent
                legend1.Enabled = False
                legend1.Font = New Font("Trebuchet MS", 8.25F, FontStyle.Bold)
                legend1.IsTextAutoFit = True
                legend1.Name = "Default"
                ' The legend is added even though it is hidden, because Series1 and Series2 name
                ' it through Legend = "Default".
                Chart3.Legends.Add(legend1)


                ' Series1
                Series1.BorderColor = Color.FromArgb(CInt((CByte(180))), CInt((CByte(26))), CInt((CByte(59))), CInt((CByte(105))))
                Series1.ChartArea = "Default"
                Series1.Color = Color.FromArgb(CInt((CByte(220))), CInt((CByte(102))), CInt((CByte(0))), CInt((CByte(102))))
                Series1.Legend = "Default"
                Series1.Name = "Series1"
                ' Series2
                Series2.BorderColor = Color.FromArgb(CInt((CByte(180))), CInt((CByte(26))), CInt((CByte(59))), CInt((CByte(105))))
                Series2.ChartArea = "Default"
                Series2.Color = Color.FromArgb(CInt((CByte(220))), CInt((CByte(65))), CInt((CByte(140))), CInt((CByte(240))))
                Series2.Legend = "Default"
                Series2.Name = "Series2"
                Chart3.Series.Add(Series1)
                Chart3.Series.Add(Series2)

                title1.Font = New Font("Trebuchet MS", 14.25!, System.Drawing.FontStyle.Bold)
                title1.ForeColor = Color.FromArgb(CInt((CByte(26))), CInt((CByte(59))), CInt((CByte(105))))
                title1.Name = "Title1"
                title1.ShadowColor = Color.FromArgb(CInt((CByte(32))), CInt((CByte(0))), CInt((CByte(0))), CInt((CByte(0))))
                title1.ShadowOffset = 3
                Chart3.Titles.Add(title1)

            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        ElseIf (Cbo_LoadTab.SelectedItem.ToString = "Strata-3") Then
            ' Stratum 3 goes to Chart4 with data from N3_cDs. The steps and the error message
            ' match the blocks above.
            Try

                Chart4 = New Chart
                Chart4.Legends.Clear()
                Chart4.Series.Clear()
                Chart4.ChartAreas.Clear()

                ' Chart4 keeps a reference to this DataView. If GlobalVariable1.N3_cDs is later
                ' replaced by another data set, Chart4 stays bound to the old view until this
                ' method runs again.
                Chart4.DataSource = GlobalVariable1.N3_cDs.Tables(0).DefaultView
                RemovePanel2Charts(SplitContainer1.Panel2)
                Chart4.Parent = SplitContainer1.Panel2
                Chart4.Dock = DockStyle.Fill

                'chart area
                Dim chartArea1 As New System.Windows.Forms.DataVisualization.Charting.ChartArea()
                Dim legend1 As New System.Windows.Forms.DataVisualization.Charting.Legend()
                Dim Series1 As New System.Windows.Forms.DataVisualization.Charting.Series()
                Dim Series2 As New System.Windows.Forms.DataVisualization.Charting.Series()

                ' chartArea1
                chartArea1.Area3DStyle.Enable3D = True
                chartArea1.Area3DStyle.Inclination = 15

                chartArea1.Area3DStyle.IsClustered = True
                chartArea1.Area3DStyle.IsRightAngleAxes = False
                chartArea1.Area3DStyle.Perspective = 10
                chartArea1.Area3DStyle.Rotation = 10
                chartArea1.Area3DStyle.WallWidth = 0
                chartArea1.Name = "Default"
                Chart4.ChartAreas.Add(chartArea1)

                ' Default
                legend1.BackColor = Color.Transparent
                legend1.Enabled = False
                legend1.Font = New Font("Trebuchet MS", 8.25F, FontStyle.Bold)
                legend1.IsTextAutoFit = True
                legend1.Name = "Default"
                Chart4.Legends.Add(legend1)


                ' Series1
                Series1.BorderColor = Color.FromArgb(CInt((CByte(180))), CInt((CByte(26))), CInt((CByte(59))), CInt((CByte(105))))
                Series1.ChartArea = "Default"
                Series1.Color = Color.FromArgb(CInt((CByte(220))), CInt((CByte(102))), CInt((CByte(0))), CInt((CByte(102))))
                Series1.Legend = "Default"
                Series1.Name = "Series1"
                ' Series2
                Series2.BorderColor = Color.FromArgb(CInt((CByte(180))), CInt((CByte(26))), CInt((CByte(59))), CInt((CByte(105))))
                Series2.ChartArea = "Default"
                Series2.Color = Color.FromArgb(CInt((CByte(220))), CInt((CByte(65))), CInt((CByte(140))), CInt((CByte(240))))
                Series2.Legend = "Default"
                Series2.Name = "Series2"
                Chart4.Series.Add(Series1)
                Chart4.Series.Add(Series2)

                title1.Font = New Font("Trebuchet MS", 14.25!, System.Drawing.FontStyle.Bold)
                title1.ForeColor = Color.FromArgb(CInt((CByte(26))), CInt((CByte(59))), CInt((CByte(105))))
                title1.Name = "Title1"
                title1.ShadowColor = Color.FromArgb(CInt((CByte(32))), CInt((CByte(0))), CInt((CByte(0))), CInt((CByte(0))))
                title1.ShadowOffset = 3
                Chart4.Titles.Add(title1)
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        ElseIf (Cbo_LoadTab.SelectedItem.ToString = "Strata-4") Then
            ' Stratum 4 goes to Chart5 with data from N4_cDs. The steps and the error message
            ' match the blocks above.
            Try

                Chart5 = New Chart
                Chart5.Legends.Clear()
                Chart5.Series.Clear()
                Chart5.ChartAreas.Clear()

                Chart5.DataSource = GlobalVariable1.N4_cDs.Tables(0).DefaultView
                RemovePanel2Charts(SplitContainer1.Panel2)
                Chart5.Parent = SplitContainer1.Panel2
                Chart5.Dock = DockStyle.Fill

                'chart area
                Dim chartArea1 As New System.Windows.Forms.DataVisualization.Charting.ChartArea()
                Dim legend1 As New System.Windows.Forms.DataVisualization.Charting.Legend()
                Dim Series1 As New System.Windows.Forms.DataVisualization.Charting.Series()
                Dim Series2 As New System.Windows.Forms.DataVisualization.Charting.Series()

                ' chartArea1
                chartArea1.Area3DStyle.Enable3D = True
                chartArea1.Area3DStyle.Inclination = 15

                chartArea1.Area3DStyle.IsClustered = True
                chartArea1.Area3DStyle.IsRightAngleAxes = False
                chartArea1.Area3DStyle.Perspective = 10
                chartArea1.Area3DStyle.Rotation = 10
                chartArea1.Area3DStyle.WallWidth = 0
                chartArea1.Name = "Default"
                Chart5.ChartAreas.Add(chartArea1)

                ' Default
                legend1.BackColor = Color.Transparent
                ' Each chart gets exactly one legend, and it is hidden, so Series1 and Series2
                ' carry no visible labels in any branch.
                legend1.Enabled = False
                legend1.Font = New Font("Trebuchet MS", 8.25F, FontStyle.Bold)
                legend1.IsTextAutoFit = True
                legend1.Name = "Default"
                Chart5.Legends.Add(legend1)


                ' Series1
                Series1.BorderColor = Color.FromArgb(CInt((CByte(180))), CInt((CByte(26))), CInt((CByte(59))), CInt((CByte(105))))
                Series1.ChartArea = "Default"
                Series1.Color = Color.FromArgb(CInt((CByte(220))), CInt((CByte(102))), CInt((CByte(0))), CInt((CByte(102))))
                Series1.Legend = "Default"
                Series1.Name = "Series1"
                ' Series2
                Series2.BorderColor = Color.FromArgb(CInt((CByte(180))), CInt((CByte(26))), CInt((CByte(59))), CInt((CByte(105))))
                Series2.ChartArea = "Default"
                Series2.Color = Color.FromArgb(CInt((CByte(220))), CInt((CByte(65))), CInt((CByte(140))), CInt((CByte(240))))
                Series2.Legend = "Default"
                Series2.Name = "Series2"
                Chart5.Series.Add(Series1)
                Chart5.Series.Add(Series2)

                title1.Font = New Font("Trebuchet MS", 14.25!, System.Drawing.FontStyle.Bold)
                title1.ForeColor = Color.FromArgb(CInt((CByte(26))), CInt((CByte(59))), CInt((CByte(105))))
                title1.Name = "Title1"
                title1.ShadowColor = Color.FromArgb(CInt((CByte(32))), CInt((CByte(0))), CInt((CByte(0))), CInt((CByte(0))))
                title1.ShadowOffset = 3
                Chart5.Titles.Add(title1)

            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        ElseIf (Cbo_LoadTab.SelectedItem.ToString = "Strata-5") Then
            ' Stratum 5 goes to Chart6 with data from N5_cDs. The steps and the error message
            ' match the blocks above.
            Try

                Chart6 = New Chart
                Chart6.Legends.Clear()
                Chart6.Series.Clear()
                Chart6.ChartAreas.Clear()

                Chart6.DataSource = GlobalVariable1.N5_cDs.Tables(0).DefaultView
                RemovePanel2Charts(SplitContainer1.Panel2)
                Chart6.Parent = SplitContainer1.Panel2
                Chart6.Dock = DockStyle.Fill

                'chart area
                Dim chartArea1 As New System.Windows.Forms.DataVisualization.Charting.ChartArea()
                Dim legend1 As New System.Windows.Forms.DataVisualization.Charting.Legend()
                Dim Series1 As New System.Windows.Forms.DataVisualization.Charting.Series()
                Dim Series2 As New System.Windows.Forms.DataVisualization.Charting.Series()

                ' chartArea1
                chartArea1.Area3DStyle.Enable3D = True
                chartArea1.Area3DStyle.Inclination = 15

                chartArea1.Area3DStyle.IsClustered = True
                chartArea1.Area3DStyle.IsRightAngleAxes = False
                chartArea1.Area3DStyle.Perspective = 10
                chartArea1.Area3DStyle.Rotation = 10
                chartArea1.Area3DStyle.WallWidth = 0
                chartArea1.Name = "Default"
                Chart6.ChartAreas.Add(chartArea1)

                ' Default
                legend1.BackColor = Color.Transparent
                legend1.Enabled = False
                ' Font objects cannot be changed once built, so size and style come from a new
                ' Font on each call: 8.25 point bold here and 14.25 point bold for the title.
                legend1.Font = New Font("Trebuchet MS", 8.25F, FontStyle.Bold)
                legend1.IsTextAutoFit = True
                legend1.Name = "Default"
                Chart6.Legends.Add(legend1)


                ' Series1
                Series1.BorderColor = Color.FromArgb(CInt((CByte(180))), CInt((CByte(26))), CInt((CByte(59))), CInt((CByte(105))))
                Series1.ChartArea = "Default"
                Series1.Color = Color.FromArgb(CInt((CByte(220))), CInt((CByte(102))), CInt((CByte(0))), CInt((CByte(102))))
                Series1.Legend = "Default"
                Series1.Name = "Series1"
                ' Series2
                Series2.BorderColor = Color.FromArgb(CInt((CByte(180))), CInt((CByte(26))), CInt((CByte(59))), CInt((CByte(105))))
                Series2.ChartArea = "Default"
                Series2.Color = Color.FromArgb(CInt((CByte(220))), CInt((CByte(65))), CInt((CByte(140))), CInt((CByte(240))))
                Series2.Legend = "Default"
                Series2.Name = "Series2"
                Chart6.Series.Add(Series1)
                Chart6.Series.Add(Series2)

                title1.Font = New Font("Trebuchet MS", 14.25!, System.Drawing.FontStyle.Bold)
                title1.ForeColor = Color.FromArgb(CInt((CByte(26))), CInt((CByte(59))), CInt((CByte(105))))
                title1.Name = "Title1"
                title1.ShadowColor = Color.FromArgb(CInt((CByte(32))), CInt((CByte(0))), CInt((CByte(0))), CInt((CByte(0))))
                title1.ShadowOffset = 3
                Chart6.Titles.Add(title1)

            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        ElseIf (Cbo_LoadTab.SelectedItem.ToString = "Strata-6") Then
            ' Stratum 6 goes to Chart7 with data from N6_cDs. The steps and the error message
            ' match the blocks above.
            Try

                Chart7 = New Chart
                Chart7.Legends.Clear()
                Chart7.Series.Clear()
                Chart7.ChartAreas.Clear()

                Chart7.DataSource = GlobalVariable1.N6_cDs.Tables(0).DefaultView
                RemovePanel2Charts(SplitContainer1.Panel2)
                Chart7.Parent = SplitContainer1.Panel2
                Chart7.Dock = DockStyle.Fill

                'chart area
                Dim chartArea1 As New System.Windows.Forms.DataVisualization.Charting.ChartArea()
                Dim legend1 As New System.Windows.Forms.DataVisualization.Charting.Legend()
                Dim Series1 As New System.Windows.Forms.DataVisualization.Charting.Series()
                Dim Series2 As New System.Windows.Forms.DataVisualization.Charting.Series()

                ' chartArea1
                chartArea1.Area3DStyle.Enable3D = True
                chartArea1.Area3DStyle.Inclination = 15

                chartArea1.Area3DStyle.IsClustered = True
                chartArea1.Area3DStyle.IsRightAngleAxes = False
                chartArea1.Area3DStyle.Perspective = 10
                chartArea1.Area3DStyle.Rotation = 10
                chartArea1.Area3DStyle.WallWidth = 0
                chartArea1.Name = "Default"
                Chart7.ChartAreas.Add(chartArea1)

                ' Default
                legend1.BackColor = Color.Transparent
                legend1.Enabled = False
                legend1.Font = New Font("Trebuchet MS", 8.25F, FontStyle.Bold)
                legend1.IsTextAutoFit = True
                legend1.Name = "Default"
                Chart7.Legends.Add(legend1)


                ' Series1
                Series1.BorderColor = Color.FromArgb(CInt((CByte(180))), CInt((CByte(26))), CInt((CByte(59))), CInt((CByte(105))))
                ' Series1 links to the area by the string "Default" rather than by object, so this
                ' assignment works before the series joins Chart7.
                Series1.ChartArea = "Default"
                Series1.Color = Color.FromArgb(CInt((CByte(220))), CInt((CByte(102))), CInt((CByte(0))), CInt((CByte(102))))
                Series1.Legend = "Default"
                Series1.Name = "Series1"
                ' Series2
                Series2.BorderColor = Color.FromArgb(CInt((CByte(180))), CInt((CByte(26))), CInt((CByte(59))), CInt((CByte(105))))
                Series2.ChartArea = "Default"
                Series2.Color = Color.FromArgb(CInt((CByte(220))), CInt((CByte(65))), CInt((CByte(140))), CInt((CByte(240))))
                Series2.Legend = "Default"
                Series2.Name = "Series2"
                Chart7.Series.Add(Series1)
                Chart7.Series.Add(Series2)

                title1.Font = New Font("Trebuchet MS", 14.25!, System.Drawing.FontStyle.Bold)
                title1.ForeColor = Color.FromArgb(CInt((CByte(26))), CInt((CByte(59))), CInt((CByte(105))))
                title1.Name = "Title1"
                title1.ShadowColor = Color.FromArgb(CInt((CByte(32))), CInt((CByte(0))), CInt((CByte(0))), CInt((CByte(0))))
                title1.ShadowOffset = 3
                Chart7.Titles.Add(title1)

            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        ElseIf (Cbo_LoadTab.SelectedItem.ToString = "Strata-7") Then
            ' Stratum 7 goes to Chart8 with data from N7_cDs. The steps and the error message
            ' match the blocks above.
            Try

                Chart8 = New Chart
                Chart8.Legends.Clear()
                Chart8.Series.Clear()
                Chart8.ChartAreas.Clear()

                Chart8.DataSource = GlobalVariable1.N7_cDs.Tables(0).DefaultView
                RemovePanel2Charts(SplitContainer1.Panel2)
                Chart8.Parent = SplitContainer1.Panel2
                Chart8.Dock = DockStyle.Fill

                'chart area
                Dim chartArea1 As New System.Windows.Forms.DataVisualization.Charting.ChartArea()
                Dim legend1 As New System.Windows.Forms.DataVisualization.Charting.Legend()
                Dim Series1 As New System.Windows.Forms.DataVisualization.Charting.Series()
                Dim Series2 As New System.Windows.Forms.DataVisualization.Charting.Series()

                ' chartArea1
                chartArea1.Area3DStyle.Enable3D = True
                chartArea1.Area3DStyle.Inclination = 15

                chartArea1.Area3DStyle.IsClustered = True
                chartArea1.Area3DStyle.IsRightAngleAxes = False
                chartArea1.Area3DStyle.Perspective = 10
                chartArea1.Area3DStyle.Rotation = 10
                chartArea1.Area3DStyle.WallWidth = 0
                chartArea1.Name = "Default"
                Chart8.ChartAreas.Add(chartArea1)

                ' Default
                legend1.BackColor = Color.Transparent
                legend1.Enabled = False
                legend1.Font = New Font("Trebuchet MS", 8.25F, FontStyle.Bold)
                legend1.IsTextAutoFit = True
                legend1.Name = "Default"
                Chart8.Legends.Add(legend1)


                ' Series1
                Series1.BorderColor = Color.FromArgb(CInt((CByte(180))), CInt((CByte(26))), CInt((CByte(59))), CInt((CByte(105))))
                Series1.ChartArea = "Default"
                Series1.Color = Color.FromArgb(CInt((CByte(220))), CInt((CByte(102))), CInt((CByte(0))), CInt((CByte(102))))
                Series1.Legend = "Default"
                Series1.Name = "Series1"
                ' Series2
                Series2.BorderColor = Color.FromArgb(CInt((CByte(180))), CInt((CByte(26))), CInt((CByte(59))), CInt((CByte(105))))
                Series2.ChartArea = "Default"
                Series2.Color = Color.FromArgb(CInt((CByte(220))), CInt((CByte(65))), CInt((CByte(140))), CInt((CByte(240))))
                Series2.Legend = "Default"
                Series2.Name = "Series2"
                Chart8.Series.Add(Series1)
                Chart8.Series.Add(Series2)

                title1.Font = New Font("Trebuchet MS", 14.25!, System.Drawing.FontStyle.Bold)
                title1.ForeColor = Color.FromArgb(CInt((CByte(26))), CInt((CByte(59))), CInt((CByte(105))))
                title1.Name = "Title1"
                title1.ShadowColor = Color.FromArgb(CInt((CByte(32))), CInt((CByte(0))), CInt((CByte(0))), CInt((CByte(0))))
                ' ShadowOffset is measured in pixels. With 0, no shadow is drawn whatever
                ' ShadowColor holds.
                title1.ShadowOffset = 3
                Chart8.Titles.Add(title1)

            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        ElseIf (Cbo_LoadTab.SelectedItem.ToString = "Strata-8") Then
            ' Stratum 8 goes to Chart9 with data from N8_cDs. The steps and the error message
            ' match the blocks above.
            Try

                Chart9 = New Chart
                Chart9.Legends.Clear()
                Chart9.Series.Clear()
                Chart9.ChartAreas.Clear()

                Chart9.DataSource = GlobalVariable1.N8_cDs.Tables(0).DefaultView
                RemovePanel2Charts(SplitContainer1.Panel2)
                Chart9.Parent = SplitContainer1.Panel2
                Chart9.Dock = DockStyle.Fill

                'chart area
                Dim chartArea1 As New System.Windows.Forms.DataVisualization.Charting.ChartArea()
                Dim legend1 As New System.Windows.Forms.DataVisualization.Charting.Legend()
                Dim Series1 As New System.Windows.Forms.DataVisualization.Charting.Series()
                Dim Series2 As New System.Windows.Forms.DataVisualization.Charting.Series()

                ' chartArea1
                chartArea1.Area3DStyle.Enable3D = True
                chartArea1.Area3DStyle.Inclination = 15

                chartArea1.Area3DStyle.IsClustered = True
                chartArea1.Area3DStyle.IsRightAngleAxes = False
                chartArea1.Area3DStyle.Perspective = 10
                chartArea1.Area3DStyle.Rotation = 10
                chartArea1.Area3DStyle.WallWidth = 0
                chartArea1.Name = "Default"
                Chart9.ChartAreas.Add(chartArea1)

                ' Default
                legend1.BackColor = Color.Transparent
                legend1.Enabled = False
                legend1.Font = New Font("Trebuchet MS", 8.25F, FontStyle.Bold)
                legend1.IsTextAutoFit = True
                legend1.Name = "Default"
                Chart9.Legends.Add(legend1)


                ' Series1
                Series1.BorderColor = Color.FromArgb(CInt((CByte(180))), CInt((CByte(26))), CInt((CByte(59))), CInt((CByte(105))))
                Series1.ChartArea = "Default"
                Series1.Color = Color.FromArgb(CInt((CByte(220))), CInt((CByte(102))), CInt((CByte(0))), CInt((CByte(102))))
                Series1.Legend = "Default"
                Series1.Name = "Series1"
                ' Series2
                Series2.BorderColor = Color.FromArgb(CInt((CByte(180))), CInt((CByte(26))), CInt((CByte(59))), CInt((CByte(105))))
                Series2.ChartArea = "Default"
                Series2.Color = Color.FromArgb(CInt((CByte(220))), CInt((CByte(65))), CInt((CByte(140))), CInt((CByte(240))))
                Series2.Legend = "Default"
                Series2.Name = "Series2"
                Chart9.Series.Add(Series1)
                Chart9.Series.Add(Series2)

                title1.Font = New Font("Trebuchet MS", 14.25!, System.Drawing.FontStyle.Bold)
                title1.ForeColor = Color.FromArgb(CInt((CByte(26))), CInt((CByte(59))), CInt((CByte(105))))
                title1.Name = "Title1"
                title1.ShadowColor = Color.FromArgb(CInt((CByte(32))), CInt((CByte(0))), CInt((CByte(0))), CInt((CByte(0))))
                title1.ShadowOffset = 3
                Chart9.Titles.Add(title1)

            Catch ex As Exception
                ' MessageBox.Show is modal, so ChartInitialize does not return until the user
                ' closes the message.
                MessageBox.Show(ex.Message)
            End Try
        ElseIf (Cbo_LoadTab.SelectedItem.ToString = "Strata-9") Then
            ' Stratum 9 goes to Chart10 with data from N9_cDs. The steps match the blocks above,
            ' and as in them, the Try starts only after the label test has passed.
            Try

                Chart10 = New Chart
                Chart10.Legends.Clear()
                Chart10.Series.Clear()
                Chart10.ChartAreas.Clear()

                ' Only N9_cDs.Tables(0) feeds Chart10; if N9_cDs holds no table, Chart10 is
                ' created but never parented, and the Catch reports the error.
                Chart10.DataSource = GlobalVariable1.N9_cDs.Tables(0).DefaultView
                RemovePanel2Charts(SplitContainer1.Panel2)
                Chart10.Parent = SplitContainer1.Panel2
                Chart10.Dock = DockStyle.Fill

                'chart area
                Dim chartArea1 As New System.Windows.Forms.DataVisualization.Charting.ChartArea()
                Dim legend1 As New System.Windows.Forms.DataVisualization.Charting.Legend()
                Dim Series1 As New System.Windows.Forms.DataVisualization.Charting.Series()
                Dim Series2 As New System.Windows.Forms.DataVisualization.Charting.Series()

                ' chartArea1
                chartArea1.Area3DStyle.Enable3D = True
                chartArea1.Area3DStyle.Inclination = 15

                chartArea1.Area3DStyle.IsClustered = True
                chartArea1.Area3DStyle.IsRightAngleAxes = False
                chartArea1.Area3DStyle.Perspective = 10
                chartArea1.Area3DStyle.Rotation = 10
                chartArea1.Area3DStyle.WallWidth = 0
                chartArea1.Name = "Default"
                Chart10.ChartAreas.Add(chartArea1)

                ' Default
                legend1.BackColor = Color.Transparent
                legend1.Enabled = False
                legend1.Font = New Font("Trebuchet MS", 8.25F, FontStyle.Bold)
                legend1.IsTextAutoFit = True
                legend1.Name = "Default"
                Chart10.Legends.Add(legend1)


                ' Series1
                Series1.BorderColor = Color.FromArgb(CInt((CByte(180))), CInt((CByte(26))), CInt((CByte(59))), CInt((CByte(105))))
                Series1.ChartArea = "Default"
                Series1.Color = Color.FromArgb(CInt((CByte(220))), CInt((CByte(102))), CInt((CByte(0))), CInt((CByte(102))))
                Series1.Legend = "Default"
                Series1.Name = "Series1"
                ' Series2
                Series2.BorderColor = Color.FromArgb(CInt((CByte(180))), CInt((CByte(26))), CInt((CByte(59))), CInt((CByte(105))))
                Series2.ChartArea = "Default"
                Series2.Color = Color.FromArgb(CInt((CByte(220))), CInt((CByte(65))), CInt((CByte(140))), CInt((CByte(240))))
                Series2.Legend = "Default"
                Series2.Name = "Series2"
                Chart10.Series.Add(Series1)
                Chart10.Series.Add(Series2)

                title1.Font = New Font("Trebuchet MS", 14.25!, System.Drawing.FontStyle.Bold)
                title1.ForeColor = Color.FromArgb(CInt((CByte(26))), CInt((CByte(59))), CInt((CByte(105))))
                title1.Name = "Title1"
                title1.ShadowColor = Color.FromArgb(CInt((CByte(32))), CInt((CByte(0))), CInt((CByte(0))), CInt((CByte(0))))
                title1.ShadowOffset = 3
                Chart10.Titles.Add(title1)

            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        ElseIf (Cbo_LoadTab.SelectedItem.ToString = "Statistics") Then
            ' Statistics is the one label without a stratum number. It is tested last, so it runs
            ' only when none of the ten Strata labels matched.
            Try

                Chart11 = New Chart
                Chart11.Legends.Clear()
                Chart11.Series.Clear()
                Chart11.ChartAreas.Clear()

                ' As in every branch, only the first table of NS_cDs is bound. NS_cDs has a table
                ' only once statistics were built; without one the Catch shows the error, and the
                ' new Chart11 is never parented.
                Chart11.DataSource = GlobalVariable1.NS_cDs.Tables(0).DefaultView
                ' As in the strata branches, Panel2 is handed to RemovePanel2Charts before Chart11
                ' joins it.
                RemovePanel2Charts(SplitContainer1.Panel2)
                Chart11.Parent = SplitContainer1.Panel2
                Chart11.Dock = DockStyle.Fill

                'chart area
                Dim chartArea1 As New System.Windows.Forms.DataVisualization.Charting.ChartArea()
                Dim legend1 As New System.Windows.Forms.DataVisualization.Charting.Legend()
                Dim Series1 As New System.Windows.Forms.DataVisualization.Charting.Series()
                Dim Series2 As New System.Windows.Forms.DataVisualization.Charting.Series()

                ' chartArea1
                chartArea1.Area3DStyle.Enable3D = True
                chartArea1.Area3DStyle.Inclination = 15

                chartArea1.Area3DStyle.IsClustered = True
                chartArea1.Area3DStyle.IsRightAngleAxes = False
                chartArea1.Area3DStyle.Perspective = 10
                chartArea1.Area3DStyle.Rotation = 10
                chartArea1.Area3DStyle.WallWidth = 0
                chartArea1.Name = "Default"
                Chart11.ChartAreas.Add(chartArea1)

                ' Default
                legend1.BackColor = Color.Transparent
                legend1.Enabled = False
                legend1.Font = New Font("Trebuchet MS", 8.25F, FontStyle.Bold)
                legend1.IsTextAutoFit = True
                legend1.Name = "Default"
                Chart11.Legends.Add(legend1)


                ' Series1
                Series1.BorderColor = Color.FromArgb(CInt((CByte(180))), CInt((CByte(26))), CInt((CByte(59))), CInt((CByte(105))))
                Series1.ChartArea = "Default"
                Series1.Color = Color.FromArgb(CInt((CByte(220))), CInt((CByte(102))), CInt((CByte(0))), CInt((CByte(102))))
                Series1.Legend = "Default"
                Series1.Name = "Series1"
                ' Series2
                Series2.BorderColor = Color.FromArgb(CInt((CByte(180))), CInt((CByte(26))), CInt((CByte(59))), CInt((CByte(105))))
                Series2.ChartArea = "Default"
                Series2.Color = Color.FromArgb(CInt((CByte(220))), CInt((CByte(65))), CInt((CByte(140))), CInt((CByte(240))))
                Series2.Legend = "Default"
                Series2.Name = "Series2"
                Chart11.Series.Add(Series1)
                Chart11.Series.Add(Series2)

                title1.Font = New Font("Trebuchet MS", 14.25!, System.Drawing.FontStyle.Bold)
                title1.ForeColor = Color.FromArgb(CInt((CByte(26))), CInt((CByte(59))), CInt((CByte(105))))
                title1.Name = "Title1"
                title1.ShadowColor = Color.FromArgb(CInt((CByte(32))), CInt((CByte(0))), CInt((CByte(0))), CInt((CByte(0))))
                title1.ShadowOffset = 3
                ' Chart11 receives the same title1, with the same styling, as every strata chart.
                ' Within this method, only its data source and field set the statistics chart
                ' apart.
                Chart11.Titles.Add(title1)

            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End If
    End Sub

End Class

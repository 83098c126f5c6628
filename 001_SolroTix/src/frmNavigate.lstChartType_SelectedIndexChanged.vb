' Lets the user chart the rows shown in DataGridView1 with Chart1, picking a chart type, the X and
' Y columns, and a few options per type. ModifyChartView fills the type list and both axis lists,
' and its index assignments raise the selection handlers in turn: the type handler hides every
' option control, reveals and fills those its type uses, then calls ChartTypeCases, while the axis
' handlers bind Series1 through BindChartAxes. lstLabelStyle, LstDoughNutRadius, lstDrawingStyle
' and Funnel1 are shared by all types, so their handlers are detached while defaults are set and
' attached again afterwards. Selecting a Y column also starts two timers that turn the chart while
' ChkRotate is checked; the buttons save or copy the chart image and turn on zooming.
Option Compare Text

Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class FrmNavigate
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Resets the option panel to empty before lstChartType_SelectedIndexChanged reveals only the
    ''' controls the new type uses. CmdMagnify is not hidden here; every case of that handler sets
    ''' it itself.
    ''' </summary>
    Private Sub DisableCtrls()

        Label2.Visible = False
        Label3.Visible = False
        Label4.Visible = False
        Label5.Visible = False

        GrpChart.Visible = False
        lstLabelStyle.Visible = False
        LstDoughNutRadius.Visible = False
        lstDrawingStyle.Visible = False
        ChkRotate.Visible = False

        Inclination.Visible = False
        Rotation.Visible = False
        Funnel1.Visible = False

    End Sub

    ''' <summary>
    ''' Fills lstChartType and both axis lists from the loaded data. Each SelectedIndex assignment
    ''' below raises that list's SelectedIndexChanged handler, so calling this also picks a chart
    ''' type and binds the axes.
    ''' </summary>
    Private Sub ModifyChartView()
        'Add list of chart types to lstChartType
        Dim m As Integer
        ' The row count of the first table in cDs decides how many chart types are offered.
        m = cDs.Tables(0).Rows.Count()
        lstChartType.Items.Clear()
        ' With 15 or more rows, or when GFName is "Character Gaps" under Option Compare Text in
        ' any letter case, 13 types are offered, without Funnel, Pie, Doughnut, Radar and Pyramid.
        ' With 14 rows and another GFName, the second branch offers all 18.
        If m >= 15 Or GFName = "Character Gaps" Then
            With lstChartType
                .Items.Add("Bar")
                .Items.Add("Cylinder")
                .Items.Add("Point")
                .Items.Add("Bubble")
                .Items.Add("Line")
                .Items.Add("Spline")
                .Items.Add("Area")
                .Items.Add("SplineArea")
                .Items.Add("Range")
                .Items.Add("SplineRange")
                .Items.Add("StepLine")
                .Items.Add("FastLine")
                .Items.Add("Column")
            End With
        ElseIf m < 15 Then
            With lstChartType
                .Items.Add("Bar")
                .Items.Add("Funnel")
                .Items.Add("Cylinder")
                .Items.Add("Point")
                .Items.Add("Bubble")
                .Items.Add("Line")
                .Items.Add("Spline")
                .Items.Add("Area")
                .Items.Add("SplineArea")
                .Items.Add("Pie")
                .Items.Add("Doughnut")
                .Items.Add("Radar")
                .Items.Add("Pyramid")
                .Items.Add("Range")
                .Items.Add("SplineRange")
                .Items.Add("StepLine")
                .Items.Add("FastLine")
                .Items.Add("Column")
            End With
        End If
        ' Items.Clear left no selection, so setting index 0 changes the index and runs
        ' lstChartType_SelectedIndexChanged with "Bar", the first entry in either list.
        lstChartType.SelectedIndex = 0
        'Add list of columns to CboXAxis and CboYAxis
        CboXAxis.Items.Clear()
        CboYAxis.Items.Clear()

        ' String columns go only to the X list, and every other column goes to both lists.
        ' Example: Name (String), Qty (Int32), Price (Double) gives X = Name, Qty, Price and Y =
        ' Qty, Price.
        For Each col As DataGridViewColumn In DataGridView1.Columns
            If col.ValueType.ToString() = "System.String" Then
                CboXAxis.Items.Add(col.Name)
            Else
                CboXAxis.Items.Add(col.Name)
                CboYAxis.Items.Add(col.Name)
            End If
        Next

        ' With the example above the Y list has two entries, so X takes index 0 (Name) and Y takes
        ' index 1 (Price). With one Y entry both take index 0: a table whose only column is Qty
        ' gets X = Qty and Y = Qty, and the Y handler then reports that both axes are the same.
        ' With no Y entries nothing is selected and nothing is bound. X is set first, so its bind
        ' runs before Y has a selection, and the Y assignment runs the full bind.
        If CboYAxis.Items.Count > 1 Then
            CboXAxis.SelectedIndex = 0
            CboYAxis.SelectedIndex = 1
        ElseIf CboYAxis.Items.Count = 1 Then
            CboXAxis.SelectedIndex = 0
            CboYAxis.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Runs whenever the chart type changes, including the change made by ModifyChartView. Every
    ''' type offered in either list has a case below. Under Option Compare Text the case labels
    ''' match without regard to letter case.
    ''' </summary>
    Private Sub lstChartType_SelectedIndexChanged(sender As Object, e As EventArgs) _
        Handles lstChartType.SelectedIndexChanged

        Chart1.Visible = True
        ' Hiding everything first keeps controls from the previous type off screen, since each
        ' case below only turns controls on.
        Call DisableCtrls()

        ' Label2 sits with lstLabelStyle, Label3 with LstDoughNutRadius, Label5 with
        ' lstDrawingStyle, and Label4 with Funnel1 or ChkRotate. Each case rewrites the label
        ' texts because the same lists carry different options per type.
        Select Case lstChartType.Text
            Case "Bar"
                GrpChart.Visible = True
                GrpChart.Text = "Bar"
                Label2.Visible = True
                Label3.Visible = True
                Label2.Text = "Rotate X"
                Label3.Text = "Rotate Y"
                Rotation.Visible = True
                Inclination.Visible = True
                CmdMagnify.Visible = True
            Case "Cylinder"
                GrpChart.Visible = True
                GrpChart.Text = "Cylinder"
                Label2.Visible = True
                Label3.Visible = True
                Label2.Text = "Rotate X"
                Label3.Text = "Rotate Y"
                Rotation.Visible = True
                Inclination.Visible = True
                CmdMagnify.Visible = True
            Case "Point"
                GrpChart.Visible = True
                GrpChart.Text = "Point"
                lstLabelStyle.Visible = True
                lstLabelStyle.Items.Clear()
                lstLabelStyle.Items.Add("MarkerStyle.Diamond")
                lstLabelStyle.Items.Add("MarkerStyle.Circle")
                lstLabelStyle.Items.Add("MarkerStyle.Cross")
                lstLabelStyle.Items.Add("MarkerStyle.Square")
                lstLabelStyle.Items.Add("MarkerStyle.Triangle")

                Label2.Visible = True
                Label2.Text = "Marker Shape"

                Label3.Visible = True
                Label3.Text = "Marker Size"
                ' For Point and Bubble, LstDoughNutRadius holds the marker or bubble size, 5 to
                ' 20, rather than a radius.
                LstDoughNutRadius.Visible = True
                LstDoughNutRadius.Items.Clear()
                LstDoughNutRadius.Items.Add("5")
                LstDoughNutRadius.Items.Add("10")
                LstDoughNutRadius.Items.Add("15")
                LstDoughNutRadius.Items.Add("20")
                ' As in the Doughnut case and the cases after it, the handlers come off first, so
                ' these defaults do not reach the option handlers.
                RemoveHandler LstDoughNutRadius.SelectedIndexChanged, AddressOf LstDoughNutRadius_SelectedIndexChanged
                ' Without the removal, setting the indexes below would run ChartTypeCases for each
                ' list before the closing call at the end of this handler.
                RemoveHandler lstLabelStyle.SelectedIndexChanged, AddressOf lstLabelStyle_SelectedIndexChanged
                LstDoughNutRadius.SelectedIndex = 0
                lstLabelStyle.SelectedIndex = 0
                CmdMagnify.Visible = True

            Case "Bubble"
                GrpChart.Visible = True
                GrpChart.Text = "Bubble"
                lstLabelStyle.Visible = True
                lstLabelStyle.Items.Clear()
                lstLabelStyle.Items.Add("MarkerStyle.Diamond")
                lstLabelStyle.Items.Add("MarkerStyle.Circle")
                lstLabelStyle.Items.Add("MarkerStyle.Cross")
                lstLabelStyle.Items.Add("MarkerStyle.Square")
                lstLabelStyle.Items.Add("MarkerStyle.Triangle")

                Label2.Visible = True
                Label2.Text = "Bubble Shape"

                Label3.Visible = True
                Label3.Text = "Bubble Size"
                LstDoughNutRadius.Visible = True
                LstDoughNutRadius.Items.Clear()
                LstDoughNutRadius.Items.Add("5")
                LstDoughNutRadius.Items.Add("10")
                LstDoughNutRadius.Items.Add("15")
                LstDoughNutRadius.Items.Add("20")
                RemoveHandler LstDoughNutRadius.SelectedIndexChanged, AddressOf LstDoughNutRadius_SelectedIndexChanged
                RemoveHandler lstLabelStyle.SelectedIndexChanged, AddressOf lstLabelStyle_SelectedIndexChanged
                LstDoughNutRadius.SelectedIndex = 0
                lstLabelStyle.SelectedIndex = 0
                CmdMagnify.Visible = True
            Case "Line"
                GrpChart.Visible = True
                GrpChart.Text = "Line"
                CmdMagnify.Visible = True
            Case "Spline"
                GrpChart.Visible = True
                GrpChart.Text = "Spline"
                CmdMagnify.Visible = True
            Case "Range"
                GrpChart.Visible = True
                GrpChart.Text = "Range"
                CmdMagnify.Visible = True
            Case "SplineRange"
                GrpChart.Visible = True
                GrpChart.Text = "SplineRange"
                CmdMagnify.Visible = True
            Case "StepLine"
                GrpChart.Visible = True
                GrpChart.Text = "StepLine"
                CmdMagnify.Visible = True
            Case "FastLine"
                GrpChart.Visible = True
                GrpChart.Text = "FastLine"
                CmdMagnify.Visible = True
            Case "Column"
                GrpChart.Visible = True
                GrpChart.Text = "Column"
                CmdMagnify.Visible = True
            Case "Area"
                GrpChart.Visible = True
                GrpChart.Text = "Area"
                ' ChkRotate moves to a different y for each type that shows it: 34 beside Label2
                ' here, 62 beside Label3 for Pie, and 91 beside Label4 for Doughnut. While it is
                ' checked, Timer1 turns Area and SplineArea charts.
                ChkRotate.Visible = True
                ChkRotate.Location = New Point(116, 34)

                Label2.Visible = True
                Label2.Text = "Rotate Chart"
                CmdMagnify.Visible = True
            Case "SplineArea"
                GrpChart.Visible = True
                GrpChart.Text = "SplineArea"
                ChkRotate.Visible = True
                ChkRotate.Location = New Point(116, 34)

                Label2.Visible = True
                Label2.Text = "Rotate Chart"
                CmdMagnify.Visible = True
            Case "Doughnut"
                GrpChart.Visible = True
                GrpChart.Text = "Doughnut"
                ChkRotate.Visible = True
                ChkRotate.Location = New Point(116, 91)

                Label4.Visible = True
                Label4.Text = "Rotate Chart"

                lstLabelStyle.Visible = True
                lstLabelStyle.Items.Clear()
                lstLabelStyle.Items.Add("Inside")
                lstLabelStyle.Items.Add("Outside")
                lstLabelStyle.Items.Add("Disabled")

                Label2.Visible = True
                Label2.Text = "Label Style"
                Label3.Visible = True
                Label3.Text = "Doughnut Radius"
                LstDoughNutRadius.Visible = True
                LstDoughNutRadius.Items.Clear()
                ' The Doughnut radius choices run from 20 to 80 in steps of 10, and index 0
                ' selects 20.
                LstDoughNutRadius.Items.Add("20")
                LstDoughNutRadius.Items.Add("30")
                LstDoughNutRadius.Items.Add("40")
                LstDoughNutRadius.Items.Add("50")
                LstDoughNutRadius.Items.Add("60")
                LstDoughNutRadius.Items.Add("70")
                LstDoughNutRadius.Items.Add("80")

                RemoveHandler LstDoughNutRadius.SelectedIndexChanged, AddressOf LstDoughNutRadius_SelectedIndexChanged
                RemoveHandler lstLabelStyle.SelectedIndexChanged, AddressOf lstLabelStyle_SelectedIndexChanged

                LstDoughNutRadius.SelectedIndex = 0
                lstLabelStyle.SelectedIndex = 0
                ' The magnify button is shown for the Bar through Column types and SplineArea. It
                ' is hidden for Doughnut, Pie, Polar, Radar, Funnel and Pyramid.
                CmdMagnify.Visible = False
            Case "Pie"
                GrpChart.Visible = True
                GrpChart.Text = "Pie"
                ChkRotate.Visible = True
                ChkRotate.Location = New Point(116, 62)

                Label3.Visible = True
                Label3.Text = "Rotate Chart"

                lstLabelStyle.Visible = True
                lstLabelStyle.Items.Clear()
                lstLabelStyle.Items.Add("Inside")
                lstLabelStyle.Items.Add("Outside")
                lstLabelStyle.Items.Add("Disabled")

                Label2.Visible = True
                Label2.Text = "Label Style"
                ' Pie has only the label style list, so it is the only handler detached here. The
                ' other two are reset by the detach and attach after the Select.
                RemoveHandler lstLabelStyle.SelectedIndexChanged, AddressOf lstLabelStyle_SelectedIndexChanged
                lstLabelStyle.SelectedIndex = 0
                CmdMagnify.Visible = False
            ' Polar and Radar fill the lists the same way. LstDoughNutRadius holds the area
            ' drawing style (Circle or Polygon), and lstDrawingStyle holds Circular, Radial or
            ' Horizontal.
            Case "Polar"
                GrpChart.Visible = True
                GrpChart.Text = "Polar"
                lstLabelStyle.Visible = True
                lstLabelStyle.Items.Clear()
                lstLabelStyle.Items.Add("Marker")
                lstLabelStyle.Items.Add("Line")
                Label2.Visible = True
                Label2.Text = "Marker Style"
                Label3.Visible = True
                Label3.Text = "Area Drawing Style"
                LstDoughNutRadius.Visible = True
                LstDoughNutRadius.Items.Clear()
                LstDoughNutRadius.Items.Add("Circle")
                LstDoughNutRadius.Items.Add("Polygon")
                lstDrawingStyle.Visible = True
                lstDrawingStyle.Items.Clear()
                lstDrawingStyle.Items.Add("Circular")
                lstDrawingStyle.Items.Add("Radial")
                lstDrawingStyle.Items.Add("Horizontal")

                RemoveHandler LstDoughNutRadius.SelectedIndexChanged, AddressOf LstDoughNutRadius_SelectedIndexChanged
                RemoveHandler lstLabelStyle.SelectedIndexChanged, AddressOf lstLabelStyle_SelectedIndexChanged
                RemoveHandler lstDrawingStyle.SelectedIndexChanged, AddressOf lstDrawingStyle_SelectedIndexChanged

                LstDoughNutRadius.SelectedIndex = 0
                lstLabelStyle.SelectedIndex = 0
                lstDrawingStyle.SelectedIndex = 0
                Label5.Visible = True
                Label5.Text = "Drawing Style"

                CmdMagnify.Visible = False
            Case "Radar"
                GrpChart.Visible = True
                GrpChart.Text = "Radar"
                lstLabelStyle.Visible = True
                lstLabelStyle.Items.Clear()
                lstLabelStyle.Items.Add("Marker")
                lstLabelStyle.Items.Add("Line")
                Label2.Visible = True
                Label2.Text = "Marker Style"
                Label3.Visible = True
                Label3.Text = "Area Drawing Style"
                LstDoughNutRadius.Items.Clear()
                LstDoughNutRadius.Visible = True
                LstDoughNutRadius.Items.Add("Circle")
                LstDoughNutRadius.Items.Add("Polygon")
                lstDrawingStyle.Items.Clear()
                lstDrawingStyle.Visible = True
                lstDrawingStyle.Items.Add("Circular")
                lstDrawingStyle.Items.Add("Radial")
                lstDrawingStyle.Items.Add("Horizontal")

                RemoveHandler LstDoughNutRadius.SelectedIndexChanged, AddressOf LstDoughNutRadius_SelectedIndexChanged
                RemoveHandler lstLabelStyle.SelectedIndexChanged, AddressOf lstLabelStyle_SelectedIndexChanged
                RemoveHandler lstDrawingStyle.SelectedIndexChanged, AddressOf lstDrawingStyle_SelectedIndexChanged

                LstDoughNutRadius.SelectedIndex = 0
                lstLabelStyle.SelectedIndex = 0
                lstDrawingStyle.SelectedIndex = 0
                Label5.Visible = True
                Label5.Text = "Drawing Style"
                CmdMagnify.Visible = False
            Case "Funnel"
                GrpChart.Visible = True
                GrpChart.Text = "Funnel"
                lstLabelStyle.Visible = True
                lstLabelStyle.Items.Clear()
                ' For Funnel and Pyramid the three lists carry the style or value type, the label
                ' placement and the base shape, and Funnel1 sets the gap.
                lstLabelStyle.Items.Add("YIsHeight")
                lstLabelStyle.Items.Add("YIsWidth")
                Label2.Visible = True
                Label2.Text = "Funnel Style"
                Label3.Visible = True
                Label3.Text = "Label Style"
                LstDoughNutRadius.Visible = True
                LstDoughNutRadius.Items.Clear()
                LstDoughNutRadius.Items.Add("Outside")
                LstDoughNutRadius.Items.Add("Inside")
                lstDrawingStyle.Visible = True
                lstDrawingStyle.Items.Clear()
                lstDrawingStyle.Items.Add("CircularBase")
                lstDrawingStyle.Items.Add("SquareBase")
                RemoveHandler LstDoughNutRadius.SelectedIndexChanged, AddressOf LstDoughNutRadius_SelectedIndexChanged
                RemoveHandler lstLabelStyle.SelectedIndexChanged, AddressOf lstLabelStyle_SelectedIndexChanged
                RemoveHandler lstDrawingStyle.SelectedIndexChanged, AddressOf lstDrawingStyle_SelectedIndexChanged

                LstDoughNutRadius.SelectedIndex = 0
                lstLabelStyle.SelectedIndex = 0
                lstDrawingStyle.SelectedIndex = 0

                Label4.Visible = True
                Label4.Text = "Funnel Gap"
                Label5.Visible = True
                Label5.Text = "Drawing Style"
                Funnel1.Visible = True
                ' Funnel1_ValueChanged is never detached. If the gap was not already 0, this
                ' assignment runs ChartTypeCases once before the closing call.
                Funnel1.Value = 0
                CmdMagnify.Visible = False
            Case "Pyramid"
                GrpChart.Visible = True
                GrpChart.Text = "Pyramid"
                lstLabelStyle.Visible = True
                lstLabelStyle.Items.Clear()
                lstLabelStyle.Items.Add("Linear")
                lstLabelStyle.Items.Add("Surface")
                Label2.Visible = True
                Label2.Text = "Value Type"
                Label3.Visible = True
                Label3.Text = "Labels Style"
                LstDoughNutRadius.Visible = True
                LstDoughNutRadius.Items.Clear()
                LstDoughNutRadius.Items.Add("Outside")
                LstDoughNutRadius.Items.Add("Inside")
                lstDrawingStyle.Visible = True
                lstDrawingStyle.Items.Clear()
                lstDrawingStyle.Items.Add("CircularBase")
                lstDrawingStyle.Items.Add("SquareBase")
                RemoveHandler LstDoughNutRadius.SelectedIndexChanged, AddressOf LstDoughNutRadius_SelectedIndexChanged
                RemoveHandler lstLabelStyle.SelectedIndexChanged, AddressOf lstLabelStyle_SelectedIndexChanged
                RemoveHandler lstDrawingStyle.SelectedIndexChanged, AddressOf lstDrawingStyle_SelectedIndexChanged

                LstDoughNutRadius.SelectedIndex = 0
                lstLabelStyle.SelectedIndex = 0
                lstDrawingStyle.SelectedIndex = 0
                Label4.Visible = True
                Label4.Text = "Pyramid Gap"
                Label5.Visible = True
                Label5.Text = "Drawing Style"
                Funnel1.Visible = True
                Funnel1.Value = 0
                CmdMagnify.Visible = False
        End Select
        ' The three option handlers are attached again here for every chart type, after the
        ' defaults are in place, so later picks by the user reach them. Each is detached first, so
        ' a type whose case did not detach them keeps one subscription instead of adding another.
        RemoveHandler LstDoughNutRadius.SelectedIndexChanged, AddressOf LstDoughNutRadius_SelectedIndexChanged
        RemoveHandler lstLabelStyle.SelectedIndexChanged, AddressOf lstLabelStyle_SelectedIndexChanged
        RemoveHandler lstDrawingStyle.SelectedIndexChanged, AddressOf lstDrawingStyle_SelectedIndexChanged
        AddHandler LstDoughNutRadius.SelectedIndexChanged, AddressOf LstDoughNutRadius_SelectedIndexChanged
        AddHandler lstLabelStyle.SelectedIndexChanged, AddressOf lstLabelStyle_SelectedIndexChanged
        AddHandler lstDrawingStyle.SelectedIndexChanged, AddressOf lstDrawingStyle_SelectedIndexChanged
        ' Draws the chart once, with the new type and the default options now selected.
        Call ChartTypeCases()
    End Sub

    ''' <summary>
    ''' Binds Series1 of Chart1 to the columns chosen in CboXAxis and CboYAxis. Every chart type
    ''' binds the same way; the points are then indexed and sorted ascending by Y. A failure (no
    ''' chart yet) shows its error and leaves the chart as it was.
    ''' </summary>
    Private Sub BindChartAxes()
        ' The chart, the series name or the selected items can make these calls throw. The message
        ' box reports the error, and any properties already set before the failure keep their new
        ' values.
        Try
            ' SelectedItem is an Object holding the column name that ModifyChartView added, and it
            ' is used directly as the data member name.
            Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
            Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
            Chart1.Series("Series1").IsVisibleInLegend = True
            ' With indexed X values, points are spaced by their order rather than by X value. This
            ' lets string columns serve as X and lets the sort below decide the left-to-right
            ' order.
            Chart1.Series("Series1").IsXValueIndexed = True
            ' Points are ordered by their Y value, lowest first. For example, Y values 7, 2 and 5
            ' are drawn in the order 2, 5, 7.
            Chart1.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")
        Catch ex As Exception
            MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Rebinds on every X change, with no check against the Y column.
    ''' </summary>
    Private Sub CboXAxis_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CboXAxis.SelectedIndexChanged
        BindChartAxes()
    End Sub

    ''' <summary>
    ''' Rebinds only when the two axes name different columns. Only this path starts the rotation
    ''' timers.
    ''' </summary>
    Private Sub CboYAxis_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CboYAxis.SelectedIndexChanged
        Try
            ' If either list has no selection, SelectedItem is Nothing and ToString throws; the
            ' Catch reports it and skips the bind. Under Option Compare Text, names that differ
            ' only in letter case also count as the same.
            If CboXAxis.SelectedItem.ToString = CboYAxis.SelectedItem.ToString Then
                MessageBox.Show("Both X & Y axis is Same", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        BindChartAxes()
        ' Both timers run from here on, but each tick acts only while ChkRotate is checked and the
        ' current type is one it handles. Calling Start again on a running timer leaves it
        ' running.
        Timer1.Start()
        Timer2.Start()
    End Sub

    ' The option pickers and the funnel gap redraw the chart with the current type.
    Private Sub lstLabelStyle_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstLabelStyle.SelectedIndexChanged
        ' Each option change redraws the whole chart with all current selections. These handlers
        ' are the ones lstChartType_SelectedIndexChanged detaches and attaches again.
        ChartTypeCases()
    End Sub

    Private Sub LstDoughNutRadius_SelectedIndexChanged(sender As Object, e As EventArgs) Handles LstDoughNutRadius.SelectedIndexChanged
        ChartTypeCases()
    End Sub

    Private Sub lstDrawingStyle_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstDrawingStyle.SelectedIndexChanged
        ChartTypeCases()
    End Sub

    Private Sub Funnel1_ValueChanged(sender As Object, e As EventArgs) Handles Funnel1.ValueChanged
        ChartTypeCases()
    End Sub

    Private Sub Inclination_ValueChanged(sender As Object, e As EventArgs) Handles Inclination.ValueChanged
    End Sub

    Private Sub Rotation_ValueChanged(sender As Object, e As EventArgs) Handles Rotation.ValueChanged
    End Sub

    ''' <summary>
    ''' While ChkRotate is checked, turns an Area or SplineArea chart by 3 degrees a tick,
    ''' wrapping from 180 to -180 (the range Area3DStyle.Rotation accepts).
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        If ChkRotate.Checked = True Then
            Select Case lstChartType.Text
                Case "Area", "SplineArea"
                    Try
                        ' Steps run 171, 174, 177, 180. At 180 the test fails, so the next tick
                        ' jumps to -180, and the climb starts again from -177.
                        If Chart1.ChartAreas(0).Area3DStyle.Rotation <= 177 Then
                            Chart1.ChartAreas(0).Area3DStyle.Rotation += 3
                        Else
                            Chart1.ChartAreas(0).Area3DStyle.Rotation = -180
                        End If
                    Catch
                    End Try
            End Select
        End If
    End Sub

    ''' <summary>
    ''' While ChkRotate is checked, spins a Doughnut or Pie chart one degree a tick.
    ''' </summary>
    Private Sub Timer2_Tick(sender As Object, e As EventArgs) Handles Timer2.Tick
        If ChkRotate.Checked = True Then
            Select Case lstChartType.Text
                Case "Doughnut", "Pie"
                    ' angle keeps its value between ticks and after type changes. It counts 1
                    ' through 359 and then returns to 0, one degree a tick.
                    angle += 1
                    If angle >= 360 Then
                        angle = 0
                    End If
                    Try
                        ' Custom series properties are strings, so the angle is written as text;
                        ' for example, angle 45 becomes "45".
                        Chart1.Series("Series1")("PieStartAngle") = angle.ToString()
                    Catch
                    End Try
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Saves Chart1 as an image; the format follows the extension of the chosen file name.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim saveFileDialog1 As New System.Windows.Forms.SaveFileDialog()
        saveFileDialog1.Filter = "Bitmap (*.bmp)|*.bmp|JPEG (*.jpg)|*.jpg|PNG (*.png)|*.png|EMF (*.emf)|*.emf|GIF (*.gif)|*.gif|TIFF (*.tif)|*.tif|All files (*.*)|*.*"
        ' FilterIndex is 1-based, so 2 preselects the JPEG entry.
        saveFileDialog1.FilterIndex = 2
        saveFileDialog1.RestoreDirectory = True
        If saveFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            ' BMP is the fallback when the name ends in none of the checked extensions. For
            ' example, "chart.jpeg" or "chart.tiff" ends in "peg" or "iff" and is saved as BMP.
            Dim imageFormat As ChartImageFormat = ChartImageFormat.Bmp
            ' The test looks only at the last three characters, ignoring case, so "CHART.PNG" is
            ' saved as PNG.
            If saveFileDialog1.FileName.EndsWith("jpg", StringComparison.OrdinalIgnoreCase) Then
                imageFormat = ChartImageFormat.Jpeg
            ElseIf saveFileDialog1.FileName.EndsWith("emf", StringComparison.OrdinalIgnoreCase) Then
                imageFormat = ChartImageFormat.Emf
            ElseIf saveFileDialog1.FileName.EndsWith("gif", StringComparison.OrdinalIgnoreCase) Then
                imageFormat = ChartImageFormat.Gif
            ElseIf saveFileDialog1.FileName.EndsWith("png", StringComparison.OrdinalIgnoreCase) Then
                imageFormat = ChartImageFormat.Png
            ElseIf saveFileDialog1.FileName.EndsWith("tif", StringComparison.OrdinalIgnoreCase) Then
                imageFormat = ChartImageFormat.Tiff
            End If
            ' The chosen file is written in the format picked above, whatever filter entry was
            ' active.
            Chart1.SaveImage(saveFileDialog1.FileName, imageFormat)
        End If
    End Sub

    ''' <summary>
    ''' Copies Chart1 to the clipboard as a bitmap.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim ms As New System.IO.MemoryStream()
        ' The chart is rendered as BMP into memory so that a Bitmap can be built from the bytes
        ' without a temporary file.
        Chart1.SaveImage(ms, System.Drawing.Imaging.ImageFormat.Bmp)
        Dim bmp As New System.Drawing.Bitmap(ms)
        ' With copy set to True, the data is to stay on the clipboard after the program exits.
        System.Windows.Forms.Clipboard.SetDataObject(bmp, True)
        ' The bitmap is disposed before the stream because a Bitmap built from a stream needs that
        ' stream open for its whole life.
        bmp.Dispose()
        ms.Dispose()
    End Sub

    ''' <summary>
    ''' Turns 3D off and lets the user drag a zoom rectangle on both axes; the scroll bar buttons
    ''' reset the zoom.
    ''' </summary>
    Private Sub CmdMagnify_Click(sender As Object, e As EventArgs) Handles CmdMagnify.Click
        ' The area is looked up by the name "Default", while the timers use index 0.
        With Chart1.ChartAreas("Default")
            ' Cursor range selection and zooming work on a flat chart, so 3D is turned off. It
            ' stays off until something else enables it again.
            .Area3DStyle.Enable3D = False
            .CursorX.IsUserSelectionEnabled = True
            .CursorY.IsUserSelectionEnabled = True
            ' Both cursors start at axis value 4.0, before the user drags out a rectangle.
            .CursorX.Position = 4.0
            .CursorY.Position = 4.0
            .AxisX.ScrollBar.IsPositionedInside = True
            .AxisY.ScrollBar.IsPositionedInside = True
            .AxisX.ScaleView.Zoomable = True
            .AxisY.ScaleView.Zoomable = True
            ' The scroll bar buttons become reset-zoom buttons, so one click restores the full
            ' view of that axis.
            .AxisX.ScrollBar.ButtonStyle = ScrollBarButtonStyles.ResetZoom
            .AxisY.ScrollBar.ButtonStyle = ScrollBarButtonStyles.ResetZoom
            ' The view scrolls when a selection is dragged past the edge of the plot area.
            .CursorX.AutoScroll = True
            .CursorY.AutoScroll = True
        End With
    End Sub
End Class

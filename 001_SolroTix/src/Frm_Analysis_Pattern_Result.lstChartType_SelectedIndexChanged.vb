' Lets the user pick a chart type and shows only the option controls that type uses.
' ModifyChartView fills lstChartType according to the row count of the first table in Ds, and
' fills the axis combos from the columns of DataGridView10. Its final selection of index 0 raises
' lstChartType_SelectedIndexChanged. That handler hides every option control through DisableCtrls,
' then shows and refills the controls for the chosen type and sets their defaults while their own
' handlers are detached. It then attaches those handlers once each and finishes with
' ChartTypeCases. Option Compare Text makes the string comparisons here ignore case, including the
' Select Case on the chart name.
Option Compare Text

Partial Public Class Frm_Analysis_Pattern_Result
    Inherits System.Windows.Forms.Form

#Region "CODES FOR CHART DESIGN"
    ''' <summary>
    ''' Hides every label and option control that the chart-type cases may show, so each case starts
    ''' from a blank panel and no control is left over from the previous type. Chart1 and CmdMagnify
    ''' are not touched here, which is why every case sets CmdMagnify itself.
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
    ''' Rebuilds the chart-type list and both axis lists from the current data. It must run after Ds
    ''' and DataGridView10 hold the data to chart, because the row count and the column types decide
    ''' what is offered.
    ''' </summary>
    Private Sub ModifyChartView()
        ' Only the first table of Ds is counted, and this count alone, apart from GFName, chooses
        ' between the two lists below.
        Dim iC As Integer = Ds.Tables(0).Rows.Count
        lstChartType.Items.Clear()
        '=========ADD CHART STYLES HERE
        If iC >= 15 Or GFName = "Character Gaps" Then
            lstChartType.Items.Add("Bar")
            lstChartType.Items.Add("Cylinder")
            lstChartType.Items.Add("Point")
            lstChartType.Items.Add("Bubble")
            lstChartType.Items.Add("Line")
            lstChartType.Items.Add("Spline")
            lstChartType.Items.Add("Area")
            lstChartType.Items.Add("SplineArea")
            lstChartType.Items.Add("Range")
            lstChartType.Items.Add("SplineRange")
            lstChartType.Items.Add("StepLine")
            lstChartType.Items.Add("FastLine")
            lstChartType.Items.Add("Column")
        ElseIf iC < 15 Then
            lstChartType.Items.Add("Bar")
            lstChartType.Items.Add("Funnel")
            lstChartType.Items.Add("Cylinder")
            lstChartType.Items.Add("Point")
            lstChartType.Items.Add("Bubble")
            lstChartType.Items.Add("Line")
            lstChartType.Items.Add("Spline")
            lstChartType.Items.Add("Area")
            lstChartType.Items.Add("SplineArea")
            lstChartType.Items.Add("Pie")
            lstChartType.Items.Add("Doughnut")
            lstChartType.Items.Add("Radar")
            lstChartType.Items.Add("Pyramid")
            lstChartType.Items.Add("Range")
            lstChartType.Items.Add("SplineRange")
            lstChartType.Items.Add("StepLine")
            lstChartType.Items.Add("FastLine")
            lstChartType.Items.Add("Column")
        End If
        ' Index 0 is Bar in both lists. After Clear the index is -1, so this is always a change
        ' and raises lstChartType_SelectedIndexChanged, which shows the Bar options and calls
        ' ChartTypeCases.
        lstChartType.SelectedIndex = 0
        '================ADD XELEMENTS AND YELEMENTS TO THE CONBOBOX
        CboXAxis.Items.Clear()
        CboYAxis.Items.Clear()
        ' Every column is offered for X, but only columns whose value type is not String are
        ' offered for Y. For example, columns Name (String), A and B give X = Name, A, B and Y =
        ' A, B.
        For Each drFC As DataGridViewColumn In DataGridView10.Columns
            ' The type is compared by its full name as text, so only exactly System.String (in any
            ' case) counts as a string column.
            If drFC.ValueType.ToString = "System.String" Then
                CboXAxis.Items.Add(drFC.Name)
            Else
                CboXAxis.Items.Add(drFC.Name)
                CboYAxis.Items.Add(drFC.Name)
            End If
        Next

        ' With the example above, X selects Name (index 0) and Y selects B (index 1), so X and Y
        ' start on different columns when the grid's first column is also the first Y candidate.
        If CboYAxis.Items.Count > 1 Then
            CboXAxis.SelectedIndex = 0
            CboYAxis.SelectedIndex = 1
        ElseIf CboYAxis.Items.Count = 1 Then
            CboXAxis.SelectedIndex = 0
            CboYAxis.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Runs whenever the chosen chart type changes, including from ModifyChartView. It resets the
    ''' option panel, configures it for the new type, restores the option-list handlers and then
    ''' hands over to ChartTypeCases.
    ''' </summary>
    Private Sub lstChartType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstChartType.SelectedIndexChanged

        Chart1.Visible = True
        ' Must come before the Select so that controls shown for the previous type are hidden, and
        ' each case only has to turn on what it uses.
        DisableCtrls()
        ' A text that matches no case leaves every option control hidden, but the handler
        ' reattachment and ChartTypeCases below still run.
        Select Case lstChartType.Text
            ' Label2 and Label3 caption the Rotation and Inclination controls, which the Bar and
            ' Cylinder cases both show for rotating the chart.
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
            ' Point reuses lstLabelStyle for marker shapes and LstDoughNutRadius for marker sizes
            ' 5 to 20. Label2 and Label3 are recaptioned to match.
            Case "Point"
                GrpChart.Visible = True
                GrpChart.Text = "Point"
                lstLabelStyle.Visible = True
                ' Cleared before adding, so selecting the same type again does not append a second
                ' copy of each shape.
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
                LstDoughNutRadius.Visible = True
                ' Clear leaves each index at -1, so setting 0 below is always a change. The handlers
                ' are detached just before, so the defaults do not run them; they are attached again
                ' after the Select.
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
            ' Same controls and values as Point, with bubble captions; the defaults are likewise
            ' set with both handlers detached.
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
            ' The Line, Spline, Range, SplineRange, StepLine, FastLine and Column cases only title
            ' the group and show CmdMagnify, so no option list is filled or detached for them.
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
            ' The same ChkRotate is moved for each case that uses it, to sit with that case's
            ' caption. It uses 34 here and in SplineArea with Label2, 91 in Doughnut with Label4,
            ' and 62 in Pie with Label3.
            Case "Area"
                GrpChart.Visible = True
                GrpChart.Text = "Area"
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
            ' Doughnut uses lstLabelStyle for label placement, LstDoughNutRadius for radius values
            ' 20 to 80 in steps of 10, and the repositioned ChkRotate.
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
                LstDoughNutRadius.Items.Add("20")
                LstDoughNutRadius.Items.Add("30")
                LstDoughNutRadius.Items.Add("40")
                LstDoughNutRadius.Items.Add("50")
                LstDoughNutRadius.Items.Add("60")
                LstDoughNutRadius.Items.Add("70")
                LstDoughNutRadius.Items.Add("80")
                RemoveHandler LstDoughNutRadius.SelectedIndexChanged, AddressOf LstDoughNutRadius_SelectedIndexChanged
                RemoveHandler lstLabelStyle.SelectedIndexChanged, AddressOf lstLabelStyle_SelectedIndexChanged
                ' These defaults select Inside and 20 while both handlers are detached, so the
                ' chart is not redrawn for each default.
                LstDoughNutRadius.SelectedIndex = 0
                lstLabelStyle.SelectedIndex = 0
                ' CmdMagnify is hidden for Doughnut, Pie, Radar, Funnel and Pyramid, and shown for
                ' the other listed types.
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
                ' Only lstLabelStyle is detached, because Pie leaves LstDoughNutRadius hidden and
                ' gives it no new default.
                RemoveHandler lstLabelStyle.SelectedIndexChanged, AddressOf lstLabelStyle_SelectedIndexChanged
                lstLabelStyle.SelectedIndex = 0
                CmdMagnify.Visible = False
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
            ' Radar fills all three option lists: marker style, area drawing style (Circle or
            ' Polygon) and drawing style. All three handlers are detached before the defaults are
            ' set.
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

            ' Funnel reuses LstDoughNutRadius for label placement and lstDrawingStyle for the base
            ' shape. Funnel1, captioned by Label4, holds the gap.
            Case "Funnel"
                GrpChart.Visible = True
                GrpChart.Text = "Funnel"
                lstLabelStyle.Visible = True
                lstLabelStyle.Items.Clear()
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
                ' The gap is reset to 0 on every selection of this type, so a gap chosen earlier
                ' is not carried over.
                Funnel1.Value = 0
                CmdMagnify.Visible = False
            ' Laid out like Funnel, with Linear or Surface as the value type in lstLabelStyle and
            ' Funnel1 as the gap, reset to 0.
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
        ' These lines run for every chart type, whether or not its case detached a handler. Each
        ' AddHandler attaches one more delegate, so each is preceded by a RemoveHandler, which does
        ' nothing on a handler that is not attached; each list keeps one subscription.
        RemoveHandler LstDoughNutRadius.SelectedIndexChanged, AddressOf LstDoughNutRadius_SelectedIndexChanged
        RemoveHandler lstLabelStyle.SelectedIndexChanged, AddressOf lstLabelStyle_SelectedIndexChanged
        RemoveHandler lstDrawingStyle.SelectedIndexChanged, AddressOf lstDrawingStyle_SelectedIndexChanged
        AddHandler LstDoughNutRadius.SelectedIndexChanged, AddressOf LstDoughNutRadius_SelectedIndexChanged
        AddHandler lstLabelStyle.SelectedIndexChanged, AddressOf lstLabelStyle_SelectedIndexChanged
        AddHandler lstDrawingStyle.SelectedIndexChanged, AddressOf lstDrawingStyle_SelectedIndexChanged
        ' Called last, after the option lists hold their defaults and their handlers are attached
        ' again, so it sees the settings chosen above.
        ChartTypeCases()
    End Sub

#End Region


End Class

' Reconfigures the pattern-analysis result form whenever a chart type is picked in lstChartType.
' The handler first shows exactly one of Chart1 to Chart6 according to the entry chosen in
' Cbo_LoadTab, then calls DisableCtrls. It then reveals and fills the GrpChart option controls and
' labels that suit the chosen type, setting their default selections while their change handlers
' are detached. Last, it reattaches the three list handlers once each and calls ChartTypeCases, so
' that call comes after the controls and defaults are in place. Option Compare Text makes every
' string comparison here ignore letter case, including the Select Case, so "bar" matches the "Bar"
' case.
Option Compare Text

Partial Public Class Frm_ResultForm_PatternAnalysis
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Cbo_LoadTab must have a selected item when this fires, because ToString is called on
    ''' SelectedItem directly. The text of lstChartType then picks which option set is built.
    ''' </summary>
    Private Sub lstChartType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstChartType.SelectedIndexChanged
        ' Each branch assigns all six charts, so exactly one stays visible: Quadrant-All shows
        ' Chart1, Quadrant-1 to Quadrant-4 show Chart2 to Chart5, and Statistics shows Chart6. A
        ' tab name that matches none of the six leaves every chart as it was.
        If Cbo_LoadTab.SelectedItem.ToString = "Quadrant-All" Then
            Chart1.Visible = True
            Chart2.Visible = False
            Chart3.Visible = False
            Chart4.Visible = False
            Chart5.Visible = False
            Chart6.Visible = False
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Quadrant-1" Then
            Chart1.Visible = False
            Chart2.Visible = True
            Chart3.Visible = False
            Chart4.Visible = False
            Chart5.Visible = False
            Chart6.Visible = False
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Quadrant-2" Then
            Chart1.Visible = False
            Chart2.Visible = False
            Chart3.Visible = True
            Chart4.Visible = False
            Chart5.Visible = False
            Chart6.Visible = False
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Quadrant-3" Then
            Chart1.Visible = False
            Chart2.Visible = False
            Chart3.Visible = False
            Chart4.Visible = True
            Chart5.Visible = False
            Chart6.Visible = False
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Quadrant-4" Then
            Chart1.Visible = False
            Chart2.Visible = False
            Chart3.Visible = False
            Chart4.Visible = False
            Chart5.Visible = True
            Chart6.Visible = False
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Statistics" Then
            Chart1.Visible = False
            Chart2.Visible = False
            Chart3.Visible = False
            Chart4.Visible = False
            Chart5.Visible = False
            Chart6.Visible = True
        End If
        ' DisableCtrls runs before the Select Case, so every setting made in a case below is
        ' applied after it. A chart type with no matching case keeps only the state DisableCtrls
        ' leaves.
        DisableCtrls()
        Select Case lstChartType.Text
            ' Bar and Cylinder share one layout: Label2 and Label3 are recaptioned as X and Y
            ' rotation, and the Rotation and Inclination controls are shown beside them.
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
                ' Clearing before adding matters because this handler runs on every chart-type
                ' pick; without it the five marker entries would pile up again each time Point or
                ' Bubble is chosen.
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
                ' The list named for doughnut radius is reused here, captioned Marker Size, with
                ' sizes 5, 10, 15 and 20. Index 0 below therefore defaults the size to "5" and the
                ' shape to "MarkerStyle.Diamond".
                LstDoughNutRadius.Visible = True
                LstDoughNutRadius.Items.Clear()
                LstDoughNutRadius.Items.Add("5")
                LstDoughNutRadius.Items.Add("10")
                LstDoughNutRadius.Items.Add("15")
                LstDoughNutRadius.Items.Add("20")
                ' Handlers are detached before these two assignments, so the defaults do not
                ' run them. The AddHandler calls after End Select reattach them.
                RemoveHandler LstDoughNutRadius.SelectedIndexChanged, AddressOf LstDoughNutRadius_SelectedIndexChanged
                RemoveHandler lstLabelStyle.SelectedIndexChanged, AddressOf lstLabelStyle_SelectedIndexChanged
                ' Index 0 is in range because items were just added, and clearing left
                ' SelectedIndex at -1, so this assignment is a real change of selection.
                LstDoughNutRadius.SelectedIndex = 0
                lstLabelStyle.SelectedIndex = 0
                CmdMagnify.Visible = True

            ' Bubble fills the same two lists with the same items and defaults as Point; only the
            ' GrpChart title and the Label2 and Label3 captions differ.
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

            ' Line through Column only title the group box and show CmdMagnify; they add no other
            ' option controls.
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

            ' Area and SplineArea show only the ChkRotate check box, captioned by Label2.
            Case "Area"
                GrpChart.Visible = True
                GrpChart.Text = "Area"
                ChkRotate.Visible = True
                ' ChkRotate is moved in each case so it sits in the row of whichever label reads
                ' Rotate Chart: y 34 goes with Label2 here, y 62 with Label3 for Pie, and y 91
                ' with Label4 for Doughnut.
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
            ' Doughnut uses three rows: Label2 over the label style list, Label3 over the radius
            ' list and Label4 beside ChkRotate. CmdMagnify is hidden for this and every later
            ' case, while every earlier case shows it.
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
                ' Radius entries run from 20 to 80 in steps of 10. After the defaults below, "20"
                ' is selected together with the "Inside" label style.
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
                ' Pie detaches only the label style handler because that is the only list whose
                ' index this case sets; the radius and drawing style lists are not touched here.
                RemoveHandler lstLabelStyle.SelectedIndexChanged, AddressOf lstLabelStyle_SelectedIndexChanged
                lstLabelStyle.SelectedIndex = 0
                CmdMagnify.Visible = False
            ' Polar and Radar build the same three lists: Marker or Line as marker style, Circle
            ' or Polygon in the reused radius list as area drawing style, and Circular, Radial or
            ' Horizontal in lstDrawingStyle, captioned by Label5.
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
                ' All three handlers are detached here because this case sets the index of all
                ' three lists. That includes lstDrawingStyle, which the Point, Bubble and Doughnut
                ' cases never touch.
                RemoveHandler lstDrawingStyle.SelectedIndexChanged, AddressOf lstDrawingStyle_SelectedIndexChanged
                LstDoughNutRadius.SelectedIndex = 0
                lstLabelStyle.SelectedIndex = 0
                ' With index 0 in each list, a fresh Polar or Radar pick starts at Marker, Circle
                ' and Circular.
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
            ' Funnel and Pyramid share a layout: lstLabelStyle holds the value style, the reused
            ' radius list holds Outside or Inside label placement, and lstDrawingStyle holds
            ' CircularBase or SquareBase. Label4 captions the gap control.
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
                ' The gap control Funnel1 is reset to 0 on each Funnel or Pyramid pick, so a gap
                ' chosen earlier is not kept when the type is picked again.
                Funnel1.Value = 0
                CmdMagnify.Visible = False
            Case "Pyramid"
                GrpChart.Visible = True
                GrpChart.Text = "Pyramid"
                lstLabelStyle.Visible = True
                lstLabelStyle.Items.Clear()
                ' Pyramid's first list offers Linear or Surface in place of Funnel's YIsHeight or
                ' YIsWidth, and Label4 reads Pyramid Gap. The other lists, defaults and gap reset
                ' match Funnel.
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
        ' These run for every chart type, including cases that removed nothing. Each AddHandler
        ' adds one subscription, so each is preceded by a RemoveHandler, which does nothing on a
        ' delegate that is not attached; each list keeps one subscription however many types are
        ' picked. Any case that must set defaults without the handlers firing has to detach them
        ' first, as the Point, Bubble and Doughnut to Pyramid cases do.
        RemoveHandler LstDoughNutRadius.SelectedIndexChanged, AddressOf LstDoughNutRadius_SelectedIndexChanged
        RemoveHandler lstLabelStyle.SelectedIndexChanged, AddressOf lstLabelStyle_SelectedIndexChanged
        RemoveHandler lstDrawingStyle.SelectedIndexChanged, AddressOf lstDrawingStyle_SelectedIndexChanged
        AddHandler LstDoughNutRadius.SelectedIndexChanged, AddressOf LstDoughNutRadius_SelectedIndexChanged
        AddHandler lstLabelStyle.SelectedIndexChanged, AddressOf lstLabelStyle_SelectedIndexChanged
        AddHandler lstDrawingStyle.SelectedIndexChanged, AddressOf lstDrawingStyle_SelectedIndexChanged
        ' ChartTypeCases is called last, after the handlers are reattached and every default index
        ' is set, so anything it does happens once the option controls for the chosen type are in
        ' their final state.
        ChartTypeCases()

    End Sub

End Class

' Reacts to a new chart type in lstChartType. It first picks which of Chart1 to Chart6 to show
' from the Cbo_LoadTab selection, then calls DisableCtrls and switches on only the captions, lists
' and buttons the chosen type uses. Several types refill the shared lists lstLabelStyle,
' LstDoughNutRadius and lstDrawingStyle with their own choices. They select the first entry while
' those lists' change handlers are detached. Every handler is reattached at the end before
' ChartTypeCases runs. Option Compare Text makes every string comparison here case-insensitive,
' including the Select Case on lstChartType.Text.
Option Compare Text

Imports System.Data.OleDb
Imports WINCER_GRD.Grd
Imports WINCER_PF.Pf
Imports System.Math
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Windows.Forms.DataVisualization.Charting
Imports itextsharp.text.pdf
Imports itextsharp.text

Partial Public Class Frm_ResultForm_PatternAnalysis_Data
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The order of steps matters: chart visibility, then DisableCtrls, then the per-type controls,
    ''' then handler reattachment, then ChartTypeCases. Moving ChartTypeCases earlier would let it
    ''' run while the list handlers may still be detached.
    ''' </summary>
    Private Sub lstChartType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstChartType.SelectedIndexChanged
        ' Each known tab name shows exactly one chart and hides the other five; for example,
        ' "Quadrant-2" shows only Chart3. A tab name that matches none of the six branches leaves
        ' every chart's visibility as it was. SelectedItem must not be Nothing here, because
        ' ToString is called on it directly.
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

        ' Called before the Select Case. The case blocks below only ever set Visible to True,
        ' except for CmdMagnify, so they never hide anything left over from the previously
        ' selected type themselves.
        DisableCtrls()
        ' Matching uses the list's text and is case-insensitive under Option Compare Text. Text
        ' that matches no case gets only DisableCtrls; the handlers are still reattached and
        ' ChartTypeCases still runs.
        Select Case lstChartType.Text
            ' Bar and Cylinder have identical setups. Both show the Rotation and Inclination
            ' controls under the captions Rotate X and Rotate Y, plus the magnify button.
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

            ' Point and Bubble reuse lstLabelStyle for marker shape and LstDoughNutRadius for
            ' marker size. So the list named for doughnut radius holds the sizes 5, 10, 15 and 20
            ' here.
            Case "Point"
                GrpChart.Visible = True
                GrpChart.Text = "Point"
                lstLabelStyle.Visible = True
                ' Clearing first keeps entries from the previously selected type out of the list.
                ' The five shape names are added as plain strings, not as MarkerStyle values.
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
                LstDoughNutRadius.Items.Clear()
                LstDoughNutRadius.Items.Add("5")
                LstDoughNutRadius.Items.Add("10")
                LstDoughNutRadius.Items.Add("15")
                LstDoughNutRadius.Items.Add("20")
                ' Handlers are detached before these two assignments, so the defaults do not
                ' run them. The AddHandler calls after End Select reattach them.
                RemoveHandler LstDoughNutRadius.SelectedIndexChanged, AddressOf LstDoughNutRadius_SelectedIndexChanged
                RemoveHandler lstLabelStyle.SelectedIndexChanged, AddressOf lstLabelStyle_SelectedIndexChanged
                ' Index 0 picks the first entry in each list, so the defaults are marker size 5
                ' and shape MarkerStyle.Diamond.
                LstDoughNutRadius.SelectedIndex = 0

                lstLabelStyle.SelectedIndex = 0

                CmdMagnify.Visible = True

            ' Same shape and size lists as Point, with bubble captions only. A change to either
            ' block's entries has to be repeated in the other to keep the two types alike.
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

            ' Line, Spline, Range, SplineRange, StepLine, FastLine and Column need no extra
            ' options. Only the group caption changes and the magnify button is shown.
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


            ' Area and SplineArea both show ChkRotate at (116, 34), with Label2 as its caption.
            Case "Area"
                GrpChart.Visible = True
                GrpChart.Text = "Area"

                ChkRotate.Visible = True
                ChkRotate.Location = New System.Drawing.Point(116, 34)

                Label2.Visible = True
                Label2.Text = "Rotate Chart"

                CmdMagnify.Visible = True

            Case "SplineArea"
                GrpChart.Visible = True
                GrpChart.Text = "SplineArea"

                ChkRotate.Visible = True
                ChkRotate.Location = New System.Drawing.Point(116, 34)

                Label2.Visible = True
                Label2.Text = "Rotate Chart"

                CmdMagnify.Visible = True


            ' Doughnut moves ChkRotate down to y = 91 and captions it with Label4. Label2 and
            ' Label3 are already taken by the label-style and radius lists.
            Case "Doughnut"
                GrpChart.Visible = True
                GrpChart.Text = "Doughnut"

                ChkRotate.Visible = True
                ChkRotate.Location = New System.Drawing.Point(116, 91)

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
                ' Radius choices run from 20 to 80 in steps of 10. With SelectedIndex set to 0
                ' below, the default is 20.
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

                ' Doughnut, Pie, Polar, Radar, Funnel and Pyramid hide the magnify button, while
                ' every other listed type shows it.
                CmdMagnify.Visible = False


            ' Pie places ChkRotate at y = 62 with Label3 as its caption and uses only
            ' lstLabelStyle. So only that list's handler is detached before its default is set,
            ' and LstDoughNutRadius is neither refilled nor shown.
            Case "Pie"
                GrpChart.Visible = True
                GrpChart.Text = "Pie"

                ChkRotate.Visible = True
                ChkRotate.Location = New System.Drawing.Point(116, 62)

                Label3.Visible = True
                Label3.Text = "Rotate Chart"

                lstLabelStyle.Visible = True
                lstLabelStyle.Items.Clear()
                lstLabelStyle.Items.Add("Inside")
                lstLabelStyle.Items.Add("Outside")
                lstLabelStyle.Items.Add("Disabled")

                Label2.Visible = True
                Label2.Text = "Label Style"

                RemoveHandler lstLabelStyle.SelectedIndexChanged, AddressOf lstLabelStyle_SelectedIndexChanged
                lstLabelStyle.SelectedIndex = 0
                CmdMagnify.Visible = False

            ' Polar and Radar use the same three lists. lstLabelStyle offers Marker or Line,
            ' LstDoughNutRadius offers Circle or Polygon for area drawing, and lstDrawingStyle
            ' offers Circular, Radial or Horizontal. All three handlers are detached before each
            ' list is set to its first entry.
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

            ' Same setup as Polar. Clearing LstDoughNutRadius and lstDrawingStyle before making
            ' them visible, rather than after, does not change the result.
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


            ' Funnel and Pyramid share the label, base and gap controls; only the captions and the
            ' first list's entries differ. lstLabelStyle defaults to YIsHeight, LstDoughNutRadius
            ' to Outside and lstDrawingStyle to CircularBase.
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

                ' The gap control is reset to 0 each time Funnel or Pyramid is chosen. A gap
                ' picked during an earlier display is therefore not carried over.
                Funnel1.Visible = True
                Funnel1.Value = 0

                CmdMagnify.Visible = False

            ' Pyramid offers Linear or Surface as value types in lstLabelStyle, with the same
            ' label-placement and base choices as Funnel.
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

        'Reattach Handlers. Each is detached first, so a type whose case did not detach them keeps
        ' one subscription instead of adding another.
        RemoveHandler LstDoughNutRadius.SelectedIndexChanged, AddressOf LstDoughNutRadius_SelectedIndexChanged
        ' RemoveHandler with a delegate that is not currently subscribed does nothing. So these
        ' three calls have no effect for types whose case already detached the handlers above.
        RemoveHandler lstLabelStyle.SelectedIndexChanged, AddressOf lstLabelStyle_SelectedIndexChanged
        RemoveHandler lstDrawingStyle.SelectedIndexChanged, AddressOf lstDrawingStyle_SelectedIndexChanged
        AddHandler LstDoughNutRadius.SelectedIndexChanged, AddressOf LstDoughNutRadius_SelectedIndexChanged
        AddHandler lstLabelStyle.SelectedIndexChanged, AddressOf lstLabelStyle_SelectedIndexChanged
        AddHandler lstDrawingStyle.SelectedIndexChanged, AddressOf lstDrawingStyle_SelectedIndexChanged

        ' Runs last, once the controls for the type are shown, the lists hold their first-entry
        ' defaults and the change handlers are attached again.
        ChartTypeCases()
    End Sub

End Class

' Builds and drives the chart-type picker of the pattern result form. ModifyChartView fills
' lstChartType with the types allowed for the current result set, fills the axis combo boxes from
' the grid's columns, and selects index 0, which raises the type handler. That handler hides every
' option control through DisableCtrls, then shows and fills only the controls the chosen type
' uses. It seeds their default selections with their handlers detached, reattaches the handlers
' and finally calls ChartTypeCases. Option Compare Text makes every string test here
' case-insensitive, including the Select Case on the type name, the GFName check and the column
' type name check.
Option Compare Text
Imports System
Imports System.Windows.Forms
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Drawing.Printing
Imports System.Drawing
Imports System.Data.OleDb
Imports Microsoft.Office
Imports System.Xml.Serialization
Imports System.Resources
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Partial Public Class Frm_Pattern_Result
    Inherits System.Windows.Forms.Form


#Region "Chart Control Properties"


#End Region

    


#Region "New Chart Creation / Modification"

    ''' <summary>
    ''' Resets the option panel to a blank state, so each chart type starts from nothing and shows
    ''' only what its own case turns back on. CmdMagnify is not touched here; every case in the type
    ''' handler sets it explicitly instead, so a type name that matches no case leaves it as it was.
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
    ''' Must run after Ds and DataGridView10 hold the current result, since it reads the row count
    ''' of Ds.Tables(0) and the columns of the grid.
    ''' </summary>
    Private Sub ModifyChartView()

        Dim nResult As Integer = Ds.Tables(0).Rows.Count
        lstChartType.Items.Clear()

        ' Fifteen or more rows, or the Character Gaps result at any size, gets 13 types that leave
        ' out Funnel, Pie, Doughnut, Radar and Pyramid; under Option Compare Text the name test
        ' also matches other letter cases. For example, 20 rows gives the short list, while 8 rows
        ' of another result gives all 18 types.
        If nResult >= 15 Or GFName = "Character Gaps" Then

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


        ElseIf nResult < 15 Then

            ' Only reached with fewer than 15 rows, so this branch always runs when the first did
            ' not; it adds the five per-slice type names to the shared ones.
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

        ' Clearing the items left no selection, so setting index 0 is a real change and fires
        ' lstChartType_SelectedIndexChanged right here, applying Bar before the axis lists below
        ' are refilled.
        lstChartType.SelectedIndex = 0

        ' Both axis lists are rebuilt from scratch so that columns from an earlier result do not
        ' stay behind.
        CboXAxis.Items.Clear()
        CboYAxis.Items.Clear()


        For Each myColumn As System.Windows.Forms.DataGridViewColumn In DataGridView10.Columns

            ' String columns can only label the X axis, while every other value type is offered
            ' for both axes. The test compares the full type name, case-insensitively under Option
            ' Compare Text.
            If myColumn.ValueType.ToString = "System.String" Then
                CboXAxis.Items.Add(myColumn.Name)
            Else

                CboXAxis.Items.Add(myColumn.Name)
                CboYAxis.Items.Add(myColumn.Name)
            End If

        Next

        ' Example: columns Name (String), Count and Share (numeric) give X = Name, Count, Share
        ' and Y = Count, Share. With two Y entries, X selects Name and Y selects Share, the second
        ' numeric column. With one numeric column both select index 0; with none, neither list
        ' gets a selection.
        If CboYAxis.Items.Count > 1 Then

            CboXAxis.SelectedIndex = 0
            CboYAxis.SelectedIndex = 1

        ElseIf CboYAxis.Items.Count = 1 Then

            CboXAxis.SelectedIndex = 0
            CboYAxis.SelectedIndex = 0

        End If


    End Sub

    ''' <summary>
    ''' Runs whenever the chosen chart type changes, including the change made inside
    ''' ModifyChartView. It works in a fixed order: reset all option controls, show and fill the
    ''' ones this type uses, set their defaults with handlers detached, reattach the handlers, then
    ''' call ChartTypeCases.
    ''' </summary>
    Private Sub lstChartType_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles lstChartType.SelectedIndexChanged

        Chart1.Visible = True
        DisableCtrls()
        ' Matches the displayed text, not the index, so the case labels must spell each name as
        ' ModifyChartView adds it, apart from letter case.
        Select Case lstChartType.Text

            Case "Bar"

                ' Bar and Cylinder expose the Rotation and Inclination controls under the captions
                ' Rotate X and Rotate Y.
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

                ' The shared lists carry a different meaning for each type, so they are cleared
                ' before filling; without Clear, each switch would append duplicate entries. Here
                ' lstLabelStyle holds marker shapes and LstDoughNutRadius holds marker sizes.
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
                ' Clear left no selection, so the index assignments below raise
                ' SelectedIndexChanged. Detaching first keeps those handlers from running while
                ' the defaults are set, and they are attached again after the Select Case.
                RemoveHandler LstDoughNutRadius.SelectedIndexChanged, AddressOf LstDoughNutRadius_SelectedIndexChanged
                RemoveHandler lstLabelStyle.SelectedIndexChanged, AddressOf lstLabelStyle_SelectedIndexChanged
                ' Index 0 picks the diamond shape and a size of 5.
                LstDoughNutRadius.SelectedIndex = 0
                lstLabelStyle.SelectedIndex = 0
                CmdMagnify.Visible = True

            Case "Bubble"

                ' Uses the same controls and entries as Point; only the captions differ.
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

                ' Line through Column need only the group caption and the magnify button and show
                ' no option lists.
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
                ' ChkRotate is moved to a position for each type: y 34 here, paired with Label2;
                ' 62 for Pie, paired with Label3; and 91 for Doughnut, paired with Label4. In each
                ' case the paired label is the one captioned Rotate Chart.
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

            Case "Doughnut"

                GrpChart.Visible = True
                GrpChart.Text = "Doughnut"
                ChkRotate.Visible = True
                ChkRotate.Location = New System.Drawing.Point(116, 91)
                Label4.Visible = True
                Label4.Text = "Rotate Chart"
                ' For Doughnut, lstLabelStyle holds label positions and LstDoughNutRadius holds
                ' radius values from 20 to 80 in steps of 10, defaulting to 20.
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
                LstDoughNutRadius.SelectedIndex = 0
                lstLabelStyle.SelectedIndex = 0

                ' The magnify button is hidden for Doughnut, Pie, Polar, Radar, Funnel and
                ' Pyramid, and shown for every other type.
                CmdMagnify.Visible = False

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
                ' Pie fills only lstLabelStyle, so only that handler is detached before its
                ' default index is set; LstDoughNutRadius stays hidden and keeps whatever items an
                ' earlier type left in it.
                RemoveHandler lstLabelStyle.SelectedIndexChanged, AddressOf lstLabelStyle_SelectedIndexChanged
                lstLabelStyle.SelectedIndex = 0
                CmdMagnify.Visible = False

            Case "Polar"

                ' Polar and Radar use all three lists: marker or line in lstLabelStyle, circle or
                ' polygon area style in LstDoughNutRadius, and the drawing style in
                ' lstDrawingStyle, captioned by Label5.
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
                ' For Funnel, lstLabelStyle holds the funnel style, LstDoughNutRadius the label
                ' position, and lstDrawingStyle the base shape.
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
                ' Funnel1 serves as the gap control under Label4 and is reset to 0 on each
                ' selection, so a gap chosen earlier is not carried over.
                Funnel1.Visible = True
                Funnel1.Value = 0
                CmdMagnify.Visible = False

            Case "Pyramid"

                ' Pyramid mirrors Funnel, with the same base shapes and label positions, value
                ' types Linear and Surface in lstLabelStyle, and Funnel1 again as the gap control.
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

        ' Reattached for every type once the defaults above are set. Each is detached first, so a
        ' type whose case did not detach them keeps one subscription instead of adding another.
        RemoveHandler LstDoughNutRadius.SelectedIndexChanged, AddressOf LstDoughNutRadius_SelectedIndexChanged
        RemoveHandler lstLabelStyle.SelectedIndexChanged, AddressOf lstLabelStyle_SelectedIndexChanged
        RemoveHandler lstDrawingStyle.SelectedIndexChanged, AddressOf lstDrawingStyle_SelectedIndexChanged
        AddHandler LstDoughNutRadius.SelectedIndexChanged, AddressOf LstDoughNutRadius_SelectedIndexChanged
        AddHandler lstLabelStyle.SelectedIndexChanged, AddressOf lstLabelStyle_SelectedIndexChanged
        AddHandler lstDrawingStyle.SelectedIndexChanged, AddressOf lstDrawingStyle_SelectedIndexChanged
        ' Called last, after the option lists hold their defaults and their handlers are attached
        ' again.
        ChartTypeCases()


    End Sub

#End Region

End Class

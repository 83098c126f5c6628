' Sets up the chart options on the quarterly analysis result form for whichever view Cbo_LoadTab
' names. ModifyChartView branches on that selection and picks a matching dataset and grid. All
' uses Qty5_cDs and DataGridView5, Quarter-1 to Quarter-4 use Qty1_cDs to Qty4_cDs with
' DataGridView1 to DataGridView4, and Statistics uses QtyS_cDs with a fixed axis list. It fills
' lstChartType with the chart types allowed for that row count, then refills the X and Y axis
' combos and sets their default selections. DisableCtrls hides the labels and chart-style
' controls. Option Compare Text makes the string equality tests below case-insensitive, so "all"
' or "character gaps" also match.
Option Compare Text

Partial Public Class Frm_Quarterly_Analysis_Result
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only the Visible property changes. Item lists, check states and values are kept, so a
    ''' control shown again still has its earlier settings.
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
    ''' Cbo_LoadTab must have a selected item before this runs, because ToString is called on it in
    ''' every test. The chosen dataset must also have a table at index 0. A selection that matches
    ''' none of the six names leaves the chart list and both axis combos untouched.
    ''' </summary>
    Private Sub ModifyChartView()
        If Cbo_LoadTab.SelectedItem.ToString = "All" Then

            Dim dtRowCnt5 As Integer
            ' An empty table counts as 0 rows. Zero is below 15, so it gets the full chart list
            ' unless GFName says otherwise.
            dtRowCnt5 = Qty5_cDs.Tables(0).Rows.Count

            ' The list is cleared first, so calling this again for a different view replaces the
            ' types instead of appending duplicates.
            lstChartType.Items.Clear()

            ' With 15 or more rows, or when GFName is "Character Gaps", the shorter 13-type list
            ' is used. It leaves out Funnel, Pie, Doughnut, Radar and Pyramid. For example, 20
            ' rows gives 13 items, and 10 rows with GFName "Character Gaps" still gives 13. Or
            ' evaluates both operands, which only costs a read here.
            If dtRowCnt5 >= 15 Or GFName = "Character Gaps" Then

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

            ElseIf dtRowCnt5 < 15 Then

                ' The ElseIf test always holds when reached, because the first test already
                ' failed, so this branch covers fewer than 15 rows. It is the same 13 types plus
                ' the five extra ones, 18 items in all.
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


            ' Both lists start with "Bar", so index 0 selects Bar whichever list was loaded. The
            ' index is valid because the list has just received at least 13 items.
            lstChartType.SelectedIndex = 0

            ' Both axis combos are emptied before refilling. Otherwise column names from the
            ' previously shown view would stay mixed in.
            CboXAxis.Items.Clear()
            CboYAxis.Items.Clear()

            ' Columns are read in the grid's Columns collection order. That order fixes each
            ' name's position in the combos and so decides the default selections below.
            For Each columns As DataGridViewColumn In Me.DataGridView5.Columns

                ' A column whose value type is String is offered only as an X axis. Any other
                ' type, such as a number or date, goes into both combos. The test compares the
                ' full type name as text.
                If columns.ValueType.ToString = "System.String" Then
                    CboXAxis.Items.Add(columns.Name)
                Else
                    CboXAxis.Items.Add(columns.Name)
                    CboYAxis.Items.Add(columns.Name)
                End If
            Next

            ' Example: columns Name (String), Qty (Int32) and Amount (Decimal) give X items Name,
            ' Qty, Amount and Y items Qty, Amount. X then selects Name and Y selects Amount at
            ' index 1. With only Name and Qty, Y holds one item, so X is Name and Y is Qty. If
            ' every column is String, Y stays empty and neither combo gets a selection.
            If CboYAxis.Items.Count > 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 1
            ElseIf CboYAxis.Items.Count = 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 0
            End If

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Quarter-1" Then

            Dim dtRowCnt1 As Integer
            ' Quarter-1 repeats the All steps against Qty1_cDs and DataGridView1. The row count
            ' comes from the dataset table, while the axis names come from the grid's columns.
            dtRowCnt1 = Qty1_cDs.Tables(0).Rows.Count

            lstChartType.Items.Clear()

            If dtRowCnt1 >= 15 Or GFName = "Character Gaps" Then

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

            ElseIf dtRowCnt1 < 15 Then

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

            ' Bar is selected again, then the axis combos are cleared for the Quarter-1 grid.
            lstChartType.SelectedIndex = 0
            CboXAxis.Items.Clear()
            CboYAxis.Items.Clear()

            ' Same split as for All: String columns go to X only, and every other column goes to
            ' both combos.
            For Each columns As DataGridViewColumn In Me.DataGridView1.Columns
                If columns.ValueType.ToString = "System.String" Then
                    CboXAxis.Items.Add(columns.Name)
                Else
                    CboXAxis.Items.Add(columns.Name)
                    CboYAxis.Items.Add(columns.Name)
                End If
            Next

            ' The default picks match the All case: X takes its first entry, and Y takes its
            ' second entry if it has two or more, else its first.
            If CboYAxis.Items.Count > 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 1
            ElseIf CboYAxis.Items.Count = 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 0
            End If

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Quarter-2" Then

            Dim dtRowCnt2 As Integer
            ' Quarter-2 reads its row count from Qty2_cDs, and its axis columns come from
            ' DataGridView2.
            dtRowCnt2 = Qty2_cDs.Tables(0).Rows.Count

            lstChartType.Items.Clear()

            If dtRowCnt2 >= 15 Or GFName = "Character Gaps" Then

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

            ElseIf dtRowCnt2 < 15 Then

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


            ' Index 0 is Bar in either list, as in the other branches.
            lstChartType.SelectedIndex = 0
            CboXAxis.Items.Clear()
            CboYAxis.Items.Clear()

            ' Columns of DataGridView2 fill the axis combos, with String columns limited to X.
            For Each columns As DataGridViewColumn In Me.DataGridView2.Columns

                If columns.ValueType.ToString = "System.String" Then
                    CboXAxis.Items.Add(columns.Name)
                Else
                    CboXAxis.Items.Add(columns.Name)
                    CboYAxis.Items.Add(columns.Name)
                End If
            Next

            ' With no non-String columns, both combos are left without a selection.
            If CboYAxis.Items.Count > 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 1
            ElseIf CboYAxis.Items.Count = 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 0
            End If

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Quarter-3" Then

            Dim dtRowCnt3 As Integer
            ' Quarter-3 uses Qty3_cDs for the row-count threshold of 15.
            dtRowCnt3 = Qty3_cDs.Tables(0).Rows.Count

            lstChartType.Items.Clear()

            If dtRowCnt3 >= 15 Or GFName = "Character Gaps" Then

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

            ElseIf dtRowCnt3 < 15 Then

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


            lstChartType.SelectedIndex = 0
            CboXAxis.Items.Clear()
            CboYAxis.Items.Clear()

            ' The axis names come from DataGridView3, in its column order.
            For Each columns As DataGridViewColumn In Me.DataGridView3.Columns
                If columns.ValueType.ToString = "System.String" Then
                    CboXAxis.Items.Add(columns.Name)
                Else
                    CboXAxis.Items.Add(columns.Name)
                    CboYAxis.Items.Add(columns.Name)
                End If
            Next

            ' Y index 1 is the second non-String column, which need not be the second grid column.
            If CboYAxis.Items.Count > 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 1
            ElseIf CboYAxis.Items.Count = 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 0
            End If


        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Quarter-4" Then

            Dim dtRowCnt4 As Integer
            ' Quarter-4 uses Qty4_cDs for the row-count threshold.
            dtRowCnt4 = Qty4_cDs.Tables(0).Rows.Count

            lstChartType.Items.Clear()

            If dtRowCnt4 >= 15 Or GFName = "Character Gaps" Then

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

            ElseIf dtRowCnt4 < 15 Then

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

            ' Selecting Bar and clearing the axis combos happen in the same order as in the other
            ' branches.
            lstChartType.SelectedIndex = 0
            CboXAxis.Items.Clear()
            CboYAxis.Items.Clear()

            ' Axis names come from DataGridView4, split the same way by value type.
            For Each columns As DataGridViewColumn In Me.DataGridView4.Columns
                If columns.ValueType.ToString = "System.String" Then
                    CboXAxis.Items.Add(columns.Name)
                Else
                    CboXAxis.Items.Add(columns.Name)
                    CboYAxis.Items.Add(columns.Name)
                End If
            Next

            ' The same two-case default applies. Zero Y items skips both assignments.
            If CboYAxis.Items.Count > 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 1
            ElseIf CboYAxis.Items.Count = 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 0
            End If

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Statistics" Then
            Dim dtRowCnt6 As Integer
            ' Statistics uses the row count of QtyS_cDs only to choose between the two chart
            ' lists. Its axis names are fixed rather than read from a grid.
            dtRowCnt6 = QtyS_cDs.Tables(0).Rows.Count

            lstChartType.Items.Clear()

            ' The 15-row and "Character Gaps" rule is the same as in the other views.
            If dtRowCnt6 >= 15 Or GFName = "Character Gaps" Then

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

            ElseIf dtRowCnt6 < 15 Then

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


            ' Bar is selected here just as in the grid-based views.
            lstChartType.SelectedIndex = 0

            ' Clearing first keeps grid column names from an earlier view out of the fixed
            ' Statistics list.
            CboXAxis.Items.Clear()
            CboYAxis.Items.Clear()

            ' Each of the five names is added to both combos in the same order, so X and Y offer
            ' identical choices: Rule, Count, Perc_Count, Sum_PrimaryFld, Perc_PrimaryFld.
            CboXAxis.Items.Add("Rule")
            CboYAxis.Items.Add("Rule")
            CboXAxis.Items.Add("Count")
            CboYAxis.Items.Add("Count")
            CboXAxis.Items.Add("Perc_Count")
            CboYAxis.Items.Add("Perc_Count")
            CboXAxis.Items.Add("Sum_PrimaryFld")
            CboYAxis.Items.Add("Sum_PrimaryFld")
            CboXAxis.Items.Add("Perc_PrimaryFld")
            CboYAxis.Items.Add("Perc_PrimaryFld")


            ' With five Y items the first branch always applies here, so X selects "Rule" and Y
            ' selects "Count". The single-item case cannot occur in this branch.
            If CboYAxis.Items.Count > 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 1
            ElseIf CboYAxis.Items.Count = 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 0
            End If

        End If
    End Sub


End Class

' Chooses one of eleven result views by the text in Cbo_LoadTab, then fills lstChartType, CboXAxis
' and CboYAxis to match and preselects their first entries. For each view, the row count of the
' matching data set in GlobalVariable1 decides which list of chart types is offered. The matching
' grid's columns, or for Statistics a fixed set of names, become the axis choices. Every branch
' runs in the same order: clear and refill the chart list, select its first item, then clear and
' refill both axis boxes and set their defaults. Option Compare Text applies to the whole file, so
' every string = below ignores case, including the view names, the GFName test and the column type
' test.
Option Compare Text

Partial Public Class Frm_AgingAnalysisResult
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the chart-type list and the X and Y axis choices for the view picked in
    ''' Cbo_LoadTab, then preselects defaults. Each view pairs its own data set, used for the row
    ''' count, with its own grid, used for the columns.
    ''' </summary>
    Private Sub ModifyChartView()
        ' Option Compare Text makes these view-name tests ignore case. SelectedItem must not be
        ' Nothing when this runs. If the text matches none of the names, nothing is cleared or
        ' refilled, and the lists keep their previous contents.
        If Cbo_LoadTab.SelectedItem.ToString = "AgingRule-All" Then ''---- AgingRule-All
            ' TCnt is declared separately in every branch, so each view's count exists only inside
            ' its own branch. A view name that matches nothing never reads any data set.
            Dim TCnt As Integer
            ' The All view counts rows in AA_cDs but reads its columns from DataGridView10.
            ' Tables(0) requires the data set to hold at least one table.
            TCnt = GlobalVariable1.AA_cDs.Tables(0).Rows.Count
            ' Clear also resets lstChartType.SelectedIndex to -1. The SelectedIndex = 0 assignment
            ' further down is therefore always a change, even if Bar was selected before this
            ' call.
            lstChartType.Items.Clear()
            ' Or does not short-circuit, so GFName is compared even when TCnt is already 15 or
            ' more. Option Compare Text makes that comparison ignore case. The cut is at 15: 15
            ' rows get the shorter list, 14 rows get the longer one.
            If TCnt >= 15 Or (GlobalVariable1.GFName = "Character Gaps") Then
                ' This shorter list has 13 types. It is used for 15 or more rows, or always when
                ' GFName is Character Gaps, whatever the row count.
                lstChartType.Items.Add("Bar")
                ' The chart types are added as plain strings, so the exact spelling here is what
                ' lstChartType.SelectedItem returns to any code that reads the choice.
                lstChartType.Items.Add("Cylinder")
                lstChartType.Items.Add("Point")
                ' In this list Bubble is index 3, but in the longer list below it is index 4,
                ' because Funnel comes before it there.
                lstChartType.Items.Add("Bubble")
                lstChartType.Items.Add("Line")
                lstChartType.Items.Add("Spline")
                lstChartType.Items.Add("Area")
                lstChartType.Items.Add("SplineArea")
                lstChartType.Items.Add("Range")
                lstChartType.Items.Add("SplineRange")
                lstChartType.Items.Add("StepLine")
                lstChartType.Items.Add("FastLine")
                ' Column comes last in both lists, so its index is 12 here and 17 in the longer
                ' list.
                lstChartType.Items.Add("Column")

            ElseIf TCnt < 15 Then
                ' This list has 18 types: the 13 above plus Funnel, Pie, Doughnut, Radar and
                ' Pyramid. Bar stays first in both lists, so the default chosen below is Bar
                ' either way.
                lstChartType.Items.Add("Bar")
                ' Funnel is inserted right after Bar, which shifts every later type by one.
                ' Cylinder is index 1 in the shorter list but index 2 here, so anything picked by
                ' position rather than name gets a different type in the two lists.
                lstChartType.Items.Add("Funnel")
                lstChartType.Items.Add("Cylinder")
                lstChartType.Items.Add("Point")
                lstChartType.Items.Add("Bubble")
                lstChartType.Items.Add("Line")
                lstChartType.Items.Add("Spline")
                lstChartType.Items.Add("Area")
                lstChartType.Items.Add("SplineArea")
                ' Pie, Doughnut, Radar and Pyramid sit together at indices 9 to 12, between
                ' SplineArea and Range. This moves Range from index 8 in the shorter list to index
                ' 13 here.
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
            ' The list always has items at this point, so index 0 is valid. Setting SelectedIndex
            ' raises SelectedIndexChanged when the index changes, so handlers run while the axis
            ' boxes still hold the previous view's entries.
            lstChartType.SelectedIndex = 0

            ' Clearing first keeps entries from a previously shown view from piling up. Clearing
            ' also drops any current selection.
            CboXAxis.Items.Clear()
            ' Clearing Items also resets each box's SelectedIndex to -1, so until the defaults
            ' below are set, neither axis box has a selection.
            CboYAxis.Items.Clear()
            ' Every column is offered for X, but only columns whose ValueType is not String are
            ' offered for Y. Because string columns are skipped for Y, the same index can point to
            ' different columns in the two boxes.
            For Each column As DataGridViewColumn In DataGridView10.Columns
                ' ValueType.ToString gives the full type name, so only columns typed exactly as
                ' System.String are kept off the Y axis. Int32 and Decimal columns go into
                ' CboYAxis, and so do DateTime, Boolean or Object columns.
                If column.ValueType.ToString = "System.String" Then
                    ' The box holds column.Name, not HeaderText, so the axis choices show the
                    ' grid's column names rather than its displayed headers.
                    CboXAxis.Items.Add(column.Name)
                Else
                    ' Columns are visited in the collection's index order, not by DisplayIndex,
                    ' and hidden columns are not skipped. A column the user cannot see in the grid
                    ' can still be offered and even preselected.
                    CboXAxis.Items.Add(column.Name)
                    ' CboYAxis only receives names that are also added to CboXAxis, in the same
                    ' relative order, so every Y choice is also an X choice.
                    CboYAxis.Items.Add(column.Name)
                End If
            Next
            ' X index 0 is the grid's first column of any type, but Y index 1 is the second
            ' non-string column. For example, with columns Name (String), Days (Int32) and Amount
            ' (Decimal), X is Name and Y is Amount, not Days. With only Days and Amount, X is Days
            ' and Y is Amount, so the two axes start on different columns.
            If CboYAxis.Items.Count > 1 Then
                ' X is set before Y, so any SelectedIndexChanged handler on CboXAxis runs while
                ' CboYAxis still has no selection.
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 1
            Else
                ' With exactly one non-string column, Y takes that column. If it is also the
                ' grid's first column, X and Y start on the same column. With no non-string
                ' columns, neither box gets a selection, even though X still holds the string
                ' columns.
                If CboYAxis.Items.Count = 1 Then
                    ' This is reached only when exactly one non-string column exists. For a grid
                    ' with Name (String) and Amount (Decimal), X becomes Name and Y becomes
                    ' Amount.
                    CboXAxis.SelectedIndex = 0
                    CboYAxis.SelectedIndex = 0
                End If
            End If

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "AgingRule-1" Then ''---- AgingRule-1
            ' Rule 1 repeats the All view step for step, with only the data set and grid swapped.
            ' A change to the chart lists or the axis defaults has to be made in each of the
            ' eleven branches to keep the views alike.
            Dim TCnt As Integer
            ' Rule 1 counts rows in A1_cDs and reads its columns from DataGridView1.
            TCnt = GlobalVariable1.A1_cDs.Tables(0).Rows.Count
            lstChartType.Items.Clear()
            ' GFName is read from the same shared GlobalVariable1 in every view. When it is
            ' Character Gaps, every view offers only the 13-type list, whatever its row count.
            If TCnt >= 15 Or (GlobalVariable1.GFName = "Character Gaps") Then
                ' This 13-type list is written out again in every branch, with the same entries
                ' and order as in the All view, so an edit to one copy leaves the others
                ' unchanged.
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
            ElseIf TCnt < 15 Then
                ' This branch is reached only when GFName is not Character Gaps and TCnt is below
                ' 15, so the ElseIf test above always holds and works as a plain Else. An empty
                ' table gives TCnt = 0 and gets this 18-type list.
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
            ' Index 0 is Bar in both lists, so moving between a short-table view and a long-table
            ' view keeps Bar selected while the rest of the list changes.
            lstChartType.SelectedIndex = 0
            CboXAxis.Items.Clear()
            CboYAxis.Items.Clear()
            ' DataGridView1 supplies the Rule 1 axis names. If it has no columns, both boxes stay
            ' empty and no axis default is set, while the chart list is still filled.
            For Each column As DataGridViewColumn In DataGridView1.Columns
                ' The test uses the ValueType of each grid column, not of the DataTable column in
                ' A1_cDs, so the grid's own column type decides whether a column is offered for Y.
                If column.ValueType.ToString = "System.String" Then
                    CboXAxis.Items.Add(column.Name)
                Else
                    CboXAxis.Items.Add(column.Name)
                    CboYAxis.Items.Add(column.Name)
                End If
            Next
            ' The same defaults apply as in the All view: X is the first grid column and Y is the
            ' second non-string column when there are two or more.
            If CboYAxis.Items.Count > 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 1
            Else
                If CboYAxis.Items.Count = 1 Then
                    CboXAxis.SelectedIndex = 0
                    CboYAxis.SelectedIndex = 0
                End If
            End If

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "AgingRule-2" Then '-----AgingRule-2
            Dim TCnt As Integer
            ' Rule 2 counts rows in A2_cDs and reads its columns from DataGridView2.
            TCnt = GlobalVariable1.A2_cDs.Tables(0).Rows.Count
            lstChartType.Items.Clear()
            ' Because Or evaluates both sides, GFName is compared on every call here as well,
            ' whatever A2_cDs holds.
            If TCnt >= 15 Or (GlobalVariable1.GFName = "Character Gaps") Then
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
            ElseIf TCnt < 15 Then
                ' For example, an A2_cDs table with 20 rows gives the 13-type list above, while 3
                ' rows with GFName set to any other text give this 18-type list.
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
            ' Columns are read from DataGridView2, not from A2_cDs, so a column added to or
            ' removed from the grid alone changes what the axis boxes offer.
            For Each column As DataGridViewColumn In DataGridView2.Columns
                If column.ValueType.ToString = "System.String" Then
                    CboXAxis.Items.Add(column.Name)
                Else
                    CboXAxis.Items.Add(column.Name)
                    CboYAxis.Items.Add(column.Name)
                End If
            Next
            ' With DataGridView2 columns Days (Int32), Name (String) and Amount (Decimal), Y holds
            ' Days and Amount. Y defaults to Amount while X defaults to Days.
            If CboYAxis.Items.Count > 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 1
            Else
                If CboYAxis.Items.Count = 1 Then
                    CboXAxis.SelectedIndex = 0
                    CboYAxis.SelectedIndex = 0
                End If
            End If

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "AgingRule-3" Then '------ AgingRule-3
            Dim TCnt As Integer
            ' Rule 3 counts rows in A3_cDs and reads its columns from DataGridView3.
            TCnt = GlobalVariable1.A3_cDs.Tables(0).Rows.Count
            lstChartType.Items.Clear()
            ' When A3_cDs grows from 14 to 15 rows between two calls, the whole chart list is
            ' replaced, not just the five extra entries, and the selection resets to Bar.
            If TCnt >= 15 Or (GlobalVariable1.GFName = "Character Gaps") Then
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
            ElseIf TCnt < 15 Then
                ' As in the All view, this longer Rule 3 list keeps Bar first, so Funnel at index
                ' 1 is never the default.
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
            ' One X entry is added per grid column and one Y entry per non-string column. Nothing
            ' limits, sorts or removes duplicates from the lists.
            For Each column As DataGridViewColumn In DataGridView3.Columns
                If column.ValueType.ToString = "System.String" Then
                    CboXAxis.Items.Add(column.Name)
                Else
                    CboXAxis.Items.Add(column.Name)
                    CboYAxis.Items.Add(column.Name)
                End If
            Next
            ' With a DataGridView3 holding Count (Int32) followed by Label (String), Y has one
            ' entry. The Else path then selects Count on both axes.
            If CboYAxis.Items.Count > 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 1
            Else
                If CboYAxis.Items.Count = 1 Then
                    CboXAxis.SelectedIndex = 0
                    CboYAxis.SelectedIndex = 0
                End If
            End If

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "AgingRule-4" Then '------- AgingRule-4
            Dim TCnt As Integer
            ' Rule 4 counts rows in A4_cDs and reads its columns from DataGridView4.
            TCnt = GlobalVariable1.A4_cDs.Tables(0).Rows.Count
            lstChartType.Items.Clear()
            ' Rule 4 chooses its chart list from A4_cDs alone. The row counts in the other views'
            ' data sets play no part here.
            If TCnt >= 15 Or (GlobalVariable1.GFName = "Character Gaps") Then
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
            ElseIf TCnt < 15 Then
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
            For Each column As DataGridViewColumn In DataGridView4.Columns
                If column.ValueType.ToString = "System.String" Then
                    CboXAxis.Items.Add(column.Name)
                Else
                    CboXAxis.Items.Add(column.Name)
                    CboYAxis.Items.Add(column.Name)
                End If
            Next
            ' The defaults depend only on the order and types of DataGridView4's columns, not on
            ' the row count in A4_cDs. A grid with typed columns but no rows still gets axis
            ' defaults.
            If CboYAxis.Items.Count > 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 1
            Else
                If CboYAxis.Items.Count = 1 Then
                    CboXAxis.SelectedIndex = 0
                    CboYAxis.SelectedIndex = 0
                End If
            End If

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "AgingRule-5" Then '------------AgingRule-5
            Dim TCnt As Integer
            ' Rule 5 counts rows in A5_cDs and reads its columns from DataGridView5.
            TCnt = GlobalVariable1.A5_cDs.Tables(0).Rows.Count
            lstChartType.Items.Clear()
            ' Rule 5 uses the same 15-row cut as every other view. Changing the number here alone
            ' would make Rule 5 offer different charts from the others for the same row count.
            If TCnt >= 15 Or (GlobalVariable1.GFName = "Character Gaps") Then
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
            ElseIf TCnt < 15 Then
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
            ' If DataGridView5 has no columns when this runs, the loop body never executes, both
            ' boxes stay empty and the default block below selects nothing.
            For Each column As DataGridViewColumn In DataGridView5.Columns
                If column.ValueType.ToString = "System.String" Then
                    CboXAxis.Items.Add(column.Name)
                Else
                    CboXAxis.Items.Add(column.Name)
                    CboYAxis.Items.Add(column.Name)
                End If
            Next
            ' Y index 1 needs at least two items, which the Count > 1 test ensures. Without that
            ' test, a grid with a single numeric column would make this assignment throw
            ' ArgumentOutOfRangeException.
            If CboYAxis.Items.Count > 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 1
            Else
                If CboYAxis.Items.Count = 1 Then
                    CboXAxis.SelectedIndex = 0
                    CboYAxis.SelectedIndex = 0
                End If
            End If

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "AgingRule-6" Then '''--------- AgingRule-6
            Dim TCnt As Integer
            ' Rule 6 counts rows in A6_cDs and reads its columns from DataGridView6.
            TCnt = GlobalVariable1.A6_cDs.Tables(0).Rows.Count
            lstChartType.Items.Clear()
            ' GFName is read again on each call. Changing GlobalVariable1.GFName and calling again
            ' switches the Rule 6 list even if A6_cDs is unchanged.
            If TCnt >= 15 Or (GlobalVariable1.GFName = "Character Gaps") Then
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
            ElseIf TCnt < 15 Then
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
            ' Both ValueType and Name come from the DataGridView6 column objects. The data in
            ' A6_cDs is not inspected beyond its row count.
            For Each column As DataGridViewColumn In DataGridView6.Columns
                If column.ValueType.ToString = "System.String" Then
                    CboXAxis.Items.Add(column.Name)
                Else
                    CboXAxis.Items.Add(column.Name)
                    CboYAxis.Items.Add(column.Name)
                End If
            Next
            If CboYAxis.Items.Count > 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 1
            Else
                If CboYAxis.Items.Count = 1 Then
                    CboXAxis.SelectedIndex = 0
                    CboYAxis.SelectedIndex = 0
                End If
            End If

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "AgingRule-7" Then '---------- AgingRule-7
            Dim TCnt As Integer
            ' Rule 7 counts rows in A7_cDs and reads its columns from DataGridView7.
            TCnt = GlobalVariable1.A7_cDs.Tables(0).Rows.Count
            lstChartType.Items.Clear()
            ' The Rule 7 chart list depends on A7_cDs and GFName alone, not on which chart type
            ' was chosen before the call.
            If TCnt >= 15 Or (GlobalVariable1.GFName = "Character Gaps") Then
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
            ElseIf TCnt < 15 Then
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
            ' If DataGridView7 holds only String columns, its names still fill CboXAxis, but
            ' CboYAxis stays empty and no axis default is chosen.
            For Each column As DataGridViewColumn In DataGridView7.Columns
                If column.ValueType.ToString = "System.String" Then
                    CboXAxis.Items.Add(column.Name)
                Else
                    CboXAxis.Items.Add(column.Name)
                    CboYAxis.Items.Add(column.Name)
                End If
            Next
            If CboYAxis.Items.Count > 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 1
            Else
                If CboYAxis.Items.Count = 1 Then
                    CboXAxis.SelectedIndex = 0
                    CboYAxis.SelectedIndex = 0
                End If
            End If

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "AgingRule-8" Then '--------- AgingRule-8
            Dim TCnt As Integer
            ' Rule 8 counts rows in A8_cDs and reads its columns from DataGridView8.
            TCnt = GlobalVariable1.A8_cDs.Tables(0).Rows.Count
            lstChartType.Items.Clear()
            If TCnt >= 15 Or (GlobalVariable1.GFName = "Character Gaps") Then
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
            ElseIf TCnt < 15 Then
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
            ' DataGridView8 supplies the Rule 8 columns. The X box ends with as many entries as
            ' the grid has columns, hidden ones included.
            For Each column As DataGridViewColumn In DataGridView8.Columns
                If column.ValueType.ToString = "System.String" Then
                    CboXAxis.Items.Add(column.Name)
                Else
                    CboXAxis.Items.Add(column.Name)
                    CboYAxis.Items.Add(column.Name)
                End If
            Next
            If CboYAxis.Items.Count > 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 1
            Else
                If CboYAxis.Items.Count = 1 Then
                    CboXAxis.SelectedIndex = 0
                    CboYAxis.SelectedIndex = 0
                End If
            End If

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "AgingRule-9" Then '------AgingRule-9
            Dim TCnt As Integer
            ' Rule 9 counts rows in A9_cDs and reads its columns from DataGridView9.
            TCnt = GlobalVariable1.A9_cDs.Tables(0).Rows.Count
            lstChartType.Items.Clear()
            ' Rule 9 applies the same rule: GFName overrides the count, and otherwise 15 or more
            ' rows in A9_cDs gives the 13-type list.
            If TCnt >= 15 Or (GlobalVariable1.GFName = "Character Gaps") Then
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
            ElseIf TCnt < 15 Then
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
            ' For Rule 9, CboYAxis ends with the DataGridView9 column count minus its String
            ' columns. For example, six columns with two String ones give six X entries and four Y
            ' entries.
            For Each column As DataGridViewColumn In DataGridView9.Columns
                If column.ValueType.ToString = "System.String" Then
                    CboXAxis.Items.Add(column.Name)
                Else
                    CboXAxis.Items.Add(column.Name)
                    CboYAxis.Items.Add(column.Name)
                End If
            Next
            If CboYAxis.Items.Count > 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 1
            Else
                If CboYAxis.Items.Count = 1 Then
                    CboXAxis.SelectedIndex = 0
                    CboYAxis.SelectedIndex = 0
                End If
            End If

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Statistics" Then ''---- Statistics
            ' The Statistics count still decides the chart list, so GFName set to Character Gaps
            ' limits this view to 13 types as well.
            Dim TCnt As Integer
            ' The row count from AS_cDs only chooses between the two chart lists. The axis names
            ' below do not depend on it.
            TCnt = GlobalVariable1.AS_cDs.Tables(0).Rows.Count
            ' The chart list for Statistics is built the same way as for the grid views, so both
            ' chart lists are available here too.
            lstChartType.Items.Clear()
            If TCnt >= 15 Or (GlobalVariable1.GFName = "Character Gaps") Then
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
            ElseIf TCnt < 15 Then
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

            ' Both boxes are cleared even though the names added next never change, so the
            ' previous view's grid columns do not stay alongside them.
            CboXAxis.Items.Clear()
            CboYAxis.Items.Clear()
            ' The Statistics view has no grid loop. The same five fixed names go into both boxes
            ' in the same order, including Rule on Y.
            CboXAxis.Items.Add("Rule")
            CboYAxis.Items.Add("Rule")
            ' Count is added second to both boxes, so it sits at index 1 in each, and that is
            ' where the default below lands for Y.
            CboXAxis.Items.Add("Count")
            CboYAxis.Items.Add("Count")
            ' Perc_Count and the other names are literal strings. Nothing here checks them against
            ' the columns of AS_cDs or any grid.
            CboXAxis.Items.Add("Perc_Count")
            CboYAxis.Items.Add("Perc_Count")
            CboXAxis.Items.Add("Sum_PrimaryFld")
            CboYAxis.Items.Add("Sum_PrimaryFld")
            ' Perc_PrimaryFld is the last entry, index 4 in both boxes. Because X and Y hold
            ' identical lists here, the same index names the same field on either axis, unlike in
            ' the grid-based views.
            CboXAxis.Items.Add("Perc_PrimaryFld")
            CboYAxis.Items.Add("Perc_PrimaryFld")
            ' Five items are always present here, so the defaults are X = Rule and Y = Count, and
            ' the branch below is never taken in this view.
            If CboYAxis.Items.Count > 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 1
            Else
                If CboYAxis.Items.Count = 1 Then
                    CboXAxis.SelectedIndex = 0
                    CboYAxis.SelectedIndex = 0
                End If
            End If
        End If
    End Sub

End Class

' Refills the chart-setup controls for the result sheet named in Cbo_LoadTab. lstChartType gets
' the chart types allowed for that sheet, and CboXAxis and CboYAxis get the column names that may
' be plotted. The allowed chart types depend on the row count of the first table in the sheet's
' dataset in GlobalVariable1, and on GlobalVariable1.GFName. The axis names come from the columns
' of the matching DataGridView, except on the Statistics sheet, which uses five fixed names. The
' grids and datasets must be filled before ModifyChartView runs, because it only reads them.
' Option Compare Text makes every string = test here ignore letter case, including the tab names,
' the GFName test and the "System.String" type test.
Option Compare Text
Imports excel = Microsoft.Office.Interop.Excel
Imports System.Data.OleDb
Imports System.Data.Odbc
Imports System.Runtime.InteropServices
Imports System.Drawing.Printing
Imports Microsoft.VisualStudio.Tools.Applications.Runtime
Imports Microsoft.Office.Tools.Excel
Imports System.Windows.Forms.DataVisualization.Charting
Imports PRISAREX_GRD
Partial Public Class Frm_CharacterAnalysisResult
    Inherits System.Windows.Forms.Form
#Region "Help Document CharStrata_All Sheet Grid Define"

    ''' <summary>
    ''' Rebuilds lstChartType, CboXAxis and CboYAxis for the sheet named by
    ''' Cbo_LoadTab.SelectedItem, testing eleven names in turn: CharStrata-All, CharStrata-1 to
    ''' CharStrata-9, and Statistics. SelectedItem must not be Nothing, since its ToString is called
    ''' in each test. If the text matches none of the eleven, no branch runs and all three lists
    ''' keep what they held before. Every matching branch clears the lists before adding, so
    ''' repeated calls never stack duplicate entries.
    ''' </summary>
    Private Sub ModifyChartView()
        ' CharStrata-All is the one sheet whose sources break the numbering pattern: its row count
        ' comes from GlobalVariable1.Ds and its axis columns from DataGridView10.
        If Cbo_LoadTab.SelectedItem.ToString = "CharStrata-All" Then
            Dim intRowCount As Integer
            Dim column1 As DataGridViewColumn
            ' Only the first table of the dataset is counted, so Tables(0) must exist. An empty
            ' table gives 0, which lands in the longer chart list unless GFName is "Character
            ' Gaps".
            intRowCount = GlobalVariable1.Ds.Tables(0).Rows.Count
            ' Clearing the items also removes the current selection, so the only selection left
            ' afterwards is the one set once the list is refilled.
            lstChartType.Items.Clear()
            ' Chooses between two chart lists. Worked cases: 15 or more rows gives the 13-name
            ' list. 14 rows with any other GFName gives the 18-name list. 3 rows with GFName
            ' "character gaps" still gives the 13-name list, because Option Compare Text ignores
            ' case. Or evaluates both sides, which here only costs a second plain read.
            If intRowCount >= 15 Or GlobalVariable1.GFName = "Character Gaps" Then
                ' The 13-name list leaves out Funnel, Pie, Doughnut, Radar and Pyramid. Those five
                ' are offered only when the count is under 15 and GFName is not "Character Gaps".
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
            ElseIf intRowCount < 15 Then
                ' This list is reached only when the first test failed, so the count is already
                ' below 15 and this is the sole alternative. Shared names sit at different
                ' positions in the two lists: index 1 is Cylinder in the short list but Funnel
                ' here. So only the item text, not its index, identifies a chart type reliably.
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
            ' Bar is first in both lists, so after every call the chart type defaults to Bar.
            ' Setting SelectedIndex raises the list's SelectedIndexChanged event.
            lstChartType.SelectedIndex = 0
            ' The axis lists are rebuilt from the grid's current columns, so the grid must already
            ' carry its columns. A grid with none leaves both lists empty.
            CboXAxis.Items.Clear()
            CboYAxis.Items.Clear()
            ' Columns are visited in collection index order, so that order decides which column
            ' lands at index 0 and index 1 of each axis list.
            For Each column1 In Me.DataGridView10.Columns
                ' Matches on the full type name. A string column can label the X axis but is never
                ' offered as a Y value, while every other value type counts as plottable.
                If column1.ValueType.ToString = "System.String" Then
                    CboXAxis.Items.Add(column1.Name)
                Else
                    ' A non-string column goes into both lists. So the X list always holds every
                    ' grid column in order, and the Y list is the non-string subset in the same
                    ' order.
                    CboXAxis.Items.Add(column1.Name)
                    CboYAxis.Items.Add(column1.Name)
                End If
            Next
            ' Default axes, worked example: with columns Name (String), Count (Int32) and Share
            ' (Double), X holds Name, Count, Share and Y holds Count, Share. X then picks Name,
            ' and Y picks Share at index 1. When Y is empty, because every column is a string or
            ' the grid has none, neither arm runs and both lists are left without a selection.
            If CboYAxis.Items.Count > 1 Then
                CboXAxis.SelectedIndex = 0
                ' Using index 1 rather than 0 keeps Y off the first non-string column. With two
                ' numeric columns A and B first in the grid, X shows A and Y shows B. So with two
                ' or more non-string columns, the default never pairs a column with itself.
                CboYAxis.SelectedIndex = 1
            ElseIf CboYAxis.Items.Count = 1 Then
                ' With exactly one non-string column, Y takes it and X takes the first grid
                ' column. These are the same column when it comes first: Total (Int32) then Label
                ' (String) selects Total on both axes.
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 0
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "CharStrata-1" Then
            ' CharStrata-1 counts rows in GlobalVariable1.Char1_cDs and reads columns from
            ' DataGridView1. Apart from those two sources, the steps repeat the CharStrata-All
            ' branch. Any change to the threshold, the chart lists or the axis defaults must be
            ' copied into every branch to keep the sheets alike.
            Dim intRowCount As Integer
            Dim column1 As DataGridViewColumn
            intRowCount = GlobalVariable1.Char1_cDs.Tables(0).Rows.Count
            lstChartType.Items.Clear()
            ' This is the same threshold test as in every other branch. GFName is one shared
            ' value, so "Character Gaps" switches all sheets to the 13-name list at once, whatever
            ' their row counts.
            If intRowCount >= 15 Or GlobalVariable1.GFName = "Character Gaps" Then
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
            ElseIf intRowCount < 15 Then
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
            ' Resets the chart type to Bar for this sheet; a choice made on another sheet does not
            ' carry over.
            lstChartType.SelectedIndex = 0
            CboXAxis.Items.Clear()
            CboYAxis.Items.Clear()
            ' Axis names come from DataGridView1, not from Char1_cDs, so the columns offered are
            ' those the grid holds at the time of the call.
            For Each column1 In Me.DataGridView1.Columns
                If column1.ValueType.ToString = "System.String" Then
                    CboXAxis.Items.Add(column1.Name)
                Else
                    CboXAxis.Items.Add(column1.Name)
                    CboYAxis.Items.Add(column1.Name)
                End If
            Next
            ' Same default rule as above: with two or more non-string columns, the X axis starts
            ' on the first grid column and the Y axis on the second non-string one.
            If CboYAxis.Items.Count > 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 1
            ElseIf CboYAxis.Items.Count = 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 0
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "CharStrata-2" Then
            ' CharStrata-2 takes its row count from GlobalVariable1.Char2_cDs and its axis columns
            ' from DataGridView2.
            Dim intRowCount As Integer
            Dim column1 As DataGridViewColumn
            ' The count is the row total of the dataset table, independent of how many rows
            ' DataGridView2 displays.
            intRowCount = GlobalVariable1.Char2_cDs.Tables(0).Rows.Count
            lstChartType.Items.Clear()
            ' Boundary example: exactly 15 rows already selects the 13-name list, while 14 rows
            ' selects the 18-name list.
            If intRowCount >= 15 Or GlobalVariable1.GFName = "Character Gaps" Then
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
            ElseIf intRowCount < 15 Then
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
            ' String columns such as a text key still appear on the X axis, so the X list is never
            ' shorter than the Y list.
            For Each column1 In Me.DataGridView2.Columns
                If column1.ValueType.ToString = "System.String" Then
                    CboXAxis.Items.Add(column1.Name)
                Else
                    CboXAxis.Items.Add(column1.Name)
                    CboYAxis.Items.Add(column1.Name)
                End If
            Next
            ' For a grid holding Key (String) and Hits (Int32), Y has one item. This test fails
            ' and the next arm selects Key on X and Hits on Y.
            If CboYAxis.Items.Count > 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 1
            ElseIf CboYAxis.Items.Count = 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 0
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "CharStrata-3" Then
            ' CharStrata-3 pairs GlobalVariable1.Char3_cDs with DataGridView3.
            Dim intRowCount As Integer
            Dim column1 As DataGridViewColumn
            ' intRowCount and column1 are declared inside each branch, so each branch has its own
            ' copies and none reads a value left by another.
            intRowCount = GlobalVariable1.Char3_cDs.Tables(0).Rows.Count
            lstChartType.Items.Clear()
            If intRowCount >= 15 Or GlobalVariable1.GFName = "Character Gaps" Then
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
            ElseIf intRowCount < 15 Then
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
            ' If DataGridView3 holds only string columns, CboXAxis is filled but CboYAxis stays
            ' empty, and neither gets a selection below.
            For Each column1 In Me.DataGridView3.Columns
                If column1.ValueType.ToString = "System.String" Then
                    CboXAxis.Items.Add(column1.Name)
                Else
                    CboXAxis.Items.Add(column1.Name)
                    CboYAxis.Items.Add(column1.Name)
                End If
            Next
            If CboYAxis.Items.Count > 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 1
            ElseIf CboYAxis.Items.Count = 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 0
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "CharStrata-4" Then
            ' CharStrata-4 pairs GlobalVariable1.Char4_cDs with DataGridView4.
            Dim intRowCount As Integer
            Dim column1 As DataGridViewColumn
            intRowCount = GlobalVariable1.Char4_cDs.Tables(0).Rows.Count
            lstChartType.Items.Clear()
            ' With 40 rows, or with GFName equal to "Character Gaps", this sheet is offered the
            ' 13-name list.
            If intRowCount >= 15 Or GlobalVariable1.GFName = "Character Gaps" Then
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
            ElseIf intRowCount < 15 Then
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
            ' Each column's Name, not its header text, is what the axis lists show.
            For Each column1 In Me.DataGridView4.Columns
                If column1.ValueType.ToString = "System.String" Then
                    CboXAxis.Items.Add(column1.Name)
                Else
                    CboXAxis.Items.Add(column1.Name)
                    CboYAxis.Items.Add(column1.Name)
                End If
            Next
            If CboYAxis.Items.Count > 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 1
            ElseIf CboYAxis.Items.Count = 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 0
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "CharStrata-5" Then
            ' CharStrata-5 pairs GlobalVariable1.Char5_cDs with DataGridView5.
            Dim intRowCount As Integer
            Dim column1 As DataGridViewColumn
            ' If Char5_cDs holds no tables, Tables(0) throws before any list is touched, so the
            ' lists keep their earlier contents.
            intRowCount = GlobalVariable1.Char5_cDs.Tables(0).Rows.Count
            lstChartType.Items.Clear()
            If intRowCount >= 15 Or GlobalVariable1.GFName = "Character Gaps" Then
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
            ElseIf intRowCount < 15 Then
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
            For Each column1 In Me.DataGridView5.Columns
                If column1.ValueType.ToString = "System.String" Then
                    CboXAxis.Items.Add(column1.Name)
                Else
                    CboXAxis.Items.Add(column1.Name)
                    CboYAxis.Items.Add(column1.Name)
                End If
            Next
            ' A sheet with one numeric column shows it on Y and the first grid column on X. A
            ' sheet with two or more shows the second numeric column on Y.
            If CboYAxis.Items.Count > 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 1
            ElseIf CboYAxis.Items.Count = 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 0
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "CharStrata-6" Then
            ' CharStrata-6 pairs GlobalVariable1.Char6_cDs with DataGridView6.
            Dim intRowCount As Integer
            Dim column1 As DataGridViewColumn
            intRowCount = GlobalVariable1.Char6_cDs.Tables(0).Rows.Count
            lstChartType.Items.Clear()
            If intRowCount >= 15 Or GlobalVariable1.GFName = "Character Gaps" Then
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
            ElseIf intRowCount < 15 Then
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
            ' Setting SelectedIndex here fires SelectedIndexChanged on lstChartType before the
            ' axis lists are cleared and refilled. So any handler of that event still sees the
            ' axis lists left by the previous call.
            lstChartType.SelectedIndex = 0
            CboXAxis.Items.Clear()
            CboYAxis.Items.Clear()
            For Each column1 In Me.DataGridView6.Columns
                If column1.ValueType.ToString = "System.String" Then
                    CboXAxis.Items.Add(column1.Name)
                Else
                    CboXAxis.Items.Add(column1.Name)
                    CboYAxis.Items.Add(column1.Name)
                End If
            Next
            ' Neither arm checks the X list's size. CboXAxis always has at least as many items as
            ' CboYAxis, so index 0 on X is valid whenever Y has any item.
            If CboYAxis.Items.Count > 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 1
            ElseIf CboYAxis.Items.Count = 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 0
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "CharStrata-7" Then
            ' CharStrata-7 pairs GlobalVariable1.Char7_cDs with DataGridView7.
            Dim intRowCount As Integer
            Dim column1 As DataGridViewColumn
            intRowCount = GlobalVariable1.Char7_cDs.Tables(0).Rows.Count
            lstChartType.Items.Clear()
            If intRowCount >= 15 Or GlobalVariable1.GFName = "Character Gaps" Then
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
            ElseIf intRowCount < 15 Then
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
            ' The axis selections set after this loop raise SelectedIndexChanged on CboXAxis and
            ' CboYAxis, X before Y.
            For Each column1 In Me.DataGridView7.Columns
                If column1.ValueType.ToString = "System.String" Then
                    CboXAxis.Items.Add(column1.Name)
                Else
                    CboXAxis.Items.Add(column1.Name)
                    CboYAxis.Items.Add(column1.Name)
                End If
            Next
            If CboYAxis.Items.Count > 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 1
            ElseIf CboYAxis.Items.Count = 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 0
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "CharStrata-8" Then
            ' CharStrata-8 pairs GlobalVariable1.Char8_cDs with DataGridView8.
            Dim intRowCount As Integer
            Dim column1 As DataGridViewColumn
            intRowCount = GlobalVariable1.Char8_cDs.Tables(0).Rows.Count
            lstChartType.Items.Clear()
            If intRowCount >= 15 Or GlobalVariable1.GFName = "Character Gaps" Then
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
            ElseIf intRowCount < 15 Then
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
            ' Because ValueType is compared as text, a column whose ValueType is Object is offered
            ' on Y as well, even if it holds text.
            For Each column1 In Me.DataGridView8.Columns
                If column1.ValueType.ToString = "System.String" Then
                    CboXAxis.Items.Add(column1.Name)
                Else
                    CboXAxis.Items.Add(column1.Name)
                    CboYAxis.Items.Add(column1.Name)
                End If
            Next
            If CboYAxis.Items.Count > 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 1
            ElseIf CboYAxis.Items.Count = 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 0
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "CharStrata-9" Then
            ' CharStrata-9 pairs GlobalVariable1.Char9_cDs with DataGridView9, the last of the
            ' numbered sheets.
            Dim intRowCount As Integer
            Dim column1 As DataGridViewColumn
            intRowCount = GlobalVariable1.Char9_cDs.Tables(0).Rows.Count
            lstChartType.Items.Clear()
            If intRowCount >= 15 Or GlobalVariable1.GFName = "Character Gaps" Then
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
            ElseIf intRowCount < 15 Then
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
            For Each column1 In Me.DataGridView9.Columns
                If column1.ValueType.ToString = "System.String" Then
                    CboXAxis.Items.Add(column1.Name)
                Else
                    CboXAxis.Items.Add(column1.Name)
                    CboYAxis.Items.Add(column1.Name)
                End If
            Next
            If CboYAxis.Items.Count > 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 1
            ElseIf CboYAxis.Items.Count = 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 0
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Statistics" Then
            ' Statistics counts rows in GlobalVariable1.CharS_cDs for the chart list but reads no
            ' grid. Its axis names are fixed, which is why no column variable is declared here.
            Dim intRowCount As Integer
            intRowCount = GlobalVariable1.CharS_cDs.Tables(0).Rows.Count
            lstChartType.Items.Clear()
            ' The chart-type choice follows the same 15-row and GFName rule as the grid sheets.
            If intRowCount >= 15 Or GlobalVariable1.GFName = "Character Gaps" Then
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
            ElseIf intRowCount < 15 Then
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
            ' Both axis lists are cleared and then given the same five names in the same order:
            ' Rule, Count, Perc_Count, Sum_PrimaryFld, Perc_PrimaryFld.
            CboXAxis.Items.Clear()
            CboYAxis.Items.Clear()
            ' Unlike the grid sheets, nothing checks a type here, so Rule is offered on the Y axis
            ' and the two lists end up identical.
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

            ' CboYAxis always holds five names at this point, so this arm always runs, selecting
            ' Rule on X and Count on Y. The one-item arm below cannot be reached in this branch.
            If CboYAxis.Items.Count > 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 1
            ElseIf CboYAxis.Items.Count = 1 Then
                CboXAxis.SelectedIndex = 0
                CboYAxis.SelectedIndex = 0
            End If
        End If
    End Sub
#End Region

End Class

Option Compare Text

Imports System.Windows.Forms.DataVisualization.Charting

''' <summary>
''' Steps shared by the strata result forms (Aging, Character, Cluster, Date, Monthly, Numeric,
''' Percentile, Quarterly, Pattern) and by the group-unit dialogs (trend, time series, correlation). Each of those forms keeps one chart per view of Cbo_LoadTab
''' and one grid per tab of TabControl1; these routines work on the chart, controls or tabs the
''' form hands over, so each form's own ChartTypeCases, lstChartType and export members stay short.
''' </summary>
Friend Module ResultFormShared

    ''' <summary>
    ''' Makes the chart for one view: a 3D "Default" area, a hidden legend, Series1 and Series2,
    ''' and the form's title, bound to Data and docked into Parent. This is the chart each form's
    ''' ChartInitialize builds for the view chosen in Cbo_LoadTab.
    ''' </summary>
    Friend Function NewResultChart(ByVal Parent As Control, ByVal Data As DataSet, ByVal title1 As Title) As Chart
        Dim NewChart As New Chart
        Try
            NewChart.DataSource = Data.Tables(0).DefaultView
        Catch ex As Exception
        End Try
        NewChart.Parent = Parent
        NewChart.Dock = DockStyle.Fill

        Dim Area As New ChartArea With {.Name = "Default"}
        Area.Area3DStyle.Enable3D = True
        Area.Area3DStyle.Inclination = 15
        Area.Area3DStyle.IsClustered = True
        Area.Area3DStyle.IsRightAngleAxes = False
        Area.Area3DStyle.Perspective = 10
        Area.Area3DStyle.Rotation = 10
        Area.Area3DStyle.WallWidth = 0
        NewChart.ChartAreas.Add(Area)

        NewChart.Legends.Add(New Legend With {.Name = "Default", .Enabled = False, .BackColor = Color.Transparent,
                                              .Font = New Font("Trebuchet MS", 8.25!, FontStyle.Bold), .IsTextAutoFit = True})
        NewChart.Series.Add(New Series With {.Name = "Series1", .ChartArea = "Default", .Legend = "Default",
                                             .BorderColor = Color.FromArgb(180, 26, 59, 105), .Color = Color.FromArgb(220, 102, 0, 102)})
        NewChart.Series.Add(New Series With {.Name = "Series2", .ChartArea = "Default", .Legend = "Default",
                                             .BorderColor = Color.FromArgb(180, 26, 59, 105), .Color = Color.FromArgb(220, 65, 140, 240)})

        title1.Font = New Font("Trebuchet MS", 14.25!, FontStyle.Bold)
        title1.ForeColor = Color.FromArgb(26, 59, 105)
        title1.Name = "Title1"
        title1.ShadowColor = Color.FromArgb(32, 0, 0, 0)
        title1.ShadowOffset = 3
        Try
            NewChart.Titles.Add(title1)
        Catch ex As Exception
        End Try
        Return NewChart
    End Function

    ''' <summary>
    ''' The chart of the view chosen in a result form's Cbo_LoadTab: the chart at the position of
    ''' the view's name in Views; Nothing for "--None--", no selection or an unknown view.
    ''' </summary>
    Friend Function ChartOfView(ByVal View As Object, ByVal Views() As String, ByVal Charts() As Chart) As Chart
        If View Is Nothing Then Return Nothing
        Dim i As Integer = Array.FindIndex(Views, Function(v) String.Equals(v, View.ToString, StringComparison.OrdinalIgnoreCase))
        Return If(i < 0, Nothing, Charts(i))
    End Function

    ''' <summary>
    ''' Shows Current and hides the form's other view charts (all are docked in the same panel).
    ''' </summary>
    Friend Sub ShowOnlyChart(ByVal Current As Chart, ByVal Charts() As Chart)
        For Each ViewChart As Chart In Charts
            If ViewChart IsNot Nothing Then ViewChart.Visible = ViewChart Is Current
        Next
    End Sub

    ''' <summary>
    ''' Shows the option controls the chart type picked in lstChartType uses and fills the option
    ''' lists with the values ChartTypeCases reads for that type (marker shapes and sizes, pie label
    ''' styles, doughnut radius, polar/radar, funnel and pyramid styles). The caller hides every
    ''' option control first (its DisableCtrls).
    ''' </summary>
    Friend Sub ShowChartOptions(ByVal ChartType As String, ByVal GrpChart As GroupBox, ByVal Label2 As Label, ByVal Label3 As Label,
                                ByVal Label4 As Label, ByVal Label5 As Label, ByVal Rotation As NumericUpDown, ByVal Inclination As NumericUpDown,
                                ByVal ChkRotate As CheckBox, ByVal CmdMagnify As Button, ByVal lstLabelStyle As ComboBox,
                                ByVal LstDoughNutRadius As ComboBox, ByVal lstDrawingStyle As ComboBox, ByVal Funnel1 As NumericUpDown)
        GrpChart.Visible = True
        GrpChart.Text = ChartType
        CmdMagnify.Visible = True
        Select Case ChartType
            Case "Bar", "Cylinder"
                ShowLabel(Label2, "Rotate X")
                ShowLabel(Label3, "Rotate Y")
                Rotation.Visible = True
                Inclination.Visible = True
            Case "Point", "Bubble"
                FillOptions(lstLabelStyle, "MarkerStyle.Diamond", "MarkerStyle.Circle", "MarkerStyle.Cross", "MarkerStyle.Square", "MarkerStyle.Triangle")
                FillOptions(LstDoughNutRadius, "5", "10", "15", "20")
                ShowLabel(Label2, If(ChartType = "Point", "Marker Shape", "Bubble Shape"))
                ShowLabel(Label3, If(ChartType = "Point", "Marker Size", "Bubble Size"))
            Case "Area", "SplineArea"
                ChkRotate.Visible = True
                ChkRotate.Location = New Point(116, 34)
                ShowLabel(Label2, "Rotate Chart")
            Case "Doughnut", "Pie"
                ChkRotate.Visible = True
                FillOptions(lstLabelStyle, "Inside", "Outside", "Disabled")
                ShowLabel(Label2, "Label Style")
                If ChartType = "Doughnut" Then
                    ChkRotate.Location = New Point(116, 91)
                    ShowLabel(Label4, "Rotate Chart")
                    FillOptions(LstDoughNutRadius, "20", "30", "40", "50", "60", "70", "80")
                    ShowLabel(Label3, "Doughnut Radius")
                Else
                    ChkRotate.Location = New Point(116, 62)
                    ShowLabel(Label3, "Rotate Chart")
                End If
                CmdMagnify.Visible = False
            Case "Polar", "Radar"
                FillOptions(lstLabelStyle, "Marker", "Line")
                FillOptions(LstDoughNutRadius, "Circle", "Polygon")
                FillOptions(lstDrawingStyle, "Circular", "Radial", "Horizontal")
                ShowLabel(Label2, "Marker Style")
                ShowLabel(Label3, "Area Drawing Style")
                ShowLabel(Label5, "Drawing Style")
                CmdMagnify.Visible = False
            Case "Funnel", "Pyramid"
                If ChartType = "Funnel" Then
                    FillOptions(lstLabelStyle, "YIsHeight", "YIsWidth")
                    ShowLabel(Label2, "Funnel Style")
                    ShowLabel(Label3, "Label Style")
                Else
                    FillOptions(lstLabelStyle, "Linear", "Surface")
                    ShowLabel(Label2, "Value Type")
                    ShowLabel(Label3, "Labels Style")
                End If
                FillOptions(LstDoughNutRadius, "Outside", "Inside")
                FillOptions(lstDrawingStyle, "CircularBase", "SquareBase")
                ShowLabel(Label4, ChartType & " Gap")
                ShowLabel(Label5, "Drawing Style")
                Funnel1.Visible = True
                ' The gap resets each time Funnel or Pyramid is chosen, so Funnel1's range must
                ' include 0.
                Funnel1.Value = 0
                CmdMagnify.Visible = False
        End Select
    End Sub

    Private Sub ShowLabel(ByVal Caption As Label, ByVal Text As String)
        Caption.Visible = True
        Caption.Text = Text
    End Sub

    Private Sub FillOptions(ByVal List As ComboBox, ByVal ParamArray Items() As String)
        List.Visible = True
        List.Items.Clear()
        List.Items.AddRange(Items)
        List.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Applies the chart type picked in lstChartType to Chart: both series take the type, Series1
    ''' is bound to the X and Y columns and gets the settings the type reads from the option lists
    ''' (LabelStyle, Radius, DrawingStyle) and the funnel gap. The chart is bound to its data again,
    ''' and the legend, indexing, ascending sort by Y and the scroll bars are then set for every type. Settings are only added or
    ''' overwritten, never reset. Any error (no selection, text the chart rejects) ends the steps
    ''' silently, as in the forms' other chart handlers.
    ''' </summary>
    Friend Sub ApplyChartType(ByVal Chart As Chart, ByVal title1 As Title, ByVal ChartType As String,
                              ByVal XItem As Object, ByVal YItem As Object, ByVal LabelStyle As Object,
                              ByVal Radius As Object, ByVal DrawingStyle As Object, ByVal FunnelGap As Decimal)
        Try
            Dim TypeOfChart As SeriesChartType
            ' Every type name in lstChartType is a SeriesChartType name except Cylinder, a bar
            ' drawn as cylinders.
            If ChartType = "Cylinder" Then
                TypeOfChart = SeriesChartType.Bar
            ElseIf Not [Enum].TryParse(ChartType, True, TypeOfChart) Then
                Exit Sub
            End If
            Dim Series1 As Series = Chart.Series("Series1")
            Dim Area As ChartArea = Chart.ChartAreas("Default")
            Series1.ChartType = TypeOfChart
            Chart.Series("Series2").ChartType = TypeOfChart
            Series1.XValueMember = CType(XItem, String)
            Series1.YValueMembers = CType(YItem, String)
            title1.Text = "3D " & ChartType & " chart."
            Select Case ChartType
                Case "Bar", "Cylinder"
                    Area.AxisX.IsMarginVisible = False
                    Area.Area3DStyle.IsRightAngleAxes = True
                    Series1("DrawingStyle") = If(ChartType = "Cylinder", "Cylinder", "Default")
                Case "Point", "Bubble"
                    ' The marker texts are "MarkerStyle.<name>"; any other text leaves no marker.
                    Dim Marker As MarkerStyle = MarkerStyle.None
                    [Enum].TryParse(Replace(CStr(LabelStyle), "MarkerStyle.", ""), True, Marker)
                    Series1.MarkerStyle = Marker
                    If ChartType = "Point" Then
                        Series1.IsValueShownAsLabel = True
                        Series1("LabelStyle") = "Center"
                        Series1.MarkerSize = CInt(Radius.ToString)
                    Else
                        ' BubbleMaxSize is a percentage of the chart area.
                        Series1("BubbleMaxSize") = CInt(Radius.ToString).ToString
                        Series1("BubbleUseSizeForLabel") = "true"
                    End If
                    Area.Area3DStyle.Enable3D = True
                Case "Line", "Spline", "StepLine", "FastLine", "Column"
                    Series1.IsValueShownAsLabel = True
                    If ChartType = "Column" Then Series1("DrawingStyle") = "Default"
                    Area.AxisX.IsMarginVisible = True
                    Area.Area3DStyle.Enable3D = True
                Case "Area", "SplineArea"
                    Series1("LineTension") = "0.6"
                    Area.AxisX.IsMarginVisible = False
                    Area.Area3DStyle.Enable3D = True
                    Series1.CustomProperties = "LineTension=0.6,ShowMarkerLines=true"
                Case "Doughnut"
                    Series1("PieLabelStyle") = LabelStyle.ToString
                    Series1("DoughnutRadius") = Radius.ToString
                    Area.Area3DStyle.Enable3D = True
                Case "Pie"
                    Series1("PieLabelStyle") = LabelStyle.ToString
                    Series1.IsValueShownAsLabel = True
                    ' For pie charts the legend lists each point; Legend2 is made once per chart.
                    If Chart.Legends.FindByName("Legend2") Is Nothing Then
                        Chart.Legends.Add(New Legend("Legend2"))
                    End If
                    Chart.Legends("Legend2").DockedToChartArea = "Default"
                    Series1.Legend = "Legend2"
                    Area.Area3DStyle.Enable3D = True
                Case "Polar", "Radar"
                    Series1(ChartType & "DrawingStyle") = LabelStyle.ToString
                    Series1("AreaDrawingStyle") = Radius.ToString
                    Series1("CircularLabelsStyle") = DrawingStyle.ToString
                    Area.Area3DStyle.Enable3D = True
                Case "Funnel", "Pyramid"
                    Series1.IsValueShownAsLabel = True
                    Series1(If(ChartType = "Funnel", "FunnelStyle", "PyramidValueType")) = LabelStyle.ToString
                    Series1(ChartType & "LabelStyle") = Radius.ToString
                    Series1(ChartType & "OutsideLabelPlacement") = "Left"
                    Series1(ChartType & "PointGap") = Convert.ToInt32(FunnelGap).ToString
                    Series1(ChartType & "MinPointHeight") = "1"
                    Series1(ChartType & "3DRotationAngle") = "7"
                    Series1(ChartType & "3DDrawingStyle") = DrawingStyle.ToString
                    Area.Area3DStyle.Enable3D = True
                Case "Range", "SplineRange"
                    Series1("LineTension") = "0.5"
                    Area.AxisX.IsMarginVisible = False
                    Series1.CustomProperties = "LineTension=0.5,ShowMarkerLines = true"
                    Area.Area3DStyle.Enable3D = True
                    Area.Area3DStyle.LightStyle = LightStyle.Simplistic
                    Area.Area3DStyle.Perspective = 10
                    Area.Area3DStyle.IsRightAngleAxes = False
            End Select
            Chart.DataBind()
            Series1.IsVisibleInLegend = True
            Series1.IsXValueIndexed = True
            Chart.DataManipulator.Sort(PointSortOrder.Ascending, "Y", "Series1")
            For Each ChartAxis As Axis In {Area.AxisX, Area.AxisY}
                ChartAxis.ScrollBar.Size = 15
                ChartAxis.ScrollBar.ButtonStyle = ScrollBarButtonStyles.SmallScroll
                ChartAxis.ScrollBar.BackColor = Color.LightGray
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Writes the grid on each tab of Tabs that has rows (only the selected tab when OnlySelected)
    ''' to a new worksheet named after the tab, and returns the sheet names used.
    ''' </summary>
    Friend Function ExportTabGrids(ByVal Tabs As TabControl, ByVal OnlySelected As Boolean) As ArrayList
        Dim SheetNames As New ArrayList
        With Globals.ThisAddIn.Application
            .DisplayAlerts = False
            .ScreenUpdating = False
        End With
        For Each Page As TabPage In Tabs.TabPages
            If OnlySelected AndAlso Page IsNot Tabs.SelectedTab Then Continue For
            Dim Grid As DataGridView = FindGrid(Page)
            If Grid Is Nothing OrElse Grid.RowCount = 0 Then Continue For
            Try
                SheetNames.Add(GridToNewSheet(Grid, Page.Text))
            Catch ex As Exception
            End Try
        Next
        With Globals.ThisAddIn.Application
            .ScreenUpdating = True
            .DisplayAlerts = True
        End With
        Return SheetNames
    End Function

    Private Function FindGrid(ByVal Parent As Control) As DataGridView
        For Each Child As Control In Parent.Controls
            If TypeOf Child Is DataGridView Then Return DirectCast(Child, DataGridView)
            Dim Inner As DataGridView = FindGrid(Child)
            If Inner IsNot Nothing Then Return Inner
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Adds a worksheet after the add-in's result sheet (or at the front when that fails), names
    ''' it SheetName (made unique by ListOfSheetNames) and writes the grid there: the column
    ''' headers in bold in row 1, the cells below, numeric and date columns right-aligned, the
    ''' header row frozen. Returns the sheet's name.
    ''' </summary>
    Friend Function GridToNewSheet(ByVal Grid As DataGridView, ByVal SheetName As String) As String
        Try
            GlobalVariable1.objExcel.ActiveWorkbook.Worksheets.Add(After:=GlobalVariable1.objWorkBook.Sheets(GlobalVariable1.AVSheet))
        Catch ex As Exception
            Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add()
        End Try
        Dim Sheet As Object = Globals.ThisAddIn.Application.ActiveSheet
        Try
            Sheet.Name = GlobalVariable1.ListOfSheetNames(SheetName)
        Catch ex As Exception
        End Try
        Dim Col As Integer = 0
        For Each Column As DataGridViewColumn In Grid.Columns
            If Not Column.Visible Then Continue For
            Col += 1
            Sheet.Cells(1, Col).Value = Column.HeaderText
            For Each Row As DataGridViewRow In Grid.Rows
                If Row.IsNewRow Then Continue For
                Dim Value As Object = Row.Cells(Column.Index).Value
                Sheet.Cells(Row.Index + 2, Col).Value = If(IsDBNull(Value), Nothing, Value)
            Next
            If Column.ValueType IsNot Nothing AndAlso Column.ValueType IsNot GetType(String) AndAlso Column.ValueType IsNot GetType(Boolean) Then
                Sheet.Columns(Col).HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
            End If
        Next
        Sheet.Rows(1).Font.Bold = True
        Sheet.Columns.AutoFit()
        Try
            Sheet.Tab.ColorIndex = 33
            Sheet.Rows(2).Select()
            Globals.ThisAddIn.Application.ActiveWindow.FreezePanes = True
            Sheet.Cells(1, 1).Select()
        Catch ex As Exception
        End Try
        Return CStr(Sheet.Name)
    End Function

    ''' <summary>
    ''' Lists the values of GroupFld in the source sheet (or the demo database) as audit units in
    ''' Grid: one unchecked row per value with its number of records, for the trend, time-series
    ''' and correlation dialogs' group-by choice.
    ''' </summary>
    Friend Sub FillGroupUnits(ByVal Grid As DataGridView, ByVal GroupFld As Object)
        Grid.Rows.Clear()
        If GroupFld Is Nothing Then Exit Sub
        Dim Units As New DataTable
        Try
            Dim Cnn As OleDb.OleDbConnection
            If GlobalVariable1.gREeCAATDemo Then
                Cnn = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
            Else
                Cnn = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & GlobalVariable1.s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
            End If
            Using Cnn
                Dim Adapter As New OleDb.OleDbDataAdapter("select [" & GroupFld.ToString & "], count(*) from [" & GlobalVariable1.tabname & "] group by [" & GroupFld.ToString & "]", Cnn)
                Adapter.Fill(Units)
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
        For Each Unit As DataRow In Units.Rows
            Grid.Rows.Add(False, Unit(0).ToString, Unit(1).ToString)
        Next
    End Sub

    ''' <summary>
    ''' Turns the rows of the active sheet into columns, as chosen in Frm_TransposeRowsToColumns or
    ''' Frm_ColumnarDetails:
    ''' one row per value of GlobalVariable1.TransposeRows2Columns_BaseColumn (per GlobalVariable1.TransposeRows2Columns_GroupBy
    ''' value too, when one was chosen). The criteria columns and numeric columns of that value's
    ''' 1st, 2nd, ... rows, taken in ascending order of GlobalVariable1.TransposeRows2Columns_BaseCol4NumericColumns,
    ''' go side by side as "column_1", "column_2", ... on a new sheet after the result sheet.
    ''' </summary>
    Friend Sub TransposeRowsToColumns()
        Dim Sheet As Object = Globals.ThisAddIn.Application.ActiveSheet
        Dim RowCount As Integer = Sheet.UsedRange.Rows.Count
        Dim ColCount As Integer = Sheet.UsedRange.Columns.Count
        Dim ColumnOf As New Dictionary(Of String, Integer)(StringComparer.OrdinalIgnoreCase)
        For c As Integer = ColCount To 1 Step -1
            ColumnOf(CStr(Sheet.Cells(1, c).Value & "")) = c
        Next
        Dim KeyCols As New List(Of String)
        If GlobalVariable1.TransposeRows2Columns_GroupBy <> Nothing Then KeyCols.Add(GlobalVariable1.TransposeRows2Columns_GroupBy)
        KeyCols.Add(GlobalVariable1.TransposeRows2Columns_BaseColumn)
        Dim SpreadCols As New List(Of String)
        For Each Col As Object In GlobalVariable1.TransposeRows2Columns_Ary_CriteriaToTranspose.ToArray.Concat(GlobalVariable1.TransposeRows2Columns_AryNumericColumnToTranspose.ToArray)
            If ColumnOf.ContainsKey(CStr(Col)) AndAlso Not KeyCols.Contains(CStr(Col)) AndAlso Not SpreadCols.Contains(CStr(Col)) Then SpreadCols.Add(CStr(Col))
        Next
        If SpreadCols.Count = 0 OrElse Not KeyCols.TrueForAll(Function(k) ColumnOf.ContainsKey(k)) Then Exit Sub

        ' Rows of each key, keys in order of first appearance.
        Dim Groups As New Dictionary(Of String, List(Of Integer))
        For r As Integer = 2 To RowCount
            Dim Key As String = String.Join(ChrW(0), KeyCols.Select(Function(k) CStr(Sheet.Cells(r, ColumnOf(k)).Value & "")))
            If Not Groups.ContainsKey(Key) Then Groups(Key) = New List(Of Integer)
            Groups(Key).Add(r)
        Next
        Dim OrderCol As Integer = 0
        If GlobalVariable1.TransposeRows2Columns_BaseCol4NumericColumns <> Nothing AndAlso ColumnOf.ContainsKey(GlobalVariable1.TransposeRows2Columns_BaseCol4NumericColumns) Then
            OrderCol = ColumnOf(GlobalVariable1.TransposeRows2Columns_BaseCol4NumericColumns)
        End If
        Dim MaxRows As Integer = 0
        For Each Rows As List(Of Integer) In Groups.Values
            If OrderCol > 0 Then Rows.Sort(Function(a, b) Val(Sheet.Cells(a, OrderCol).Value & "").CompareTo(Val(Sheet.Cells(b, OrderCol).Value & "")))
            MaxRows = Math.Max(MaxRows, Rows.Count)
        Next

        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(After:=Sheet)
        Dim Result As Object = Globals.ThisAddIn.Application.ActiveSheet
        Try
            Result.Name = GlobalVariable1.ListOfSheetNames("Transposed_" & Sheet.Name)
        Catch ex As Exception
        End Try
        Dim OutCol As Integer = 0
        For Each k As String In KeyCols
            OutCol += 1
            Result.Cells(1, OutCol).Value = k
        Next
        For n As Integer = 1 To MaxRows
            For Each Col As String In SpreadCols
                OutCol += 1
                Result.Cells(1, OutCol).Value = Col & "_" & n
            Next
        Next
        Dim OutRow As Integer = 1
        For Each Rows As List(Of Integer) In Groups.Values
            OutRow += 1
            OutCol = 0
            For Each k As String In KeyCols
                OutCol += 1
                Result.Cells(OutRow, OutCol).Value = Sheet.Cells(Rows(0), ColumnOf(k)).Value
            Next
            For Each r As Integer In Rows
                For Each Col As String In SpreadCols
                    OutCol += 1
                    Result.Cells(OutRow, OutCol).Value = Sheet.Cells(r, ColumnOf(Col)).Value
                Next
            Next
        Next
        Result.Rows(1).Font.Bold = True
        Result.Columns.AutoFit()
        Result.Range("A1").Select()
    End Sub

    ''' <summary>
    ''' Adds a worksheet after the active one, names it SheetName (made unique by
    ''' ListOfSheetNames) and writes Table there: bold column names in row 1, the rows below.
    ''' Returns the sheet's name.
    ''' </summary>
    Friend Function TableToNewSheet(ByVal Table As DataTable, ByVal SheetName As String) As String
        Dim App As Object = Globals.ThisAddIn.Application
        App.ActiveWorkbook.Worksheets.Add(After:=App.ActiveSheet)
        Dim Sheet As Object = App.ActiveSheet
        Try
            Sheet.Name = GlobalVariable1.ListOfSheetNames(SheetName)
        Catch ex As Exception
        End Try
        For c As Integer = 0 To Table.Columns.Count - 1
            Sheet.Cells(1, c + 1).Value = Table.Columns(c).ColumnName
            For r As Integer = 0 To Table.Rows.Count - 1
                Dim Value As Object = Table.Rows(r)(c)
                Sheet.Cells(r + 2, c + 1).Value = If(IsDBNull(Value), Nothing, Value)
            Next
        Next
        Sheet.Rows(1).Font.Bold = True
        Sheet.Columns.AutoFit()
        Return CStr(Sheet.Name)
    End Function

End Module

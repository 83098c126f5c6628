' Option Compare Text makes every string comparison in the class case-insensitive, including the
' chart-type Select Case. The class is a dialog in an Excel add-in that builds a chart from two
' chosen columns of the sheet that was active when the dialog opened. On load it fills both axis
' lists from one of two global field lists and fills the chart-type list with display names. On
' OK, getXYAxis finds each chosen header in row 1 of that sheet and adds a sheet named after the
' pair. It then copies the source data into that sheet through PasteRangeinNewSheet and returns
' the union of the two source columns. The click handler then places a chart on the new sheet,
' maps the display name to an Excel chart type, and sets the title and position. The fields
' FirstSName, sheetname and TitleName carry state between these steps, so Load must run before OK,
' and getXYAxis must run before anything reads sheetname.
Option Compare Text

Imports Microsoft.Office.Interop

Public Class Charts
    Private rng As Excel.Range
    ''' <summary>
    ''' Holds the chart-type display name chosen in the list, compared against the Case labels in
    ''' btn_ok_Click.
    ''' </summary>
    Private chrtType As String
    Private xAxis As String
    Private yAxis As String
    ''' <summary>
    ''' Name of the sheet that getXYAxis creates; PasteRangeinNewSheet and btn_ok_Click both address
    ''' that sheet by this name.
    ''' </summary>
    Dim sheetname As String = Nothing
    ''' <summary>
    ''' Chart title, built by getXYAxis as "&lt;x&gt; &amp; &lt;y&gt;".
    ''' </summary>
    Dim TitleName As String
    ''' <summary>
    ''' Name of the sheet that was active when the dialog loaded; it is the data source for the
    ''' headers and for the copy.
    ''' </summary>
    Dim FirstSName As String
    Dim optAll As Boolean
    Private Sub Charts_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Every mode except the BI mode sets the same "Charts" quick tip.
        If eCAAT_BI_SelectState = True Then
            GlobalVariable1.QuickTip = "General"
        ElseIf eCAAT_TS_SelectState = True Then
            GlobalVariable1.QuickTip = "Charts"
        ElseIf SCAAT_SelectState = True Then
            GlobalVariable1.QuickTip = "Charts"
        Else
            GlobalVariable1.QuickTip = "Charts"
        End If
        Try
            ' Captured at load so that later steps still read the original sheet after a new sheet
            ' has been added and activated.
            FirstSName = objExcel.ActiveSheet.Name
            ' Field source: if both lists have the same count, or the all-fields list is empty,
            ' the ordered fields are used; otherwise all fields are used. For example, 5 fields in
            ' all and 3 in order lists the 5 fields.
            If gCFAllFields.Count = gCFOrderFields.Count Then
                For i = 0 To gCFOrderFields.Count - 1
                    cb_xAxis.Items.Add(gCFOrderFields(i))
                    cb_yAxis.Items.Add(gCFOrderFields(i))
                Next
            Else
                If gCFAllFields.Count = 0 Then
                    For i = 0 To gCFOrderFields.Count - 1
                        cb_xAxis.Items.Add(gCFOrderFields(i))
                        cb_yAxis.Items.Add(gCFOrderFields(i))
                    Next
                Else
                    For i = 0 To gCFAllFields.Count - 1
                        cb_xAxis.Items.Add(gCFAllFields(i))
                        cb_yAxis.Items.Add(gCFAllFields(i))
                    Next
                End If
            End If
            ' AddchartTypes also selects the first type, so the chart list always has a selection.
            AddchartTypes()
            ' Both axis lists hold the same items, so indexes 0 and 1 give the two axes different
            ' default columns.
            cb_xAxis.SelectedIndex = 0
            ' With fewer than two fields this throws, and the empty Catch then leaves the axis
            ' lists without a full selection.
            cb_yAxis.SelectedIndex = 1
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Each string here must equal a Case label in btn_ok_Click, ignoring case. A name with no
    ''' matching Case leaves the chart at the type Excel gave it when the chart was created.
    ''' </summary>
    Protected Sub AddchartTypes()
        cb_ChartType.Items.Add("Clustered Column Chart")
        cb_ChartType.Items.Add("3D Clustered Column")
        cb_ChartType.Items.Add("Stacked Column")
        cb_ChartType.Items.Add("3D Stacked Column")
        cb_ChartType.Items.Add("100% Stacked Column")
        cb_ChartType.Items.Add("3D 100% Stacked Column")
        cb_ChartType.Items.Add("3D Column Chart")
        cb_ChartType.Items.Add("Clustered Bar Chart")
        cb_ChartType.Items.Add("3D Clustered Bar Chart")
        cb_ChartType.Items.Add("Stacked Bar")
        cb_ChartType.Items.Add("3D Stacked Bar")
        cb_ChartType.Items.Add("100% Stacked Bar")
        cb_ChartType.Items.Add("3D 100% Stacked Bar")
        cb_ChartType.Items.Add("Line")
        cb_ChartType.Items.Add("Stacked Line")
        cb_ChartType.Items.Add("100% Stacked Line")
        cb_ChartType.Items.Add("Line with Markers")
        cb_ChartType.Items.Add("Stacked Line with Markers")
        cb_ChartType.Items.Add("100% Stacked Line with Marker")
        cb_ChartType.Items.Add("3D Line")
        cb_ChartType.Items.Add("Area")
        cb_ChartType.Items.Add("Stacked Area")
        cb_ChartType.Items.Add("100% Stacked Area")
        cb_ChartType.Items.Add("3D Area")
        cb_ChartType.Items.Add("3D Stacked Area")
        cb_ChartType.Items.Add("3D 100% Stacked Area")
        cb_ChartType.Items.Add("Clustered Cylinder")
        cb_ChartType.Items.Add("Stacked Cylinder")
        cb_ChartType.Items.Add("100% Stacked Cylinder")
        cb_ChartType.Items.Add("3D cylinder")
        cb_ChartType.Items.Add("Clustered Cone")
        cb_ChartType.Items.Add("Stacked Cone")
        cb_ChartType.Items.Add("100 % Stacked Cone")
        cb_ChartType.Items.Add("3D Cone")
        cb_ChartType.Items.Add("Clustered Pyramid")
        cb_ChartType.Items.Add("Stacked Pyramid")
        cb_ChartType.Items.Add("100% Stacked Pyramid")
        cb_ChartType.Items.Add("3d Pyramid")
        cb_ChartType.Items.Add("Pie")
        cb_ChartType.Items.Add("3D Pie")
        cb_ChartType.Items.Add("Pie of Pie")
        cb_ChartType.Items.Add("Exploded Pie")
        cb_ChartType.Items.Add("3D Exploded Pie")
        cb_ChartType.Items.Add("Bar of Pie")
        cb_ChartType.Items.Add("Clustered Horizontal Cylinder")
        cb_ChartType.Items.Add("Stacked Horizontal Cylinder")
        cb_ChartType.Items.Add("100% Stacked Horizontal Cylinder")
        cb_ChartType.Items.Add("Clustered Horizontal Cone")
        cb_ChartType.Items.Add("Stacked Horizontal Cone")
        cb_ChartType.Items.Add("100% Stacked Horizontal Cone")
        cb_ChartType.Items.Add("Clustered Horizontal Pyramid")
        cb_ChartType.Items.Add("Stacked Horizontal Pyramid")
        cb_ChartType.Items.Add("100% Stacked Horizontal Pyramid")

        cb_ChartType.Items.Add("Doughnut")
        cb_ChartType.Items.Add("Exploded Doughnut")
        cb_ChartType.Items.Add("Bubble")
        cb_ChartType.Items.Add("3D Bubble")
        cb_ChartType.Items.Add("Radar")
        cb_ChartType.Items.Add("Radar with Markers")
        cb_ChartType.Items.Add("Filled Radar")

        cb_ChartType.Items.Add("Scatter with Markers")
        cb_ChartType.Items.Add("Scatter with Smooth lines and Markers")
        cb_ChartType.Items.Add("Scatter with Smooth lines")
        cb_ChartType.Items.Add("Scatter with Straight lines and markers")
        cb_ChartType.Items.Add("Scatter with Straight lines")

        ' A default selection keeps SelectedItem from being Nothing when OK reads it.
        cb_ChartType.SelectedIndex = 0
    End Sub
    ''' <summary>
    ''' Any failure is reported in a message, and the dialog always closes at the end.
    ''' </summary>
    Private Sub btn_ok_Click(sender As Object, e As EventArgs) Handles btn_ok.Click
        Try
            chrtType = cb_ChartType.SelectedItem.ToString()
            ' getXYAxis creates and names the target sheet and sets sheetname and TitleName, so it
            ' must run before any line below that uses them.
            Dim rng As Excel.Range = getXYAxis(FirstSName)
            Dim objShts As Excel.Sheets = Globals.ThisAddIn.Application.Worksheets
            ' The new sheet is activated so that the chart is created and shown there.
            objShts(sheetname).Activate()
            Dim chartxl As Excel.ChartObjects = objShts(sheetname).ChartObjects
            ' Arguments are left, top, width and height in points, giving a 300 by 250 chart. The
            ' position is replaced at the end of this method.
            Dim chtObj As Excel.ChartObject = chartxl.Add(10, 80, 300, 250)
            Dim obj As Excel.Chart = chtObj.Chart
            Try
                ' If SetSourceData fails, the error is swallowed, and the chart keeps whatever
                ' data Excel gave it while the type, title and position are still applied.
                obj.SetSourceData(Source:=rng)
            Catch ex As Exception
            End Try
            ' There is no Case Else, so an unmatched name keeps the current chart type. Because of
            ' Option Compare Text, labels such as "3D cylinder" and "3d Pyramid" also match other
            ' capitalisations.
            Select Case chrtType
                Case "Pie"
                    obj.ChartType = Excel.XlChartType.xlPie
                Case "Line"
                    obj.ChartType = Excel.XlChartType.xlLine
                Case "Doughnut"
                    obj.ChartType = Excel.XlChartType.xlDoughnut
                Case "Bubble"
                    obj.ChartType = Excel.XlChartType.xlBubble

                Case "Clustered Column Chart"
                    obj.ChartType = Excel.XlChartType.xlColumnClustered

                Case "Clustered Bar Chart"
                    obj.ChartType = Excel.XlChartType.xlBarClustered

                Case "3D Clustered Bar Chart"
                    obj.ChartType = Excel.XlChartType.xl3DBarClustered

                Case "3D Column Chart"
                    obj.ChartType = Excel.XlChartType.xl3DColumn

                Case "Stacked Column"
                    obj.ChartType = Excel.XlChartType.xlColumnStacked

                Case "100% Stacked Column"
                    obj.ChartType = Excel.XlChartType.xlColumnStacked100

                Case "3D Clustered Column"
                    obj.ChartType = Excel.XlChartType.xl3DColumnClustered

                Case "3D Stacked Column"
                    obj.ChartType = Excel.XlChartType.xl3DColumnStacked

                Case "3D 100% Stacked Column"
                    obj.ChartType = Excel.XlChartType.xl3DColumnStacked100

                Case "Stacked Bar"
                    obj.ChartType = Excel.XlChartType.xlBarStacked

                Case "100% Stacked Bar"
                    obj.ChartType = Excel.XlChartType.xlBarStacked100

                Case "3D Stacked Bar"
                    obj.ChartType = Excel.XlChartType.xl3DBarStacked

                Case "3D 100% Stacked Bar"
                    obj.ChartType = Excel.XlChartType.xl3DBarStacked100

                Case "Stacked Line"
                    obj.ChartType = Excel.XlChartType.xlLineStacked

                Case "100% Stacked Line"
                    obj.ChartType = Excel.XlChartType.xlLineStacked100

                Case "Line with Markers"
                    obj.ChartType = Excel.XlChartType.xlLineMarkers

                Case "Stacked Line with Markers"
                    obj.ChartType = Excel.XlChartType.xlLineMarkersStacked

                Case "100% Stacked Line with Marker"
                    obj.ChartType = Excel.XlChartType.xlLineMarkersStacked100

                Case "3D Line"
                    obj.ChartType = Excel.XlChartType.xl3DLine

                Case "Area"
                    obj.ChartType = Excel.XlChartType.xlArea

                Case "Stacked Area"
                    obj.ChartType = Excel.XlChartType.xlAreaStacked

                Case "100% Stacked Area"
                    obj.ChartType = Excel.XlChartType.xlAreaStacked100

                Case "3D Area"
                    obj.ChartType = Excel.XlChartType.xl3DArea

                Case "3D Stacked Area"
                    obj.ChartType = Excel.XlChartType.xl3DAreaStacked

                Case "3D 100% Stacked Area"
                    obj.ChartType = Excel.XlChartType.xl3DAreaStacked100

                Case "3D Pie"
                    obj.ChartType = Excel.XlChartType.xl3DPie


                Case "Clustered Cylinder"
                    obj.ChartType = Excel.XlChartType.xlCylinderColClustered

                Case "Stacked Cylinder"
                    obj.ChartType = Excel.XlChartType.xlCylinderColStacked

                Case "100% Stacked Cylinder"
                    obj.ChartType = Excel.XlChartType.xlCylinderColStacked100

                Case "3D cylinder"
                    obj.ChartType = Excel.XlChartType.xlCylinderCol

                Case "Clustered Cone"
                    obj.ChartType = Excel.XlChartType.xlConeColClustered

                Case "Stacked Cone"
                    obj.ChartType = Excel.XlChartType.xlConeColStacked

                Case "100 % Stacked Cone"
                    obj.ChartType = Excel.XlChartType.xlConeColStacked100

                Case "3D Cone"
                    obj.ChartType = Excel.XlChartType.xlConeCol

                Case "Clustered Pyramid"
                    obj.ChartType = Excel.XlChartType.xlPyramidColClustered

                Case "Stacked Pyramid"
                    obj.ChartType = Excel.XlChartType.xlPyramidColStacked

                Case "100% Stacked Pyramid"
                    obj.ChartType = Excel.XlChartType.xlPyramidColStacked100

                Case "3d Pyramid"
                    obj.ChartType = Excel.XlChartType.xlPyramidCol

                Case "Pie of Pie"
                    obj.ChartType = Excel.XlChartType.xlPieOfPie

                Case "Exploded Pie"
                    obj.ChartType = Excel.XlChartType.xlPieExploded

                Case "3D Exploded Pie"
                    obj.ChartType = Excel.XlChartType.xl3DPieExploded

                Case "Bar of Pie"
                    obj.ChartType = Excel.XlChartType.xlBarOfPie

                Case "Clustered Horizontal Cylinder"
                    obj.ChartType = Excel.XlChartType.xlCylinderBarClustered

                Case "Stacked Horizontal Cylinder"
                    obj.ChartType = Excel.XlChartType.xlCylinderBarStacked

                Case "100% Stacked Horizontal Cylinder"
                    obj.ChartType = Excel.XlChartType.xlCylinderBarStacked100

                Case "Clustered Horizontal Cone"
                    obj.ChartType = Excel.XlChartType.xlConeBarClustered

                Case "Stacked Horizontal Cone"
                    obj.ChartType = Excel.XlChartType.xlConeBarStacked

                Case "100% Stacked Horizontal Cone"
                    obj.ChartType = Excel.XlChartType.xlConeBarStacked100

                Case "Clustered Horizontal Pyramid"
                    obj.ChartType = Excel.XlChartType.xlPyramidBarClustered

                Case "Stacked Horizontal Pyramid"
                    obj.ChartType = Excel.XlChartType.xlPyramidBarStacked

                Case "100% Stacked Horizontal Pyramid"
                    obj.ChartType = Excel.XlChartType.xlPyramidBarStacked100

                Case "Exploded Doughnut"
                    obj.ChartType = Excel.XlChartType.xlDoughnutExploded

                Case "3D Bubble"
                    obj.ChartType = Excel.XlChartType.xlBubble3DEffect

                Case "Radar"
                    obj.ChartType = Excel.XlChartType.xlRadar

                Case "Radar with Markers"
                    obj.ChartType = Excel.XlChartType.xlRadarMarkers

                Case "Filled Radar"
                    obj.ChartType = Excel.XlChartType.xlRadarFilled

                Case "Scatter with Markers"
                    obj.ChartType = Excel.XlChartType.xlXYScatter

                Case "Scatter with Smooth lines and Markers"
                    obj.ChartType = Excel.XlChartType.xlXYScatterSmooth

                Case "Scatter with Smooth lines"
                    obj.ChartType = Excel.XlChartType.xlXYScatterSmoothNoMarkers

                Case "Scatter with Straight lines and markers"
                    obj.ChartType = Excel.XlChartType.xlXYScatterLines

                Case "Scatter with Straight lines"
                    obj.ChartType = Excel.XlChartType.xlXYScatterLinesNoMarkers
            End Select

            ' The title element is switched on first so that ChartTitle exists before its text is
            ' set.
            obj.SetElement(Microsoft.Office.Core.MsoChartElementType.msoElementChartTitleAboveChart)

            obj.ChartTitle.Text = TitleName

            ' The chart just added has its corner moved to column 8, row 6.
            chtObj.Left = objShts(sheetname).Columns(8).Left
            chtObj.Top = objShts(sheetname).Rows(6).Top
        Catch ex As Exception
            ' Any failure from the steps above is shown as its message. Steps already done, such
            ' as the added sheet, stay in place.
            MessageBox.Show(ex.Message)
        End Try
        ' Closing sits outside the Try, so it runs after both success and failure.
        Me.Close()
    End Sub

    ''' <summary>
    ''' The argument is the source sheet name. The function builds the new sheet and returns the
    ''' source range for the chart.
    ''' </summary>
    Protected Function getXYAxis(ByVal sheet As String) As Excel.Range
        xAxis = cb_xAxis.SelectedItem.ToString()
        yAxis = cb_yAxis.SelectedItem.ToString()
        ' Match with type 0 is an exact match against header row 1 and returns a 1-based position,
        ' which is the column number. A header that is not found makes Match throw before any
        ' sheet is added.
        Dim XAxisColNo = Globals.ThisAddIn.Application.WorksheetFunction.Match(xAxis, Globals.ThisAddIn.Application.Sheets(sheet).Rows(1), 0)
        Dim yAxisColNo = Globals.ThisAddIn.Application.WorksheetFunction.Match(yAxis, Globals.ThisAddIn.Application.Sheets(sheet).Rows(1), 0)
        ' Example: x "Region" and y "Sales" give the title "Region & Sales" and the sheet name
        ' "Region_Sales".
        TitleName = xAxis & " & " & yAxis
        sheetname = xAxis & "_" & yAxis

        ' Excel sheet names are limited to 31 characters. Example: a 20-character x name and a
        ' 15-character y name make 36 characters, so only the y name is used.
        If Len(sheetname) > 31 Then
            sheetname = yAxis
        End If
        ' Sheets.Add places the new sheet before the source sheet and makes it active, which is
        ' why the rename below goes through ActiveSheet.
        Globals.ThisAddIn.Application.Sheets.Add(Before:=Globals.ThisAddIn.Application.Sheets(sheet))
        Try
            ' If renaming fails, for instance because a sheet with that name already exists, the
            ' Catch builds another name.
            sheetname = CleanSheetName(sheetname)
            Globals.ThisAddIn.Application.ActiveSheet.Name = sheetname
        Catch
            ' The fallback keeps 28 characters and appends "_" and the current second (0 to 59),
            ' such as "Region_Sales_42", so the result stays within 31 characters.
            sheetname = CleanSheetName(Strings.Left(sheetname, 28) & "_" & Now.Second)
            Globals.ThisAddIn.Application.ActiveSheet.Name = sheetname
        End Try

        ' Called with FirstSName, which equals the sheet argument in the only call shown. It
        ' pastes into the sheet named by sheetname, so it needs the rename above to have finished.
        PasteRangeinNewSheet(FirstSName)
        ' The source sheet is selected again so that ActiveSheet and the unqualified Cells below
        ' refer to it. The chart's source range therefore lives on the source sheet, not on the
        ' copy.
        Globals.ThisAddIn.Application.Worksheets.Item(sheet).Select()
        ' The row count of the used range serves as the last row, so each column range runs from
        ' header row 1 down that many rows.
        Dim LastRow = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count
        Dim op = Globals.ThisAddIn.Application.Worksheets.Item(sheet).Select
        Dim xAxisRange = Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Cells(1, XAxisColNo), Globals.ThisAddIn.Application.Cells(LastRow, XAxisColNo))
        Dim yAxisRange = Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Cells(1, yAxisColNo), Globals.ThisAddIn.Application.Cells(LastRow, yAxisColNo))
        ' Union joins the two columns into one range, even when they are not next to each other,
        ' and this range is handed to SetSourceData.
        Dim rng As Excel.Range = Globals.ThisAddIn.Application.Union(xAxisRange, yAxisRange)
        op = Nothing
        Return rng
    End Function

    ''' <summary>
    ''' Each character that Excel forbids in sheet names is replaced with an underscore, and the
    ''' result is cut to 31 characters. Example: "A/B:C" becomes "A_B_C".
    ''' </summary>
    Private Function CleanSheetName(ByVal name As String) As String
        For Each c As Char In "\/?*[]:"
            name = name.Replace(c, "_"c)
        Next
        If name.Length > 31 Then name = name.Substring(0, 31)
        Return name
    End Function

    Private Sub btn_Cancel_Click(sender As Object, e As EventArgs) Handles btn_Cancel.Click
        Try
            Me.Close()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Alerts and screen updating are turned off during the copy and restored at the end of the
    ''' method.
    ''' </summary>
    Protected Sub PasteRangeinNewSheet(sheet As String)
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        ' The used range of the sheet named by the argument is copied to the clipboard.
        Dim used_range As Excel.Range = Globals.ThisAddIn.Application.Sheets(sheet).UsedRange
        used_range.Copy()
        ' The target sheet is looked up through the sheetname field, not through a parameter.
        Globals.ThisAddIn.Application.Sheets(sheetname).Select()
        ' PasteSpecial with no arguments pastes everything at A1 of the selected sheet.
        Globals.ThisAddIn.Application.Cells(1, 1).PasteSpecial()

        ' Columns is unqualified here, so it resizes the columns of the active sheet, which is the
        ' new sheet.
        Globals.ThisAddIn.Application.Columns.AutoFit()
        ' Selecting A1 leaves a single-cell selection instead of the pasted block.
        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select()
        ' Clears copy mode, which removes the copy outline around the source range.
        Globals.ThisAddIn.Application.CutCopyMode = False
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    ''' <summary>
    ''' The SCAAT flag is checked first and wins over the eCAAT flags. Every branch opens the same
    ''' "Charts.html" topic, each in a different help file.
    ''' </summary>
    Private Sub Btn_Help_Click(sender As Object, e As EventArgs) Handles Btn_Help.Click
        If SCAAT_SelectState = True Then
            Help.ShowHelp(Me, sCAAT_gReHelpFile, HelpNavigator.Topic, "Charts.html")
        Else
            If eCAAT_BI_SelectState = True Then
                Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "Charts.html")
            ElseIf eCAAT_TS_SelectState = True Then
                Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "Charts.html")
            Else
                Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "Charts.html")
            End If
        End If
    End Sub

    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        ' The tip form is shown modally and then disposed here, because a form shown with
        ' ShowDialog is not disposed when it closes.
        Dim objFrm_QuickTip As New Frm_TipOftheDay
        objFrm_QuickTip.ShowDialog()
        objFrm_QuickTip.Dispose()
    End Sub
End Class

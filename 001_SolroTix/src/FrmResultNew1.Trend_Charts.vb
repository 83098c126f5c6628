' Fits a least-squares line to the actual values in Xaxsis and Yaxsis, extends it into an optional
' forecast and draws the result in Chart2, with a grid and an error figure. Trend builds the sums,
' SlopeVal, Intercept and TrendList, calls ForeCast when a forecast length is set, and sets
' lblMapVal from MAPE. Either ChartInitialize_Ref or ChartInitialize_Trend then rebuilds Chart2
' from those fields and fills x and y, which FillDgView reads. All state is shared through form
' fields, so the order Trend, then a chart method, then FillDgView matters. Blank values are
' tested as empty strings and count as 0, except in MAPE, which handles them per row.
Option Compare Text
Imports System.Drawing.Drawing2D
Imports iTextSharp.text.pdf
Partial Public Class FrmResultNew1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Plots actual values (Series1), the trend line, the reference series (series3) and an
    ''' optional forecast. It reads TrendList, SlopeVal, Intercept and the forecast lists, so Trend
    ''' must run first. Any exception ends the setup with a message and leaves the chart partly built.
    ''' </summary>
    Private Sub ChartInitialize_Ref()
        Try

            ' Serieslist is rebuilt in step with Chart2.Series, so afterwards it names exactly the
            ' series that exist; the forecast name is appended only when that series is added
            ' below.
            Serieslist.Clear()
            Chart2.Legends.Clear()
            Chart2.Series.Clear()

            Dim GLegend As New DataVisualization.Charting.Legend
            Dim Gseries As New DataVisualization.Charting.Series
            Dim Gseries1 As New DataVisualization.Charting.Series
            Dim Gseries2 As New DataVisualization.Charting.Series

            GLegend.BackColor = Color.Transparent
            GLegend.Enabled = False
            GLegend.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Bold)
            GLegend.IsTextAutoFit = True
            GLegend.Name = "Default"
            Chart2.Legends.Add(GLegend)
            Gseries.BorderColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
            Gseries.ChartArea = "ChartArea1"
            Gseries.Color = System.Drawing.Color.DarkBlue
            Gseries.Legend = "Default"
            Gseries.Name = "Series1"
            Gseries1.ChartArea = "ChartArea1"
            Gseries1.Name = "TrendLine"
            Chart2.Series.Add(Gseries)
            Serieslist.Add("Series1")
            Chart2.Series.Add("TrendLine")
            Serieslist.Add("TrendLine")
            Gseries2.ChartArea = "ChartArea1"
            Gseries2.Name = "series3"
            Chart2.Series.Add(Gseries2)
            Serieslist.Add("series3")
            Dim i As Integer
            Dim j As Integer
            Dim pointval As Double

            x.Clear()
            y.Clear()

            Dim Markerval As Int16


            ' The x list is sized by Yaxsis rather than Xaxsis, so x and y always have the same
            ' length when they are bound together.
            For i = 0 To Yaxsis.Count - 1
                x.Add(Xaxsis(i))
            Next
            For j = 0 To Yaxsis.Count - 1
                If Yaxsis(j).ToString = Nothing Then
                    pointval = 0
                Else
                    ' The string form is converted to Double by late binding. Math.Round to 0
                    ' decimals then uses banker's rounding, so 12.5 plots as 12 and 13.5 as 14.
                    pointval = Yaxsis(j).ToString()
                    pointval = Math.Round(pointval, 0)
                End If
                y.Add(pointval)
            Next

            Chart2.Series("Series1").IsValueShownAsLabel = True
            Chart2.Series("Series1").Item("LabelStyle") = "Center"
            Markerval = 6
            Chart2.Series("Series1").MarkerSize = Markerval
            Chart2.Series("Series1").MarkerStyle = DataVisualization.Charting.MarkerStyle.Square
            Chart2.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Line
            Chart2.Series(0).BorderWidth = 5

            Chart2.Series("Series1").Points.DataBindXY(x, y)
            Dim ps As New ArrayList()
            ' Trend values are rounded to 2 decimals here, while ChartInitialize_Trend rounds them
            ' to whole numbers, so a fitted 9.5 is labelled 9.5 on this chart and 10 on the other.
            For i = 0 To TrendList.Count - 1
                If TrendList(i).ToString = Nothing Then
                    pointval = 0
                Else
                    pointval = TrendList(i).ToString()
                    pointval = Math.Round(pointval, 2)
                End If
                ps.Add(pointval)
            Next
            Chart2.Series("TrendLine").ChartType = DataVisualization.Charting.SeriesChartType.Line
            Chart2.Series("TrendLine").IsValueShownAsLabel = True
            Chart2.Series("TrendLine").Item("LabelStyle") = "Center"
            Chart2.Series("TrendLine").MarkerSize = Markerval
            Chart2.Series("TrendLine").MarkerStyle = DataVisualization.Charting.MarkerStyle.Square
            Chart2.Series("TrendLine").BorderWidth = 3
            Chart2.Series("TrendLine").Color = Color.Red
            Chart2.Series("TrendLine").Points.DataBindXY(x, ps)
            ' Ref is a form field and is emptied before it is refilled, so repeated calls do not
            ' append to earlier reference values.
            Ref.Clear()
            ' A bad reference value plots as 0, like a blank one, and the rest of the chart is
            ' still drawn.
            Try
                For j = 0 To RefListTrend.Count - 1
                    If RefListTrend(j).ToString = Nothing Then
                        pointval = 0
                    Else
                        ' Only the inner handler deals with a single value; any other failure
                        ' reaches the outer handler, which stops the loop and leaves Ref with the
                        ' values added so far.
                        Try
                            pointval = RefListTrend(j).ToString()
                        Catch
                            pointval = 0
                        End Try

                        pointval = Math.Round(pointval, 0)
                    End If
                    Ref.Add(pointval)
                Next
            Catch ex As Exception

            End Try
            Chart2.Series("series3").ChartType = DataVisualization.Charting.SeriesChartType.Line
            Chart2.Series("series3").IsValueShownAsLabel = True
            Chart2.Series("series3").Item("LabelStyle") = "Center"
            Chart2.Series("series3").MarkerSize = Markerval
            Chart2.Series("series3").MarkerStyle = DataVisualization.Charting.MarkerStyle.Square
            Chart2.Series("series3").BorderWidth = 3
            Chart2.Series("series3").Color = Color.Green
            ' The reference series is plotted against the same x periods as the actual values, one
            ' point per Ref entry.
            Chart2.Series("series3").Points.DataBindXY(x, Ref)
            ' For a numeric MaxForecast, comparing with Nothing means comparing with 0, so this
            ' series is added only when a forecast length is set. It draws the lists that ForeCast
            ' filled during Trend.
            If MaxForecast <> Nothing Then

                Dim Gseries3 As New DataVisualization.Charting.Series
                Gseries3.ChartArea = "ChartArea1"
                Gseries3.Name = "ForeCast"
                Chart2.Series.Add("ForeCast")
                Serieslist.Add("ForeCast")
                Chart2.Series("ForeCast").ChartType = DataVisualization.Charting.SeriesChartType.Line
                Chart2.Series("ForeCast").IsValueShownAsLabel = True
                Chart2.Series("ForeCast").Item("LabelStyle") = "Center"
                Chart2.Series("ForeCast").MarkerSize = Markerval
                Chart2.Series("ForeCast").MarkerStyle = DataVisualization.Charting.MarkerStyle.Square
                Chart2.Series("ForeCast").BorderWidth = 3
                Chart2.Series("ForeCast").Color = Color.LightBlue
                ' The forecast x values begin after the last actual period (see ForeCast), so this
                ' line continues to the right of the data.
                Chart2.Series("ForeCast").Points.DataBindXY(ForeCastXaxsis, ForeCastYaxsis)
            End If

            ' Option Compare Text makes these checks case-insensitive. Any other GFName leaves the
            ' labels untouched, so after Trend, Label6 and Label7 stay empty.
            If GFName = "Time" Then
                lblTrendFiles.Text = "Time Series Field"
                Label6.Text = gReFirstFld
                lblTrendModel.Visible = False
                Label7.Visible = False
                Label9.Visible = False
                lblRefField.Visible = False
            ElseIf GFName = "Trend" Then
                Label6.Text = gReFirstFld
                lblTrendModel.Visible = True
                Label7.Visible = True
                ' A negative slope is detected from its text, and the intercept is then written
                ' first. Intercept 10 with slope -2.5 gives "10 + -2.5 * t", while slope 3.5 with
                ' intercept 6 gives "3.5 * t + 6".
                If SlopeVal.ToString.Contains("-") = True Then
                    Label7.Text = Math.Round(Intercept, 2) & " + " & Math.Round(SlopeVal, 2) & " * t"
                Else
                    Label7.Text = Math.Round(SlopeVal, 2) & " * t + " & Math.Round(Intercept, 2)
                End If

                Label9.Visible = True
                lblRefField.Visible = True
                ' Only this chart shows the second field name; ChartInitialize_Trend hides these
                ' labels in the same mode.
                Label9.Text = gReSecFld
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Fits y = Intercept + SlopeVal * t, fills TrendList and shows the fit error; the sums are
    ''' reset first, so it can be re-run after the data change. Example with x 1, 2, 3, y 10, 12, 17
    ''' and CountNo 3: the sums are 6, 14, 39 and 85, the slope is (3*85 - 6*39) / (3*14 - 6*6) = 21
    ''' / 6 = 3.5, and the intercept is (39 - 3.5*6) / 3 = 6.
    ''' </summary>
    Private Sub Trend()

        xAxsisSum = 0
        xxSum = 0
        yAxsisSum = 0
        xySum = 0
        ' A non-numeric value throws here. The sums then hold only the rows before it, the slope
        ' is still computed from them, and a message shows the error. Only the x of a row read
        ' counts: the trend and time series dialogs give Xaxsis one period more than rows.
        Try
            Dim rowIdx As Integer
            Dim i As Double
            For rowIdx = 0 To Yaxsis.Count - 1
                i = CDbl(Xaxsis(rowIdx))
                ' Each running sum is rounded to 2 decimals after every addition, so fractional
                ' data can give a fit that differs slightly from one computed at full precision.
                xAxsisSum = Math.Round(xAxsisSum + i, 2)
                i = CDbl(Xaxsis(rowIdx) * Xaxsis(rowIdx))
                xxSum = Math.Round(xxSum + i, 2)

                ' A blank y adds 0 to the y and xy sums, but its x still enters the x sums, so the
                ' row pulls the line toward 0 instead of being skipped.
                If Yaxsis(rowIdx).ToString = Nothing Then
                    i = 0
                    yAxsisSum = Math.Round(yAxsisSum + i, 2)
                    i = CDbl(0)
                    xySum = Math.Round(xySum + i, 2)
                Else
                    i = CDbl(Yaxsis(rowIdx))

                    yAxsisSum = Math.Round(yAxsisSum + i, 2)
                    i = CDbl(Xaxsis(rowIdx) * Yaxsis(rowIdx))
                    xySum = Math.Round(xySum + i, 2)
                End If
            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

        Dim NumSlope As Double
        Dim NumIntercep As Double

        ' CountNo is used as n and must equal the number of rows. When all x are equal or n is
        ' below 2, the denominator is 0, and the slope is then taken as 0.
        NumSlope = (CountNo * xySum) - (xAxsisSum * yAxsisSum)
        NumSlope = Math.Round(NumSlope, 2)
        NumIntercep = (CountNo * xxSum) - (xAxsisSum * xAxsisSum)
        NumIntercep = Math.Round(NumIntercep, 2)
        'Calculating SlopeVal of Trend Line
        If NumIntercep = 0 Then
            SlopeVal = 0
        Else
            SlopeVal = (NumSlope / NumIntercep)
        End If
        ' The slope is rounded before the intercept is derived from it, so the intercept is
        ' consistent with the 2-decimal slope shown in Label7.
        SlopeVal = Math.Round(SlopeVal, 2)

        'Calculating Intercept of Trend Line
        Dim InterceplastVal As Double
        InterceplastVal = yAxsisSum - (SlopeVal * xAxsisSum)
        Intercept = (InterceplastVal / CountNo)
        Intercept = Math.Round(Intercept, 2)
        TrendList.Clear()

        ' TrendList starts at t = 1 and each entry adds one slope, so entry p equals Intercept +
        ' SlopeVal * (p + 1) whatever the Xaxsis values are; it lies on the fitted line only when
        ' the periods run 1, 2, 3 and so on. With the example above this gives 9.5, 13, 16.5, and
        ' a CountNo of 1 leaves a single entry.
        Dim k As Double = Math.Round(SlopeVal + Intercept, 2)
        TrendList.Add(k)

        For p As Long = 1 To CountNo - 1
            Dim m As Object = TrendList(p - 1)
            ' Each value is rounded to 2 decimals before the next slope is added. Example
            ' with slope 2.5 and intercept 10: 12.5, 15, 17.5, 20.
            Dim KK As Double = m + SlopeVal
            KK = Math.Round(KK, 2)
            TrendList.Add(KK)
        Next

        ' ForeCast reads SlopeVal, so it has to run after the fit above.
        If MaxForecast <> Nothing Then
            ForeCast()
        End If

        ' These labels are refilled by the chart methods for the Time and Trend modes.
        Label6.Text = Nothing
        Label7.Text = Nothing
        ' The error compares actual rows with trend values index by index, so TrendList must line
        ' up with Yaxsis.
        lblMapVal.Text = MAPE(Yaxsis, TrendList)
        Return
    End Sub

    ''' <summary>
    ''' Extends the slope from the last actual y, not from the trend line. A blank last y counts as
    ''' 0. Values after the first are rounded to 2 decimals. Example with a last y of 40 and slope
    ''' 2.5: 42.5, then 45.
    ''' </summary>
    Private Sub ForeCast()

        Dim U As Double = 0
        ForeCastXaxsis.Clear()
        ForeCastYaxsis.Clear()
        Dim c As Integer = Yaxsis.Count - 1
        Dim LastRecord As Object = Xaxsis(c)
        Dim LastRecordY As Object = Yaxsis(c)
        If LastRecordY.ToString = Nothing Then LastRecordY = 0

        ' The first value is left unrounded. Late binding adds SlopeVal to the stored last y, so a
        ' string such as "40" is converted to a number.
        U = LastRecordY + SlopeVal
        ForeCastYaxsis.Add(U)
        ' MaxForecast values are produced in total; with a MaxForecast of 1 the loop does not run.
        For I = 1 To MaxForecast - 1
            U = ForeCastYaxsis(I - 1)
            U = Math.Round(U + SlopeVal, 2)
            ForeCastYaxsis.Add(U)
        Next

        ' c + 2 is one more than the row count, so with periods numbered from 1 the forecast
        ' starts at the next period. For example, 5 rows (c = 4) and three forecasts give x values
        ' 6, 7 and 8.
        U = c + 2
        ForeCastXaxsis.Add(U)
        For J As Integer = 1 To MaxForecast - 1
            U = ForeCastXaxsis(J - 1)
            U = U + 1
            ForeCastXaxsis.Add(U)
        Next
    End Sub
    ''' <summary>
    ''' Builds the same actual, trend and forecast series as ChartInitialize_Ref but without the
    ''' reference series, and in Trend mode hides the reference labels. It needs Trend to have
    ''' filled TrendList, SlopeVal, Intercept and the forecast lists first.
    ''' </summary>
    Public Sub ChartInitialize_Trend()

        Try
            Serieslist.Clear()
            Chart2.Legends.Clear()
            Chart2.Series.Clear()
            Dim GLegend As New DataVisualization.Charting.Legend
            Dim Gseries As New DataVisualization.Charting.Series
            Dim Gseries1 As New DataVisualization.Charting.Series
            GLegend.BackColor = Color.Transparent
            GLegend.Enabled = False
            GLegend.Font = New Font("Trebuchet MS", 8.25!, FontStyle.Bold)
            GLegend.IsTextAutoFit = True
            GLegend.Name = "Default"
            Chart2.Legends.Add(GLegend)
            Gseries.BorderColor = Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(105, Byte), Integer))
            Gseries.ChartArea = "ChartArea1"
            Gseries.Color = Color.DarkBlue
            Gseries.Legend = "Default"
            Gseries.Name = "Series1"
            Gseries1.ChartArea = "ChartArea1"
            Gseries1.Name = "TrendLine"

            Chart2.Series.Add(Gseries)
            Serieslist.Add("Series1")
            Chart2.Series.Add("TrendLine")
            Serieslist.Add("TrendLine")

            Dim i As Integer
            Dim j As Integer
            Dim pointval As Double
            x.Clear()
            y.Clear()
            For i = 0 To Yaxsis.Count - 1
                x.Add(Xaxsis(i))
            Next

            For j = 0 To Yaxsis.Count - 1
                If Yaxsis(j).ToString = Nothing Then
                    pointval = 0
                Else
                    pointval = Yaxsis(j).ToString()
                    pointval = Math.Round(pointval, 0)
                End If
                y.Add(pointval)
            Next

            Dim Markerval As Int16
            Chart2.Series("Series1").IsValueShownAsLabel = True
            Chart2.Series("Series1").Item("LabelStyle") = "Center"
            Markerval = 6
            Chart2.Series("Series1").MarkerSize = Markerval
            Chart2.Series("Series1").MarkerStyle = DataVisualization.Charting.MarkerStyle.Square
            Chart2.Series("Series1").ChartType = DataVisualization.Charting.SeriesChartType.Line
            Chart2.Series(0).BorderWidth = 5

            Chart2.Series("Series1").Points.DataBindXY(x, y)

            Dim ps1 As New ArrayList()
            For i = 0 To TrendList.Count - 1
                If TrendList(i).ToString = Nothing Then
                    pointval = 0
                Else
                    pointval = TrendList(i).ToString()

                    ' Trend values are rounded to whole numbers here with banker's rounding, so a
                    ' fitted 16.5 is labelled 16.
                    pointval = Math.Round(pointval, 0)
                End If
                ps1.Add(pointval)
            Next
            Chart2.Series("TrendLine").ChartType = DataVisualization.Charting.SeriesChartType.Line
            Chart2.Series("TrendLine").IsValueShownAsLabel = True
            Chart2.Series("TrendLine").Item("LabelStyle") = "Center"
            Chart2.Series("TrendLine").MarkerSize = Markerval
            Chart2.Series("TrendLine").MarkerStyle = DataVisualization.Charting.MarkerStyle.Square
            Chart2.Series("TrendLine").BorderWidth = 3
            Chart2.Series("TrendLine").Color = Color.Red
            Chart2.Series("TrendLine").Points.DataBindXY(x, ps1)
            If MaxForecast <> Nothing Then
                Dim Gseries3 As New DataVisualization.Charting.Series
                Gseries3.ChartArea = "ChartArea1"
                Gseries3.Name = "ForeCast"
                Chart2.Series.Add("ForeCast")
                Serieslist.Add("ForeCast")
                Chart2.Series("ForeCast").ChartType = DataVisualization.Charting.SeriesChartType.Line
                Chart2.Series("ForeCast").IsValueShownAsLabel = True
                Chart2.Series("ForeCast").Item("LabelStyle") = "Center"
                Chart2.Series("ForeCast").MarkerSize = Markerval
                Chart2.Series("ForeCast").MarkerStyle = DataVisualization.Charting.MarkerStyle.Square
                Chart2.Series("ForeCast").BorderWidth = 3
                Chart2.Series("ForeCast").Color = Color.LightBlue
                Chart2.Series("ForeCast").Points.DataBindXY(ForeCastXaxsis, ForeCastYaxsis)
            End If

            If GFName = "Time" Then
                lblTrendFiles.Text = "Time Series Field"
                Label6.Text = gReFirstFld
                lblTrendModel.Visible = False
                Label7.Visible = False
                Label9.Visible = False
                lblRefField.Visible = False


            ElseIf GFName = "Trend" Then
                Label6.Text = gReFirstFld
                lblTrendModel.Visible = True
                Label7.Visible = True
                If SlopeVal.ToString.Contains("-") = True Then
                    Label7.Text = Math.Round(Intercept, 2) & " + " & Math.Round(SlopeVal, 2) & " * t"
                Else
                    Label7.Text = Math.Round(SlopeVal, 2) & " * t + " & Math.Round(Intercept, 2)
                End If

                ' In this chart the reference field labels stay hidden even in Trend mode.
                Label9.Visible = False
                lblRefField.Visible = False

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Tabulates period, actual value, trend value and their rounded difference for each row. It
    ''' reads x and y, which only the chart methods fill, so one of them must run first, and x, y
    ''' and TrendList must each hold at least CountNo entries.
    ''' </summary>
    Private Sub FillDgView()
        DataGridView1.RowCount = CountNo
        DataGridView1.ColumnCount = 4
        DataGridView1.Columns(0).Name = "Period"
        DataGridView1.Columns(1).Name = "Actual Data Values"
        DataGridView1.Columns(2).Name = "Trend Fit Values"
        DataGridView1.Columns(3).Name = "De-Trend Values"

        For j As Long = 0 To CountNo - 1
            DataGridView1.Rows(j).Cells(0).Value = x(j).ToString()
            DataGridView1.Rows(j).Cells(1).Value = y(j).ToString()
            DataGridView1.Rows(j).Cells(2).Value = TrendList(j).ToString()
            ' The value is actual minus trend, rounded to a whole number with banker's rounding.
            ' Actual 17 with trend 16.5 gives 0.5, shown as 0; actual 12 with trend 13 gives -1.
            Dim val As Double = CDbl(y(j).ToString) - CDbl(TrendList(j).ToString)
            val = Math.Round(val)
            DataGridView1.Rows(CInt(j)).Cells(3).Value = val
        Next
    End Sub

    ''' <summary>
    ''' Averages, over every row of Original, the absolute difference divided by the actual value,
    ''' then multiplies by 100 and rounds to 2 decimals. With actual 10, 12, 17 and fitted 9.5, 13,
    ''' 16.5, the row terms are 0.05, 0.0833 and 0.0294, their mean is 0.0542, and the result is
    ''' 5.42.
    ''' </summary>
    Public Function MAPE(Original As ArrayList, Revised As ArrayList) As Double
        Dim AllRowCount As Long = Original.Count
        Dim Variance As Double = 0
        Dim RowMape As Double = 0
        Dim MapeSum As Double = 0
        For i As Long = 0 To AllRowCount - 1
            Try
                ' A blank actual contributes 0 whatever the fitted value is. A blank fitted value
                ' is taken as 0, so the row term is |a| / a, which is 1 for a positive actual; the
                ' divisor is the stored actual with its sign.
                If (Original(i).ToString = Nothing And Revised(i).ToString = Nothing) Then
                    Variance = 0
                    RowMape = 0
                ElseIf (Original(i).ToString = Nothing) Then
                    Variance = Math.Abs(0 - CDbl(Revised(i).ToString))
                    RowMape = 0
                ElseIf (Revised(i).ToString = Nothing) Then
                    Variance = Math.Abs(CDbl(Original(i).ToString) - 0)
                    RowMape = Variance / Original(i)
                Else
                    ' Subtracting the two strings converts both to Double by late binding before
                    ' the absolute value is taken.
                    Variance = Math.Abs(CDbl(Original(i).ToString - Revised(i).ToString))
                    ' A zero actual makes this a Double division by 0, which yields infinity or
                    ' NaN rather than an exception, and that value carries into the result.
                    RowMape = Variance / Original(i)
                End If
                MapeSum = MapeSum + RowMape
            Catch ex As Exception

            End Try
        Next
        ' A row whose conversion or indexing failed adds nothing but still counts in AllRowCount,
        ' so it lowers the average. An empty Original gives 0 / 0, which is NaN.
        Dim ManOnAll As Double = MapeSum / AllRowCount
        Dim MAPE3 As Double = ManOnAll * 100
        MAPE3 = Math.Round(CDbl(MAPE3), 2)
        Return MAPE3
    End Function

End Class

' Builds a multiplicative time-series decomposition and forecast in Excel from a numeric value
' field and a time field picked on the form. On OK, getXYAxis creates a new sheet with a period
' index that already runs over the forecast horizon, and copies the time and value columns beside
' it. A fixed chain of methods then appends moving average, centred average, seasonal-irregular
' ratio, seasonal index, deseasonalised, trend and prediction columns, each reading the column the
' step before it wrote. The steps share form fields such as yRes, YRng, rowindex, RowCnt and
' RowCntWithForcast, and most cell access goes through ActiveSheet, so both the call order and the
' selected sheet matter.
Option Compare Text
Imports Microsoft.Office.Tools.Excel
Imports Excel = Microsoft.Office.Interop.Excel
Public Class Frm_TimeSeriesNew
    Dim xAxis As New List(Of String)
    ''' <summary>
    ''' Header text of the selected value field; getXYAxis sets it, and CalculateMovingAverage
    ''' matches it against the output sheet's header row.
    ''' </summary>
    Dim yAxis As String
    ''' <summary>
    ''' Source sheet name, captured in btn_ok_Click before a new sheet is added;
    ''' PasteRangeinNewSheet reselects it after every paste.
    ''' </summary>
    Dim Asheet As String = Nothing
    ''' <summary>
    ''' Name the output sheet finally received, possibly with a seconds suffix; every later step
    ''' addresses the sheet through it.
    ''' </summary>
    Dim NewSheetName As String = Nothing
    ''' <summary>
    ''' getXYAxis first points this at rows 1 to RowCnt of the source sheet. CalculateMovingAverage
    ''' then repoints it at rows 2 to the output sheet's used-row count, which
    ''' GetSeasonalityConstants and AddChart read.
    ''' </summary>
    Dim YRng As Excel.Range
    ''' <summary>
    ''' Seasonal length held as Double; used for the parity test and the rowindex arithmetic.
    ''' </summary>
    Dim Mynumber As Double = 1
    ''' <summary>
    ''' First sheet row written by the moving-average, centred-average and ratio columns.
    ''' </summary>
    Dim rowindex As Integer = Nothing
    Dim SeasonalLength As Integer = 1
    ''' <summary>
    ''' Column numbers from Match. yRes starts as the source column and is reassigned in
    ''' CalculateMovingAverage to the value column of the output sheet, which the later helpers
    ''' read.
    ''' </summary>
    Dim XRes, yRes As Object
    Dim xRng As Excel.Range
    ''' <summary>
    ''' Number of whole seasons to forecast; each adds SeasonalLength rows.
    ''' </summary>
    Dim forcastCycle As Integer = Nothing
    ''' <summary>
    ''' Last sheet row including forecast periods, equal to RowCnt + forcastCycle * SeasonalLength.
    ''' </summary>
    Dim RowCntWithForcast As Integer = 1
    ''' <summary>
    ''' Used-row count of the source sheet, header included. It is Object because it is assigned
    ''' straight from the COM property.
    ''' </summary>
    Dim RowCnt As Object
    ''' <summary>
    ''' Copy of RowCnt that bounds the regression to observed rows only.
    ''' </summary>
    Dim initialRowCnt As Integer = 1
    ''' <summary>
    ''' slope and yIntercept are set by SlopeAndIntercept and read by TrendConstant. If the fit
    ''' fails, they keep their earlier values.
    ''' </summary>
    Dim slope As Double = 1
    Dim yIntercept As Double = 1
    ''' <summary>
    ''' How many times the seasonal indices are repeated before writing.
    ''' </summary>
    Dim noofCyclesWithForecast As Integer = 1
    ''' <summary>
    ''' Column of the time field on the output sheet, located in AddChart for the category labels.
    ''' </summary>
    Dim xForcastcol As Object
    Dim isOdd As Boolean = False
    ''' <summary>
    ''' Fills the two combo boxes from the global field lists and preselects the first entry of
    ''' each. Any exception leaves the lists as far as they were filled.
    ''' </summary>
    Private Sub Frm_TimeSeriesNew_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If eCAAT_BI_SelectState = True Then
            QuickTip = "Time Series"

        Else
            QuickTip = "Time Series"
        End If
        Try
            ' Only the numeric-field list feeds the value combo box.
            For i = 0 To gCFNum.Count - 1
                cb_TimeSeriesField.Items.Add(gCFNum.Item(i))
            Next

            ' When the two global lists have the same count, the ordered-field list supplies the
            ' time scales; otherwise every entry of the all-fields list does.
            If gCFAllFields.Count = gCFOrderFields.Count Then
                For j = 0 To gCFOrderFields.Count - 1
                    cb_TimeScale.Items.Add(gCFOrderFields.Item(j))
                Next
            Else

                For j = 0 To gCFAllFields.Count - 1
                    cb_TimeScale.Items.Add(gCFAllFields.Item(j))
                Next
            End If

            ' Preselecting index 0 is what lets getXYAxis read SelectedItem directly when the
            ' lists are non-empty.
            If cb_TimeSeriesField.Items.Count > 0 Then
                cb_TimeSeriesField.SelectedIndex = 0
            End If
            If cb_TimeScale.Items.Count > 0 Then
                cb_TimeScale.SelectedIndex = 0
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Validates input, builds the output sheet and runs the decomposition. The order is fixed
    ''' because each step reads the shared field values and the column the previous step wrote.
    ''' </summary>
    Private Sub btn_ok_Click(sender As Object, e As EventArgs) Handles btn_ok.Click
        Try
            ' An empty box is flagged through ErrorProvider, and the run stops before any Excel
            ' setting is touched.
            If txt_SeasonalLength.Text = Nothing Or txt_SeasonalLength.Text = "" Then
                ErrorProvider1.SetError(Me.txt_SeasonalLength, "Please provide seasonal length")
                Exit Sub
            ElseIf txt_ForcastCycle.Text = Nothing Or txt_ForcastCycle.Text = "" Then
                ErrorProvider1.SetError(Me.txt_ForcastCycle, "Please provide the number of seasons to forecast")
                Exit Sub
            Else
                ' A forecast count CInt cannot parse is flagged on its field and the run stops.
                ' A bad seasonal length instead throws out to the outer Catch,
                ' which restores Excel settings and closes the form.
                Try
                    forcastCycle = CInt(txt_ForcastCycle.Text)
                Catch ex As Exception
                    ErrorProvider1.SetError(Me.txt_ForcastCycle, "Please provide the number of seasons to forecast")
                    Exit Sub
                End Try

                SeasonalLength = CInt(txt_SeasonalLength.Text)
                ' Screen updating and alerts stay off through every helper. Only this method (at
                ' its end, at the row-limit exit and in its Catch) and Cancel switch them back on.
                Globals.ThisAddIn.Application.ScreenUpdating = False
                Globals.ThisAddIn.Application.DisplayAlerts = False
                Mynumber = CInt(txt_SeasonalLength.Text)
                ' Parity decides how CalculateMovingAverage derives rowindex; for example, a
                ' length of 4 gives isOdd False.
                If Mynumber Mod 2 = 0 Then
                    isOdd = False
                Else
                    isOdd = True
                End If
                ' Read before getXYAxis runs, because Sheets.Add there makes the new sheet active.
                Asheet = Globals.ThisAddIn.Application.ActiveSheet.Name
                Dim columnstotal, RowsTotal As Integer
                RowsTotal = 1
                ' The used-row count includes the header row. The cap also keeps RowCnt within the
                ' Byte parameter of PasteRangeinNewSheet.
                RowsTotal = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                If RowsTotal > 100 Then
                    MessageBox.Show("Time series cannot be performed for more than 100 Rows", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ' Restored here because both were switched off a few lines above.
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Exit Sub
                End If
                StartPrB()
                getXYAxis(Asheet)
                Globals.ThisAddIn.Application.Worksheets(NewSheetName).Select()
                columnstotal = 1

                ' After getXYAxis the output sheet normally holds period, time and value in
                ' columns 1 to 3, so the computed columns start at column 4.
                columnstotal = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count

                Globals.ThisAddIn.Application.ActiveSheet.Range("1:1").Font.Bold = True


                Globals.ThisAddIn.Application.Worksheets(NewSheetName).Cells(1, columnstotal + 1) = "Moving Average"
                ' Moving averages go into columnstotal + 1.
                CalculateMovingAverage(columnstotal + 1)
                Globals.ThisAddIn.Application.ActiveSheet.Columns(columnstotal + 1).ColumnWidth = 14.57

                ' The header text is written before the calculations run; CalculateStIt relies on
                ' it failing numeric conversion so that row 1 drops out.
                Globals.ThisAddIn.Application.Worksheets(NewSheetName).Cells(1, columnstotal + 2) = "Cumulative Moving Average"
                ' Centred averages are built from the moving-average column.
                CalculateCumulativeMovingAverageAndStIt(columnstotal + 2, columnstotal + 1)
                Globals.ThisAddIn.Application.ActiveSheet.Columns(columnstotal + 2).ColumnWidth = 15.14

                Globals.ThisAddIn.Application.Worksheets(NewSheetName).Cells(1, columnstotal + 3) = "Seasonality & Irregularity component"
                ' Ratios of value to centred average are built from the column just written.
                CalculateStIt(columnstotal + 3, columnstotal + 2)
                Globals.ThisAddIn.Application.ActiveSheet.Columns(columnstotal + 3).ColumnWidth = 13.86


                Globals.ThisAddIn.Application.Worksheets(NewSheetName).Cells(1, columnstotal + 4) = "Seasonality component"
                ' Seasonal indices come from the ratio column and are repeated down through the
                ' forecast rows.
                GetSeasonalityConstants(columnstotal + 4, columnstotal + 3)
                Globals.ThisAddIn.Application.ActiveSheet.Columns(columnstotal + 4).ColumnWidth = 12.43

                Globals.ThisAddIn.Application.Worksheets(NewSheetName).Cells(1, columnstotal + 5) = "Deseasonalise"
                ' Observed values are divided by their seasonal index.
                Deseasonalise(columnstotal + 5, columnstotal + 4)
                Globals.ThisAddIn.Application.ActiveSheet.Columns(columnstotal + 5).ColumnWidth = 13.14

                ' Regresses the deseasonalised column on the period index in column 1, filling
                ' slope and yIntercept for TrendConstant.
                SlopeAndIntercept(1, columnstotal + 5)


                Globals.ThisAddIn.Application.Worksheets(NewSheetName).Cells(1, columnstotal + 6) = "Trend component"

                ' Evaluates the fitted line for every period, forecast rows included.
                TrendConstant(1, columnstotal + 6)
                Globals.ThisAddIn.Application.ActiveSheet.Columns(columnstotal + 6).ColumnWidth = 10.43

                Globals.ThisAddIn.Application.Worksheets(NewSheetName).Cells(1, columnstotal + 7) = "Prediction"
                ' The prediction is the trend multiplied by the seasonal index for each row.
                Prediction(columnstotal + 7, columnstotal + 4, columnstotal + 6)
                Globals.ThisAddIn.Application.ActiveSheet.Columns(columnstotal + 7).ColumnWidth = 9.29
                ' Charts the value, centred-average and prediction columns.
                AddChart(yRes, columnstotal + 2, columnstotal + 7)
                Globals.ThisAddIn.Application.Worksheets(NewSheetName).Range("1:1").WrapText = True
                Globals.ThisAddIn.Application.Worksheets(NewSheetName).Range("1:1").VerticalAlignment = Excel.Constants.xlCenter
                Globals.ThisAddIn.Application.Worksheets(NewSheetName).Rows("1:1").RowHeight = 45
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Globals.ThisAddIn.Application.DisplayAlerts = True
                EndPrb()
                Me.Close()

            End If

        Catch ex As Exception
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
            EndPrb()
            Me.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Writes the moving averages with window SeasonalLength into column ColNo from rowindex down.
    ''' It also re-resolves yRes and YRng against the output sheet for the steps that follow.
    ''' </summary>
    Protected Sub CalculateMovingAverage(ByVal ColNo As Integer)
        Try
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.DisplayAlerts = False


            Dim rowscount As Integer = 1

            ' The active output sheet's used rows reach RowCntWithForcast, because column 1 runs
            ' into the forecast rows, so YRng includes blank rows at its end.
            rowscount = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count

            ' Exact Match in the output header row; this normally finds the pasted value column 3
            ' and replaces the source-sheet column number.
            yRes = Globals.ThisAddIn.Application.WorksheetFunction.Match(yAxis, Globals.ThisAddIn.Application.Sheets(NewSheetName).Rows(1), 0)

            YRng = Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Cells(2, yRes), Globals.ThisAddIn.Application.Cells(rowscount, yRes))
            Dim values As New List(Of Double)
            Dim val As Object = New Object
            val = YRng.Value
            ' A blank cell holds Nothing, so ToString throws and this Catch ends the loop. values
            ' therefore keeps only the cells before the first blank, which drops the forecast
            ' rows. Each string converts to Double implicitly.
            Try
                For Each row As Object In CType(val, System.Collections.IEnumerable)
                    values.Add(row.ToString)
                Next
            Catch ex As Exception
            End Try


            ' rowindex is the first sheet row written by the moving-average, centred-average and
            ' seasonal-irregular columns, so all three stay aligned. Odd lengths round the half
            ' up: length 4 gives 2 + 2 = 4, length 3 gives 2 + 1 = 3, length 5 gives 3 +
            ' 1 = 4, length 7 gives 4 + 1 = 5.
            If isOdd = True Then
                rowindex = Math.Ceiling(Mynumber / 2)
                rowindex = rowindex + 1
            Else
                rowindex = ((Mynumber / 2))
                rowindex = rowindex + 2
            End If


            Dim row1, M, rowsplit As Integer
            row1 = 1
            M = 0
            rowsplit = 0
            Dim listNew As New List(Of Double)
            Dim soulutionlist As New List(Of Double)
            ' A sliding window: once a window is full, the index is reset so the next window
            ' starts one element later. Values 10, 20, 30, 40, 50 with length 3 give 20, 30, 40,
            ' that is n − L + 1 averages. Math.Round rounds midpoints to even.
            For row1 = 0 To values.Count - 1
                If Not rowsplit = SeasonalLength Then
                    rowsplit = rowsplit + 1
                    listNew.Add(values(row1))
                    If rowsplit = SeasonalLength Then
                        M = M + 1
                        soulutionlist.Add(Math.Round(listNew.Average(), 3))
                        listNew.Clear()
                        rowsplit = 0
                        ' Setting row1 to M − 1 lets Next advance it to M, the start of the next
                        ' window.
                        row1 = M - 1
                    End If
                End If
            Next
            ' The averages are written contiguously, so the last one lands on row rowindex + count
            ' − 1.
            For I = 0 To soulutionlist.Count - 1

                Globals.ThisAddIn.Application.ActiveSheet.Cells(I + rowindex, ColNo).Value = soulutionlist(I)
            Next

            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.DisplayAlerts = False
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Averages each adjacent pair of moving averages (windowSize 2) and writes the results into
    ''' ColNo from rowindex down.
    ''' </summary>
    Protected Sub CalculateCumulativeMovingAverageAndStIt(ByVal ColNo As Integer, ByVal MACol As Integer)

        Try
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Dim rowscount As Integer = 1

            rowscount = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
            Dim MARng As Excel.Range

            ' Rows 2 to the used-row count of the moving-average column, including the blank rows
            ' above rowindex and below the last average.
            MARng = Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Cells(2, MACol), Globals.ThisAddIn.Application.Cells(rowscount, MACol))
            Dim windowSize As Integer
            windowSize = 1

            windowSize = 2
            Dim MovingAverageValues As New List(Of Double)
            Dim val As Object = New Object
            val = MARng.Value

            For Each Row As Object In CType(val, System.Collections.IEnumerable)

                ' Here the Try sits inside the loop, so blank cells are skipped instead of ending
                ' it. The list holds exactly the written moving averages, in order.
                Try
                    MovingAverageValues.Add(Row.ToString)

                Catch ex As Exception
                End Try
            Next


            Dim Row1, M, rowsplit As Integer
            Row1 = 1
            M = 0
            rowsplit = 0
            Dim listNew As New List(Of Double)
            Dim soulutionlist As New List(Of Double)
            ' Same sliding scheme with a window of 2: moving averages 20, 30, 40 give 25 and 35,
            ' so n moving averages yield n − 1 values.
            For Row1 = 0 To MovingAverageValues.Count - 1
                If Not rowsplit = windowSize Then
                    rowsplit = rowsplit + 1
                    listNew.Add(MovingAverageValues(Row1))
                    If rowsplit = windowSize Then
                        M = M + 1
                        soulutionlist.Add(Math.Round(listNew.Average(), 3))
                        listNew.Clear()
                        rowsplit = 0
                        Row1 = M - 1
                    End If

                End If
            Next
            For I = 0 To soulutionlist.Count - 1

                ' With length 4 and 12 values, 9 moving averages fill rows 4 to 12 and 8 centred
                ' values fill rows 4 to 11. Row 4 holds period 3, the first period with a full
                ' window on each side.
                Globals.ThisAddIn.Application.ActiveSheet.Cells(I + rowindex, ColNo).Value = soulutionlist(I)
            Next


            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.DisplayAlerts = False
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Writes the ratio of each value to the centred average on the same row into ColNo.
    ''' </summary>
    Protected Sub CalculateStIt(ByVal ColNo As Integer, ByVal CMAColNo As Integer)
        Try
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Dim rowscount As Integer = 1
            rowscount = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
            Try
                Dim StnumCell As Double = 1

                Dim StdenomCell As Double = 1


                Dim StValue As List(Of Double) = New List(Of Double)
                ' Walks every used row, header and forecast rows included; only rows whose
                ' centred-average cell is numeric and non-zero yield a ratio.
                For CellValue = 1 To rowscount
                    Try
                        StnumCell = Globals.ThisAddIn.Application.ActiveSheet.Cells(CellValue, CMAColNo).Value
                        ' yRes now names the value column on the active output sheet, as repointed
                        ' by CalculateMovingAverage.
                        StdenomCell = Globals.ThisAddIn.Application.ActiveSheet.Cells(CellValue, yRes).Value

                        ' Blank centred-average cells read as 0 and are skipped. The header row
                        ' throws on conversion and is skipped by the
                        ' Catch. Results are written contiguously from rowindex, so a skip inside
                        ' the filled range shifts later rows up.
                        Dim ZeroCheck As Boolean = (StnumCell = 0)
                        If ZeroCheck Then
                        Else
                            ' For example, a value of 48 over a centred average of 40 gives 1.2. A
                            ' blank value next to a non-zero average reads as 0 and gives a ratio
                            ' of 0.
                            StValue.Add(Math.Round(StdenomCell / StnumCell, 3))
                        End If
                    Catch ex As Exception
                    End Try

                Next


                For row1 = 0 To StValue.Count - 1

                    ' The centred averages sit contiguously from rowindex, so the ratios written
                    ' from rowindex land back on their own rows.
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(row1 + rowindex, ColNo).Value = StValue(row1)
                Next
            Catch ex As Exception
            End Try

            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.DisplayAlerts = False
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Averages the ratios found at each position within the season, then repeats those indices
    ''' down column ColNo from row 2, through the forecast rows.
    ''' </summary>
    Protected Sub GetSeasonalityConstants(ByVal ColNo As Integer, ByVal SeasonalIrregularColNO As Integer)
        Try
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.DisplayAlerts = False

            Dim rowscount As Integer = 1
            ' YRng spans rows 2 to the output sheet's used rows, so rowscount counts the forecast
            ' rows as well.
            rowscount = YRng.Rows.Count
            Dim NumberOfSeasonalcycles As Integer = 1
            ' Assigning a / result to Integer rounds to nearest with ties to even: 12 / 4 gives 3,
            ' and 10 / 4 gives 2. A result of 0 makes the next division give Infinity or NaN,
            ' whose conversion throws, and the Catch skips the whole method.
            NumberOfSeasonalcycles = rowscount / SeasonalLength


            Dim LengthofSeasonCycle As Integer = 1
            ' For example, 12 / 3 gives 4. This caps how many position averages are collected.
            LengthofSeasonCycle = rowscount / NumberOfSeasonalcycles


            Dim row As Integer = 1
            row = 0

            Dim breakLoops As Integer = 1
            breakLoops = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
            Dim seasonalAverage, SeasonalAveragesSingle As List(Of Double)

            seasonalAverage = New List(Of Double)
            SeasonalAveragesSingle = New List(Of Double)
            ' Each pass samples one season position by jumping SeasonalLength rows: the body adds
            ' L − 1 and Next adds 1. Blank or zero ratios read as 0 and are left out.
            For row1 = 2 To rowscount
                If CDbl(Globals.ThisAddIn.Application.ActiveSheet.Cells(row1, SeasonalIrregularColNO).Value) = 0 Then
                Else
                    seasonalAverage.Add(Globals.ThisAddIn.Application.ActiveSheet.Cells(row1, SeasonalIrregularColNO).Value)
                End If



                row1 = ((row1 + SeasonalLength) - 1)
                ' The group closes when the next jump would reach rowscount. With rowscount 12 and
                ' length 4, the groups are rows 2, 6, 10, then 3, 7, 11, then 4, 8, 12, then 5, 9;
                ' the loop exits after the fourth group.
                If Not row1 < rowscount Then

                    ' A group with no usable ratio makes Average throw, and the Catch ends the
                    ' method before anything is written.
                    SeasonalAveragesSingle.Add(Math.Round(seasonalAverage.Average(), 3))
                    row = row + 1
                    ' row1 = 1 + row, plus the +1 from Next, starts the next position at row 2 +
                    ' row.
                    row1 = 1 + row
                    seasonalAverage.Clear()

                    If row = LengthofSeasonCycle Then
                        Exit For
                    End If
                Else
                    Continue For
                End If

            Next
            ' The repeat count only has to supply at least rowscount entries once the indices are
            ' concatenated.
            noofCyclesWithForecast = NumberOfSeasonalcycles + (forcastCycle * SeasonalLength)
            Dim SingleAverageListWithForecast As New List(Of Double)

            Dim FixedLength As Integer
            For FixedLength = 0 To noofCyclesWithForecast - 1
                SingleAverageListWithForecast.AddRange(SeasonalAveragesSingle)
            Next

            Dim RowCountNoOfCycles As Integer = SingleAverageListWithForecast.Count
            ' Writes from row 2 and stops after rowscount entries, normally ending on the last
            ' forecast row. If the list is shorter, the index past its end throws and the Catch
            ' stops the writing.
            For r = 0 To RowCountNoOfCycles

                Globals.ThisAddIn.Application.ActiveSheet.Cells(r + 2, ColNo).Value = SingleAverageListWithForecast(r)
                If r = rowscount - 1 Then
                    Exit For
                End If
            Next

            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.DisplayAlerts = False
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Divides each observed value by the seasonal index on its row and writes the quotients from
    ''' row 2 down.
    ''' </summary>
    Protected Sub Deseasonalise(ByVal ColNo As Integer, ByVal SeasonalityColNo As Integer)


        Dim SeasonalIrregularityComp As Double
        Dim SeasonalityComp As Double

        Try

            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.DisplayAlerts = False

            SeasonalIrregularityComp = 1
            SeasonalityComp = 1
            Dim deseasonaliseValues As New List(Of Double)


            ' RowCnt comes from the source sheet, so only observed rows are processed, never
            ' forecast rows.
            For row = 2 To RowCnt
                ' SeasonalIrregularityComp actually receives the value from column yRes.
                SeasonalIrregularityComp = Globals.ThisAddIn.Application.ActiveSheet.Cells(row, yRes).Value
                SeasonalityComp = Globals.ThisAddIn.Application.ActiveSheet.Cells(row, SeasonalityColNo).Value

                ' For example, 48 / 1.2 gives 40. A blank index reads as 0, and Double division
                ' then gives Infinity or NaN rather than an exception.
                deseasonaliseValues.Add(Math.Round(SeasonalIrregularityComp / SeasonalityComp, 3))

            Next


            For r = 0 To deseasonaliseValues.Count - 1

                Globals.ThisAddIn.Application.ActiveSheet.Cells(r + 2, ColNo) = deseasonaliseValues(r)


            Next

            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.DisplayAlerts = False
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Ordinary least-squares fit of column RegYAxis on column RegXAxis over the observed rows 2 to
    ''' initialRowCnt of the active sheet; the result goes into yIntercept and slope.
    ''' </summary>
    Protected Sub SlopeAndIntercept(ByVal RegXAxis As Integer, ByVal RegYAxis As Integer)
        Dim xValues As Object
        Dim Yvalues As Object
        Dim xRegValueRng As Excel.Range
        Dim YRegvalueRng As Excel.Range
        Try
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.DisplayAlerts = False
            ' Application.Cells resolves on the active output sheet, where column 1 holds the
            ' periods 1, 2, 3 and so on.
            xRegValueRng = Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Cells(2, RegXAxis), Globals.ThisAddIn.Application.Cells(initialRowCnt, RegXAxis))
            xValues = xRegValueRng.Value
            YRegvalueRng = Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Cells(2, RegYAxis), Globals.ThisAddIn.Application.Cells(initialRowCnt, RegYAxis))
            Yvalues = YRegvalueRng.Value


            Dim xList As New List(Of Double)
            ' A blank cell makes ToString throw. The Catch then leaves slope and yIntercept as
            ' they were before, either their initial 1 or the values from an earlier run on this
            ' form.
            For Each rowx As Object In CType(xValues, System.Collections.IEnumerable)
                xList.Add(rowx.ToString)
            Next
            Dim yList As New List(Of Double)
            For Each rowy As Object In CType(Yvalues, System.Collections.IEnumerable)
                yList.Add(rowy.ToString)
            Next

            Dim sumXValues, sumYValues, sumOfSqAX, sumOfSqAY, sumMulXy As Double
            sumXValues = 1
            sumYValues = 1
            sumOfSqAX = 1
            Dim sumOfSquare As New List(Of Double)
            sumOfSqAY = 1
            Dim sumOfSquareY As New List(Of Double)
            sumMulXy = 1
            Dim CalculatedList As New List(Of Double)
            ' The sums are only computed when both lists have the same length.
            If xList.Count = yList.Count Then
                sumXValues = xList.Sum()
                sumYValues = yList.Sum()

                For N = 0 To xList.Count - 1

                    sumOfSquare.Add(xList(N) * xList(N))

                Next

                sumOfSqAX = sumOfSquare.Sum()

                For N = 0 To yList.Count - 1

                    sumOfSquareY.Add(yList(N) * yList(N))

                Next

                sumOfSqAY = sumOfSquareY.Sum()

                For sumpparameter = 0 To yList.Count - 1

                    CalculatedList.Add(xList(sumpparameter) * yList(sumpparameter))
                Next

                sumMulXy = CalculatedList.Sum()
            End If

            ' Normal-equation formulas. For x = 1, 2, 3 and y = 2, 4, 6: n = 3, Σx = 6, Σy = 12,
            ' Σx² = 14, Σxy = 28, and the denominator is 42 − 36 = 6. The slope is (84 − 72) / 6 =
            ' 2 and the intercept is (168 − 168) / 6 = 0.
            yIntercept = ((sumYValues * sumOfSqAX) - (sumXValues * sumMulXy)) / ((xList.Count * sumOfSqAX) - (sumXValues * sumXValues))

            slope = ((xList.Count * sumMulXy) - (sumXValues * sumYValues)) / ((xList.Count * sumOfSqAX) - (sumXValues * sumXValues))

            slope = slope

            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.DisplayAlerts = False
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Writes yIntercept + slope × period for each row of column TxAxis into ColNo, rounded to 3
    ''' places.
    ''' </summary>
    Protected Sub TrendConstant(ByVal TxAxis As Integer, ByVal ColNo As Integer)
        Dim StrngX As Excel.Range
        Dim XtrendValue As Object
        Dim xValue As Double


        Try
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.DisplayAlerts = False
            ' The range runs to RowCntWithForcast, so the trend extends over the forecast periods.
            StrngX = Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Cells(2, TxAxis), Globals.ThisAddIn.Application.Cells(RowCntWithForcast, TxAxis))
            XtrendValue = StrngX.Value

            xValue = 1
            Dim lstntrend As New List(Of Double)
            For Each row As Object In CType(XtrendValue, System.Collections.IEnumerable)
                xValue = row.ToString
                ' For example, slope 2 and intercept 0 at period 5 give a trend of 10.
                lstntrend.Add(yIntercept + (slope * xValue))
            Next


            For i = 0 To lstntrend.Count - 1
                Globals.ThisAddIn.Application.ActiveSheet.Cells(i + 2, ColNo).Value = Math.Round(lstntrend(i), 3)

            Next

            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.DisplayAlerts = False
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Multiplies the trend by the seasonal index row by row, over both observed and forecast rows.
    ''' </summary>
    Protected Sub Prediction(ByVal ColNo As Integer, ByVal SeasonalityCompColNo As Integer, ByVal TrendCompColNo As Integer)

        Dim strngSeasonComp, TrendCompRng As Excel.Range
        Dim seasonalCompValue, trendCompValue As Object
        Try
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.DisplayAlerts = False

            ' Both ranges cover rows 2 to RowCntWithForcast, so each trend value meets the
            ' seasonal index on the same row.
            strngSeasonComp = Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Cells(2, SeasonalityCompColNo), Globals.ThisAddIn.Application.Cells(RowCntWithForcast, SeasonalityCompColNo))
            seasonalCompValue = strngSeasonComp.Value
            TrendCompRng = Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Cells(2, TrendCompColNo), Globals.ThisAddIn.Application.Cells(RowCntWithForcast, TrendCompColNo))
            trendCompValue = TrendCompRng.Value
            Dim seasonalityLst As New List(Of Double)
            ' A blank cell makes ToString throw, and the Catch skips the whole prediction column.
            For Each rowSeason As Object In CType(seasonalCompValue, System.Collections.IEnumerable)
                seasonalityLst.Add(rowSeason.ToString)
            Next
            Dim trendlist As New List(Of Double)
            For Each rowtrend As Object In CType(trendCompValue, System.Collections.IEnumerable)
                trendlist.Add(rowtrend.ToString)
            Next


            ' Products are written only when both lists have the same length. For example, a trend
            ' of 10 times an index of 1.2 gives 12.
            If trendlist.Count = seasonalityLst.Count Then
                For index = 0 To trendlist.Count - 1

                    Globals.ThisAddIn.Application.ActiveSheet.Cells(index + 2, ColNo).Value = Math.Round((trendlist(index) * seasonalityLst(index)), 3)

                Next
            End If

            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.DisplayAlerts = False
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Adds a line-with-markers chart holding three series (value, centred average and prediction),
    ''' each named from its header cell through a sheet-qualified reference.
    ''' </summary>
    Protected Sub AddChart(ByVal Ycol As Integer, ByVal CmaCol As Integer, ByVal PredictionCol As Integer)

        Dim Workbk As String
        Dim chartnameTr, chartnameCMA, chartnamePre, chartnameY As String
        Dim ChartNameCVal As String
        Dim ChartNameYVal As String
        Dim TrRng11 As Excel.Range
        Dim predictionRng As Excel.Range
        Dim chartNamePred As String

        Try
            Workbk = Nothing
            chartnameTr = Nothing
            ' The sheet name is wrapped in single quotes with embedded apostrophes doubled, as
            ' Excel references need; for example, Q1's data becomes 'Q1''s data'.
            Workbk = "'" & CStr(Globals.ThisAddIn.Application.ActiveSheet.Name).Replace("'", "''") & "'"
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.DisplayAlerts = False
            'Y Values
            chartnameY = Nothing
            Dim YStrng As String = "=" & Workbk & "!"
            ' Address defaults to absolute A1 form, for example $C$1.
            chartnameY = YStrng & Globals.ThisAddIn.Application.ActiveSheet.Cells(1, Ycol).Address


            ChartNameYVal = Nothing
            ' YRng, as set by CalculateMovingAverage, runs from row 2 to the output sheet's used
            ' rows.
            ChartNameYVal = "=" & Workbk & "!" & YRng.Address

            ' The new chart may pick up series from the current selection. Deleting them from the
            ' last to the first keeps the remaining indices valid during the loop.
            Globals.ThisAddIn.Application.ActiveSheet.Shapes.AddChart(Excel.XlChartType.xlLineMarkers).Select()

            Dim ChartNum As Object

            For ChartNum = Globals.ThisAddIn.Application.ActiveChart.SeriesCollection.Count To 1 Step -1
                Globals.ThisAddIn.Application.ActiveChart.SeriesCollection(ChartNum).Delete()
            Next
            Globals.ThisAddIn.Application.ActiveChart.SeriesCollection.NewSeries()
            Globals.ThisAddIn.Application.ActiveChart.SeriesCollection(1).Name = chartnameY
            Globals.ThisAddIn.Application.ActiveChart.SeriesCollection(1).Values = ChartNameYVal
            Globals.ThisAddIn.Application.ActiveChart.ChartArea.Select()

            'Cumulative moving average values
            TrRng11 = Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Cells(2, CmaCol), Globals.ThisAddIn.Application.Cells(RowCntWithForcast, CmaCol))
            chartnameCMA = Nothing
            Dim tmpstrng As String = "=" & Workbk & "!"
            chartnameCMA = tmpstrng & Globals.ThisAddIn.Application.ActiveSheet.Cells(1, CmaCol).Address
            ChartNameCVal = Nothing
            ChartNameCVal = "=" & Workbk & "!" & TrRng11.Address
            Globals.ThisAddIn.Application.ActiveChart.SeriesCollection.NewSeries()
            Globals.ThisAddIn.Application.ActiveChart.SeriesCollection(2).Name = chartnameCMA
            Globals.ThisAddIn.Application.ActiveChart.SeriesCollection(2).Values = ChartNameCVal
            predictionRng = Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Cells(2, PredictionCol), Globals.ThisAddIn.Application.Cells(RowCntWithForcast, PredictionCol))
            chartnamePre = Nothing
            Dim tmpstrng1 As String = "=" & Workbk & "!"
            chartnamePre = tmpstrng1 & Globals.ThisAddIn.Application.ActiveSheet.Cells(1, PredictionCol).Address
            chartNamePred = Nothing
            chartNamePred = "=" & Workbk & "!" & predictionRng.Address

            Globals.ThisAddIn.Application.ActiveChart.SeriesCollection.NewSeries()
            Globals.ThisAddIn.Application.ActiveChart.SeriesCollection(3).Name = chartnamePre
            Globals.ThisAddIn.Application.ActiveChart.SeriesCollection(3).Values = chartNamePred

            ' Finds the time field column on the output sheet (normally column 2) by an exact
            ' header match.
            xForcastcol = Globals.ThisAddIn.Application.WorksheetFunction.Match(cb_TimeScale.SelectedItem.ToString(), Globals.ThisAddIn.Application.Sheets(NewSheetName).Rows(1), 0)
            Dim TimeRng As Excel.Range
            TimeRng = Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Cells(2, xForcastcol), Globals.ThisAddIn.Application.Cells(RowCntWithForcast, xForcastcol))
            ' The period labels are assigned through the second series.
            Globals.ThisAddIn.Application.ActiveChart.SeriesCollection(2).XValues = "=" & Workbk & "!" & TimeRng.Address
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.DisplayAlerts = False
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Creates the output sheet in front of the source sheet, writes the period index, and copies
    ''' the time and value columns into columns 2 and 3. It sets RowCnt, initialRowCnt,
    ''' RowCntWithForcast, XRes, yRes and YRng for the later steps.
    ''' </summary>
    Protected Sub getXYAxis(ByVal sheet As String)
        Try
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.DisplayAlerts = False

            Dim xField As String = Nothing
            xField = cb_TimeScale.SelectedItem.ToString
            yAxis = cb_TimeSeriesField.SelectedItem.ToString
            Globals.ThisAddIn.Application.Worksheets(sheet).Select()
            ' Counts the used rows of the source sheet, header included.
            RowCnt = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count
            initialRowCnt = RowCnt

            ' Sheets.Add makes the new sheet active, which is why the rename below applies to it.
            Globals.ThisAddIn.Application.Sheets.Add(Before:=Globals.ThisAddIn.Application.Sheets(sheet))
            Try
                ' If the name cannot be set, for example because it is taken or exceeds Excel's
                ' 31-character limit, the name is shortened to fit with the current second
                ' appended and the rename is retried.
                NewSheetName = Asheet & "_TimeSeries"
                Globals.ThisAddIn.Application.ActiveSheet.Name = NewSheetName

            Catch ex As Exception
                Dim suffix As String = "_" & Now.Second
                NewSheetName = NewSheetName.Substring(0, Math.Min(NewSheetName.Length, 31 - suffix.Length)) & suffix
                Globals.ThisAddIn.Application.ActiveSheet.Name = NewSheetName
            End Try

            Try
                Globals.ThisAddIn.Application.Worksheets(NewSheetName).cells(1, 1) = "time period"
            Catch ex As Exception
                Globals.ThisAddIn.Application.Worksheets(NewSheetName).cells(1, 1) = "time period" & Now.Second
            End Try
            Dim xVal As Integer = 1

            xVal = 0
            'Update row Count


            RowCntWithForcast = forcastCycle * SeasonalLength + RowCnt
            ' With RowCnt 13, length 4 and 2 seasons, RowCntWithForcast is 21, so rows 2 to 21
            ' receive periods 1 to 20. Periods 13 to 20 are the forecast.
            For counter = 2 To RowCntWithForcast
                xVal = xVal + 1

                Globals.ThisAddIn.Application.Worksheets(NewSheetName).cells(counter, 1) = xVal
            Next

            ' PasteRangeinNewSheet copies from the active sheet, so the source sheet must be
            ' selected first.
            Globals.ThisAddIn.Application.Worksheets(sheet).select()
            Dim k As Byte = 1
            k = 1
            ' An exact Match in row 1 gives the column number. A missing header throws, and the
            ' Catch ends the method with the later fields unset.
            XRes = Globals.ThisAddIn.Application.WorksheetFunction.Match(xField, Globals.ThisAddIn.Application.Sheets(sheet).Rows(1), 0)

            ' The time field goes to column 2 (k + 1).
            PasteRangeinNewSheet(XRes, RowCnt, NewSheetName, k + 1)


            xRng = Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Cells(2, XRes), Globals.ThisAddIn.Application.Cells(RowCnt, XRes))

            yRes = Globals.ThisAddIn.Application.WorksheetFunction.Match(yAxis, Globals.ThisAddIn.Application.Sheets(sheet).Rows(1), 0)


            ' The value field goes to column 3 (k + 2).
            PasteRangeinNewSheet(yRes, RowCnt, NewSheetName, k + 2)

            YRng = Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Cells(1, yRes), Globals.ThisAddIn.Application.Cells(RowCnt, yRes))
            ' Leaves the output sheet active, which btn_ok_Click and the helpers after it expect.
            Globals.ThisAddIn.Application.Worksheets(NewSheetName).select()

            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.DisplayAlerts = False

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Copies rows 1 to Rc of column ColValue on the active sheet into column ColNumber of NewSheet
    ''' through the clipboard, then returns to Asheet so the caller's Application.Cells calls
    ''' resolve on the source sheet. Rc and ColNumber are Byte, so values above 255 fail conversion.
    ''' </summary>
    Protected Sub PasteRangeinNewSheet(ByVal ColValue As Integer, ByVal Rc As Byte, ByVal NewSheet As String, ByVal ColNumber As Byte)
        Try
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Globals.ThisAddIn.Application.ScreenUpdating = False


            Dim tmpCopyRng As Excel.Range

            tmpCopyRng = Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Cells(1, ColValue), Globals.ThisAddIn.Application.Cells(Rc, ColValue))
            tmpCopyRng.Copy()
            'Copy the Range which is to be Pasted Later


            Globals.ThisAddIn.Application.Sheets(NewSheet).select()

            ' PasteSpecial with no arguments pastes everything, formats included.
            Globals.ThisAddIn.Application.Cells(1, ColNumber).PasteSpecial()
            'Paste The copied range in the other sheet


            Globals.ThisAddIn.Application.Columns.AutoFit()
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select()
            ' Setting CutCopyMode to 0 ends copy mode on the source range.
            Globals.ThisAddIn.Application.CutCopyMode = 0

            'Clear the clipboard

            Globals.ThisAddIn.Application.Worksheets(Asheet).select()

            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.DisplayAlerts = False

        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Lets through only digits and Backspace (character code 8); setting Handled discards every
    ''' other key.
    ''' </summary>
    Private Sub txt_SeasonalLength_KeyPress(ByVal sender As Object, _
                                            ByVal e As KeyPressEventArgs) _
    Handles txt_SeasonalLength.KeyPress

        If Not Asc(e.KeyChar) = 8 Then
            If Asc(e.KeyChar) < Asc("0") Or Asc(e.KeyChar) > Asc("9") Then
                e.Handled = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same digit-and-Backspace filter for the forecast count.
    ''' </summary>
    Private Sub txt_ForcastCycle_KeyPress(ByVal sender As Object, _
                                            ByVal e As KeyPressEventArgs) _
    Handles txt_ForcastCycle.KeyPress

        If Not Asc(e.KeyChar) = 8 Then
            If Asc(e.KeyChar) < Asc("0") Or Asc(e.KeyChar) > Asc("9") Then
                e.Handled = True
            End If
        End If

    End Sub


    ''' <summary>
    ''' Restores Excel's screen updating and alerts before closing, since a run may have left them
    ''' off.
    ''' </summary>
    Private Sub btn_Cancel_Click(sender As Object, e As EventArgs) Handles btn_Cancel.Click
        Try
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Me.Close()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Opens the same topic from the help file that matches the current mode flag.
    ''' </summary>
    Private Sub cmdHelp_Click(sender As Object, e As EventArgs) Handles cmdHelp.Click
        If eCAAT_BI_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "TimeSeries.html")
        Else
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "TimeSeries.html")
        End If


    End Sub

    ''' <summary>
    ''' Shows the tip dialog modally; Using disposes it once the dialog closes.
    ''' </summary>
    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        Using frmTip As New Frm_TipOftheDay
            frmTip.ShowDialog()
        End Using
    End Sub
End Class

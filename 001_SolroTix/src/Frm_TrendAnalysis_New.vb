' Builds a trend-analysis sheet in the running Excel instance from the active worksheet. A new
' sheet is inserted after the source, column A is numbered as time periods, and the source's used
' range is pasted from column B. A fitted TREND column, and optionally a GROWTH column, are then
' added and drawn on a line chart. btn_ok_Click calls getTrendColumn, addTrendCol, addGrowthCol
' and AddChart in that order; each step reads class fields set by earlier ones and acts on
' whatever sheet and selection the previous step left active. The helper methods swallow their own
' errors, so only exceptions raised directly in btn_ok_Click are shown to the user.
Option Compare Text

Imports Microsoft.Office.Interop
Imports System.Runtime.InteropServices
Imports System.Drawing.Imaging
Imports System.Math
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Interop.Excel.XlChartType
Imports Microsoft.Office.Interop.Excel.XlAutoFillType
Imports MsExcel = Microsoft.Office.Interop.Excel

Public Class Frm_TrendAnalysis_New
    ''' <summary>
    ''' Name of the worksheet that was active when OK was pressed; getTrendColumn builds the new
    ''' sheet's name from it and PasteDataInNewSheet copies from it.
    ''' </summary>
    Dim Asheet As String = Nothing
    ''' <summary>
    ''' Name the inserted sheet actually received, which may be shortened and suffixed; every later
    ''' step finds that sheet through this field.
    ''' </summary>
    Dim NewSheetName As String = Nothing

    Private Sub Frm_TrendAnalysis_New_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ''============For display Name of Quick Tip
        If eCAAT_BI_SelectState = True Then
            QuickTip = "Trend Analysis"
        Else
            QuickTip = "Trend Analysis"
        End If
        ''===================================================
        Dim i As Integer
        ' Offers each name in gCFNum as a field to analyse; with an empty list nothing is
        ' preselected.
        For i = 0 To gCFNum.Count - 1
            cb_TrendField.Items.Add(gCFNum(i))
        Next
        If cb_TrendField.Items.Count > 0 Then
            cb_TrendField.SelectedIndex = 0
        End If
    End Sub

    Private Sub btn_ok_Click(sender As Object, e As EventArgs) Handles btn_ok.Click
        Try
            ' Comparing Text with Nothing is also true for an empty box, because VB treats Nothing
            ' as "" in string comparison.
            If chk_Forecast.Checked = True And txt_ForcastPeriod.Text = Nothing Then
                ErrorProvider1.SetError(txt_ForcastPeriod, "Please provide time period to forecast")
                Exit Sub
            End If
            ' Updating and alerts are switched off for the whole run; both the success path and
            ' the Catch switch them back on.
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Asheet = Globals.ThisAddIn.Application.ActiveSheet.Name
            Dim RowCnt As Integer = 1
            ' This local hides the RowCnt field; the row bound that the later steps use is the
            ' field, which getTrendColumn sets.
            RowCnt = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
            ''====Start progress bar
            GlobalVariable1.StartPrB()
            ''=====
            getTrendColumn(Asheet)
            ' Re-selecting by name makes sure that ActiveSheet, unqualified Cells and Selection in
            ' the following steps all target the new sheet; row 1 holds the headers.
            Globals.ThisAddIn.Application.Worksheets(NewSheetName).Select()
            Globals.ThisAddIn.Application.ActiveSheet.Range("1:1").Font.Bold = True

            ' Order matters: addTrendCol takes the first free column, addGrowthCol takes the one
            ' after it, and AddChart reads the yRes, TrendCol and GrowthCol fields these set.
            addTrendCol()
            If chk_Growth.Checked = True Then
                addGrowthCol()
            End If
          
            AddChart()
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
            GlobalVariable1.EndPrb()
            Me.Close()
        Catch ex As Exception
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
            GlobalVariable1.EndPrb()
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Last row to number, fill and chart: RowCnt plus the forecast periods.
    ''' </summary>
    Dim RowCntWithForcast As Integer = 0
    ''' <summary>
    ''' RowCnt is the source's used-row count, which is also the last data row on the new sheet
    ''' because the paste starts at row 1; TREs and yRes hold the matched column index of the chosen
    ''' field.
    ''' </summary>
    Dim RowCnt, yRes, TREs, TrendCol, GrowthCol As Object
    Protected Sub addTrendCol()
        Try
            Dim ColCnt As Integer = 1
            ' After the paste into column B, the used range starts at A, so ColCnt + 1 is the
            ' first empty column. For example, 4 source columns fill B to E, the count is 5, and
            ' Trend goes into column 6.
            ColCnt = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
            Try
                ' If writing the header throws, the write is retried with the current second
                ' appended.
                Globals.ThisAddIn.Application.Worksheets(NewSheetName).cells(1, ColCnt + 1) = "Trend"
            Catch ex As Exception
                Globals.ThisAddIn.Application.Worksheets(NewSheetName).cells(1, ColCnt + 1) = "Trend" & Now.Second
            End Try
            TrendCol = ColCnt + 1

            ' Unqualified Cells refer to the active sheet, so this is rows 2 to RowCnt of the
            ' Trend column on the new sheet, the same height as the data under the header.
            Dim RNG As Excel.Range = Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Cells(2, TrendCol), Globals.ThisAddIn.Application.Cells(RowCnt, TrendCol))
            RNG.Select()
            '''''======Find Column No of Y Value Dynamically======
            TREs = Globals.ThisAddIn.Application.WorksheetFunction.Match(cb_TrendField.SelectedItem.ToString(), Globals.ThisAddIn.Application.Sheets(NewSheetName).Rows(1), 0)
            yRes = TREs
            Dim RNG1 As Excel.Range = Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Cells(2, TREs), Globals.ThisAddIn.Application.Cells(RowCnt, TREs))
            ' With only known y's, TREND fits a straight line against x = 1, 2, 3, … and returns
            ' the fitted value for each row, entered as one array formula over the selected Trend
            ' range.
            Globals.ThisAddIn.Application.Selection.FormulaArray = "=TREND( " & RNG1.Address(, , XlReferenceStyle.xlR1C1) & ")"
            If chk_Forecast.Checked = True Then
                RNG.Select()
                ' Writing the values back replaces the array formula with constants, so AutoFill
                ' extends numbers rather than the formula.
                RNG.Value = RNG.Value
                RNG.Select()
                Dim FillColumnLetter As String = Nothing
                ' For example, "$F$2:$F$11" split on "$" gives "", "F", "2:", "F", "11"; element 1
                ' is the column letter.
                FillColumnLetter = Split(RNG.Address, "$")(1)

                ' With rows 2 to 11 filled and RowCntWithForcast = 14, rows 12 to 14 continue the
                ' same straight line.
                Globals.ThisAddIn.Application.Selection.AutoFill(Destination:=Globals.ThisAddIn.Application.ActiveSheet.Range(FillColumnLetter & "2:" & FillColumnLetter & RowCntWithForcast), Type:=XlAutoFillType.xlLinearTrend)
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Mirrors addTrendCol, but uses GROWTH, which fits an exponential curve; Excel's GROWTH
    ''' returns #NUM! if any known y is zero or negative.
    ''' </summary>
    Protected Sub addGrowthCol()
        Try
            Dim ColCnt As Integer = 1
            ' Runs after addTrendCol, so the used columns already include Trend and the Growth
            ' column lands to its right.
            ColCnt = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
            Try
                Globals.ThisAddIn.Application.Worksheets(NewSheetName).cells(1, ColCnt + 1) = "Growth"
            Catch ex As Exception
                Globals.ThisAddIn.Application.Worksheets(NewSheetName).cells(1, ColCnt + 1) = "Growth" & Now.Second
            End Try
            GrowthCol = ColCnt + 1

            Dim RNG As Excel.Range = Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Cells(2, GrowthCol), Globals.ThisAddIn.Application.Cells(RowCnt, GrowthCol))
            RNG.Select()
            '''''======Find Column No of Y Value Dynamically======
            TREs = Globals.ThisAddIn.Application.WorksheetFunction.Match(cb_TrendField.SelectedItem.ToString(), Globals.ThisAddIn.Application.Sheets(NewSheetName).Rows(1), 0)
            yRes = TREs
            Dim RNG1 As Excel.Range = Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Cells(2, TREs), Globals.ThisAddIn.Application.Cells(RowCnt, TREs))
            Globals.ThisAddIn.Application.Selection.FormulaArray = "=GROWTH( " & RNG1.Address(, , XlReferenceStyle.xlR1C1) & ")"
            If chk_Forecast.Checked = True Then
                RNG.Select()
                RNG.Value = RNG.Value
                RNG.Select()
                Dim FillColumnLetter As String = Nothing
                FillColumnLetter = Split(RNG.Address, "$")(1)

                ' xlGrowthTrend extends the series by a constant factor per row instead of a
                ' constant step.
                Globals.ThisAddIn.Application.Selection.AutoFill(Destination:=Globals.ThisAddIn.Application.ActiveSheet.Range(FillColumnLetter & "2:" & FillColumnLetter & RowCntWithForcast), Type:=XlAutoFillType.xlGrowthTrend)
            End If

        Catch ex As Exception
        End Try
    End Sub
    Protected Sub AddChart()
        Try
            ' These locals hide the fields. Asheet here is the active sheet, meaning the new
            ' sheet, so every series refers to it; its name is quoted, as it may hold spaces.
            Dim Asheet As String = Nothing
            Dim NewSheetName As String = Nothing
            ' Apostrophes inside the name are doubled, the escaping that Excel requires inside a
            ' quoted sheet name.
            Asheet = "'" & CStr(Globals.ThisAddIn.Application.ActiveSheet.Name).Replace("'", "''") & "'"
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.DisplayAlerts = False
            ' Runs to RowCntWithForcast, so forecast rows are empty in the original column; the
            ' actual line stops where the data ends while Trend and Growth go on.
            Dim TreandAddressRNG As Excel.Range = Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Cells(2, yRes), Globals.ThisAddIn.Application.Cells(RowCntWithForcast, yRes))
            Dim TreandAddress As String = Nothing
            ' The series name points to the header cell rather than copying its text.
            TreandAddress = "=" & Asheet & "!" & Globals.ThisAddIn.Application.ActiveSheet.Cells(1, yRes).Address
            Dim TreandVals As String = Nothing
            TreandVals = "=" & Asheet & "!" & TreandAddressRNG.Address()

            ' Selecting the new chart makes it ActiveChart for all the lines below.
            Globals.ThisAddIn.Application.ActiveSheet.Shapes.AddChart(XlChartType.xlLine).Select()

            '''' Added to remove the Extra Blank Series from the Chart
            Dim i As Object
            ' Runs from the highest index down, because deleting a series renumbers the ones after
            ' it.
            For i = Globals.ThisAddIn.Application.ActiveChart.SeriesCollection.Count To 1 Step -1
                Globals.ThisAddIn.Application.ActiveChart.SeriesCollection(i).Delete()
            Next
            ' Series 1 is the original field, series 2 is Trend and series 3 is Growth, so the
            ' fixed indexes below rely on this creation order.
            Globals.ThisAddIn.Application.ActiveChart.SeriesCollection.NewSeries()
            Globals.ThisAddIn.Application.ActiveChart.SeriesCollection(1).Name = TreandAddress
            Globals.ThisAddIn.Application.ActiveChart.SeriesCollection(1).Values = TreandVals
            Globals.ThisAddIn.Application.ActiveChart.ChartArea.Select()

            Dim TrendAddressRNG As Excel.Range = Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Cells(2, TrendCol), Globals.ThisAddIn.Application.Cells(RowCntWithForcast, TrendCol))
            Dim TrendAddress As String = Nothing
            TrendAddress = "=" & Asheet & "!" & Globals.ThisAddIn.Application.ActiveSheet.Cells(1, TrendCol).Address
            Dim TrendVals As String = Nothing
            TrendVals = "=" & Asheet & "!" & TrendAddressRNG.Address()
            Globals.ThisAddIn.Application.ActiveChart.SeriesCollection.NewSeries()
            Globals.ThisAddIn.Application.ActiveChart.SeriesCollection(2).Name = TrendAddress
            Globals.ThisAddIn.Application.ActiveChart.SeriesCollection(2).Values = TrendVals
            If chk_Growth.Checked = True Then
                Dim GrowthAddressRNG As Excel.Range = Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Cells(2, GrowthCol), Globals.ThisAddIn.Application.Cells(RowCntWithForcast, GrowthCol))
                Dim GrowthAddress As String = Nothing
                GrowthAddress = "=" & Asheet & "!" & Globals.ThisAddIn.Application.ActiveSheet.Cells(1, GrowthCol).Address
                Dim GrowthVals As String = Nothing
                GrowthVals = "=" & Asheet & "!" & GrowthAddressRNG.Address()
                Globals.ThisAddIn.Application.ActiveChart.SeriesCollection.NewSeries()
                Globals.ThisAddIn.Application.ActiveChart.SeriesCollection(3).Name = GrowthAddress
                Globals.ThisAddIn.Application.ActiveChart.SeriesCollection(3).Values = GrowthVals
            End If

            Dim TimeRNG As Excel.Range = Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Cells(2, 1), Globals.ThisAddIn.Application.Cells(RowCntWithForcast, 1))
            ' The time-period numbers 1, 2, 3, … in column A are attached as category values of
            ' series 2 only.
            Globals.ThisAddIn.Application.ActiveChart.SeriesCollection(2).XValues = "=" & Asheet & "!" & TimeRNG.Address

            ' Updating stays off here; btn_ok_Click restores it after this returns.
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.DisplayAlerts = False
        Catch ex As Exception
        End Try
    End Sub

    Protected Sub getTrendColumn(ByVal sheet As String)
        Try
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Dim TimeField As String = Nothing
            Dim trendField As String = cb_TrendField.SelectedItem.ToString()
            Globals.ThisAddIn.Application.Worksheets(sheet).select()
            ' Sets the RowCnt field that later steps use as the last data row.
            RowCnt = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count
            ' Adding with the After argument inserts the new sheet right after the source, and the
            ' new sheet becomes active, which the rename below relies on.
            Globals.ThisAddIn.Application.Sheets.Add(, Globals.ThisAddIn.Application.Sheets(sheet))
            Try
                NewSheetName = Asheet & "_TrendAnalysis"
                Globals.ThisAddIn.Application.ActiveSheet.name = NewSheetName
            Catch ex As Exception
                ' This catches a rejected rename, such as a name already in use or over Excel's 31
                ' characters, and retries with the name shortened to fit "_" plus the current second.
                Dim suffix As String = "_" & Now.Second
                ' NewSheetName was assigned before the failed rename, so it is never Nothing here;
                ' if this second rename also fails, the outer Catch silently ends the method.
                NewSheetName = NewSheetName.Substring(0, Math.Min(NewSheetName.Length, 31 - suffix.Length)) & suffix
                Globals.ThisAddIn.Application.ActiveSheet.name = NewSheetName
            End Try
            Try
                Globals.ThisAddIn.Application.Worksheets(NewSheetName).cells(1, 1) = "time period"
            Catch ex As Exception
                Globals.ThisAddIn.Application.Worksheets(NewSheetName).cells(1, 1) = "time period" & Now.Second
            End Try
            Dim forcastPeriod As Integer = 0
            Try
                If chk_Forecast.Checked = True And txt_ForcastPeriod.Text <> Nothing Then
                    ' The implicit String-to-Integer conversion throws on text too long to fit,
                    ' and the forecast then stays 0.
                    forcastPeriod = txt_ForcastPeriod.Text
                End If
            Catch ex As Exception
            End Try
            Dim a As Integer = 1
            a = 0
            ' Example: a header plus 10 data rows gives RowCnt = 11; a forecast of 3 gives 14, and
            ' rows 2 to 14 of column A get 1 to 13.
            RowCntWithForcast = forcastPeriod + RowCnt
            For i As Integer = 2 To RowCntWithForcast
                a = a + 1
                Globals.ThisAddIn.Application.Worksheets(NewSheetName).cells(i, 1) = a
            Next
            Globals.ThisAddIn.Application.Worksheets(sheet).Select()
            Call PasteDataInNewSheet()

            Globals.ThisAddIn.Application.Worksheets(NewSheetName).Select()
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.DisplayAlerts = False
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Copies the source's whole used range through the clipboard to B1 of the new sheet, shifting
    ''' it one column right of the time-period column; clearing CutCopyMode ends the copy marquee.
    ''' </summary>
    Protected Sub PasteDataInNewSheet()
        Try
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.Worksheets(Asheet).Select()
            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Select()
            Globals.ThisAddIn.Application.Selection.Copy()
            Globals.ThisAddIn.Application.Sheets(NewSheetName).Select()
            Globals.ThisAddIn.Application.Cells(1, 2).PasteSpecial()
            Globals.ThisAddIn.Application.Columns.AutoFit()
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select()
            Globals.ThisAddIn.Application.CutCopyMode = False
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.DisplayAlerts = False
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Copies rows 1 to Rc of column ColValue on the active sheet to column ColNumber of NewSheet,
    ''' then reselects Asheet; Rc and ColNumber are Byte, so only 0 to 255 fit.
    ''' </summary>
    Protected Sub PasteRangeinNewSheet(ByVal ColValue As Integer, ByVal Rc As Byte, ByVal NewSheet As String, ByVal ColNumber As Byte)
        Try
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Dim RNG As Excel.Range = Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Cells(1, ColValue), Globals.ThisAddIn.Application.Cells(Rc, ColValue))
            RNG.Copy()
            Globals.ThisAddIn.Application.Sheets(NewSheet).Select()
            Globals.ThisAddIn.Application.Cells(1, ColNumber).PasteSpecial()
            Globals.ThisAddIn.Application.Columns.AutoFit()
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select()
            Globals.ThisAddIn.Application.CutCopyMode = False
            Globals.ThisAddIn.Application.Worksheets(Asheet).Select()
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.DisplayAlerts = False
        Catch ex As Exception
        End Try
    End Sub
    Private Sub chk_Forecast_CheckedChanged(sender As Object, e As EventArgs) Handles chk_Forecast.CheckedChanged
        ' The period box is editable only while forecasting is chosen.
        If chk_Forecast.Checked = True Then
            txt_ForcastPeriod.Enabled = True
        Else
            txt_ForcastPeriod.Enabled = False
        End If
    End Sub

    Private Sub txt_ForcastPeriod_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_ForcastPeriod.KeyPress
        ' Only backspace (code 8) and the digits 0 to 9 (codes 48 to 57) are kept from typing; any
        ' other key is discarded by setting Handled.
        If Not Asc(e.KeyChar) = 8 Then
            If Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57 Then
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub btn_Cancel_Click(sender As Object, e As EventArgs) Handles btn_Cancel.Click
        Try
            ' Restores Excel's display settings and closes without touching the workbook.
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Me.Close()
        Catch ex As Exception

        End Try

    End Sub

    Private Sub cmdHelp_Click(sender As Object, e As EventArgs) Handles cmdHelp.Click
        ' Opens the same topic from the BI help file or the standard one, depending on the
        ' eCAAT_BI_SelectState flag.
        If eCAAT_BI_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "TrendAnalysis.html")
        Else
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "TrendAnalysis.html")
        End If
    End Sub

    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        ''==================for display quick tip option
        Using frm As New Frm_TipOftheDay
            frm.ShowDialog()
        End Using
    End Sub
End Class

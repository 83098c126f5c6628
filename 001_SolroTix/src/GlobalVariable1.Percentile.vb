Option Compare Text

Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class GlobalVariable1

    ''' <summary>
    ''' Percentile analysis from the Frm_PercAnalysis settings: loads cDs with the
    ''' PercentileAnalysisDefaultQry result, splits its rows into P1_cDs to P10_cDs and shows them
    ''' in Frm_PercAnalysisResult (or exports them when Result_Form is "ExcelSheet").
    ''' </summary>
    Public Shared Sub PercentileAnalysisDefault()
        Dim labels As List(Of String) = PercentileBands()
        If labels Is Nothing Then Exit Sub
        Dim Fm As New Frm_PercAnalysisResult
        Fm.ChkFlag = Pareto_ChkFlag
        Fm.DisplayType = gRePeriodType
        ShowPercentileResult(Fm, labels, New DataGridView() {Fm.DataGridView1, Fm.DataGridView2, Fm.DataGridView3, Fm.DataGridView4, Fm.DataGridView5, Fm.DataGridView6, Fm.DataGridView7, Fm.DataGridView8, Fm.DataGridView9, Fm.DataGridView10, Fm.DataGridView11},
                             Fm.TabControl1, Fm.Cbo_LoadTab, AddressOf Fm.Frm_PercAnalysisResult_Load, AddressOf Fm.Btn_Export1)
    End Sub

    ''' <summary>
    ''' The same analysis for Frm_PercentileAnalysisData (GFName "Data Percentile Analysis
    ''' Default"), shown in Frm_PercAnalysisResultData.
    ''' </summary>
    Public Shared Sub PercentileAnalysisDefaultData()
        Dim labels As List(Of String) = PercentileBands()
        If labels Is Nothing Then Exit Sub
        Dim Fm As New Frm_PercAnalysisResultData
        Fm.ChkFlag = Pareto_ChkFlag
        Fm.DisplayType = gRePeriodType
        ShowPercentileResult(Fm, labels, New DataGridView() {Fm.DataGridView1, Fm.DataGridView2, Fm.DataGridView3, Fm.DataGridView4, Fm.DataGridView5, Fm.DataGridView6, Fm.DataGridView7, Fm.DataGridView8, Fm.DataGridView9, Fm.DataGridView10, Fm.DataGridView11},
                             Fm.TabControl1, Fm.Cbo_LoadTab, AddressOf Fm.Frm_PercAnalysisResultData_Load, AddressOf Fm.Btn_Export1)
    End Sub

    ''' <summary>
    ''' Loads cDs (rows come ordered by count or sum, largest first) and puts each row into the
    ''' band of its percentile rank, 100 * row number / row count. The bands come from gReIncrVal
    ''' ("10-10-...": 1-10, 11-20, ...) or, for free intervals, from Perc_Ary_StartVal and
    ''' Perc_Ary_EndVal (From-To). Returns the band labels, or Nothing when no result form is to
    ''' be shown (load failed, no rows, template or background run, trendline run).
    ''' </summary>
    Private Shared Function PercentileBands() As List(Of String)
        Try
            Dim loaded As Boolean = If(Server_Connection.Svr_sCAAT_Active, Server_Connection.FrmResultsEarlyBinding(), FrmResultsEarlyBinding())
            If Not loaded Then
                MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                EndProgressBar()
                Return Nothing
            End If
            If cDs.Tables(0).Rows.Count = 0 Then
                EndProgressBar()
                MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return Nothing
            End If
            EndProgressBar()
            StartPrB()

            Dim lo As New List(Of Double), hi As New List(Of Double)
            If Perc_Quadrant = "PercFreeIntervals" Then
                For i As Integer = 0 To Math.Min(Perc_Ary_StartVal.Count, Perc_Ary_EndVal.Count) - 1
                    lo.Add(Val(Perc_Ary_StartVal(i)))
                    hi.Add(Val(Perc_Ary_EndVal(i)))
                Next
            Else
                Dim upTo As Double = 0
                For Each part As String In gReIncrVal.Split("-"c)
                    lo.Add(upTo + 1)
                    upTo += Val(part)
                    hi.Add(upTo)
                Next
            End If

            Dim all As DataTable = cDs.Tables(0)
            Dim bands(9) As DataTable
            For k As Integer = 0 To 9
                bands(k) = all.Clone()
            Next
            Dim labels As New List(Of String)
            For k As Integer = 0 To Math.Min(hi.Count, 10) - 1
                labels.Add(lo(k) & "-" & hi(k))
            Next
            ' A band "From-To" holds the ranks above From - 1 up to To; the first band that fits
            ' takes the row. Example with 20 rows and 10-10-...: rows 1 and 2 (ranks 5 and 10) go
            ' to 1-10, rows 3 and 4 to 11-20.
            For i As Integer = 0 To all.Rows.Count - 1
                Dim rank As Double = 100.0 * (i + 1) / all.Rows.Count
                For k As Integer = 0 To labels.Count - 1
                    If rank > lo(k) - 1 AndAlso rank <= hi(k) Then
                        bands(k).ImportRow(all.Rows(i))
                        Exit For
                    End If
                Next
            Next
            P1_cDs = BandSet(bands(0))
            P2_cDs = BandSet(bands(1))
            P3_cDs = BandSet(bands(2))
            P4_cDs = BandSet(bands(3))
            P5_cDs = BandSet(bands(4))
            P6_cDs = BandSet(bands(5))
            P7_cDs = BandSet(bands(6))
            P8_cDs = BandSet(bands(7))
            P9_cDs = BandSet(bands(8))
            P10_cDs = BandSet(bands(9))
            EndProgressBar()

            ' Template and background runs only log the task, as CallABCAnalysis does; a
            ' trendline run takes the bands from P1_cDs to P10_cDs itself.
            If BG_TrendLine_Status = "Yes" And eCTemp <> "Yes" Then
                Empty_Gridview_on_page_Load()
            End If
            If eCTemp = "Yes" Or BG_TrendLine_Status = "Yes" Then
                gReReRunStatus = False
                temp_GFunName = GFName
                AddTo_TemplateLog(1)
                Return Nothing
            End If
            If TrendLineStatus Then Return Nothing
            Return labels
        Catch ex As Exception
            EndPrb()
            Return Nothing
        End Try
    End Function

    Private Shared Function BandSet(ByVal band As DataTable) As DataSet
        Dim ds As New DataSet
        ds.Tables.Add(band)
        Return ds
    End Function

    ''' <summary>
    ''' Binds the bands and the whole table to the eleven grids, names the band tabs and the chart
    ''' list as the result forms expect ("Percentile: 1-10", "Percentile-All"), then shows the form
    ''' or, for Excel output, exports every tab (and saves the sheets to WB_Location and WB_Name
    ''' when WB_Status is "New", as CallABCAnalysis does).
    ''' </summary>
    Private Shared Sub ShowPercentileResult(ByVal Fm As Form, ByVal labels As List(Of String), ByVal grids() As DataGridView, ByVal tabs As TabControl,
                                            ByVal cbo As ComboBox, ByVal loadForm As EventHandler, ByVal export As Action)
        Try
            Dim sets() As DataSet = {P1_cDs, P2_cDs, P3_cDs, P4_cDs, P5_cDs, P6_cDs, P7_cDs, P8_cDs, P9_cDs, P10_cDs, cDs}
            For k As Integer = 0 To 10
                grids(k).DataSource = sets(k).Tables(0).DefaultView
            Next
            cbo.Items.Add("--None--")
            For k As Integer = 0 To labels.Count - 1
                tabs.TabPages(k).Text = "Percentile: " & labels(k)
                cbo.Items.Add(tabs.TabPages(k).Text)
            Next
            cbo.Items.Add("Percentile-All")

            If Result_Form <> "ExcelSheet" Then
                Fm.ShowDialog()
                Exit Sub
            End If
            temp_sheetnames.Clear()
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Globals.ThisAddIn.Application.ScreenUpdating = False
            loadForm(Nothing, Nothing)
            export()
            If WB_Status = "New" AndAlso temp_sheetnames.Count > 0 Then
                Dim sourceBook As String = Globals.ThisAddIn.Application.ActiveWorkbook.Name
                Dim names() As String = CType(temp_sheetnames.ToArray(GetType(String)), String())
                ' Copying several sheets at once puts them in one new workbook, which becomes the
                ' active one.
                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(names).Copy()
                Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(WB_Location & WB_Name, Excel.XlFileFormat.xlOpenXMLWorkbook, , , , False)
                Globals.ThisAddIn.Application.Workbooks(sourceBook).Activate()
                For Each name As String In names
                    Globals.ThisAddIn.Application.Sheets(name).Delete()
                Next
                Globals.ThisAddIn.Application.Workbooks(WB_Name).Activate()
            End If
        Catch ex As Exception
            MessageBox.Show("The result workbook could not be saved. " & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
        EndProgressBar()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

End Class

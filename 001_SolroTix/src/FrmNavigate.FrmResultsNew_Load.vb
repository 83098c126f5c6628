' Prepares the results window once its handle exists. It applies the theme and a fixed size, trims
' the tab pages, binds the grid to the first table of cDs, and then turns the chart, sampling and
' extract menus on or off. Those menu choices depend on the analysis named in GFName and on its
' sub-mode strings gCFTopLastOptions, gReIncrVal and gRePeriodType. cDs, GFName and those strings
' are shared state, so they must be filled before the form is created. Under Option Compare Text
' every = and <> string test here ignores case, but String.Contains calls still match case
' exactly.
Option Compare Text
Imports SolroTix.ExtensionMethods
Partial Public Class FrmNavigate
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on HandleCreated rather than Load. If binding fails or the result has no rows, it ends
    ''' the progress bar, closes the form and returns before any menu is set up.
    ''' </summary>
    Private Sub FrmResultsNew_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.HandleCreated
        If Svr_sCAAT_Active = True Then
        ElseIf Svr_sCAAT_Active = False Then
        End If
        Try
            If Sampling_Status = True Then
            Else
            End If
        Catch ex As Exception
        End Try

        Try
            ' A missing or unreadable theme file is swallowed so the window still opens with
            ' default styling.
            Load_Theme_Ini()
        Catch ex As Exception
        End Try
        DataGridFilterExtender1.DataGridView = Nothing
        Me.Cursor = Cursors.Default
        Stylize(Me)
        ' The window always opens at 800x600, resizable and centred on its owner, whatever size it
        ' had in the designer.
        Me.Size = New Size(800, 600)
        Me.FormBorderStyle = FormBorderStyle.Sizable
        Me.StartPosition = FormStartPosition.CenterParent

        Try
            ' Analyses in this list get the chart menu by default. The checks below can switch it
            ' off again for sub-modes that return detail rows.
            If (GFName = "SNumeric" Or GFName = "SCharacter" Or GFName = "SDate" Or GFName = "QuickSummarise" Or GFName = "KeySummarise" Or GFName = "Count" Or GFName = "Total" Or GFName = "Classify" Or GFName = "Aging" Or GFName = "TopLastRecord" Or GFName = "MVF" Or GFName = "RSF" Or GFName = "MIS" Or GFName = "Benfords Law" Or GFName = "ListToFind" Or GFName = "SameSimilarity" Or GFName = "SummarizeDuplicates") Then
                Mnu_Excel_Chart.Enabled = True
                If GFName = "TopLastRecords" Then
                    If gCFTopLastOptions = "Summary" Then
                        Mnu_Excel_Chart.Enabled = True
                    Else
                        Mnu_Excel_Chart.Enabled = False
                    End If
                End If
                ' TopLastRecord only charts in Summary mode. For example, gCFTopLastOptions =
                ' "summary" matches because of text compare, while "Details" disables the menu.
                If GFName = "TopLastRecord" Then
                    If gCFTopLastOptions = "Summary" Then
                        Mnu_Excel_Chart.Enabled = True
                    Else
                        Mnu_Excel_Chart.Enabled = False
                    End If
                End If
                ' ListToFind only charts when results are bucketed by WeekDay or Day.
                If GFName = "ListToFind" Then
                    If gReIncrVal = "WeekDay" Or gReIncrVal = "Day" Then
                        Mnu_Excel_Chart.Enabled = True
                    Else
                        Mnu_Excel_Chart.Enabled = False
                    End If
                End If
                ' SameSimilarity only charts its Summary output.
                If GFName = "SameSimilarity" Then
                    If gRePeriodType = "Summary" Then
                        Mnu_Excel_Chart.Enabled = True
                    Else
                        Mnu_Excel_Chart.Enabled = False
                    End If
                End If
            Else
                ' Any analysis not listed above never offers a chart.
                Mnu_Excel_Chart.Enabled = False
            End If
        Catch ex As Exception

        End Try

        Try
            ' The third tab is always dropped first, so a later RemoveAt(1) drops the original
            ' second tab. With pages A, B and C, the two calls leave only A.
            TabControl1.TabPages.RemoveAt(2)
            Try
                ' The second tab survives only for these analyses, or when a trend chart is shown.
                ' Even then, some sub-modes below remove it.
                If TrendChartDisplayForm = True Or GFName = "SNumeric" Or GFName = "SCharacter" Or GFName = "SDate" Or GFName = "SKeyfield" Or GFName = "QuickSummarise" Or GFName = "KeySummarise" Or GFName = "Count" Or GFName = "Total" Or GFName = "Classify" Or GFName = "Aging" Or GFName = "TopLastRecord" Or GFName = "TopLastRecords" Or GFName = "SummarizeDuplicatesSingle" Or GFName = "Duplicates In Same Rows" Or GFName = "Outliers" Or GFName = "MVF" Or GFName = "RSF" Or GFName = "MIS" Or GFName = "Benfords Law" Or GFName = "AuthenticationCheck" Or GFName = "AnalyticalReview" Or GFName = "ListToFind" Or GFName = "SoundEx" Then

                    If GFName = "TopLastRecords" Then
                        If gCFTopLastOptions = "Summary" Then
                            ' The GoTo skips the remaining sub-mode checks so the second tab is
                            ' kept.
                            GoTo Run_Results_Tab_Firsttime
                        Else
                            TabControl1.TabPages.RemoveAt(1)
                        End If
                    End If
                    If GFName = "TopLastRecord" Then
                        If gCFTopLastOptions = "Summary" Then
                            GoTo Run_Results_Tab_Firsttime
                        Else
                            TabControl1.TabPages.RemoveAt(1)
                        End If
                    End If
                    If GFName = "Outliers" Then
                        ' Outliers keeps the second tab only when gReIncrVal is "Times".
                        If gReIncrVal = "Times" Then
                            GoTo Run_Results_Tab_Firsttime
                        Else
                            TabControl1.TabPages.RemoveAt(1)
                        End If
                    End If
                    If GFName = "ListToFind" Then
                        If gReIncrVal = "WeekDay" Or gReIncrVal = "Day" Then
                            GoTo Run_Results_Tab_Firsttime
                        Else
                            TabControl1.TabPages.RemoveAt(1)
                        End If
                    End If
                Else
                    ' Every other analysis loses the second tab. An exception here is swallowed,
                    ' and binding still goes ahead.
                    TabControl1.TabPages.RemoveAt(1)
                End If
            Catch ex As Exception

            End Try
Run_Results_Tab_Firsttime:
            DataGridView1.DoubleBuffered(True)
            Try
                ' Binds the first table's default view, so grid sorting and filtering work on that
                ' view rather than on the table's row order.
                DataGridView1.DataSource = cDs.Tables(0).DefaultView
            Catch ex As Exception

                Try
                    ' Retry path: each existing column's fill weight is set to 1 through late
                    ' binding before binding again. This keeps the DataGridView's total FillWeight
                    ' far below its 65535 limit when many columns are generated.
                    For Each d As Object In DataGridView1.Columns
                        d.fillweight = 1
                    Next
                    DataGridView1.DataSource = cDs.Tables(0).DefaultView


                Catch ex1 As Exception
                    ' If the retry also fails, the first failure's message is the one written out.
                    ' The form then closes with no rows shown.
                    Console.WriteLine(ex.Message)
                    EndProgressBar()
                    Try
                        Me.Close()
                    Catch ex2 As Exception

                    End Try
                    GC.Collect()
                    Exit Sub
                End Try

            End Try
            ' For MIS grouped by WeekOfYear, columns 1 and 2 are hidden. The result must therefore
            ' have at least three columns.
            If GFName = "MIS" And gReIncrVal = "WeekOfYear" Then
                DataGridView1.Columns.Item(1).Visible = False
                DataGridView1.Columns.Item(2).Visible = False
            End If
        Catch ex As Exception
            ' Any failure in tab trimming outside the inner Try, or in the MIS column hiding, ends
            ' the form the same way as a failed bind.
            Console.WriteLine(ex.Message)
            EndProgressBar()
            Try
                Me.Close()
            Catch ex2 As Exception

            End Try
            GC.Collect()
            Exit Sub
        End Try

        ' The row count is stored in TotalRec before UpDateMyStatus runs.
        TotalRec = DataGridView1.RowCount
        UpDateMyStatus()

        ' Sizing by displayed cells measures only the visible rows, so large results do not have
        ' to be scanned in full.
        DataGridView1.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.DisplayedCells)
        DataGridView1.AutoResizeRows(DataGridViewAutoSizeRowsMode.DisplayedCells)
        ' An empty result is reported, then the window closes instead of showing an empty grid.
        If DataGridView1.RowCount = 0 Then
            MessageBox.Show("No Records", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            EndProgressBar()
            ' When a trend line run is active, the host Excel application's alerts and screen
            ' updating are switched back on before closing.
            If TrendLineStatus = True Then
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
            End If
            Try
                Me.Close()
            Catch ex As Exception

            End Try
            GC.Collect()
            Exit Sub
        Else

            DataGridView1.AutoResizeColumnHeadersHeight()
            DataGridView1.AllowUserToResizeRows = True
            DataGridView1.AutoFilter = True
            Ribbon1.Visible = True


            ' Any column named "range", in any letter case, is shown with up to three decimals and
            ' no forced zeros. For example, 1234.5678 displays as 1234.568 and 0.25 as .25.
            For Each cols As DataGridViewColumn In DataGridView1.Columns
                If LCase(cols.Name) = "range" Then
                    Try
                        DataGridView1.Columns.Item(cols.Index).DefaultCellStyle.Format = "#########.###"
                    Catch

                    End Try
                End If
            Next

            ' The stratified and simple random sampling results always allow further sampling,
            ' even when Sampling_Status is off.
            If GFName = "StraRandomNumeric" Or GFName = "SRSDate" Or GFName = "SRSCharacter" Then
                RP_Sampling.Enabled = True
                MenuSampling.Enabled = True
            Else
                ' For every other analysis, sampling is only offered when Sampling_Status is set.
                If Sampling_Status = True Then
                    If GFName = "QuickSummarise" Then
                        ' QuickSummarise allows sampling only if a count was produced, found first
                        ' in gReSecFld and then in the group-by query. Both Contains checks are
                        ' case-sensitive.
                        If gReSecFld.Contains("Count") = True Then
                            RP_Sampling.Enabled = True
                            MenuSampling.Enabled = True
                        Else
                            If gReGroupByQry = vbNullString Then
                                RP_Sampling.Enabled = False
                                MenuSampling.Enabled = False
                            Else
                                If gReGroupByQry.Contains("Count") = True Then
                                    RP_Sampling.Enabled = True
                                    MenuSampling.Enabled = True
                                Else

                                    RP_Sampling.Enabled = False
                                    MenuSampling.Enabled = False
                                End If
                            End If
                        End If
                    ElseIf GFName = "MIS" Then
                        ' MIS checks gRePeriodType for "Count", but looks for "Cnt" in the
                        ' group-by query.
                        If gRePeriodType.Contains("Count") = True Then
                            RP_Sampling.Enabled = True
                            MenuSampling.Enabled = True
                        Else
                            If gReGroupByQry = vbNullString Then
                                RP_Sampling.Enabled = False
                                MenuSampling.Enabled = False
                            Else
                                If gReGroupByQry.Contains("Cnt") = True Then
                                    RP_Sampling.Enabled = True
                                    MenuSampling.Enabled = True
                                Else

                                    RP_Sampling.Enabled = False
                                    MenuSampling.Enabled = False
                                End If
                            End If
                        End If
                    ElseIf GFName = "TopLastRecord" Then
                        RP_Sampling.Enabled = True
                        MenuSampling.Enabled = True
                    ElseIf GFName = "TopLastRecords" Then
                        RP_Sampling.Enabled = True
                        MenuSampling.Enabled = True
                    ElseIf GFName = "Benfords Law" Or GFName = "Benfords Law Two" Or GFName = "Benfords_FirstDigit" Or GFName = "Benfords_SecondDigit" Or GFName = "Benfords_ThirdDigit" Or GFName = "Benfords_FourthDigit" Or GFName = "Benfords_FirstTwoDigits" Or GFName = "Benfords_FirstThreeDigits" Then
                        RP_Sampling.Enabled = True
                        MenuSampling.Enabled = True
                    ElseIf GFName = "Data Percentile Analysis Default" Then
                        RP_Sampling.Enabled = True
                        MenuSampling.Enabled = True
                    ElseIf GFName = "Cluster" Then
                        RP_Sampling.Enabled = True
                        MenuSampling.Enabled = True
                    ElseIf GFName = "Percentile Analysis Default" Then
                        RP_Sampling.Enabled = True
                        MenuSampling.Enabled = True
                    ElseIf GFName = "Cluster Analysis" Then
                        RP_Sampling.Enabled = True
                        MenuSampling.Enabled = True
                    ElseIf GFName = "DupIdentification" Then
                        ' For DupIdentification in any mode other than Summary, neither sampling
                        ' control is touched, so both keep whatever state they already had.
                        If gRePeriodType = "Summary" Then
                            RP_Sampling.Enabled = True
                            MenuSampling.Enabled = True
                        End If
                    ElseIf GFName = "CharacterAnalysis" Then
                        RP_Sampling.Enabled = True
                        MenuSampling.Enabled = True
                    Else
                        RP_Sampling.Enabled = True
                        MenuSampling.Enabled = True
                    End If

                Else
                    RP_Sampling.Enabled = False
                    MenuSampling.Enabled = False
                End If
            End If


            Me.Text = ResultFormName & " Results"
            ' The demo suffix is appended after the base title, so demo windows show both parts.
            If gREeCAATDemo = True Then Me.Text = Me.Text & " (Demo Version - Results are shown for First 5000 Records Only)"
            If GFName = "CompareFiles" Then

            End If

            Try
                ' Extract is offered only for these summarising analyses. The checks below
                ' withdraw it for their detail modes.
                If GFName = "SummarizeDuplicatesSingle" Or GFName = "SummariseDuplicates" Or GFName = "Total" Or GFName = "Count" Or GFName = "KeySummarise" Or GFName = "QuickSummarise" Or GFName = "MIS" Or GFName = "Aging" Or GFName = "Aging_TwoFld" Or GFName = "SDate" Or GFName = "SCharacter" Or GFName = "SNumeric" Or GFName = "SKeyfield" Or GFName = "Classify" Or GFName = "TopLastRecord" Or GFName = "MVF" Or GFName = "RSF" Or GFName = "Duplicates In Same Rows" Or GFName = "SameSimilarity" Or GFName = "SoundEx" Or GFName = "ListToFind" Or GFName = "Compute_Compare" Then

                    Mnu_Extract.Enabled = True
                    If GFName = "SoundEx" Then
                        ' SoundEx only extracts from its "Default_Appr_Dup_Sum" output.
                        If gRePeriodType <> "Default_Appr_Dup_Sum" Then
                            Mnu_Extract.Enabled = False
                        End If
                    End If


                    If GFName = "TopLastRecords" Then
                        If gCFTopLastOptions <> "Summary" Then Mnu_Extract.Enabled = False
                    End If
                    If GFName = "TopLastRecord" Then
                        ' TopLastRecord extracts only in Summary mode, matching the chart rule
                        ' above.
                        If gCFTopLastOptions <> "Summary" Then Mnu_Extract.Enabled = False
                    End If


                    If GFName = "Duplicates In Same Rows" Then
                        ' Duplicates In Same Rows only extracts its Summary output.
                        If gRePeriodType <> "Summary" Then Mnu_Extract.Enabled = False
                    End If

                    ' SameSimilarity keeps extract in every mode except Details.
                    If GFName = "SameSimilarity" And gRePeriodType = "Details" Then Mnu_Extract.Enabled = False


                Else
                    Mnu_Extract.Enabled = False
                End If

            Catch ex As Exception

            End Try
            EndProgressBar()

            Me.BringToFront()
            Me.Activate()
            ' Inside the pattern the single quotes mark literal spaces, giving day, abbreviated
            ' month and four-digit year separated by spaces.
            DateSettings("dd' 'MMM' 'yyyy")
            If GFName = "XML-Parser" Then
                ' XML-Parser output right-aligns columns 4 and 5, so at least six columns are
                ' expected.
                DataGridView1.Columns.Item(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                DataGridView1.Columns.Item(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Try
                Catch ex As Exception

                End Try
            End If

            If GFName = "Compute_Compare" Then
                ' Fld_Displays holds column indexes as items whose text CInt turns into an
                ' integer. Each listed column is hidden, and every entry must be a valid column
                ' index for this grid.
                For i = 0 To Fld_Displays.Count - 1
                    Dim no As Integer = 0
                    no = CInt(Fld_Displays.Item(i).ToString)
                    DataGridView1.Columns(no).Visible = False
                Next
            ElseIf GFName = "Classify" Then
                For i = 0 To Fld_Displays.Count - 1
                    Dim no As Integer = 0
                    no = CInt(Fld_Displays.Item(i).ToString)
                    DataGridView1.Columns(no).Visible = False
                Next
            End If

            Try
                If GFName = "Classify" Then
                    ' OnlyCount is compared as the text "False", not as a Boolean. When it is
                    ' "False", every column whose name contains "CountOf" is hidden.
                    If OnlyCount = "False" Then
                        For j As Integer = DataGridView1.Columns.Count - 1 To 0 Step -1
                            Dim s1 As String = Nothing
                            s1 = DataGridView1.Columns(j).Name
                            If s1.Contains("CountOf") Then DataGridView1.Columns(j).Visible = False
                        Next
                    End If
                End If
                If GFName = "Classify" Then
                    ' In the same way, percentage columns are hidden unless OnlyPercentage is
                    ' "True". They are recognised by "%_" or "PercentageOf" in the column name.
                    If OnlyPercentage = "False" Then
                        For j As Integer = DataGridView1.Columns.Count - 1 To 0 Step -1
                            Dim s1 As String = Nothing
                            s1 = DataGridView1.Columns(j).Name
                            If s1.Contains("%_") Or s1.Contains("PercentageOf") Then DataGridView1.Columns(j).Visible = False
                        Next
                    End If
                End If
            Catch ex As Exception

            End Try
EndLoad:
            EndProgressBar()
        End If
    End Sub

End Class

' Builds and shows the result grid for whichever analysis the shared GFName selects.
' Display_Result clears the previous query and grid filter, then picks a SQL string for the
' analysis, either from a helper function or from a query string prepared before the call. Unless
' the analysis fills the grid itself, it runs that string through FillDataset into cDs. A second
' branch reworks the data for some analyses before binding it to DataGridView1: character gaps are
' rebuilt with a prefix and padding, MIS quarters get month labels, and strata get numbers.
' Because of Option Compare Text, every =, <> and Select Case on strings here ignores letter case.
Option Compare Text
Imports System.Data.OleDb
Imports Microsoft.VisualBasic.ApplicationServices
Partial Public Class FrmResultMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads shared state set before the call: GFName names the analysis, tabname the sheet or
    ''' table, and the gRe* values carry field names, prepared queries and the condition text shown
    ''' in the label.
    ''' </summary>
    Sub Display_Result()
        ' The filter extender is detached before the grid's data source is replaced further down.
        DataGridFilterExtender1.DataGridView = Nothing
        QryString = Nothing
        ' DaysNDates keeps cDs because it never runs a query here and later binds whatever cDs
        ' already holds, so its data set must be filled before this call.
        If GFName <> "DaysNDates" Then cDs = Nothing
        STartProgressBar()
        ' Each case sets ResultFormName, which later becomes the window title, and every case
        ' except DaysNDates also sets QryString. A GFName with no matching case, such as
        ' SystematicSampling, leaves QryString as Nothing.
        Select Case GFName
            Case "SameSimilarity"
                QryString = IdentifySameSimilarity()
                ResultFormName = " Same Same Different"
            Case "DuplicatesInSameRow"
                QryString = IdentifyDuplicatesRowValues()
                ResultFormName = " Identify Duplicates In Row"
            Case "DaysNDates"
                ResultFormName = "DaysNDates"
            Case "Format Date"
                QryString = gREQryStr
                ResultFormName = "Format Date"
            Case "SmartSearchByRows"
                QryString = gREQryStr
                ResultFormName = "Smart Search By Rows"
            Case "FindAllValues"
                QryString = gREQryStr
                ResultFormName = "Find All Values"
            Case "FindAllFromFields"
                QryString = gREQryStr
                ResultFormName = "Find All From Column(s)"
            Case "ExceptionReport"
                QryString = gREQryStr
                ResultFormName = "Exceptional Report"
            Case "CharacterAnalysis"
                QryString = gREQryStr
                ResultFormName = "Character Analysis"
            Case "SplitColumn"
                ' gReFirstFld is an extra select expression added after all existing columns, so
                ' the result keeps every original column plus the computed one.
                QryString = "select *," & gReFirstFld.ToString & " from [" & tabname & "]"
                ResultFormName = "Split Column"
            Case "CombineColumn"
                QryString = "select *," & gReFirstFld & " from [" & tabname & "]"
                ResultFormName = "Combine Column"
            Case "SortFields"
                QryString = SortQuery
                ResultFormName = "Sort To New Sheet"
            Case "TopLastRecord"
                QryString = TopLastRecords()
                ResultFormName = "Top/Last 'X' Records"
            Case "Classify"
                QryString = Classify()
                ResultFormName = "Classify"
            Case "SNumeric"
                QryString = NumericStratification()
                ResultFormName = "Numeric Stratification"
            Case "SDate"
                QryString = DateStratification()
                ResultFormName = "Date Stratification"
            Case "SCharacter"
                QryString = CharacterStratification()
                ResultFormName = "Character Stratification"
            Case "Ageing"
                QryString = Ageingg()
                ResultFormName = "Aging"
            Case "MIS"
                QryString = MIS()
                ResultFormName = "MIS"
            Case "QuickSummarise"
                QryString = QuickSummarize()
                ResultFormName = "Quick Summarize"
            Case "KeySummarise"
                QryString = KeyfieldSummarize()
                ResultFormName = "Keyfield Summarize"
            Case "Count"
                QryString = AnalysisCount()
                ResultFormName = "Count"
            Case "Total"
                QryString = AnalysisTotal()
                ResultFormName = "Sum"
            Case "CumulativeTotal"
                QryString = Cumulative_Total()
                ResultFormName = "Cumulative Total"
            Case "Outliers"
                QryString = Outlier()
                ResultFormName = "Outliers"
            Case "Benfords_FirstDigit"
                QryString = BenfordFirstQuery
                ResultFormName = "Benford's Law"
            Case "Benfords_SecondDigit"
                QryString = BenfordSecondQuery
                ResultFormName = "Benford's Law"
            Case "Benfords_ThirdDigit"
                QryString = BenfordsThirdQuery
                ResultFormName = "Benford's Law"
            Case "Benfords_FourthDigit"
                QryString = BenfordFourthQuery
                ResultFormName = "Benford's Law"
            Case "DupIdentification"
                QryString = IdentifyDuplicatesNew()
                ResultFormName = " Identify Duplicates"
            Case "UniqueIdentification"
                QryString = IdentifyUniquesNew()
                ResultFormName = "Identify Unique"
            Case "SummarizeDuplicatesSingle"
                QryString = IdentifyDuplicatesNew()
                ResultFormName = "Identify Duplicates - Summarize"
            Case "DupNDupIdentification"
                QryString = IdentifyDupNDupDuplicates()
                ResultFormName = "Identify Duplicates In Duplicates"
            Case "DupNDupUniqueIdentification"
                QryString = IdentifyDupNDupUniques()
                ResultFormName = "Identify Duplicates In Unique"
            Case "SummariseDuplicates"
                QryString = SummarizeDuplicates()
                ResultFormName = "Summarize Duplicates"
            Case "OutOfMask"
                QryString = outofmaskQry
                ResultFormName = "Out Of Bounds"
            Case "TopLastRecord"
                QryString = TopLastRecordQry
                ResultFormName = "TopLast 'X' Records"
            Case "RandomSampling"
                ResultFormName = "Random Sampling"
                ' Writes this exact spelling back to GFName; since matching ignores case, the
                ' incoming value may have differed only in letter case.
                GFName = "RandomSampling"
                QryString = RandomSampling()
            Case "DateDifference"
                ResultFormName = "Date Difference"
                GFName = "DateDifference"
                QryString = DateDiffFunction()
            Case "JoinSheets"
                QryString = JoinFile()
                ResultFormName = "Join Files "
            Case "RelationShipBuilder"
                QryString = RelationshipBuilder()
                ResultFormName = "Relationship Builder"
            Case "CompareFiles"
                QryString = gREQryStr
                ResultFormName = "Compare Files"
            Case "AuthenticationCheck"
                QryString = AuthorisationCheck()
                ResultFormName = "Authentication Check"
            Case "StraRandomNumeric"
                QryString = NumericStratification_SRSampling()
                ResultFormName = "Stratified Random Sampling-Numeric"
            Case "SRSDate"
                QryString = SRSDateStratification()
                ResultFormName = "Stratified Random Sampling-Date"
            Case "SRSCharacter"
                QryString = SRSCharacterStratification()
                ResultFormName = "Stratified Random Sampling-Character"
            Case "DynamicFilter"
                Dim ord As String = Nothing
                ' An explicit column list is used only when the ordered list is as long as the
                ' full field list. For example, fields A, B, C ordered as C, A, B give "Select
                ' [C],[A],[B] from [sheet]". Otherwise every column is returned in table order.
                If gCFAllFields.Count = gCFOrderFields.Count Then
                    For i As Integer = 0 To gCFOrderFields.Count - 1
                        ord = ord & "[" & gCFOrderFields.Item(i).ToString & "],"
                    Next
                    ' Removes the comma left after the last bracketed name.
                    ord = ord.TrimEnd(",")
                    QryString = "Select " & ord & " from [" & tabname & "]"
                Else
                    QryString = "Select * from [" & tabname & "]"
                End If
                ResultFormName = "Dynamic Filter"
            Case "DateGaps"
                QryString = DateGaps()
                ResultFormName = "Date Gaps"
            Case "NumGaps"
                QryString = NumericGaps()
                ResultFormName = "Numeric Gaps"
            Case "CharGaps"
                QryString = CharacterGaps()
                ResultFormName = "Character Gaps"
            Case "Sequence"
                QryString = Sequence()
                ResultFormName = "Sequence"
            Case "Periodicity"
                QryString = periodicity()
                ResultFormName = "Periodicity Check"
            Case "RemoveDuplicates"
                QryString = RemoveDuplicatesInDuplicatesNew()
                ResultFormName = "Remove Duplicates"
            Case "RemoveDupInDup"
                QryString = RemoveDuplicatesInDuplicates()
                ResultFormName = "Remove Duplicates In Duplicates"
            Case "NumberAnalysis"
                QryString = gREQryStr
                ResultFormName = "Number Analysis"
            Case "AnalyticalReview"
                QryString = gREQryStr
                ResultFormName = "Analytical Review"
        End Select
        ' CumulativeTotal and SystematicSampling skip the generic fill because their own result
        ' routines fill the grid. Sequence also skips it and later reaches the final Else, which
        ' binds whatever cDs holds at that point.
        If GFName <> "CumulativeTotal" And GFName <> "SystematicSampling" And GFName <> "Sequence" Then
            If GFName <> "DaysNDates" Then
                cDs = FillDataset(QryString, CommandType.Text, Nothing)
                ' ValidateQry is read only after the fill. When it is False the method stops here,
                ' so the title, label and grid settings below are not updated.
                If ValidateQry = False Then
                    EndProgressBar()
                    Exit Sub
                End If
                Me.ResumeLayout()
            End If
            DataGridView1.DoubleBuffered(True)
        End If
        ' For these two analyses, an empty result is judged by the grid's rows rather than by cDs,
        ' because cDs is not filled for them here.
        If GFName = "CumulativeTotal" Then
            CumulativeTotalResult()
            Me.ResumeLayout()
            DataGridView1.DoubleBuffered(True)
            ' The Then part is empty; only the zero-row case does anything.
            If DataGridView1.Rows.Count >= 1 Then
            Else
                EndProgressBar()
                MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            End If
        ElseIf GFName = "SystematicSampling" Then
            SystematicSamplingResult()
            ResultFormName = "Systematic Sampling"
            Me.ResumeLayout()
            DataGridView1.DoubleBuffered(True)
            If DataGridView1.Rows.Count >= 1 Then
            Else
                EndProgressBar()
                MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            End If
        ElseIf GFName = "StraRandomNumeric" Then
            ' These three stratified sampling branches bind the first table only when it has rows.
            ' Unlike the final Else, they have no Try, so a cDs without tables raises an error out
            ' of the method.
            If cDs.Tables(0).Rows.Count >= 1 Then
                DataGridView1.DataSource = cDs.Tables(0)
            Else
                EndProgressBar()
                MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            End If
        ElseIf GFName = "SRSDate" Then
            If cDs.Tables(0).Rows.Count >= 1 Then
                DataGridView1.DataSource = cDs.Tables(0)
            Else
                EndProgressBar()
                MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            End If

        ElseIf GFName = "SRSCharacter" Then
            If cDs.Tables(0).Rows.Count >= 1 Then
                DataGridView1.DataSource = cDs.Tables(0)
            Else
                EndProgressBar()
                MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            End If
        ElseIf GFName = "CharGaps" Then
            ' Counts the format letters in gReSecFld, ignoring case: each N adds one numeric
            ' position to nc and each C one character position to cc. For example, "CCNNN" gives
            ' cc = 2 and nc = 3.
            Dim di, nc, cc As Integer
            For di = 0 To gReSecFld.Length - 1
                If UCase(gReSecFld(di)) = "N" Then
                    nc = nc + 1
                ElseIf UCase(gReSecFld(di)) = "C" Then
                    cc = cc + 1
                End If
            Next

            Dim adcnn As OleDbConnection
            ' The demo flag switches to a bundled Access database; otherwise the workbook at path
            ' s is opened through ACE as Excel, with the first row taken as headers.
            If gREeCAATDemo = True Then
                adcnn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
            Else
                adcnn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
            End If
            Dim ktest, kstr As String
            Dim kcmd As OleDbCommand
            Dim krdr As OleDbDataReader = Nothing
            adcnn.Open()
            Try
                kstr = Nothing
                ktest = Nothing
                ' Reads the first cc characters of the first field from a single row, to use as
                ' the character prefix shared by every gap value. For example, with cc = 2 and a
                ' value "AB007", kstr becomes "AB". If no row comes back, kstr stays Nothing and
                ' no prefix is added.
                ktest = "Select top 1 left(" & gReFirstFld & "," & cc & ") from [" & tabname & "]"
                kcmd = New OleDbCommand(ktest, adcnn)
                kcmd.CommandType = CommandType.Text
                krdr = kcmd.ExecuteReader()
                While krdr.Read()
                    kstr = krdr.Item(0).ToString
                End While

                krdr.Close()
                kcmd.Cancel()
            Finally
                ' Runs even when the query throws, so the connection is always released; closing a
                ' reader that is already closed is allowed.
                If krdr IsNot Nothing Then krdr.Close()
                adcnn.Close()
            End Try
            ' Rebuilds each gap row as text. Columns 0 and 1 of cDs hold the numeric ends of the
            ' gap and column 2 its range, and the prefix and leading zeros are put back onto both
            ' ends.
            Dim dt As New DataTable("Gaps")
            dt.Columns.Add("Gaps_From", GetType(String))
            dt.Columns.Add("Gaps_To", GetType(String))
            dt.Columns.Add("Range", GetType(Integer))
            Dim rl, abc As Integer
            Dim sh, tb As String
            For rl = 0 To cDs.Tables(0).Rows.Count - 1
                ' The row is added first and then filled by index rl, so each row in dt lines up
                ' with the same row in cDs.
                dt.Rows.Add()
                sh = Nothing
                tb = Nothing
                ' Left-pads with zeros up to nc digits. For example, with nc = 3, kstr "AB" and a
                ' From value of 7, sh becomes "00" and Gaps_From becomes "AB007". A value longer
                ' than nc, such as 1234, is neither padded nor cut.
                If Len(cDs.Tables(0).Rows(rl).Item(0).ToString) < nc Then
                    abc = nc - Len(cDs.Tables(0).Rows(rl).Item(0).ToString)
                    For r As Integer = 0 To abc - 1
                        sh = sh & "0"
                    Next
                End If
                If Len(cDs.Tables(0).Rows(rl).Item(1).ToString) < nc Then
                    abc = nc - Len(cDs.Tables(0).Rows(rl).Item(1).ToString)
                    For r As Integer = 0 To abc - 1
                        tb = tb & "0"
                    Next
                End If
                dt.Rows(rl).Item(0) = kstr & sh & cDs.Tables(0).Rows(rl).Item(0).ToString
                dt.Rows(rl).Item(1) = kstr & tb & cDs.Tables(0).Rows(rl).Item(1).ToString
                ' The range is copied unchanged into the Integer column.
                dt.Rows(rl).Item(2) = cDs.Tables(0).Rows(rl).Item(2)
            Next
            ' Checked after the loop; with zero rows the loop body never runs and only the message
            ' is shown.
            If cDs.Tables(0).Rows.Count >= 1 Then
                DataGridView1.DataSource = dt
            Else
                EndProgressBar()
                MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            End If
        ElseIf GFName = "MIS" Then
            ' With quarterly increments, column 0 holds Q1 to Q4 and column 2 is overwritten with
            ' the month span, for example Q2 becomes "Apr-Jun". Any other value in column 0 leaves
            ' column 2 as it was.
            If gReIncrVal = "Quarter" Then
                For i As Integer = 0 To cDs.Tables(0).Rows.Count - 1
                    Select Case cDs.Tables(0).Rows(i).Item(0).ToString
                        Case "Q1"
                            cDs.Tables(0).Rows(i).Item(2) = "Jan-Mar"
                        Case "Q2"
                            cDs.Tables(0).Rows(i).Item(2) = "Apr-Jun"
                        Case "Q3"
                            cDs.Tables(0).Rows(i).Item(2) = "July-Sep"
                        Case "Q4"
                            cDs.Tables(0).Rows(i).Item(2) = "Oct-Dec"
                    End Select
                Next
                If cDs.Tables(0).Rows.Count >= 1 Then
                    DataGridView1.DataSource = cDs.Tables(0)
                    ' The quarter code column is hidden once the month labels exist.
                    DataGridView1.Columns.Item(0).Visible = False
                Else
                    EndProgressBar()
                    MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                End If
            Else
                If cDs.Tables(0).Rows.Count >= 1 Then
                    DataGridView1.DataSource = cDs.Tables(0)
                Else
                    EndProgressBar()
                    MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                End If
            End If
        Else
            ' Catch-all path: any exception here, including cDs being Nothing or having no table,
            ' ends in the same no-records message instead of propagating.
            Try
                If cDs.Tables(0).Rows.Count >= 1 Then
                    ' Stratification results get a StrataNo column numbered by row order, so three
                    ' strata rows become 1, 2 and 3. Columns.Count - 1 is the index of the column
                    ' just added.
                    If GFName = "SNumeric" Or GFName = "SDate" Or GFName = "SCharacter" Then
                        cDs.Tables(0).Columns.Add("StrataNo", Type.GetType("System.Double"))
                        For i As Integer = 0 To cDs.Tables(0).Rows.Count - 1
                            cDs.Tables(0).Rows(i).Item(cDs.Tables(0).Columns.Count - 1) = i + 1
                        Next
                    End If
                    DataGridView1.DataSource = cDs.Tables(0)
                Else
                    EndProgressBar()
                    MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                End If
            Catch
                EndProgressBar()
                MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            End Try

        End If
        ' Runs for every path that did not exit early, including the empty-result paths after
        ' their message box.
        ResultDataGridViewSettings()
        ' TotalRec is taken from the same RowCount, so right after display the label reads n/n,
        ' for example "120/120 Records".
        TotalRec = DataGridView1.RowCount
        lblRecords.Text = DataGridView1.RowCount & "/" & TotalRec & " " & "Records         Condition: " & gReCondtoDisp & ""
        Me.Cursor = Cursors.Default
        UpDateMyStatus()
        ' The sampling ribbon panel is switched on only for the three stratified sampling
        ' analyses; nothing here switches it off for the others.
        If GFName = "StraRandomNumeric" Or GFName = "SRSDate" Or GFName = "SRSCharacter" Then RibbonPanelSampling.Enabled = True
        Me.Text = ResultFormName & " " & "Results"
        Try
            ' String.Contains and Replace compare ordinally, so only the exact text "PercentageOf"
            ' matches. For example, "PercentageOfAmount" is shown as "%_Amount" with two decimals.
            ' Any error while formatting is ignored.
            For gi As Integer = 0 To DataGridView1.Columns.Count - 1
                If DataGridView1.Columns(gi).Name.Contains("PercentageOf") Then
                    DataGridView1.Columns(gi).HeaderText = DataGridView1.Columns(gi).Name.Replace("PercentageOf", "%_")
                    DataGridView1.Columns(gi).DefaultCellStyle.Format = "f2"
                End If
            Next
        Catch ex As Exception

        End Try
        ' Called unconditionally, even when an empty-result branch has already ended the progress
        ' bar above.
        EndProgressBar()
    End Sub



End Class

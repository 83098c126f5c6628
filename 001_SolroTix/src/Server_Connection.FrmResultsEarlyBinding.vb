' Picks the SQL text for the current analysis named in GFName, sets the results-window title in
' ResultFormName, and loads the rows into the shared dataset cDs. The query text either comes
' ready-made from the shared strings gQrySQL or gREQryStr, filled by earlier steps, or is built by
' an operation-specific method called here. Once chosen, the text is saved in Save_As_Qry and, for
' most operations, run through Svr_FillDataset. A few operations skip that fetch: some return True
' early after ending the progress bar, and some leave cDs untouched. The Boolean result tells the
' caller whether cDs can be shown.
Option Compare Text
Imports System.Data.SqlClient
Imports System.Security.AccessControl
Imports System.Net.Mail
Imports System.Runtime.InteropServices
Imports WINCER_GRD

Partial Public Class Server_Connection
    ''' <summary>
    ''' Returns False in only two cases: the summarize-duplicates builder yields no text, or cDs is
    ''' Nothing after the fetch step. Otherwise it returns True, including the early-exit paths for
    ''' Cumulative Total and Outliers. Callers must set GFName and the shared inputs each branch
    ''' reads before calling.
    ''' </summary>
    Public Shared Function FrmResultsEarlyBinding() As Boolean
        ' Stays Nothing when GFName matches no Case or a Benford period type matches no branch.
        ' That Nothing is then what gets stored in Save_As_Qry and handed to the fetch.
        Dim gSQLQryStr As String = Nothing
        ' Option Compare Text makes each Case match without regard to letter case, so
        ' "dynamicfilter" selects the DynamicFilter branch. Only the first matching Case runs.
        Select Case GFName
            Case "JoinAndComputeMultipleFiles"
                ' Branches that reuse gQrySQL or gREQryStr build nothing here. The operation's
                ' earlier step must have filled the same shared string this branch reads, or stale
                ' text from a previous run is executed.
                gSQLQryStr = gQrySQL
                ResultFormName = "Join And Compute Multiple"
            Case "JoinAndCompute2Files"
                gSQLQryStr = gQrySQL
                ResultFormName = "Join And Compute"
            Case "Add Date Column"
                gSQLQryStr = gQrySQL
                ResultFormName = "Add Date Column"
            Case "By Column(s)"
                gSQLQryStr = gREQryStr
                ResultFormName = "Split Sheet - By Column(s)"
            Case "Back Dated"
                gSQLQryStr = gREQryStr
                ResultFormName = "Back Dated Entries"
            Case "Validate Mandatory Data"
                gSQLQryStr = gREQryStr
                ResultFormName = "Validate Mandatory Data"
            Case "ValidateExistence"
                gSQLQryStr = gREQryStr
                ResultFormName = "Validate Existence"
            Case "CompareColumns"
                gSQLQryStr = CompareColumn()
                ResultFormName = "Compare Columns"
            Case "ValidateTotals"
                gSQLQryStr = gREQryStr
                ResultFormName = "Validate Totals"
            Case "ValidateDate"
                gSQLQryStr = gREQryStr
                ResultFormName = "Validate Date"
            Case "ValidateDuplicates"
                gSQLQryStr = gREQryStr
                ResultFormName = "Validate Duplicates"
            Case "GSTR2Matching"
                gSQLQryStr = gREQryStr
                ResultFormName = "GSTR 2 Matching"
            ' Select Case runs only the first matching label. This branch, which reads gREQryStr,
            ' handles FindAllFromFields, and the later Case with the same label is never reached.
            Case "FindAllFromFields"
                gSQLQryStr = gREQryStr
                ResultFormName = "FindAllFromFields"
            Case "TrendLine"
                gSQLQryStr = gREQryStr
                ResultFormName = "Trend Line"
            Case "Aging_TwoFld"
                gSQLQryStr = Aging_TwoFld()
                ResultFormName = "Aging"
            ' No title is assigned in this branch, so ResultFormName keeps whatever value it
            ' already holds unless the builder sets it.
            Case "ABC Analysis Sum"
                gSQLQryStr = ABCAnalysisSum()
            Case "Pareto Analysis Two"
                gSQLQryStr = TwoParetoAnalysis()
            ' Both percentile cases call the same builder and differ only in the title they show.
            Case "Data Percentile Analysis Default"
                gSQLQryStr = PercentileAnalysisDefaultQry()
                ResultFormName = "Percentiles"
            Case "Percentile Analysis Default"
                gSQLQryStr = PercentileAnalysisDefaultQry()
                ResultFormName = "Percentile Analysis"
            Case "Fill With Leading Zeros"
                gSQLQryStr = FillWithLeading()
                ResultFormName = "Fill With Leading Zeros"
            Case "Consolidate Report"
                gSQLQryStr = gREQryStr
                ' The leading space in this and several other titles is kept exactly as written
                ' and appears in the displayed name.
                ResultFormName = " Consolidate Report"
            Case "ABCD Analysis Single"
                gSQLQryStr = ABCDAnalysisSingle()
                ResultFormName = "ABCD Analysis Single"
            Case "ABCD Analysis Two"
                gSQLQryStr = ABCDAnalysisTwo()
                ResultFormName = "ABCD Analysis Two"
            Case "3_WayMatching"
                gSQLQryStr = ThreeWayMatching()
                ResultFormName = "3_WayMatching"
            Case "SoundEx"
                gSQLQryStr = SoundEx()
                ResultFormName = "Soundex/SoundLike"
            Case "Classify"
                gSQLQryStr = Classify()
                ResultFormName = "Classify"
            Case "QuickSummarise"
                gSQLQryStr = QuickSummarize()
                ResultFormName = "Quick Summarize"
            Case "KeySummarise"
                gSQLQryStr = KeyfieldSummarize()
                ResultFormName = "Keyfield Summarize"
            ' The two-field and single-field numeric stratifications use different builders but
            ' share the same title.
            Case "SNumeric_Two"
                gSQLQryStr = NumericStratification_Two()
                ResultFormName = "Numeric Stratification"
            Case "SNumeric"
                gSQLQryStr = NumericStratification()
                ResultFormName = "Numeric Stratification"
            Case "SDate"
                gSQLQryStr = DateStratification()
                ResultFormName = "Date Stratification"
            Case "SCharacter"
                gSQLQryStr = CharacterStratification()
                ResultFormName = "Character Stratification"
            Case "DupIdentification"
                ' The plain duplicate listing and the summarize variant below share
                ' IdentifyDuplicatesNew. Only the summarize variant checks its result.
                gSQLQryStr = IdentifyDuplicatesNew()
                ResultFormName = " Identify Duplicates"
            Case "SummarizeDuplicatesSingle"
                gSQLQryStr = IdentifyDuplicatesNew()
                ' Comparing a String to Nothing with = treats Nothing as an empty string. This
                ' test therefore stops on either Nothing or "", returning False before Save_As_Qry
                ' is changed.
                If gSQLQryStr = Nothing Then
                    Return False
                End If
                ResultFormName = "Identify Duplicates - Summarize"
            Case "UniqueIdentification"
                gSQLQryStr = IdentifyUniquesNew()
                ResultFormName = "Identify Unique"
            Case "RemoveDuplicates"
                gSQLQryStr = RemoveDuplicatesInDuplicatesNew()
                ResultFormName = "Remove Duplicates"
            Case "NumGaps"
                gSQLQryStr = NumericGaps()
                ResultFormName = "Numeric Gaps"
            Case "DateGaps"
                gSQLQryStr = DateGaps()
                ResultFormName = "Date Gaps"
            Case "CharGaps"
                gSQLQryStr = CharacterGaps()
                ResultFormName = "Character Gaps"
            Case "SameSimilarity"
                gSQLQryStr = IdentifySameSimilarity()
                ResultFormName = " Same Similarity"
            Case "Duplicates In Same Rows"
                gSQLQryStr = SameSameRows()
                ResultFormName = " Duplicates In Same Row(s)"
            ' Like the ABC cases, the Pareto branches set no title here.
            Case "Pareto Analysis"
                gSQLQryStr = ParetoAnalysis()
            Case "ABC Analysis"
                gSQLQryStr = ABCAnalysis()
            Case "MVF"
                gSQLQryStr = MVF()
                ResultFormName = " Maximum Variance Factor"
            Case "RSF"
                gSQLQryStr = RSF()
                ResultFormName = " Relative Size Factor"
            Case "NumberAnalysis"
                gSQLQryStr = NumericAnalysis()
                ResultFormName = "Numeric Analysis"
            Case "CharacterAnalysis"
                gSQLQryStr = CharacterAnalysis()
                ResultFormName = "Character Analysis"
            Case "ExceptionReport"
                gSQLQryStr = gREQryStr
                ResultFormName = "Exceptional Report"
            Case "DynamicFilter"
                Dim gQryStr As String = Nothing

                ' An explicit column list is used only when the ordered field list has as many
                ' entries as the full field list. Otherwise every column is selected in table
                ' order.
                If gCFAllFields.Count = gCFOrderFields.Count Then
                    For i As Integer = 0 To gCFOrderFields.Count - 1
                        ' Each name is bracketed and followed by a comma. For ordered fields B, A
                        ' the loop gives "[B],[A]," and the trim below leaves "[B],[A]".
                        gQryStr = gQryStr & "[" & gCFOrderFields(i).ToString() & "],"
                    Next
                    gQryStr = gQryStr.TrimEnd(","c)
                    ' With table name T this yields "Select [B],[A] from [T]". Svr_gReTblNo names
                    ' the working table and is always wrapped in brackets.
                    gSQLQryStr = "Select " & gQryStr & " from [" & Svr_gReTblNo & "]"
                Else
                    gSQLQryStr = "Select * from [" & Svr_gReTblNo & "]"
                End If
                ResultFormName = "Dynamic Filter"
            Case "ListToFind"
                gSQLQryStr = gREQryStr
                ResultFormName = " List To Find"
            Case "QueryByValues"
                gSQLQryStr = gQrySQL
                ResultFormName = "Query By Value"
            Case "Benfords Law"
                ' The shared row total is passed to every digit builder as its range argument.
                Dim cRange As Integer = gCFTotalRows
                ' gRePeriodType selects which digit position is tested. Any value other than
                ' First, Second, Third or Fourth leaves the query Nothing and the title unchanged.
                If gRePeriodType = "First" Then
                    gSQLQryStr = BFL_FirstDigit(gReFirstFld, cRange)
                    ResultFormName = "Benford's Law - First Digit"
                ElseIf gRePeriodType = "Second" Then
                    gSQLQryStr = BFL_SecondDigit(gReFirstFld, cRange)
                    ResultFormName = "Benford's Law - Second Digit"
                ElseIf gRePeriodType = "Third" Then
                    gSQLQryStr = BFL_ThirdDigit(gReFirstFld, cRange)
                    ResultFormName = "Benford's Law - Third Digit"
                ElseIf gRePeriodType = "Fourth" Then
                    gSQLQryStr = BFL_FourthDigit(gReFirstFld, cRange)
                    ResultFormName = "Benford's Law - Fourth Digit"
                End If
            Case "SplitSheetByValue"
                gSQLQryStr = gQrySQL
                ResultFormName = "Split Sheet By value"
            Case "SplitSheet_ByGroup"
                gSQLQryStr = gQrySQL
                ResultFormName = "Split Sheet By Group"
            Case "SplitSheet_ByDate"
                gSQLQryStr = gQrySQL
                ResultFormName = "Split Sheet By Date"
            Case "SplitBy-Segment"
                gSQLQryStr = gQrySQL
                ResultFormName = "Split sheet by Segment"
            Case "IndexSheet"
                gSQLQryStr = gQrySQL
                ResultFormName = "Index Tables"
            Case "Count"
                gSQLQryStr = Count()
                ResultFormName = "Count"
            Case "Total"
                gSQLQryStr = Total()
                ResultFormName = "Total"
            Case "CumulativeTotal"
                ' With no minimum value (Nothing or ""), a query is built and later fetched. With
                ' a value, CumulativeTotalResult runs directly, and the fetch block below returns
                ' True without filling cDs.
                If gReMinVal = Nothing Then
                    gSQLQryStr = CumulativeTotal()
                Else
                    ' The builder's return value is not used here, so gSQLQryStr stays Nothing on
                    ' this path.
                    CumulativeTotalResult()
                End If
                ResultFormName = "Cumulative Total"
            Case "TopLastRecord"
                gSQLQryStr = TopLastRecords()
                ResultFormName = "Top / Last X"
            Case "Aging"
                gSQLQryStr = Ageing()
                ResultFormName = "Aging"
            Case "Remove Non-Alphabetic Characters"
                gSQLQryStr = gQrySQL
                ResultFormName = "Remove Non-Alphabetic Characters"
            Case "Remove Non-Numeric Characters"
                gSQLQryStr = gQrySQL
                ResultFormName = "Remove Non-Numeric Characters"
            Case "Remove Non-AlphaNumeric Characters"
                gSQLQryStr = gQrySQL
                ResultFormName = "Remove Non-AlphaNumeric Characters"
            Case "Remove Multiple Spaces"
                gSQLQryStr = gQrySQL
                ResultFormName = "Remove Multiple Spaces"
            Case "Remove All Spaces"
                gSQLQryStr = gQrySQL
                ResultFormName = "Remove All Spaces"
            Case "Remove Leading Spaces"
                gSQLQryStr = gQrySQL
                ResultFormName = "Remove Leading Spaces"
            Case "Remove Trailing Spaces"
                gSQLQryStr = gQrySQL
                ResultFormName = "Remove Trailing Spaces"
            Case "Remove Leading & Trailing Spaces"
                gSQLQryStr = gQrySQL
                ResultFormName = "Remove Leading & Trailing Spaces"
            Case "Remove Ending 'X' Characters"
                gSQLQryStr = gQrySQL
                ResultFormName = "Remove Ending 'X' Characters"
            Case "Remove Leading 'X' Characters"
                gSQLQryStr = gQrySQL
                ResultFormName = "Remove Leading 'X' Characters"
            Case "Remove All From 'X' Characters"
                gSQLQryStr = gQrySQL
                ResultFormName = "Remove All From 'X' Characters"
            Case "SmartSearchByRows"
                gSQLQryStr = gQrySQL
                ResultFormName = "Search By Rows"
            Case "OutOfBounds"
                gSQLQryStr = OutOfbounds()
                ResultFormName = "Out of Bounds"
            Case "Outliers"
                gSQLQryStr = Outlier()
                ResultFormName = "By Numbers"
            Case "Identify Format"
                gSQLQryStr = gQrySQL
                ResultFormName = "Identify Format"
            Case "DateDifference"
                gSQLQryStr = DateDifference()
                ResultFormName = "Date Sequence"
            Case "Sequence"
                gSQLQryStr = Sequence()
                ResultFormName = "Numeric Sequence"
            Case "SystematicSampling"
                gSQLQryStr = SystematicSampling()
                ResultFormName = "Systematic Sampling"
            Case "RandomSampling"
                gSQLQryStr = RandomSampling()
                ResultFormName = "Random Sampling"
            Case "MIS"
                gSQLQryStr = MIS()
                ResultFormName = "MIS"
            Case "JoinSheets"
                gSQLQryStr = JoinFiles()
                ResultFormName = "Join Files"
            Case "Append Files"
                gSQLQryStr = AppendFiles()
                ResultFormName = "Append Files"
            Case "CompareFiles"
                gSQLQryStr = gQrySQL
                ResultFormName = "Compare Files"
            Case "Verify Pattern"
                gSQLQryStr = VerifyPattern()
                ResultFormName = "Verify Pattern"
            Case "AuthenticationCheck"
                gSQLQryStr = AuthorisationCheck()
                ResultFormName = "Authentication Check"
            Case "AnalyticalReview"
                gSQLQryStr = AnalyticalReview_Function()
                ResultFormName = "Analytical Review"
            Case "SplitColumn"
                Dim gQryStr As String = String.Empty
                Try
                    ' Bracketed display columns come first in the select list. If gRESelFld_ToDis
                    ' is empty, gQryStr stays empty.
                    For i As Integer = 0 To gRESelFld_ToDis.Count - 1
                        gQryStr = gQryStr & "[" & gRESelFld_ToDis(i).ToString() & "],"
                    Next
                    ' Any exception while building the list is swallowed, and the statement below
                    ' is still assembled from whatever gQryStr then holds.
                    gQryStr = gQryStr.TrimEnd(","c)
                Catch ex As Exception

                End Try
                ' With display fields A and B and first field F on table T, this gives "select
                ' [A],[B],F from [T]". With no display fields the If drops the comma, giving
                ' "select F from [T]". gReFirstFld is inserted unbracketed, so it must already be
                ' a usable column expression.
                gSQLQryStr = "select " & If(String.IsNullOrEmpty(gQryStr), "", gQryStr & ",") & gReFirstFld.ToString() & " from [" & Svr_gReTblNo & "]"
                ResultFormName = "Split Column"
            Case "CombineColumn"
                Dim gQryStr As String = String.Empty
                Try
                    For i As Integer = 0 To gRESelFld_ToDis.Count - 1
                        gQryStr = gQryStr & "[" & gRESelFld_ToDis(i).ToString() & "],"
                    Next
                    gQryStr = gQryStr.TrimEnd(","c)
                Catch ex As Exception

                End Try
                ' Built the same way as the Split Column statement above: the optional bracketed
                ' display list, then gReFirstFld as given.
                gSQLQryStr = "select " & If(String.IsNullOrEmpty(gQryStr), "", gQryStr & ",") & gReFirstFld & " from [" & Svr_gReTblNo & "]"
                ResultFormName = "Combine Column"
            Case "Lower Case"
                gSQLQryStr = gQrySQL
                ResultFormName = "Lower Case"
            Case "Upper Case"
                gSQLQryStr = gQrySQL
                ResultFormName = "Upper Case"
            Case "Sentence Case"
                gSQLQryStr = gQrySQL
                ResultFormName = "Sentence Case"
            Case "Title Case"
                gSQLQryStr = gQrySQL
                ResultFormName = "Title Case"
            Case "Remove-SpecificCharacter"
                gSQLQryStr = gQrySQL
                ResultFormName = "Remove-Specific Character"
            ' This label repeats an earlier Case, and the earlier one matches first.
            Case "FindAllFromFields"
                gSQLQryStr = gQrySQL
            Case "FindAllValues"
                gSQLQryStr = gQrySQL
            Case "Changes"
                gSQLQryStr = gQrySQL
            Case "To Numeric"
                gSQLQryStr = gQrySQL
                ResultFormName = "Convert To Numeric"
            Case "To Character"
                gSQLQryStr = gQrySQL
                ResultFormName = "Convert To Character"
            Case "To Date"
                gSQLQryStr = gQrySQL
                ResultFormName = "Convert To Date"
            Case "To Money"
                gSQLQryStr = gQrySQL
                ResultFormName = "Convert To Money"
            Case "RevesePolarity"
                gSQLQryStr = gQrySQL
                ResultFormName = "Revese Polarity"
            Case "Compute Age"
                gSQLQryStr = gQrySQL
                ResultFormName = "Compute Age"
            Case "Debit and Credit Column"
                gSQLQryStr = gQrySQL
                ResultFormName = "Debit and Credit Column"
            Case "Link Analysis Two"
                gSQLQryStr = LinkAnalysis_Two()
                ResultFormName = "Link Analysis Two"
            Case "Link Analysis Three"
                gSQLQryStr = LinkAnalysis_Three()
                ResultFormName = "Link Analysis Three"
            Case "Link Analysis More Three"
                gSQLQryStr = LinkAnalysis_MoreThree()
                ResultFormName = "Link Analysis More Three"
        End Select
        ' The chosen text is recorded before any fetch, including on the early-return paths below,
        ' so Save_As_Qry reflects this call's query even when nothing is run.
        Save_As_Qry = gSQLQryStr
        ' This block decides whether to fetch. Most operations fetch gSQLQryStr into cDs.
        ' Cumulative Total and Outliers fetch only in their query-based mode. Top/Last X may reuse
        ' a prepared table. Some operations skip the fetch altogether.
        If GFName = "CumulativeTotal" Then
            If gReMinVal = Nothing Then
                cDs = Svr_FillDataset(gSQLQryStr, CommandType.Text, Nothing)
            Else
                ' The alternate mode has already done its work during query selection, so the
                ' progress bar is closed and True is returned with cDs left as it was.
                EndProgressBar()
                Return True
            End If
        ElseIf GFName = "Outliers" Then
            ' Only when no second field is chosen ("None") is the Outlier query fetched. With a
            ' second field the function returns True without fetching.
            If gReSecFld = "None" Then
                cDs = Svr_FillDataset(gSQLQryStr, CommandType.Text, Nothing)
            Else
                EndProgressBar()
                Return True
            End If
        ElseIf GFName = "SplitSheetByValue" Then
            cDs = Svr_FillDataset(gSQLQryStr, CommandType.Text, Nothing)
        ElseIf GFName = "CharGaps" Or GFName = "DateGaps" Or GFName = "NumGaps" Or GFName = "Sequence" Or GFName = "DateDifference" Then
        ElseIf GFName = "TopLastRecord" Then
            ' A prefilled TopLast_Datatable is shown as is, and the query is fetched only when
            ' that table has no rows.
            If TopLast_Datatable.Rows.Count > 0 Then
                Try
                    cDs = New DataSet
                    ' A DataTable can belong to only one DataSet at a time. If it is already in
                    ' another one, Add throws, and the catch adds a copy instead.
                    cDs.Tables.Add(TopLast_Datatable)
                Catch EX As Exception
                    cDs = New DataSet
                    cDs.Tables.Add(TopLast_Datatable.Copy)
                End Try
            Else
                ' With no prepared rows, Top/Last X falls back to running the built query.
                cDs = Svr_FillDataset(gSQLQryStr, CommandType.Text, Nothing)
            End If
        ElseIf GFName = "MIS" And gReIncrVal = "WeekOfYear" Then
        Else
            ' Default path for every operation not singled out above. The gap, sequence,
            ' date-difference and week-of-year MIS cases skip any fetch and leave cDs untouched.
            cDs = Svr_FillDataset(gSQLQryStr, CommandType.Text, Nothing)
        End If
        ' A Nothing dataset at this point means nothing can be shown, and the caller receives
        ' False.
        If IsNothing(cDs) Then
            Return False
        Else
            Try
                ' RSF needs a follow-up step on the fetched data. Any exception from it is
                ' swallowed, and the function still returns True.
                If GFName = "RSF" Then
                    RSF_Result()
                End If
            Catch ex As Exception

            End Try
            ' Renaming GFName to MIS changes the shared operation name that later code reads. This
            ' applies only for List To Find results whose minimum-value marker is "DateType".
            If GFName = "ListToFind" And gReMinVal = "DateType" Then
                GFName = "MIS"
            End If
            ' Reached whenever cDs is not Nothing, whether it was filled by this call or kept from
            ' earlier.
            Return True
        End If
    End Function

End Class

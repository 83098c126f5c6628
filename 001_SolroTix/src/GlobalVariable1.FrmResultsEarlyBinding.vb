' Picks the query and result-window title for the analysis named in GFName, runs it into the
' shared DataSet cDs, then reshapes that result for a few analyses. Most names reuse the prebuilt
' gREQryStr, while others call a builder function, and a few build a SELECT inline from
' gRESelFld_ToDis, gReFirstFld and tabname. Callers must set GFName and the globals each branch
' reads before calling, because everything passes through shared variables (QryString,
' ResultFormName, cDs) rather than parameters. Under Option Compare Text, every name test below
' ignores case, so "outliers" selects the same branch as "Outliers".
Option Compare Text

Imports System
Imports System.Data
Imports System.Windows.Forms

Imports System.Text.RegularExpressions

Imports SolroTix.MainApp


Partial Public Class GlobalVariable1

    ''' <summary>
    ''' Returns True when the query and its post-processing finish, or at once for Outliers with a
    ''' second field. When ValidateQry is False after a fill, it jumps past the final assignment, so
    ''' the function keeps its default result of False. Exceptions thrown by the builders, by
    ''' FillDataset or by the CharGaps reader are not caught here and leave the function.
    ''' </summary>
    Public Shared Function FrmResultsEarlyBinding() As Boolean
        'Creating Object for the Excel Application
        'Creating database connection
        Dim jj As Integer
        ' In this first group of names, the query comes from gREQryStr, and ResultFormName is not
        ' assigned, so it keeps whatever value it already holds.
        If GFName = "ClassifyWithAI" Then 'Do not change this style of creating query and do not use Go tYPE Qry
            QryString = gREQryStr
        ElseIf GFName = "IdentifyDuplicateAI" Then
            QryString = gREQryStr
        ElseIf GFName = "IdentifyUniques" Then
            QryString = gREQryStr
        ElseIf GFName = "RemoveDuplicateWithAI" Then
            QryString = gREQryStr
        ElseIf GFName = "TransposeValues2Columns" Then
            QryString = gREQryStr
        ElseIf GFName = "DBTrans_Summary" Then
            QryString = gREQryStr
        ElseIf GFName = "CashBankTrans_Summary" Then
            QryString = gREQryStr
        ElseIf GFName = "CashTrans_Summary" Then
            QryString = gREQryStr
        ElseIf GFName = "BankTrans_Summary" Then
            QryString = gREQryStr
        ElseIf GFName = "XML2ExcelSummary" Then
            QryString = gREQryStr

        ElseIf GFName = "Validator" Then
            ' Validator builds its own query instead of taking gREQryStr.
            QryString = Validator()
            ResultFormName = "Validator"
        ElseIf GFName = "Validate Mobile Nos" Then
            ' The query comes from ValidateMobileNos, and the title is set on the next line.
            QryString = ValidateMobileNos()
            ResultFormName = "Validate GSTIN"
        ElseIf GFName = "LedgerVoucher_Classify" Then
            QryString = gREQryStr
            ResultFormName = "LedgerVoucher_Classify"
        ElseIf GFName = "InventoryTrans_Group" Then
            QryString = gREQryStr
            ResultFormName = "InventoryTrans_Group"
        ElseIf GFName = "AppendFiles_Condition" Then
            QryString = gREQryStr
            ResultFormName = "Append Files"
        Else
            ' These nested Else/If levels act as one chain, tested top to bottom. Only the first
            ' name that matches runs.
            If GFName = "IdentifyDuplicates_QuickSummarise" Then
                QryString = gREQryStr
                ResultFormName = "Identify Duplicates"
            Else
                If GFName = "SampleFunction" Then
                    QryString = gREQryStr
                    ResultFormName = "Sample Function"
                ElseIf GFName = "Validate Domain" Then
                    QryString = gREQryStr
                    ResultFormName = "Validate Domain"
                ElseIf GFName = "Validate Email ID" Then
                    QryString = gREQryStr
                    ResultFormName = "Validate Email Ids"
                ElseIf GFName = "Extract Email ID" Then
                    QryString = gREQryStr
                    ResultFormName = "Extract Email ID"
                ElseIf GFName = "CC_Extract" Then
                    QryString = gREQryStr
                ElseIf GFName = "LedVch_Extract" Then
                    QryString = gREQryStr
                ElseIf GFName = "DayBook_Extract" Then
                    QryString = gREQryStr
                ElseIf GFName = "LedgerVoucher" Then
                    QryString = gREQryStr
                ElseIf GFName = "Quick Join" Then
                    QryString = gREQryStr
                    ResultFormName = "Quick Join"
                ElseIf GFName = "JoinAndComputeMultipleFiles" Then
                    QryString = gREQryStr
                    ResultFormName = "Join And Compute Multiple Files"
                ElseIf GFName = "JoinAndCompute2Files" Then
                    QryString = gREQryStr
                    ResultFormName = "Join And Compute Files"
                ElseIf GFName = "CMF_CalculatePercentage" Then
                    QryString = gREQryStr
                    ' Blanks the title for this analysis rather than leaving the earlier value.
                    ResultFormName = ""
                ElseIf GFName = "GSTRMatching" Then
                    QryString = gREQryStr
                    ' Writes Result_Form, a separate variable, so ResultFormName is not changed by
                    ' this branch.
                    Result_Form = "GSTR Matching"
                ElseIf GFName = "CashBank_Duplicates" Then
                    QryString = gREQryStr
                    Result_Form = "Cash/Bank Transactions"
                ElseIf GFName = "ByMask" Then
                    QryString = gREQryStr
                    ResultFormName = "By Mask"
                ElseIf GFName = "IdentifyFormat" Then
                    QryString = gREQryStr
                    ResultFormName = "Identify Format"
                ElseIf GFName = "GSTRMatching" Then
                    QryString = gREQryStr
                    ResultFormName = "GSTR Matching"
                ElseIf GFName = "Compute_Compare" Then
                    QryString = ComputeCompare()
                    ResultFormName = "Compute & Compare"
                ElseIf GFName = "Detailed_Classify" Then
                    QryString = Detailed_Classify()
                    ResultFormName = "Classify"
                ElseIf GFName = "Add Auto Column" Then
                    QryString = gREQryStr
                    ResultFormName = "Add Auto Column (By Group)"
                ElseIf GFName = "Mon_IEB_Summary" Then
                    ' Mon_IEB_Summary and Mon_IE_Summary share one builder and one title.
                    QryString = Mon_IEB_Summary()
                    ResultFormName = "Income & Expenditure Monthly"
                ElseIf GFName = "Mon_IE_Summary" Then
                    QryString = Mon_IEB_Summary()
                    ResultFormName = "Income & Expenditure Monthly"
                ElseIf GFName = "IEB_Summary" Then
                    QryString = IEB_Summary()
                    ResultFormName = "Income & Expenditure"
                ElseIf GFName = "IE_Summary" Then
                    QryString = IE_Summary()
                    ResultFormName = "Income & Expenditure"
                ElseIf GFName = "Monthly_Reports1" Then
                    QryString = Monthly_Report1()
                    ResultFormName = "Monthly Report1"
                ElseIf GFName = "IO_Summary" Then
                    QryString = InOut_Flow()
                    ResultFormName = "In/Out Flow Statement"
                ElseIf GFName = "Period Analysis" Then
                    QryString = PeriodAnalysis()
                    ResultFormName = "Period Analysis"
                ElseIf GFName = "StrataAnalysis" Then
                    QryString = StrataAnalysis()
                    ResultFormName = "Strata Analysis"
                ElseIf GFName = "ValueAnalysis" Then
                    QryString = gREQryStr
                    ResultFormName = "Value Analysis"
                ElseIf GFName = "CompareTB" Then
                    QryString = CompareTB()
                    ResultFormName = "Compare Trial Balance"
                ElseIf GFName = "CompareColumns" Then
                    QryString = CompareColumn()
                    ResultFormName = "Compare Columns"
                ElseIf GFName = "Validate Mandatory Data" Then
                    QryString = gREQryStr
                    ResultFormName = "Validate Mandatory Data"
                ElseIf GFName = "ValidateDuplicates" Then
                    QryString = gREQryStr
                    ResultFormName = "Validate Duplicates"
                ElseIf GFName = "ValidateExistence" Then
                    QryString = gREQryStr
                    ResultFormName = "Validate Existence"
                ElseIf GFName = "ValidateTotals" Then
                    QryString = gREQryStr
                    ResultFormName = "Validate Totals"
                ElseIf GFName = "ValidateDate" Then
                    QryString = gREQryStr
                    ResultFormName = "Validate Date"
                ElseIf GFName = "Column-wise Matching" Then
                    QryString = gREQryStr
                    ResultFormName = "Column-wise Matching"
                ElseIf GFName = "E2TallySoft" Then
                    QryString = gREQryStr
                    ResultFormName = "E2Tally Soft"
                ElseIf GFName = "TrendLine" Then
                    QryString = gREQryStr
                    ResultFormName = "Trend Line"
                ElseIf GFName = "DB_Summary" Then
                    QryString = DB_Summary()
                    ResultFormName = "DB Summary"
                ElseIf GFName = "Link Analysis Two" Then
                    QryString = LinkAnalysis_Two()
                    ResultFormName = "Link Analysis Two"
                ElseIf GFName = "Link Analysis Three" Then
                    QryString = LinkAnalysis_Three()
                    ResultFormName = "Link Analysis Three"
                ElseIf GFName = "Link Analysis More Three" Then
                    QryString = LinkAnalysis_MoreThree()
                    ResultFormName = "Link Analysis More Three"
                ElseIf GFName = "Data Percentile Analysis Default" Then
                    ' Both percentile names use the same default query builder and the same title.
                    QryString = PercentileAnalysisDefaultQry()
                    ResultFormName = "Percentile Analysis"
                ElseIf GFName = "Percentile Analysis Default" Then
                    QryString = PercentileAnalysisDefaultQry()
                    ResultFormName = "Percentile Analysis"
                ElseIf GFName = "ABCD Analysis Single" Then
                    QryString = PatternAnalysis()
                    ResultFormName = "ABCD Analysis"
                ElseIf GFName = "ABCD Analysis Two" Then
                    QryString = Sum_PatternAnalysis()
                    ResultFormName = "ABCD Analysis"
                ElseIf GFName = "Pattern Analysis" Then
                    QryString = PatternAnalysis1()
                    ResultFormName = "Pattern Analysis"
                ElseIf GFName = "GSTR2Matching" Then
                    QryString = GSTR2()
                    ResultFormName = "GSTR-2 Matching"
                ElseIf GFName = "SoundEx" Then
                    QryString = SoundEx()
                    ResultFormName = "SoundEx / SoundsLike"
                ElseIf GFName = "Consolidate Report" Then
                    QryString = gREQryStr
                    ResultFormName = " Consolidate Report"
                ElseIf GFName = "Verify Pattern" Then
                    QryString = VerifyPattern()
                    ResultFormName = " Verify Pattern"
                ElseIf GFName = "Validate GSTIN" Then 'Adhoc
                    QryString = ValidateGSTIN()
                    ResultFormName = "Validate GSTIN"
                ElseIf GFName = "Luhn Algorithm" Then 'Adhoc
                    QryString = LuhnAlgorithm()
                    ResultFormName = "Luhn Algorithm"
                ElseIf GFName = "Duplicates In Same Rows" Then
                    QryString = SameSameRows()
                    ResultFormName = " Duplicates In Same Row(s)"
                ElseIf GFName = "FindDuplicates" Then 'Adhoc
                    QryString = gREQryStr
                    ' The title is built from AdvancedFindFunName, prefixed by two spaces, so it
                    ' changes with the find function that was chosen.
                    ResultFormName = "  " + AdvancedFindFunName + " - Finding Duplicates"
                ElseIf GFName = "RSF" Then
                    QryString = gREQryStr
                    ResultFormName = " Relative Size Factor"
                ElseIf GFName = "ListToFind" Then
                    QryString = gREQryStr
                    ResultFormName = " List To Find"
                ElseIf GFName = "ListToDelete" Then
                    QryString = gREQryStr
                    ResultFormName = " List To Delete"
                ElseIf GFName = "MVF" Then
                    QryString = MVF()
                    ResultFormName = " Maximum Variance Factor"
                ElseIf GFName = "Pareto Analysis" Then
                    ' The Pareto and ABC branches set only QryString, so the title stays as it
                    ' was.
                    QryString = ParetoAnalysis()
                ElseIf GFName = "Pareto Analysis Two" Then
                    QryString = TwoParetoAnalysis()
                ElseIf GFName = "ABC Analysis" Then
                    QryString = ABCAnalysis()
                ElseIf GFName = "ABC Analysis Sum" Then
                    QryString = ABCAnalysisSum()
                ElseIf GFName = "SameSimilarity" Then 'Adhoc
                    QryString = IdentifySameSimilarity()
                    ResultFormName = " Same Same Different"
                ElseIf GFName = "DuplicatesInSameRow" Then 'Adhoc
                    QryString = IdentifyDuplicatesRowValues()
                    ResultFormName = " Identify Duplicates In Row"
                ElseIf GFName = "DaysNDates" Then 'Adhoc
                    ' Only the title is set here. QryString is left untouched, and DaysNDates is
                    ' excluded from the generic fill further down.
                    ResultFormName = "DaysNDates"
                ElseIf GFName = "Format Date" Then
                    QryString = gREQryStr
                    ResultFormName = "Format Date"
                ElseIf GFName = "SmartSearchByRows" Then
                    QryString = gREQryStr
                    ResultFormName = "Smart Search By Rows"
                ElseIf GFName = "FindAllValues" Then
                    QryString = gREQryStr
                    ResultFormName = "Find All Values"
                ElseIf GFName = "FindAllFromFields" Then
                    QryString = gREQryStr
                    ResultFormName = "Find All From Column(s)"
                ElseIf GFName = "ExceptionReport" Then 'Adhoc
                    QryString = gREQryStr
                    ResultFormName = "Exceptional Report"
                ElseIf GFName = "CharacterAnalysis" Then 'Adhoc
                    QryString = CharacterAnalysis()
                    ResultFormName = "Character Analysis"
                ElseIf GFName = "SplitColumn" Then 'Adhoc
                    ' Builds a bracketed, comma-separated list of the display fields. Example:
                    ' fields Name and City give "[Name],[City]".
                    Dim KeyFields As String = String.Empty
                    Try
                        ' If gRESelFld_ToDis cannot be read, the empty Catch keeps the part
                        ' already built, and the query is then built without that list.
                        For jjjh As Integer = 0 To gRESelFld_ToDis.Count - 1
                            KeyFields = KeyFields & "[" & gRESelFld_ToDis(jjjh).ToString() & "],"
                        Next
                        KeyFields = KeyFields.TrimEnd(",")
                    Catch ex As Exception
                    End Try
                    ' Example: with tabname "Sheet1$" and gReFirstFld "Addr", the query is "select
                    ' [Name],[City],Addr from [Sheet1$]". With no key fields, it is "select Addr
                    ' from [Sheet1$]". gReFirstFld is inserted as given, with no brackets added.
                    QryString = "select " & If(String.IsNullOrEmpty(KeyFields), "", KeyFields & ",") & gReFirstFld.ToString() & " from [" & tabname & "]"
                    ResultFormName = "Split Column"
                ElseIf GFName = "CombineColumn" Then 'Adhoc
                    ' Builds the same key-field list as SplitColumn, followed by the column to
                    ' combine.
                    Dim KeyFields As String = String.Empty
                    Try
                        For numm As Integer = 0 To gRESelFld_ToDis.Count - 1
                            KeyFields = KeyFields & "[" & gRESelFld_ToDis(numm).ToString() & "],"
                        Next
                        KeyFields = KeyFields.TrimEnd(",")
                    Catch ex As Exception
                    End Try
                    QryString = "select " & If(String.IsNullOrEmpty(KeyFields), "", KeyFields & ",") & gReFirstFld & " from [" & tabname & "]"
                    ResultFormName = "Combine Column"
                ElseIf GFName = "SortFields" Then 'Adhoc
                    ' SortQuery is used as stored and is not rebuilt here.
                    QryString = SortQuery
                    ResultFormName = "Sort To New Sheet"
                ElseIf GFName = "TopLastRecord" Then
                    QryString = TopLastRecords()
                    ResultFormName = "Top/Last 'X' Records"
                ElseIf GFName = "TopLastRecords" Then ' This function is not used // Changed to TopLastRecord
                    QryString = Sampling_TopLastRecords()
                    ResultFormName = "Top/Last 'X' Records"
                ElseIf GFName = "Classify" Then
                    QryString = Classify()
                    ' One builder serves both titles, and ClassifyOrGroupBy decides which title is
                    ' shown.
                    If ClassifyOrGroupBy = "GroupBy" Then
                        ResultFormName = "Group By"
                    Else
                        ResultFormName = "Classify"
                    End If
                ElseIf GFName = "SNumeric" Then
                    QryString = NumericStratification()
                    ResultFormName = "Numeric Stratification"
                ElseIf GFName = "SNumeric_Two" Then
                    QryString = NumericStratification_Two()
                    ResultFormName = "Numeric Stratification"
                ElseIf GFName = "SDate" Then
                    QryString = DateStratification()
                    ResultFormName = "Date Stratification"
                ElseIf GFName = "SCharacter" Then
                    QryString = CharacterStratification()
                    ResultFormName = "Character Stratification"
                ElseIf GFName = "Aging" Then
                    QryString = Ageingg()
                    ResultFormName = "Aging"
                ElseIf GFName = "Aging_TwoFld" Then
                    QryString = Aging_TwoFld()
                    ResultFormName = "Aging"
                ElseIf GFName = "MIS" Then
                    QryString = MIS()
                    ResultFormName = "MIS"
                ElseIf GFName = "3D_NumericStratify" Then
                    QryString = ThreeD_NumericStratify()
                    ResultFormName = "3D - Numeric Stratify"
                ElseIf GFName = "3D_CharStratify" Then
                    QryString = ThreeD_CharStratify()
                    ResultFormName = "3D - Character Stratify"
                ElseIf GFName = "3D_AgingStratify" Then
                    QryString = ThreeD_AgingStratify()
                    ResultFormName = "3D - Aging Two Fields Stratify"
                ElseIf GFName = "3D_Aging" Then
                    QryString = ThreeD_Aging()
                    ResultFormName = "3D - Aging Stratify"
                ElseIf GFName = "QuickSummarise" Then
                    QryString = QuickSummarize()
                    ResultFormName = "Quick Summarize"
                ElseIf GFName = "KeySummarise" Then
                    QryString = KeyfieldSummarize()
                    ResultFormName = "Keyfield Summarize"
                ElseIf GFName = "Count" Then
                    QryString = AnalysisCount()
                    ResultFormName = "Count"
                ElseIf GFName = "Total" Then
                    QryString = AnalysisTotal()
                    ResultFormName = "Sum"
                ElseIf GFName = "CumulativeTotal" Then
                    QryString = Cumulative_Total()
                    ResultFormName = "Cumulative Total"
                ElseIf GFName = "Outliers" Then
                    QryString = Outlier()
                    ' The title names the method and the threshold in gReMinVal. Example: "Times",
                    ' Amount and 2 give "Outliers : Average  on Amount is - 2". Any other
                    ' gReIncrVal leaves the title unchanged.
                    If gReIncrVal = "Times" Then
                        ResultFormName = "Outliers : Average  on " & gReFirstFld & " is - " & gReMinVal
                    ElseIf gReIncrVal = "STDEV" Then
                        ResultFormName = "Outliers : Standard Deviations on " & gReFirstFld & " is - " & gReMinVal
                    End If
                ElseIf GFName = "Benfords Law" Then 'Duplicate with BenfordsDist
                    ' gCFTotalRows is passed to the digit builder as the row count. gRePeriodType
                    ' chooses the digit position, and a value other than the four listed leaves
                    ' QryString and the title as they were.
                    Dim tt As Integer = gCFTotalRows
                    If gRePeriodType = "First" Then
                        QryString = BFL_FirstDigit(gReFirstFld, tt)
                        ResultFormName = "Benford's Law - First Digit"
                    ElseIf gRePeriodType = "Second" Then
                        QryString = BFL_SecondDigit(gReFirstFld, tt)
                        ResultFormName = "Benford's Law - Second Digit"
                    ElseIf gRePeriodType = "Third" Then
                        QryString = BFL_ThirdDigit(gReFirstFld, tt)
                        ResultFormName = "Benford's Law - Third Digit"
                    ElseIf gRePeriodType = "Fourth" Then
                        QryString = BFL_FourthDigit(gReFirstFld, tt)
                        ResultFormName = "Benford's Law - Fourth Digit"
                    End If
                ElseIf GFName = "DupIdentification" Then
                    QryString = IdentifyDuplicatesNew()
                    ResultFormName = " Identify Duplicates"
                ElseIf GFName = "UniqueIdentification" Then
                    QryString = IdentifyUniquesNew()
                    ResultFormName = "Identify Unique"
                ElseIf GFName = "SummarizeDuplicatesSingle" Then
                    QryString = IdentifyDuplicatesNew()
                    ResultFormName = "Identify Duplicates - Summarize"
                ElseIf GFName = "DupNDupIdentification" Then
                    QryString = IdentifyDupNDupDuplicates()
                    ResultFormName = "Identify Duplicates In Duplicates"
                ElseIf GFName = "DupNDupUniqueIdentification" Then
                    QryString = IdentifyDupNDupUniques()
                    ResultFormName = "Identify Duplicates In Unique"
                ElseIf GFName = "SummariseDuplicates" Then 'Summarize Duplicates
                    QryString = SummarizeDuplicates()
                    ResultFormName = "Summarize Duplicates"
                ElseIf GFName = "OutOfBounds" Then
                    QryString = OutOfbounds()
                    ResultFormName = "Out Of Bounds"
                ElseIf GFName = "TopLastRecord" Then
                    QryString = TopLastRecordQry
                    ResultFormName = "TopLast 'X' Records"
                ElseIf GFName = "RandomSampling" Then
                    ' GFName is assigned the same value it already has, so the tests that follow
                    ' behave as before.
                    ResultFormName = "Random Sampling"
                    GFName = "RandomSampling"
                    QryString = RandomSampling()
                ElseIf GFName = "DateDifference" Then
                    ResultFormName = "Date Difference"
                    GFName = "DateDifference"
                    QryString = DateDiffFunction()
                ElseIf GFName = "JoinSheets" Then
                    QryString = JoinFile()
                    ResultFormName = "Join Files "
                ElseIf GFName = "CompareNColumn" Then
                    QryString = CompareNColumn()
                    ResultFormName = "CompareNColumn"
                ElseIf GFName = "3_WayMatching" Then
                    QryString = ThreeWayMatching()
                    ResultFormName = "3-Way Matching"
                ElseIf GFName = "CompareNColumn_Multiple" Then
                    QryString = CompareNColumn4Multiple()
                    ResultFormName = "CompareNColumn-Multiple"
                ElseIf GFName = "CompareNColumn_FourFiles" Then
                    QryString = CompareNColumn4Multiple()
                    ResultFormName = "CompareNColumn-FourFiles"
                ElseIf GFName = "RelationShipBuilder" Then
                    QryString = RelationshipBuilder()
                    ResultFormName = "Relationship Builder"
                ElseIf GFName = "CompareFiles" Then 'Only interface
                    QryString = gREQryStr
                    ResultFormName = "Compare Files"
                ElseIf GFName = "CompareMultipleFiles" Then 'Only interface
                    QryString = gREQryStr
                    ResultFormName = "Compare Multiple Files"
                ElseIf GFName = "AuthenticationCheck" Then
                    QryString = AuthorisationCheck()
                    ResultFormName = "Authentication Check"
                ElseIf GFName = "StraRandomNumeric" Then
                    QryString = NumericStratification_SRSampling()
                    ResultFormName = "Stratified Random Sampling-Numeric"
                ElseIf GFName = "SRSDate" Then
                    QryString = SRSDateStratification()
                    ResultFormName = "Stratified Random Sampling-Date"
                ElseIf GFName = "SRSCharacter" Then
                    QryString = SRSCharacterStratification()
                    ResultFormName = "Stratified Random Sampling-Character"
                ElseIf GFName = "DynamicFilter" Then
                    ' KeyFields starts as Nothing here. With no selected fields, the loop adds
                    ' nothing and the TrimEnd call throws. The empty Catch then leaves QryString
                    ' as it was.
                    Dim KeyFields As String = Nothing
                    Try
                        For numm As Integer = 0 To gRESelFld_ToDis.Count - 1
                            KeyFields = KeyFields & "[" & gRESelFld_ToDis(numm).ToString() & "],"
                        Next
                        KeyFields = KeyFields.TrimEnd(",")
                        QryString = "Select " & KeyFields & " from [" & tabname & "]"
                    Catch ex As Exception
                    End Try
                    ResultFormName = "Dynamic Filter"
                ElseIf GFName = "Random Sort" Then
                    ' Takes gCFTotalRows rows in a random order. Rnd is given a per-row argument
                    ' so that the engine draws a value for each row rather than once for the
                    ' query. A null in the row-number column is replaced by 1.
                    If gCFNum.Count = 0 Then
                        QryString = "Select TOP " & gCFTotalRows & " * from [" & tabname & "] ORDER BY Rnd(iif([eCAAT_TS_Sc_No] is null,1,[eCAAT_TS_Sc_No])) "
                    Else
                        ' When a numeric field is chosen, its negated value times Time() seeds Rnd
                        ' for each row, so the order depends on both the field value and the time
                        ' of day.
                        QryString = "Select TOP " & gCFTotalRows & " * from [" & tabname & "] ORDER BY Rnd(-(iif(1000* " & gCFNum(0) & " is null,1," & gCFNum(0) & "))*Time()) "
                    End If
                    ResultFormName = "Random Sort"
                ElseIf GFName = "DateGaps" Then
                    QryString = DateGaps()
                    ResultFormName = "Date Gaps"
                ElseIf GFName = "NumGaps" Then
                    QryString = NumericGaps()
                    ResultFormName = "Numeric Gaps"
                ElseIf GFName = "CharGaps" Then
                    QryString = CharacterGaps()
                    ResultFormName = "Character Gaps"
                ElseIf GFName = "Sequence" Then
                    QryString = Sequence()
                    ResultFormName = "Sequence"
                ElseIf GFName = "Periodicity" Then
                    QryString = periodicity()
                    ResultFormName = "Periodicity Check"
                ElseIf GFName = "RemoveDuplicates" Then
                    QryString = RemoveDuplicatesInDuplicatesNew()
                    ResultFormName = "Remove Duplicates"
                ElseIf GFName = "RemoveDupInDup" Then
                    QryString = RemoveDuplicatesInDuplicates()
                    ResultFormName = "Remove Duplicates In Duplicates"
                ElseIf GFName = "NumberAnalysis" Then
                    QryString = NumericAnalysis()
                    ResultFormName = "Numeric Analysis"
                ElseIf GFName = "AnalyticalReview" Then
                    QryString = AnalyticalReview()
                    ResultFormName = "Analytical Review"
                End If
            End If
        End If
        ' With a second field chosen, Outliers returns True here, with no fill and no
        ' post-processing in this function. "None" or an empty value continues to the generic
        ' fill.
        If GFName = "Outliers" Then
            If gReSecFld = "None" Or gReSecFld = "" Then
            Else
                EndProgressBar()
                FrmResultsEarlyBinding = True
                GoTo SkipMe
            End If
        End If
        ' The names listed are not filled here. CumulativeTotal, RSF and SystematicSampling are
        ' handled in their own branches below, and the other names go on with cDs as it stands.
        If GFName <> "CumulativeTotal" And GFName <> "SystematicSampling" And GFName <> "RSF" _
                And GFName <> "NumGaps" And GFName <> "DateGaps" And GFName <> "CharGaps" _
                        And GFName <> "Sequence" And GFName <> "DateDifference" Then
            If GFName <> "DaysNDates" Then
                ' SumOfDays and WeekOfYear in gReIncrVal also skip the fill, for every name.
                If gReIncrVal = "SumOfDays" Then
                Else
                    If gReIncrVal <> "WeekOfYear" Then
                        If GFName = "InventoryTrans_Group" Then
                            Try
                                ' Empties the previous DataSet before it is replaced, so any other
                                ' code holding that same object sees it emptied. A failure here,
                                ' such as cDs being Nothing, is ignored.
                                cDs.Clear()
                            Catch ex As Exception
                            End Try
                            cDs = FillDataset(QryString, CommandType.Text, Nothing)
                        Else
                            If GFName = "TopLastRecord" Then
                                ' A non-empty TopLast_Datatable is shown as it is instead of
                                ' running QryString. An empty one falls back to the query.
                                If TopLast_Datatable.Rows.Count > 0 Then
                                    Try
                                        cDs = New DataSet
                                        ' A DataTable can belong to only one DataSet. If it is
                                        ' still attached to another one, Add throws, and the Catch
                                        ' adds a copy instead.
                                        cDs.Tables.Add(TopLast_Datatable)
                                    Catch ex As Exception
                                        cDs = New DataSet
                                        cDs.Tables.Add(TopLast_Datatable.Copy)
                                    End Try
                                Else
                                    cDs = FillDataset(QryString, CommandType.Text, Nothing)
                                End If
                            Else
                                cDs = FillDataset(QryString, CommandType.Text, Nothing)
                            End If
                        End If
                        ' When ValidateQry is False, the function stops the progress bar and
                        ' returns False, skipping all post-processing below.
                        If ValidateQry = False Then
                            EndProgressBar()
                            GoTo SkipMe
                        End If
                    End If
                End If
            End If
        End If

        If GFName = "CumulativeTotal" Then
            ' With no value in gReMinVal, the query is filled and the running total is computed
            ' without an index. Otherwise CumulativeTotalResult does the work without a fill here.
            If gReMinVal = Nothing Then
                cDs = FillDataset(QryString, CommandType.Text, Nothing)
                If ValidateQry = False Then
                    EndProgressBar()
                    GoTo SkipMe
                End If
                CumulativeTotal_NoIndex()
            Else
                CumulativeTotalResult()
            End If
            EndProgressBar()
        ElseIf GFName = "RSF" Then
            ' RSF is excluded from the generic fill, so it is filled and checked here with the
            ' same ValidateQry rule.
            cDs = FillDataset(QryString, CommandType.Text, Nothing)
            If ValidateQry = False Then
                EndProgressBar()
                GoTo SkipMe
            End If
            EndProgressBar()
        ElseIf GFName = "SystematicSampling" Then
            ' Systematic sampling produces its result through SystematicSamplingResult with no
            ' query fill. The title is set afterwards.
            SystematicSamplingResult()
            ResultFormName = "Systematic Sampling"
            EndProgressBar()
        ElseIf GFName = "StraRandomNumeric" Then
            ' For the stratified sampling names, the progress bar is ended here only when the
            ' result is empty. A non-empty result leaves it running.
            If cDs.Tables(0).Rows.Count >= 1 Then

            Else
                EndProgressBar()
            End If
        ElseIf GFName = "SRSDate" Then
            If cDs.Tables(0).Rows.Count >= 1 Then

            Else
                EndProgressBar()
            End If
        ElseIf GFName = "SRSCharacter" Then
            If cDs.Tables(0).Rows.Count >= 1 Then

            Else
                EndProgressBar()
            End If
        ElseIf GFName = "CharGaps" Then
            Dim nm As Integer
            Dim ConnOle As OleDb.OleDbConnection, cmdOle As OleDb.OleDbCommand
            Dim rdrOle As OleDb.OleDbDataReader = Nothing
            ' Counts the mask letters. Example: "CCNNN" gives nm = 3 numeric digits and jj = 2
            ' leading characters. Other letters are ignored.
            For i As Integer = 0 To gReSecFld.Length - 1
                If UCase(gReSecFld(i)) = "N" Then
                    nm = nm + 1
                ElseIf UCase(gReSecFld(i)) = "C" Then
                    jj = jj + 1
                End If
            Next
            ' In demo mode the prefix is read from a fixed Access database file. Otherwise it is
            ' read from the workbook at path s, whose first row is treated as headers.
            If gREeCAATDemo = True Then
                ConnOle = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
            Else
                ConnOle = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
            End If
            ConnOle.Open()
            Dim strNum As String = Nothing
            Dim N_strSQL As String = Nothing
            Try
                ' Reads the first jj characters of gReFirstFld from one row, as the common text
                ' prefix. Example: "AB007" with jj = 2 gives "AB". An empty table leaves strNum as
                ' Nothing. Without ORDER BY, the row read is whichever one the provider returns
                ' first.
                N_strSQL = "Select top 1 left(" & gReFirstFld & "," & jj & ") from [" & tabname & "]"
                cmdOle = New OleDb.OleDbCommand(N_strSQL, ConnOle)
                cmdOle.CommandType = CommandType.Text
                rdrOle = cmdOle.ExecuteReader()
                While rdrOle.Read
                    strNum = rdrOle.Item(0).ToString()
                End While
                rdrOle.Close()
                cmdOle.Cancel()
            Finally
                If rdrOle IsNot Nothing Then rdrOle.Close()
                ConnOle.Close()
            End Try

            ' Rebuilds each gap row from the numeric bounds in columns 0 and 1 and the count in
            ' column 2, restoring the text prefix to each bound.
            Dim Newdtable As New DataTable("Gaps")
            Newdtable.Columns.Add("Gaps_From", GetType(String))
            Newdtable.Columns.Add("Gaps_To", GetType(String))
            Newdtable.Columns.Add("Range", GetType(Integer))
            For kk As Integer = 0 To cDs.Tables(0).Rows.Count - 1
                Newdtable.Rows.Add()
                Dim Space1, Space2 As String
                Space1 = Nothing
                Space2 = Nothing
                ' Pads a bound with leading zeros up to nm digits. Example: nm = 3 and 7 give
                ' "007", while a bound that already has nm or more digits is left as it is.
                If Len(cDs.Tables(0).Rows(kk)(0).ToString()) < nm Then
                    Dim totSpace As Integer = nm - Len(cDs.Tables(0).Rows(kk)(0).ToString())
                    For kjj As Integer = 0 To totSpace - 1
                        Space1 = Space1 & "0"
                    Next
                End If
                If Len(cDs.Tables(0).Rows(kk)(1).ToString()) < nm Then
                    Dim totSpace As Integer = nm - Len(cDs.Tables(0).Rows(kk)(1).ToString())
                    For kjj As Integer = 0 To totSpace - 1
                        Space2 = Space2 & "0"
                    Next
                End If

                ' Example: prefix "AB" with bounds 7 and 12 gives "AB007" to "AB012". Rows are
                ' added empty and then filled by the same index kk.
                Newdtable.Rows(kk)(0) = strNum & Space1 & cDs.Tables(0).Rows(kk)(0).ToString()
                Newdtable.Rows(kk)(1) = strNum & Space2 & cDs.Tables(0).Rows(kk)(1).ToString()
                Newdtable.Rows(kk)(2) = cDs.Tables(0).Rows(kk)(2)
            Next
            ' The padded table replaces the raw gaps. Grouped gaps hold the group in column 0,
            ' which the rebuild above does not read, so they are left as queried.
            If gReGroupBy = Nothing Then
                cDs = New DataSet
                cDs.Tables.Add(Newdtable)
            End If
            ' An empty result ends the progress bar here, whichever table cDs now holds.
            If cDs.Tables(0).Rows.Count >= 1 Then
            Else
                EndProgressBar()
            End If
        ElseIf GFName = "MIS" Then
            ' For quarterly MIS, a month-range label is written into column 2 for each row whose
            ' column 0 holds Q1 to Q4. Other values are left alone.
            If gReIncrVal = "Quarter" Then
                For k As Integer = 0 To cDs.Tables(0).Rows.Count - 1
                    If cDs.Tables(0).Rows(k)(0).ToString() = "Q1" Then
                        cDs.Tables(0).Rows(k)(2) = "Jan-Mar"
                    ElseIf cDs.Tables(0).Rows(k)(0).ToString() = "Q2" Then
                        cDs.Tables(0).Rows(k)(2) = "Apr-Jun"
                    ElseIf cDs.Tables(0).Rows(k)(0).ToString() = "Q3" Then
                        cDs.Tables(0).Rows(k)(2) = "July-Sep"
                    ElseIf cDs.Tables(0).Rows(k)(0).ToString() = "Q4" Then
                        cDs.Tables(0).Rows(k)(2) = "Oct-Dec"
                    End If
                Next
                ' As in the other branches, the progress bar is ended here only when there are no
                ' rows.
                If cDs.Tables(0).Rows.Count >= 1 Then

                Else
                    EndProgressBar()
                End If
            Else
                If cDs.Tables(0).Rows.Count >= 1 Then

                Else
                    EndProgressBar()
                End If
            End If
        ElseIf GFName = "DupIdentification" Then
            Try
                Dim duptable As New DataTable
                ' duptable refers to the same first table, not a copy. Its row and column counts
                ' bound the loops for every table in cDs.
                duptable = cDs.Tables(0)
                For j As Integer = 0 To cDs.Tables.Count - 1
                    For a As Integer = 0 To duptable.Rows.Count - 1
                        For b As Integer = 0 To duptable.Columns.Count - 1
                            Try
                                ' Removes the marker text from each cell's string form. If the
                                ' column rejects the string, the Catch retries with the other
                                ' marker. A second failure reaches the outer Catch and stops the
                                ' remaining cells.
                                cDs.Tables(j).Rows(a)(b) = cDs.Tables(j).Rows(a)(b).ToString().Replace("eCE_DupIdent", "")
                            Catch ex As Exception
                                cDs.Tables(j).Rows(a)(b) = cDs.Tables(j).Rows(a)(b).ToString().Replace("1020304050", "")
                            End Try
                        Next
                    Next
                Next
            Catch ex As Exception
            End Try
        Else
            Try
                ' For all remaining names, an empty result or any error ends the progress bar, and
                ' the function still returns True.
                If cDs.Tables(0).Rows.Count >= 1 Then
                    If GFName = "SNumeric" Or GFName = "SDate" Or GFName = "SCharacter" Then
                        ' Stratification results get a StrataNo column numbered from 1 in row
                        ' order. Example: three strata rows receive 1, 2 and 3.
                        cDs.Tables(0).Columns.Add("StrataNo", Type.GetType("System.Double"))
                        For rr As Integer = 0 To cDs.Tables(0).Rows.Count - 1
                            cDs.Tables(0).Rows(rr)(cDs.Tables(0).Columns.Count - 1) = rr + 1
                        Next
                    End If
                Else
                    EndProgressBar()
                End If
            Catch ex As Exception
                EndProgressBar()
            End Try
        End If
        Try
            ' This runs after every branch, including DupIdentification. It strips the marker text
            ' from the string form of every cell, and errors on single cells are ignored.
            If ExcelReplacedStatus = "Yes" Then
                Dim ExcelReplacedtable As New DataTable
                ' As with the duplicate pass, the first table's row and column counts bound the
                ' loops for all tables.
                ExcelReplacedtable = cDs.Tables(0)
                For j As Integer = 0 To cDs.Tables.Count - 1
                    For a As Integer = 0 To ExcelReplacedtable.Rows.Count - 1
                        For b As Integer = 0 To ExcelReplacedtable.Columns.Count - 1
                            Try
                                cDs.Tables(j).Rows(a)(b) = cDs.Tables(j).Rows(a)(b).ToString().Replace("1020304050", "")
                            Catch ex As Exception
                            End Try
                        Next
                    Next
                Next
            Else
            End If
        Catch ex As Exception
        End Try
        ' Reached on every path that does not jump to SkipMe. The jump on a failed ValidateQry
        ' bypasses this line, leaving the result False.
        FrmResultsEarlyBinding = True
SkipMe:
    End Function

End Class

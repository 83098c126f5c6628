' Sends a chosen function to the routine that carries it out. The form closes itself and calls
' EndProgressBar, then tests Form_Name, and for some labels Menu_Name, down one long ElseIf chain;
' the first true test calls its single routine and the rest are skipped. Option Compare Text makes
' every = test here ignore letter case, so "numeric" and "Numeric" pick the same branch, but
' spaces and punctuation must match exactly. Labels shared by several menus, such as Numeric,
' Date, Character, Aging, Quadrants and Duplicates, are told apart by Menu_Name. Because of this,
' the order of the branches decides where a shared label goes. A label that matches nothing leaves
' only the close and the progress-bar call in effect.
Option Compare Text

Partial Public Class Frm_Search_and_Run_eCAAT_BI_TS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Form_Name is the label to match and Menu_Name the menu it was picked from. Menu_Name only
    ''' matters in branches that test it, so for most labels any menu value gives the same routine.
    ''' Visual Basic compares a Nothing string as an empty one, and no branch tests for an empty
    ''' Form_Name, so Nothing or "" runs no routine.
    ''' </summary>
    Private Sub Open_Form_Based_on_Function_Name(ByVal Form_Name As String, ByVal Menu_Name As String)

        ' Close comes first so the search window is closed before the chosen routine starts. Close
        ' does not end this method, so the chain below still runs on this instance afterwards.
        Me.Close()

        ' Called once here, after Close and before any branch, so it runs even when no label
        ' matches.
        GlobalVariable1.EndProgressBar()

        ' Each test compares the whole string. With Option Compare Text, "NON-ALPHABETIC
        ' CHARACTERS" also matches here, but the same label with a trailing space would not,
        ' because nothing is trimmed first.
        If Form_Name = "Non-Alphabetic Characters" Then
            Mnu_RemoveNACharacter_Click()
        ElseIf Form_Name = "Non-Numeric Characters" Then
            Mnu_RemoveNNCharacter_Click()
        ElseIf Form_Name = "Non-AlphaNumeric Characters" Then
            Mnu_RemoveNANCharacter_Click()
        ElseIf Form_Name = "Multiple Spaces" Then
            Mnu_RemoveMultipleSpaces_Click()
        ElseIf Form_Name = "All Spaces" Then
            Mnu_RemoveAllSpaces_Click()
        ElseIf Form_Name = "Indent/Leading Spaces" Then
            Mnu_RemoveLeadingSpaces_Click()
        ElseIf Form_Name = "Trailing Spaces" Then
            Mnu_RemoveTrailigSpaces_Click()
        ElseIf Form_Name = "Leading & Trailing Spaces" Then
            Mnu_LeadingTrailingSpaces_Click()
        ElseIf Form_Name = "Specific Character(s)" Then
            Mnu_AdvancedCharacterRemoval_Click()
        ElseIf Form_Name = "Specific/Special Character(s)" Then
            Mnu_AdvancedCharacterRemoval_Click()
        ElseIf Form_Name = "Leading 'X' Characters" Then
            Mnu_RemoveLeadingCharacters_Click()
        ElseIf Form_Name = "Ending 'X' Characters" Then
            Mnu_RemoveEndingCharacters_Click()
        ElseIf Form_Name = "All From 'X' Characters" Then
            Mnu_RemoveAllFromXCharacters_Click()
        ElseIf Form_Name = "Remove Broken Links" Then
            RemoveBrokenLinks()
        ElseIf Form_Name = "Objects / Images" Then
            Mnu_DeleteObjectsImages_Click_new()
        ElseIf Form_Name = "Top 'X' Rows" Then
            Mnu_TopXRows_Click_new()
        ElseIf Form_Name = "Empty/Blank Row(s)" Then
            Mnu_Remove_Empty_Row_Click_new()
        ElseIf Form_Name = "Empty/Blank Column(s)" Then
            Mnu_Remove_Empty_Column_Click_new()
        ElseIf Form_Name = "All Blank Sheets" Then
            Mnu_RemoveAllBlankSheets_Click_new()
        ElseIf Form_Name = "Extract Visible Cells" Then
            Mnu_ExtractVisibleCells_Click_new()
        ElseIf Form_Name = "Fill from Above Cells" Then
            Mnu_EC_FillFromAboveCells()
        ElseIf Form_Name = "Fix Date (s)" Then
            Mnu_FixDate_Click_new()
        ElseIf Form_Name = "Trim And Clean" Then
            Mnu_TrimAndClean_Click()
        ElseIf Form_Name = "Harmonise Sheet (s)" Then
            Mnu_PurifyExcel_Click_new()
        ElseIf Form_Name = "Harmonise Data" Then
            Mnu_EC_HarmoniseData()
        ElseIf Form_Name = "Optimise Workbook" Then
            Mnu_OptimiseSheet_Click()
        ElseIf Form_Name = "PDF Format" Then
            Mnu_FileFormat_Click_new()
        ElseIf Form_Name = "Range to PDF/ Image" Then
            RangeToImg()
        ElseIf Form_Name = "Worksheet To Image" Then
            WorkSheetToImg()
        ElseIf Form_Name = "Blank cells with Zeros" Then
            BlankWithZero()
        ElseIf Form_Name = "Convert Numbers/Words" Then
            ConvertNumberToWord()
        ElseIf Form_Name = "Number To Words" Then
            ConvertNumberToWord()
        ElseIf Form_Name = "Round Off" Then
            RoundOffFormat()
        ElseIf Form_Name = "Add Text" Then
            Format_AddText()
        ElseIf Form_Name = "Reverse Polarity" Then
            Mnu_ReversePolarity_Click_new()
        ElseIf Form_Name = "Numeric" And Menu_Name = "Data" Then
            Mnu_SatNumericB_Click_new()
        ElseIf Form_Name = "Numeric" And Menu_Name = "Stratify" Then
            Mnu_SatNumericB_Click_new()
        ElseIf Form_Name = "Date" And Menu_Name = "Data" Then
            Mnu_SatDateB_Click_new()
        ElseIf Form_Name = "Date" And Menu_Name = "Stratify" Then
            Mnu_SatDateB_Click_new()
        ElseIf Form_Name = "Character" And Menu_Name = "Data" Then
            Mnu_SatCharacterB_Click_new()
        ElseIf Form_Name = "Character" And Menu_Name = "Stratify" Then
            Mnu_SatCharacterB_Click_new()
        ElseIf Form_Name = "KeyField" And Menu_Name = "Data" Then
            Mnu_SatKeyfield_Click_new()
        ElseIf Form_Name = "Aging" And Menu_Name = "Data" Then
            Mnu_EC_StratifyAging()
        ElseIf Form_Name = "Summarize - Quick" Or Form_Name = "Quick" Then
            Mnu_QuickSummarise_Click_new()
        ElseIf Form_Name = "KeyField" Or Form_Name = "Summarize - KeyField" Then
            Mnu_KeyFiledSummarise_Click_new()
        ElseIf Form_Name = "Totals - Count / Sum" Or Form_Name = "Count / Sum" And Menu_Name = "Data" Then
            Mnu_Count_Click_new()
        ElseIf Form_Name = "Count / Sum" Then
            Mnu_Count_Click_new()
        ElseIf Form_Name = "Totals - Average/ Min. /Max." Or Form_Name = "Average/ Min. /Max." And Menu_Name = "Data" Then
            Mnu_Sum_Click_new()
        ElseIf Form_Name = "Totals - Cum./Sub Total" Then
            Mnu_CumulativeTotal_Click_new()
        ElseIf Form_Name = "Cum./Sub Total" Then
            Mnu_CumulativeTotal_Click_new()
        ElseIf Form_Name = "Classification - Quadrants" Then
            Mnu_EC_Classification_Quadrants()
        ElseIf Form_Name = "Quadrants" And Menu_Name <> "Profile" Then
            Mnu_EC_Classification_Quadrants()
        ElseIf Form_Name = "Classification - Clusters" Or Form_Name = "Clusters" Then
            Mnu_Data_Cluster_Click_new()
        ElseIf Form_Name = "Classification - Patterns" Then
            Mnu_Pattern_Click_new()
        ElseIf Form_Name = "Patterns" And Menu_Name = "Data" Then
            Mnu_Pattern_Click_new()
        ElseIf Form_Name = "Classification - Percentiles" Or Form_Name = "Percentiles" Then
            Mnu_Percentile_Click_new()
        ElseIf Form_Name = "Classify" Then
            Profile_Data_Classify_Btn_Click_new()
        ElseIf Form_Name = "Group By" Then
            Profile_Data_GroupBy_Btn_Click()
        ElseIf Form_Name = "Add Remarks4Condition" Or Form_Name = "Remarks4Conditions" Then
            Mnu_EC_AddRemarks4Condition()
        ElseIf Form_Name = "Aging" And Menu_Name <> "Analysis" Then
            Mnu_Aging_Click_new()
        ElseIf Form_Name = "Top / Last X" Then
            Mnu_TopToLastXRecords_Click_new()
        ElseIf Form_Name = "Column Statistics" Then
            Mnu_Statistics_Click_new()
        ElseIf Form_Name = "Column Properties" Then
            Mnu_Column_Properties_Click_new()
        ElseIf Form_Name = "-ve / Unique Numbers" Or Form_Name = "Highlight -Ve/Unique Nos." Then
            HighlightNegValue()
        ElseIf Form_Name = "Specific Value(s)" Or Form_Name = "Highlight Specific Value(s)" Then
            HighlightSpecificValue()
        ElseIf Form_Name = "Alternate Rows" Then
            Mnu_EC_HLAlternateRows()
        ElseIf Form_Name = "Misspelled Words" Then
            MisspelledWord()
        ElseIf Form_Name = "Function Errors" Then
            FunctionError()
        ElseIf Form_Name = "Highlight - Inconsistent Formula (s)" Then
            Mnu_EC_HL_InconsistentFormula()
        ElseIf Form_Name = "Inconsistent Formula (s)" Then
            Mnu_EC_HL_InconsistentFormula()
        ElseIf Form_Name = "Inconsistent Date Format" Then
            Mnu_EC_HL_InconsistentDateFormat()
        ElseIf Form_Name = "Inconsistent Data Format" Then
            Mnu_EC_HL_InconsistentDataFormat()
        ElseIf Form_Name = "Cells having Comments" Then
            Mnu_EC_HL_CellsHavingComments()
        ElseIf Form_Name = "Cells with Space(s)" Then
            HighlightInvisibleCells()
        ElseIf Form_Name = "Cells with Blank/Space(s)" Then
            HighlightInvisibleCells()
        ElseIf Form_Name = "Identify Duplicates" Then
            Mnu_DuplicateIdentify_Click_New()
        ElseIf Form_Name = "Identify Uniques" Then
            Mnu_DuplicateUnique_Click_New()
        ElseIf Form_Name = "Remove Duplicates" Then
            Mnu_DuplicateRemove_Click_New()
        ElseIf Form_Name = "Same Same Different" Then
            Mnu_SameSameSimilarity_Click_New()
        ElseIf Form_Name = "In Same Row" Then
            Mnu_IdentifyDuplicatesRows_Click_New()
        ElseIf (Form_Name = "Numeric" And Menu_Name = "Identify") Or Form_Name = "Gaps (Numeric)" Then
            Mnu_GapsNumericB_Click_New()
        ElseIf (Form_Name = "Date" And Menu_Name = "Identify") Or Form_Name = "Gaps (Date)" Then
            Mnu_GapsDateB_Click_New()
        ElseIf (Form_Name = "Character" And Menu_Name = "Identify") Or Form_Name = "Gaps (Character)" Then
            Mnu_GapsCharacterB_Click_New()
        ElseIf Form_Name = "By Mask" Then
            Mnu_OutMask_Click_New()
        ElseIf Form_Name = "By Bounds" Then
            Mnu_OutofBounds_Click_New()
        ElseIf Form_Name = "By Numbers" Or Form_Name = "Outliers (Numeric)" Then
            Mnu_Outliers_Click_New()
        ElseIf Form_Name = "Format" Then
            Mnu_FormattingCharacter_Click_New()
        ElseIf Form_Name = "Identify Format" Then
            Mnu_FormattingCharacter_Click_New()
        ElseIf Form_Name = "Mandatory Data" Then
            Mnu_MandatoryData()
        ElseIf Form_Name = "TrailingSpacesNRows" Then
            Mnu_TrailingSpacesNRows()
        ElseIf Form_Name = "Date Sequence" Then
            Mnu_DateDiffB_Click_New()
        ElseIf Form_Name = "Numeric Sequence" Then
            Mnu_SequenceB_Click_New()
        ElseIf Form_Name = "Identify Changes" Or Form_Name = "Cell-wise Changes" Then
            Mnu_IdentifyChanges_Click_New()
        ElseIf Form_Name = "By Selection - Interval" Or Form_Name = "Interval" Then
            Mnu_Systematic_Click()
        ElseIf Form_Name = "By Selection - Numbers" Or Form_Name = "Numbers" Then
            Mnu_Random_Click_New()
        ElseIf Form_Name = "By Selection - TotCount" Or Form_Name = "TotCount" Then
            Mnu_Sampl_TotCount()
        ElseIf Form_Name = "By Criteria - Analysis - Numeric" Or Form_Name = "Analysis: Numeric" Then
            Mnu_Sampl_Analysis_Numeric()
        ElseIf Form_Name = "Numeric" And Menu_Name = "Criteria" Then
            Mnu_Sampl_Analysis_Numeric()
        ElseIf Form_Name = "By Criteria - Analysis - Character" Or Form_Name = "Analysis: Character" Then
            Mnu_Sampl_Analysis_Character()
        ElseIf Form_Name = "By Criteria - Analysis - Outliers" Or Form_Name = "Analysis: Outliers" Then
            Mnu_Sampling_Number_Click_New()
        ElseIf Form_Name = "Outliers" Then
            Mnu_Sampling_Number_Click_New()
        ElseIf Form_Name = "By Criteria - Analysis - Statistics" Or Form_Name = "Analysis: Statistics" Then
            Mnu_Sampl_Analysis_Statistics()
        ElseIf Form_Name = "Statistics" And Menu_Name = "Criteria" Then
            Mnu_Sampl_Analysis_Statistics()
        ElseIf Form_Name = "By Criteria - Analysis - Exceptions" Or Form_Name = "Analysis: Exceptions" Then
            Mnu_Sampl_Analysis_Exception()
        ElseIf Form_Name = "By Criteria - Search" Or Form_Name = "Search" Then
            Mnu_Sampl_Criteria_Search()
        ElseIf Form_Name = "By Criteria - Query" Or Form_Name = "Query" Then
            Mnu_Sampl_Criteria_Query()
        ElseIf Form_Name = "By Criteria - List of Values" Or Form_Name = "List of Values" Then
            Mnu_Sampl_Criteria_ListOfValues()
        ElseIf Form_Name = "By Criteria - Duplicates" Or (Form_Name = "Duplicates" And Menu_Name <> "Relate") Then
            Mnu_Sampl_Criteria_Duplicates()
        ElseIf Form_Name = "By Profile - Stratified - Numeric" Or Form_Name = "Stratified: Numeric" Then
            Mnu_Sampl_Profile_Numeric()
        ElseIf Form_Name = "Numeric" And Menu_Name = "Profile" Then
            Mnu_Sampl_Profile_Numeric()
        ElseIf Form_Name = "By Profile - Stratified - Date" Or Form_Name = "Stratified: Date" Then
            Mnu_Sampl_Profile_Date()
        ElseIf Form_Name = "Date" And Menu_Name = "Profile" Then
            Mnu_Sampl_Profile_Date()
        ElseIf Form_Name = "By Profile - Stratified - Character" Or Form_Name = "Stratified: Character" Then
            Mnu_Sampl_Profile_Character()
        ElseIf Form_Name = "By Profile - Stratified - Aging" Or Form_Name = "Stratified: Aging" Then
            Mnu_Sampl_Profile_Aging()
        ElseIf Form_Name = "Quadrants" And Menu_Name = "Profile" Then
            Mnu_Sampl_Profile_Classification_Quadrants()
        ElseIf Form_Name = "By Profile - Classification - Quadrants" Or Form_Name = "Classification: Quadrants" Then
            Mnu_Sampl_Profile_Classification_Quadrants()
        ElseIf Form_Name = "By Profile - Classification - Percentiles" Or Form_Name = "Classification: Percentiles" Then
            Mnu_Sampl_Profile_Classification_Percentiles()
        ElseIf Form_Name = "By Profile - Classification - Clusters" Or Form_Name = "Classification: Clusters" Then
            Mnu_Sampl_Profile_Classification_Clusters()
        ElseIf Form_Name = "By Profile - Classification - Patterns" Or Form_Name = "Classification: Patterns" Then
            Mnu_Sampl_Profile_Classification_Patterns()
        ElseIf Form_Name = "By Profile - Summarized" Then
            Mnu_Sampling_QuickSummarise_Click_New()
        ElseIf Form_Name = "Summarized" Then
            Mnu_Sampling_QuickSummarise_Click_New()
        ElseIf Form_Name = "By Profile - Classified" Or Form_Name = "Classified" Then
            Mnu_Sampling_Classify_Click_New()
        ElseIf Form_Name = "By Profile - Aging (Periodicity)" Or Form_Name = "Aging (Periodicity)" Then
            Mnu_Sampling_AgingSummary_Click_New()
        ElseIf Form_Name = "By Profile - MIS Details" Then
            Mnu_Sampling_MIS_Click_New()
        ElseIf Form_Name = "MIS Details" Then
            Mnu_Sampling_MIS_Click_New()
        ElseIf Form_Name = "By Analysis - Classifier - Quadrant" Or Form_Name = "Classifier: Quadrant" Then
            Mnu_Sampling_QuadrantAnalysis_Click_New()
        ElseIf Form_Name = "By Analysis - Classifier - Percentile" Or Form_Name = "Classifier: Percentile" Then
            Mnu_Sampl_Profile_Classifier_Percentile()
        ElseIf Form_Name = "By Analysis - Classifier - Cluster" Or Form_Name = "Classifier: Cluster" Then
            Mnu_Sampl_Profile_Classifier_Cluster()
        ElseIf Form_Name = "By Analysis - Classifier - Pattern" Or Form_Name = "Classifier: Pattern" Then
            Mnu_Sampl_Profile_Classifier_Pattern()
        ElseIf Form_Name = "By Analysis - Pareto Details" Or Form_Name = "Pareto Details" Then
            Mnu_Sampling_ParetoAnalysis_Click_New()
        ElseIf Form_Name = "By Analysis - ABC Details" Or Form_Name = "ABC Details" Then
            Mnu_Sampling_ABCAnalysis_Click_New()
        ElseIf Form_Name = "By Analysis - ABCD Details" Or Form_Name = "ABCD Details" Then
            Mnu_Sampling_ABCDAnalysis_Click_New()
        ElseIf Form_Name = "By Analysis - RSF Results" Or Form_Name = "RSF Results" Then
            Mnu_Sampl_Profile_RSFResults()
        ElseIf Form_Name = "By Analysis - MVF Results" Or Form_Name = "MVF Results" Then
            Mnu_Sampl_Profile_MVFResults()
        ElseIf Form_Name = "By Analysis - Benford's Law" Or (Form_Name = "Benford's Law" And Menu_Name = "Profile") Then
            Mnu_Sampl_Analysis_Benford()
        ElseIf Form_Name = "Arrange" Or Form_Name = "Fuzzy Match Arrange" Then
            Mnu_Arrange_Click_New()
        ElseIf Form_Name = "Near" Then
            Mnu_Near_Click_New()
        ElseIf Form_Name = "Normalize" Then
            Mnu_Normalize_Click_New()
        ElseIf Form_Name = "Similar" Then
            Mnu_Similar_Click_New()
        ElseIf Form_Name = "Soundex / SoundsLike" Then
            Mnu_Soundex_SoundsLike_Click_New()
        ElseIf Form_Name = "Soundex/SoundsLike" Then
            Mnu_Soundex_SoundsLike_Click_New()
        ElseIf Form_Name = "By Group" Then
            Mnu_SplitSheetByGroup_Click_New()
        ElseIf Form_Name = "By Date" Then
            Mnu_SplitSheetByDate_Click_New()
        ElseIf Form_Name = "By Segment" Then
            Mnu_SplitSegment_Click_New()
        ElseIf Form_Name = "By Value(s)" Then
            Mnu_SplitByValues_Click_New()
        ElseIf Form_Name = "By Delimiter" Then
            Mnu_EC_ByDelimiters()
        ElseIf Form_Name = "By Date/Time" Then
            Mnu_EC_ByDateTime()
        ElseIf Form_Name = "By Columns" Then
            Mnu_EC_ByColumns()
        ElseIf Form_Name = "Stratify Numeric" And Menu_Name <> "Analysis" Then
            Mnu_NumericAnalysis_Click_New()
        ElseIf Form_Name = "Numeric" And Menu_Name = "Analysis" Then
            Mnu_NumericAnalysis_Click_New()
        ElseIf Form_Name = "Date" And Menu_Name = "Analysis" Then
            Mnu_DateAnalysis_Click_New()
        ElseIf Form_Name = "Character" And Menu_Name = "Analysis" Then
            Mnu_CharAnalysis_Click_New()
        ElseIf Form_Name = "Comparitive - CompareNColumn" Or Form_Name = "CompareNColumn" Then
            Comparitive_CompareNColumn()
        ElseIf Form_Name = "Comparitive - By Worksheets" Or Form_Name = "By Worksheets" Or Form_Name = "Worksheets" Then
            Compare_Mnu_ByWorkSheet()
        ElseIf Form_Name = "Compare Sheet" Then
            Compare_Mnu_ByWorkSheet()
        ElseIf Form_Name = "Comparitive - By Files" Or Form_Name = "By Files" Or Form_Name = "Files" Then
            Compare_Mnu_ByFiles()
        ElseIf Form_Name = "Comparitive - By Multiple Files" Or Form_Name = "By Multiple Files" Then
            Compare_ByMultipleFiles()
        ElseIf Form_Name = "Comparitive - By Columns" Or Form_Name = "Columns" Then
            Compare_Mnu_ByColumns()
        ElseIf Form_Name = "Comparitive - By Value" Or Form_Name = "By Value" Or Form_Name = "Values" Then
            Compare_Mnu_ByValues()
        ElseIf Form_Name = "Comparitive - By Strata" Or Form_Name = "By Strata" Then
            Compare_Mnu_ByStrata()
        ElseIf Form_Name = "Comparitive - By Period" Or Form_Name = "By Period" Then
            Compare_Mnu_ByPeriod()
        ElseIf Form_Name = "MIS-3D" And Menu_Name = "Analysis" Then
            ThreeDReport_MIS()
        ElseIf Form_Name = "3D Reporst - MIS" Then
            ThreeDReport_MIS()
        ElseIf Form_Name = "3D-Reports - Stratify Numeric" Or Form_Name = "Stratify Numeric" Then
            ThreeDReport_StratifyNumeric()
        ElseIf Form_Name = "3D-Reports - Stratify Character" Or Form_Name = "Stratify Character" Then
            ThreeDReport_StratifyCharacter()
        ElseIf Form_Name = "3D-Reports - Stratify Aging" Or Form_Name = "Stratify Aging" Then
            ThreeDReport_StratifyAging()
        ElseIf Form_Name = "3D-Reports - Aging" Then
            ThreeDReport_Aging()
        ElseIf Form_Name = "MIS" Then
            Mnu_MisB_Click_New()
        ElseIf Form_Name = "Pareto Analysis" Or Form_Name = "Pareto" Then
            Mnu_ParatoAnalysis_Click_New()
        ElseIf Form_Name = "ABC Analysis" Or Form_Name = "ABC" Then
            Mnu_ABCAnalysis_Click_New()
        ElseIf Form_Name = "ABCD Analysis" Or Form_Name = "ABCD" Then
            Mnu_ABCD_Analysis_Click_New()
        ElseIf Form_Name = "Aging" And Menu_Name = "Analysis" Then
            Mnu_AgingAnalysis_Click_New()
        ElseIf Form_Name = "Monthly" And Menu_Name = "Analysis" Then
            Mnu_MonthlyAnalysis_Click_New()
        ElseIf Form_Name = "Max. Variance Factor" Then
            Mnu_MVF_Click_New()
        ElseIf Form_Name = "Relative Size Factor" And Menu_Name = "Analysis" Then
            Mnu_RSF_Click_New()
        ElseIf Form_Name = "Compute & Compare" Then
            Mnu_Compute_Compare()
        ElseIf Form_Name = "Compute & Validate" Then
            Mnu_Compute_Validate()
        ElseIf Form_Name = "Compute4Conditions" Then
            Mnu_Compute4Conditions()
        ElseIf Form_Name = "Numeric" Then
            Mnu_NumberAnalysis_Click_New()
        ElseIf Menu_Name = "Query" And Form_Name = "Numeric" Then
            Mnu_NumberAnalysis_Click_New()
        ElseIf Form_Name = "Character" Then
            Mnu_CharacterAnalysis_Click_New()
        ElseIf Menu_Name = "Query" And Form_Name = "Character" Then
            Mnu_CharacterAnalysis_Click_New()
        ElseIf Form_Name = "Exceptions" Then
            Mnu_ExceptionalReport_Click_New()
        ElseIf Form_Name = "List To Find" Then
            Mnu_ListToFind_Click_New()
        ElseIf Form_Name = "List To Delete" Then
            Mnu_EC_ListToDelete()
        ElseIf Form_Name = "List To Filters" Then
            Mnu_EC_ListToFilters()
        ElseIf Form_Name = "Filter And Extract" Then
            Mnu_EC_FilterAndExtract()
        ElseIf Form_Name = "Identify Masters2Trim" Then
            Mnu_EC_IdentifyMasters2Trim()
        ElseIf Form_Name = "Verify Numbers" Then
            Mnu_NumberChecker_Click()
        ElseIf Form_Name = "Dynamic Query" Then
            Mnu_QueryByValues_Click_New()
        ElseIf Form_Name = "Benford's Law" Then
            Mnu_BenfordsLaw_Click_New()
        ElseIf Form_Name = "Trend Analysis" Then
            Mnu_TrendAnalysis_Click_New()
        ElseIf Form_Name = "Time Series" Then
            Mnu_TimeSeries_Click_New()
        ElseIf Form_Name = "Correlation" Then
            Mnu_Correlation_Click_New()
        ElseIf Form_Name = "Append Files - Matched Columns" Or Form_Name = "Append Files" Or Form_Name = "Matched Columns" Then
            Mnu_Appand_Click_New()
        ElseIf Form_Name = "Append Files - Unmatched Columns" Or Form_Name = "Unmatched Columns" Then
            Mnu_EC_UnMatchedColumns()
        ElseIf Form_Name = "Date" And Menu_Name = "Relate" Or Form_Name = "Validate Date" Then
            Mnu_EC_ValidateDate()
        ElseIf Form_Name = "Validate - Totals" Or Form_Name = "Totals" Or Form_Name = "Validate Totals" Then
            Mnu_EC_ValidateTotals()
        ElseIf Form_Name = "Validate - Duplicates" Or Form_Name = "Validate Duplicates" Then
            Mnu_EC_ValidateDuplicates()
        ElseIf Form_Name = "Duplicates" And Menu_Name = "Relate" Then
            Mnu_EC_ValidateDuplicates()
        ElseIf Form_Name = "Quick Join" Then
            QuickJoin()
        ElseIf Form_Name = "Join Files" Then
            Mnu_JoinFiles_Click_new()
        ElseIf Form_Name = "Join & Compute" Then
            JoinAndCompute()
        ElseIf Form_Name = "Multiple Join" Then
            Mnu_EC_MultipleJoin()
        ElseIf Form_Name = "Join & Compute Multiple" Then
            JoinAndMultipleCompute()
        ElseIf Form_Name = "3-way Matching" Then
            Mnu_3WayMatching_Click_New()
        ElseIf Form_Name = "Consolidate" Or Form_Name = "Consolidate Columns" Then
            Mnu_Consolidate_Click_New()
        ElseIf Form_Name = "Collate" Then
            Mnu_DataAggregation_Click_New()
        ElseIf Form_Name = "eLambda" Then
            Mnu_eLambda()
        ElseIf Form_Name = "Validate Patterns" Then
            Mnu_PANValidation_Click_New()
        ElseIf Form_Name = "Validate GSTIN" Then
            Mnu_ValidateGSTIN_Click_New()
        ElseIf Form_Name = "Validate Email Ids" Then
            Mnu_Validate_EmailIds()
        ElseIf Form_Name = "Validate Domain" Then
            Mnu_Validate_Domains()
        ElseIf Form_Name = "Validate Mobile Nos." Then
            Mnu_Validate_MobileNos()
        ElseIf Form_Name = "Luhn Algorithm" Then
            Mnu_LuhnAlgorithm_Click_New()
        ElseIf Form_Name = "Authentication Check" Then
            Mnu_Authentication_Click_New()
        ElseIf Form_Name = "Existence Check" Then
            Mnu_EC_ExistenceCheck()
        ElseIf Form_Name = "Analytical Review" Then
            Mnu_AnalyticalReview_Click_New()
        ElseIf Form_Name = "Back-Dated Entries" Then
            Mnu_EC_BackDatedEntires()
        ElseIf Form_Name = "Debit and Credit Column" Then
            Mnu_DebitCredit_Click_New()
        ElseIf Form_Name = "Insert Multiple Copies" Then
            Mnu_InsertMultipleSheets_Click_New()
        ElseIf Form_Name = "Compute Age" Then
            ComputeAge()
        ElseIf Form_Name = "Fin. Analysis Module - Altman Z-Score" Or Form_Name = "Altman Z-Score" Then
            Mnu_EC_Fin_AltmanZScore()
        ElseIf Form_Name = "Fin. Analysis Module - Beneish M-Score" Or Form_Name = "Beneish M-Score" Then
            Mnu_EC_Fin_BeneishMScore()
        ElseIf Form_Name = "Index Sheets" Then
            IndexSheets_Click_New()
        ElseIf Form_Name = "Sample Data" Or Form_Name = "Test Data" Then
            Menu_OpenSampleData_Click_New()
        ElseIf Form_Name = "Duplicate Row(s)" Then
            Mnu_Rows_DuplicateRows_Click_New()
        ElseIf Form_Name = "Split" Then
            Mnu_SplitColumn_Click_New()
        ElseIf Form_Name = "Combine" Then
            Mnu_CombineColumn_Click_New()
        ElseIf Form_Name = "Re-Arrange" Then
            Mnu_ArrangeColumn_Click_New()
        ElseIf Form_Name = "Add Auto No. (By Group)" Then
            Mnu_EC_AddAutoNoByGroup()
        ElseIf Form_Name = "Extract Email Ids" Then
            Mnu_EC_ExtMailIds()
        ElseIf Form_Name = "Organise - Arrange Sheets" Or Form_Name = "Arrange Sheets" Then
            Mnu_ArrangeSheets_Click_New()
        ElseIf Form_Name = "By Sheet(s)" And Menu_Name = "Hide / Unhide" Then
            Mnu_HideUnhideSheets_Click_New()
        ElseIf Form_Name = "Select Sheet" Then
            Mnu_SaveCopy_Click_New()
        ElseIf Form_Name = "Search and Run" Then
            Mnu_EC_SearchAndRun()
        End If

    End Sub

End Class

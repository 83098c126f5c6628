' Sets the extended hover text (SuperTip) on the add-in's ribbon menu controls, so each menu item
' explains what it does before the user runs it. One private routine in the Ribbon1 partial class
' does all the work. It reaches each control through Globals.Ribbons.Ribbon1 and assigns it a
' fixed English string, with no input, no branching and no return value. Statements run top to
' bottom, and some controls are assigned more than once, so the tooltip a user finally sees is the
' last string written to that control. None of the work the strings describe happens here; the
' routine only writes display text.
Imports Microsoft.Office.Core
Imports Microsoft.Office.Tools.Ribbon
Imports eCAATAddIn
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Win32
Imports System.Security.Permissions
Imports System.Security.Principal
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Tools.Excel
Imports System.Net.NetworkInformation
Imports System.Web
Imports System.IO
Imports System.Net.Mail
Imports WINCER_PF
Imports System.Text.RegularExpressions
Imports WINCER_TOOLS
Imports System.Management
Imports System.Object


Partial Public Class Ribbon1
    Inherits Microsoft.Office.Tools.Ribbon.RibbonBase

    ''' <summary>
    ''' Private, so only code inside Ribbon1's partial class can call it, and the only thing it
    ''' changes is the SuperTip property of each control. Every statement dereferences
    ''' Globals.Ribbons.Ribbon1, so calling this before that ribbon instance exists raises a
    ''' NullReferenceException on the first assignment. Order matters because several controls are
    ''' written more than once: Mnu_Percentile, Mnu_Sampling_Percentile, Mnu_Sampling_Data_Cluster,
    ''' Mnu_Sampling_BenfordsLaw, Mnu_RandomAnalysis, Mnu_Samp_Search, Mnu_AppendFiles and
    ''' Mnu_Sampling_Number each keep whichever string is assigned to them last.
    ''' </summary>
    Private Sub Ribbon_ToolTip()

        ' Trend and chart group. Each control named here is a field declared outside this routine,
        ' so renaming one means renaming its declaration too, or the line fails to compile. The
        ' string itself is free display text, and changing it has no effect on the feature it
        ' describes.
        Globals.Ribbons.Ribbon1.Mnu_Range.SuperTip = "Displays list of values (trend) in columns for each group of records on specified conditions of occurrence or variance with option to display sparklines or chart."
        ' The pivot and sparkline tooltips share almost all of their wording. They differ only in
        ' the clause about organising data in columns by a selected pivot column, so a wording
        ' change meant for both has to be made in both literals.
        Globals.Ribbons.Ribbon1.Mnu_forPivotColumns.SuperTip = "Displays line chart (sparkline, column, win-lose) or other charts for each of the rows by organising the data in columns based on selected column (pivot) for data in the selected worksheet with options to display statistics (count, average, minimum, maximum, average and MVF) and combining columns with condition applied for count > 1 and/or variance > specified no. (if required)."
        Globals.Ribbons.Ribbon1.Mnu_for_Sparklines.SuperTip = "Displays line chart (sparkline, column, win-lose) or other charts for each of the rows in  the selected worksheet with options to display statistics (count, average, minimum, maximum, average and MVF) and combining columns with condition applied for count > 1 and/or variance > specified no. (if required)."

        ' The two extraction items differ mainly in scope. The first promises whole voucher
        ' details for a chosen ledger or field combined with common fields. The second filters by
        ' typed single or multiple inputs of a given data type. Keep that contrast if either text
        ' is edited, or users lose the cue for choosing between them.
        Globals.Ribbons.Ribbon1.Mnu_ECE_FilterAndExtract.SuperTip = "Displays not just rows but the complete voucher details for the specified ledger/field and combination of selected common field(s)."
        Globals.Ribbons.Ribbon1.Mnu_ECE_ListToFilter.SuperTip = "Filters/Extracts & Displays items for selected field for (single/multiple inputs) of date, numeric or character types."
        ' This calculator text overlaps with the multiple-conditions and compute-and-compare
        ' tooltips below, since all of them talk about computing on selected fields and comparing
        ' results. Each is an independent literal, so aligning their wording means editing each
        ' one separately.
        Globals.Ribbons.Ribbon1.Mnu_ComputeAndCompareCalculator.SuperTip = "Perform computations or/and matching on data in selected fields to confirm , validate, identify exceptions or non-conformances as applicable."
        Globals.Ribbons.Ribbon1.Mnu_eC_ReleaseNote.SuperTip = "Checks for eCAAT Ent Release notes."

        '31/May/2023 multiple conditions
        Globals.Ribbons.Ribbon1.Mnu_Compute4Conditions.SuperTip = "Displays results with a new column with remarks as applicable and  a new column as valid/invalid (meeting/not meeting the conditions) based on compute/compare of selected column(s) and values for single/multiple conditions."
        '20/Jun/2023 mobile no validation
        Globals.Ribbons.Ribbon1.Mnu_ValidateMobileNumber.SuperTip = "Displays whether the mobile nos. in the selected column after verifying whether they are valid/invalid based on length (10) ignoring starting digit of 0, 91 and + symbol and considering whether the starting nos is from 6 to 9 only. Users can extract all valid nos. in a separate file."

        '23/AUG/2023 MODULE TO TRIM CLEAN DATA START

        Globals.Ribbons.Ribbon1.Mnu_TrimAndClean.SuperTip = "Trim and clean the data in the selected column by removing spaces and special characters."

        '23/AUG/2023 MODULE TO TRIM CLEAN DATA END

        '08/JUN/2023 EMAIL ID VALIDATION START

        Globals.Ribbons.Ribbon1.Mnu_ValidateEmailIds.SuperTip = "Displays whether email ids in the selected column(s) are valid/invalid by verifying the format & domain name from registry and provides options to extract them in one/two worksheets alongwith domain summary."
        ' Domain validation reuses the email-validation sentence without the format check. Both
        ' strings describe the same registry lookup and the same choice of one or two output
        ' worksheets with a domain summary, so a change to that shared part belongs in both.
        Globals.Ribbons.Ribbon1.Mnu_ValidateDomain.SuperTip = "Displays whether domains in the selected column(s) are valid/invalid by verifying domain name from registry and provides options to extract them in one/two worksheets alongwith domain summary."

        '08/JUN/2023 EMAIL ID VALIDATION END

        Globals.Ribbons.Ribbon1.Mnu_Percentile.SuperTip = "Compares all values of two selected columns and displays differences between cells, rows added or deleted."

        Globals.Ribbons.Ribbon1.Mnu_IdentifySpecificChar.SuperTip = "Displays rows with cells which have trailing spaces in rows for specified rows."
        ' This wording is identical to the string given to Mnu_Percentile just above. That earlier
        ' Mnu_Percentile value is replaced later in the routine by the percentile text in the
        ' data-classification group, so only this control keeps the column-comparison wording once
        ' the routine ends.
        Globals.Ribbons.Ribbon1.Mnu_Compare_N_Column.SuperTip = "Compares all values of two selected columns and displays differences between cells, rows added or deleted."

        '30/MAY/2023 3D Classification
        Globals.Ribbons.Ribbon1.Mnu_3D_Reports.SuperTip = "Provides options to generate month-wise breakup for various reports such as MIS, Stratify numeric/character/aging and aging on selected intervals."

        '31/MAY/2023 Numer to words add
        Globals.Ribbons.Ribbon1.Mnu_NumerToWords.SuperTip = "Convert numbers to words or vice versa in Rupees or Dollars for selected column(s)."
        Globals.Ribbons.Ribbon1.Mnu_RoundOff.SuperTip = "Round numbers to specific decimal values with option to round up/down and round even/odd for selected column(s)."

        ' SuperTip holds plain text, so the options after the colon appear as one running sentence
        ' separated by commas rather than as a formatted list. Long strings like this one are
        ' shown in full as assigned, so length is the only control over how much space the tooltip
        ' takes.
        Globals.Ribbons.Ribbon1.Mnu_AddText.SuperTip = "Add specific text for all cells with specified delimiter in selected column(s) or range with following options: Beginning of cell, end of cell, specified position, before/after every uppercase, lowercase or value."

        Globals.Ribbons.Ribbon1.Mnu_RemovePhantomLinks.SuperTip = "Removes Broken Links in selected worksheet(s)."

        ' These month-wise items follow the 3D report summary assigned a little earlier. That
        ' summary names MIS, numeric, character and aging stratification, which are the areas the
        ' next few strings cover one by one. A new month-wise item would need a matching mention
        ' there to keep the summary accurate.
        Globals.Ribbons.Ribbon1.Mnu_MIS_3D.SuperTip = "Displays the Month-wise break-up for selected options in MIS reports such as: Day of week, Day of Year, Day of Month, etc."

        Globals.Ribbons.Ribbon1.Mnu_StratifyNumeric.SuperTip = "Displays the Month-wise break-up by Grouping numeric data into different strata based on selected intervals."

        Globals.Ribbons.Ribbon1.Mnu_StratifyCharacter.SuperTip = "Displays the Month-wise break-up by Grouping character data into different strata based on selected intervals."

        Globals.Ribbons.Ribbon1.Mnu_StratifyAgingTwoFlds.SuperTip = "Displays the Month-wise break-up by Grouping date-related data into different strata based on selected intervals."

        Globals.Ribbons.Ribbon1.Mnu_StratifyAging.SuperTip = "Displays the Month-wise break-up for selected options of aging intervals."

        ' This text mirrors the Mnu_Classify tooltip in the analysis group, but widens it from one
        ' character column to character, numeric or date columns. The two are separate control
        ' fields, so a change to the shared wording must be made on each.
        Globals.Ribbons.Ribbon1.Mnu_ClassifyNew.SuperTip = "Groups each distinct value for selected column (s) (character/numeric/date) and displays corresponding count/ sum with option to display average, min. & max. value for each group with options to perform further analysis by computing on selected fields/compare with other existing/result fields."

        '30/May/2023 3DJoin

        Globals.Ribbons.Ribbon1.Mnu_SimpleJoin.SuperTip = "Displays records (fully matched, all in primary, not in secondary) by adding selected column (s) from secondary file after matching data from two selected worksheets based on column values."

        '23/MAY/2023 Join&compute
        Globals.Ribbons.Ribbon1.Mnu_JoinAndCompute2Files.SuperTip = "Displays records with sum for selected columns for each of the rows after joining data from two worksheets based on common/ uncommon column values."

        '30/May/2023 Linkage & compute
        Globals.Ribbons.Ribbon1.Mnu_JoinAndComputeMultiple.SuperTip = "Identify relationship between 2, 3 or more files based on selected field(s) and compute sum for selected fields and display results in horizontal/columnar for various options of matching/unmatching."

        ' Three compare tooltips share one template and differ only in where the columns come
        ' from: more than two worksheets here, two worksheets for Mnu_CompareFile in the relate
        ' group, and the same worksheet for Mnu_CompareColumns. Keep the distinguishing phrase
        ' intact when editing any of them.
        Globals.Ribbons.Ribbon1.Mnu_Compare_ByMultipleFiles.SuperTip = "Displays the count, sum/difference of two or more similar columns from more than two different worksheets with options to see results of different types of comparison in a separate workbook."

        '30/MAY/2023 Stratify Numeric
        Globals.Ribbons.Ribbon1.Mnu_Sampl_SatNumericB.SuperTip = "Groups numeric data into different strata based on intervals. Records from any strata can be randomly picked based on a specified number or percentage."

        ' Date and character stratified sampling reuse the numeric stratified-sampling sentence
        ' with only the data type swapped. The same template appears again for the two-date aging
        ' sample and the combined stratified-random item, so a wording fix must be repeated across
        ' all of them.
        Globals.Ribbons.Ribbon1.Mnu_Sampl_SatDateB.SuperTip = "Groups date format data into different strata based on intervals. Records from any strata can be randomly picked based on a specified number or percentage."
        Globals.Ribbons.Ribbon1.Mnu_Sampl_SatCharacterB.SuperTip = "Groups character format data into different strata based on intervals. Records from any strata can be randomly picked based on a specified number or percentage."

        Globals.Ribbons.Ribbon1.Mnu_AddAuto_No.SuperTip = "Adds Auto No. sequentially  for all the rows with new series of nos for each of the groups with option of prefix/suffix for auto no. added."

        '25/MAY/2023 Compute&Compare
        Globals.Ribbons.Ribbon1.Mnu_Compute_Compare.SuperTip = "Identify exceptions after computing on selected fields/comparing results with other existing or result fields."
        Globals.Ribbons.Ribbon1.Mnu_List_To_Delete.SuperTip = "Deletes selected list of rows for date, numeric or character data based on specified conditions and creates two new worksheets: List of deleted rows and List after deletion."

        '30/MAY/2023 Query By Values
        Globals.Ribbons.Ribbon1.Mnu_Sampl_QueryByValues.SuperTip = "Displays specific number of records at random as per specific conditions of query."

        '30/May/2023 DataClassification
        Globals.Ribbons.Ribbon1.Mnu_Data_Classification.SuperTip = "Groups items as per statistical classification and displays items in groups as quadrants, percentiles, clusters and patterns."
        Globals.Ribbons.Ribbon1.Mnu_By_Selection.SuperTip = "Displays specific no. of selected records based on specific criteria such as Interval, Numbers or Top 'X' (Group By)."

        Globals.Ribbons.Ribbon1.Mnu_Samp_Criteria.SuperTip = "Displays specific no. of selected records based on specific criteria as selected based on search, query, exceptions. List of values, statistics, outliers and duplicates."
        ' First of two identical assignments to Mnu_Samp_Search. The second, in the
        ' sampling-analysis block, runs later with the same string, so the visible text does not
        ' change. An edit made only here would be silently overwritten by that later line.
        Globals.Ribbons.Ribbon1.Mnu_Samp_Search.SuperTip = "Displays specific number of records at random for each of the specified values of search."

        '30/May/2023 Strat&List
        Globals.Ribbons.Ribbon1.Mnu_Stratified.SuperTip = "Displays specific no. of selected records based on profiling of stratified data such as numeric, date, character and aging."

        '23/MAY/2023 Sample By Classification
        Globals.Ribbons.Ribbon1.Mnu_Sampl_Classification.SuperTip = "Displays specific no. of records at random  from results of statistical classification such as quadrants, percentiles, clusters or patterns."

        '23/MAY/2023 Percentile and Clusters
        Globals.Ribbons.Ribbon1.Mnu_Sampling_Percentile.SuperTip = "Displays specific no. of records selected at random for selected percentile(s) data for two selected fields."
        ' Mnu_Sampling_Data_Cluster, like Mnu_Sampling_Percentile just before it, is written here
        ' and twice more below with the same string. The last write, in the random-sampling group,
        ' is the one that stands when the routine ends.
        Globals.Ribbons.Ribbon1.Mnu_Sampling_Data_Cluster.SuperTip = "Displays specific no. of records selected at random for selected cluster(s) data for two selected fields."

        '23/MAY/2023 ABCD
        Globals.Ribbons.Ribbon1.Mnu_RandomAnalysis.SuperTip = "Selects specific no. of records at random  from results of statistically classified groups (on x and y axis) such as quadrants, percentiles, clusters or patterns."

        '29/MAY/2023 Benford$Law
        Globals.Ribbons.Ribbon1.Mnu_Sampling_BenfordsLaw.SuperTip = "Displays specific no. of records selected at random for results of Benford Analysis."

        'As of 20/MAY/2023
        Globals.Ribbons.Ribbon1.Mnu_Comparative.SuperTip = "Displays comparitive results based on selected worksheets, columns, files, multiple files  or based on stratified data of Numeric, Date and Character fields."
        ' Mnu_AppendFiles receives this same string again in the relate group, where it heads the
        ' two append variants. Because that later write wins, edit the tooltip there, or in both
        ' places, for the change to show.
        Globals.Ribbons.Ribbon1.Mnu_AppendFiles.SuperTip = "Displays records after appending multiple worksheets with the matched or unmatched record structure."
        ' The validation summary names the existence of dates, matching of totals and duplicates.
        ' These correspond to the date, totals and duplicates items assigned a few lines below,
        ' next to the mandatory-data and existence checks.
        Globals.Ribbons.Ribbon1.Mnu_Data_Validate.SuperTip = "Displays results after validating based on existence of dates, matching of totals and duplicates."
        Globals.Ribbons.Ribbon1.Mnu_Value_Analysis.SuperTip = "Displays the count, sum/difference for each of the rows for selected numerical columns based on specified columns from two selected worksheets."
        Globals.Ribbons.Ribbon1.Mnu_StrataAnalysis.SuperTip = "Displays the count, sum/percentage for each of the specified strata for selected numerical columns from two selected worksheets."
        Globals.Ribbons.Ribbon1.Mnu_By_Period.SuperTip = "Displays the count, sum/percentage for each of the specified period for selected date columns from two selected worksheets."
        Globals.Ribbons.Ribbon1.Mnu_Register_eCAAT.SuperTip = "User Register/Update in regards to change of Password/Email ID, for future reference."
        ' Both quadrant tooltips describe splitting two numeric columns into four groups. The
        ' sampling variant assigned a few lines down picks random records from each of those four,
        ' so a change to the split wording belongs in both.
        Globals.Ribbons.Ribbon1.Mnu_Data_Quadrants.SuperTip = "Displays items in four quadrants as per the specified percentage for each category for selected two numeric columns."
        Globals.Ribbons.Ribbon1.Mnu_Inconsistent_DateFormat.SuperTip = "Highlights cells that have dates which are not in conformance with the selected date format."
        Globals.Ribbons.Ribbon1.Mnu_Inconsistent_Data_Format.SuperTip = "Highlights cells that have dates which are not in conformance with the selected data format."
        Globals.Ribbons.Ribbon1.Mnu_Sampl_Quadrants.SuperTip = "Displays specific no. of records selected at random for four separate quadrants based on results of two numeric columns."
        ' Second of three identical writes to Mnu_Sampling_Percentile. With the repeated
        ' Data_Cluster and Benford lines around it, these repeats leave the final text unchanged,
        ' so altering any copy except the last one has no visible effect.
        Globals.Ribbons.Ribbon1.Mnu_Sampling_Percentile.SuperTip = "Displays specific no. of records selected at random for selected percentile(s) data for two selected fields."
        Globals.Ribbons.Ribbon1.Mnu_Sampling_Data_Cluster.SuperTip = "Displays specific no. of records selected at random for selected cluster(s) data for two selected fields."
        Globals.Ribbons.Ribbon1.Mnu_Sampl_Pattern.SuperTip = "Displays specific no. of records selected at random for selected pattern(s) data for two selected fields."
        Globals.Ribbons.Ribbon1.Mnu_Sampling_BenfordsLaw.SuperTip = "Displays specific no. of records selected at random for results of Benford Analysis."
        Globals.Ribbons.Ribbon1.Mnu_Date.SuperTip = "Displays date(s) within or beyond specified date from the  primary date column after matching with secondary date column. Option to display dates available in secondary column not available in primary."
        Globals.Ribbons.Ribbon1.Mnu_Totals.SuperTip = "Matches total of  data grouped for two selected columns and displays data for which totals do not tally with option to display details or summary of unmatched items."
        ' A doubled quotation mark inside a VB string literal yields one literal quote character,
        ' so the tooltip shows both result labels in quotes. A single quote mark here would end
        ' the literal early and break compilation.
        Globals.Ribbons.Ribbon1.Mnu_Duplicates.SuperTip = "Identifies duplicates values by comparing values of two selected columns and displays results as: ""duplicates in both"" or ""unique in both"""
        Globals.Ribbons.Ribbon1.Mnu_MandatoryData.SuperTip = "Displays rows with cells which have blanks or spaces or both (missing data)  for specified columns."
        ' The same doubled-quote escape is used here, around the available and not available
        ' remark labels shown to the user.
        Globals.Ribbons.Ribbon1.Mnu_Existance.SuperTip = "Verifies whether values in selected primary columns exist in selected secondary columns and provides option to display rows with values which exist  or non-exists in both.  Display results in result form in remarks column with ""available"" or ""not available"""
        Globals.Ribbons.Ribbon1.Mnu_HarmoniseData.SuperTip = "Harmonise the data of specified columns by removing special/specific charcters by modifying data in the existing worksheet/column."
        Globals.Ribbons.Ribbon1.Mnu_CompareColumns.SuperTip = "Displays the count, sum/difference of two or more similar columns from same worksheets with options to see results of different types of comparison in a separate workbook."
        Globals.Ribbons.Ribbon1.Mnu_Add_Remarks.SuperTip = "Add new column(s) with remarks added (single/multiple) based on manual entry or auto selection, for single or multiple conditions for specified column(s)."
        Globals.Ribbons.Ribbon1.Mnu_By_DateTime.SuperTip = "Splits combined date and time column into separate columns of date and/or time as specified."
        Globals.Ribbons.Ribbon1.Mnu_Extract_EmailID.SuperTip = "Extract Email Ids from selected column(s) and add as new column(s) with option to validate domains and display domain summary."
        Globals.Ribbons.Ribbon1.Mnu_SplitSheet_ByColumns.SuperTip = "Splits the current worksheet into specific number of worksheets and creates new worksheets with common and unique colums as specified."
        ' Link analysis shares its opening clause with the join-and-compute-multiple tooltip. The
        ' compute version adds summing of selected fields, which is the only way a user can tell
        ' the two apart from their hover text.
        Globals.Ribbons.Ribbon1.Mnu_Link_Analysis.SuperTip = "Identify relationship between 2, 3 or more files based on selected field(s) and display results in horizontal/columnar for various options of matching/unmatching."
        Globals.Ribbons.Ribbon1.Mnu_Back_Dated_Trans.SuperTip = "Identify back-dated entries, duplicates/gaps based on selected numeric/alphanumric field related to date field based on original/sorted order from active/selected workbook and display results as comments or new worksheet."
        Globals.Ribbons.Ribbon1.Mnu_Sampling_Analysis.SuperTip = "Displays specific no. of selected records based on analysis on specified criteria as selected based on Numeric, Character, List of Values, Exceptions and Outliers."
        Globals.Ribbons.Ribbon1.Mnu_Sampl_NumericAnalysis.SuperTip = "Displays specific number of records at random selected based on numeric analysis of specified columns."
        Globals.Ribbons.Ribbon1.Mnu_Sampl_CharAnalysis.SuperTip = "Displays rows which contains characters that begin and/or end with specified letter(s) or words for single/multiple conditions."
        ' First write to Mnu_Sampling_Number. The random-sampling group assigns the same string
        ' again later, and that later statement is the one that remains in effect.
        Globals.Ribbons.Ribbon1.Mnu_Sampling_Number.SuperTip = "Displays specific no. of records selected at random from results of Outlier function."
        Globals.Ribbons.Ribbon1.Mnu_Sampl_Statistics.SuperTip = "Displays specific number of records at random for each of the columns as selected."
        Globals.Ribbons.Ribbon1.Mnu_Sampl_Exceptions.SuperTip = "Displays specific number of records at random for specified list of exceptions."
        ' Second, identical write to Mnu_Samp_Search. Being the later statement, this is the copy
        ' that determines the tooltip.
        Globals.Ribbons.Ribbon1.Mnu_Samp_Search.SuperTip = "Displays specific number of records at random for each of the specified values of search."
        Globals.Ribbons.Ribbon1.Mnu_Sampl_ListOfValues.SuperTip = "Displays specific number of records at random selected based on list of specified values for selected column."
        Globals.Ribbons.Ribbon1.Mnu_Sampl_Aging_TwoFld.SuperTip = "Groups computed age difference of two date columns data into different strata based on specified intervals. Records from any strata can be randomly picked based on a specified number or percentage."
        ' Third write to Mnu_Sampling_BenfordsLaw. One more identical write follows in the dated
        ' block after the random-sampling group, so that one, not this one, is final.
        Globals.Ribbons.Ribbon1.Mnu_Sampling_BenfordsLaw.SuperTip = "Displays specific no. of records selected at random for results of Benford Analysis."
        Globals.Ribbons.Ribbon1.Mnu_Aging_TwoFld.SuperTip = "Computes difference of selected two date columns & stratifies on specified intervals for computed date difference."
        Globals.Ribbons.Ribbon1.Mnu_Inconsistent_Formulas.SuperTip = "Highlights cells that have computations based on inconsistent formula compared to formula of first row of data."
        Globals.Ribbons.Ribbon1.Mnu_FillFromAbove.SuperTip = "Fills the selected cells with fixed or increment values."
        ' This summary covers both score items assigned on the next two lines. Each of those is
        ' described as applying a pre-defined formula to user-supplied inputs, so the three
        ' strings should stay consistent about which scores exist.
        Globals.Ribbons.Ribbon1.Mnu_Financial_Analysis_Models.SuperTip = "Computes Altman Z-Score and Beneish M-Score based on given inputs as per pre-defined formula."
        Globals.Ribbons.Ribbon1.Mnu_Altman_ZScore.SuperTip = "Computes Altman Z-score based on given inputs as per pre-defined formula."
        Globals.Ribbons.Ribbon1.Mnu_BeneishMScore.SuperTip = "Computes Beneish M-score based on given inputs as per pre-defined formula."
        Globals.Ribbons.Ribbon1.Mnu_RngToPDF.SuperTip = "Converts the specified range of cells to PDF/ JPG format and saves the resulting file on the desktop."
        Globals.Ribbons.Ribbon1.Mnu_WorksheetToImage.SuperTip = "Converts the active worksheet to JPG format."
        Globals.Ribbons.Ribbon1.Mnu_ReplaceBlankWithZero.SuperTip = "Replaces blank cells & cells with invisible spaces with zeros in the selected columns."
        ' The highlight summary lists eight kinds of cell to mark. The items assigned on the
        ' following lines cover them with seven controls, because one item handles both negative
        ' numbers and unique values.
        Globals.Ribbons.Ribbon1.Mnu_Highlight.SuperTip = "Highlight cells based on negative numbers, unique numbers, specific values, misspelled words, function errors, comments, invisible spaces and alternate rows."
        Globals.Ribbons.Ribbon1.Mnu_HighlightNegativeNos.SuperTip = "Highlights negative numbers / unique values in the selected numeric columns."
        Globals.Ribbons.Ribbon1.Mnu_highlightSpecificValue.SuperTip = "Highlights cells with the specified values in the current worksheet."
        Globals.Ribbons.Ribbon1.Mnu_HighlightAlternateRows.SuperTip = "Highlights alternate rows in the current worksheet."
        Globals.Ribbons.Ribbon1.Mnu_HighlightMispelledWords.SuperTip = "Highlights misspelled words in the selected range/ columns and opens Spell Check if selected."
        Globals.Ribbons.Ribbon1.Mnu_HighlightErrors.SuperTip = "Highlights function errors in the current worksheet."
        Globals.Ribbons.Ribbon1.Mnu_HighlightCommentCells.SuperTip = "Highlights cells with comments in the current worksheet."
        Globals.Ribbons.Ribbon1.Mnu_HighlightBlankwithInvisibleSpace.SuperTip = "Highlights cells which have blanks or spaces or both (missing data) for specified columns."
        Globals.Ribbons.Ribbon1.Mnu_TopLastX.SuperTip = "Displays specific number of records from total count of records with option to select based on Groups."
        Globals.Ribbons.Ribbon1.Mnu_AgeCalculator.SuperTip = "Compute age based on current date/ specified date on the selected date column."

        ' The removal summary is followed by the specific removal items. Adding a new removal item
        ' may call for widening this sentence so the summary still covers everything after it.
        Globals.Ribbons.Ribbon1.Mnu_Cells.SuperTip = "Remove specific characters, spaces, etc. From the worksheet. "
        Globals.Ribbons.Ribbon1.Mnu_RemoveNACharacter.SuperTip = "Removes non-alphabetic characters in the selected cells. "
        Globals.Ribbons.Ribbon1.Mnu_RemoveNNCharacter.SuperTip = "Removes non-numeric characters in the selected cells. "
        Globals.Ribbons.Ribbon1.Mnu_RemoveNANCharacter.SuperTip = "Removes non-alphabetic and non-numeric characters in the selected cells. "
        Globals.Ribbons.Ribbon1.Mnu_RemoveMultipleSpaces.SuperTip = "Removes multiple spaces and replaces them with a single space in the selected cells. "
        Globals.Ribbons.Ribbon1.Mnu_RemoveAllSpaces.SuperTip = "Removes all spaces in the selected cells. "
        ' Leading, trailing and combined space removal are three separate items. Their texts split
        ' the work as before the first character, after the last character, and both, so a cell
        ' with spaces on both sides is fully cleaned only by the third.
        Globals.Ribbons.Ribbon1.Mnu_RemoveLeadingSpaces.SuperTip = "Removes indent/all spaces before the first character in the selected cells. "
        Globals.Ribbons.Ribbon1.Mnu_RemoveTrailigSpaces.SuperTip = "Removes all spaces after the last character in the selected cells. "
        Globals.Ribbons.Ribbon1.Mnu_LeadingTrailingSpaces.SuperTip = "Removes all spaces before and after the first and last characters respectively in the selected cells. "
        Globals.Ribbons.Ribbon1.Mnu_AdvancedCharacterRemoval.SuperTip = "Removes the selected characters, numbers and special characters in the selected cells. "
        ' The three positional removals differ by direction, as their strings describe. For
        ' example, with 3 on the text ABCDEF, removing from the left leaves DEF, removing from the
        ' right leaves ABC, and removing everything after position 3 also leaves ABC.
        Globals.Ribbons.Ribbon1.Mnu_RemoveLeadingCharacters.SuperTip = "Removes 'X' (specified) number of characters from the left in the current column. "
        Globals.Ribbons.Ribbon1.Mnu_RemoveEndingCharacters.SuperTip = "Removes 'X' (specified) number of characters from the right in the current column. "
        Globals.Ribbons.Ribbon1.Mnu_RemoveAllFromXCharacters.SuperTip = "Removes all characters in the current column after the specified position. "
        ' Object, row, column and blank-sheet deletion form one destructive group. Their texts
        ' state the scope, meaning the current worksheet or the whole workbook, which is the main
        ' thing a user needs to read before running them.
        Globals.Ribbons.Ribbon1.Mnu_DeleteObjectsImages.SuperTip = "Deletes all objects and images from the current worksheet. "
        Globals.Ribbons.Ribbon1.Mnu_TopXRows.SuperTip = "Deletes specified number of rows from the top of the worksheet. "
        Globals.Ribbons.Ribbon1.Mnu_Remove_Empty_Row.SuperTip = "Deletes all empty rows in the worksheet. "
        Globals.Ribbons.Ribbon1.Mnu_Remove_Empty_Column.SuperTip = "Deletes all empty columns in the worksheet. "
        Globals.Ribbons.Ribbon1.Mnu_RemoveAllBlankSheets.SuperTip = "Deletes all blank (unused) worksheets from the current workbook. "

        ' The transform summary mentions extracting visible cells, fixing dates and optimising the
        ' workbook, which match the items assigned next.
        Globals.Ribbons.Ribbon1.Mnu_Transform.SuperTip = "Extracts & fill selected cells, fix dates and optimise workbook. Harmonise Sheet to make worksheet eCAAT ready. "
        Globals.Ribbons.Ribbon1.Mnu_ExtractVisibleCells.SuperTip = "Selects and copies all visible values in the selected workbook. "
        Globals.Ribbons.Ribbon1.Mnu_FixDate.SuperTip = "Coverts dates stored in /text/MSP format to date format for the selected column with option to convert data into specific format."
        Globals.Ribbons.Ribbon1.Mnu_PurifyExcel.SuperTip = "Reformats the current worksheet/ workbook (column headings, rows, etc. ) automatically as per standard tabular format for performing eCAAT functions. "
        Globals.Ribbons.Ribbon1.Mnu_OptimiseSheet.SuperTip = "Creates a new copy of the current worksheet without references of past version thus optimising file size. "
        Globals.Ribbons.Ribbon1.Mnu_ConvertCells.SuperTip = "Convert data as per specific formats. "
        Globals.Ribbons.Ribbon1.Mnu_FileFormat.SuperTip = "Publishes a copy of the selected worksheets in PDF format in the same location as the original. "
        Globals.Ribbons.Ribbon1.Mnu_ReversePolarity.SuperTip = "Reverses the sign value in the selected numeric cells. "

        ' Top-level summary for the data-analysis menus. Strata, summaries, totals, aging and
        ' classification galleries follow, each with its own short summary and then its items.
        Globals.Ribbons.Ribbon1.Mnu_Data.SuperTip = "Analyse data to understand overall perspective at macro level."
        ' The stratify summary is followed by numeric, date and character items plus a keyfield
        ' variant. The keyfield variant reuses the numeric sentence and adds that results are
        ' shown for selected values.
        Globals.Ribbons.Ribbon1.Mnu_StratifyGallery.SuperTip = "Group numeric, date and character data into specific strata. "
        Globals.Ribbons.Ribbon1.Mnu_SatNumericB.SuperTip = "Groups numeric data into different strata based on intervals. "
        Globals.Ribbons.Ribbon1.Mnu_SatDateB.SuperTip = "Groups dates into different strata based on intervals. "
        Globals.Ribbons.Ribbon1.Mnu_SatCharacterB.SuperTip = "Groups characters into different strata based on intervals. "
        Globals.Ribbons.Ribbon1.Mnu_SatKeyfield.SuperTip = "Groups numeric data into different strata based on intervals. Data is displayed based on selected values."
        ' The summarise summary precedes two items that share the same group-and-count wording.
        ' The keyfield item differs only in showing results by a selected keyfield.
        Globals.Ribbons.Ribbon1.Mnu_Summarize.SuperTip = "Summarizes numeric data. "
        Globals.Ribbons.Ribbon1.Mnu_QuickSummarise.SuperTip = "Groups each distinct value in a numeric column and displays corresponding count and sum with options to perform further analysis by computing on selected fields/compare with other existing or result fields to identify exceptions."
        Globals.Ribbons.Ribbon1.Mnu_KeyFiledSummarise.SuperTip = "Groups each distinct value in a numeric column and displays corresponding count and sum. Data is displayed based on selected keyfield."

        Globals.Ribbons.Ribbon1.Mnu_Analysis_Totals.SuperTip = "Computes count, sum and cumulative total. "
        Globals.Ribbons.Ribbon1.Mnu_Count.SuperTip = "Displays count/sum of values in the selected numeric range/columns with options to perform further analysis by computing on selected fields/compare with other existing/result fields."
        Globals.Ribbons.Ribbon1.Mnu_Sum.SuperTip = "Displays average /Min. /Max. for selected numeric range/columns."
        Globals.Ribbons.Ribbon1.Mnu_CumulativeTotal.SuperTip = "Displays cumulative total or sub-total for the selected numeric column. "
        Globals.Ribbons.Ribbon1.Mnu_Classify.SuperTip = "Groups each distinct value in a character column and displays corresponding count/ sum with option to display average, min. & max. value for each group with options to perform further analysis by computing on selected fields/compare with other existing/result fields."
        Globals.Ribbons.Ribbon1.Mnu_Aging.SuperTip = "Groups and totals all records that are within and beyond the aging date based on the specified aging intervals."

        ' This assignment replaces the column-comparison text given to Mnu_Percentile near the
        ' start of the routine, so this percentile wording is what the control shows when the
        ' routine finishes.
        Globals.Ribbons.Ribbon1.Mnu_Percentile.SuperTip = "Displays items in specific percentages as per default/specified percentage for a selected column with option to group by a specific field."
        Globals.Ribbons.Ribbon1.Mnu_Data_Cluster.SuperTip = "Displays summary of data for selected column with option to group by specified field so that each cluster has data of similar characteristics as specified."
        Globals.Ribbons.Ribbon1.Mnu_Pattern.SuperTip = "Displays in selected ascending/descending order (based on count/sum/product) the summary of groups of data for selected column with option to group by specific field."

        Globals.Ribbons.Ribbon1.Mnu_TopToLastXRecords.SuperTip = "Displays the topmost or bottommost 'x' number of records in a column."
        Globals.Ribbons.Ribbon1.Mnu_ProfileDetails.SuperTip = "Displays column statistics/properties. Copy sum/average to clipboard. "
        Globals.Ribbons.Ribbon1.Mnu_Statistics.SuperTip = "Displays column-wise statistics of numeric, date and character data. "
        Globals.Ribbons.Ribbon1.Mnu_Column_Properties.SuperTip = "Shows column properties such as number of valid cells, blank cells, total cells and data type of all columns. "
        ' The identify summary names gaps, duplicates, outliers and format. The duplicates, gaps
        ' and outliers galleries and the format item follow in that order.
        Globals.Ribbons.Ribbon1.Mnu_Identify.SuperTip = "Identifies gaps, duplicates, outliers and format. "

        Globals.Ribbons.Ribbon1.Mnu_DuplicatesGallery.SuperTip = "Identifies duplicate and unique values. "
        Globals.Ribbons.Ribbon1.Mnu_DuplicateIdentify.SuperTip = "Displays all duplicate records in the selected columns. "
        Globals.Ribbons.Ribbon1.Mnu_DuplicateUnique.SuperTip = "Displays all records that are unique in the selected columns. "
        ' The three duplicate outputs differ as follows. For values A, A, B, identify shows A and
        ' A, unique shows B, and remove shows A and B: one copy of each duplicate plus every
        ' unique value.
        Globals.Ribbons.Ribbon1.Mnu_DuplicateRemove.SuperTip = "Displays all unique records and one record from each of the duplicate records. "
        Globals.Ribbons.Ribbon1.Mnu_SameSameSimilarity.SuperTip = "Displays records where the values in one/more selected columns are same but different in another column. "
        Globals.Ribbons.Ribbon1.Mnu_DuplicatesInSameRow.SuperTip = "Displays duplicate values (character/ date/ numeric) in the same row. "

        Globals.Ribbons.Ribbon1.Mnu_GapsGallery.SuperTip = "Identifies gaps in numeric, date and character values based on intervals. "
        Globals.Ribbons.Ribbon1.Mnu_GapsNumericB.SuperTip = "Displays all successive numeric records whose difference is within the given interval. "
        Globals.Ribbons.Ribbon1.Mnu_GapsDateB.SuperTip = "Displays all successive date records whose difference is within the given interval. "
        Globals.Ribbons.Ribbon1.Mnu_GapsCharacterB.SuperTip = "Displays all successive alphanumeric records whose difference is within the given character mask."

        Globals.Ribbons.Ribbon1.Mnu_AnalyseOutliers.SuperTip = "Display records that do not match a specified character mask or value. "
        ' Masks use C for a character and N for a number, so for example AB12 has the mask CCNN.
        ' The format-identification item later in this group uses the same C and N convention.
        Globals.Ribbons.Ribbon1.Mnu_OutMask.SuperTip = "Displays records that do not match a defined mask where 'C' represents characters and 'N' represents numbers."
        Globals.Ribbons.Ribbon1.Mnu_OutofBounds.SuperTip = "Displays records whose mask matches the selected condition. Also finds records that match a value at specific positions. "
        ' For example, with an average of 100 and x set to 3, the text promises records above 300.
        ' The same wording also allows standard deviation as the base instead of the average.
        Globals.Ribbons.Ribbon1.Mnu_Outliers.SuperTip = "Displays records that exceeds 'x' number of times, the average/standard deviation of the selected numeric column."
        Globals.Ribbons.Ribbon1.Mnu_IdentifyFormat.SuperTip = "Identifies the format of each row for the specified column(s) as 'C' for characters and 'N' for numbers with options to show field length and identify exceptions."

        Globals.Ribbons.Ribbon1.Mnu_AnalyseChanges.SuperTip = "Display changes in date/numeric columns, values in cells/rows in selected worksheets. "
        Globals.Ribbons.Ribbon1.Mnu_DateDiffB.SuperTip = "Finds the difference between two successive dates. "
        Globals.Ribbons.Ribbon1.Mnu_SequenceB.SuperTip = "Displays missing values in a numeric sequence. "

        Globals.Ribbons.Ribbon1.Mnu_IdentifyChanges.SuperTip = "Compares two worksheets cell-by-cell and highlights all changes or non-changes and displays comments with changes or a list of changes."
        ' Worksheet comparison uses the same wording as the column-comparison item earlier in the
        ' routine, with worksheets in place of columns.
        Globals.Ribbons.Ribbon1.Mnu_CompareSheet.SuperTip = "Compares all values of two selected worksheets and displays differences between cells, rows added or deleted. "

        Globals.Ribbons.Ribbon1.Mnu_Systematic.SuperTip = "Displays every nth record based on the interval given. "
        Globals.Ribbons.Ribbon1.Mnu_Random.SuperTip = "Display specific number of records picked at random/Top 'x' based on number/percentage."
        ' The random-profile summary lists strata, summary, grouping, aging, MIS and statistical
        ' classification, which match the sampling items assigned after it.
        Globals.Ribbons.Ribbon1.Mnu_RandomProfile.SuperTip = "Displays specific no. of selected records based on profiling of data such as strata, summary, grouping, aging, MIS and statistical classification."
        Globals.Ribbons.Ribbon1.Mnu_StratifiedRandom.SuperTip = "Groups numeric/ date/ character data into different strata based on intervals. Records from any strata can be randomly picked based on a specified number or percentage. "
        Globals.Ribbons.Ribbon1.Mnu_Sampling_QuickSummarise.SuperTip = "Displays specific no. of records selected at random for summarised results."
        Globals.Ribbons.Ribbon1.Mnu_Sampling_Classify.SuperTip = "Displays specific no. of records selected at random for classified results."
        Globals.Ribbons.Ribbon1.Mnu_Sampling_AgingSummary.SuperTip = "Displays specific no. of records selected at random for results of aging function."
        ' Third and final write to Mnu_Sampling_Percentile, with the same string as the earlier
        ' two. The Data_Cluster line that follows is likewise the last of three identical writes.
        Globals.Ribbons.Ribbon1.Mnu_Sampling_Percentile.SuperTip = "Displays specific no. of records selected at random for selected percentile(s) data for two selected fields."
        Globals.Ribbons.Ribbon1.Mnu_Sampling_Data_Cluster.SuperTip = "Displays specific no. of records selected at random for selected cluster(s) data for two selected fields."
        Globals.Ribbons.Ribbon1.Mnu_Sampling_MIS.SuperTip = "Displays specific no. of records selected at random for results of MIS function."
        ' This string is replaced a few statements later, when the dated ABCD block assigns
        ' Mnu_RandomAnalysis the statistically-classified-groups text again. As a result, the
        ' outliers and Pareto wording here is not what the control holds once the routine ends.
        Globals.Ribbons.Ribbon1.Mnu_RandomAnalysis.SuperTip = "Displays specific number of selected records based on analysis of data such as outliers, Pareto, ABC, ABCD and quadrant analysis."
        Globals.Ribbons.Ribbon1.Mnu_Sampling_Number.SuperTip = "Displays specific no. of records selected at random for results of Outlier function."
        ' Pareto, ABC and ABCD sampling split records into two, three and four categories
        ' respectively. This mirrors the analysis items in the investigate group, so category
        ' counts in the two sets of strings should agree.
        Globals.Ribbons.Ribbon1.Mnu_Sampling_ParetoAnalysis.SuperTip = "Displays specific no. of records selected at random for two separate categories as per the Pareto (80:20) rule/specific percentage."
        Globals.Ribbons.Ribbon1.Mnu_Sampling_ABCAnalysis.SuperTip = "Displays specific number of records selected at random for three separate percentage categories as per ABC analysis."
        Globals.Ribbons.Ribbon1.Mnu_Sampling_ABCDAnalysis.SuperTip = "Displays specific number of records selected at random for four separate percentage categories as per ABCD analysis."
        ' The relative-size and max-variance sampling items pair with the RSF and MVF analysis
        ' tooltips further down, whose strings define the difference and multiple these samples
        ' draw from.
        Globals.Ribbons.Ribbon1.Mnu_RSF_Sampling.SuperTip = "Displays specific no. of records selected at random for results generated using Relative Size Factor."
        Globals.Ribbons.Ribbon1.Mnu_MVF_Sampling.SuperTip = "Displays specific no. of records selected at random for results generated using Max. Variance Factor."

        '23/MAY/2023 ABCD
        Globals.Ribbons.Ribbon1.Mnu_RandomAnalysis.SuperTip = "Selects specific no. of records at random  from results of statistically classified groups (on x and y axis) such as quadrants, percentiles, clusters or patterns."

        '29/MAY/2023 Benford$Law
        Globals.Ribbons.Ribbon1.Mnu_Sampling_BenfordsLaw.SuperTip = "Displays specific no. of records selected at random for results of Benford Analysis."

        ' The fuzzy-matching summary names arranging, normalising, near and similar matching and
        ' phonetic similarity, which the following five items cover one by one.
        Globals.Ribbons.Ribbon1.Mnu_FuzzyMatch.SuperTip = "Arrange, normalise. find near/similar data by applying fuzzy logic. Find words with phonetic similarities (similar sounding words with the same / different spelling)."

        Globals.Ribbons.Ribbon1.Mnu_Arrange.SuperTip = "Displays similarities in two values by eliminating transposition."
        Globals.Ribbons.Ribbon1.Mnu_Near.SuperTip = "Compares two values or columns and returns true if the specified difference between two fields is equal to or less than the specified difference otherwise returns false. "
        Globals.Ribbons.Ribbon1.Mnu_Normalize.SuperTip = "Removes special characters, multiple spaces, leading and trailing spaces in a column. "
        Globals.Ribbons.Ribbon1.Mnu_Similar.SuperTip = "Compares two values and applies transformation to find strings that are similar. "
        ' The vbCrLf concatenation splits this tooltip into two lines: the first explains the
        ' four-character code for one column, and the second explains comparing two columns by
        ' those codes.
        Globals.Ribbons.Ribbon1.Mnu_Soundex_SoundsLike.SuperTip = "Soundex displays the four-digit Soundex code for selected/ specified data from columns to identify exact/ approximate phonetic similarities." & vbCrLf & "SoundsLike displays similarity of words from two columns based on exact/ approximate Soundex codes. "

        ' The split summary names date, column values and segment, matching the group, date,
        ' segment and value items that follow. Delimiter splitting is assigned separately after a
        ' blank line.
        Globals.Ribbons.Ribbon1.Mnu_SplitSheet.SuperTip = "Splits the current worksheet into multiple worksheets based on date, column values and by segment. "
        Globals.Ribbons.Ribbon1.Mnu_SplitSheetByGroup.SuperTip = "Splits the current worksheet into multiple worksheets based on each distinct value. "
        Globals.Ribbons.Ribbon1.Mnu_SplitSheetByDate.SuperTip = "Splits the current worksheet into multiple worksheets based on the selected period. "
        Globals.Ribbons.Ribbon1.Mnu_SplitSegment.SuperTip = "Displays the specified split value of a column based on the selected delimiter. "
        Globals.Ribbons.Ribbon1.Mnu_SplitByValues.SuperTip = "Splits the current worksheet into multiple worksheets based on specified values. "

        Globals.Ribbons.Ribbon1.Mnu_SplitSheet_Delimiter.SuperTip = "Splits values of selected column based on selected one or two delimiters with specific no. of splits (auto/manual) with option to display results of split values separately in new columns or rows (with fill from above)."

        ' The investigate summary names Pareto, ABC, relative size and max factor. The Pareto, ABC
        ' and ABCD items follow here, and relative size and max factor come after the dated marker
        ' comment.
        Globals.Ribbons.Ribbon1.Mnu_InvestigateAnalysis.SuperTip = "Analyse key features of data using various types of analysis such as Pareto, ABC, Relative size and Max. Factor."
        Globals.Ribbons.Ribbon1.Mnu_ParetoAnalysis.SuperTip = "Displays items in two separate categories as per the Pareto (80:20) rule/specific percentage given for each category. "
        Globals.Ribbons.Ribbon1.Mnu_ABCAnalysis.SuperTip = "Displays items in three separate categories as per the specific percentage given for each category. "
        Globals.Ribbons.Ribbon1.Mnu_ABCD_Analysis.SuperTip = "Displays items in four separate categories as per the set criteria of low-low, low-high, high-low and high-high categories."

        '29/MAY/2023 MVF & RSF
        Globals.Ribbons.Ribbon1.Mnu_MVF.SuperTip = "Displays variation between maximum and minimum value and the differential factor in multiple (difference/minimum) for specified numeric column. Includes option to display above values for 2nd maximum and 2nd minimum."
        ' As this text defines it, a highest value of 500 and a second-highest of 400 give a
        ' difference of 100 and a multiple of 100 / 400 = 0.25. The MVF text above uses the same
        ' shape with maximum and minimum.
        Globals.Ribbons.Ribbon1.Mnu_RSF.SuperTip = "Displays the variation between highest value and second highest value in terms of difference and multiple (difference/second highest value) for specified numeric column. Includes option to display above values based on lowest/second lowest."

        '29/MAY/2023 MIS
        Globals.Ribbons.Ribbon1.Mnu_MisB.SuperTip = "Displays the count, total, minimum, maximum and average of records for the selected period with options to perform further analysis by computing on selected fields/compare with other existing or result fields."

        ' The query summary covers exceptions, numbers, characters and number verification, which
        ' correspond to the items assigned in this block.
        Globals.Ribbons.Ribbon1.Mnu_InvestigateQuery.SuperTip = "Query and analyse based on exceptions, numbers, characters and verify numerical data. "
        Globals.Ribbons.Ribbon1.Mnu_NumberAnalysis.SuperTip = "Displays numbers which are rounded off, 999, 0 and those which begin and/or end with specific numbers and also blank cells in the selected numeric column. "
        Globals.Ribbons.Ribbon1.Mnu_CharacterAnalysis.SuperTip = "Displays specific number of records at random based on specified characters/conditions in the specified column."
        Globals.Ribbons.Ribbon1.Mnu_VerifyNumbers.SuperTip = "Compares two columns digit-by-digit to find missing digits and transposition errors. "
        ' The exceptional report is limited to at most three AND/OR conditions, while the
        ' multiple-conditions compute item at the top of the routine describes single or multiple
        ' conditions without that limit.
        Globals.Ribbons.Ribbon1.Mnu_ExceptionalReport.SuperTip = "Displays records based on up to three AND/OR conditions. "
        Globals.Ribbons.Ribbon1.Mnu_ListToFind.SuperTip = "Displays items for selected list for date, numeric or character fields. "
        Globals.Ribbons.Ribbon1.Mnu_QueryByValues.SuperTip = "Displays specific records based on the selected values/ condition. "

        Globals.Ribbons.Ribbon1.Mnu_Advance_Statistics.SuperTip = "Advanced statistical functions such as trend analysis, Benford's law, and correlation."
        Globals.Ribbons.Ribbon1.Mnu_BenfordsLaw.SuperTip = "Displays variance in patterns of numeric data based on Benford's Law. "
        ' Trend analysis and time series carry identical strings, so users cannot tell them apart
        ' by hover text alone; changing one does not change the other.
        Globals.Ribbons.Ribbon1.Mnu_TrendAnalysis.SuperTip = "Displays the difference between actual values and trend-fit values based on patterns of numeric data."
        Globals.Ribbons.Ribbon1.Mnu_TimeSeries.SuperTip = "Displays the difference between actual values and trend-fit values based on patterns of numeric data."
        Globals.Ribbons.Ribbon1.Mnu_Correlation.SuperTip = "Displays the linear relationship between two numeric columns. "

        ' The relate summary heads the join, append, consolidate, aggregation and file-compare
        ' items. The three-way join is assigned just after the two-file join, under its dated
        ' marker.
        Globals.Ribbons.Ribbon1.Mnu_InvestigateRelate.SuperTip = "Join,, append or compare data in two worksheets based on specific criteria. "
        Globals.Ribbons.Ribbon1.Mnu_JoinFiles.SuperTip = "Displays records after joining data from two worksheets based on common/ uncommon column values. "

        '29/MAY/2023 Join3File
        Globals.Ribbons.Ribbon1.Mnu_3WayMatching.SuperTip = "Displays records after joining data from up to three worksheets based on common/ uncommon column values."

        ' Second and final write to Mnu_AppendFiles, with the same string as the first. The two
        ' append variants that follow split its meaning into same-structure and
        ' unmatched-structure cases.
        Globals.Ribbons.Ribbon1.Mnu_AppendFiles.SuperTip = "Displays records after appending multiple worksheets with the matched or unmatched record structure."
        Globals.Ribbons.Ribbon1.Mnu_Appand.SuperTip = "Displays records after appending multiple worksheets with the same record structure."
        Globals.Ribbons.Ribbon1.Mnu_UnmatchedColumn.SuperTip = "Displays records after appending multiple worksheets with the unmatched record structure."
        Globals.Ribbons.Ribbon1.Mnu_Consolidate.SuperTip = "Displays the consolidated count and sum of each distinct value in the selected column in multiple worksheets."
        Globals.Ribbons.Ribbon1.Mnu_DataAggregation.SuperTip = "Displays records after combining the selected/ specified data from two/more worksheets."
        ' This is the two-worksheet member of the compare template shared with the same-worksheet
        ' and multiple-worksheet compare items; only the source phrase differs among the three.
        Globals.Ribbons.Ribbon1.Mnu_CompareFile.SuperTip = "Displays the count, sum/difference of two or more similar columns from two different worksheets with options to see results of different types of comparison in a separate workbook."

        ' The templates summary lists pattern verification, authentication, analytical review and
        ' inserting sheet copies, matching the items assigned after it.
        Globals.Ribbons.Ribbon1.Mnu_Templates.SuperTip = "Provides ready-made templates for verifying patterns of data, authentication check, analytical review and insert multiple copies of selected worksheet."
        Globals.Ribbons.Ribbon1.Mnu_PANValidation.SuperTip = "Finds variances in patterns of standard formats such as PAN, TAN, GSTIN, Aadhar numbers and user specified criteria."

        '10/JUNE/2023 GSTIN validation
        Globals.Ribbons.Ribbon1.Mnu_ValidateGSTIN.SuperTip = "Displays whether selected single GSTIN or multiple GSTIN as per selected column is valid/invalid and provides specific category of assessee."

        ' The stated range of 12 to 19 digits tells the user which card-number lengths the check
        ' applies to.
        Globals.Ribbons.Ribbon1.Mnu_LuhnAlgorithm.SuperTip = "Finds records that are in conformance to Luhn Algorithm for credit card numbers (12 to 19 digits) in the selected columns. "
        Globals.Ribbons.Ribbon1.Mnu_Authentication.SuperTip = "Displays the records by joining two worksheets based on common field from single/multiple workbook and on specific condition."
        Globals.Ribbons.Ribbon1.Mnu_AnalyticalReview.SuperTip = "Displays the difference between values of two numeric columns in number and in percentage. "
        Globals.Ribbons.Ribbon1.Mnu_DebitCredit.SuperTip = "Combines or segregates columns into debit and credit columns or a single column respectively."
        Globals.Ribbons.Ribbon1.Mnu_InsertMultipleSheets.SuperTip = "Inserts multiple copies of the selected range/ entire worksheet into the workbook."

        ' This field has no Mnu_ prefix, unlike every other control named in this routine, so a
        ' search by that prefix will miss it.
        Globals.Ribbons.Ribbon1.IndexSheets.SuperTip = "Creates a worksheet with index and statistics of all worksheets in the current workbook. "
        Globals.Ribbons.Ribbon1.Mnu_OpenSampleData.SuperTip = "Opens eCAAT's Test Data workbook."

        Globals.Ribbons.Ribbon1.Mnu_CombineColumn.SuperTip = "Displays records after combining two/more columns into a single column based on a selected delimiter. "
        Globals.Ribbons.Ribbon1.Mnu_SplitColumn.SuperTip = "Segregates a column into two or more columns based on specified criteria. "
        ' Sheet arrangement, hide/unhide and workbook navigation are workbook-level items, so
        ' their texts refer to worksheets rather than selected cells or columns.
        Globals.Ribbons.Ribbon1.Mnu_ArrangeSheets.SuperTip = "Displays worksheets as per the specified order/ alphabetic order and create index sheet."
        Globals.Ribbons.Ribbon1.Mnu_HideUnhideSheets.SuperTip = "Hides or unhides selected worksheets in the current workbook. "
        Globals.Ribbons.Ribbon1.Mnu_Workbooks.SuperTip = "Navigates to any worksheet of open workbooks. "

        ' The search-and-run and help items are plain descriptions. Update checking, FAQ and help
        ' contents are separate controls, each with its own string.
        Globals.Ribbons.Ribbon1.Mnu_SearchAndRun.SuperTip = "Shortcut to Search and Run a specific function."
        Globals.Ribbons.Ribbon1.Mnu_Help.SuperTip = "Displays all help related contents of eCAAT."
        Globals.Ribbons.Ribbon1.Mnu_Help_Contents.SuperTip = "Displays contents of help for eCAAT."
        Globals.Ribbons.Ribbon1.Mnu_Help_FAQ.SuperTip = "Opens eCAAT's online FAQ."
        Globals.Ribbons.Ribbon1.Mnu_Updates.SuperTip = "Checks for eCAAT updates online."
        ' The license summary names activate, surrender, reactivate, add and request. The controls
        ' assigned after it cover new activation, surrender, two kinds of reactivation and
        ' renewal.
        Globals.Ribbons.Ribbon1.Mnu_Options.SuperTip = "Activate, surrender, reactivate, add and request for WinCAAT software license."
        Globals.Ribbons.Ribbon1.Mnu_eCAAT_New_License.SuperTip = "Activate paid WinCAAT software license using a new license number."
        Globals.Ribbons.Ribbon1.Mnu_eCAAT_Surrender_License.SuperTip = "Surrender the selected WinCAAT software (attached to the current license) from your system."
        ' This general reactivate item covers both surrendered and formatted cases, while the next
        ' two lines split those cases into separate items with narrower wording.
        Globals.Ribbons.Ribbon1.Mnu_eCAAT_ReActivate.SuperTip = "Reactivate your surrendered/ formatted WinCAAT software license."
        Globals.Ribbons.Ribbon1.Mnu_eCAAT_Reactivate_Surrender_License.SuperTip = "Reactivate your surrendered WinCAAT software license."
        Globals.Ribbons.Ribbon1.Mnu_eCAAT_Reactivate_Formatted_License.SuperTip = "Reactivate a previously activated (not surrendered) paid WinCAAT software license in your system."
        Globals.Ribbons.Ribbon1.Mnu_Renewal_Add_License_eCAAT.SuperTip = "Renew / Add the license using WinCAAT software."

        Globals.Ribbons.Ribbon1.Mnu_TipOfTheDay.SuperTip = "Learn eCAAT functions with brief descriptions, practical examples and videos."
        ' Last assignment in the routine. A new menu tooltip can go anywhere above, but if it
        ' names a control already assigned earlier, its position decides which string survives.
        Globals.Ribbons.Ribbon1.Mnu_ABoutUs.SuperTip = "View eCAAT's license information and version."

    End Sub

End Class

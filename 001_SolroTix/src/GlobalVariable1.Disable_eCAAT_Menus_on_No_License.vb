' Turns off the add-in's ribbon features when no license is present by setting Enabled to False on
' each control of Globals.Ribbons.Ribbon1, one assignment per control, roughly in the order the
' menus appear. The work sits in one Shared method of a partial class, so callers use the class
' name without creating an instance and act on the single ribbon instance exposed through Globals.
' Nothing here reads license state or turns a control back on. When to call it, and how the
' controls are restored later, is left to the caller.
Partial Public Class GlobalVariable1

    ''' <summary>
    ''' Assumes the ribbon object and all of its controls already exist, because every line goes
    ''' through Globals.Ribbons.Ribbon1. The assignments do not depend on each other, so running the
    ''' method twice leaves the same state. If one line throws, the controls set before it stay
    ''' disabled and those after it keep their earlier value.
    ''' </summary>
    Public Shared Sub Disable_eCAAT_Menus_on_No_License()
        ' Broad entries such as Mnu_Cells and the specific character and space removal items are
        ' each set separately. Every control keeps its own Enabled flag, so turning one of them
        ' back on later does not restore the others.
        Globals.Ribbons.Ribbon1.Mnu_Cells.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_RemoveNACharacter.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_RemoveNNCharacter.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_RemoveNANCharacter.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_RemoveMultipleSpaces.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_RemoveLeadingSpaces.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_RemoveTrailigSpaces.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_LeadingTrailingSpaces.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_AdvancedCharacterRemoval.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_RemoveLeadingCharacters.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_RemoveEndingCharacters.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_RemoveAllFromXCharacters.Enabled = False
        ' Object, row, column and blank-sheet removal entries. Like the text cleanup items above,
        ' they stay disabled until some other code assigns True to each one.
        Globals.Ribbons.Ribbon1.Mnu_DeleteObjectsImages.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_TopXRows.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_Remove_Empty_Row.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_Remove_Empty_Column.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_RemoveAllBlankSheets.Enabled = False
        ' Transformation, conversion and export entries. A disabled ribbon control is shown greyed
        ' and the user cannot raise its Click handler. The features behind these items can no
        ' longer be reached from the ribbon, but code can still call them.
        Globals.Ribbons.Ribbon1.Mnu_Transform.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_ExtractVisibleCells.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_FillFromAbove.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_FixDate.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_PurifyExcel.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_HarmoniseData.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_OptimiseSheet.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_ChangeDataType.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_ConvertCells.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_FileFormat.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_RngToPDF.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_WorksheetToImage.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_ReplaceBlankWithZero.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_RngToImg.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_ReversePolarity.Enabled = False
        ' Mnu_Data and Mnu_StratifyGallery are set before the stratification items. The order
        ' within this method does not affect the result, because each line writes one property and
        ' reads nothing the other lines change.
        Globals.Ribbons.Ribbon1.Mnu_Data.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_StratifyGallery.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_SatNumericB.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_SatDateB.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_SatCharacterB.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_SatKeyfield.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_Aging_TwoFld.Enabled = False
        ' Summary and totals entries. The method never checks the current value, so a control that
        ' is already disabled is simply written again, which does no harm.
        Globals.Ribbons.Ribbon1.Mnu_Summarize.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_QuickSummarise.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_KeyFiledSummarise.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_Analysis_Totals.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_Count.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_Sum.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_CumulativeTotal.Enabled = False
        ' Classification, quadrant, percentile, cluster, pattern and remarks entries. The list is
        ' flat. A new ribbon control that must be locked without a license needs its own line
        ' here; otherwise it keeps whatever Enabled value the designer or other code gave it.
        Globals.Ribbons.Ribbon1.Mnu_Data_Classification.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_Data_Quadrants.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_Percentile.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_Data_Cluster.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_Pattern.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_Classify.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_ClassifyNew.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_Add_Remarks.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_Aging.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_TopToLastXRecords.Enabled = False
        ' Profiling, statistics and column property items are locked in the same pass. Once the
        ' method returns normally, the ribbon does not show a mix of enabled and disabled analysis
        ' items.
        Globals.Ribbons.Ribbon1.Mnu_ProfileDetails.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_Statistics.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_Column_Properties.Enabled = False
        ' Highlighting entries, including the formula, date-format and data-format consistency
        ' checks that follow.
        Globals.Ribbons.Ribbon1.Mnu_Highlight.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_HighlightNegativeNos.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_highlightSpecificValue.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_HighlightAlternateRows.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_HighlightMispelledWords.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_HighlightErrors.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_Inconsistent_Formulas.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_Inconsistent_DateFormat.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_Inconsistent_Data_Format.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_HighlightCommentCells.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_HighlightBlankwithInvisibleSpace.Enabled = False
        ' Duplicate detection entries, including the similarity check and the same-row check.
        Globals.Ribbons.Ribbon1.Mnu_Identify.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_DuplicatesGallery.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_DuplicateIdentify.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_DuplicateUnique.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_DuplicateRemove.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_SameSameSimilarity.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_DuplicatesInSameRow.Enabled = False
        ' Gap entries for numeric, date and character data. Each is a separate control and gets
        ' its own assignment.
        Globals.Ribbons.Ribbon1.Mnu_GapsGallery.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_GapsNumericB.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_GapsDateB.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_GapsCharacterB.Enabled = False
        ' Outlier, mask, bounds, format and mandatory-data checks.
        Globals.Ribbons.Ribbon1.Mnu_AnalyseOutliers.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_OutMask.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_OutofBounds.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_Outliers.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_IdentifyFormat.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_MandatoryData.Enabled = False
        ' Change analysis entries, covering date differences and sequence checks.
        Globals.Ribbons.Ribbon1.Mnu_AnalyseChanges.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_DateDiffB.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_SequenceB.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_IdentifyChanges.Enabled = False
        ' Sampling entries form the longest run. Several of them mirror analysis items disabled
        ' earlier; for example, Mnu_Sampl_SatNumericB sits beside Mnu_SatNumericB. Each copy is a
        ' distinct control and needs its own line, so disabling the analysis version leaves the
        ' sampling version untouched.
        Globals.Ribbons.Ribbon1.Mnu_By_Selection.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_Systematic.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_Random.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_TopLastX.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_Samp_Criteria.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_Sampling_Analysis.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_Sampl_NumericAnalysis.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_Sampl_CharAnalysis.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_Sampling_Number.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_Sampl_Statistics.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_Sampl_Exceptions.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_Samp_Search.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_Sampl_QueryByValues.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_Sampl_ListOfValues.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_Sampl_DuplicateIdentify.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_RandomProfile.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_Stratified.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_Sampl_SatNumericB.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_Sampl_SatDateB.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_Sampl_SatCharacterB.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_Sampl_Aging_TwoFld.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_Sampl_Classification.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_Sampl_Quadrants.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_Sampling_Percentile.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_Sampling_Data_Cluster.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_Sampl_Pattern.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_StratifiedRandom.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_Sampling_QuickSummarise.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_Sampling_Classify.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_Sampling_AgingSummary.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_Sampling_MIS.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_RandomAnalysis.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_Sampling_ParetoAnalysis.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_Sampling_ABCAnalysis.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_Sampling_ABCDAnalysis.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_RSF_Sampling.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_MVF_Sampling.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_Sampling_BenfordsLaw.Enabled = False
        ' Fuzzy matching entries, including the soundex-based item.
        Globals.Ribbons.Ribbon1.Mnu_FuzzyMatch.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_Arrange.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_Near.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_Normalize.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_Similar.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_Soundex_SoundsLike.Enabled = False
        ' Sheet-splitting entries by group, date, segment, values, delimiter, date-time and
        ' columns.
        Globals.Ribbons.Ribbon1.Mnu_SplitSheet.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_SplitSheetByGroup.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_SplitSheetByDate.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_SplitSegment.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_SplitByValues.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_SplitSheet_Delimiter.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_By_DateTime.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_SplitSheet_ByColumns.Enabled = False
        ' Investigation and comparison entries for sheets, columns, single files and multiple
        ' files, followed by the value and strata analysis items.
        Globals.Ribbons.Ribbon1.Mnu_InvestigateAnalysis.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_Comparative.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_CompareSheet.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_CompareColumns.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_CompareFile.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_Compare_ByMultipleFiles.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_Value_Analysis.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_StrataAnalysis.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_By_Period.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_MisB.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_ParetoAnalysis.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_ABCAnalysis.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_ABCD_Analysis.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_RSF.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_MVF.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_Compute_Compare.Enabled = False
        ' Query entries for number and character analysis, exception reports, lists to find or
        ' delete, number verification and queries by value.
        Globals.Ribbons.Ribbon1.Mnu_InvestigateQuery.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_NumberAnalysis.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_CharacterAnalysis.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_ExceptionalReport.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_ListToFind.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_List_To_Delete.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_VerifyNumbers.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_QueryByValues.Enabled = False
        ' Advanced statistics entries, including the Benford's law, trend, time series and
        ' correlation items.
        Globals.Ribbons.Ribbon1.Mnu_Advance_Statistics.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_BenfordsLaw.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_TrendAnalysis.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_TimeSeries.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_Correlation.Enabled = False
        ' Relating, appending and joining entries, through three-way matching, consolidation,
        ' aggregation and trial balance comparison.
        Globals.Ribbons.Ribbon1.Mnu_InvestigateRelate.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_AppendFiles.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_Appand.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_UnmatchedColumn.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_Data_Validate.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_Date.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_Totals.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_Duplicates.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_SimpleJoin.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_JoinFiles.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_JoinAndCompute2Files.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_Link_Analysis.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_JoinAndComputeMultiple.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_3WayMatching.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_Consolidate.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_DataAggregation.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_CompareTbs.Enabled = False
        ' Template entries and the identifier validation items for PAN, GSTIN and Luhn checks.
        Globals.Ribbons.Ribbon1.Mnu_Templates.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_PANValidation.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_ValidateGSTIN.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_LuhnAlgorithm.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_Authentication.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_Existance.Enabled = False
        ' Analytical review entries for back-dated transactions and debit/credit checks, plus the
        ' sheet insertion and age calculator utilities.
        Globals.Ribbons.Ribbon1.Mnu_AnalyticalReview.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_Back_Dated_Trans.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_DebitCredit.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_InsertMultipleSheets.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_AgeCalculator.Enabled = False
        ' Financial model entries for the Altman Z-Score and Beneish M-Score.
        Globals.Ribbons.Ribbon1.Mnu_Financial_Analysis_Models.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_Altman_ZScore.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_BeneishMScore.Enabled = False
        ' IndexSheets is on the same ribbon and is handled exactly like the Mnu_ controls. The
        ' missing prefix makes no difference here.
        Globals.Ribbons.Ribbon1.IndexSheets.Enabled = False
        ' Workbook utility entries for sample data, column split and combine, auto numbering,
        ' e-mail extraction and sheet arrangement or visibility.
        Globals.Ribbons.Ribbon1.Mnu_OpenSampleData.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_SplitColumn.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_CombineColumn.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_AddAuto_No.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_Extract_EmailID.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_ArrangeSheets.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_HideUnhideSheets.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_Workbooks.Enabled = False
        ' Search, help, updates, tips and FAQ entries are disabled too. After this call the ribbon
        ' offers none of these support entries.
        Globals.Ribbons.Ribbon1.Mnu_SearchAndRun.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_Help.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_Help_Contents.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_Updates.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_TipOfTheDay.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_Help_FAQ.Enabled = False
        ' Options is included, so any settings reached through it are also out of reach from the
        ' ribbon after this call.
        Globals.Ribbons.Ribbon1.Mnu_Options.Enabled = False
        ' The license actions are included as well: new license, surrender, the reactivation
        ' variants and registration are all set to False. Once this runs, none of them can be
        ' started from the ribbon until code enables them again.
        Globals.Ribbons.Ribbon1.Mnu_eCAAT_New_License.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_eCAAT_Surrender_License.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_eCAAT_ReActivate.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_eCAAT_Reactivate_Surrender_License.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_eCAAT_Reactivate_Formatted_License.Enabled = False
        Globals.Ribbons.Ribbon1.Mnu_Register_eCAAT.Enabled = False
        ' About is the last entry. The method then ends without returning a value, so the caller
        ' learns nothing about which controls actually changed.
        Globals.Ribbons.Ribbon1.Mnu_ABoutUs.Enabled = False
    End Sub

End Class

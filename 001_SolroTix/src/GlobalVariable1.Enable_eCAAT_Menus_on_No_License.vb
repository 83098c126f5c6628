' Turns on a fixed list of ribbon controls by setting Enabled to True on each member of
' Globals.Ribbons.Ribbon1, one assignment per control. The single Shared routine takes no
' arguments, reads no other state and returns nothing, so its only effect is on the ribbon's
' Enabled flags. It never sets a flag to False. Any control left out of the list therefore keeps
' whatever state earlier code gave it, and a second call ends in the same state as the first. It
' relies on Ribbon1 already existing when it runs.
Imports System.Math
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports System.Drawing.Imaging
Imports System.Windows.Forms
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Drawing.Color
Imports System.Management
Imports System.Net.Mail
Imports Microsoft.Office.Interop.Excel.XlChartType
Imports Microsoft.Office.Interop.Excel.XlRowCol
Imports Microsoft.Office.Interop.Excel.XlBordersIndex
Imports Microsoft.Office.Interop.Excel.XlBorderWeight
Imports Microsoft.Office.Interop.Excel.XlLineStyle
Imports Microsoft.Office.Tools.Ribbon
Imports Microsoft.Win32
Imports System.Security
Imports Microsoft.VisualBasic
Imports Microsoft.Office.Core

Partial Public Class GlobalVariable1

    ''' <summary>
    ''' Because it is Shared, callers reach it through the class name without an instance. It must
    ''' run only after the ribbon object has been created. Globals.Ribbons.Ribbon1 is read afresh on
    ''' every line, and if it is Nothing the first assignment throws a NullReferenceException before
    ''' any control changes. An exception at any later line stops the routine there, leaving the
    ''' controls above it enabled and those below it untouched, so the list is not applied
    ''' all-or-nothing.
    ''' </summary>
    Public Shared Sub Enable_eCAAT_Menus_on_No_License()
        ' Entries such as Mnu_Cells, Mnu_Transform and Mnu_Data are set alongside the items listed
        ' after them. In an Office ribbon a disabled containing menu cannot be opened, so an
        ' enabled child inside a disabled container would still be out of reach. Any container
        ' must be enabled here as well as its children.
        Globals.Ribbons.Ribbon1.Mnu_Cells.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_RemoveNACharacter.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_RemoveNNCharacter.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_RemoveNANCharacter.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_RemoveMultipleSpaces.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_RemoveLeadingSpaces.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_RemoveTrailigSpaces.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_LeadingTrailingSpaces.Enabled = True
        ' No line reads a value that another line writes, so reordering the assignments does not
        ' change the final state. A new control is added simply by appending one more assignment
        ' that uses its exact field name.
        Globals.Ribbons.Ribbon1.Mnu_AdvancedCharacterRemoval.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_RemoveLeadingCharacters.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_RemoveEndingCharacters.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_RemoveAllFromXCharacters.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_DeleteObjectsImages.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_TopXRows.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_Remove_Empty_Row.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_Remove_Empty_Column.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_RemoveAllBlankSheets.Enabled = True
        ' Each name here must match the field the ribbon designer generated, spelled exactly as it
        ' stands, or the project will not compile. Renaming a control in the designer means the
        ' matching line here must be renamed too.
        Globals.Ribbons.Ribbon1.Mnu_Transform.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_ExtractVisibleCells.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_FillFromAbove.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_FixDate.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_PurifyExcel.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_HarmoniseData.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_OptimiseSheet.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_ChangeDataType.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_ConvertCells.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_FileFormat.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_RngToPDF.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_WorksheetToImage.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_ReplaceBlankWithZero.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_RngToImg.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_ReversePolarity.Enabled = True
        ' Setting Enabled changes only whether the user can click a control. It does not raise
        ' Click or run any handler, so no worksheet or workbook code runs because of this routine.
        Globals.Ribbons.Ribbon1.Mnu_Data.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_StratifyGallery.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_SatNumericB.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_SatDateB.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_SatCharacterB.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_SatKeyfield.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_Aging_TwoFld.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_Summarize.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_QuickSummarise.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_KeyFiledSummarise.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_Analysis_Totals.Enabled = True
        ' Enabled is assigned unconditionally, with no check of licence state, the active sheet or
        ' the current selection. Any condition that decides when this routine should run has to be
        ' applied by its callers, not here.
        Globals.Ribbons.Ribbon1.Mnu_Count.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_Sum.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_CumulativeTotal.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_Data_Classification.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_Data_Quadrants.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_Percentile.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_Data_Cluster.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_Pattern.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_Classify.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_ClassifyNew.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_Add_Remarks.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_Aging.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_TopToLastXRecords.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_ProfileDetails.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_Statistics.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_Column_Properties.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_Highlight.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_HighlightNegativeNos.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_highlightSpecificValue.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_HighlightAlternateRows.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_HighlightMispelledWords.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_HighlightErrors.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_Inconsistent_Formulas.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_Inconsistent_DateFormat.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_Inconsistent_Data_Format.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_HighlightCommentCells.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_HighlightBlankwithInvisibleSpace.Enabled = True
        ' Visible is not touched anywhere in this routine. A control that other code has hidden
        ' stays hidden even after it is enabled here, so making a command appear needs a separate
        ' Visible assignment.
        Globals.Ribbons.Ribbon1.Mnu_Identify.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_DuplicatesGallery.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_DuplicateIdentify.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_DuplicateUnique.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_DuplicateRemove.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_SameSameSimilarity.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_DuplicatesInSameRow.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_GapsGallery.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_GapsNumericB.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_GapsDateB.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_GapsCharacterB.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_AnalyseOutliers.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_OutMask.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_OutofBounds.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_Outliers.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_IdentifyFormat.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_MandatoryData.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_AnalyseChanges.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_DateDiffB.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_SequenceB.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_IdentifyChanges.Enabled = True
        ' Mnu_By_Selection, Mnu_Systematic, Mnu_Random and the lines after them are separate
        ' fields. Each one has to be listed individually for it to be enabled.
        Globals.Ribbons.Ribbon1.Mnu_By_Selection.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_Systematic.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_Random.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_TopLastX.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_Samp_Criteria.Enabled = True
        ' Several names occur twice, once with a Sampl_ or Sampling_ prefix and once without, for
        ' example Mnu_Pattern and Mnu_Sampl_Pattern, or Mnu_ParetoAnalysis and
        ' Mnu_Sampling_ParetoAnalysis. They are distinct controls, so enabling one does not enable
        ' the other, and both lines are needed.
        Globals.Ribbons.Ribbon1.Mnu_Sampling_Analysis.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_Sampl_NumericAnalysis.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_Sampl_CharAnalysis.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_Sampling_Number.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_Sampl_Statistics.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_Sampl_Exceptions.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_Samp_Search.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_Sampl_QueryByValues.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_Sampl_ListOfValues.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_Sampl_DuplicateIdentify.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_RandomProfile.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_Stratified.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_Sampl_SatNumericB.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_Sampl_SatDateB.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_Sampl_SatCharacterB.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_Sampl_Aging_TwoFld.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_Sampl_Classification.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_Sampl_Quadrants.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_Sampling_Percentile.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_Sampling_Data_Cluster.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_Sampl_Pattern.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_StratifiedRandom.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_Sampling_QuickSummarise.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_Sampling_Classify.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_Sampling_AgingSummary.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_Sampling_MIS.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_RandomAnalysis.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_Sampling_ParetoAnalysis.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_Sampling_ABCAnalysis.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_Sampling_ABCDAnalysis.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_RSF_Sampling.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_MVF_Sampling.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_Sampling_BenfordsLaw.Enabled = True
        ' Setting True on a control that is already enabled changes nothing. Running this routine
        ' when the ribbon is already fully enabled is harmless and leaves every listed control as
        ' it was.
        Globals.Ribbons.Ribbon1.Mnu_FuzzyMatch.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_Arrange.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_Near.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_Normalize.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_Similar.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_Soundex_SoundsLike.Enabled = True
        ' The split entries follow the same pattern as every other line. Any entry here that is
        ' itself a container must stay in the list alongside its children, or those children
        ' become unreachable even though their own flag is True.
        Globals.Ribbons.Ribbon1.Mnu_SplitSheet.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_SplitSheetByGroup.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_SplitSheetByDate.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_SplitSegment.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_SplitByValues.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_SplitSheet_Delimiter.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_By_DateTime.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_SplitSheet_ByColumns.Enabled = True
        ' Removing a line from this list does not disable that control. It only stops this routine
        ' from re-enabling it, so the control keeps whatever state it had before the call.
        Globals.Ribbons.Ribbon1.Mnu_InvestigateAnalysis.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_Comparative.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_CompareSheet.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_CompareColumns.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_CompareFile.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_Compare_ByMultipleFiles.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_Value_Analysis.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_StrataAnalysis.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_By_Period.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_MisB.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_ParetoAnalysis.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_ABCAnalysis.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_ABCD_Analysis.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_RSF.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_MVF.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_Compute_Compare.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_InvestigateQuery.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_NumberAnalysis.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_CharacterAnalysis.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_ExceptionalReport.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_ListToFind.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_List_To_Delete.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_VerifyNumbers.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_QueryByValues.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_Advance_Statistics.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_BenfordsLaw.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_TrendAnalysis.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_TimeSeries.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_Correlation.Enabled = True
        ' The relate and join entries from here to Mnu_CompareTbs are handled exactly like the
        ' analysis entries above. Order within the routine carries no meaning, since each
        ' assignment stands alone.
        Globals.Ribbons.Ribbon1.Mnu_InvestigateRelate.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_AppendFiles.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_Appand.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_UnmatchedColumn.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_Data_Validate.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_Date.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_Totals.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_Duplicates.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_SimpleJoin.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_JoinFiles.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_JoinAndCompute2Files.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_Link_Analysis.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_JoinAndComputeMultiple.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_3WayMatching.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_Consolidate.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_DataAggregation.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_CompareTbs.Enabled = True
        ' Validation and template entries are enabled without regard to whether any data is
        ' loaded. Any check that a command needs input must happen when that command is clicked,
        ' not when it is enabled here.
        Globals.Ribbons.Ribbon1.Mnu_Templates.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_PANValidation.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_ValidateGSTIN.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_LuhnAlgorithm.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_Authentication.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_Existance.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_AnalyticalReview.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_Back_Dated_Trans.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_DebitCredit.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_InsertMultipleSheets.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_AgeCalculator.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_Financial_Analysis_Models.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_Altman_ZScore.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_BeneishMScore.Enabled = True
        ' IndexSheets is the one field in the list without the Mnu_ prefix. A search for Mnu_
        ' names to find every control this routine touches will miss it.
        Globals.Ribbons.Ribbon1.IndexSheets.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_OpenSampleData.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_SplitColumn.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_CombineColumn.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_AddAuto_No.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_Extract_EmailID.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_ArrangeSheets.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_HideUnhideSheets.Enabled = True
        ' Because every control receives the same value, a With Globals.Ribbons.Ribbon1 block or a
        ' local variable holding the ribbon would produce the same result. The full path is
        ' written out on each line instead.
        Globals.Ribbons.Ribbon1.Mnu_Workbooks.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_SearchAndRun.Enabled = True
        ' The help, updates and options entries are in the same unconditional block. After this
        ' routine they are clickable just like the analysis commands above, unless other code
        ' hides or disables them later.
        Globals.Ribbons.Ribbon1.Mnu_Help.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_Help_Contents.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_Updates.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_TipOfTheDay.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_Help_FAQ.Enabled = True
        ' Code that runs after this routine can still disable individual controls again. The final
        ' state of the ribbon therefore depends on which routine runs last, not only on this list.
        Globals.Ribbons.Ribbon1.Mnu_Options.Enabled = True


        ' The licence and registration entries after the blank lines receive the same True value
        ' as everything above. When this routine finishes, none of the commands it lists has been
        ' left disabled by it, and these can be clicked alongside the rest.
        Globals.Ribbons.Ribbon1.Mnu_eCAAT_New_License.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_eCAAT_Surrender_License.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_eCAAT_ReActivate.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_eCAAT_Reactivate_Surrender_License.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_eCAAT_Reactivate_Formatted_License.Enabled = True
        Globals.Ribbons.Ribbon1.Mnu_Register_eCAAT.Enabled = True
        ' Mnu_ABoutUs is the last assignment. A control added to the ribbon later keeps its
        ' designer default, or whatever state other code set, until a matching line is added to
        ' this list.
        Globals.Ribbons.Ribbon1.Mnu_ABoutUs.Enabled = True
    End Sub

End Class

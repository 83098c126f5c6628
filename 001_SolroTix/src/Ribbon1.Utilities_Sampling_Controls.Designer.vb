Partial Class Ribbon1
    Inherits Microsoft.Office.Tools.Ribbon.RibbonBase

    Friend WithEvents Mnu_RemoveAllBlankSheets As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_FileFormat As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_OptimiseSheet As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_Data As Microsoft.Office.Tools.Ribbon.RibbonMenu
    Friend WithEvents Mnu_Identify As Microsoft.Office.Tools.Ribbon.RibbonMenu
    Friend WithEvents Mnu_AnalyseOutliers As Microsoft.Office.Tools.Ribbon.RibbonMenu
    Friend WithEvents Mnu_AnalyseChanges As Microsoft.Office.Tools.Ribbon.RibbonMenu
    Friend WithEvents Mnu_CompareSheet As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_Remove_Empty_Column As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_InvestigateAnalysis As Microsoft.Office.Tools.Ribbon.RibbonMenu
    Friend WithEvents Mnu_InsertMultipleSheets As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Group_Utilities As Microsoft.Office.Tools.Ribbon.RibbonGroup
    Friend WithEvents Separator13 As Microsoft.Office.Tools.Ribbon.RibbonSeparator
    Friend WithEvents Mnu_ProfileDetails As Microsoft.Office.Tools.Ribbon.RibbonMenu
    Friend WithEvents Mnu_DeleteObjectsImages As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_TopXRows As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Separator14 As Microsoft.Office.Tools.Ribbon.RibbonSeparator
    Friend WithEvents Mnu_Consolidate As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents Menu1 As Microsoft.Office.Tools.Ribbon.RibbonMenu
    Friend WithEvents Mnu_DataAggregation As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_LuhnAlgorithm As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_Soundex_SoundsLike As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_3WayMatching As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_ValidateGSTIN As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_eCAAT_New_License As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_eCAAT_Surrender_License As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_eCAAT_ReActivate As Microsoft.Office.Tools.Ribbon.RibbonMenu
    Friend WithEvents Mnu_eCAAT_Reactivate_Surrender_License As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_eCAAT_Reactivate_Formatted_License As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_ABCD_Analysis As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_RandomProfile As Microsoft.Office.Tools.Ribbon.RibbonMenu
    Friend WithEvents Mnu_Sampling_QuickSummarise As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_Sampling_Classify As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_Sampling_AgingSummary As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_Sampling_MIS As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_RandomAnalysis As Microsoft.Office.Tools.Ribbon.RibbonMenu
    Friend WithEvents Mnu_Sampling_ParetoAnalysis As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_Sampling_ABCAnalysis As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_Sampling_ABCDAnalysis As Microsoft.Office.Tools.Ribbon.RibbonButton
End Class

Partial Public Class Ribbon1
    Inherits Microsoft.Office.Tools.Ribbon.RibbonBase

    Friend WithEvents Mnu_Help_Contents As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_Help As Microsoft.Office.Tools.Ribbon.RibbonMenu
    Friend WithEvents Mnu_OutofBounds As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_Advance_Statistics As Microsoft.Office.Tools.Ribbon.RibbonMenu
    Friend WithEvents Mnu_Correlation As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_TrendAnalysis As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_TimeSeries As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_ABoutUs As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_OpenSampleData As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_GapsGallery As Microsoft.Office.Tools.Ribbon.RibbonMenu
    Friend WithEvents Mnu_GapsNumericB As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_GapsDateB As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_GapsCharacterB As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_DuplicatesGallery As Microsoft.Office.Tools.Ribbon.RibbonMenu
    Friend WithEvents Mnu_DuplicateIdentify As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_DuplicateUnique As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_DuplicateRemove As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_StratifyGallery As Microsoft.Office.Tools.Ribbon.RibbonMenu
    Friend WithEvents Mnu_SatNumericB As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_SatDateB As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_SatCharacterB As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_SatKeyfield As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_Summarize As Microsoft.Office.Tools.Ribbon.RibbonMenu
    Friend WithEvents Mnu_QuickSummarise As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_KeyFiledSummarise As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_SplitSheet As Microsoft.Office.Tools.Ribbon.RibbonMenu
    Friend WithEvents Separator8 As Microsoft.Office.Tools.Ribbon.RibbonSeparator
    Friend WithEvents Mnu_SplitSheetByDate As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_Remove_Empty_Row As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_Column_Properties As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_Workbooks As Microsoft.Office.Tools.Ribbon.RibbonMenu
    Friend WithEvents Mnu_Updates As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents niMain As NotifyIcon
    Friend WithEvents BGW_Download As System.ComponentModel.BackgroundWorker
    Friend WithEvents Mnu_RemoveMultipleSpaces As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_RemoveLeadingCharacters As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_RemoveEndingCharacters As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_RemoveAllFromXCharacters As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_ReversePolarity As Microsoft.Office.Tools.Ribbon.RibbonButton
End Class

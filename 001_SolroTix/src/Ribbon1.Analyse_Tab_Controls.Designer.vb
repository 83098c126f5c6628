Imports Microsoft.Office.Tools.Ribbon

Partial Class Ribbon1
    Inherits Microsoft.Office.Tools.Ribbon.RibbonBase


    Friend WithEvents eCAATEnt As RibbonTab
    Friend WithEvents Group_Analyse As RibbonGroup
    Friend WithEvents Mnu_Aging As RibbonButton
    Friend WithEvents Mnu_MisB As RibbonButton
    Friend WithEvents Mnu_SequenceB As RibbonButton
    Friend WithEvents Mnu_DateDiffB As RibbonButton
    Friend WithEvents Mnu_Classify As RibbonButton
    Friend WithEvents Mnu_TopToLastXRecords As RibbonButton
    Friend WithEvents Mnu_Count As RibbonButton
    Friend WithEvents Mnu_Sum As RibbonButton
    Friend WithEvents Mnu_CumulativeTotal As RibbonButton
    Friend WithEvents Mnu_JoinFiles As RibbonButton
    Friend WithEvents Mnu_CompareFile As RibbonButton
    Friend WithEvents Mnu_Appand As RibbonButton
    Friend WithEvents Mnu_Authentication As RibbonButton
    Friend WithEvents Group_Profile As RibbonGroup
    Friend WithEvents Mnu_BenfordsLaw As RibbonButton
    Friend WithEvents Group_Investigate As RibbonGroup
    Friend WithEvents Mnu_Systematic As RibbonButton
    Friend WithEvents Mnu_Random As RibbonButton
    Friend WithEvents Mnu_StratifiedRandom As RibbonButton
    Friend WithEvents Mnu_InvestigateRelate As RibbonMenu
    Friend WithEvents Separator1 As RibbonSeparator
    Friend WithEvents IndexSheets As RibbonButton
    Friend WithEvents Mnu_SplitSheetByGroup As RibbonButton
    Friend WithEvents Mnu_QueryByValues As RibbonButton
    Friend WithEvents Mnu_SplitColumn As RibbonButton
    Friend WithEvents Mnu_Cells As RibbonMenu
    Friend WithEvents Mnu_ConvertCells As RibbonMenu
    Friend WithEvents Mnu_RemoveNACharacter As RibbonButton
    Friend WithEvents Mnu_RemoveNNCharacter As RibbonButton
    Friend WithEvents Mnu_RemoveNANCharacter As RibbonButton
    Friend WithEvents Mnu_RemoveAllSpaces As RibbonButton
    Friend WithEvents Mnu_IdentifyChanges As RibbonButton
    Friend WithEvents Mnu_CombineColumn As RibbonButton
    Friend WithEvents Mnu_Templates As RibbonMenu
    Friend WithEvents Mnu_Analysis_Totals As RibbonMenu
    Friend WithEvents Separator5 As RibbonSeparator
    Friend WithEvents Mnu_Outliers As RibbonButton
    Friend WithEvents Mnu_Statistics As RibbonButton
    Friend WithEvents Grp_Help_Options As RibbonGroup
End Class

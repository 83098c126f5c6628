Partial Class Ribbon1
    Inherits Microsoft.Office.Tools.Ribbon.RibbonBase

    Friend WithEvents Mnu_SplitByValues As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_NumberAnalysis As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_RemoveLeadingSpaces As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_RemoveTrailigSpaces As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_DebitCredit As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_CharacterAnalysis As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_AnalyticalReview As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_ExtractVisibleCells As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_AdvancedCharacterRemoval As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_ExceptionalReport As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_VerifyNumbers As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_Arrange As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_Near As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_Normalize As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_Similar As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_IdentifyFormat As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_SplitSegment As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_InvestigateQuery As Microsoft.Office.Tools.Ribbon.RibbonMenu
    Friend WithEvents Group_Curate As Microsoft.Office.Tools.Ribbon.RibbonGroup
    Friend WithEvents Mnu_OutMask As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_FixDate As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_LeadingTrailingSpaces As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_SameSameSimilarity As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_DuplicatesInSameRow As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_ArrangeSheets As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_ParetoAnalysis As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_MVF As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_RSF As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_ABCAnalysis As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_ListToFind As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_FuzzyMatch As Microsoft.Office.Tools.Ribbon.RibbonMenu
    Friend WithEvents Mnu_PurifyExcel As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_Options As Microsoft.Office.Tools.Ribbon.RibbonMenu
    Friend WithEvents Mnu_TipOfTheDay As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_PANValidation As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_HideUnhideSheets As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_Transform As Microsoft.Office.Tools.Ribbon.RibbonMenu
    Friend WithEvents Separator10 As Microsoft.Office.Tools.Ribbon.RibbonSeparator
End Class

Partial Public Class Ribbon1
    Inherits Microsoft.Office.Tools.Ribbon.RibbonBase

    Friend WithEvents Mnu_Data_Cluster As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_Pattern As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_Percentile As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_TopLastX As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_Highlight As Microsoft.Office.Tools.Ribbon.RibbonMenu
    Friend WithEvents Mnu_HighlightNegativeNos As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_highlightSpecificValue As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_HighlightAlternateRows As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_HighlightMispelledWords As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_HighlightErrors As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_HighlightCommentCells As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_HighlightBlankwithInvisibleSpace As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_AgeCalculator As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_RngToPDF As Microsoft.Office.Tools.Ribbon.RibbonButton
	Friend WithEvents Mnu_RngToImg As Microsoft.Office.Tools.Ribbon.RibbonButton
	Friend WithEvents Mnu_WorksheetToImage As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_ReplaceBlankWithZero As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents Mnu_Help_FAQ As Microsoft.Office.Tools.Ribbon.RibbonButton
	Friend WithEvents Mnu_Financial_Analysis_Models As Microsoft.Office.Tools.Ribbon.RibbonMenu
    Friend WithEvents Mnu_Altman_ZScore As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_BeneishMScore As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_FillFromAbove As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_RSF_Sampling As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_MVF_Sampling As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_Inconsistent_Formulas As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_Aging_TwoFld As Microsoft.Office.Tools.Ribbon.RibbonButton
	Friend WithEvents Mnu_AppendFiles As Microsoft.Office.Tools.Ribbon.RibbonMenu
	Friend WithEvents Mnu_UnmatchedColumn As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_Inconsistent_DateFormat As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_Sampling_Percentile As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_Sampling_Data_Cluster As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_Sampling_BenfordsLaw As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_Inconsistent_Data_Format As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_Stratified As Microsoft.Office.Tools.Ribbon.RibbonMenu
    Friend WithEvents Mnu_Sampl_SatNumericB As Microsoft.Office.Tools.Ribbon.RibbonButton
End Class

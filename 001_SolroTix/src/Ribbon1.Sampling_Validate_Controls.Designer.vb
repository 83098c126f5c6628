Imports Microsoft.Office.Tools.Ribbon

Partial Public Class Ribbon1 : Inherits Microsoft.Office.Tools.Ribbon.RibbonBase

    Friend WithEvents Mnu_Sampl_SatDateB As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Button3 As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Button4 As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_Sampl_SatCharacterB As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_Sampl_Aging_TwoFld As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_Sampl_Pattern As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_Data_Quadrants As RibbonButton
    Friend WithEvents Mnu_Data_Classification As RibbonMenu
    Friend WithEvents Mnu_Samp_Criteria As RibbonMenu
    Friend WithEvents Mnu_Samp_Search As RibbonButton
    Friend WithEvents Mnu_Sampl_QueryByValues As RibbonButton
    Friend WithEvents Mnu_Sampl_Statistics As RibbonButton
    Friend WithEvents Mnu_Sampling_Number As RibbonButton
    Friend WithEvents Mnu_Sampl_DuplicateIdentify As RibbonButton
    Friend WithEvents Mnu_Sampl_Classification As RibbonMenu
    Friend WithEvents Mnu_Sampl_Quadrants As RibbonButton
    Friend WithEvents Mnu_Sampl_Exceptions As RibbonButton
    Friend WithEvents Mnu_Sampl_NumericAnalysis As RibbonButton
    Friend WithEvents Mnu_Sampl_CharAnalysis As RibbonButton
    Friend WithEvents Mnu_Sampl_ListOfValues As RibbonButton
    Friend WithEvents Mnu_Sampling_Analysis As RibbonMenu
    Friend WithEvents Mnu_By_Selection As RibbonMenu
    Friend WithEvents Mnu_Link_Analysis As RibbonButton
    Friend WithEvents Mnu_Back_Dated_Trans As RibbonButton
    Friend WithEvents Mnu_SplitSheet_Delimiter As RibbonButton
    Friend WithEvents Mnu_By_DateTime As RibbonButton
    Friend WithEvents Mnu_Extract_EmailID As RibbonButton
    Friend WithEvents Mnu_Add_Remarks As RibbonButton
    Friend WithEvents Mnu_SearchAndRun As RibbonButton
    Friend WithEvents Mnu_SplitSheet_ByColumns As RibbonButton
    Friend WithEvents Mnu_Date As RibbonButton
    Friend WithEvents Mnu_Totals As RibbonButton
    Friend WithEvents Mnu_Duplicates As RibbonButton
    Friend WithEvents Mnu_HarmoniseData As RibbonButton
    Friend WithEvents Mnu_Data_Validate As RibbonMenu
    Friend WithEvents Mnu_MandatoryData As RibbonButton
    Friend WithEvents Mnu_Existance As RibbonButton
    Friend WithEvents Mnu_CompareColumns As RibbonButton
End Class

' Declares the ribbon's buttons and menus as Friend WithEvents fields on the Ribbon1 partial
' class, so any method in any part of the class can bind to their events with a Handles clause.
' Each field starts as Nothing, and Handles bindings take effect once a control object is assigned
' to it.
Imports Microsoft.Office.Interop
Imports System.Data.SqlClient

Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Core
Imports System.Security.Cryptography
Imports System.Math
Imports System.Management
Imports Newtonsoft.Json
Imports System.Net.Http
Imports System.Net.Http.Headers

Partial Public Class Ribbon1

    Inherits Microsoft.Office.Tools.Ribbon.RibbonBase

    ''' <summary>
    ''' Because these are WithEvents fields, assigning a new control detaches Handles-bound methods
    ''' from the old control and attaches them to the new one, while assigning Nothing unbinds them.
    ''' </summary>
    Friend WithEvents Mnu_ChangeDataType As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_Register_eCAAT As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_CompareTbs As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_Value_Analysis As Microsoft.Office.Tools.Ribbon.RibbonButton
    ''' <summary>
    ''' RibbonMenu fields such as this one hold other ribbon items in their Items collection, while
    ''' the RibbonButton fields raise Click for their own command.
    ''' </summary>
    Friend WithEvents Mnu_Comparative As Microsoft.Office.Tools.Ribbon.RibbonMenu
    Friend WithEvents Mnu_StrataAnalysis As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_By_Period As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_AddAuto_No As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_List_To_Delete As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_Compute_Compare As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_Compare_ByMultipleFiles As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_JoinAndCompute2Files As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_JoinAndComputeMultiple As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_SimpleJoin As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_ClassifyNew As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_MIS_3D As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_StratifyNumeric As Microsoft.Office.Tools.Ribbon.RibbonButton
    ''' <summary>
    ''' A Handles clause refers to the field by name, so renaming any field here breaks every
    ''' handler that names it.
    ''' </summary>
    Friend WithEvents Mnu_3D_Reports As Microsoft.Office.Tools.Ribbon.RibbonMenu
    Friend WithEvents Mnu_StratifyAgingTwoFlds As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_StratifyCharacter As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_StratifyAging As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_NumerToWords As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_RoundOff As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_AddText As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_RemovePhantomLinks As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_CompareNColumn As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_CompareNColumnMultiple As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_Compare_IN_Column As Microsoft.Office.Tools.Ribbon.RibbonMenu
    Friend WithEvents Mnu_CompareNColumn4Files As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_Compare_N_Column As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_IdentifySpecificChar As Microsoft.Office.Tools.Ribbon.RibbonButton
    ''' <summary>
    ''' Friend scope lets any code in this assembly reach these controls, for example to set Enabled
    ''' or Visible.
    ''' </summary>
    Friend WithEvents Mnu_EC_NewActivate As Microsoft.Office.Tools.Ribbon.RibbonMenu
    Friend WithEvents Mnu_eCAAT_Demo_License As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_ValidateEmailIds As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Mnu_ValidateDomain As Microsoft.Office.Tools.Ribbon.RibbonButton
    ''' <summary>
    ''' A new ribbon control needs its own WithEvents field before a Handles clause can name it.
    ''' </summary>
    Friend WithEvents Mnu_TrimAndClean As Microsoft.Office.Tools.Ribbon.RibbonButton
End Class
